' Holds a triangulated surface as a list of 3D points and a list of triangles that index into it,
' plus an edge cache derived from the triangles on demand. Surfaces come from triangulating points
' by the method named in MapDefault.SurTinMth, converting a grid, reading a drawing Xrecord or a
' TIN file, or supplied triangles. Boundaries and break lines rewrite both lists, after which
' edges are cleared or rebuilt so GetEdges and GetBorder refill them lazily. Elevation, contour,
' volume and statistics queries, block drawing and saving all read these same shared lists.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput

Imports System.IO
Imports TriangleNet.Geometry
Imports TriangleNet.Meshing
Imports TriangleNet.Topology

Imports DotNetSupp
Imports TinSupport
Imports MapWorks.ComSurfaceMod
Imports MapWorks.ComSurfaceFileIO


Public Class TinSurface

    Private _BndLst As List(Of Point3d)
    ''' <summary>
    ''' Longest edge SetEdges keeps; the Double.MaxValue default set by both constructors turns the
    ''' length filter off.
    ''' </summary>
    Private _BndMax As Double

    Private _CurNam As String
    ''' <summary>
    ''' Full dictionary key such as TIN[Name]EMB, set by LoadTin and returned by ID; _CurNam holds
    ''' only the bracketed part.
    ''' </summary>
    Private _CurKey As String
    Private _DesStr As Object
    ''' <summary>
    ''' Project code, written as text to the Xrecord and converted to an integer only when filling
    ''' the old header.
    ''' </summary>
    Private _PrjCod As String
    ''' <summary>
    ''' Build date of the surface; LoadTin, LoadFile and ConvertGrid replace it from their sources.
    ''' </summary>
    Private _DatTim As Date
    Private _StoTim As Date
    ''' <summary>
    ''' Used by ElevationAt as a quick reject, by DoDrawables for corner ticks and the contour
    ''' range, and saved with the surface; only SetPoints, SetTriangles, ConvertGrid and the loaders
    ''' set it.
    ''' </summary>
    Private _ExtBox As Extents3d

    ''' <summary>
    ''' Edge cache built by SetEdges, with Int marking edges shared by two triangles; methods that
    ''' change triangles clear it so GetEdges, GetBorder and SaveFile rebuild it.
    ''' </summary>
    Private _EdgLst As List(Of TinEdge)

    ''' <summary>
    ''' Cached triangle count reported by StatDict; LoadTin sets it even when only the header is
    ''' read.
    ''' </summary>
    Private _TriCnt As UInteger
    ''' <summary>
    ''' Each triangle holds three indices into _PntLst, so any change to the order of the point list
    ''' must remap them.
    ''' </summary>
    Private _TriLst As List(Of TinTriangle)

    ''' <summary>
    ''' Cached point count, kept apart from the list so a header-only LoadTin can still report how
    ''' many points the stored surface has.
    ''' </summary>
    Private _PntCnt As UInteger
    '''<summary>List Of 3 Dimensional TIN Point Co-ordinates</summary>
    Private _PntLst As List(Of Point3d)

    Private _RevNum As Integer
    Private _LnkFil As String

    ''' <summary>
    ''' Switches the progress prompts in Contours; _PmtStr switches the timing prompts in Build and
    ''' LoadTin.
    ''' </summary>
    Private _UsePrg As Boolean
    ''' <summary>
    ''' Set once a triangulation exists; SaveTin, SaveFile and the extended statistics in StatDict
    ''' require it.
    ''' </summary>
    Private _ValSur As Boolean
    Private _PmtStr As Boolean

    '''<summary>Apply the Surface Boundaries to the TIN</summary>
    Public Sub ApplyBoundaries(BndLst As List(Of KeyValuePair(Of Integer, List(Of Point3d))), Optional CntEdg As Boolean = False)

        Dim BndKey As Integer
        Dim BndPly As List(Of Point3d)

        Dim IsInBnd As Boolean
        Dim BndExt As Extents3d

        Dim TriPly As List(Of Point3d)
        Dim TriDel As List(Of TinTriangle)

        Dim IdxLst As List(Of Integer)

        ' Each entry is a closed polygon keyed by kind: key 1 keeps only triangles whose centroid
        ' lies inside it, key 2 removes triangles whose centroid lies inside it, and any other key
        ' removes nothing but still compacts points and rebuilds edges. Polygons with fewer than
        ' three vertices are skipped. CntEdg is handed to PntInPoly unchanged.
        If BndLst.Count > 0 Then
            For Each BndEnt In BndLst
                BndKey = BndEnt.Key
                BndPly = BndEnt.Value
                If BndPly IsNot Nothing AndAlso BndPly.Count > 2 Then
                    IsInBnd = False

                    TriPly = New List(Of Point3d)
                    TriDel = New List(Of TinTriangle)

                    ' The polygon extents are computed once per boundary and passed to PntInPoly
                    ' with the polygon itself.
                    BndExt = SupExtPoint3d.Extents(BndPly)

                    For Each CurTri In _TriLst
                        TriPly.Clear()
                        TriPly.Add(_PntLst(CurTri.Id1))
                        TriPly.Add(_PntLst(CurTri.Id2))
                        TriPly.Add(_PntLst(CurTri.Id3))
                        ' Only the centroid, the average of the three corners, is tested, so a
                        ' triangle straddling the boundary is kept or dropped as a whole.
                        IsInBnd = ExtMath.PntInPoly(SupExtPoint3d.Centroid(TriPly, GenShared.CentroidMethod.Average), BndExt, BndPly, CntEdg)
                        If BndKey = 1 And IsInBnd = False Then
                            TriDel.Add(CurTri)
                        ElseIf BndKey = 2 And IsInBnd = True Then
                            TriDel.Add(CurTri)
                        End If
                    Next

                    ' Removal runs after the scan because a list cannot be changed while For Each
                    ' walks it.
                    For Each CurTri In TriDel
                        _TriLst.Remove(CurTri)
                    Next

                    'Rebuild point list
                    IdxLst = New List(Of Integer)
                    ' Collects every point index still used by a triangle; PurgeDups then leaves
                    ' each index once.
                    For Each CurTri In _TriLst
                        IdxLst.Add(CurTri.Id1)
                        IdxLst.Add(CurTri.Id2)
                        IdxLst.Add(CurTri.Id3)
                    Next
                    GenInteger.PurgeDups(IdxLst, False)

                    ' Compaction runs only when some point lost all its triangles. Example: five
                    ' points with triangles using 0, 1, 3 and 4 give IdxXrf {0:0, 1:1, 3:2, 4:3};
                    ' point 2 is dropped and a triangle (3,4,1) becomes (2,3,1).
                    If IdxLst.Count < _PntLst.Count Then

                        Dim NewPntLst As New List(Of Point3d)
                        Dim IdxXrf As New Dictionary(Of Integer, Integer)

                        For CntIdx = 0 To _PntLst.Count - 1
                            If IdxLst.Contains(CntIdx) Then
                                IdxXrf.Add(CntIdx, NewPntLst.Count)
                                NewPntLst.Add(_PntLst(CntIdx))
                            End If
                        Next

                        ' The list is refilled in place, so a list handed out earlier through
                        ' Points sees the compacted points.
                        _PntLst.Clear()
                        _PntLst.AddRange(NewPntLst.ToArray)
                        For CntIdx = 0 To _TriLst.Count - 1
                            Dim CurTri As TinTriangle = _TriLst(CntIdx)
                            CurTri.Id1 = IdxXrf(CurTri.Id1)
                            CurTri.Id2 = IdxXrf(CurTri.Id2)
                            CurTri.Id3 = IdxXrf(CurTri.Id3)
                            ' The remapped triangle is stored back by index so the list holds the
                            ' new ids.
                            _TriLst(CntIdx) = CurTri
                        Next
                    End If
                    _PntCnt = _PntLst.Count
                    _TriCnt = _TriLst.Count
                    ' Edges are rebuilt after each boundary so GetBorder and GetEdges match the
                    ' trimmed mesh before the next polygon is applied.
                    SetEdges()
                End If
            Next
        End If
    End Sub

    '''<summary>Apply the Break Lines to the TIN</summary>
    Public Sub ApplyBreakLines(OidLst As List(Of ObjectId), Optional LayNam As String = "")

        ' Collects keyed point lists from the given objects through Surfaces.GetTaggedData with
        ' the DSMW_BREAKTAG tag and optional layer name, then inserts them with the overload
        ' below.
        Dim BrkCol As List(Of KeyValuePair(Of Integer, List(Of Point3d)))
        BrkCol = Surfaces.GetTaggedData(OidLst, "DSMW_BREAKTAG", LayNam)
        ApplyBreakLines(BrkCol)

    End Sub

    ''' <summary>
    ''' Inserts each break line segment into the mesh: every triangle the segment crosses gets the
    ''' crossing points added and is retriangulated locally from its corners plus those points. The
    ''' key picks the elevation of an inserted point: key 1 interpolates along the break segment,
    ''' any other key along the crossed triangle side. Segments that already match an existing edge
    ''' are counted, skipped and reported at the end.
    ''' </summary>
    Public Sub ApplyBreakLines(BrkCol As List(Of KeyValuePair(Of Integer, List(Of Point3d))))

        If BrkCol.Count > 0 Then

            Dim DupSeg As Integer = 0
            Dim SegBeg As Point3d
            Dim SegEnd As Point3d
            Dim SegLst As New List(Of Segment)
            ' Existing edges are captured once, before any segment is inserted, as the list used
            ' to recognise segments already present in the mesh.
            Dim DatPnt As List(Of Point3d) = Me.Points
            For Each TinEdg In Me.GetEdges
                SegLst.Add(New Segment(DatPnt(TinEdg.Id1), DatPnt(TinEdg.Id2)))
            Next

            Dim BrkLin As List(Of Point3d)
            Dim BrkCls As Integer
            For Each Brk As KeyValuePair(Of Integer, List(Of Point3d)) In BrkCol
                BrkCls = Brk.Key
                BrkLin = Brk.Value
                ' A polyline of n points yields n-1 segments; one with fewer than two points adds
                ' none.
                For BrkIdx = 0 To BrkLin.Count - 2
                    SegBeg = BrkLin(BrkIdx + 0)
                    SegEnd = BrkLin(BrkIdx + 1)
                    If SegmentList.Contains(SegLst, SegBeg, SegEnd) = False Then

                        'Find trangles that cross segment
                        Dim CrsSeg As List(Of TinTriangle)
                        CrsSeg = New List(Of TinTriangle)
                        ' Each pass rebuilds the whole triangle list into CrsSeg; triangles the
                        ' segment does not cross are copied as they are.
                        For i = 0 To _TriLst.Count - 1

                            Dim _PntPol As List(Of Point3d)
                            _PntPol = New List(Of Point3d)

                            _PntPol.Add(_PntLst(_TriLst(i).Id1))
                            _PntPol.Add(_PntLst(_TriLst(i).Id2))
                            _PntPol.Add(_PntLst(_TriLst(i).Id3))

                            Dim IntPnt As Point3d
                            Dim NxtIdx As Integer

                            For j As Integer = 0 To 2
                                ' Next corner with wrap-around, giving sides 0-1, 1-2 and 2-0.
                                NxtIdx = IIf(j < 2, j + 1, 0)
                                ' A result of 1 from PntIntDirDir is taken as the segment crossing
                                ' this side, with IntPnt holding the crossing point.
                                If ExtMath.PntIntDirDir(SegBeg, SegEnd, _PntPol(j), _PntPol(NxtIdx), IntPnt) = 1 Then

                                    Dim IntZso As Double
                                    ' Key 1 takes the height from the break segment so the surface
                                    ' follows the break line; other keys take it from the crossed
                                    ' side, so the new vertex lies on the existing surface and
                                    ' only the connectivity changes.
                                    If BrkCls = 1 Then
                                        IntZso = SupExtPoint3d.PntElevOnLine(SegBeg, SegEnd, IntPnt)
                                    Else
                                        IntZso = SupExtPoint3d.PntElevOnLine(_PntPol(j), _PntPol(NxtIdx), IntPnt)
                                    End If
                                    SupExtPoint3d.SetElevAbsolute(IntPnt, IntZso)

                                    'Add new point to point list
                                    If SupExtPoint3d.IndexOf(_PntLst, IntPnt.To2D) = -1 Then
                                        _PntLst.Add(IntPnt)
                                    End If
                                    If SupExtPoint3d.IndexOf(_PntPol, IntPnt.To2D) = -1 Then
                                        _PntPol.Add(IntPnt)
                                    End If
                                End If
                            Next

                            ' More than three points means at least one crossing was added;
                            ' corners and crossings are triangulated by a throwaway surface with
                            ' progress and prompts off, and Build(True) skips the purge so no
                            ' point is dropped.
                            If _PntPol.Count > 3 Then
                                Dim CrsTin As New TinSurface
                                CrsTin.ShowProgress = False
                                CrsTin.ShowPrompt(False)
                                CrsTin.SetPoints(_PntPol)
                                CrsTin.Build(True)

                                If CrsTin._TriLst.Count > 0 Then
                                    For Each TriIdx In CrsTin._TriLst
                                        Dim TriPoi1 As Point3d = CrsTin._PntLst(TriIdx.Id1)
                                        Dim TriPoi2 As Point3d = CrsTin._PntLst(TriIdx.Id2)
                                        Dim TriPoi3 As Point3d = CrsTin._PntLst(TriIdx.Id3)
                                        ' Triangles with area at or below 0.0001 are dropped,
                                        ' since crossing points lie collinear with the corners of
                                        ' the side they sit on.
                                        If Math.Abs(SupExtPoint3d.Area(New List(Of Point3d)({TriPoi1, TriPoi2, TriPoi3}))) > 0.0001 Then
                                            Dim CurTri As TinTriangle
                                            CurTri = New TinTriangle
                                            ' Local vertices are mapped back to global indices by
                                            ' plan position; each one was put into _PntLst above,
                                            ' so the lookup finds it.
                                            CurTri.Id1 = SupExtPoint3d.IndexOf(_PntLst, TriPoi1.To2D)
                                            CurTri.Id2 = SupExtPoint3d.IndexOf(_PntLst, TriPoi2.To2D)
                                            CurTri.Id3 = SupExtPoint3d.IndexOf(_PntLst, TriPoi3.To2D)
                                            CrsSeg.Add(CurTri)
                                        End If
                                    Next
                                End If
                            Else
                                CrsSeg.Add(_TriLst(i))
                            End If
                        Next

                        ' The rebuilt list replaces the old one before the next segment, so later
                        ' segments cut the already split triangles; clearing _EdgLst makes the
                        ' next GetEdges rebuild it.
                        _TriLst.Clear()
                        _TriLst.AddRange(CrsSeg.ToArray)
                        _EdgLst.Clear()
                        _PntCnt = _PntLst.Count
                        _TriCnt = _TriLst.Count

                    Else
                        DupSeg += 1
                    End If

                Next
            Next
            If DupSeg > 0 Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Total of [" & DupSeg & "] Break Segments Ignored !!!", True)
            End If
        End If

    End Sub

    '''<summary>2D Area of the Surface Border</summary>
    Public ReadOnly Property Area2D As Double
        Get
            ' Uses the first chain GetBorder returns; Abs removes the sign that depends on the
            ' chain's winding.
            Area2D = Math.Abs(SupExtPoint3d.Area(GetBorder))
        End Get
    End Property

    Public Property BoundMax As Double
        Get
            Return _BndMax
        End Get
        Set(value As Double)
            _BndMax = value
        End Set
    End Property

    ''' <summary>
    ''' Triangulates _PntLst in plan and replaces _TriLst; Z stays on the points but plays no part
    ''' in connectivity. PreAud True skips PurgeZero and PurgeDups for point lists the caller has
    ''' already cleaned. Fewer than three points returns False with the surface unchanged. A method
    ''' name other than Delaunay or Dwyer leaves the triangles as they were but still marks the
    ''' surface valid and returns True. Extents are not recomputed here; SetPoints sets them.
    ''' </summary>
    Public Function Build(PreAud As Boolean) As Boolean

        Build = False

        If Not PreAud Then
            SupExtPoint3d.PurgeZero(_PntLst)
            SupExtPoint3d.PurgeDups(_PntLst, False)
        End If

        If _PntLst.Count > 2 Then
            Dim _StrTim As Date = Now
            Select Case MapDefault.SurTinMth
                Case "Delaunay"
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Standard Triangulation ... ", False) : GenSystem.DoEvents()

                    Dim _MaxIdx As Integer
                    ' _MaxIdx marks where real points end; the three super-triangle vertices
                    ' appended later sit at _MaxIdx, _MaxIdx+1 and _MaxIdx+2.
                    _MaxIdx = _PntLst.Count

                    ' Flattened copy in the same order as _PntLst, so any index below _MaxIdx
                    ' names the same point in both lists.
                    Dim _PntLS2 As New List(Of Point3d)
                    For Each CurPnt In _PntLst
                        _PntLS2.Add(New Point3d(CurPnt.X, CurPnt.Y, 0))
                    Next

                    Dim ItmCnt As UInteger
                    ItmCnt = _PntLS2.Count

                    Dim Tria As UInteger()
                    ' VB array bounds are inclusive, so each array holds ItmCnt*4+1 slots for
                    ' triangle corners and circumcircle data.
                    Tria = New UInteger(ItmCnt * 4) {}
                    Dim Trib As UInteger()
                    Trib = New UInteger(ItmCnt * 4) {}
                    Dim Tric As UInteger()
                    Tric = New UInteger(ItmCnt * 4) {}
                    Dim Circx As Double()
                    Circx = New Double(ItmCnt * 4) {}
                    Dim Circy As Double()
                    Circy = New Double(ItmCnt * 4) {}
                    Dim Circr As Double()
                    Circr = New Double(ItmCnt * 4) {}

                    Dim EdgLst As Integer()
                    ' Edge buffers for one insertion: EdgLst holds each edge's start index and
                    ' EdgUsd its end; they are signed so -1 can mark a cancelled edge.
                    EdgLst = New Integer(ItmCnt * 5) {}
                    Dim EdgUsd As Integer()
                    EdgUsd = New Integer(ItmCnt * 5) {}

                    Dim PntEst As Extents3d
                    PntEst = SupExtPoint3d.Extents(_PntLS2)
                    Dim CntPnt As Point3d
                    CntPnt = SupExtExtents3d.Center(PntEst)

                    ' Super triangle far outside the data: with width plus height of 30, its
                    ' corners lie 2800 left and 1600 below, 2800 right and 1600 below, and 3100
                    ' above the centre. The +100 and +1 terms keep it large even when all points
                    ' coincide.
                    _PntLS2.Add(New Point3d(CntPnt.X - 90 * (SupExtExtents3d.Width(PntEst) + SupExtExtents3d.Height(PntEst)) - 100, CntPnt.Y - 50 * (SupExtExtents3d.Width(PntEst) + SupExtExtents3d.Height(PntEst)) - 100, 0))
                    Tria(0) = _PntLS2.Count - 1
                    _PntLS2.Add(New Point3d(CntPnt.X + 90 * (SupExtExtents3d.Width(PntEst) + SupExtExtents3d.Height(PntEst)) + 100, CntPnt.Y - 50 * (SupExtExtents3d.Width(PntEst) + SupExtExtents3d.Height(PntEst)) - 100, 0))
                    Trib(0) = _PntLS2.Count - 1
                    _PntLS2.Add(New Point3d(CntPnt.X, CntPnt.Y + 100 * (SupExtExtents3d.Width(PntEst) + SupExtExtents3d.Height(PntEst) + 1), 0))
                    Tric(0) = _PntLS2.Count - 1

                    Dim TriCnt As UInteger = 1
                    ' The super triangle is the only triangle at the start; its circumcircle goes
                    ' into slot 0.
                    Triangulation.CircumCircle(_PntLS2(Tria(0)), _PntLS2(Trib(0)), _PntLS2(Tric(0)), Circx(0), Circy(0), Circr(0))

                    Dim BadCir As UInteger
                    Dim PrgVal As Integer
                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Triangulating:", 100)
                    Dim PrgCur As Integer = 0
                    GenSystem.DoEvents()

                    Dim PrgPnt As Integer
                    ' Bowyer–Watson insertion, one real point at a time.
                    For PrgPnt = 0 To _MaxIdx - 1
                        Dim IndI As Integer = 0, IndJ As Integer, EdgCnt As UInteger = 0
                        Dim PntX As Double = _PntLS2(PrgPnt).X
                        Dim PntY As Double = _PntLS2(PrgPnt).Y
                        ' Every triangle whose circumcircle holds the point is removed: the
                        ' squared distance to the centre is compared with Circr as CircumCircle
                        ' stores it, the three directed edges go to the buffer, and the last
                        ' triangle is swapped into the slot, with IndI -= 1 so that slot is tested
                        ' again.
                        Do While IndI < TriCnt
                            Dim Dis_X As Double = Circx(IndI) - PntX
                            Dim Dis_Y As Double = Circy(IndI) - PntY
                            If Dis_X * Dis_X + Dis_Y * Dis_Y < Circr(IndI) Then
                                EdgLst(EdgCnt) = Tria(IndI)
                                EdgUsd(EdgCnt) = Trib(IndI)
                                EdgCnt += 1
                                EdgLst(EdgCnt) = Trib(IndI)
                                EdgUsd(EdgCnt) = Tric(IndI)
                                EdgCnt += 1
                                EdgLst(EdgCnt) = Tric(IndI)
                                EdgUsd(EdgCnt) = Tria(IndI)
                                EdgCnt += 1
                                TriCnt -= 1
                                Tria(IndI) = Tria(TriCnt)
                                Trib(IndI) = Trib(TriCnt)
                                Tric(IndI) = Tric(TriCnt)
                                Circx(IndI) = Circx(TriCnt)
                                Circy(IndI) = Circy(TriCnt)
                                Circr(IndI) = Circr(TriCnt)
                                IndI -= 1
                            End If
                            IndI += 1
                        Loop

                        ' An edge shared by two removed triangles appears twice with opposite
                        ' direction, a→b and b→a; both copies are cancelled with -1, leaving only
                        ' the outline of the cavity.
                        For IndI = 0 To EdgCnt - 2
                            For IndJ = IndI + 1 To EdgCnt - 1
                                If EdgLst(IndI) = EdgUsd(IndJ) Then
                                    If EdgUsd(IndI) = EdgLst(IndJ) Then
                                        EdgLst(IndI) = -1
                                        EdgUsd(IndI) = -1
                                        EdgLst(IndJ) = -1
                                        EdgUsd(IndJ) = -1
                                    End If
                                End If
                            Next
                        Next

                        ' Each surviving outline edge joined to the new point forms a new
                        ' triangle. A failed circumcircle is only counted in BadCir; the triangle
                        ' is still kept.
                        For IndI = 0 To EdgCnt - 1
                            If EdgLst(IndI) >= 0 AndAlso EdgUsd(IndI) >= 0 Then
                                Tria(TriCnt) = CUInt(EdgLst(IndI))
                                Trib(TriCnt) = CUInt(EdgUsd(IndI))
                                Tric(TriCnt) = CUInt(PrgPnt)
                                If Triangulation.CircumCircle(_PntLS2(Tria(TriCnt)), _PntLS2(Trib(TriCnt)), _PntLS2(Tric(TriCnt)), Circx(TriCnt), Circy(TriCnt), Circr(TriCnt)) = False Then
                                    BadCir += 1
                                End If
                                TriCnt += 1
                            End If
                        Next

                        ' Text and bar move only when the rounded percentage changes, so the
                        ' editor is updated about a hundred times however many points there are.
                        PrgVal = CInt(PrgPnt / _MaxIdx * 100)
                        If PrgVal <> PrgCur Then
                            SupExtEditor.SetStatus(SupExtEditor.ActEdt, PrgVal & "% Complete")
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                            PrgCur = PrgVal
                            GenSystem.DoEvents()
                        End If
                    Next

                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    SupExtEditor.SetStatus(SupExtEditor.ActEdt, "")

                    Dim StpCnt As Integer = 0
                    ' Drops every triangle that uses a super-triangle vertex, with the same
                    ' swap-with-last removal and recheck of the slot.
                    Do While StpCnt < TriCnt
                        If Tria(StpCnt) >= _MaxIdx OrElse Trib(StpCnt) >= _MaxIdx OrElse Tric(StpCnt) >= _MaxIdx Then
                            TriCnt -= 1
                            Tria(StpCnt) = Tria(TriCnt)
                            Trib(StpCnt) = Trib(TriCnt)
                            Tric(StpCnt) = Tric(TriCnt)
                            Circx(StpCnt) = Circx(TriCnt)
                            Circy(StpCnt) = Circy(TriCnt)
                            Circr(StpCnt) = Circr(TriCnt)
                            StpCnt -= 1
                        End If
                        StpCnt += 1
                    Loop

                    _TriLst.Clear()
                    ' The loop runs only when triangles remain; TriCnt is unsigned, so TriCnt - 1
                    ' is never taken from zero.
                    If TriCnt > 0 Then
                        Dim NewTri As New TinTriangle
                        Dim TriIdx As UInteger
                        ' All remaining indices are below _MaxIdx and so index _PntLst directly,
                        ' bringing back the original elevations.
                        For TriIdx = 0 To TriCnt - 1
                            Dim PntA As Point3d = _PntLS2(Tria(TriIdx))
                            Dim PntB As Point3d = _PntLS2(Trib(TriIdx))
                            Dim PntC As Point3d = _PntLS2(Tric(TriIdx))
                            NewTri.Id1 = Tria(TriIdx)
                            NewTri.Id2 = Trib(TriIdx)
                            NewTri.Id3 = Tric(TriIdx)
                            _TriLst.Add(NewTri)
                        Next
                    End If
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Standard Triangulation ... " & Now.Subtract(_StrTim).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
                ' Meshes with TriangleNet's GenericMesher; each vertex gets its list position as
                ' ID so mesh triangles can be mapped back to _PntLst.
                Case "Dwyer" : If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> FastMesh Triangulation ... ", False) : GenSystem.DoEvents()
                    Dim CurId As Integer = 0
                    Dim TngVrt As New List(Of TriangleNet.Geometry.Vertex)
                    Dim TriVrt As TriangleNet.Geometry.Vertex
                    For Each CurPnt In _PntLst
                        TriVrt = New TriangleNet.Geometry.Vertex(CurPnt.X, CurPnt.Y, CurId)
                        TngVrt.Add(TriVrt)
                        CurId += 1
                    Next
                    Dim TriMsh As IMesh
                    TriMsh = New GenericMesher().Triangulate(TngVrt)
                    _TriLst.Clear()
                    Dim Tri As TinTriangle
                    Tri = New TinTriangle
                    For Each Sid As TriangleNet.Topology.Triangle In TriMsh.Triangles
                        ' Vertex IDs are the _PntLst positions assigned above.
                        Tri.Id1 = DirectCast(Sid.GetVertex(0), TriangleNet.Geometry.Point).ID
                        Tri.Id2 = DirectCast(Sid.GetVertex(1), TriangleNet.Geometry.Point).ID
                        Tri.Id3 = DirectCast(Sid.GetVertex(2), TriangleNet.Geometry.Point).ID
                        _TriLst.Add(Tri)
                    Next
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> FastMesh Triangulation ... " & Now.Subtract(_StrTim).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
            End Select

            _PntCnt = _PntLst.Count
            _TriCnt = _TriLst.Count
            ' The edge cache is cleared so it is rebuilt from the new triangles on demand.
            _EdgLst.Clear()
            _ValSur = True
            Return True
        End If

    End Function

    Public Property BuildDate As Date
        Get
            Return _DatTim
        End Get
        Set(value As Date)
            _DatTim = value
        End Set
    End Property

    '''<summary>Return the raw contours as (p)olygon segments</summary>
    Public Function Contours(ConInt As List(Of Double), Optional BndCol As List(Of KeyValuePair(Of Integer, List(Of Point3d))) = Nothing) As List(Of List(Of Point3d))

        ' Slices the surface at each elevation in ConInt and returns joined polylines, one point
        ' list per chain. Each triangle spanning a level contributes one straight segment, and
        ' segments of a level are joined through SegmentList.JoinVectors. Optional boundary
        ' polygons split segments where they cross and then filter them through CleanupBounds. An
        ' empty point list, triangle list or level list returns an empty result.
        Dim StrTim As Date = Now
        Dim _ConVec As New List(Of List(Of Point3d))

        If _UsePrg = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Obtaining Contours ... ", False) : GenSystem.DoEvents()
        If _PntLst.Count > 0 And _TriLst.Count > 0 And ConInt.Count > 0 Then
            If _UsePrg = True Then SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Contouring: ", ConInt.Count)
            For Each ElvVal As Double In ConInt

                Dim ConSeg As New List(Of Segment)
                For Each CurTri As TinTriangle In _TriLst

                    Dim PntOne As Point3d = _PntLst(CurTri.Id1)
                    Dim PntTwo As Point3d = _PntLst(CurTri.Id2)
                    Dim PntTre As Point3d = _PntLst(CurTri.Id3)

                    Dim TinTag As New List(Of Double)({PntOne.Z, PntTwo.Z, PntTre.Z})

                    ' Triangles whose Z range does not include the level, as judged by
                    ' GenDouble.Between, are skipped.
                    If GenDouble.Between(ElvVal, GenDouble.Minimum(TinTag), GenDouble.Maximum(TinTag)) Then

                        Dim Ptxa, Ptya As Double
                        Dim Ptxb, Ptyb As Double
                        Dim DefOne As Double
                        Dim DefTwo As Double
                        Dim DefTre As Double
                        Dim ConPos As Integer

                        ' Signed heights above the level; the level crosses a side where the signs
                        ' of its two ends differ.
                        DefOne = PntOne.Z - ElvVal
                        DefTwo = PntTwo.Z - ElvVal
                        DefTre = PntTre.Z - ElvVal

                        ConPos = -1
                        ' All corners on one side, including corners touching the level, give no
                        ' segment.
                        If DefOne >= 0 AndAlso DefTwo >= 0 AndAlso DefTre >= 0 Then
                            ConPos = 0
                        ElseIf DefOne <= 0 AndAlso DefTwo <= 0 AndAlso DefTre <= 0 Then
                            ConPos = 0
                        Else    'Test From PntOne
                            ' The corner whose sign differs from both others is alone on its side,
                            ' and the two sides leaving it are interpolated. Example: PntOne at X
                            ' 0, Z 10 and PntTre at X 10, Z 20 at level 12 give DefOne -2 and
                            ' DefTre 8, so Ptxa = 0 - (-2)(10)/10 = 2. When DefOne is zero and the
                            ' other two differ in sign, this first branch is taken and both ends
                            ' fall on PntOne.
                            If Math.Sign(DefOne) <> Math.Sign(DefTwo) AndAlso Math.Sign(DefOne) <> Math.Sign(DefTre) Then
                                Ptxa = (PntOne.X - (DefOne * (PntTre.X - PntOne.X) / (DefTre - DefOne)))
                                Ptya = (PntOne.Y - (DefOne * (PntTre.Y - PntOne.Y) / (DefTre - DefOne)))
                                Ptxb = (PntOne.X - (DefOne * (PntTwo.X - PntOne.X) / (DefTwo - DefOne)))
                                Ptyb = (PntOne.Y - (DefOne * (PntTwo.Y - PntOne.Y) / (DefTwo - DefOne)))
                                ConPos = 2
                            ElseIf Math.Sign(DefTwo) <> Math.Sign(DefOne) AndAlso Math.Sign(DefTwo) <> Math.Sign(DefTre) Then
                                Ptxa = (PntTwo.X - (DefTwo * (PntTre.X - PntTwo.X) / (DefTre - DefTwo)))
                                Ptya = (PntTwo.Y - (DefTwo * (PntTre.Y - PntTwo.Y) / (DefTre - DefTwo)))
                                Ptxb = (PntTwo.X - (DefTwo * (PntOne.X - PntTwo.X) / (DefOne - DefTwo)))
                                Ptyb = (PntTwo.Y - (DefTwo * (PntOne.Y - PntTwo.Y) / (DefOne - DefTwo)))
                                ConPos = 2
                            ElseIf Math.Sign(DefTre) <> Math.Sign(DefOne) AndAlso Math.Sign(DefTre) <> Math.Sign(DefTwo) Then
                                Ptxa = (PntTre.X - (DefTre * (PntOne.X - PntTre.X) / (DefOne - DefTre)))
                                Ptya = (PntTre.Y - (DefTre * (PntOne.Y - PntTre.Y) / (DefOne - DefTre)))
                                Ptxb = (PntTre.X - (DefTre * (PntTwo.X - PntTre.X) / (DefTwo - DefTre)))
                                Ptyb = (PntTre.Y - (DefTre * (PntTwo.Y - PntTre.Y) / (DefTwo - DefTre)))
                                ConPos = 2
                            End If
                        End If
                        ' Only X values are rounded to three decimals through RoundTo; Y keeps
                        ' full precision.
                        GenDouble.RoundTo(Ptxa, 3)
                        GenDouble.RoundTo(Ptxb, 3)
                        If ConPos = 2 Then
                            Dim CurSeg As New Segment
                            CurSeg.BegPnt = New Point3d(Ptxa, Ptya, ElvVal)
                            CurSeg.EndPnt = New Point3d(Ptxb, Ptyb, ElvVal)
                            CurSeg.TagDbl = ElvVal
                            SegmentList.CheckAdd(ConSeg, CurSeg)
                        End If
                    End If
                Next

                If ConSeg.Count > 0 Then
                    ' Boundaries apply only when a non-empty collection is passed; DoDrawables
                    ' passes Nothing.
                    If BndCol IsNot Nothing Then
                        If BndCol.Count > 0 Then
                            For Each BndLst In BndCol
                                SegmentList.BreakCrossing(ConSeg, BndLst.Value)
                            Next

                            SegmentList.CleanupBounds(ConSeg, BndCol)
                        End If
                    End If
                    ' Chains of every level are appended to one result, so the Z of a chain's
                    ' vertices tells which level it belongs to.
                    _ConVec.AddRange(SegmentList.JoinVectors(ConSeg))
                End If
                If _UsePrg = True Then SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
            Next
            If _UsePrg = True Then SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
        End If

        If _UsePrg = True Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Obtaining Contours ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
        End If

        Return _ConVec

    End Function

    '''<summary>Creates a three dimensional nets from grid</summary>
    Public Sub ConvertGrid(GrdObj As GridSurface)

        ' Replaces the surface with a mesh over a regular grid: one point per valid node and up to
        ' two triangles per cell. Node (row, col) sits at the grid's minimum corner plus col cell
        ' widths and row cell heights. Extents, project code and date come from the grid, not from
        ' the points.
        Dim ElvVal As Double
        Dim PtNxtx As Double
        Dim PtNxty As Double

        _PntLst.Clear()
        _TriLst.Clear()
        _EdgLst.Clear()

        _ExtBox = GrdObj.Extents
        Dim IdxAry As Integer(,)
        ReDim IdxAry(GrdObj.NumRow - 1, GrdObj.NumCol - 1)
        For RowIdx As Long = 0 To GrdObj.NumRow - 1
            PtNxty = _ExtBox.MinPoint.Y + RowIdx * GrdObj.CelHgt
            For ColIdx As Long = 0 To GrdObj.NumCol - 1
                PtNxtx = _ExtBox.MinPoint.X + ColIdx * GrdObj.CelWid
                ElvVal = GrdObj.ElevationAt(RowIdx, ColIdx)
                ' A node becomes a point only when its elevation lies within -40000 to +30000 per
                ' GenDouble.Between and differs from the grid's null value; rejected nodes are
                ' marked -1 so cells can see the gap.
                If GenDouble.Between(ElvVal, -40000, +30000) And Not ElvVal = GrdObj.NulVal Then
                    _PntLst.Add(New Point3d(PtNxtx, PtNxty, ElvVal))
                    IdxAry(RowIdx, ColIdx) = _PntLst.Count - 1
                Else
                    IdxAry(RowIdx, ColIdx) = -1
                End If
            Next
        Next
        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Building Tin: ", GrdObj.NumRow)
        Dim NewTri As TinTriangle
        For RowIdx As UInteger = 0 To GrdObj.NumRow - 2
            For ColIdx As UInteger = 0 To GrdObj.NumCol - 2

                ' Cell corners: 0 at (row, col), 1 one row up, 2 diagonally opposite, 3 one column
                ' over.
                Dim Cel0 As Integer = IdxAry(RowIdx + 0, ColIdx + 0)
                Dim Cel1 As Integer = IdxAry(RowIdx + 1, ColIdx + 0)
                Dim Cel2 As Integer = IdxAry(RowIdx + 1, ColIdx + 1)
                Dim Cel3 As Integer = IdxAry(RowIdx + 0, ColIdx + 1)

                Dim Trn1 As Boolean = IIf(Cel0 > -1, True, False)
                Dim Trn2 As Boolean = IIf(Cel1 > -1, True, False)
                Dim Trn3 As Boolean = IIf(Cel2 > -1, True, False)
                Dim Trn4 As Boolean = IIf(Cel3 > -1, True, False)

                Dim BlnUS As Boolean = False
                Dim BlnRS As Boolean = False
                Dim BlnBQ As Boolean = False
                Dim BlnNQ As Boolean = False

                ' A full cell is split along the 0–2 diagonal into (0,1,2) and (0,2,3). With
                ' exactly three valid corners, the one flag whose corners are all valid adds a
                ' single triangle; with two or fewer the cell stays empty. Example: only corner 2
                ' missing sets just BlnBQ, giving (0,1,3).
                If Trn1 = True And Trn2 = True And Trn3 = True And Trn4 = True Then
                    BlnUS = True
                    BlnRS = True
                Else
                    If Trn1 = True And Trn2 = True And Trn3 = True Then BlnUS = True
                    If Trn1 = True And Trn3 = True And Trn4 = True Then BlnRS = True
                    If Trn1 = True And Trn2 = True And Trn4 = True Then BlnBQ = True
                    If Trn2 = True And Trn3 = True And Trn4 = True Then BlnNQ = True
                End If

                If BlnUS = True Then
                    NewTri = New TinTriangle
                    NewTri.Id1 = Cel0
                    NewTri.Id2 = Cel1
                    NewTri.Id3 = Cel2
                    _TriLst.Add(NewTri)
                End If

                If BlnRS = True Then
                    NewTri = New TinTriangle
                    NewTri.Id1 = Cel0
                    NewTri.Id2 = Cel2
                    NewTri.Id3 = Cel3
                    _TriLst.Add(NewTri)
                End If

                If BlnBQ = True Then
                    NewTri = New TinTriangle
                    NewTri.Id1 = Cel0
                    NewTri.Id2 = Cel1
                    NewTri.Id3 = Cel3
                    _TriLst.Add(NewTri)
                End If

                If BlnNQ = True Then
                    NewTri = New TinTriangle
                    NewTri.Id1 = Cel1
                    NewTri.Id2 = Cel2
                    NewTri.Id3 = Cel3
                    _TriLst.Add(NewTri)
                End If
            Next

            ' Progress advances once per grid row, matching the NumRow limit given to
            ' ProgressInit.
            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
        Next

        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
        _PrjCod = GrdObj.PrjCod
        _DatTim = GrdObj.DatTim
        _PntCnt = _PntLst.Count
        _TriCnt = _TriLst.Count
        _ValSur = True

    End Sub

    Public Property Description As String
        Get
            Return _DesStr
        End Get
        Set(value As String)
            _DesStr = value
        End Set
    End Property

    ''' <summary>
    ''' Draws the surface into a block named after it and inserts that block at the origin of model
    ''' space. It must run inside an open transaction, since the top transaction receives every new
    ''' entity. An existing block of that name is emptied first, so a redraw replaces the old
    ''' geometry. The return value counts one for the bounds ticks, one for a mesh or one per face,
    ''' and nothing for contours.
    ''' </summary>
    Public Function DoDrawables() As Integer

        DoDrawables = 0

        Dim CurTrn As Transaction
        CurTrn = SupExtDatabase.ActDbs.TransactionManager.TopTransaction

        Dim CurBlk As BlockTableRecord
        CurBlk = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, _CurNam, OpenMode.ForWrite)
        If CurBlk Is Nothing Then
            CurBlk = SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs, _CurNam).GetObject(OpenMode.ForWrite)
        Else
            SupExtBlockRec.EmptyContents(CurBlk, Nothing, False)
        End If
        CurBlk.Comments = "MapWorks Surface Geometry Block"

        'Draw Layer
        If MapDefault.SurDrwBnd = True Then
            Dim NewLay As ObjectId
            NewLay = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _CurNam & "_BOUNDS", 1)
            ' Only corner tick lines of the extents are drawn, on the _BOUNDS layer with colour
            ' index 1.
            For Each SegLin In SupExtExtents3d.CornerTics(_ExtBox)
                Dim NewId As ObjectId = SupExtBlockRec.AddLine(CurBlk, SegLin.BegPnt, SegLin.EndPnt)
                Dim NewEnt As Line = NewId.GetObject(OpenMode.ForWrite)
                NewEnt.LayerId = NewLay
            Next
            DoDrawables += 1
        End If

        If MapDefault.SurDrwTin = True Then
            Dim TinLay As ObjectId
            TinLay = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _CurNam & "_TRIANGLES", 9)
            ' Up to SurDrwMax triangles go into one SubDMesh; larger surfaces are drawn as one
            ' Face per triangle.
            If _TriLst.Count <= MapDefault.SurDrwMax Then
                Dim TriInt As New Autodesk.AutoCAD.Geometry.Int32Collection
                For Each TinTri In _TriLst
                    ' Face list format for SetSubDMesh: vertex count 3 followed by three point
                    ' indices, which match positions in the collection built from _PntLst.
                    TriInt.Add(3)
                    TriInt.Add(TinTri.Id1)
                    TriInt.Add(TinTri.Id2)
                    TriInt.Add(TinTri.Id3)
                Next
                Using TinEnt As New SubDMesh
                    TinEnt.SetDatabaseDefaults()
                    ' Smoothing level 0 keeps the mesh faces on the TIN triangles.
                    TinEnt.SetSubDMesh(SupExtPoint3d.ToCollection(_PntLst), TriInt, 0)
                    TinEnt.LayerId = TinLay
                    CurBlk.AppendEntity(TinEnt)
                    CurTrn.AddNewlyCreatedDBObject(TinEnt, True)
                End Using
                DoDrawables += 1
            Else
                For Each TinTri In _TriLst
                    Using FacEnt As New Face
                        FacEnt.SetDatabaseDefaults()
                        FacEnt.SetVertexAt(0, _PntLst(CInt(TinTri.Id1)))
                        FacEnt.SetVertexAt(1, _PntLst(CInt(TinTri.Id2)))
                        FacEnt.SetVertexAt(2, _PntLst(CInt(TinTri.Id3)))
                        ' A Face has four corners; repeating the first makes it three-sided.
                        FacEnt.SetVertexAt(3, _PntLst(CInt(TinTri.Id1)))
                        FacEnt.LayerId = TinLay
                        CurBlk.AppendEntity(FacEnt)
                        CurTrn.AddNewlyCreatedDBObject(FacEnt, True)
                        DoDrawables += 1
                    End Using
                Next
            End If
        End If

        If MapDefault.SurDrwCon = True Then
            Dim MajVal As Single
            Dim MinVal As Single
            MajVal = MapDefault.SurDrwInt
            ' MajVal is the contour step and MinVal five steps; polylines whose elevation is a
            ' multiple of MinVal go to the _CONTMAJ layer. Example: step 0.5 puts 10.0 on the
            ' major layer, since 10.0 Mod 2.5 is 0, and 10.5 on the minor one with remainder 0.5.
            MinVal = MajVal * 5.0
            Dim ConLst As New List(Of Double)
            ' Levels run from the rounded minimum to the rounded maximum elevation of the extents
            ' box in steps of MajVal.
            For i As Double = GenDouble.RoundBy(_ExtBox.MinPoint.Z, -1 * MajVal) To GenDouble.RoundBy(_ExtBox.MaxPoint.Z, +1 * MajVal) Step MajVal
                ConLst.Add(i)
            Next
            Dim MajLay As ObjectId
            MajLay = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _CurNam & "_CONTMAJ", 5)
            Dim MinLay As ObjectId
            MinLay = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _CurNam & "_CONTMIN", 8)
            Dim ConVal As Double
            For Each ConVer As List(Of Point3d) In Me.Contours(ConLst, Nothing)
                ' A chain's elevation comes from its first vertex, rounded to three decimals
                ' before the Mod test.
                ConVal = Math.Round(ConVer(0).Z, 3)
                Dim ZRem As Double = ConVal Mod MinVal
                Using PolEnt As New Polyline
                    PolEnt.SetDatabaseDefaults()
                    PolEnt.LayerId = IIf(Math.Abs(ZRem) < 0.0001, MajLay, MinLay)
                    PolEnt.ColorIndex = IIf(Math.Abs(ZRem) < 0.0001, MapDefault.SurColMaj, MapDefault.SurColMin)
                    PolEnt.Elevation = ConVal
                    PolEnt.Plinegen = True
                    For Each VerPnt In ConVer
                        PolEnt.AddVertexAt(PolEnt.NumberOfVertices, VerPnt.To2D, 0, 0, 0)
                    Next
                    CurBlk.AppendEntity(PolEnt)
                    CurTrn.AddNewlyCreatedDBObject(PolEnt, True)
                End Using
            Next
        End If

        ' The reference is added only when something was counted, so a block holding contours
        ' alone is not inserted.
        If DoDrawables > 0 Then
            Dim BasBlk As BlockTableRecord
            BasBlk = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            Dim NewRef As New BlockReference(New Point3d(), CurBlk.ObjectId)
            NewRef.SetDatabaseDefaults()
            BasBlk.AppendEntity(NewRef)
            CurTrn.AddNewlyCreatedDBObject(NewRef, True)
        End If

    End Function

    Public Function ElevationAt(ChkPnt As Point3d) As Double

        ' -9999 means the point is outside the extents box or no triangle encloses it; Volume
        ' tests for this value. The first enclosing triangle wins, so a point on a shared edge
        ' takes its elevation from whichever triangle comes first in the list.
        ElevationAt = -9999
        If SupExtExtents3d.Encloses(_ExtBox, ChkPnt, True) Then
            For Each CurTinTri As TinTriangle In _TriLst
                Dim CurTri As New Triangle(_PntLst(CurTinTri.Id1), _PntLst(CurTinTri.Id2), _PntLst(CurTinTri.Id3), 0)
                If CurTri.Encloses(ChkPnt, True) Then
                    ElevationAt = CurTri.ElevationAt(ChkPnt)
                    Exit For
                End If
            Next
        End If

    End Function

    Public ReadOnly Property Extents As Extents3d
        Get
            Extents = _ExtBox
        End Get
    End Property

    '''<summary>Return the Surface Triangle at X,Y</summary>
    Public Function FindTriangleAtXY(x As Double, y As Double) As Triangle

        ' Z is set to 0 for the enclosure test; Nothing is returned when no triangle encloses the
        ' point, and a found triangle carries its vertex indices as well as its points.
        Dim ChkPnt As New Point3d(x, y, 0)
        FindTriangleAtXY = Nothing
        For Each iTriId As TinTriangle In _TriLst
            Dim CurPnt1 As Point3d = _PntLst(iTriId.Id1)
            Dim CurPnt2 As Point3d = _PntLst(iTriId.Id2)
            Dim CurPnt3 As Point3d = _PntLst(iTriId.Id3)
            Dim CurTri As New Triangle(CurPnt1, CurPnt2, CurPnt3, iTriId.Id1, iTriId.Id2, iTriId.Id3)
            If CurTri.Encloses(ChkPnt, False) Then
                FindTriangleAtXY = CurTri
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Builds the edge cache if needed, keeps edges used by a single triangle, joins them into
    ''' chains and returns only the first chain, so holes or separate islands are left out.
    ''' </summary>
    Public Function GetBorder() As List(Of Point3d)
        '2d Function!!!

        Dim BrdLst As New List(Of Segment)
        Dim BdyPnt As New List(Of Point3d)

        If _EdgLst.Count = 0 Then SetEdges()

        For CntItm As Integer = 0 To _EdgLst.Count - 1
            If _EdgLst(CntItm).Int = False Then
                Dim BegPnt As Point3d = _PntLst(_EdgLst(CntItm).Id1)
                Dim EndPnt As Point3d = _PntLst(_EdgLst(CntItm).Id2)
                BrdLst.Add(New Segment(BegPnt, EndPnt, 0))
            End If
        Next

        Dim SegVec As List(Of List(Of Point3d)) = SegmentList.JoinVectors(BrdLst)
        GetBorder = SegVec(0)

    End Function

    '''<summary>Provides access to the Edge List of Connected Vertices</summary>
    Public Function GetEdges() As List(Of TinEdge)

        ' Returns the cached list itself, not a copy, so changes made by a caller alter the
        ' surface's edges.
        If _EdgLst.Count = 0 Then SetEdges()
        GetEdges = _EdgLst

    End Function

    Public Function GetFaces() As List(Of Face)

        Dim FacLst As New List(Of Face)
        For Each i In _TriLst
            Dim PntOne As Point3d = _PntLst(i.Id1)
            Dim PntTwo As Point3d = _PntLst(i.Id2)
            Dim PntThr As Point3d = _PntLst(i.Id3)
            Dim PntFor As Point3d = PntOne
            ' The fourth corner repeats the first to make a triangular face, with all four edge
            ' flags visible.
            FacLst.Add(New Face(PntOne, PntTwo, PntThr, PntFor, True, True, True, True))
        Next

        Return FacLst

    End Function

    Public Function GetHeader() As OldHeader

        ' Fills a fresh OldHeader from the current fields through SetHeader.
        GetHeader = New OldHeader
        SetHeader(GetHeader)

    End Function

    '''<summary>Returns the Points within the specified extents.</summary>
    Public Function GetIndexed(BoxExt As Extents3d) As Dictionary(Of Integer, Point3d)

        ' Keys are point indices, so the dictionary can be edited and written back with
        ' PutIndexed.
        Dim IdxPnt As New Dictionary(Of Integer, Point3d)
        For IdxVal As Integer = 0 To _PntLst.Count - 1
            If SupExtExtents3d.Encloses(BoxExt, _PntLst(IdxVal), True) Then IdxPnt.Add(IdxVal, _PntLst(IdxVal))
        Next

        Return IdxPnt

    End Function

    Public Function GetLines() As List(Of Line)

        Dim Lines As New List(Of Line)
        Dim SegLst As New List(Of Segment)
        ' Each side is added once; SegmentList.Contains filters sides already added by a
        ' neighbouring triangle.
        For Each CurTri As TinTriangle In _TriLst
            Dim PntOne As Point3d = _PntLst(CurTri.Id1)
            Dim PntTwo As Point3d = _PntLst(CurTri.Id2)
            Dim PntTre As Point3d = _PntLst(CurTri.Id3)
            If SegmentList.Contains(SegLst, PntOne, PntTwo) = False Then SegLst.Add(New Segment(PntOne, PntTwo, 0))
            If SegmentList.Contains(SegLst, PntTwo, PntTre) = False Then SegLst.Add(New Segment(PntTwo, PntTre, 0))
            If SegmentList.Contains(SegLst, PntTre, PntOne) = False Then SegLst.Add(New Segment(PntTre, PntOne, 0))
        Next
        For Each CurSeg As Segment In SegLst
            Lines.Add(New Line(CurSeg.BegPnt, CurSeg.EndPnt))
        Next

        Return Lines

    End Function

    Public Function GetPoints(BoxExt As Extents3d) As List(Of Point3d)

        Dim CurPnts As New List(Of Point3d)
        For Each CurPnt In _PntLst
            If SupExtExtents3d.Encloses(BoxExt, CurPnt, True) Then
                CurPnts.Add(CurPnt)
            End If
        Next
        Return CurPnts

    End Function

    Public Function GetTriangleIds() As List(Of TinTriangle)

        ' Returns the live list; SetTriangleIds copies from a list passed in instead.
        Return _TriLst

    End Function

    Public Function GetTrianglesBasic() As List(Of Triangle)

        ' Built with the four-argument Triangle constructor; GetTrianglesIndexed passes the three
        ' point indices instead.
        Dim CurTris As New List(Of Triangle)

        For Each CurTri In _TriLst
            Dim CurTri2 As Triangle = New Triangle(_PntLst(CurTri.Id1), _PntLst(CurTri.Id2), _PntLst(CurTri.Id3), 0)
            CurTris.Add(CurTri2)
        Next

        Return CurTris

    End Function

    Public Function GetTrianglesIndexed() As List(Of Triangle)

        Dim CurTris As New List(Of Triangle)

        For Each CurTri In _TriLst
            Dim Pnt1 As Point3d = _PntLst(CurTri.Id1)
            Dim Pnt2 As Point3d = _PntLst(CurTri.Id2)
            Dim Pnt3 As Point3d = _PntLst(CurTri.Id3)
            Dim CurTri3 As Triangle = New Triangle(Pnt1, Pnt2, Pnt3, CurTri.Id1, CurTri.Id2, CurTri.Id3)
            CurTris.Add(CurTri3)
        Next

        Return CurTris

    End Function

    Public ReadOnly Property ID As String
        Get
            ID = _CurKey
        End Get
    End Property

    '''<summary>Returns the Intersection Vertex with the Surface</summary>
    Function Intersection(PriPnt As Point3d, SecPnt As Point3d) As Point3d

        ' Returns the nearest point where the line from PriPnt through SecPnt meets a triangle (in
        ' plan, edges included) on the SecPnt side of PriPnt, or the origin when it meets none.
        Dim IntPnt As Point3d
        Intersection = Point3d.Origin
        Dim DirVec As Vector3d = SecPnt - PriPnt
        Dim BstPar As Double = Double.MaxValue
        For Each CurTri As TinTriangle In _TriLst
            Dim SegInt As Integer
            SegInt = ExtMath.RayPlaneIntersect(PriPnt, SecPnt, _PntLst(CurTri.Id1), _PntLst(CurTri.Id2), _PntLst(CurTri.Id3), IntPnt)
            If SegInt = 1 Then

                ' RayPar is the projection of the hit onto the direction from PriPnt to SecPnt;
                ' negative values lie behind PriPnt and the smallest non-negative one is nearest.
                ' Example: DirVec (2,0,0) and a hit 3 units ahead give RayPar 6.
                Dim RayPar As Double = (IntPnt - PriPnt).DotProduct(DirVec)
                If RayPar >= 0 AndAlso RayPar < BstPar AndAlso
                    New Triangle(_PntLst(CurTri.Id1), _PntLst(CurTri.Id2), _PntLst(CurTri.Id3)).Encloses(IntPnt, True) Then

                    Intersection = IntPnt
                    BstPar = RayPar

                End If
            End If

        Next

    End Function


    '''<summary>Is the Surface Valid.</summary>
    Public Property IsValid As Boolean
        Get
            IsValid = _ValSur
        End Get
        Set(value As Boolean)
            _ValSur = value
        End Set
    End Property

    Public Property LinkFile As String
        Get
            Return _LnkFil
        End Get
        Set(value As String)
            _LnkFil = value
        End Set
    End Property

    ''' <summary>
    ''' Reads a TIN file through ComSurFileIO.ReadTinFile and replaces points, triangles and name;
    ''' the edge cache is replaced only when the file supplies edges, otherwise the previous cache
    ''' stays. On a failed read nothing changes and False is returned.
    ''' </summary>
    Public Function LoadFile(FilNam As String) As Boolean

        LoadFile = False

        Dim SurHdr As New OldHeader
        Dim TinEdg As TinEdge()
        Dim TinTri As TinTriangle()
        Dim Point As Point3d()
        TinEdg = Nothing : TinTri = Nothing : Point = Nothing
        If ComSurFileIO.ReadTinFile(FilNam, SurHdr, TinEdg, TinTri, Point, False) Then
            ' The header extents replace the current box.
            GetHeader(SurHdr)
            _PntLst = New List(Of Point3d)(Point)
            If Not TinEdg Is Nothing Then _EdgLst = New List(Of TinEdge)(TinEdg)
            _TriLst = New List(Of TinTriangle)(TinTri)
            ' The surface name is the file name without its extension.
            _CurNam = Path.GetFileNameWithoutExtension(FilNam)
            _PntCnt = _PntLst.Count
            _TriCnt = _TriLst.Count
            _ValSur = True
            LoadFile = True
        End If

    End Function

    ''' <summary>
    ''' Loads a surface kept in the MapWorks named dictionary under KeyNam. A key ending in EMB
    ''' holds the whole surface in one Xrecord written by SaveTin; a key ending in LNK holds a TIN
    ''' file path written by SaveLink and is loaded through LoadFile. HdrOnl reads only header,
    ''' counts and extents, leaving points, triangles and _ValSur as they were. A missing
    ''' dictionary, another suffix or a missing linked file returns False.
    ''' </summary>
    Public Function LoadTin(KeyNam As String, Optional HdrOnl As Boolean = False) As Boolean

        LoadTin = False

        If GenStrings.IsValid(KeyNam) Then

            Dim SurDic As DBDictionary
            SurDic = SupExtDatabase.ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)

            If SurDic.Contains("MapWorks") Then
                Dim MwkDic As DBDictionary
                MwkDic = SurDic.GetAt("MapWorks").GetObject(OpenMode.ForRead)
                Dim XreKeyTyp As String
                XreKeyTyp = Right(KeyNam, 3)
                If XreKeyTyp = "EMB" Then
                    Dim LoadStrTim As Date
                    LoadStrTim = Now
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Reading TIN from Drawing ... ", False)
                    ' Using disposes the Xrecord once its values have been read.
                    Using SurBuf As Xrecord = MwkDic.GetAt(KeyNam).GetObject(OpenMode.ForRead)
                        Dim XreBuf As Array
                        XreBuf = SurBuf.Data.AsArray
                        Dim ValIdx As Int64
                        ValIdx = 0

                        ' Slot 0 is the TINHDR1 tag and is skipped. Slot 1 is the save time; the
                        ' build date in slot 4 overwrites it.
                        ValIdx += 1 : _DatTim = GenStrings.ToDate(XreBuf(ValIdx).Value.ToString)

                        ValIdx += 1 : _DesStr = XreBuf(ValIdx).Value
                        ValIdx += 1 : _PrjCod = XreBuf(ValIdx).Value

                        ValIdx += 1 : _DatTim = GenStrings.ToDate(XreBuf(ValIdx).Value.ToString)

                        Dim ExtEasMin As Double : ValIdx += 1 : ExtEasMin = XreBuf(ValIdx).Value
                        Dim ExtNorMin As Double : ValIdx += 1 : ExtNorMin = XreBuf(ValIdx).Value
                        Dim ExtElvMin As Double : ValIdx += 1 : ExtElvMin = XreBuf(ValIdx).Value
                        Dim ExtEasMax As Double : ValIdx += 1 : ExtEasMax = XreBuf(ValIdx).Value
                        Dim ExtNorMax As Double : ValIdx += 1 : ExtNorMax = XreBuf(ValIdx).Value
                        Dim ExtElvMax As Double : ValIdx += 1 : ExtElvMax = XreBuf(ValIdx).Value

                        ' SaveTin puts the TINTRI1 tag in this slot; it is read here and not used.
                        ValIdx += 1 : Dim CooSys As String : CooSys = XreBuf(ValIdx).Value

                        ' Layout from here: triangle count, three indices per triangle, TINPTS1,
                        ' point count, three coordinates per point. Example: two triangles and
                        ' three points put the triangle count in slot 12, indices in 13–18, the
                        ' tag in 19, the point count in 20 and coordinates in 21–29.
                        ValIdx += 1 : _TriCnt = CUInt(XreBuf(ValIdx).Value)
                        If HdrOnl = False Then
                            _TriLst = New List(Of TinTriangle)(CInt(_TriCnt))

                            Dim NewTri As TinTriangle
                            For TriIdx As Integer = 0 To _TriCnt - 1
                                NewTri = New TinTriangle
                                ' Values are read at ValIdx+1 to +3 and ValIdx then moves by
                                ' three, leaving it on the last value read.
                                NewTri.Id1 = CUInt(XreBuf(ValIdx + 1).Value)
                                NewTri.Id2 = CUInt(XreBuf(ValIdx + 2).Value)
                                NewTri.Id3 = CUInt(XreBuf(ValIdx + 3).Value)
                                _TriLst.Add(NewTri)
                                ValIdx += 3
                            Next
                        Else
                            ' Header-only reads still step over the triangle values so the point
                            ' count is found in the right slot.
                            ValIdx += _TriCnt * 3
                        End If

                        ' Holds the TINPTS1 tag in SaveTin's layout.
                        Dim TinRev As String : ValIdx += 1 : TinRev = XreBuf(ValIdx).Value
                        ValIdx += 1 : _PntCnt = CUInt(XreBuf(ValIdx).Value)
                        If HdrOnl = False Then
                            _PntLst = New List(Of Point3d)(CInt(_PntCnt))

                            For PntIdx As Integer = 0 To _PntCnt - 1
                                Dim NewPnt As New Point3d(XreBuf(ValIdx + 1).Value, XreBuf(ValIdx + 2).Value, XreBuf(ValIdx + 3).Value)
                                _PntLst.Add(NewPnt)
                                ValIdx += 3
                            Next

                            ' If the stored box is flat in X, Y or Z, with a span within 1e-8, the
                            ' extents are recomputed from the loaded points; header-only reads
                            ' keep the stored box.
                            If GenDouble.FuzzEqual(GenDouble.Subtract(ExtEasMax, ExtEasMin), 0, 0.00000001) = True Or GenDouble.FuzzEqual(GenDouble.Subtract(ExtNorMax, ExtNorMin), 0, 0.00000001) = True Or GenDouble.FuzzEqual(GenDouble.Subtract(ExtElvMax, ExtElvMin), 0, 0.00000001) = True Then
                                Dim AutoExt As Extents3d = SupExtPoint3d.Extents(_PntLst)
                                ExtEasMin = AutoExt.MinPoint.X : ExtNorMin = AutoExt.MinPoint.Y : ExtElvMin = AutoExt.MinPoint.Z
                                ExtEasMax = AutoExt.MaxPoint.X : ExtNorMax = AutoExt.MaxPoint.Y : ExtElvMax = AutoExt.MaxPoint.Z
                            End If
                        Else
                            ValIdx += _PntCnt * 3
                        End If
                        Dim MinPnt As New Point3d(ExtEasMin, ExtNorMin, ExtElvMin)
                        Dim MaxPnt As New Point3d(ExtEasMax, ExtNorMax, ExtElvMax)
                        _ExtBox = New Extents3d(MinPnt, MaxPnt)

                        ' TIN[Ground]EMB gives the name Ground.
                        _CurNam = GenStrings.Extract(KeyNam, "[", "]")
                        _CurKey = KeyNam
                        _LnkFil = ""

                        If HdrOnl = False Then _ValSur = True
                    End Using
                    Dim StoTim As String : StoTim = Now.Subtract(LoadStrTim).TotalSeconds.ToString("0.000")
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Reading TIN from Drawing ... " & StoTim & " Seconds.", True) : GenSystem.DoEvents()
                    LoadTin = True
                ElseIf XreKeyTyp = "LNK" Then
                    Dim LnkPth As String = ""
                    Using LnkBuf As Xrecord = MwkDic.GetAt(KeyNam).GetObject(OpenMode.ForRead)
                        Dim LnkRbf As ResultBuffer = LnkBuf.Data
                        ' Slot 0 holds the TINLNK1 tag written by SaveLink; slot 1 is the path.
                        LnkPth = LnkRbf.AsArray(1).Value.ToString : LnkRbf.Dispose()
                    End Using
                    ' Relative paths are resolved against the drawing's full path.
                    If GenSystem.IsRelativeName(LnkPth) Then
                        LnkPth = GenSystem.GetRelativeRev(SupExtEditor.DwgFull(SupExtEditor.ActEdt), LnkPth)
                    End If
                    If File.Exists(LnkPth) Then
                        ' The file time is used as the build date, but a successful LoadFile
                        ' replaces it with the date in the file header.
                        _DatTim = Directory.GetLastWriteTime(LnkPth)
                        LoadTin = LoadFile(LnkPth)
                        _LnkFil = LnkPth
                    End If
                End If

            End If

        End If

    End Function

    Public Property Name As String
        Get
            Return _CurNam
        End Get
        Set(value As String)
            _CurNam = value
        End Set
    End Property

    ''' <summary>
    ''' Starts an empty, invalid surface with no edge length limit and both prompts and progress on.
    ''' </summary>
    Sub New()

        MyBase.New()

        _BndLst = New List(Of Point3d)

        _BndMax = Double.MaxValue

        _CurNam = ""
        _CurKey = ""
        _DesStr = ""
        _PrjCod = ""

        _DatTim = Now
        _StoTim = Now
        _ExtBox = New Extents3d

        _EdgLst = New List(Of TinEdge)

        _TriLst = New List(Of TinTriangle)

        _PntLst = New List(Of Point3d)

        _RevNum = 0
        _LnkFil = ""

        _UsePrg = True
        _ValSur = False
        _PmtStr = True

    End Sub

    ''' <summary>
    ''' Same defaults, then loads the surface stored under SurKey; a failed load leaves the empty,
    ''' invalid surface.
    ''' </summary>
    Sub New(SurKey As String)

        MyBase.New()

        _BndLst = New List(Of Point3d)

        _BndMax = Double.MaxValue

        _CurNam = ""
        _CurKey = ""
        _DesStr = ""
        _PrjCod = ""

        _DatTim = Now
        _StoTim = Now
        _ExtBox = New Extents3d

        _EdgLst = New List(Of TinEdge)

        _TriLst = New List(Of TinTriangle)

        _PntLst = New List(Of Point3d)

        _RevNum = 0
        _LnkFil = ""

        _UsePrg = True
        _ValSur = False
        _PmtStr = True

        LoadTin(SurKey, False)

    End Sub


    ''' <summary>
    ''' Gets or replaces the live point list; replacing it updates neither extents, counts nor
    ''' triangles, so existing indices must still fit.
    ''' </summary>
    Public Property Points As List(Of Point3d)
        Get
            Return _PntLst
        End Get
        Set(value As List(Of Point3d))
            _PntLst = value
        End Set
    End Property

    Public Property PrjCod As String
        Get
            Return _PrjCod
        End Get
        Set(value As String)
            _PrjCod = value
        End Set
    End Property

    '''<summary>Applies the Values in the List</summary>
    Public Sub PutIndexed(ModDic As Dictionary(Of Integer, Point3d))

        ' Each key must be an existing point index or the List indexer throws; extents and edges
        ' are not updated.
        For Each ModEnt In ModDic
            _PntLst(ModEnt.Key) = ModEnt.Value
        Next

    End Sub

    Public Property ShowProgress As Boolean
        Get
            Return _UsePrg
        End Get
        Set(value As Boolean)
            _UsePrg = value
        End Set
    End Property

    ''' <summary>
    ''' Writes a valid surface to a TIN file after GenSystem.BackupFile deals with any existing file
    ''' of that name. The edge cache is built first because the file stores edges. The project code
    ''' comes from Project.DwgCodeGet, not _PrjCod, and units from the drawing's LUNITS value.
    ''' Returns False for an invalid surface, otherwise the result of Export.
    ''' </summary>
    Public Function SaveFile(FilNam As String, Optional OutOpt As Integer = 0) As Boolean

        SaveFile = False
        If _ValSur = True Then
            GenSystem.BackupFile(FilNam, True)

            If _EdgLst.Count = 0 Then SetEdges()

            SaveFile = (New TinFile With {.Creator = "MapWorks",
                                          .DateTime = Now,
                                          .Description = _DesStr,
                                          .Edges = _EdgLst,
                                          .Extents = _ExtBox,
                                          .Points = _PntLst,
                                          .ProjectCode = Project.DwgCodeGet,
                                          .Triangles = Me._TriLst,
                                          .Units = SupExtDatabase.ActDbs.Lunits
                                         }).Export(FilNam, 0)

        End If

    End Function

    ''' <summary>
    ''' Stores the path in the MapWorks dictionary under TIN[name]LNK, name being the file name
    ''' without extension, as the pair TINLNK1 and path that LoadTin's LNK branch reads. Nothing is
    ''' written to the file, and the result is True.
    ''' </summary>
    Public Function SaveLink(FilNam As String) As Boolean

        Dim CurBuf As New ResultBuffer

        CurBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "TINLNK1"))
        CurBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, FilNam))

        Dim CurNam As String : CurNam = Path.GetFileNameWithoutExtension(FilNam)
        Dim TinLnk As String : TinLnk = "TIN[" & CurNam & "]LNK"
        SupExtDatabase.XRecordSet(SupExtDatabase.ActDbs, "MapWorks", TinLnk, CurBuf) : CurBuf.Dispose()

        SaveLink = True

    End Function

    ''' <summary>
    ''' Embeds the whole surface in one Xrecord named TIN[name]EMB in the MapWorks dictionary, in
    ''' the slot layout LoadTin reads back. A valid SurNam renames the surface first; an invalid
    ''' surface or empty name returns False without writing.
    ''' </summary>
    Public Function SaveTin(Optional SurNam As String = "") As Boolean

        SaveTin = False
        If GenStrings.IsValid(SurNam) Then _CurNam = SurNam
        If _ValSur = True And GenStrings.IsValid(_CurNam) = True Then

            Dim SavStrTim As Date = Now
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Saving TIN in Drawing ... ", False) : GenSystem.DoEvents()

            ' 10000 is only an initial capacity; the list grows as needed.
            Dim TinDat As New List(Of TypedValue)(10000)

            'TINHDR1
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "TINHDR1"))

            ' The yyyyMMddHHmmss text is what LoadTin turns back into a date with
            ' GenStrings.ToDate; this first slot holds the save time, the later one the build
            ' date.
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, Now.ToString("yyyyMMddHHmmss")))
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, _DesStr.Trim))
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, _PrjCod))
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, _DatTim.ToString("yyyyMMddHHmmss")))

            TinDat.Add(New TypedValue(DxfCode.ExtendedDataReal, _ExtBox.MinPoint.X))
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataReal, _ExtBox.MinPoint.Y))
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataReal, _ExtBox.MinPoint.Z))
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataReal, _ExtBox.MaxPoint.X))
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataReal, _ExtBox.MaxPoint.Y))
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataReal, _ExtBox.MaxPoint.Z))

            TinDat.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "TINTRI1"))
            ' Counts are taken from the lists, not from the cached _TriCnt and _PntCnt.
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataInteger32, _TriLst.Count))
            For Each CurTra As TinTriangle In _TriLst
                TinDat.Add(New TypedValue(DxfCode.ExtendedDataInteger32, CurTra.Id1))
                TinDat.Add(New TypedValue(DxfCode.ExtendedDataInteger32, CurTra.Id2))
                TinDat.Add(New TypedValue(DxfCode.ExtendedDataInteger32, CurTra.Id3))
            Next

            TinDat.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "TINPTS1"))
            TinDat.Add(New TypedValue(DxfCode.ExtendedDataInteger32, _PntLst.Count))
            For Each SurPnt As Point3d In _PntLst
                TinDat.Add(New TypedValue(DxfCode.ExtendedDataReal, SurPnt.X))
                TinDat.Add(New TypedValue(DxfCode.ExtendedDataReal, SurPnt.Y))
                TinDat.Add(New TypedValue(DxfCode.ExtendedDataReal, SurPnt.Z))
            Next

            Dim TinXrc As String : TinXrc = "TIN[" & _CurNam & "]EMB"
            SupExtDatabase.XRecordSet(SupExtDatabase.ActDbs, "MapWorks", TinXrc, New ResultBuffer(TinDat.ToArray))

            Dim StoTim As String : StoTim = Now.Subtract(SavStrTim).TotalSeconds.ToString("0.000")
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Saving TIN in Drawing ... " & StoTim & " Seconds.", True)

            Return True

        End If

    End Function

    ''' <summary>
    ''' Rebuilds the edge cache: each side is stored with the smaller index first, so copies from
    ''' neighbouring triangles become identical, and after sorting a run longer than one marks an
    ''' interior edge. Example: triangles (0,1,2) and (0,2,3) give 0-1, 0-2, 0-2, 0-3, 1-2, 2-3, so
    ''' only 0-2 is interior. With _BndMax set, sides longer than it are left out entirely.
    ''' </summary>
    Public Sub SetEdges()

        Dim CurEdg As TinEdge
        CurEdg = New TinEdge
        CurEdg.Int = True
        Dim TinEdg As New List(Of TinEdge)

        Dim BegOne As Integer, EndOne As Integer
        Dim BegTwo As Integer, EndTwo As Integer
        Dim BegTre As Integer, EndTre As Integer

        If _BndMax < Double.MaxValue Then
            For Each i In _TriLst
                BegOne = CType(i.Id1, Integer)
                EndOne = CType(i.Id2, Integer)
                If BegOne > EndOne Then GenSystem.SwapWith(Of Integer)(BegOne, EndOne)
                BegTwo = CType(i.Id2, Integer)
                EndTwo = CType(i.Id3, Integer)
                If BegTwo > EndTwo Then GenSystem.SwapWith(Of Integer)(BegTwo, EndTwo)
                BegTre = CType(i.Id3, Integer)
                EndTre = CType(i.Id1, Integer)
                If BegTre > EndTre Then GenSystem.SwapWith(Of Integer)(BegTre, EndTre)
                ' The comparison with _BndMax is inclusive, so a side exactly _BndMax long is
                ' kept.
                If ExtMath.Distance(_PntLst(BegOne), _PntLst(EndOne), False) <= _BndMax Then
                    CurEdg.Id1 = BegOne : CurEdg.Id2 = EndOne
                    TinEdg.Add(CurEdg)
                End If
                If ExtMath.Distance(_PntLst(BegTwo), _PntLst(EndTwo), False) <= _BndMax Then
                    CurEdg.Id1 = BegTwo : CurEdg.Id2 = EndTwo
                    TinEdg.Add(CurEdg)
                End If
                If ExtMath.Distance(_PntLst(BegTre), _PntLst(EndTre), False) <= _BndMax Then
                    CurEdg.Id1 = BegTre : CurEdg.Id2 = EndTre
                    TinEdg.Add(CurEdg)
                End If
            Next
        Else
            For Each i In _TriLst
                BegOne = CType(i.Id1, Integer)
                EndOne = CType(i.Id2, Integer)
                If BegOne > EndOne Then
                    GenSystem.SwapWith(Of Integer)(BegOne, EndOne)
                End If
                BegTwo = CType(i.Id2, Integer)
                EndTwo = CType(i.Id3, Integer)
                If BegTwo > EndTwo Then
                    GenSystem.SwapWith(Of Integer)(BegTwo, EndTwo)
                End If
                BegTre = CType(i.Id3, Integer)
                EndTre = CType(i.Id1, Integer)
                If BegTre > EndTre Then
                    GenSystem.SwapWith(Of Integer)(BegTre, EndTre)
                End If
                CurEdg.Id1 = BegOne : CurEdg.Id2 = EndOne : TinEdg.Add(CurEdg)
                CurEdg.Id1 = BegTwo : CurEdg.Id2 = EndTwo : TinEdg.Add(CurEdg)
                CurEdg.Id1 = BegTre : CurEdg.Id2 = EndTre : TinEdg.Add(CurEdg)
            Next
        End If

        ' Sorting with EdgeComp places identical edges next to each other, which the run count
        ' below relies on.
        TinEdg.Sort(AddressOf EdgeComp)

        _EdgLst.Clear()
        If TinEdg.Count = 0 Then Exit Sub
        Dim iCnt As Short = 0
        ' The first edge seeds the run, so an empty list leaves no edges above.
        Dim CurPrt As TinEdge = TinEdg(0)
        For Each CurEdg In TinEdg
            ' Counts copies of the current edge; when a different edge starts, the finished run is
            ' stored with Int set when it had more than one copy.
            If CurEdg.Id1 = CurPrt.Id1 And CurEdg.Id2 = CurPrt.Id2 Then
                iCnt += 1
            Else
                CurPrt.Int = IIf(iCnt > 1, True, False)
                _EdgLst.Add(CurPrt)
                CurPrt = CurEdg
                iCnt = 1
            End If
        Next
        ' The last run has no following edge to trigger its store, so it is added here.
        CurPrt.Int = IIf(iCnt > 1, True, False)
        _EdgLst.Add(CurPrt)

    End Sub

    '''<summary>Sets the TIN Points</summary>
    Public Sub SetPoints(TinPts As List(Of Point3d))

        ' Copies the given points and recomputes the extents; triangles are left as they are, so
        ' Build is expected next.
        _PntLst.Clear()
        _PntLst.AddRange(TinPts.ToArray)
        _ExtBox = SupExtPoint3d.Extents(_PntLst)

    End Sub

    Public Sub SetTriangleIds(TriLst As List(Of TinTriangle))

        ' Copies the given triangles; counts and the edge cache are not refreshed.
        _TriLst.Clear()
        _TriLst.AddRange(TriLst.ToArray)

    End Sub

    Public Sub SetTriangles(TriLst As List(Of Triangle))

        ' Rebuilds both lists from standalone triangles: CheckAdd adds each corner to the shared
        ' point list, and IndexOf then finds the position of a point equal to that corner.
        _TriLst.Clear() : _PntLst.Clear()
        Dim NewTri As New TinTriangle
        For Each CurTri In TriLst
            SupExtPoint3d.CheckAdd(_PntLst, CurTri.PointA)
            SupExtPoint3d.CheckAdd(_PntLst, CurTri.PointB)
            SupExtPoint3d.CheckAdd(_PntLst, CurTri.PointC)
            NewTri.Id1 = _PntLst.IndexOf(CurTri.PointA)
            NewTri.Id2 = _PntLst.IndexOf(CurTri.PointB)
            NewTri.Id3 = _PntLst.IndexOf(CurTri.PointC)
            _TriLst.Add(NewTri)
        Next

        _ExtBox = SupExtPoint3d.Extents(_PntLst)
        _PntCnt = _PntLst.Count
        _TriCnt = _TriLst.Count
        _ValSur = True

    End Sub

    Public Sub ShowPrompt(ShoPmt As Boolean)

        _PmtStr = ShoPmt

    End Sub

    Public Function StatDict(ExtPrm As Boolean) As Dictionary(Of String, String)

        ' Basic entries are always present; counts come from the cached _PntCnt and _TriCnt, so
        ' they reflect the last method that set them.
        StatDict = New Dictionary(Of String, String)

        StatDict.Add("SurfaceName", _CurNam)
        StatDict.Add("SurfaceType", "TinSurface")
        StatDict.Add("Description", _DesStr.ToString)

        StatDict.Add("RevisionNumber", _RevNum.ToString)
        StatDict.Add("RevisionDate", _DatTim.ToString("F"))
        StatDict.Add("MinNorthing", _ExtBox.MinPoint.Y.ToString("F2"))
        StatDict.Add("MinEasting", _ExtBox.MinPoint.X.ToString("F2"))
        StatDict.Add("MaxNorthing", _ExtBox.MaxPoint.Y.ToString("F2"))
        StatDict.Add("MaxEasting", _ExtBox.MaxPoint.X.ToString("F2"))
        StatDict.Add("MinElevation", _ExtBox.MinPoint.Z.ToString("F2"))
        StatDict.Add("MaxElevation", _ExtBox.MaxPoint.Z.ToString("F2"))
        StatDict.Add("NumberOfPoints", _PntCnt.ToString)
        StatDict.Add("NumberOfTriangles", _TriCnt.ToString)

        ' Extended statistics from TriangleList.Statistics are added only when asked for and the
        ' surface is valid; a key already present would make Dictionary.Add throw.
        If ExtPrm = True And _ValSur = True Then
            Dim TriLst As New List(Of Triangle)
            For Each CurTri As TinTriangle In _TriLst
                Dim TriPntA As Point3d = _PntLst(CurTri.Id1)
                Dim TriPntB As Point3d = _PntLst(CurTri.Id2)
                Dim TriPntC As Point3d = _PntLst(CurTri.Id3)
                Dim TriCurGra As New Triangle(TriPntA, TriPntB, TriPntC, 0)
                TriLst.Add(New Triangle(TriPntA, TriPntB, TriPntC, 0))
            Next
            Dim StcDic As Dictionary(Of String, String)
            StcDic = TriangleList.Statistics(TriLst)
            For Each CurCol As KeyValuePair(Of String, String) In StcDic
                StatDict.Add(CurCol.Key, CurCol.Value)
            Next 'CurCol
        End If 'If

        StatDict.Add("CoordSystem", _PrjCod)
        StatDict.Add("LinkedFile", _LnkFil)

    End Function

    ''' <summary>
    ''' MinLen 0 returns every triangle; otherwise a triangle is kept when any side exceeds MinLen.
    ''' Example: MinLen 1.2 keeps sides 1, 1, 1.4 and drops sides 1, 1, 1.
    ''' </summary>
    Public Function Triangles(Optional MinLen As Double = 0) As List(Of Triangle)

        Dim TriLst As New List(Of Triangle)

        If MinLen = 0 Then
            For Each CurTri As TinTriangle In _TriLst
                Dim TriOne As Point3d = _PntLst(CurTri.Id1)
                Dim TriTwo As Point3d = _PntLst(CurTri.Id2)
                Dim TriTre As Point3d = _PntLst(CurTri.Id3)
                TriLst.Add(New Triangle(TriOne, TriTwo, TriTre, 0))
            Next
        Else
            For Each CurTri As TinTriangle In _TriLst
                Dim TriOne As Point3d = _PntLst(CurTri.Id1)
                Dim TriTwo As Point3d = _PntLst(CurTri.Id2)
                Dim TriTre As Point3d = _PntLst(CurTri.Id3)
                Dim TriSeg As Double, SegDis As Double, SegDif As Double
                TriSeg = ExtMath.Distance(TriOne, TriTwo, False)
                SegDis = ExtMath.Distance(TriTwo, TriTre, False)
                SegDif = ExtMath.Distance(TriTre, TriOne, False)
                If TriSeg > MinLen OrElse SegDis > MinLen OrElse SegDif > MinLen Then
                    TriLst.Add(New Triangle(TriOne, TriTwo, TriTre, 0))
                End If
            Next
        End If

        Return TriLst

    End Function

    ''' <summary>
    ''' Compares CmpTin with this surface over CmpTin's triangles: each is paired with a triangle at
    ''' the same plan corners but with this surface's elevations there, and both lists go to
    ''' TriangleList.Volumes. A triangle with any corner where ElevationAt gives -9999 is replaced
    ''' in both lists by the same flat triangle at Z 0, so it adds the same shape to each side.
    ''' Parts of this surface outside CmpTin's triangles are not visited.
    ''' </summary>
    Public Function Volume(CmpTin As TinSurface) As Triangulation.VolResults

        Dim ComPntOne As Point3d : Dim ComPntTwo As Point3d : Dim ComPntTre As Point3d
        Dim AvgElvOne As Double : Dim AvgElvTwo As Double : Dim AvgElvTre As Double
        Dim TinLstOne As New List(Of Triangle)
        Dim TinLstTwo As New List(Of Triangle)

        Dim CmpPnt As List(Of Point3d)
        CmpPnt = CmpTin.Points

        Dim CurTin1Pnt1 As Point3d
        Dim CurTin1Pnt2 As Point3d
        Dim CurTin1Pnt3 As Point3d
        For Each CurTriId As TinTriangle In CmpTin.GetTriangleIds

            CurTin1Pnt1 = CmpPnt(CurTriId.Id1)
            CurTin1Pnt2 = CmpPnt(CurTriId.Id2)
            CurTin1Pnt3 = CmpPnt(CurTriId.Id3)

            AvgElvOne = Me.ElevationAt(CurTin1Pnt1)
            AvgElvTwo = Me.ElevationAt(CurTin1Pnt2)
            AvgElvTre = Me.ElevationAt(CurTin1Pnt3)

            ' Real elevations at or below -9999 are treated like points outside the surface.
            If AvgElvOne > -9999 AndAlso AvgElvTwo > -9999 AndAlso AvgElvTre > -9999 Then

                TinLstTwo.Add(New Triangle(CurTin1Pnt1, CurTin1Pnt2, CurTin1Pnt3, 0))

                ComPntOne = New Point3d(CurTin1Pnt1.X, CurTin1Pnt1.Y, AvgElvOne)
                ComPntTwo = New Point3d(CurTin1Pnt2.X, CurTin1Pnt2.Y, AvgElvTwo)
                ComPntTre = New Point3d(CurTin1Pnt3.X, CurTin1Pnt3.Y, AvgElvTre)

                TinLstOne.Add(New Triangle(ComPntOne, ComPntTwo, ComPntTre, 0))

            Else 'If a point falls outside this surface, add a flat triangle
                Dim TriLev As New Triangle(SupExtPoint3d.Flattened(CurTin1Pnt1, 0), SupExtPoint3d.Flattened(CurTin1Pnt2, 0), SupExtPoint3d.Flattened(CurTin1Pnt3, 0), 0)
                TinLstOne.Add(TriLev)
                TinLstTwo.Add(TriLev)
            End If
        Next

        Return TriangleList.Volumes(TinLstOne, TinLstTwo)

    End Function

    ''' <summary>
    ''' Orders edges by first index, then second, so equal pairs compare 0 and end up adjacent after
    ''' sorting.
    ''' </summary>
    Private Function EdgeComp(EdgOne As TinEdge, EdgTwo As TinEdge) As Integer

        If EdgOne.Id1 < EdgTwo.Id1 Then
            EdgeComp = -1
        ElseIf EdgOne.Id1 > EdgTwo.Id1 Then
            EdgeComp = 1
        Else
            If EdgOne.Id2 < EdgTwo.Id2 Then
                EdgeComp = -1
            ElseIf EdgOne.Id2 > EdgTwo.Id2 Then
                EdgeComp = 1
            Else
                EdgeComp = 0
            End If
        End If

    End Function

    ''' <summary>Applies the basic Header information to the Surface.</summary>
    ''' <param name="UseHed">Contains basic Tin Header information.</param>
    Private Sub GetHeader(UseHed As OldHeader)

        ' The extents box starts collapsed on the header's minimum corner and grows with AddPoint
        ' to take in the maximum corner.
        _DesStr = UseHed.DesStr
        _PrjCod = UseHed.PrjCod.ToString
        _DatTim = UseHed.DatTim
        _ExtBox = New Extents3d(New Point3d(UseHed.EasMin, UseHed.NorMin, UseHed.ElvMin), New Point3d(UseHed.EasMin, UseHed.NorMin, UseHed.ElvMin))
        _ExtBox.AddPoint(New Point3d(UseHed.EasMax, UseHed.NorMax, UseHed.ElvMax))

    End Sub

    ''' <summary>Fills the header data from the Surface.</summary>
    ''' <param name="UseHed">Receives basic Tin Header information.</param>
    Private Sub SetHeader(ByRef UseHed As OldHeader)

        ' Fixed creator, title and version 1 come first, then the surface's values; the project
        ' code is converted to an integer, and the edge count is whatever the cache holds, zero if
        ' SetEdges has not run.
        UseHed.CreNam = ""
        UseHed.HdrStr = "MapWorks Surface Tin"
        UseHed.HdrVer = 1

        UseHed.DesStr = _DesStr

        UseHed.PrjCod = GenStrings.ToInteger(_PrjCod)
        UseHed.DatTim = _DatTim

        UseHed.EasMin = _ExtBox.MinPoint.X
        UseHed.NorMin = _ExtBox.MinPoint.Y
        UseHed.ElvMin = _ExtBox.MinPoint.Z
        UseHed.EasMax = _ExtBox.MaxPoint.X
        UseHed.NorMax = _ExtBox.MaxPoint.Y
        UseHed.ElvMax = _ExtBox.MaxPoint.Z

        UseHed.NumEdg = _EdgLst.Count
        UseHed.NumPts = _PntLst.Count
        UseHed.NumTri = _TriLst.Count

    End Sub

End Class
