' Turns a text string into polylines, either from a TrueType font's glyph outlines (BuildOutline)
' or from the built-in stroke table "SR21" (BuildSimple), scaled so the text height equals Height.
' Both builders track the running extents of every point they emit, then pass the new loops
' through ScaleRotate, which aligns them to Location by Align and rotates them about Location by
' Rotation before appending them to the shared result collection. Results and Booleans classify
' the stored loops by the sign of AreaX. BuildTriangles fills the positive-area loops with a mesh,
' minus any negative-area loops, so it needs a build call first. Changing Name, Bold or Italic
' rebuilds the font used by later outline builds.
Imports System.Drawing.Drawing2D

Public Class GenVectFont
	Implements IDisposable
	Private _Disposed As Boolean = False
	Private _FntBld As Boolean = False
	Private _FntIta As Boolean = False
	Private _FntObj As Font
	Private _FntNam As String = "Arial"
	''' <summary>
	''' Em size used both to measure the reference "H" and to lay out the text in BuildOutline, so
	''' it cancels out of the scale factor and only Height sets the final size.
	''' </summary>
	Private _FntRes As Single = 144
	Private _FntSty As FontStyle
	''' <summary>
	''' Alignment code 1 to 9: 1, 4 and 7 align on the left edge, 2, 5 and 8 on the centre, 3, 6 and
	''' 9 on the right; 1 to 3 align on the bottom, 4 to 6 on the middle and 7 to 9 on the top. The
	''' default 1 puts the bottom-left corner on Location.
	''' </summary>
	Private _ResAli As Int32 = 1
	Private _ResLoc As PointX
	Private _ResHgt As Double
	Private _ResRot As Double = 0.0
	''' <summary>
	''' Every loop produced so far; each build call appends to it and nothing here clears it.
	''' </summary>
	Private _ResCol As New List(Of List(Of PointX))
	Private _TriLst As New List(Of TriangleX)
	''' <summary>
	''' Extents of all points emitted by every build call on this instance; they are set once in the
	''' constructor and never reset, so a second build aligns against the combined extents.
	''' </summary>
	Private _HorMin As Double
	Private _HorMax As Double
	Private _VerMin As Double
	Private _VerMax As Double

#Region "Public Properties"
	Public Property Align() As Int32
		Get
			Return _ResAli
		End Get
		Set
			_ResAli = Value
		End Set
	End Property
	Public Property Bold() As Boolean
		Get
			Return _FntObj.Bold
		End Get
		Set
			_FntBld = Value
			' The new font is created before the old one is disposed, so _FntObj never refers to a
			' disposed font. Name and Italic follow the same order.
			Dim OldFnt As Font = _FntObj
			_FntObj = MakeTrueType(_FntNam, _FntBld, _FntIta)
			If OldFnt IsNot Nothing Then OldFnt.Dispose()
		End Set
	End Property
	''' <summary>
	''' Pairs each stored loop's index with a signed group number. Each positive-area loop starts a
	''' new group and gets its positive number, and every other loop gets the negated number of the
	''' latest positive loop. For example, areas +, -, -, + give (0,1), (1,-1), (2,-1), (3,2). A
	''' non-positive loop seen before any positive one gets 0, and zero-area loops count as the
	''' negative kind.
	''' </summary>
	Public ReadOnly Property Booleans() As List(Of GenInteger.IntegerPair)
		Get
			Dim IndOut As Int32 = 0
			Dim LifOut As Int32 = 0
			Dim LstBls As New List(Of GenInteger.IntegerPair)
			For Each ThsLst As List(Of PointX) In _ResCol
				If AreaX(ThsLst) > 0.0 Then
					LifOut += 1
					LstBls.Add(New GenInteger.IntegerPair(IndOut, LifOut))
				Else
					LstBls.Add(New GenInteger.IntegerPair(IndOut, -LifOut))
				End If
				IndOut += 1
			Next ThsLst
			Return LstBls
		End Get
	End Property
	Public ReadOnly Property Disposed() As Boolean
		Get
			Return _Disposed
		End Get
	End Property
	Public Property Height() As Double
		Get
			Return _ResHgt
		End Get
		Set
			_ResHgt = Value
		End Set
	End Property
	Public Property Italic() As Boolean
		Get
			Return _FntObj.Italic
		End Get
		Set
			_FntIta = Value
			Dim OldFnt As Font = _FntObj
			_FntObj = MakeTrueType(_FntNam, _FntBld, _FntIta)
			If OldFnt IsNot Nothing Then OldFnt.Dispose()
		End Set
	End Property
	Public Property Location() As PointX
		Get
			Return _ResLoc
		End Get
		Set
			_ResLoc = Value
		End Set
	End Property
	Public Property Name() As String
		Get
			Return _FntObj.Name
		End Get
		Set
			_FntNam = Value
			Dim OldFnt As Font = _FntObj
			_FntObj = MakeTrueType(_FntNam, _FntBld, _FntIta)
			If OldFnt IsNot Nothing Then OldFnt.Dispose()
		End Set
	End Property
	Public Property Rotation() As Double
		Get
			Return _ResRot
		End Get
		Set
			_ResRot = Value
		End Set
	End Property
	''' <summary>
	''' Returns the internal list itself, so callers see the list that BuildTriangles last assigned.
	''' </summary>
	Public ReadOnly Property Triangles() As List(Of TriangleX)
		Get
			Return _TriLst
		End Get
	End Property
