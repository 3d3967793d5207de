''' <summary>
''' Defines the geometry entities (faces, lines, points, polylines and polygons) built on a shared
''' EntityX base that holds colour index, layer, name, description and a copied extended-data
''' dictionary. Coordinates are stored as VertexX (X, Y, Z plus bulge B) or PointX (X, Y, Z)
''' structures, and ToPointX converts a vertex to a point by dropping the bulge. Area walks a vertex
''' loop as closed and returns a signed area, and PolygonX.TotalArea adds that result over each of
''' its boundary loops.
''' </summary>
Public Module EntitySupport
    Public Structure VertexX
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public B As Double
        Sub New(XV As Double, YV As Double, ZV As Double)
            X = XV
            Y = YV
            Z = ZV
            B = 0
        End Sub
    End Structure
    Public Structure PointX
        Public X As Double
        Public Y As Double
        Public Z As Double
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
    End Structure
    Function ToPointX(VtxDat As VertexX) As PointX
        ToPointX = New PointX(VtxDat.X, VtxDat.Y, VtxDat.Z)
    End Function
    ''' <summary>
    ''' Signed area by the trapezoid sum over each edge, wrapping the last vertex back to vertex 0;
    ''' an empty list gives 0, and the unit square (0,0),(1,0),(1,1),(0,1) gives -1, so
    ''' counter-clockwise loops come out negative.
    ''' </summary>
    Function Area(VtxLst As List(Of VertexX)) As Double
        Area = 0
        For VtxInd = 0 To VtxLst.Count - 1
            Dim IndNex As Integer = IIf(VtxInd < VtxLst.Count - 1, VtxInd + 1, 0)
            Area += (VtxLst(IndNex).X - VtxLst(VtxInd).X) * (VtxLst(IndNex).Y + VtxLst(VtxInd).Y) / 2
            ' For a vertex with non-zero bulge, the DistanceX result between it and the next
            ' vertex is passed to GenCurve as Rad, and SegAre is added only when CrvSol is True,
            ' signed by the bulge sign and ClkWis.
            If VtxLst(VtxInd).B <> 0 Then
                Dim Rad As Double = DistanceX(ToPointX(VtxLst(VtxInd)), ToPointX(VtxLst(IndNex)), False)
                Using ArcNew As New GenCurve("BC", VtxLst(VtxInd).B, Rad)
                    If ArcNew.CrvSol = True Then
                        If VtxLst(VtxInd).B < 0 Then
                            Area += IIf(ArcNew.ClkWis = True, ArcNew.SegAre, -ArcNew.SegAre)
                        Else
                            Area += IIf(ArcNew.ClkWis = True, -ArcNew.SegAre, ArcNew.SegAre)
                        End If
                    End If
                End Using
            End If
        Next VtxInd
    End Function
End Module
Public Class EntityX
    Sub New()
        ' Overrides the 255 initializer; FaceX, LineX and NullX keep 256, while DbPointX,
        ' PolylineX and PolygonX set 255 after this runs.
        ColorIndex = 256
        Description = ""
        Layer = ""
        Name = ""
        Extended = New Dictionary(Of String, String)
    End Sub
    Public Property ColorIndex As Integer = 255
    Public Property Description As String = ""
    Public Property Extended As Dictionary(Of String, String)
        Get
            Return _ExtDat
        End Get
        Set(value As Dictionary(Of String, String))
            ' Assigning Nothing leaves the current dictionary in place; any other value is copied,
            ' but the getter hands out the stored dictionary itself, so edits to it change the
            ' entity.
            If value IsNot Nothing Then
                _ExtDat = New Dictionary(Of String, String)(value)
            End If
        End Set
    End Property
    Private _ExtDat As Dictionary(Of String, String)
    Public Property Layer As String = ""
    Public Property Name As String = ""
End Class
Public Class FaceX
    Inherits EntityX
    Public Sub New()
    End Sub
    Public Sub Add(P1 As PointX, P2 As PointX, P3 As PointX)
        _P1 = P1
        _P2 = P2
        _P3 = P3
        ' A three-point face stores P3 again as the fourth corner.
        _P4 = P3
    End Sub
    Public Sub Add(P1 As PointX, P2 As PointX, P3 As PointX, P4 As PointX)
        _P1 = P1
        _P2 = P2
        _P3 = P3
        _P4 = P4
    End Sub
    Private Property _P1 As PointX
    Private Property _P2 As PointX
    Private Property _P3 As PointX
    Private Property _P4 As PointX
End Class
Public Class LineX
    Inherits EntityX
    Sub New()
    End Sub
    Public Sub Add(P1 As PointX, P2 As PointX)
        StartPoint = P1
        EndPoint = P2
    End Sub
    Public Property EndPoint As PointX
    Public Property StartPoint As PointX
End Class
Public Class NullX
    Inherits EntityX
    Sub New()
    End Sub
End Class
Public Class DbPointX
    Inherits EntityX
    Sub New()
        ColorIndex = 255
    End Sub
    Public Property Position As PointX
End Class
Public Class PolylineX
    Inherits EntityX
#Region "ADD"
    Public Sub Add(AddVtx As VertexX)
        _VtxLst.Add(AddVtx)
    End Sub
    Public Sub Add(X As Double, Y As Double)
        _VtxLst.Add(New VertexX(X, Y, 0))
    End Sub
    Public Sub Add(X As Double, Y As Double, Z As Double)
        _VtxLst.Add(New VertexX(X, Y, Z))
    End Sub
    Public Sub Add(X As Double, Y As Double, Z As Double, B As Double)
        ' A structure local starts zeroed, and all four fields are then set, so B keeps the given
        ' bulge whereas the other Add overloads leave it 0.
        Dim VtxNew As VertexX
        VtxNew.X = X
        VtxNew.Y = Y
        VtxNew.Z = Z
        VtxNew.B = B
        _VtxLst.Add(VtxNew)
    End Sub
#End Region
#Region "BULGE"
    Default Public Property Bulge(VtxInd As Integer) As Double
        Get
            Return _VtxLst(VtxInd).B
        End Get
        Set(value As Double)
            ' List items are structure copies, so the vertex is read, changed and written back;
            ' changing a copy alone would leave the list as it was.
            Dim VtxNew As VertexX = _VtxLst(VtxInd)
            VtxNew.B = value
            _VtxLst(VtxInd) = VtxNew
        End Set
    End Property
#End Region
#Region "CLOSED"
    Public Property Closed As Boolean
        Get
            Return _ClsFlg
        End Get
        Set(value As Boolean)
            _ClsFlg = value
        End Set
    End Property
    Private _ClsFlg As Boolean = False
#End Region
#Region "CONSTANT WIDTH"
    Public Property ConstantWidth As Double
        Get
            Return _PlnWid
        End Get
        Set(value As Double)
            _PlnWid = value
        End Set
    End Property
    Private _PlnWid As Double = 0
#End Region
#Region "COUNT"
    Public Function NumberOfVertices() As Integer
        Return _VtxLst.Count
    End Function
#End Region
#Region "ELEVATION"
    Public Property Elevation As Double
        Get
            ' With no vertices IsFlat is True, so the count is checked first and NaN is returned.
            Return If(_VtxLst.Count > 0 AndAlso IsFlat(), _VtxLst(0).Z, Double.NaN)
        End Get
        Set(value As Double)
            ' Sets Z on every vertex; with no vertices nothing changes and the getter still
            ' returns NaN.
            For VtxInd = 0 To _VtxLst.Count - 1
                Dim VtxDat As VertexX = _VtxLst(VtxInd)
                VtxDat.Z = value
                _VtxLst(VtxInd) = VtxDat
            Next VtxInd
        End Set
    End Property
    ''' <summary>
    ''' Compares each vertex Z after RoundTo(..., 8) with that of vertex 0; zero or one vertex gives
    ''' True.
    ''' </summary>
    Public Function IsFlat() As Boolean
        IsFlat = True
        For VtxInd = 1 To _VtxLst.Count - 1
            If Not RoundTo(_VtxLst(VtxInd).Z, 8).Equals(RoundTo(_VtxLst(0).Z, 8)) Then
                IsFlat = False
                Exit For
            End If
        Next VtxInd
    End Function
#End Region
    Sub New()
        Layer = ""
        ColorIndex = 255
    End Sub
#Region "PLINEGEN"
    Public Property Plinegen As Boolean
        Get
            Return _GenFlg
        End Get
        Set(value As Boolean)
            _GenFlg = value
        End Set
    End Property
    Private _GenFlg As Boolean = True
#End Region
#Region "POINTS"
    Public Function Points() As List(Of VertexX)
        ' Returns the live list, so callers' edits change the polyline.
        Return _VtxLst
    End Function
    Public Property Vertex(VtxInd As Integer) As VertexX
        Get
            Return _VtxLst(VtxInd)
        End Get
        Set(SetVal As VertexX)
            _VtxLst(VtxInd) = SetVal
        End Set
    End Property
    Private _VtxLst As List(Of VertexX) = New List(Of VertexX)
#End Region
End Class
Public Class PolygonX
    Inherits EntityX
    ''' <summary>
    ''' Empty lists are skipped; each point becomes a vertex with bulge 0, so Area treats every
    ''' boundary edge as straight.
    ''' </summary>
    Public Sub AddPointLoop(PntLst As List(Of PointX))
        If PntLst.Count > 0 Then
            Dim VtxLst As List(Of VertexX) = New List(Of VertexX)
            For Each Pnt As PointX In PntLst
                VtxLst.Add(New VertexX(Pnt.X, Pnt.Y, Pnt.Z))
            Next Pnt
            _BndCol.Add(VtxLst)
        End If
    End Sub
    Public ReadOnly Property Boundaries As List(Of List(Of VertexX))
        Get
            Return _BndCol
        End Get
    End Property
    ''' <summary>
    ''' Sums signed areas, so loops of opposite winding cancel: a clockwise loop of area 4 and a
    ''' counter-clockwise loop of area 1 give 3.
    ''' </summary>
    Public ReadOnly Property TotalArea As Double
        Get
            Dim Ret As Double = 0
            For Each VtxLst As List(Of VertexX) In _BndCol
                Ret += Area(VtxLst)
            Next VtxLst
            Return Ret
        End Get
    End Property
    Sub New()
        Layer = ""
        _BndCol.Clear()
        ColorIndex = 255
    End Sub
    Private _BndCol As New List(Of List(Of VertexX))
    Private _WidLst As New List(Of Double)
End Class
