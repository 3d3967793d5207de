' Models drawing entities: EntityX holds shared colour, layer, name, description and a string
' dictionary of extended data, and FaceX and LineX add stored corner or end points on top of it.
' The EntitySupport module supplies the PointX and VertexX value types and Area, which walks a
' closed vertex ring and sums a signed polygon area. Where a vertex has a nonzero bulge B, Area
' also asks GenCurve for the arc segment's area and adds or subtracts it. ToPointX drops the bulge
' so vertices can be passed to the point-based distance routine.
Imports DotNetSupp.EntitySupport
'https://www.tutorialspoint.com/vb.net/vb.net_properties.htm Properties
Public Class EntityX
	Public Property ColorIndex() As Integer = 255
	Public Property Description() As String = ""
	''' <summary>
	''' The setter copies the given dictionary, so later edits to the caller's dictionary do not
	''' reach the entity. Nothing is ignored and the previous dictionary is kept.
	''' </summary>
	Public Property Extended() As Generic.Dictionary(Of String, String)
	Get
		Return _ExtDat
	End Get
	Set(ByVal value As Generic.Dictionary(Of String, String))
		If Not value Is Nothing Then
			_ExtDat = New Generic.Dictionary(Of String, String)(value)
		End If
	End Set
	End Property
	Private _ExtDat As Generic.Dictionary(Of String, String)
	Public Property Layer() As String = ""
	Public Property Name() As String = ""

	''' <summary>
	''' These assignments run after the field initialisers, so a new entity starts with ColorIndex
	''' 256 and not 255, and with an empty Extended dictionary.
	''' </summary>
	Public Sub New()
		ColorIndex = 256
		Description = ""
		Layer = ""
		Name = ""
		Extended = New Generic.Dictionary(Of String, String)
	End Sub
End Class

Public Class FaceX
	Inherits EntityX

	Sub New()
	End Sub

	''' <summary>
	''' The triangle form stores the third point again as the fourth, so every face is kept as four
	''' corners.
	''' </summary>
	Public Sub Add(ByVal P1 As PointX, ByVal P2 As PointX, ByVal P3 As PointX)
		_P1 = P1
		_P2 = P2
		_P3 = P3
		_P4 = P3
	End Sub

	Public Sub Add(ByVal P1 As PointX, ByVal P2 As PointX, ByVal P3 As PointX, ByVal P4 As PointX)
		_P1 = P1
		_P2 = P2
		_P3 = P3
		_P4 = P4
	End Sub

	Private _P1 As PointX
	Private _P2 As PointX
	Private _P3 As PointX
	Private _P4 As PointX
End Class

Public Class LineX
	Inherits EntityX

	Sub New()
	End Sub

	Public Sub Add(P1 As PointX, P2 As PointX)
		_P1 = P1
		_P2 = P2
	End Sub

	Public Property EndPoint() As PointX
	Get
		Return _P2
	End Get
	Set(ByVal value As PointX)
		_P2 = value
	End Set
	End Property
	Public Property StartPoint() As PointX
	Get
		Return _P1
	End Get
	Set(ByVal value As PointX)
		_P1 = value
	End Set
	End Property
	Private _P1 As PointX
	Private _P2 As PointX
End Class

Public Module EntitySupport
	Public Structure PointX
		''' <summary>
		''' The 2D constructor sets Z to 0.
		''' </summary>
		Sub New(XV As Double, YV As Double)
			X = XV
			Y = YV
			Z = 0
		End Sub

		Sub New(XV As Double, YV As Double, ZV As Double)
			X = XV
			Y = YV
			Z = ZV
		End Sub
		Dim X As Double, Y As Double, Z As Double
	End Structure

	Public Structure VertexX
		Sub New(XV As Double, YV As Double, ZV As Double)
			X = XV
			Y = YV
			Z = ZV
			B = 0
		End Sub
		Dim X As Double, Y As Double, Z As Double
		Dim B As Double
	End Structure

	''' <summary>
	''' The loop closes the ring by pairing the last vertex with index 0. Each edge adds
	''' (x2-x1)*(y2+y1)/2, the signed area between the edge and the x axis. For the square
	''' (0,0),(1,0),(1,1),(0,1) only the edge (1,1)-&gt;(0,1) counts: (0-1)*(1+1)/2 = -1. An
	''' anticlockwise ring therefore gives a negative total, and an empty list returns 0.
	''' </summary>
	Public Function Area(ByVal VtxLst As Generic.List(Of VertexX)) As Double
		Dim AreTot As Double = 0
		Dim VtxInd As Integer
		For VtxInd = 0 To VtxLst.Count - 1
			'shoelace method
            '-------------------------------process arc here---------------------------------
            '                                                          ¦
            '....area (below x axis) of arcs are a collar or doughnut   ¦
            '....such that, unless same center, only difference matters ¦
            '-------------------------------process arc here---------------------------------
            Dim EndInd As Integer = IIf(VtxInd < VtxLst.Count - 1, VtxInd + 1, 0)
			AreTot += (VtxLst(EndInd).X - VtxLst(VtxInd).X) * (VtxLst(EndInd).Y + VtxLst(VtxInd).Y) / 2
			' A nonzero bulge means this edge is an arc. The chord length and bulge go to
			' GenCurve, and its SegAre is added or subtracted according to the bulge sign and
			' ClkWis. If CrvSol is false, only the straight chord is counted.
			If VtxLst(VtxInd).B <> 0 Then
				Dim SegLen As Double = GenMath.DistanceX(ToPointX(VtxLst(VtxInd)), ToPointX(VtxLst(EndInd)), False)
				Using ArcDat As DotNetSupp.GenCurve = New GenCurve("BC", VtxLst(VtxInd).B, SegLen)
					If ArcDat.CrvSol Then
						If VtxLst(VtxInd).B < 0 Then
							AreTot += IIf(ArcDat.ClkWis, ArcDat.SegAre, -ArcDat.SegAre)
						Else
							AreTot += IIf(ArcDat.ClkWis, -ArcDat.SegAre, ArcDat.SegAre)
						End If
					End If
				End Using
			End If
		Next
		Return AreTot
	End Function '(VtxLst As Generic.List(Of VertexX)) As Double

	Public Function ToPointX(VtxDat As VertexX) As PointX
		Return New PointX(VtxDat.X, VtxDat.Y, VtxDat.Z)
	End Function
End Module
