Imports NetTopologySuite.Geometries
Imports NetTopologySuite.Triangulate

''' <summary>
''' Delaunay triangulation of a numbered point set. Points are added by index, Triangulate
''' builds the mesh, and Triangles hands back each triangle as the indices of its three points.
''' Of points that coincide, the one added last stands for all of them.
''' </summary>
Public Class FastMesh
    Implements IDisposable
    Private ReadOnly _PntDic As New Dictionary(Of Coordinate, Integer)
    Private _TriLst As New List(Of IntegerTrio)
    Public Sub New(PntCnt As Integer)
    End Sub
    Public Sub AddPoint(PntIdx As Integer, XVal As Single, YVal As Single)
        _PntDic(New Coordinate(XVal, YVal)) = PntIdx
    End Sub
    Public Sub Triangulate()
        _TriLst = New List(Of IntegerTrio)
        If _PntDic.Count < 3 Then Exit Sub
        Dim MshBld As New DelaunayTriangulationBuilder()
        MshBld.SetSites(_PntDic.Keys.ToArray())
        Dim TriGeo As Geometry = MshBld.GetTriangles(New GeometryFactory())
        For GeoIdx As Integer = 0 To TriGeo.NumGeometries - 1
            Dim TriCrd() As Coordinate = TriGeo.GetGeometryN(GeoIdx).Coordinates
            TriCrd(0) = New Coordinate(TriCrd(0).X, TriCrd(0).Y)
            TriCrd(1) = New Coordinate(TriCrd(1).X, TriCrd(1).Y)
            TriCrd(2) = New Coordinate(TriCrd(2).X, TriCrd(2).Y)
            _TriLst.Add(New IntegerTrio(_PntDic(TriCrd(0)), _PntDic(TriCrd(1)), _PntDic(TriCrd(2))))
        Next GeoIdx
    End Sub
    Public ReadOnly Property Triangles As List(Of IntegerTrio)
        Get
            Return _TriLst
        End Get
    End Property
    Public Sub Dispose() Implements IDisposable.Dispose
        _PntDic.Clear()
    End Sub
End Class
