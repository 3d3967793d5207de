' Designs a graded pad from a closed outline and measures its earthwork. It fans slope vectors out
' from the outline's corners and edges, then tilts each up or down and cuts it against a named
' surface to find where it meets the ground. It then measures cut and fill between the
' pad-plus-slopes and that surface. Callers run Initialize or MovePadBase, then BuildVectors,
' ProjectVectors and BuildBoundary in that order, and CalcVolumes last. All stages share the
' outline in PadPts and the vector lists, and Initialize and MovePadBase empty those lists, so the
' chain must be rerun after either.
Imports MapWorks
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Namespace Global.MapWorks
Public Class PadBuilder
    ''' <summary>
    ''' Angular spacing for corner fans, in the units ExtMath azimuths use; BuildVectors rounds the
    ''' count so the actual step divides the corner angle evenly.
    ''' </summary>
    Public AngSpc As Double = 10.0
    ''' <summary>
    ''' CutFac and FilFac set how far ProjectVectors raises (cut) or lowers (fill) a vector tip, as
    ''' a multiple of VecLen.
    ''' </summary>
    Public CutFac As Double = 1.0
    Public FilFac As Double = 1.0
    ''' <summary>
    ''' Target spacing of perpendicular vectors along each edge; rounded so the edge divides evenly.
    ''' </summary>
    Public LinSpc As Double = 5.0
    Public SurNam As String = ""
    ''' <summary>
    ''' Length of every generated vector and the base for the cut/fill tip shift.
    ''' </summary>
    Public VecLen As Double = 50.0
    ''' <summary>
    ''' OrgLst holds vectors as BuildVectors made them; PrjLst holds them after ProjectVectors has
    ''' moved their tips to the surface.
    ''' </summary>
    Private OrgLst As New List(Of Segment)
    Private PrjLst As New List(Of Segment)
    ''' <summary>
    ''' Tips of the projected vectors in PrjLst order, marking where the slopes meet the ground.
    ''' </summary>
    Private BndPts As New List(Of Point3d)
    Private PadPts As New List(Of Point3d)
    ''' <summary>
    ''' Ground triangles (surface elevations) paired with finish triangles (pad top and slopes) for
    ''' TriangleList.Volumes.
    ''' </summary>
    Private GrdLst As New List(Of Triangle)
    Private FinLst As New List(Of Triangle)
    Public Sub New()
        MyBase.New
    End Sub
    Public Sub BuildBoundary()
        BndPts.Clear()
        For Each PrjSeg As Segment In PrjLst
            BndPts.Add(PrjSeg.EndPnt)
        Next
    End Sub
    Public Sub BuildVectors()
        For I As Integer = 0 To PadPts.Count - 1
            Dim PncTmp As Point3d = PadPts(I)
            ' Neighbours wrap around, so vertex 0 pairs with the last vertex and the outline is
            ' treated as a closed ring.
            Dim IdxPrv As Integer = IIf(I = 0, PadPts.Count - 1, I - 1)
            Dim PncPrv As Point3d = PadPts(IdxPrv)
            Dim IdxNxt As Integer = IIf(I < PadPts.Count - 1, I + 1, 0)
            Dim PncNxt As Point3d = PadPts(IdxNxt)
            Dim AziPrv As Double = ExtMath.Azimuth(PncTmp, PncPrv)
            Dim AziNxt As Double = ExtMath.Azimuth(PncTmp, PncNxt)
            ' AziBeg is perpendicular to the incoming edge and AziEnd to the outgoing one; the
            ' previous edge's last perpendicular starts here along AziBeg and this edge's first
            ' one along AziEnd, which is why the fan loop leaves out both ends.
            Dim AziBeg As Double = AziPrv + 90.0
            Dim AziEnd As Double = AziNxt + 270.0
            Dim PncBeg As Point3d = ExtMath.PntPolar(PncTmp, AziBeg, VecLen, Double.MinValue)
            Dim PncEnd As Point3d = ExtMath.PntPolar(PncTmp, AziEnd, VecLen, Double.MinValue)
            Dim AzmDif As Double = ExtMath.Angle3P(PncTmp, PncBeg, PncEnd, True)
            ' Integer conversion rounds, then AngStp re-divides: AzmDif 90 with AngSpc 10 gives 9
            ' steps of 10, and the loop yields fan vectors at AziBeg+10 through +80, eight in all.
            Dim VecQty As Integer = AzmDif / AngSpc
            Dim AngStp As Double = AzmDif / VecQty
            Dim VecLst As New List(Of Segment)
            For J As Double = AziBeg + AngStp To AziBeg + AzmDif - (AngStp * 0.5) Step AngStp
                Dim ScnPnt As Point3d = ExtMath.PntPolar(PncTmp, J, VecLen, Double.MinValue)
                Dim ScnSeg As New Segment
                ScnSeg.BegPnt = PncTmp
                ScnSeg.EndPnt = ScnPnt
                VecLst.Add(ScnSeg)
            Next
            ' If any fan tip lies inside the outline, the corner is treated as turning inward and
            ' its fan is dropped, leaving only the edge perpendiculars there.
            Dim BegOut As Boolean = False
            For Each VecSeg As Segment In VecLst
                If PadPts.Encloses(VecSeg.EndPnt) Then
                    BegOut = True
                    Exit For
                End If
            Next
            If Not BegOut Then
                For Each VecSeg As Segment In VecLst
                    OrgLst.Add(VecSeg)
                Next
            End If
            Dim VecOfs As Double = 0.0
            Dim PadDis As Double = ExtMath.Distance(PncTmp, PncNxt, False)
            ' Example: edge length 23 with LinSpc 5 gives CInt(4.6)=5 intervals of 4.6, and the
            ' inclusive loop places 6 vectors at offsets 0 through 23, so both edge ends get one.
            Dim VecQty2 As Integer = PadDis / LinSpc
            Dim LinSp2 As Double = PadDis / VecQty2
            For J As Integer = 0 To VecQty2
                Dim VecTmp As New Segment
                VecTmp.BegPnt = ExtMath.PntPolar(PncTmp, AziNxt, VecOfs, Double.MinValue)
                VecTmp.EndPnt = ExtMath.PntPolar(VecTmp.BegPnt, AziNxt + 270.0, VecLen, Double.MinValue)
                OrgLst.Add(VecTmp)
                VecOfs += LinSp2
            Next
        Next
        Dim Vec0 As New Segment
        Dim OutLst As New List(Of Segment)
        Dim ChpDic As New Dictionary(Of Integer, Segment)
        ' A start point shared by exactly two vectors (VecCnt counts itself) is a fanless corner
        ' where two edge perpendiculars meet. The first of the pair is replaced by one vector to
        ' the midpoint of both tips, and the other is queued for removal. Fan corners share a
        ' start among more vectors and are left alone.
        For I As Integer = 0 To OrgLst.Count - 1
            Dim VecCnt As Integer = 1
            Dim VecPrj As Segment = OrgLst(I)
            For Each VecOrg As Segment In OrgLst
                If Not VecPrj.Equals(VecOrg) Then
                    Dim PntTmp As Point3d = VecOrg.BegPnt
                    If PntTmp.Equals(VecPrj.BegPnt) Then
                        Vec0 = VecOrg
                        VecCnt += 1
                    End If
                End If
            Next
            If VecCnt = 2 AndAlso Not OutLst.Contains(VecPrj) Then
                Dim PntHlf As Point3d = SupExtPoint3d.HalfWayTo(VecPrj.EndPnt, Vec0.EndPnt)
                Dim VecHlf As New Segment(VecPrj.BegPnt, PntHlf)
                ChpDic.Add(I, VecHlf)
                OutLst.Add(Vec0)
            End If
        Next
        ' Replacements are applied by index before any removal, since removing first would shift
        ' the indices stored in ChpDic.
        For Each KvpTmp As KeyValuePair(Of Integer, Segment) In ChpDic
            OrgLst(KvpTmp.Key) = KvpTmp.Value
        Next
        For Each VecSeg As Segment In OutLst
            OrgLst.Remove(VecSeg)
        Next
    End Sub
    ''' <summary>
    ''' Returns an empty dictionary when any projected vectors cross, since slope triangles built
    ''' from them would overlap. Otherwise it returns seven results formatted to one decimal.
    ''' </summary>
    Public Function CalcVolumes() As Dictionary(Of String, String)
        Dim RetDic As New Dictionary(Of String, String)
        Dim VecSgs As New List(Of Segment)(GetVectors())
        If SegmentList.HasIntersects(VecSgs) Then Return RetDic
        Using Acctn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Each vector start takes the pad outline's elevation at that point, so the base
            ' triangulation lies on the pad.
            Dim PadLin As Curve = TryCast(PadPts.ToPolyline, Curve)
            Dim BasPnts As New List(Of Point3d)
            For Each VecSeg As Segment In VecSgs
                Dim PncRam As Point3d = VecSeg.BegPnt
                PncRam.SetElevAbsolute(PadLin.ElevationAtPoint(PncRam))
                BasPnts.CheckAdd(PncRam)
            Next
            GrdLst.Clear()
            ' FinLst becomes the triangulated pad top; each clone in GrdLst keeps X and Y but
            ' takes surface elevations, giving a ground triangle under each finish triangle.
            FinLst = Triangulation.Triangulate(BasPnts, True)
            '
            For Each Trig As Triangle In FinLst
                Dim GrdTri As Triangle = Trig.Clone
                GrdTri.ElevationA = Surfaces.ElevAtPoint(Trig.PointA, SurNam)
                GrdTri.ElevationB = Surfaces.ElevAtPoint(Trig.PointB, SurNam)
                GrdTri.ElevationC = Surfaces.ElevAtPoint(Trig.PointC, SurNam)
                GrdLst.Add(GrdTri)
            Next
            '
            Dim SegRam As Segment
            ' Appending the first vector closes the ring so the last pair also forms a slope
            ' strip. Consecutive vectors from one start (a fan) make one triangle; vectors from
            ' different starts make a quad split in two. Only start-point elevations of ground
            ' copies are reset from the surface, and tips keep their projected elevations.
            VecSgs.Add(VecSgs(0))
            SegRam = VecSgs(0)
            For J As Integer = 1 To VecSgs.Count - 1
                Dim SegTmp As Segment = VecSgs(J)
                If SegTmp.BegPnt.IsEqualTo(SegRam.BegPnt) Then
                    Dim FinTri As New Triangle(SegTmp.BegPnt, SegTmp.EndPnt, SegRam.EndPnt, 0)
                    FinLst.Add(FinTri)
                    Dim GrdTri As Triangle = FinTri.Clone
                    GrdTri.ElevationA = Surfaces.ElevAtPoint(FinTri.PointA, SurNam)
                    GrdLst.Add(GrdTri)
                Else
                    Dim FinTriA As New Triangle(SegRam.BegPnt, SegRam.EndPnt, SegTmp.EndPnt, 0)
                    Dim GrdTriA As Triangle = FinTriA.Clone
                    GrdTriA.ElevationA = Surfaces.ElevAtPoint(SegRam.BegPnt, SurNam)
                    Dim FinTriB As New Triangle(SegRam.BegPnt, SegTmp.EndPnt, SegTmp.BegPnt, 0)
                    Dim GrdTriB As Triangle = FinTriB.Clone
                    GrdTriB.ElevationA = Surfaces.ElevAtPoint(SegRam.BegPnt, SurNam)
                    GrdTriB.ElevationC = Surfaces.ElevAtPoint(SegTmp.BegPnt, SurNam)
                    FinLst.Add(FinTriA)
                    FinLst.Add(FinTriB)
                    GrdLst.Add(GrdTriA)
                    GrdLst.Add(GrdTriB)
                End If
                SegRam = SegTmp
            Next
            Dim VolRes As Triangulation.VolResults = TriangleList.Volumes(GrdLst, FinLst)
            RetDic.Add("CutVol", VolRes.CutVol.ToString("0.0"))
            RetDic.Add("FilVol", VolRes.FilVol.ToString("0.0"))
            RetDic.Add("CutAre", VolRes.CutAre.ToString("0.0"))
            RetDic.Add("FilAre", VolRes.FilAre.ToString("0.0"))
            RetDic.Add("FltAre", VolRes.FltAre.ToString("0.0"))
            RetDic.Add("PriAre", VolRes.PriAre.ToString("0.0"))
            RetDic.Add("SecAre", VolRes.SecAre.ToString("0.0"))
            Acctn.Commit()
        End Using
        Return RetDic
    End Function
    ''' <summary>
    ''' Returns a copy closed by repeating the first point; an empty BndPts makes RetPts(0) throw,
    ''' so BuildBoundary must have produced a point first.
    ''' </summary>
    Public Function GetBoundary() As List(Of Point3d)
        Dim RetPts As New List(Of Point3d)(BndPts)
        RetPts.Add(RetPts(0))
        Return RetPts
    End Function
    ''' <summary>
    ''' Returns the live list rather than a copy, so callers see later rebuilds and any change they
    ''' make alters this builder.
    ''' </summary>
    Public Function GetFinishTri() As List(Of Triangle)
        Return FinLst
    End Function
    Public Function GetGroundTri() As List(Of Triangle)
        Return GrdLst
    End Function
    Public Function GetPadBase() As List(Of Point3d)
        Dim RetPts As New List(Of Point3d)(PadPts)
        RetPts.Add(RetPts(0))
        Return RetPts
    End Function
    Public Function GetVectors() As List(Of Segment)
        Return PrjLst
    End Function
    ''' <summary>
    ''' Forces clockwise order, reversing the caller's list in place, because the perpendicular
    ''' directions in BuildVectors depend on winding.
    ''' </summary>
    Public Sub Initialize(UsePts As List(Of Point3d))
        If UsePts.Clockwise = False Then UsePts.Reverse()
        PadPts = UsePts.ClosedX(False, 0.00000001)
        OrgLst.Clear()
        PrjLst.Clear()
    End Sub
    ''' <summary>
    ''' Shifts every vertex, Z included, and drops all vectors, which no longer fit the moved
    ''' outline.
    ''' </summary>
    Public Sub MovePadBase(OfsVec As Vector3d)
        For I As Integer = 0 To PadPts.Count - 1
            PadPts(I) = New Point3d(PadPts(I).X + OfsVec.X, PadPts(I).Y + OfsVec.Y, PadPts(I).Z + OfsVec.Z)
        Next
        OrgLst.Clear()
        PrjLst.Clear()
    End Sub
    ''' <summary>
    ''' Samples the surface at each vector start, skipping readings at or below -9999. Ground above
    ''' the start means cut, so the tip rises by VecLen*CutFac (50 with defaults); otherwise it
    ''' drops by VecLen*FilFac. The surface intersection becomes the new tip, a default origin
    ''' result keeps the old tip, and every vector is kept.
    ''' </summary>
    Public Sub ProjectVectors()
        PrjLst.Clear()
        For Each OrgSeg As Segment In OrgLst
            Dim PncBeg As Point3d = OrgSeg.BegPnt
            Dim PncEnd As Point3d = OrgSeg.EndPnt
            Dim EndElv As Double = PncEnd.Z
            '
            Dim SurElv As Double = Surfaces.ElevAtPoint(OrgSeg.BegPnt, SurNam)
            If SurElv > -9999 Then
                If SurElv > OrgSeg.BegPnt.Z Then
                    EndElv += VecLen * CutFac
                Else
                    EndElv -= VecLen * FilFac
                End If
                PncEnd.SetElevAbsolute(EndElv)
                Dim InsPnt As Point3d = Surfaces.Intersection(SurNam, PncBeg, PncEnd)
                If Not InsPnt.Equals(New Point3d) Then OrgSeg.EndPnt = InsPnt
            End If
            PrjLst.Add(OrgSeg)
        Next
    End Sub
End Class
End Namespace
