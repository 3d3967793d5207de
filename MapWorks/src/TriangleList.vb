Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Operations on lists of triangles: extents, elevating points onto them, statistics and volumes.
''' </summary>
Public NotInheritable Class TriangleList

    Public Shared Function Extents(TriLst As List(Of Triangle)) As Extents3d
        Dim TriExt As New Extents3d
        Dim IsFst As Boolean = True
        For Each CurTri As Triangle In TriLst
            For Each CurPnt As Point3d In CurTri.Points
                If IsFst Then
                    TriExt = New Extents3d(CurPnt, CurPnt) : IsFst = False
                Else
                    TriExt.AddPoint(CurPnt)
                End If
            Next
        Next
        Return TriExt
    End Function

    ''' <summary>
    ''' Gives each point the elevation of the first triangle that encloses it in plan; points on no
    ''' triangle get -9999, as TinSurface.ElevationAt gives outside the surface.
    ''' </summary>
    Public Shared Sub ElevatePoints(TriLst As List(Of Triangle), PntLst As List(Of Point3d))
        For Idx As Integer = 0 To PntLst.Count - 1
            Dim ChkPnt As Point3d = PntLst(Idx)
            PntLst(Idx) = New Point3d(ChkPnt.X, ChkPnt.Y, -9999)
            For Each CurTri As Triangle In TriLst
                If CurTri.Encloses(ChkPnt, True) Then
                    PntLst(Idx) = New Point3d(ChkPnt.X, ChkPnt.Y, CurTri.ElevationAt(ChkPnt))
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Count, plan and surface areas, and the elevation and slope ranges of the triangles.
    ''' </summary>
    Public Shared Function Statistics(TriLst As List(Of Triangle)) As Dictionary(Of String, String)
        Dim Are2d, Are3d As Double
        Dim MinElv As Double = Double.MaxValue, MaxElv As Double = Double.MinValue
        Dim MinSlp As Double = Double.MaxValue, MaxSlp As Double = Double.MinValue
        For Each CurTri As Triangle In TriLst
            Are2d += CurTri.Area2D
            Are3d += CurTri.Area3D
            MinElv = Math.Min(MinElv, CurTri.MinElev)
            MaxElv = Math.Max(MaxElv, CurTri.MaxElev)
            MinSlp = Math.Min(MinSlp, Math.Abs(CurTri.Slope))
            MaxSlp = Math.Max(MaxSlp, Math.Abs(CurTri.Slope))
        Next
        Dim StcDic As New Dictionary(Of String, String) From {{"Triangles", TriLst.Count.ToString}}
        If TriLst.Count > 0 Then
            StcDic.Add("Area2D", Are2d.ToString("0.000"))
            StcDic.Add("Area3D", Are3d.ToString("0.000"))
            StcDic.Add("MinTriangleElevation", MinElv.ToString("0.000"))
            StcDic.Add("MaxTriangleElevation", MaxElv.ToString("0.000"))
            StcDic.Add("MinSlope", MinSlp.ToString("0.00"))
            StcDic.Add("MaxSlope", MaxSlp.ToString("0.00"))
        End If
        Return StcDic
    End Function

    ''' <summary>
    ''' Cut and fill between base triangles (PriLst) and comparison triangles (SecLst) paired by
    ''' index over the same plan triangle: each pair adds its plan area times the mean of the three
    ''' vertex differences (comparison less base), as cut when negative and fill when positive.
    ''' </summary>
    Public Shared Function Volumes(PriLst As List(Of Triangle), SecLst As List(Of Triangle)) As Triangulation.VolResults
        Dim VolRes As New Triangulation.VolResults
        For Idx As Integer = 0 To Math.Min(PriLst.Count, SecLst.Count) - 1
            Dim PriTri As Triangle = PriLst(Idx)
            Dim SecTri As Triangle = SecLst(Idx)
            Dim PlnAre As Double = PriTri.Area2D
            Dim DifAvg As Double = ((SecTri.PointA.Z - PriTri.PointA.Z) + (SecTri.PointB.Z - PriTri.PointB.Z) + (SecTri.PointC.Z - PriTri.PointC.Z)) / 3.0
            VolRes.TotAre += PlnAre
            VolRes.PriAre += PriTri.Area3D
            VolRes.SecAre += SecTri.Area3D
            If DifAvg < 0.0 Then
                VolRes.CutAre += PlnAre
                VolRes.CutVol += Math.Abs(DifAvg) * PlnAre
            ElseIf DifAvg > 0.0 Then
                VolRes.FilAre += PlnAre
                VolRes.FilVol += DifAvg * PlnAre
            Else
                VolRes.FltAre += PlnAre
            End If
        Next
        VolRes.ValRes = True
        Return VolRes
    End Function

    ''' <summary>
    ''' The index of the first triangle that holds ChkPnt in plan, edges included; -1 when none does.
    ''' </summary>
    Public Shared Function FindTriangleAt(TriLst As List(Of Triangle), ChkPnt As Point3d) As Integer
        For Idx As Integer = 0 To TriLst.Count - 1
            If TriLst(Idx).Encloses(ChkPnt, True) Then Return Idx
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The indices of the triangles sharing an edge (two vertices, matched in plan) with the
    ''' triangle at TriIdx.
    ''' </summary>
    Public Shared Function FindNeighbors(TriLst As List(Of Triangle), TriIdx As Integer) As List(Of Integer)
        Dim NghLst As New List(Of Integer)
        If TriIdx < 0 OrElse TriIdx >= TriLst.Count Then Return NghLst
        Dim BasPts As List(Of Point3d) = TriLst(TriIdx).Points
        For Idx As Integer = 0 To TriLst.Count - 1
            If Idx = TriIdx Then Continue For
            Dim ShrCnt As Integer = 0
            For Each CurPnt As Point3d In TriLst(Idx).Points
                If BasPts.Exists(Function(b) b.X = CurPnt.X AndAlso b.Y = CurPnt.Y) Then ShrCnt += 1
            Next
            If ShrCnt >= 2 Then NghLst.Add(Idx)
        Next
        Return NghLst
    End Function

End Class
