' Turns a text string into 2D polylines in one of two ways: by flattening the outlines that a
' TrueType font produces through a GraphicsPath, or by reading strokes from a built-in table whose
' glyphs sit on a 21-unit grid. Both builders scale raw coordinates to the requested Height and
' widen the shared extent fields. They then hand their polylines to ScaleRotate, which shifts them
' to Location by the 1 to 9 Align grid, rotates them about that point and appends them to the
' result list. Results and Booleans sort that list by the sign of each polyline's area, and
' BuildTriangles meshes the rings and keeps the triangles that lie in outer rings but not in inner
' ones. Set Height, Location, Align and Rotation before building, since they are read at build
' time.
#Region "Imports statements"
Imports System.Math
Imports DotNetSupp.EntitySupport.PointX

Imports System.Drawing.StringAlignment
Imports System.Drawing.Drawing2D

#End Region

#Region "Vector Font Class"
''' <summary>
''' Owns a GDI+ Font that is replaced whenever Name, Bold or Italic changes, so instances should be
''' disposed to release it.
''' </summary>
Public Class GenVectFont

    Implements IDisposable

#Region "Private members"
    Private _Disposed As Boolean = False
    Private _FntBld As Boolean = False
    Private _FntIta As Boolean = False
    Private _FntObj As Font
    Private _FntNam As String = "Arial"
    ''' <summary>
    ''' Em size used both for the Font object and for every GraphicsPath.AddString call; Flatten
    ''' works with a fixed tolerance in path units, so a larger em size gives more segments per
    ''' curve before scaling down.
    ''' </summary>
    Private _FntRes As Single = 144
    Private _FntSty As FontStyle
    ''' <summary>
    ''' Alignment code read by ScaleRotate: 1, 4 and 7 align the left edge, 2, 5 and 8 the centre,
    ''' 3, 6 and 9 the right; 1 to 3 align the bottom, 4 to 6 the middle, 7 to 9 the top, so the
    ''' default 1 is bottom-left.
    ''' </summary>
    Private _ResAli As Integer = 1
    ''' <summary>
    ''' Anchor used by ScaleRotate both as the alignment target and as the pivot for rotation.
    ''' </summary>
    Private _ResLoc As PointX
    Private _ResHgt As Double
    Private _ResRot As Double = 0
    ''' <summary>
    ''' Every build call appends here and nothing in the class clears it, so a second build adds its
    ''' polylines to the earlier ones.
    ''' </summary>
    Private _ResCol As New List(Of List(Of PointX))
    Private _TriLst As New List(Of TriangleX)
    ''' <summary>
    ''' Raw, unaligned extents of every built point; the constructor seeds them with Double.MaxValue
    ''' and Double.MinValue and they only widen afterwards, so later builds align against the
    ''' combined extents of all earlier ones.
    ''' </summary>
    Private _HorMin As Double
    Private _HorMax As Double
    Private _VerMin As Double
    Private _VerMax As Double
#End Region

