' Converts points, extents and drawing entities from one named coordinate system to another
' through a coordinate transformer built by the two-name constructor. TransformList rewrites a
' caller's list in place and sets LstOk. TransformObjects reads LstOk right after each call to
' decide whether to write an entity's points back. The constructor also stores a scale between the
' two systems' units, which is passed to SetPoints and returned by UnitScale. The parameterless
' constructor leaves the transformer Nothing, so the transform methods need the two-name
' constructor.
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.DatabaseServices
Public Class ProjectX : Implements IDisposable
    Public Sub New()
        MyBase.New()
        TrnObj = Nothing
    End Sub
    ''' <summary>
    ''' Disposes the transformer only when called with Disposing True, and _Disposed stops a second
    ''' disposal.
    ''' </summary>
    Protected Overridable Sub Dispose(Disposing As Boolean)
        If Not _Disposed Then
            If Disposing Then
                If TrnObj IsNot Nothing Then TrnObj.Dispose()
            End If
        End If
        _Disposed = True
    End Sub
    ''' <summary>
    ''' implementing IDisposable
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Public Property TruPrj As Boolean = True
    Dim _Disposed As Boolean = False
    Dim TrnObj As GeoCoordinateTransformer = Nothing
    Dim AvgScl As Double = 1
    Dim LstOk As Boolean = False
    ''' <summary>
    ''' Opens both coordinate systems only to read their units for the scale, then disposes them at
    ''' once.
    ''' </summary>
    Public Sub New(SrcNam As String, TarNam As String)
        MyBase.New()
        TrnObj = GeoCoordinateTransformer.Create(SrcNam, TarNam)
        Dim CsrObj As GeoCoordinateSystem = GeoCoordinateSystem.Create(TrnObj.SourceCSid)
        Dim PrjObj As GeoCoordinateSystem = GeoCoordinateSystem.Create(TrnObj.TargetCSid)
        AvgScl = SupExtUnits.UnitScale(CsrObj.Unit, PrjObj.Unit)
        CsrObj.Dispose() : PrjObj.Dispose()
    End Sub
    Public Function ToLatLon(WldPnt As Geometry.Point3d) As Geometry.Point3d
        'Transform a point.
        Return TrnObj.TransformPoint(WldPnt)
    End Function
    Public Function ToLatLon(WldPts As List(Of Geometry.Point3d)) As List(Of Geometry.Point3d)
        Dim RetLst As New List(Of Geometry.Point3d)
        Return SupExtPoint3d.ToList3D(TrnObj.TransformPoints(SupExtPoint3d.ToCollection(WldPts)))
    End Function
    Public Sub TransformList(ByRef PntLst As List(Of Geometry.Point3d))
        ' An empty list is reported and the method returns before LstOk is reset.
        If PntLst.Count = 0 Then Call EchoString(ActEdt, "TransformList: failed to transform: empty point list.", False) : Exit Sub
        Dim AllPnts As New Geometry.Point3dCollection
        LstOk = False
        ' If the transform throws, AllPnts stays empty, so the count check below treats it as a
        ' failure.
        Try
            AllPnts = TrnObj.TransformPoints(SupExtPoint3d.ToCollection(PntLst))
        Catch ex As Exception
        End Try
        ' Copies back only when the counts match, for example two points in and two out; otherwise
        ' the list keeps its original values and LstOk stays False.
        If AllPnts.Count = PntLst.Count And PntLst.Count > 0 Then
            LstOk = True
            For pt As Integer = 0 To PntLst.Count - 1
                PntLst.Item(pt) = AllPnts.Item(pt)
            Next pt
        Else
            Call EchoString(ActEdt, "TransformList: failed to transform: point count is " & AllPnts.Count.ToString & " vs " & PntLst.Count.ToString, False)
        End If
    End Sub
    ''' <summary>
    ''' Invalid extents are left as they are. The new extents are rebuilt from both corners, so
    ''' AddPoint restores min and max order after the transform.
    ''' </summary>
    Public Sub TransformExtents(ByRef PrjExt As Extents3d)
        If SupExtExtents3d.IsValid(PrjExt) Then
            Dim TrnLst As New List(Of Geometry.Point3d)
            TrnLst.Add(PrjExt.MinPoint)
            TrnLst.Add(PrjExt.MaxPoint)
            TransformList(TrnLst)
            PrjExt = New Extents3d
            PrjExt.AddPoint(TrnLst(0))
            PrjExt.AddPoint(TrnLst(1))
        End If
    End Sub
    Public Function TransformObjects(OidLst As List(Of ObjectId)) As List(Of ObjectId)
        Dim TrnLst As New List(Of ObjectId)
        For Each Oid As ObjectId In OidLst
            ' Opens each entity for write, skipping erased ones but forcing entities on locked
            ' layers open; this needs a transaction active in the caller.
            Using Ent As Entity = CType(Oid.GetObject(OpenMode.ForWrite, False, True), Entity)
                Dim EntPts As List(Of Geometry.Point3d) = GetPoints(Ent.ObjectId)
                If EntPts.Count > 0 Then
                    TransformList(EntPts)
                    ' LstOk must be read right after TransformList, so only ids whose points were
                    ' transformed and written back are returned.
                    If LstOk AndAlso SetPoints(Ent.ObjectId, EntPts, AvgScl) Then
                        TrnLst.Add(Oid)
                    End If
                End If
            End Using
        Next Oid
        Return TrnLst
    End Function
    ''' <summary>
    ''' Routes one point through TransformList's checks, so on failure the point comes back
    ''' unchanged.
    ''' </summary>
    Public Sub TransformPoint(ByRef TrnPnt As Geometry.Point3d)
        Dim TrnLst As New List(Of Geometry.Point3d)
        TrnLst.Add(TrnPnt)
        TransformList(TrnLst)
        TrnPnt = TrnLst(0)
    End Sub
    ''' <summary>
    ''' Calls the transformer directly, with no catch or count check, so a transform error reaches
    ''' the caller.
    ''' </summary>
    Public Sub TransformXYZ(ByRef HorVal As Double, ByRef VerVal As Double, ByRef ElvVal As Double)
        'transform the given point to the c/s for this project
        Dim UtmPnt As New Geometry.Point3d(HorVal, VerVal, ElvVal)
        Dim LamPnt As Geometry.Point3d = TrnObj.TransformPoint(UtmPnt)
        HorVal = LamPnt.X : VerVal = LamPnt.Y : ElvVal = LamPnt.Z
    End Sub
    Public Function UnitScale() As Double
        Return AvgScl
    End Function
End Class