#End Region
#Region "Constructors"
	Public Sub New()
		_FntObj = MakeTrueType(_FntNam, _FntBld, _FntIta)
		' The minima start at MaxValue and the maxima at MinValue so the first point emitted sets
		' all four extents.
		_HorMin = Double.MaxValue
		_HorMax = Double.MinValue
		_VerMin = Double.MaxValue
		_VerMax = Double.MinValue
	End Sub
#End Region
#Region "Public Methods"
	''' <summary>
	''' Does nothing unless GenStrings.IsValid accepts the text. Otherwise it appends one polyline
	''' per flattened subpath of the glyph outlines, in drawing units scaled from the font's em
	''' size.
	''' </summary>
	Public Sub BuildOutline(ByVal TxtStr As String)
		If GenStrings.IsValid(TxtStr) Then
			Dim FntHgt As Double = 0
			Dim BldCol As New List(Of List(Of PointX))
			Using TmpGrf As New GraphicsPath
				' The bounds height of a capital H at the same em size sets the reference. For
				' example, a 100-unit-high H with Height 5 gives HgtFac 0.05, so the H of the text
				' comes out 5 units tall.
				TmpGrf.AddString("H", _FntObj.FontFamily, CInt(_FntObj.Style), _FntRes, New Point(0, 0), StringFormat.GenericTypographic)
				FntHgt = TmpGrf.GetBounds.Height
			End Using
			Dim HgtFac As Double = _ResHgt / FntHgt
			' A literal \P in the text becomes a line break before layout.
			TxtStr = TxtStr.Replace("\P", Environment.NewLine)
			Using OutGrf As New GraphicsPath
				OutGrf.AddString(TxtStr, _FntObj.FontFamily, CInt(_FntObj.Style), _FntRes, New Point(0, 0), StringFormat.GenericTypographic)
				' Flatten replaces curves with straight segments, so the path points can be read
				' directly as polyline vertices.
				OutGrf.Flatten()
				Using PthItr As New GraphicsPathIterator(OutGrf)
					For LifLop As Int32 = 0 To PthItr.SubpathCount - 1
						Dim ThsLst As New List(Of PointX)
						Dim StrInd As Int32
						Dim EndInd As Int32
						Dim IsClsd As Boolean
						PthItr.NextSubpath(StrInd, EndInd, IsClsd)
						Dim PntCnt As Int32 = EndInd - StrInd + 1
						For StrLop As Int32 = 0 To PntCnt - 1
							Dim UpX As Double = 0.0 + OutGrf.PathPoints(StrInd + StrLop).X * HgtFac
							' Y is negated because GDI+ paths grow downward, while the results use
							' an upward Y axis; the extents are taken after this flip.
							Dim UpY As Double = 0.0 - OutGrf.PathPoints(StrInd + StrLop).Y * HgtFac
							Dim ThsPt As New PointX(UpX, UpY)
							ThsLst.Add(New PointX(ThsPt.X, ThsPt.Y))
							_HorMin = Math.Min(_HorMin, UpX)
							_VerMin = Math.Min(_VerMin, UpY)
							_HorMax = Math.Max(_HorMax, UpX)
							_VerMax = Math.Max(_VerMax, UpY)
						Next StrLop
						' A closed subpath gets its first point appended unless it already ends
						' there, so every closed loop starts and ends on the same vertex. Open
						' subpaths are kept as read.
						If IsClsd Then
							If Not SupGenPoints.Last(ThsLst).Equals(SupGenPoints.First(ThsLst)) Then ThsLst.Add(ThsLst(0))
						End If
						BldCol.Add(ThsLst)
					Next LifLop
				End Using
			End Using
			_ResCol.AddRange(ScaleRotate(BldCol))
		End If
	End Sub
	''' <summary>
	''' Lays out text with the stroke table. Coordinates are on a 21-unit grid, so ChrMap scales
	''' them to Height, and Y is used without flipping because the table already grows upward.
	''' </summary>
	Public Sub BuildSimple(ByVal TxtStr As String)
		Dim LocOff As Double = 0
		Dim BldCol As New List(Of List(Of PointX))
		Dim AllLst As Dictionary(Of String, String) = GetDefinition("SR21")
		Dim ChrMap As Double = _ResHgt / 21
		' A space advances by half the grid height (10.5 units), and the gap between drawn
		' characters is 5.25 units.
		Dim SpcHgt As Double = 10.5 * ChrMap
		Dim NewLin As Double = 5.25 * ChrMap
		' Characters missing from the table are skipped with no advance; only a space moves the
		' pen without drawing.
		For Each ThsChr As String In CharList(TxtStr, False)
			If ThsChr <> " " Then
				If AllLst.ContainsKey(ThsChr) Then
					Dim TrmAmt As Double = 0
					Dim ThsLst As New List(Of PointX)
					Dim CharDef As String = AllLst(ThsChr)
					' A definition is space-separated "x,y" pairs, and each "*" ends a stroke.
					' Points after the last "*" are never added, so every entry ends with "*".
					For Each PntStr As String In New List(Of String)(CharDef.Split(" "c))
						If PntStr <> "*" Then
							Dim StrArr As New List(Of String)(PntStr.Split(","c))
							Dim UpX As Double = GenStrings.ToDouble(StrArr(0)) * ChrMap
							Dim UpY As Double = GenStrings.ToDouble(StrArr(1)) * ChrMap
							Dim ThsPt As New PointX(UpX + LocOff, UpY)
							_HorMin = Math.Min(_HorMin, ThsPt.X)
							_VerMin = Math.Min(_VerMin, ThsPt.Y)
							_HorMax = Math.Max(_HorMax, ThsPt.X)
							_VerMax = Math.Max(_VerMax, ThsPt.Y)
							TrmAmt = Math.Max(TrmAmt, UpX)
							ThsLst.Add(ThsPt)
						Else
							' The stroke is copied into a new list before ThsLst is cleared for
							' the next stroke, so the stored stroke keeps its points.
							Dim ThsSct As New List(Of PointX)
							For PntLop As Int32 = 0 To ThsLst.Count - 1
								ThsSct.Add(ThsLst(PntLop))
							Next PntLop
							BldCol.Add(ThsSct)
							ThsLst.Clear()
						End If
					Next PntStr
					' The advance uses the widest unshifted X of this character plus the gap. For
					' example, with Height 42 (ChrMap 2), "I" has width 0, so the next character
					' starts at 0 + 10.5.
					LocOff += TrmAmt + NewLin
				End If
			Else
				LocOff += SpcHgt
			End If
		Next ThsChr
		_ResCol.AddRange(ScaleRotate(BldCol))
	End Sub
	''' <summary>
	''' Needs at least two stored loops; with fewer, _TriLst keeps its previous contents.
	''' </summary>
	Public Sub BuildTriangles()
		If _ResCol.Count > 1 Then
			Dim MinChk As PointX
			Dim MaxChk As PointX
			Dim OutLst As New List(Of List(Of PointX))
			Dim InnLst As New List(Of List(Of PointX))
			Dim AllPts As New List(Of PointX)
			For Each ThsLst As List(Of PointX) In _ResCol
				' Positive-area loops are the regions to fill, and all others are treated as
				' holes.
				If AreaX(ThsLst) > 0.0 Then
					OutLst.Add(ThsLst)
				Else
					InnLst.Add(ThsLst)
				End If
				' Every loop is densified (spacing argument 1.5) and all the points go into one
				' shared point list for the mesh.
				AllPts.AddRange(Densified(ThsLst, 1.5))
			Next ThsLst
			With New Extents
				.AddPoints(AllPts)
				MinChk = .MinPoint
				MaxChk = .MaxPoint
			End With
			Using MshOut As New FastMesh(AllPts.Count)
				For PntLop As Int32 = 0 To AllPts.Count - 1
					' Points are shifted by the overall minimum before the conversion to Single,
					' which keeps the values small and limits precision loss. The triangle indices
					' still refer to AllPts, so the triangles carry the unshifted coordinates.
					MshOut.AddPoint(PntLop, CSng(AllPts(PntLop).X - MinChk.X), CSng(AllPts(PntLop).Y - MinChk.Y))
				Next PntLop
				MshOut.Triangulate()
				Dim IndLst As List(Of IntegerTrio) = MshOut.Triangles
				Dim TrgLst As New List(Of TriangleX)
				For Each ThsTrk As IntegerTrio In IndLst
					Dim TrgPt1 As PointX = AllPts(ThsTrk.Item1)
					Dim TrgPt2 As PointX = AllPts(ThsTrk.Item2)
					Dim TrgPt3 As PointX = AllPts(ThsTrk.Item3)
					Dim ThsTrk2 As New TriangleX(TrgPt1, TrgPt2, TrgPt3, 0)
					' A triangle is kept when the point its indexer returns for -1 lies inside a
					' positive-area loop.
					For Each ThsCol As List(Of PointX) In OutLst
						If EnclosesX(ThsCol, ThsTrk2(-1)) Then
							TrgLst.Add(ThsTrk2)
						End If
					Next ThsCol
					' Kept triangles whose point lies in any negative-area loop are then dropped.
					' Indices are removed from last to first so earlier removals do not shift the
					' positions still to be removed.
					Dim RemLst As New List(Of Int32)
					For TrgLop As Int32 = 0 To TrgLst.Count - 1
						Dim ThsTrg As TriangleX = TrgLst(TrgLop)
						For Each ThsCol As List(Of PointX) In InnLst
							If EnclosesX(ThsCol, ThsTrg(-1)) Then
								If Not RemLst.Contains(TrgLop) Then RemLst.Add(TrgLop)
							End If
						Next ThsCol
					Next TrgLop
					For RemLop As Int32 = RemLst.Count - 1 To 0 Step -1
						TrgLst.RemoveAt(RemLst(RemLop))
					Next RemLop
					_TriLst = TrgLst
				Next ThsTrk
			End Using
		End If
	End Sub
	''' <summary>
	''' Returns a new outer list that holds the same point lists as the stored collection, filtered
	''' by the sign of AreaX. Valid excludes only zero-area loops.
	''' </summary>
	Public Function Results(Optional ByVal ResTyp As RegionScope = RegionScope.All) As List(Of List(Of PointX))
		Dim OutLst As New List(Of List(Of PointX))
		Select Case ResTyp
			Case RegionScope.All
				OutLst.AddRange(_ResCol)
			Case RegionScope.Inner
				For Each ThsLst As List(Of PointX) In _ResCol
					If AreaX(ThsLst) < 0.0 Then
						OutLst.Add(ThsLst)
					End If
				Next ThsLst
			Case RegionScope.Outer
				For Each ThsLst As List(Of PointX) In _ResCol
					If AreaX(ThsLst) > 0.0 Then
						OutLst.Add(ThsLst)
					End If
				Next ThsLst
			Case RegionScope.Valid
				OutLst.AddRange(_ResCol.Where(Function(ThsLst) AreaX(ThsLst) <> 0.0))
		End Select
		Return OutLst
	End Function