#Region "Public members"
    Public Property Align As Integer
        Get
            Return _ResAli
        End Get
        Set(ResAli As Integer)
            _ResAli = ResAli
        End Set
    End Property
    ''' <summary>
    ''' The getter reads the live Font, while the setter stores the flag and rebuilds the Font from
    ''' the stored name, bold and italic values, disposing the old one first.
    ''' </summary>
    Public Property Bold As Boolean
        Get
            Return _FntObj.Bold
        End Get
        Set(FntBld As Boolean)
            _FntBld = FntBld
            _FntObj.Dispose()
            _FntObj = MakeTrueType(_FntNam, _FntBld, _FntIta)
        End Set
    End Property
    ''' <summary>
    ''' Pairs each polyline index with a ring number: positive-area polylines bump the counter and
    ''' take it, and others take its negative, tying a hole to the most recent outer ring. For areas
    ''' +, -, -, + the result is (0,1), (1,-1), (2,-1), (3,2); a hole listed before any outer ring
    ''' gets 0.
    ''' </summary>
    Public ReadOnly Property Booleans As List(Of GenInteger.IntegerPair)
        Get
            Dim CurPly As Integer = 0
            Dim BlnCnt As Integer = 0
            Dim ResVal As New List(Of GenInteger.IntegerPair)
            For Each CrrCol As List(Of PointX) In _ResCol
                If SupGenPoints.AreaX(CrrCol) > 0 Then
                    BlnCnt += 1
                    ResVal.Add(New GenInteger.IntegerPair(CurPly, BlnCnt))
                Else
                    ResVal.Add(New GenInteger.IntegerPair(CurPly, -BlnCnt))
                End If
                CurPly += 1
            Next CrrCol
            Booleans = ResVal
        End Get
    End Property
    ''' <summary>
    ''' Builds outlines from the TrueType font: it measures a capital H to find the scale, flattens
    ''' the text path, splits it into subpaths with negated Y, and hands them to ScaleRotate.
    ''' Nothing is added when GenStrings.IsValid rejects the text.
    ''' </summary>
    Public Sub BuildOutline(TxtStr As String)
        If GenStrings.IsValid(TxtStr) Then
            Dim FntHgt As Double = 0
            Dim BldCol As New List(Of List(Of PointX))
            ' The bounding height of a capital H at the working em size serves as the cap height
            ' that Height is matched to.
            Using ChkObj As New GraphicsPath, ChkFam As New FontFamily(_FntObj.Name)
                ChkObj.AddString("H", ChkFam, _FntObj.Style, _FntRes, New Point(0, 0), StringFormat.GenericTypographic)
                FntHgt = ChkObj.GetBounds.Height
            End Using
            ' For example, an H that is 100 path units tall with Height 2.5 gives a scale of
            ' 0.025, so the built H comes out 2.5 units tall.
            Dim CarScl As Double = _ResHgt / FntHgt
            ' The two-character sequence backslash-P in the input marks a line break for the path
            ' builder.
            TxtStr = TxtStr.Replace("\P", Environment.NewLine)
            Using GrfPth As New GraphicsPath, GrfFam As New FontFamily(_FntObj.Name)
                GrfPth.AddString(TxtStr, GrfFam, _FntObj.Style, _FntRes, New Point(0, 0), StringFormat.GenericTypographic)
                ' Turns Bezier curves into straight segments, so PathPoints afterwards holds only
                ' polyline vertices.
                GrfPth.Flatten()
                Using PthItr As GraphicsPathIterator = New GraphicsPathIterator(GrfPth)
                    Dim SubOut As Boolean
                    Dim StrLoc As Integer, EndLoc As Integer
                    For SubPth As Integer = 0 To PthItr.SubpathCount - 1
                        Dim SubCol As New List(Of PointX)
                        PthItr.NextSubpath(StrLoc, EndLoc, SubOut)
                        ' EndLoc is inclusive, so the loop runs EndLoc - StrLoc + 1 times to take
                        ' every point of the subpath.
                        For PtrNdx As Integer = 0 To EndLoc - StrLoc
                            Dim PtrLoc As PointF = GrfPth.PathPoints(StrLoc + PtrNdx)
                            Dim ScaX As Double = 0 + (PtrLoc.X * CarScl)
                            ' GDI+ Y grows downward, so it is negated to give upright text in a
                            ' Y-up system.
                            Dim ScaY As Double = 0 - (PtrLoc.Y * CarScl)
                            Dim CrdPts As New PointX(ScaX, ScaY)
                            SubCol.Add(New PointX(CrdPts.X, CrdPts.Y))
                            ' The extents use scaled but not yet aligned coordinates, which
                            ' ScaleRotate later uses to work out the shift.
                            _HorMin = Min(_HorMin, ScaX)
                            _VerMin = Min(_VerMin, ScaY)
                            _HorMax = Max(_HorMax, ScaX)
                            _VerMax = Max(_VerMax, ScaY)
                        Next PtrNdx
                        ' Closed subpaths are made explicitly closed by repeating the first point,
                        ' unless the last point already equals it.
                        If SubOut Then
                            If SupGenPoints.Last(SubCol).Equals(SupGenPoints.First(SubCol)) Then
                            Else
                                SubCol.Add(SubCol(0))
                            End If
                        End If
                        BldCol.Add(SubCol)
                    Next SubPth
                End Using
            End Using
            _ResCol.AddRange(ScaleRotate(BldCol))
        End If
    End Sub
    ''' <summary>
    ''' Builds text from the stroke table: each glyph's grid coordinates are scaled, moved right by
    ''' the running pen position and split into open strokes at each asterisk. Characters missing
    ''' from the table are skipped without moving the pen.
    ''' </summary>
    Public Sub BuildSimple(TxtStr As String)
        Dim XCrTot As Double = 0
        Dim BldCol As New List(Of List(Of PointX))
        Dim SpcDic As Dictionary(Of String, String) = GetDefinition("SR21")
        ' The table's cap height is 21 units. With Height 42 the scale is 2, a space advances 21
        ' and the gap after a glyph is 10.5.
        Dim ChrScl As Double = _ResHgt / 21
        Dim SpcWid As Double = 10.5 * ChrScl
        Dim ChrSep As Double = 5.25 * ChrScl
        For Each ChrStr As String In GenStrings.CharList(TxtStr, False)
            If ChrStr = " " Then
                XCrTot += SpcWid
            Else
                If SpcDic.ContainsKey(ChrStr) Then
                    Dim ChrWid As Double = 0
                    Dim ChrLst As New List(Of PointX)
                    ' Each entry is a space-separated list of "x,y" pairs, and an asterisk token
                    ' ends the current stroke.
                    Dim XYStr As New List(Of String)(SpcDic(ChrStr).Split(" "))
                    For Each XYPrs As String In XYStr
                        ' Points are only committed when an asterisk is reached, so any pairs
                        ' after an entry's last asterisk would be dropped.
                        If XYPrs <> "*" Then
                            Dim XYPrr As New List(Of String)(XYPrs.Split(","))
                            Dim ChrX As Double = GenStrings.ToDouble(XYPrr(0)) * ChrScl
                            Dim ChrY As Double = GenStrings.ToDouble(XYPrr(1)) * ChrScl
                            Dim CrdPts As New PointX(ChrX + XCrTot, ChrY)
                            _HorMin = Min(_HorMin, CrdPts.X)
                            _VerMin = Min(_VerMin, CrdPts.Y)
                            _HorMax = Max(_HorMax, CrdPts.X)
                            _VerMax = Max(_VerMax, CrdPts.Y)
                            ' Tracks the widest scaled X of the glyph before the pen offset is
                            ' added, so the advance depends only on the glyph itself.
                            ChrWid = Max(ChrWid, ChrX)
                            ChrLst.Add(CrdPts)
                        Else
                            ' Copies the points into a new list because ChrLst is cleared and
                            ' reused for the next stroke.
                            Dim PlyLst As New List(Of PointX)
                            For CrrPnt As Integer = 0 To ChrLst.Count - 1
                                PlyLst.Add(ChrLst(CrrPnt))
                            Next CrrPnt
                            BldCol.Add(PlyLst)
                            ChrLst.Clear()
                        End If
                    Next XYPrs
                    ' The pen moves past the glyph's rightmost point plus the fixed gap; for "I",
                    ' whose X is always 0, the move is just the gap.
                    XCrTot += (ChrWid + ChrSep)
                End If
            End If
        Next ChrStr
        _ResCol.AddRange(ScaleRotate(BldCol))
    End Sub
    ''' <summary>
    ''' Meshes the result polylines: it sorts them into outer and inner rings by area sign, pools
    ''' densified points, triangulates them and keeps triangles whose reference point lies inside an
    ''' outer ring and outside every inner ring. It runs only when there are at least two polylines.
    ''' </summary>
    Public Sub BuildTriangles()
        If _ResCol.Count > 1 Then
            Dim OutCol As New List(Of List(Of PointX))
            Dim InrCol As New List(Of List(Of PointX))
            Dim SrcPtr As New List(Of PointX)
            For Each SrcPly As List(Of PointX) In _ResCol
                If SupGenPoints.AreaX(SrcPly) > 0 Then
                    OutCol.Add(SrcPly)
                Else
                    InrCol.Add(SrcPly)
                End If
                ' Densifying adds points along the edges at a spacing parameter of 1.5, so the
                ' mesh follows the ring edges and not just the original vertices.
                SrcPtr.AddRange(SupGenPoints.Densified(SrcPly, 1.5))
            Next SrcPly
            Dim ObjExt As GenExtents.Extents
            GenExtents.AddPoints(ObjExt, SrcPtr)
            Dim StrPnt As PointX = ObjExt.MinPoint
            Dim EndPnt As PointX = ObjExt.MaxPoint
            Using TriObj As New FastMesh(SrcPtr.Count)
                For TriNdx As Integer = 0 To SrcPtr.Count - 1
                    ' Points are passed to FastMesh relative to the minimum corner of the pooled
                    ' extents, so all of its inputs are non-negative.
                    TriObj.AddPoint(TriNdx, SrcPtr(TriNdx).X - StrPnt.X, SrcPtr(TriNdx).Y - StrPnt.Y)
                Next TriNdx
                TriObj.Triangulate()
                Dim FstTri As List(Of GenInteger.IntegerTrio) = TriObj.Triangles
                Dim SndTri As New List(Of TriangleX)
                For Each TriVal As GenInteger.IntegerTrio In FstTri
                    ' The triangle indices point back into SrcPtr, so the stored triangles use the
                    ' original, unshifted coordinates.
                    Dim V1Val As PointX = SrcPtr(TriVal.Item1)
                    Dim V2Val As PointX = SrcPtr(TriVal.Item2)
                    Dim V3Val As PointX = SrcPtr(TriVal.Item3)
                    Dim TriCur As New TriangleX(V1Val, V2Val, V3Val, 0)
                    ' A triangle is added once for each outer ring that encloses the point
                    ' TriCur(-1) returns.
                    For Each OutPly As List(Of PointX) In OutCol
                        If SupGenPoints.EnclosesX(OutPly, TriCur(-1)) Then
                            SndTri.Add(TriCur)
                        End If
                    Next OutPly
                    Dim InrLst As New List(Of Integer)
                    For TriNdx As Integer = 0 To SndTri.Count - 1
                        Dim TriChk As TriangleX = SndTri(TriNdx)
                        For Each InrPly As List(Of PointX) In InrCol
                            If SupGenPoints.EnclosesX(InrPly, TriChk(-1)) Then
                                InrLst.Add(TriNdx)
                            End If
                        Next InrPly
                    Next TriNdx
                    ' Removing from the highest index down keeps the lower indices still in InrLst
                    ' valid.
                    For RemNdx As Integer = InrLst.Count - 1 To 0 Step -1
                        SndTri.RemoveAt(InrLst(RemNdx))
                    Next RemNdx
                    ' _TriLst points at the same SndTri list, not a copy.
                    _TriLst = SndTri
                Next TriVal
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Target cap height for both builders. At the default of 0 the scale is 0, so every built
    ''' point collapses onto one spot before alignment.
    ''' </summary>
    Public Property Height As Double
        Get
            Return _ResHgt
        End Get
        Set(ResHgt As Double)
            _ResHgt = ResHgt
        End Set
    End Property
    Public Property Italic As Boolean
        Get
            Return _FntObj.Italic
        End Get
        Set(FntIta As Boolean)
            _FntIta = FntIta
            _FntObj.Dispose()
            _FntObj = MakeTrueType(_FntNam, _FntBld, _FntIta)
        End Set
    End Property
    Public Property Location As PointX
        Get
            Return _ResLoc
        End Get
        Set(ResLoc As PointX)
            _ResLoc = ResLoc
        End Set
    End Property
    Public Property Name As String
        Get
            Return _FntObj.Name
        End Get
        Set(FntNam As String)
            _FntNam = FntNam
            _FntObj.Dispose()
            _FntObj = MakeTrueType(_FntNam, _FntBld, _FntIta)
        End Set
    End Property
    ''' <summary>
    ''' Creates the default Arial font and seeds the extents so that the first built point sets all
    ''' four.
    ''' </summary>
    Public Sub New()
        _FntObj = MakeTrueType(_FntNam, _FntBld, _FntIta)
        _HorMin = Double.MaxValue
        _HorMax = Double.MinValue
        _VerMin = Double.MaxValue
        _VerMax = Double.MinValue
    End Sub
    ''' <summary>
    ''' Filters the accumulated polylines by the sign of SupGenPoints.AreaX: Inner takes negative
    ''' areas and Outer positive ones. Polylines with zero area appear only under All.
    ''' </summary>
    Public Function Results(Optional ResTyp As GenShared.RegionScope = GenShared.RegionScope.All) As List(Of List(Of PointX))
        Dim ResLst As New List(Of List(Of PointX))
        Select Case ResTyp
            Case GenShared.RegionScope.Inner
                For Each SubCol As List(Of PointX) In _ResCol
                    If SupGenPoints.AreaX(SubCol) < 0 Then
                        ResLst.Add(SubCol)
                    End If
                Next SubCol
            Case GenShared.RegionScope.Outer
                For Each SubCol As List(Of PointX) In _ResCol
                    If SupGenPoints.AreaX(SubCol) > 0 Then
                        ResLst.Add(SubCol)
                    End If
                Next SubCol
            Case GenShared.RegionScope.All
                ResLst.AddRange(_ResCol)
        End Select
        Results = ResLst
    End Function
    ''' <summary>
    ''' Compared after rounding to five decimals, so values within that tolerance of zero skip
    ''' rotation completely.
    ''' </summary>
    Public Property Rotation As Double
        Get
            Return _ResRot
        End Get
        Set(ResRot As Double)
            _ResRot = ResRot
        End Set
    End Property
    Public ReadOnly Property Triangles As List(Of TriangleX)
        Get
            Return _TriLst
        End Get
    End Property
#End Region

#Region "Class destructor"
    ''' <summary>
    ''' Only the managed Font is released, and only when called through Dispose(); later calls do
    ''' nothing because _Disposed is set.
    ''' </summary>
    Protected Overridable Sub Dispose(Disposing As Boolean)
        If Not _Disposed Then
            If Disposing Then
                _FntObj.Dispose()

            End If
        End If
        _Disposed = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Private methods"
    ''' <summary>
    ''' Returns the stroke table for the given name; a name other than "SR21" yields an empty
    ''' dictionary, so BuildSimple would then only advance for spaces. Coordinates sit on the
    ''' 21-unit grid, with negative Y for parts below the baseline.
    ''' </summary>
    Private Function GetDefinition(FntNam As String) As Dictionary(Of String, String)
        Dim ChrDic As New Dictionary(Of String, String)
        Select Case FntNam
            Case "SR21"
                ChrDic.Add("""", "0,21 0,14 * 8,21 8,14 *")
                ChrDic.Add("°", "1,19 2,20 3,20 4,19 4,18 3,17 2,17 1,18 1,18 1,19 *")
                ChrDic.Add("!", "1,21 1,7 * 1,2 0,1 1,0 2,1 1,2 *")
                ChrDic.Add("#", "8,25 1,-7 * 14,25 7,-7 * 1,12 15,12 * 0,6 14,6 *")
                ChrDic.Add("$", "0,3 2,1 5,0 5,-4 5,0 5,25 5,0 9,0 9,-4 9,25 9,0 12,1 14,3 14,6 13,8 12,9 10,10 4,12 2,13 0,15 0,18 2,20 5,21 9,21 12,20 14,18 *")
                ChrDic.Add("%", "18,21 0,0 * 5,21 7,19 7,17 6,15 4,14 2,14 0,16 0,18 1,20 3,21 5,21 7,20 10,19 13,19 16,20 18,21 * 14,7 12,6 11,4 11,2 13,0 15,0 17,1 18,3 18,5 16,7 14,7 *")
                ChrDic.Add("&", "20,12 20,13 19,14 18,14 17,13 16,11 14,6 12,3 10,1 8,0 4,0 2,1 1,2 0,4 0,6 1,8 2,9 9,13 10,14 11,16 11,18 10,20 8,21 6,20 5,18 5,16 6,13 8,10 13,3 15,1 17,0 19,0 20,1 20,2 *")
                ChrDic.Add("'", "0,21 0,14 *")
                ChrDic.Add("(", "7,25 5,23 3,20 1,16 0,11 0,7 1,2 3,-2 5,-5 7,-7 *")
                ChrDic.Add(")", "0,25 2,23 4,20 6,16 7,11 7,7 6,2 4,-2 2,-5 0,-7 *")
                ChrDic.Add("*", "5,15 5,3 * 0,12 10,6 * 10,12 0,6 *")
                ChrDic.Add("+", "9,18 9,0 * 0,9 18,9 *")
                ChrDic.Add(",", "2,1 1,0 0,1 1,2 2,1 2,-1 1,-3 0,-4 *")
                ChrDic.Add("-", "0,9 18,9 *")
                ChrDic.Add(".", "1,2 0,1 1,0 2,1 1,2 *")
                ChrDic.Add("/", "18,25 0,-7 *")
                ChrDic.Add("0", "6,21 3,20 1,17 0,12 0,9 1,4 3,1 6,0 8,0 11,1 13,4 14,9 14,12 13,17 11,20 8,21 6,21 *")
                ChrDic.Add("1", "0,17 2,18 5,21 5,0 *")
                ChrDic.Add("2", "1,16 1,17 2,19 3,20 5,21 9,21 11,20 12,19 13,17 13,15 12,13 10,10 0,0 14,0 *")
                ChrDic.Add("3", "2,21 13,21 7,13 10,13 12,12 13,11 14,8 14,6 13,3 11,1 8,0 5,0 2,1 1,2 0,4 *")
                ChrDic.Add("4", "10,0 10,21 0,7 15,7 *")
                ChrDic.Add("5", "12,21 2,21 1,12 2,13 5,14 8,14 11,13 13,11 14,8 14,6 13,3 11,1 8,0 5,0 2,1 1,2 0,4 *")
                ChrDic.Add("6", "12,18 11,20 8,21 6,21 3,20 1,17 0,12 0,7 1,3 3,1 6,0 7,0 10,1 12,3 13,6 13,7 12,10 10,12 7,13 6,13 3,12 1,10 0,7 *")
                ChrDic.Add("7", "0,21 14,21 4,0 *")
                ChrDic.Add("8", "5,21 2,20 1,18 1,16 2,14 4,13 8,12 11,11 13,9 14,7 14,4 13,2 12,1 9,0 5,0 2,1 1,2 0,4 0,7 1,9 3,11 6,12 10,13 12,14 13,16 13,18 12,20 9,21 5,21 *")
                ChrDic.Add("9", "13,14 12,11 10,9 7,8 6,8 3,9 1,11 0,14 0,15 1,18 3,20 6,21 7,21 10,20 12,18 13,14 13,9 12,4 10,1 7,0 5,0 2,1 1,3 *")
                ChrDic.Add(":", "1,14 0,13 1,12 2,13 1,14 * 1,2 0,1 1,0 2,1 1,2 *")
                ChrDic.Add(";", "1,14 0,13 1,12 2,13 1,14 * 2,1 1,0 0,1 1,2 2,1 2,-1 1,-3 0,-4 *")
                ChrDic.Add("<", "16,18 0,9 16,0 *")
                ChrDic.Add("=", "0,12 18,12 * 0,6 18,6 *")
                ChrDic.Add(">", "0,18 16,9 0,0 *")
                ChrDic.Add("?", "0,16 0,17 1,19 2,20 4,21 8,21 10,20 11,19 12,17 12,15 11,13 10,12 6,10 6,7 * 6,2 5,1 6,0 7,1 6,2 *")
                ChrDic.Add("@", "14,8 13,6 11,5 8,5 6,6 5,8 5,11 6,14 7,15 9,16 12,16 14,15 15,13 15,10 14,8 14,6 16,5 18,5 20,7 21,10 21,12 20,15 19,17 17,19 15,20 12,21 9,21 6,20 4,19 2,17 1,15 0,12 0,9 1,6 2,4 4,2 6,1 9,0 12,0 15,1 17,2 18,3 *")
                ChrDic.Add("A", "0,0 8,21 16,0 * 3,7 13,7 *")
                ChrDic.Add("Ã", "0,0 8,17 16,0 * 4,8 12,8 * 3,19 5,21, 7,21, 9,19 11,19 13,21 *")
                ChrDic.Add("B", "0,0 0,21 9,21 12,20 13,19 14,17 14,15 13,13 12,12 9,11 12,10 13,9 14,7 14,4 13,2 12,1 9,0 0,0 * 0,11 9,11 *")
                ChrDic.Add("C", "15,16 14,18 12,20 10,21 6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 *")
                ChrDic.Add("D", "0,0 0,21 7,21 10,20 12,18 13,16 14,13 14,8 13,5 12,3 10,1 7,0 0,0 *")
                ChrDic.Add("E", "13,0 0,0 0,21 13,21 * 0,11 8,11 *")
                ChrDic.Add("F", "0,0 0,21 13,21 * 0,11 8,11 *")
                ChrDic.Add("G", "15,16 14,18 12,20 10,21 6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 15,9 10,9 *")
                ChrDic.Add("H", "0,21 0,0 * 14,21 14,0 * 0,11 14,11 *")
                ChrDic.Add("I", "0,21 0,0 *")
                ChrDic.Add("J", "10,21 10,5 9,2 8,1 6,0 4,0 2,1 1,2 0,5 0,7 *")
                ChrDic.Add("K", "0,0 0,21 * 0,7 14,21 * 5,12 14,0 *")
                ChrDic.Add("L", "0,21 0,0 12,0 *")
                ChrDic.Add("M", "0,0 0,21 8,0 16,21 16,0 *")
                ChrDic.Add("N", "0,0 0,21 14,0 14,21 *")
                ChrDic.Add("O", "6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 16,8 16,13 15,16 14,18 12,20 10,21 6,21 *")
                ChrDic.Add("P", "0,0 0,21 9,21 12,20 13,19 14,17 14,14 13,12 12,11 9,10 0,10 *")
                ChrDic.Add("Q", "6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 16,8 16,13 15,16 14,18 12,20 10,21 6,21 * 9,4 15,-2 *")
                ChrDic.Add("R", "0,0 0,21 9,21 12,20 13,19 14,17 14,15 13,13 12,12 9,11 0,11 * 7,11 14,0 *")
                ChrDic.Add("S", "14,18 12,20 9,21 5,21 2,20 0,18 0,16 1,14 2,13 4,12 10,10 12,9 13,8 14,6 14,3 12,1 9,0 5,0 2,1 0,3 *")
                ChrDic.Add("T", "7,21 7,0 * 0,21 14,21 *")
                ChrDic.Add("U", "0,21 0,6 1,3 3,1 6,0 8,0 11,1 13,3 14,6 14,21 *")
                ChrDic.Add("V", "0,21 8,0 16,21 *")
                ChrDic.Add("W", "0,21 5,0 10,21 15,0 20,21 *")
                ChrDic.Add("X", "0,21 14,0 * 14,21 0,0 *")
                ChrDic.Add("Y", "0,21 8,11 8,0 * 16,21 8,11 *")
                ChrDic.Add("Z", "0,21 14,21 0,0 14,0 *")
                ChrDic.Add("[", "7,25 0,25 0,-7 7,-7 *")
                ChrDic.Add("\", "0,23 18,3 *")
                ChrDic.Add("]", "0,25 7,25 7,-7 0,-7 *")
                ChrDic.Add("^", "0,10 7,21 14,10 *")
                ChrDic.Add("_", "0,-2 21,-2 *")
                ChrDic.Add("`", "0,6 0,8 1,11 3,12 5,12 7,11 11,8 13,7 15,7 17,8 18,10 * 0,8 1,10 3,11 5,11 7,10 11,7 13,6 15,6 17,7 18,10 18,12 *")
                ChrDic.Add("a", "12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 12,14 12,0 *")
                ChrDic.Add("b", "0,21 0,0 * 0,11 2,13 4,14 7,14 9,13 11,11 12,8 12,6 11,3 9,1 7,0 4,0 2,1 0,3 *")
                ChrDic.Add("c", "12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *")
                ChrDic.Add("d", "12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 12,21 12,0 *")
                ChrDic.Add("e", "0,8 12,8 12,10 11,12 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *")
                ChrDic.Add("f", "8,21 6,21 4,20 3,17 3,0 * 0,14 7,14 *")
                ChrDic.Add("g", "12,14 12,-2 11,-5 10,-6 8,-7 5,-7 3,-6 * 12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *")
                ChrDic.Add("h", "0,21 0,0 * 0,10 3,13 5,14 8,14 10,13 11,10 11,0 *")
                ChrDic.Add("i", "0,21 1,20 2,21 1,22 0,21 * 1,14 1,0 *")
                ChrDic.Add("j", "4,21 5,20 6,21 5,22 4,21 * 5,14 5,-3 4,-6 2,-7 0,-7 *")
                ChrDic.Add("k", "0,21 0,0 * 10,14 0,4 * 4,8 11,0 *")
                ChrDic.Add("l", "0,21 0,0 *")
                ChrDic.Add("m", "0,14 0,0 * 0,10 3,13 5,14 8,14 10,13 11,10 11,0 * 11,10 14,13 16,14 19,14 21,13 22,10 22,0 *")
                ChrDic.Add("n", "0,14 0,0 * 0,10 3,13 5,14 8,14 10,13 11,10 11,0 *")
                ChrDic.Add("o", "5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 13,6 13,8 12,11 10,13 8,14 5,14 *")
                ChrDic.Add("p", "0,14 0,-7 * 0,11 2,13 4,14 7,14 9,13 11,11 12,8 12,6 11,3 9,1 7,0 4,0 2,1 0,3 *")
                ChrDic.Add("q", "12,14 12,-7 * 12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *")
                ChrDic.Add("r", "0,14 0,0 * 0,8 1,11 3,13 5,14 8,14 *")
                ChrDic.Add("s", "11,11 10,13 7,14 4,14 1,13 0,11 1,9 3,8 8,7 10,6 11,4 11,3 10,1 7,0 4,0 1,1 0,3 *")
                ChrDic.Add("t", "3,21 3,4 4,1 6,0 8,0 * 0,14 7,14 *")
                ChrDic.Add("u", "0,14 0,4 1,1 3,0 6,0 8,1 11,4 * 11,14 11,0 *")
                ChrDic.Add("v", "0,14 6,0 * 12,14 6,0 *")
                ChrDic.Add("w", "0,14 4,0 * 8,14 4,0 * 8,14 12,0 * 16,14 12,0 *")
                ChrDic.Add("x", "0,14 11,0 * 11,14 0,0 *")
                ChrDic.Add("y", "1,14 7,0 * 13,14 7,0 5,-4 3,-6 1,-7 0,-7 *")
                ChrDic.Add("z", "11,14 0,0 * 0,14 11,14 * 0,0 11,0 *")
                ChrDic.Add("{", "3,24 2,22 2,20 3,18 4,17 5,15 5,13 4,11 0,9 4,7 5,5 5,3 4,1 3,0 2,-2 2,-4 3,-6 *")
                ChrDic.Add("|", "0,25 0,-7 *")
                ChrDic.Add("}", "2,24 3,22 3,20 2,18 1,17 0,15 0,13 1,11 5,9 1,7 0,5 0,3 1,1 2,0 3,-2 3,-4 2,-6 *")
                ChrDic.Add("~", "0,-2 21,-2 *")
                ChrDic.Add("ø", "0,-2 21,-2 *")
        End Select
        GetDefinition = ChrDic
    End Function
    ''' <summary>
    ''' Shifts every polyline so that the chosen alignment point of the combined extents lands on
    ''' Location, then rotates each point about Location by the Rotation value. Coordinates are
    ''' rounded to five decimals, and polylines with fewer than two points are dropped.
    ''' </summary>
    Private Function ScaleRotate(OrgCol As List(Of List(Of PointX))) As List(Of List(Of PointX))
        Dim NewCol As New List(Of List(Of PointX))
        If OrgCol.Count > 0 Then
            Dim XOff As Double = 0
            Dim YOff As Double = 0
            ' For example, with extents 2 to 10 in X, Location X 100 and align 2, XOff is 6 - 100
            ' = -94, so X 2 becomes 96 and X 10 becomes 104, centred on 100. A code outside 1 to 9
            ' leaves both offsets at 0.
            Select Case _ResAli
                Case 1, 4, 7
                    XOff = _HorMin - _ResLoc.X
                Case 2, 5, 8
                    XOff = (_HorMin + _HorMax) * 0.5 - _ResLoc.X
                Case 3, 6, 9
                    XOff = _HorMax - _ResLoc.X
            End Select
            ' Uses the same pattern for Y: bottom for 1 to 3, middle for 4 to 6 and top for 7 to
            ' 9, measured from the vertical extents.
            Select Case _ResAli
                Case 1, 2, 3
                    YOff = _VerMin - _ResLoc.Y
                Case 4, 5, 6
                    YOff = (_VerMin + _VerMax) * 0.5 - _ResLoc.Y
                Case 7, 8, 9
                    YOff = _VerMax - _ResLoc.Y
            End Select
            For Each OldPly As List(Of PointX) In OrgCol
                If OldPly.Count > 1 Then
                    Dim NewPly As New List(Of PointX)
                    For Each CrdPts As PointX In OldPly
                        CrdPts.X = Round(CrdPts.X - XOff, 5)
                        CrdPts.Y = Round(CrdPts.Y - YOff, 5)
                        If GenDouble.RoundTo(_ResRot, 5) = 0 Then
                        Else
                            ' Rotation recomputes each aligned point from its distance and azimuth
                            ' relative to Location, reducing the azimuth by the Rotation value and
                            ' rebuilding the point with GenMath.Polar.
                            Dim CrrDst As Double = GenMath.DistanceX(_ResLoc, CrdPts, False)
                            Dim CrrAng As Double = GenMath.AzimuthX(_ResLoc, CrdPts) - _ResRot
                            CrdPts = GenMath.Polar(_ResLoc, CrrAng, CrrDst)
                        End If
                        NewPly.Add(CrdPts)
                    Next CrdPts
                    NewCol.Add(NewPly)
                End If
            Next OldPly
        End If
        ScaleRotate = NewCol
    End Function
    ''' <summary>
    ''' Combines the flags into a FontStyle and creates the font at the working em size; Bold is
    ''' assigned first so that the later flags can be OR-ed onto it.
    ''' </summary>
    Private Function MakeTrueType(FntNam As String, FntBld As Boolean, FntIta As Boolean, Optional FntUnd As Boolean = False) As Font

        Dim FntSty As New FontStyle
        If FntBld Then FntSty = FontStyle.Bold
        If FntIta Then FntSty = FntSty Or FontStyle.Italic
        If FntUnd Then FntSty = FntSty Or FontStyle.Underline
        MakeTrueType = New Font(FntNam, _FntRes, FntSty)

    End Function
#End Region

End Class
#End Region
