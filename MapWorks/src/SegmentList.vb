Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports System.Runtime.CompilerServices

''' <summary>
''' Operations on lists of segments: finding, adding without repeats, splitting at and trimming to
''' boundaries, joining into point chains and polylines, and testing for crossings. Ends match in
''' plan within JoinTol.
''' </summary>
Public Module SegmentList

    Private Const JoinTol As Double = 0.000001

    Private Function SameEnd(PntOne As Point3d, PntTwo As Point3d) As Boolean
        Return ExtMath.PntEqual(PntOne, PntTwo, False, JoinTol)
    End Function

    ''' <summary>
    ''' True when a segment runs between BegPnt and EndPnt, in either direction.
    ''' </summary>
    Public Function Contains(SegLst As List(Of Segment), BegPnt As Point3d, EndPnt As Point3d) As Boolean
        For Each ChkSeg As Segment In SegLst
            If (SameEnd(ChkSeg.BegPnt, BegPnt) AndAlso SameEnd(ChkSeg.EndPnt, EndPnt)) OrElse
               (SameEnd(ChkSeg.BegPnt, EndPnt) AndAlso SameEnd(ChkSeg.EndPnt, BegPnt)) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Adds NewSeg unless it has no length or the list already holds a segment with the same ends.
    ''' </summary>
    <Extension()>
    Public Sub CheckAdd(SegLst As List(Of Segment), NewSeg As Segment)
        If SameEnd(NewSeg.BegPnt, NewSeg.EndPnt) Then Exit Sub
        If Not Contains(SegLst, NewSeg.BegPnt, NewSeg.EndPnt) Then SegLst.Add(NewSeg)
    End Sub

    ''' <summary>
    ''' Splits every straight segment where it crosses an edge of the boundary BndPts; the new
    ''' points take the segment's elevation at that place, and the pieces keep its tag.
    ''' </summary>
    Public Sub BreakCrossing(SegLst As List(Of Segment), BndPts As List(Of Point3d))
        If BndPts Is Nothing OrElse BndPts.Count < 2 Then Exit Sub
        Dim BndLst As New List(Of Point3d)(BndPts)
        If Not SameEnd(BndLst(0), BndLst(BndLst.Count - 1)) Then BndLst.Add(BndLst(0))
        Dim OutLst As New List(Of Segment)
        For Each CurSeg As Segment In SegLst
            Dim CutPar As New List(Of Double)
            If CurSeg.BulFac = 0 Then
                For Idx As Integer = 0 To BndLst.Count - 2
                    Dim IntPnt As Point3d
                    If ExtMath.PntIntDirDir(CurSeg.BegPnt, CurSeg.EndPnt, BndLst(Idx), BndLst(Idx + 1), IntPnt) = 1 Then
                        CutPar.Add(ExtMath.Distance(CurSeg.BegPnt, IntPnt, False) / CurSeg.Length2D)
                    End If
                Next
            End If
            If CutPar.Count = 0 Then
                OutLst.Add(CurSeg)
            Else
                CutPar.Sort()
                CutPar.Add(1.0)
                Dim PrvPnt As Point3d = CurSeg.BegPnt
                For Each ParVal As Double In CutPar
                    Dim NxtPnt As Point3d = CurSeg.BegPnt + (CurSeg.EndPnt - CurSeg.BegPnt) * ParVal
                    If Not SameEnd(PrvPnt, NxtPnt) Then
                        Dim NewSeg As New Segment(PrvPnt, NxtPnt)
                        NewSeg.TagDbl = CurSeg.TagDbl
                        OutLst.Add(NewSeg)
                    End If
                    PrvPnt = NxtPnt
                Next
            End If
        Next
        SegLst.Clear()
        SegLst.AddRange(OutLst)
    End Sub

    ''' <summary>
    ''' Drops the segments whose midpoint lies outside a boundary of type 1 (outer) or inside one of
    ''' type 2 (hole). Other types are ignored.
    ''' </summary>
    Public Sub CleanupBounds(SegLst As List(Of Segment), BndCol As List(Of KeyValuePair(Of Integer, List(Of Point3d))))
        For Each BndPar As KeyValuePair(Of Integer, List(Of Point3d)) In BndCol
            If BndPar.Value Is Nothing OrElse BndPar.Value.Count < 3 Then Continue For
            Dim BndExt As Extents3d = SupExtPoint3d.Extents(BndPar.Value)
            For Idx As Integer = SegLst.Count - 1 To 0 Step -1
                Dim Inside As Boolean = ExtMath.PntInPoly(SegLst(Idx).MidPnt, BndExt, BndPar.Value, True)
                If (BndPar.Key = 1 AndAlso Not Inside) OrElse (BndPar.Key = 2 AndAlso Inside) Then SegLst.RemoveAt(Idx)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Joins segments that share ends into chains of points, each as long as the segments allow; a
    ''' closed chain ends on its first point. The list itself is left unchanged.
    ''' </summary>
    Public Function JoinVectors(SegLst As List(Of Segment)) As List(Of List(Of Point3d))
        Dim VecLst As New List(Of List(Of Point3d))
        Dim RemLst As New List(Of Segment)(SegLst)
        Do While RemLst.Count > 0
            Dim Chain As New List(Of Point3d) From {RemLst(0).BegPnt, RemLst(0).EndPnt}
            RemLst.RemoveAt(0)
            Dim Grown As Boolean = True
            Do While Grown AndAlso Not (Chain.Count > 2 AndAlso SameEnd(Chain(0), Chain(Chain.Count - 1)))
                Grown = False
                For Idx As Integer = 0 To RemLst.Count - 1
                    Dim CurSeg As Segment = RemLst(Idx)
                    Dim LstPnt As Point3d = Chain(Chain.Count - 1)
                    Dim FstPnt As Point3d = Chain(0)
                    If SameEnd(CurSeg.BegPnt, LstPnt) Then
                        Chain.Add(CurSeg.EndPnt)
                    ElseIf SameEnd(CurSeg.EndPnt, LstPnt) Then
                        Chain.Add(CurSeg.BegPnt)
                    ElseIf SameEnd(CurSeg.EndPnt, FstPnt) Then
                        Chain.Insert(0, CurSeg.BegPnt)
                    ElseIf SameEnd(CurSeg.BegPnt, FstPnt) Then
                        Chain.Insert(0, CurSeg.EndPnt)
                    Else
                        Continue For
                    End If
                    RemLst.RemoveAt(Idx)
                    Grown = True
                    Exit For
                Next
            Loop
            VecLst.Add(Chain)
        Loop
        Return VecLst
    End Function

    ''' <summary>
    ''' A polyline through the segments in list order, each vertex carrying its segment's bulge;
    ''' closed when the last segment ends where the first begins.
    ''' </summary>
    Public Function ToPolyline(SegLst As List(Of Segment)) As Polyline
        Dim NewPly As New Polyline
        Dim VtxIdx As Integer = 0
        For Each CurSeg As Segment In SegLst
            NewPly.AddVertexAt(VtxIdx, New Point2d(CurSeg.BegPnt.X, CurSeg.BegPnt.Y), CurSeg.BulFac, 0, 0)
            VtxIdx += 1
        Next
        If SegLst.Count > 0 Then
            Dim LstSeg As Segment = SegLst(SegLst.Count - 1)
            If SegLst.Count > 1 AndAlso SameEnd(LstSeg.EndPnt, SegLst(0).BegPnt) Then
                NewPly.Closed = True
            Else
                NewPly.AddVertexAt(VtxIdx, New Point2d(LstSeg.EndPnt.X, LstSeg.EndPnt.Y), 0, 0, 0)
            End If
        End If
        Return NewPly
    End Function

    ''' <summary>
    ''' True when any two segments of the list cross each other.
    ''' </summary>
    Public Function HasIntersects(SegLst As List(Of Segment)) As Boolean
        For Idx As Integer = 0 To SegLst.Count - 2
            For Jdx As Integer = Idx + 1 To SegLst.Count - 1
                If SegLst(Idx).Intersects(SegLst(Jdx)) Then Return True
            Next
        Next
        Return False
    End Function

End Module