#End Region
#Region "Private Methods"
	''' <summary>
	''' The font is disposed only on an explicit Dispose call; the flag is set either way, so later
	''' calls do nothing.
	''' </summary>
	Protected Overridable Overloads Sub Dispose(ByVal Disposing As Boolean)
		If Not _Disposed Then
			If Disposing Then
				Try
					If _FntObj IsNot Nothing Then _FntObj.Dispose()
				Catch ex As Exception
				End Try
			End If
		End If
		_Disposed = True
	End Sub
	Public Overloads Sub Dispose() Implements IDisposable.Dispose
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
	''' <summary>
	''' Returns an empty dictionary for any name other than "SR21". Keys are single-character
	''' strings, and values use the point and "*" syntax that BuildSimple reads.
	''' </summary>
	Private Function GetDefinition(ByVal FntNam As String) As Dictionary(Of String, String)
		Dim AllLst As New Dictionary(Of String, String)
		Select Case FntNam
			Case "SR21"
				AllLst.Add(Chr(34), "0,21 0,14 * 8,21 8,14 *") ' "
				AllLst.Add(ChrW(176), "1,19 2,20 3,20 4,19 4,18 3,17 2,17 1,18 1,18 1,19 *") ' °
				AllLst.Add(Chr(33), "1,21 1,7 * 1,2 0,1 1,0 2,1 1,2 *") ' !
				AllLst.Add(Chr(35), "8,25 1,-7 * 14,25 7,-7 * 1,12 15,12 * 0,6 14,6 *") ' #
				AllLst.Add(Chr(36), "0,3 2,1 5,0 5,-4 5,0 5,25 5,0 9,0 9,-4 9,25 9,0 12,1 14,3 14,6 13,8 12,9 10,10 4,12 2,13 0,15 0,18 2,20 5,21 9,21 12,20 14,18 *") ' $
				AllLst.Add(Chr(37), "18,21 0,0 * 5,21 7,19 7,17 6,15 4,14 2,14 0,16 0,18 1,20 3,21 5,21 7,20 10,19 13,19 16,20 18,21 * 14,7 12,6 11,4 11,2 13,0 15,0 17,1 18,3 18,5 16,7 14,7 *") ' %
				AllLst.Add(Chr(38), "20,12 20,13 19,14 18,14 17,13 16,11 14,6 12,3 10,1 8,0 4,0 2,1 1,2 0,4 0,6 1,8 2,9 9,13 10,14 11,16 11,18 10,20 8,21 6,20 5,18 5,16 6,13 8,10 13,3 15,1 17,0 19,0 20,1 20,2 *") ' &
				AllLst.Add(Chr(39), "0,21 0,14 *") ' '
				AllLst.Add(Chr(40), "7,25 5,23 3,20 1,16 0,11 0,7 1,2 3,-2 5,-5 7,-7 *") ' (
				AllLst.Add(Chr(41), "0,25 2,23 4,20 6,16 7,11 7,7 6,2 4,-2 2,-5 0,-7 *") ' )
				AllLst.Add(Chr(42), "5,15 5,3 * 0,12 10,6 * 10,12 0,6 *") ' *
				AllLst.Add(Chr(43), "9,18 9,0 * 0,9 18,9 *") ' +
				AllLst.Add(Chr(44), "2,1 1,0 0,1 1,2 2,1 2,-1 1,-3 0,-4 *") ' ,
				AllLst.Add(Chr(45), "0,9 18,9 *") ' -
				AllLst.Add(Chr(46), "1,2 0,1 1,0 2,1 1,2 *") ' .
				AllLst.Add(Chr(47), "18,25 0,-7 *") ' /
				AllLst.Add(Chr(48), "6,21 3,20 1,17 0,12 0,9 1,4 3,1 6,0 8,0 11,1 13,4 14,9 14,12 13,17 11,20 8,21 6,21 *") ' 0
				AllLst.Add(Chr(49), "0,17 2,18 5,21 5,0 *") ' 1
				AllLst.Add(Chr(50), "1,16 1,17 2,19 3,20 5,21 9,21 11,20 12,19 13,17 13,15 12,13 10,10 0,0 14,0 *") ' 2
				AllLst.Add(Chr(51), "2,21 13,21 7,13 10,13 12,12 13,11 14,8 14,6 13,3 11,1 8,0 5,0 2,1 1,2 0,4 *") ' 3
				AllLst.Add(Chr(52), "10,0 10,21 0,7 15,7 *") ' 4
				AllLst.Add(Chr(53), "12,21 2,21 1,12 2,13 5,14 8,14 11,13 13,11 14,8 14,6 13,3 11,1 8,0 5,0 2,1 1,2 0,4 *") ' 5
				AllLst.Add(Chr(54), "12,18 11,20 8,21 6,21 3,20 1,17 0,12 0,7 1,3 3,1 6,0 7,0 10,1 12,3 13,6 13,7 12,10 10,12 7,13 6,13 3,12 1,10 0,7 *") ' 6
				AllLst.Add(Chr(55), "0,21 14,21 4,0 *") ' 7
				AllLst.Add(Chr(56), "5,21 2,20 1,18 1,16 2,14 4,13 8,12 11,11 13,9 14,7 14,4 13,2 12,1 9,0 5,0 2,1 1,2 0,4 0,7 1,9 3,11 6,12 10,13 12,14 13,16 13,18 12,20 9,21 5,21 *") ' 8
				AllLst.Add(Chr(57), "13,14 12,11 10,9 7,8 6,8 3,9 1,11 0,14 0,15 1,18 3,20 6,21 7,21 10,20 12,18 13,14 13,9 12,4 10,1 7,0 5,0 2,1 1,3 *") ' 9
				AllLst.Add(Chr(58), "1,14 0,13 1,12 2,13 1,14 * 1,2 0,1 1,0 2,1 1,2 *") ' :
				AllLst.Add(Chr(59), "1,14 0,13 1,12 2,13 1,14 * 2,1 1,0 0,1 1,2 2,1 2,-1 1,-3 0,-4 *") ' ;
				AllLst.Add(Chr(60), "16,18 0,9 16,0 *") ' <
				AllLst.Add(Chr(61), "0,12 18,12 * 0,6 18,6 *") ' =
				AllLst.Add(Chr(62), "0,18 16,9 0,0 *") ' >
				AllLst.Add(Chr(63), "0,16 0,17 1,19 2,20 4,21 8,21 10,20 11,19 12,17 12,15 11,13 10,12 6,10 6,7 * 6,2 5,1 6,0 7,1 6,2 *") ' ?
				AllLst.Add(Chr(64), "14,8 13,6 11,5 8,5 6,6 5,8 5,11 6,14 7,15 9,16 12,16 14,15 15,13 15,10 14,8 14,6 16,5 18,5 20,7 21,10 21,12 20,15 19,17 17,19 15,20 12,21 9,21 6,20 4,19 2,17 1,15 0,12 0,9 1,6 2,4 4,2 6,1 9,0 12,0 15,1 17,2 18,3 *") ' @
				AllLst.Add(Chr(65), "0,0 8,21 16,0 * 3,7 13,7 *") ' A
				AllLst.Add(ChrW(195), "0,0 8,17 16,0 * 4,8 12,8 * 3,19 5,21, 7,21, 9,19 11,19 13,21 *") ' Ã  :Hex C3
				AllLst.Add(Chr(66), "0,0 0,21 9,21 12,20 13,19 14,17 14,15 13,13 12,12 9,11 12,10 13,9 14,7 14,4 13,2 12,1 9,0 0,0 * 0,11 9,11 *") ' B
				AllLst.Add(Chr(67), "15,16 14,18 12,20 10,21 6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 *") ' C
				AllLst.Add(Chr(68), "0,0 0,21 7,21 10,20 12,18 13,16 14,13 14,8 13,5 12,3 10,1 7,0 0,0 *") ' D
				AllLst.Add(Chr(69), "13,0 0,0 0,21 13,21 * 0,11 8,11 *") ' E
				AllLst.Add(Chr(70), "0,0 0,21 13,21 * 0,11 8,11 *") ' F
				AllLst.Add(Chr(71), "15,16 14,18 12,20 10,21 6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 15,9 10,9 *") ' G
				AllLst.Add(Chr(72), "0,21 0,0 * 14,21 14,0 * 0,11 14,11 *") ' H
				AllLst.Add(Chr(73), "0,21 0,0 *") ' I
				AllLst.Add(Chr(74), "10,21 10,5 9,2 8,1 6,0 4,0 2,1 1,2 0,5 0,7 *") ' J
				AllLst.Add(Chr(75), "0,0 0,21 * 0,7 14,21 * 5,12 14,0 *") ' K
				AllLst.Add(Chr(76), "0,21 0,0 12,0 *") ' L
				AllLst.Add(Chr(77), "0,0 0,21 8,0 16,21 16,0 *") ' M
				AllLst.Add(Chr(78), "0,0 0,21 14,0 14,21 *") ' N
				AllLst.Add(Chr(79), "6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 16,8 16,13 15,16 14,18 12,20 10,21 6,21 *") ' O
				AllLst.Add(Chr(80), "0,0 0,21 9,21 12,20 13,19 14,17 14,14 13,12 12,11 9,10 0,10 *") ' P
				AllLst.Add(Chr(81), "6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 16,8 16,13 15,16 14,18 12,20 10,21 6,21 * 9,4 15,-2 *") ' Q
				AllLst.Add(Chr(82), "0,0 0,21 9,21 12,20 13,19 14,17 14,15 13,13 12,12 9,11 0,11 * 7,11 14,0 *") ' R
				AllLst.Add(Chr(83), "14,18 12,20 9,21 5,21 2,20 0,18 0,16 1,14 2,13 4,12 10,10 12,9 13,8 14,6 14,3 12,1 9,0 5,0 2,1 0,3 *") ' S
				AllLst.Add(Chr(84), "7,21 7,0 * 0,21 14,21 *") ' T
				AllLst.Add(Chr(85), "0,21 0,6 1,3 3,1 6,0 8,0 11,1 13,3 14,6 14,21 *") ' U
				AllLst.Add(Chr(86), "0,21 8,0 16,21 *") ' V
				AllLst.Add(Chr(87), "0,21 5,0 10,21 15,0 20,21 *") ' W
				AllLst.Add(Chr(88), "0,21 14,0 * 14,21 0,0 *") ' X
				AllLst.Add(Chr(89), "0,21 8,11 8,0 * 16,21 8,11 *") ' Y
				AllLst.Add(Chr(90), "0,21 14,21 0,0 14,0 *") ' Z
				AllLst.Add(Chr(91), "7,25 0,25 0,-7 7,-7 *") ' [
				AllLst.Add(Chr(92), "0,23 18,3 *") ' \
				AllLst.Add(Chr(93), "0,25 7,25 7,-7 0,-7 *") ' ]
				AllLst.Add(Chr(94), "0,10 7,21 14,10 *") ' ^
				AllLst.Add(Chr(95), "0,-2 21,-2 *") ' _
				AllLst.Add(Chr(96), "0,6 0,8 1,11 3,12 5,12 7,11 11,8 13,7 15,7 17,8 18,10 * 0,8 1,10 3,11 5,11 7,10 11,7 13,6 15,6 17,7 18,10 18,12 *") ' `
				AllLst.Add(Chr(97), "12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 12,14 12,0 *") ' a
				AllLst.Add(Chr(98), "0,21 0,0 * 0,11 2,13 4,14 7,14 9,13 11,11 12,8 12,6 11,3 9,1 7,0 4,0 2,1 0,3 *") ' b
				AllLst.Add(Chr(99), "12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *") ' c
				AllLst.Add(Chr(100), "12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 12,21 12,0 *") ' d
				AllLst.Add(Chr(101), "0,8 12,8 12,10 11,12 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *") ' e
				AllLst.Add(Chr(102), "8,21 6,21 4,20 3,17 3,0 * 0,14 7,14 *") ' f
				AllLst.Add(Chr(103), "12,14 12,-2 11,-5 10,-6 8,-7 5,-7 3,-6 * 12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *") ' g
				AllLst.Add(Chr(104), "0,21 0,0 * 0,10 3,13 5,14 8,14 10,13 11,10 11,0 *") ' h
				AllLst.Add(Chr(105), "0,21 1,20 2,21 1,22 0,21 * 1,14 1,0 *") ' i
				AllLst.Add(Chr(106), "4,21 5,20 6,21 5,22 4,21 * 5,14 5,-3 4,-6 2,-7 0,-7 *") ' j
				AllLst.Add(Chr(107), "0,21 0,0 * 10,14 0,4 * 4,8 11,0 *") ' k
				AllLst.Add(Chr(108), "0,21 0,0 *") ' l
				AllLst.Add(Chr(109), "0,14 0,0 * 0,10 3,13 5,14 8,14 10,13 11,10 11,0 * 11,10 14,13 16,14 19,14 21,13 22,10 22,0 *") ' m
				AllLst.Add(Chr(110), "0,14 0,0 * 0,10 3,13 5,14 8,14 10,13 11,10 11,0 *") ' n
				AllLst.Add(Chr(111), "5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 13,6 13,8 12,11 10,13 8,14 5,14 *") ' o
				AllLst.Add(Chr(112), "0,14 0,-7 * 0,11 2,13 4,14 7,14 9,13 11,11 12,8 12,6 11,3 9,1 7,0 4,0 2,1 0,3 *") ' p
				AllLst.Add(Chr(113), "12,14 12,-7 * 12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *") ' q
				AllLst.Add(Chr(114), "0,14 0,0 * 0,8 1,11 3,13 5,14 8,14 *") ' r
				AllLst.Add(Chr(115), "11,11 10,13 7,14 4,14 1,13 0,11 1,9 3,8 8,7 10,6 11,4 11,3 10,1 7,0 4,0 1,1 0,3 *") ' s
				AllLst.Add(Chr(116), "3,21 3,4 4,1 6,0 8,0 * 0,14 7,14 *") ' t
				AllLst.Add(Chr(117), "0,14 0,4 1,1 3,0 6,0 8,1 11,4 * 11,14 11,0 *") ' u
				AllLst.Add(Chr(118), "0,14 6,0 * 12,14 6,0 *") ' v
				AllLst.Add(Chr(119), "0,14 4,0 * 8,14 4,0 * 8,14 12,0 * 16,14 12,0 *") ' w
				AllLst.Add(Chr(120), "0,14 11,0 * 11,14 0,0 *") ' x
				AllLst.Add(Chr(121), "1,14 7,0 * 13,14 7,0 5,-4 3,-6 1,-7 0,-7 *") ' y
				AllLst.Add(Chr(122), "11,14 0,0 * 0,14 11,14 * 0,0 11,0 *") ' z
				AllLst.Add(Chr(123), "3,24 2,22 2,20 3,18 4,17 5,15 5,13 4,11 0,9 4,7 5,5 5,3 4,1 3,0 2,-2 2,-4 3,-6 *") ' {
				AllLst.Add(Chr(124), "0,25 0,-7 *") ' |
				AllLst.Add(Chr(125), "2,24 3,22 3,20 2,18 1,17 0,15 0,13 1,11 5,9 1,7 0,5 0,3 1,1 2,0 3,-2 3,-4 2,-6 *") ' }
				AllLst.Add(Chr(126), "0,-2 21,-2 *") ' ~
				AllLst.Add(ChrW(248), "0,-2 21,-2 *") ' ø
		End Select
		Return AllLst
	End Function
	''' <summary>
	''' Shifts each point by the alignment offset, rounds it to 5 decimals and then optionally
	''' rotates it about Location. Lists with fewer than two points are dropped.
	''' </summary>
	Private Function ScaleRotate(ByVal OrgCol As List(Of List(Of PointX))) As List(Of List(Of PointX))
		Dim OutCol As New List(Of List(Of PointX))
		If OrgCol.Count > 0 Then
			Dim OffVlu As Double = 0
			Dim OffVlv As Double = 0
			' Example: Align 5, X extents 0 to 10 and Location.X 100 give OffVlu 5 - 100 = -95, so
			' X 0 maps to 95 and the centre 5 maps to 100. Any code outside 1 to 9 leaves the
			' offsets at 0.
			Select Case _ResAli
				Case 1, 4, 7
					OffVlu = _HorMin - _ResLoc.X
				Case 2, 5, 8
					OffVlu = (_HorMin + _HorMax) * 0.5 - _ResLoc.X
				Case 3, 6, 9
					OffVlu = _HorMax - _ResLoc.X
			End Select
			' Bottom uses the minimum Y and top the maximum, because the builders already produce
			' an upward Y axis.
			Select Case _ResAli
				Case 1, 2, 3
					OffVlv = _VerMin - _ResLoc.Y
				Case 4, 5, 6
					OffVlv = (_VerMin + _VerMax) * 0.5 - _ResLoc.Y
				Case 7, 8, 9
					OffVlv = _VerMax - _ResLoc.Y
			End Select
			For Each ThsLst As List(Of PointX) In OrgCol
				If ThsLst.Count > 1 Then
					Dim SclLst As New List(Of PointX)
					For Each ThsAnc As PointX In ThsLst
						ThsAnc.X = Math.Round(ThsAnc.X - OffVlu, 5)
						ThsAnc.Y = Math.Round(ThsAnc.Y - OffVlv, 5)
						' The rotation is skipped when Rotation rounds to zero at 5 decimals.
						' Otherwise each point keeps its distance from Location and its azimuth is
						' reduced by Rotation before Polar rebuilds it.
						If RoundTo(_ResRot, 5) <> 0.0 Then
							Dim VctLen As Double = DistanceX(_ResLoc, ThsAnc, False)
							Dim VctAng As Double = AzimuthX(_ResLoc, ThsAnc)
							Dim RotAngl As Double = VctAng - _ResRot
							ThsAnc = Polar(_ResLoc, RotAngl, VctLen)
						End If
						SclLst.Add(ThsAnc)
					Next ThsAnc
					OutCol.Add(SclLst)
				End If
			Next ThsLst
		End If
		Return OutCol
	End Function
	''' <summary>
	''' Combines the style flags and always uses the _FntRes em size, so only the name and style
	''' change between rebuilds.
	''' </summary>
	Private Function MakeTrueType(ByVal FntNam As String, ByVal FntBld As Boolean, ByVal FntIta As Boolean, Optional ByVal FntUnd As Boolean = False) As Font
		Dim TruSty As FontStyle = FontStyle.Regular
		If FntBld Then TruSty = TruSty Or FontStyle.Bold
		If FntIta Then TruSty = TruSty Or FontStyle.Italic
		If FntUnd Then TruSty = TruSty Or FontStyle.Underline
		Return New Font(FntNam, _FntRes, TruSty)
	End Function
#End Region
End Class
