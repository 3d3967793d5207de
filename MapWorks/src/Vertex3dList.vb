' Extension methods on lists of Vertex3d, where each vertex holds a Point3d and the bulge of the
' segment that starts at it, used to measure, test, copy and reshape polylines. Area and Length
' treat each bulged segment as a circular arc. Area wraps from the last vertex to the first, but
' Length and RemoveArcs don't, so a closed outline must repeat its first point for them.
' PurgeDups, RemoveArcs and ReverseSegs build a new list and rebind the caller's variable, while
' Scale and SetOrigin change the given list object.
Imports System.Runtime.CompilerServices
Imports Autodesk.AutoCAD.Geometry

Public Module Vertex3dList

    <Extension()>
    Public Function Area(VtxLst As List(Of Vertex3d)) As Double
        ' First pass sums trapezoids under the straight chords, including the wrap from last to
        ' first; e.g. the unit square (0,0),(1,0),(1,1),(0,1) gives 0+0-1+0 = -1, so 1 after
        ' Math.Abs.
        Dim Ret As Double = 0.000
        '
        For I As UInteger = 0 To VtxLst.Count - 1
            Dim NxtInd As UInteger = IIf(I < VtxLst.Count - 1, I + 1, 0)
            Ret += (VtxLst(NxtInd).Point.X - VtxLst(I).Point.X) * (VtxLst(NxtInd).Point.Y + VtxLst(I).Point.Y) * 0.5
        Next I
        Ret = Math.Abs(Ret)
        '
        Dim IsClk As Boolean = SupExtPoint3d.Clockwise(Points(VtxLst))
        '
        For I As UInteger = 0 To VtxLst.Count - 1
            Dim NxtInd As UInteger = IIf(I < VtxLst.Count - 1, I + 1, 0)
            ' A nonzero bulge converts to True, so only arc segments get a correction.
            If VtxLst(I).Bulge Then
                Using CX As New ExtCurveX("BC", VtxLst(I).Bulge, ExtMath.Distance(VtxLst(I).Point, VtxLst(NxtInd).Point, False))
                    ' A segment whose curve CrvSol reports as unsolved adds nothing.
                    If CX.CrvSol Then
                        ' A negative bulge on a clockwise outline, or a positive one on a
                        ' counter-clockwise outline, adds the arc's segment area; the other two
                        ' cases subtract it.
                        If VtxLst(I).Bulge < 0.000 Then
                            Ret += IIf(IsClk, CX.SegAre, -CX.SegAre)
                        Else
                            Ret += IIf(IsClk, -CX.SegAre, CX.SegAre)
                        End If
                    End If
                End Using
            End If
        Next I
        '
        Return Ret
    End Function

    <Extension()>
    Public Function Bulges(VtxLst As List(Of Vertex3d)) As List(Of Double)
        Dim Ret As New List(Of Double)
        '
        For Each Vtx As Vertex3d In VtxLst
            Ret.Add(Vtx.Bulge)
        Next Vtx
        '
        Return Ret
    End Function

    <Extension()>
    Public Function Clone(VtxLst As List(Of Vertex3d)) As List(Of Vertex3d)
        Dim Ret As New List(Of Vertex3d)
        '
        For Each Vtx As Vertex3d In VtxLst
            ' New Vertex3d objects are made, so later writes to Point or Bulge on the copy leave
            ' the source vertices alone, which ReverseSegs relies on.
            Ret.Add(New Vertex3d(Vtx.Point, Vtx.Bulge))
        Next Vtx
        '
        Return Ret
    End Function

    <Extension()>
    Public Function ClosesBad(VtxLst As List(Of Vertex3d)) As Boolean
        ' Unlike IsClosed, this compares with a tolerance of 1e-8 through ExtMath.PntEqual rather
        ' than exact equality.
        Return ExtMath.PntEqual(VtxLst(VtxLst.Count - 1).Point, VtxLst(0).Point, True, 0.00000001)
    End Function

    <Extension()>
    Public Function Elevations(VtxLst As List(Of Vertex3d)) As List(Of Double)
        Dim Ret As New List(Of Double)
        '
        For Each Vtx As Vertex3d In VtxLst
            Ret.Add(Vtx.Point.Z)
        Next Vtx
        '
        Return Ret
    End Function

    <Extension()>
    Public Function HasBulges(VtxLst As List(Of Vertex3d)) As Boolean
        Dim Ret As Boolean = False
        '
        For Each Vtx As Vertex3d In VtxLst
            If Vtx.Bulge <> 0.000 Then
                Ret = True : Exit For
            End If
        Next Vtx
        '
        Return Ret
    End Function

    <Extension()>
    Public Function HasDuplicates(VtxLst As List(Of Vertex3d)) As Boolean
        Dim Ret As Boolean = False
        If VtxLst.Count > 1 Then
            ' Any repeat anywhere in the list counts, not only neighbours; a list of zero or one
            ' vertex returns False.
            Dim Tmp As New Dictionary(Of Point3d, Double)
            For Each Vtx As Vertex3d In VtxLst
                If Not Tmp.ContainsKey(Vtx.Point) Then
                    Tmp.Add(Vtx.Point, Vtx.Bulge)
                Else
                    Ret = True : Exit For
                End If
            Next Vtx
        End If
        Return Ret
    End Function

    <Extension()>
    Public Function IndexOf(VtxLst As List(Of Vertex3d), FndPnt As Point3d) As Integer
        Dim Ret As Integer = -1
        ' Only X and Y are compared, both rounded to AppSupport.AppPntDec places, so Z is ignored;
        ' the first match wins, and -1 means none.
        For I As Integer = 0 To VtxLst.Count - 1
            Dim Vtx As Vertex3d = VtxLst.Item(I)
            If DotNetSupp.GenDouble.RoundTo(Vtx.Point.X, AppSupport.AppPntDec).Equals(DotNetSupp.GenDouble.RoundTo(FndPnt.X, AppSupport.AppPntDec)) AndAlso
               DotNetSupp.GenDouble.RoundTo(Vtx.Point.Y, AppSupport.AppPntDec).Equals(DotNetSupp.GenDouble.RoundTo(FndPnt.Y, AppSupport.AppPntDec)) Then
                Ret = I : Exit For
            End If
        Next I
        Return Ret
    End Function

    <Extension()>
    Public Function IsClosed(VtxLst As List(Of Vertex3d)) As Boolean
        Return If(VtxLst.Item(VtxLst.Count - 1).Point.Equals(VtxLst.Item(0).Point), True, False)
    End Function

    <Extension()>
    Public Function IsFlat(VtxLst As List(Of Vertex3d)) As Boolean
        Dim Ret As Boolean = True
        If VtxLst.Count > 1 Then
            Dim Elv As Double = VtxLst(0).Point.Z
            For Each Vtx As Vertex3d In VtxLst
                ' Any difference from the first vertex's Z, however small, makes the list not
                ' flat.
                If Math.Abs(Vtx.Point.Z - Elv) > 0.000 Then
                    Ret = False : Exit For
                End If
            Next Vtx
        End If
        Return Ret
    End Function

    <Extension()>
    Public Function Length(VtxLst As List(Of Vertex3d)) As Double
        Dim Ret As Double = 0.000
        '
        For I As UInteger = 0 To VtxLst.Count - 2
            Dim SegLen As Double = ExtMath.Distance(VtxLst(I).Point, VtxLst(I + 1).Point, False)
            '
            If VtxLst(I).Bulge = 0.000 Then
                Ret += SegLen
            Else
                ' Included angle is 4·atan(|bulge|) and radius is (chord/2)/sin(2·atan(|bulge|));
                ' e.g. bulge 1 on a chord of 2 gives angle π and radius 1, so arc length π.
                Dim SegChd As Double = ((Math.Atan(Math.Abs(VtxLst(I).Bulge))) * 4)
                Dim SegRad As Double = Math.Abs((SegLen / 2) / Math.Sin((Math.Atan(Math.Abs(VtxLst(I).Bulge)) * 2)))
                Ret += (SegChd * SegRad)
            End If
        Next I
        '
        Return Ret
    End Function

    <Extension()>
    Public Function Points(VtxLst As List(Of Vertex3d)) As List(Of Point3d)
        Dim Ret As New List(Of Point3d)
        '
        For Each Vtx As Vertex3d In VtxLst
            Ret.Add(Vtx.Point)
        Next Vtx
        '
        Return Ret
    End Function

    <Extension()>
    Public Sub PurgeDups(ByRef VtxLst As List(Of Vertex3d))
        If VtxLst.Count > 1 Then
            Dim NwLst As New List(Of Vertex3d) From {VtxLst.Item(0)}
            For I As Integer = 1 To VtxLst.Count - 1
                ' Each vertex is checked only against the last one kept, so only runs of adjacent
                ' equal vertices collapse.
                If Not VtxLst.Item(I).Equals(NwLst.Item(NwLst.Count - 1)) Then
                    NwLst.Add(VtxLst.Item(I))
                End If
            Next I
            VtxLst = NwLst
        End If
    End Sub

    <Extension()>
    Public Sub RemoveArcs(ByRef VtxLst As List(Of Vertex3d), MidOrd As Double)
        '06/13/2016
        Dim NwPnt As New List(Of Point3d)
        For I As Integer = 0 To VtxLst.Count - 2
            ' The arc runs through its start, its midpoint from ExtCurveX and its end, and is then
            ' split into the points ExtCircularArc.Points returns for MidOrd.
            If VtxLst.Item(I).Bulge Then
                Dim BegPnt As Point3d = VtxLst.Item(I + 0).Point
                Dim EndPnt As Point3d = VtxLst.Item(I + 1).Point
                If Not NwPnt.Contains(BegPnt) Then NwPnt.Add(BegPnt)
                Using CX As New ExtCurveX(BegPnt, EndPnt, VtxLst.Item(I).Bulge)
                    Using CA As New CircularArc3d(CX.BegPnt, CX.ArcMid, CX.EndPnt)
                        For Each Pnt As Point3d In ExtCircularArc.Points(CA, MidOrd)
                            NwPnt.Add(Pnt)
                        Next Pnt
                    End Using
                End Using
                If Not NwPnt.Contains(EndPnt) Then NwPnt.Add(EndPnt)
            Else
                ' The Contains checks keep a shared start or end point from being added twice; arc
                ' points themselves are added without a check.
                If Not NwPnt.Contains(VtxLst.Item(I).Point) Then NwPnt.Add(VtxLst.Item(I).Point)
            End If
        Next I
        ' The loop stops one short, so the last point is added unless an arc has just ended there;
        ' a closed list keeps its repeated end point.
        If Not NwPnt.Item(NwPnt.Count - 1).Equals(VtxLst.Item(VtxLst.Count - 1).Point) Then NwPnt.Add(VtxLst.Item(VtxLst.Count - 1).Point)
        VtxLst = New List(Of Vertex3d)
        For Each NwVtx As Point3d In NwPnt
            ' The rebuilt vertices are made from points alone, so the arc shape now lives only in
            ' the extra points.
            VtxLst.Add(New Vertex3d(NwVtx))
        Next
    End Sub

    <Extension()>
    Public Sub ReverseSegs(ByRef VtxLst As List(Of Vertex3d))
        Dim Tmp As List(Of Vertex3d) = VtxLst.Clone
        For I As Integer = 0 To VtxLst.Count - 1
            Tmp(I).Point = VtxLst(VtxLst.Count - I - 1).Point
            If I < VtxLst.Count - 1 Then
                Tmp(I).Bulge = DotNetSupp.GenDouble.Inverted(VtxLst(VtxLst.Count - I - 2).Bulge)
            Else
                Tmp(I).Bulge = DotNetSupp.GenDouble.Inverted(VtxLst(VtxLst.Count - 1).Bulge)
            End If
        Next I
        VtxLst = Tmp
    End Sub

    <Extension()>
    Public Sub Scale(ByRef VtxLst As List(Of Vertex3d), BasPnt As Point3d, SclFac As Double)
        For I As Integer = 0 To VtxLst.Count - 1
            Dim Vtx As Vertex3d = VtxLst.Item(I)
            ' Each point is rebuilt from its azimuth and distance from BasPnt, with only the
            ' distance multiplied; e.g. distance 5 with SclFac 2 gives 10 on the same bearing.
            ' Bulges are left unchanged.
            Dim VtxAng As Double = ExtMath.Azimuth(BasPnt, Vtx.Point)
            Dim VtxDst As Double = ExtMath.Distance(BasPnt, Vtx.Point, False) * SclFac
            Dim NewPnt As Point3d = ExtMath.PntPolar(BasPnt, VtxAng, VtxDst, Double.MinValue)
            VtxLst.Item(I).Point = NewPnt
        Next I
    End Sub

    <Extension()>
    Public Sub SetOrigin(ByRef VtxLst As List(Of Vertex3d), OrgPnt As Point3d)
        Dim SrtInd As Integer = -1
        For I As Integer = 0 To VtxLst.Count - 1
            ' Both points are rounded to six places before comparison, and the first match is
            ' taken.
            If SupExtPoint3d.Rounded(VtxLst(I).Point, 6).Equals(SupExtPoint3d.Rounded(OrgPnt, 6)) Then
                SrtInd = I : Exit For
            End If
        Next I
        If SrtInd > -1 Then
            Dim NwLst As New List(Of Vertex3d)
            ' Rotates the list so that the match comes first; e.g. A,B,C,D with origin C become
            ' C,D,A,B. With no match the list stays as it is.
            For I As Integer = SrtInd To VtxLst.Count - 1
                NwLst.Add(VtxLst(I))
            Next I
            For I As Integer = 0 To SrtInd - 1
                NwLst.Add(VtxLst(I))
            Next I
            ' The list is refilled in place, so other references to the same list object see the
            ' new order.
            VtxLst.Clear()
            VtxLst.AddRange(NwLst)
        End If
    End Sub

    <Extension()>
    Public Function ToCollection(VtxLst As List(Of Vertex3d)) As Point3dCollection
        ' Gives the same points as Points but as a Point3dCollection for geometry calls that need
        ' one.
        Dim Ret As New Point3dCollection
        For Each Vtx As Vertex3d In VtxLst
            Ret.Add(Vtx.Point)
        Next Vtx
        Return Ret
    End Function

End Module
