Imports System.Runtime.CompilerServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' Triangulation helpers: the circle through three points and the result of a volume comparison.
''' </summary>
Public Module Triangulation

    ''' <summary>
    ''' Cut and fill between a base surface and a comparison surface: cut where the comparison lies
    ''' below the base, fill where above, flat where equal. Areas are in plan; PriAre and SecAre
    ''' are the surface areas of the two surfaces; ValRes is True once the comparison was made.
    ''' </summary>
    Public Structure VolResults
        Public CutAre As Double
        Public CutVol As Double
        Public FilAre As Double
        Public FilVol As Double
        Public FltAre As Double
        Public TotAre As Double
        Public PriAre As Double
        Public SecAre As Double
        Public ValRes As Boolean
    End Structure

    ''' <summary>
    ''' Centre (CenX, CenY) and squared radius (RadSqr) of the circle through three points in plan;
    ''' False, with nothing set, when the points lie on one line.
    ''' </summary>
    Public Function CircumCircle(P1 As Point3d, P2 As Point3d, P3 As Point3d, ByRef CenX As Double, ByRef CenY As Double, ByRef RadSqr As Double) As Boolean
        Dim Den As Double = 2.0 * (P1.X * (P2.Y - P3.Y) + P2.X * (P3.Y - P1.Y) + P3.X * (P1.Y - P2.Y))
        If Math.Abs(Den) < 0.000000000001 Then Return False
        Dim S1 As Double = P1.X * P1.X + P1.Y * P1.Y
        Dim S2 As Double = P2.X * P2.X + P2.Y * P2.Y
        Dim S3 As Double = P3.X * P3.X + P3.Y * P3.Y
        CenX = (S1 * (P2.Y - P3.Y) + S2 * (P3.Y - P1.Y) + S3 * (P1.Y - P2.Y)) / Den
        CenY = (S1 * (P3.X - P2.X) + S2 * (P1.X - P3.X) + S3 * (P2.X - P1.X)) / Den
        RadSqr = (P1.X - CenX) * (P1.X - CenX) + (P1.Y - CenY) * (P1.Y - CenY)
        Return True
    End Function

    ''' <summary>
    ''' Delaunay triangles of the points (plan coordinates; each triangle keeps its points' elevations).
    ''' With InsBnd, only the triangles whose centroid lies inside the outline the points make in
    ''' list order are kept.
    ''' </summary>
    Public Function Triangulate(PntLst As List(Of Point3d), InsBnd As Boolean) As List(Of Triangle)
        Dim TriLst As New List(Of Triangle)
        If PntLst.Count < 3 Then Return TriLst
        Dim OrgX As Double = PntLst.Min(Function(p) p.X)
        Dim OrgY As Double = PntLst.Min(Function(p) p.Y)
        Using MshObj As New FastMesh(PntLst.Count)
            For Idx As Integer = 0 To PntLst.Count - 1
                MshObj.AddPoint(Idx, CSng(PntLst(Idx).X - OrgX), CSng(PntLst(Idx).Y - OrgY))
            Next
            MshObj.Triangulate()
            Dim BndExt As Extents3d = SupExtPoint3d.Extents(PntLst)
            For Each TriIdx As IntegerTrio In MshObj.Triangles
                Dim NewTri As New Triangle(PntLst(TriIdx.Item1), PntLst(TriIdx.Item2), PntLst(TriIdx.Item3), 0)
                If Not InsBnd OrElse ExtMath.PntInPoly(NewTri.Centroid, BndExt, PntLst, False) Then TriLst.Add(NewTri)
            Next
        End Using
        Return TriLst
    End Function

    ''' <summary>
    ''' The Voronoi edges of a Delaunay triangulation: for two triangles sharing an edge, the segment
    ''' joining their circumcentres (BegInd and EndInd the triangles' indices); for an edge of one
    ''' triangle only, a segment from its circumcentre outward across that edge, as long as the edge,
    ''' with EndInd -1 (unbounded). Edges are matched on their end points rounded to DecPlc places.
    ''' </summary>
    <Extension()>
    Public Function Voronoi(TriLst As List(Of Triangle), DecPlc As Integer) As List(Of Segment)
        Dim CenLst As New List(Of Point3d)
        Dim EdgDic As New Dictionary(Of String, List(Of Integer))
        For Idx As Integer = 0 To TriLst.Count - 1
            Dim CurTri As Triangle = TriLst(Idx)
            Dim CenX, CenY, RadSqr As Double
            Triangulation.CircumCircle(CurTri.PointA, CurTri.PointB, CurTri.PointC, CenX, CenY, RadSqr)
            CenLst.Add(New Point3d(CenX, CenY, 0))
            For Each EdgSeg As Segment In CurTri.Segments
                Dim EdgKey As String = EdgeKey(EdgSeg.BegPnt, EdgSeg.EndPnt, DecPlc)
                If Not EdgDic.ContainsKey(EdgKey) Then EdgDic.Add(EdgKey, New List(Of Integer))
                EdgDic(EdgKey).Add(Idx)
            Next
        Next
        Dim VorLst As New List(Of Segment)
        For Idx As Integer = 0 To TriLst.Count - 1
            Dim CurTri As Triangle = TriLst(Idx)
            For Each EdgSeg As Segment In CurTri.Segments
                Dim TriIds As List(Of Integer) = EdgDic(EdgeKey(EdgSeg.BegPnt, EdgSeg.EndPnt, DecPlc))
                If TriIds.Count = 2 AndAlso TriIds(0) = Idx Then
                    VorLst.Add(New Segment(CenLst(TriIds(0)), CenLst(TriIds(1)), TriIds(0), TriIds(1)))
                ElseIf TriIds.Count = 1 Then
                    Dim MidPnt As Point3d = New Point3d((EdgSeg.BegPnt.X + EdgSeg.EndPnt.X) / 2, (EdgSeg.BegPnt.Y + EdgSeg.EndPnt.Y) / 2, 0)
                    Dim OutAzi As Double = ExtMath.Azimuth(EdgSeg.BegPnt, EdgSeg.EndPnt) + If(ExtMath.Angle3P(EdgSeg.BegPnt, EdgSeg.EndPnt, CurTri.Centroid, True) < 180.0, -90.0, 90.0)
                    Dim EndPnt As Point3d = ExtMath.PntPolar(CenLst(Idx), OutAzi, EdgSeg.Length2D, 0)
                    If ExtMath.PntEqual(CenLst(Idx), MidPnt) Then EndPnt = ExtMath.PntPolar(MidPnt, OutAzi, EdgSeg.Length2D, 0)
                    VorLst.Add(New Segment(CenLst(Idx), EndPnt, Idx, -1))
                End If
            Next
        Next
        Return VorLst
    End Function

    Private Function EdgeKey(PntOne As Point3d, PntTwo As Point3d, DecPlc As Integer) As String
        Dim KeyOne As String = Math.Round(PntOne.X, DecPlc).ToString & "," & Math.Round(PntOne.Y, DecPlc).ToString
        Dim KeyTwo As String = Math.Round(PntTwo.X, DecPlc).ToString & "," & Math.Round(PntTwo.Y, DecPlc).ToString
        Return If(String.CompareOrdinal(KeyOne, KeyTwo) < 0, KeyOne & "|" & KeyTwo, KeyTwo & "|" & KeyOne)
    End Function

End Module
