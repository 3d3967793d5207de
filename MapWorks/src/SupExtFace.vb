' Extension methods on AutoCAD Face entities that measure and edit them: plan and surface area,
' perimeters, mean elevation, centroid, unit normal, slope, direction and winding. Many of them
' first call UniquePoints and branch on its count, treating three distinct points as a triangle
' and four as a quad. Area3D relies on SubDivide, which builds a grid of new Face objects that
' Area3D disposes once it has summed them. Flatten and Reverse rewrite the vertices in place.
' Triangle, ExtMath and SupExtPoint3d supply the underlying geometry.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Module SupExtFace

    <System.Runtime.CompilerServices.Extension()>
    Public Function Area2D(FacObj As Face) As Double
        ' Splits the face along the 0–2 diagonal into triangles 0-1-2 and 0-2-3 and adds their
        ' plan areas.
        Dim Tri1 As New Triangle(FacObj.GetVertexAt(0), FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), 0)
        Dim Tri2 As New Triangle(FacObj.GetVertexAt(0), FacObj.GetVertexAt(2), FacObj.GetVertexAt(3), 0)
        Return Tri1.Area2D + Tri2.Area2D
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Area3D(FacObj As Face) As Double
        Area3D = 0
        Dim Pnts As List(Of Point3d) = UniquePoints(FacObj)
        ' Fewer than three distinct points match neither branch, so the result stays 0.
        If Pnts.Count = 3 Then
            Dim Tri As New Triangle(Pnts(0), Pnts(1), Pnts(2), 0)
            Area3D = Tri.Area3D
        ElseIf Pnts.Count = 4 Then
            ' A four-point face may be warped, so it is cut into a 100 by 100 grid of 10,000 small
            ' quads. Each quad is split along its own 0–2 diagonal, and the summed triangle areas
            ' approximate the surface.
            Dim newFaces As List(Of Face) = SubDivide(FacObj, 100)
            For Each fac As Face In newFaces
                Dim Tri1 As New Triangle(fac.GetVertexAt(0), fac.GetVertexAt(1), fac.GetVertexAt(2), 0)
                Dim Tri2 As New Triangle(fac.GetVertexAt(0), fac.GetVertexAt(2), fac.GetVertexAt(3), 0)
                Area3D += Tri1.Area3D + Tri2.Area3D
            Next
            ' The grid faces are created by SubDivide and never added to a database here, so they
            ' are disposed once the sum is done.
            For Each fac In newFaces
                fac.Dispose()
            Next
        End If
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Average(FacObj As Face) As Double
        ' For a triangle, vertices 0 to 2 are averaged by index rather than taken from
        ' UniquePoints.
        If IsTriangle(FacObj) Then
            Average = ((FacObj.GetVertexAt(0).Z + FacObj.GetVertexAt(1).Z + FacObj.GetVertexAt(2).Z) / 3.0)
        Else
            Average = ((FacObj.GetVertexAt(0).Z + FacObj.GetVertexAt(1).Z + FacObj.GetVertexAt(2).Z + FacObj.GetVertexAt(3).Z) / 4.0)
        End If
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Centroid(FacObj As Face) As Point3d
        ' A triangle uses its three distinct points. A quad uses the plain mean of all four
        ' vertices, which is not an area-weighted centroid.
        If IsTriangle(FacObj) Then
            Dim Pnts As List(Of Point3d) = UniquePoints(FacObj)
            Dim X As Double = (Pnts(0).X + Pnts(1).X + Pnts(2).X) / 3.0
            Dim Y As Double = (Pnts(0).Y + Pnts(1).Y + Pnts(2).Y) / 3.0
            Dim Z As Double = (Pnts(0).Z + Pnts(1).Z + Pnts(2).Z) / 3.0
            Centroid = New Point3d(X, Y, Z)
        Else
            Dim X As Double = (FacObj.GetVertexAt(0).X + FacObj.GetVertexAt(1).X + FacObj.GetVertexAt(2).X + FacObj.GetVertexAt(3).X) / 4.0
            Dim Y As Double = (FacObj.GetVertexAt(0).Y + FacObj.GetVertexAt(1).Y + FacObj.GetVertexAt(2).Y + FacObj.GetVertexAt(3).Y) / 4.0
            Dim Z As Double = (FacObj.GetVertexAt(0).Z + FacObj.GetVertexAt(1).Z + FacObj.GetVertexAt(2).Z + FacObj.GetVertexAt(3).Z) / 4.0
            Centroid = New Point3d(X, Y, Z)
        End If
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Direction(FacObj As Face) As Double
        ' The unit normal is added to the centroid to give a second point, and the azimuth runs
        ' from the centroid toward it. For a quad, Normal is the zero vector, so both points
        ' coincide.
        Dim basePnt As Point3d = FacObj.Centroid
        Dim norm As Vector3d = FacObj.Normal
        Dim tipPnt As Point3d = basePnt.Add(norm)
        Return ExtMath.Azimuth(basePnt, tipPnt)
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Sub Flatten(ByRef FacObj As Face, SetElv As Double)
        ' All four vertices, duplicates included, are moved to SetElv with X and Y kept.
        For v As Integer = 0 To 3
            Dim basePnt As Point3d = FacObj.GetVertexAt(v)
            Dim newPnt As New Point3d(basePnt.X, basePnt.Y, SetElv)
            FacObj.SetVertexAt(v, newPnt)
        Next
    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsClockwise(FacObj As Face) As Boolean
        Dim Pnts As List(Of Point3d) = UniquePoints(FacObj)
        IsClockwise = SupExtPoint3d.Clockwise(Pnts)
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsTriangle(FacObj As Face) As Boolean
        Dim Pnts As List(Of Point3d) = UniquePoints(FacObj)
        IsTriangle = Pnts.Count = 3
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Lengths2D(FacObj As Face, Optional IncZer As Boolean = False) As List(Of Double)
        Dim rVals As New List(Of Double)

        ' The index pairs 0-1, 1-2 and 2-0 cover only the triangle edges, so vertex 3 is never
        ' measured. Zero-length edges are left out unless IncZer is set.
        Dim Vals As New List(Of Integer)({0, 1, 2, 0})
        For i As Integer = 0 To Vals.Count - 2
            Dim Len As Double = ExtMath.Distance(FacObj.GetVertexAt(Vals(i)), FacObj.GetVertexAt(Vals(i + 1)), False)
            If Len > 0 Then
                rVals.Add(Len)
            Else
                If IncZer Then rVals.Add(Len)
            End If
        Next

        Return rVals
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Normal(FacObj As Face) As Vector3d
        ' Stays the zero vector unless the face has exactly three distinct points.
        Normal = New Vector3d
        If IsTriangle(FacObj) Then
            Dim Pnts As List(Of Point3d) = UniquePoints(FacObj)
            ' Cross product of P1−P0 and P2−P0, later scaled to unit length. Its direction follows
            ' the vertex order, so Reverse flips it.
            Dim vnx As Double = (Pnts(1).Y - Pnts(0).Y) * (Pnts(2).Z - Pnts(0).Z) - (Pnts(2).Y - Pnts(0).Y) * (Pnts(1).Z - Pnts(0).Z)
            Dim vny As Double = (Pnts(1).Z - Pnts(0).Z) * (Pnts(2).X - Pnts(0).X) - (Pnts(2).Z - Pnts(0).Z) * (Pnts(1).X - Pnts(0).X)
            Dim vnz As Double = (Pnts(1).X - Pnts(0).X) * (Pnts(2).Y - Pnts(0).Y) - (Pnts(2).X - Pnts(0).X) * (Pnts(1).Y - Pnts(0).Y)
            Dim sqd As Double = (vnx ^ 2 + vny ^ 2 + vnz ^ 2) ^ 0.5
            vnx /= sqd : vny /= sqd : vnz /= sqd
            Normal = New Vector3d(vnx, vny, vnz)
        End If
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Perimeter2D(FacObj As Face) As Double
        Dim Dist As Double = 0
        ' Walks the four edges and closes 3 back to 0, in plan because the flag is False.
        ' Perimeter3D passes True instead.
        Dist += ExtMath.Distance(FacObj.GetVertexAt(0), FacObj.GetVertexAt(1), False)
        Dist += ExtMath.Distance(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), False)
        Dist += ExtMath.Distance(FacObj.GetVertexAt(2), FacObj.GetVertexAt(3), False)
        Dist += ExtMath.Distance(FacObj.GetVertexAt(3), FacObj.GetVertexAt(0), False)
        Return Dist
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Perimeter3D(FacObj As Face) As Double
        Dim Dist As Double = 0
        Dist += ExtMath.Distance(FacObj.GetVertexAt(0), FacObj.GetVertexAt(1), True)
        Dist += ExtMath.Distance(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), True)
        Dist += ExtMath.Distance(FacObj.GetVertexAt(2), FacObj.GetVertexAt(3), True)
        Dist += ExtMath.Distance(FacObj.GetVertexAt(3), FacObj.GetVertexAt(0), True)
        Return Dist
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Points(FacObj As Face) As List(Of Point3d)
        ' Returns all four vertices in order with duplicates kept, unlike UniquePoints.
        Points = New List(Of Point3d)
        For v As Integer = 0 To 3
            Points.Add(FacObj.GetVertexAt(v))
        Next
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Sub Reverse(FacObj As Face)
        Dim Pnts As New List(Of Point3d)
        For v As Integer = 0 To 3
            Pnts.Add(FacObj.GetVertexAt(v))
        Next
        ' Order 0,1,2,3 becomes 3,2,1,0, which reverses the winding and with it the sign of Normal
        ' and Slope.
        Pnts.Reverse()
        For v As Integer = 0 To 3
            FacObj.SetVertexAt(v, Pnts(v))
        Next
    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Function Slope(FacObj As Face) As Double
        Dim Pnts As List(Of Point3d) = UniquePoints(FacObj)
        If Pnts.Count = 3 Then
            ' Uses the same unnormalised normal as Normal. The ratio of its horizontal length to
            ' its Z part gives the percent grade. For (0,0,0), (1,0,0.5), (0,1,0) the normal is
            ' (−0.5, 0, 1), so the slope is 100 × 0.5 / 1 = 50. Reversed winding makes vnz, and so
            ' the result, negative.
            Dim vnx As Double = (Pnts(1).Y - Pnts(0).Y) * (Pnts(2).Z - Pnts(0).Z) - (Pnts(2).Y - Pnts(0).Y) * (Pnts(1).Z - Pnts(0).Z)
            Dim vny As Double = (Pnts(1).Z - Pnts(0).Z) * (Pnts(2).X - Pnts(0).X) - (Pnts(2).Z - Pnts(0).Z) * (Pnts(1).X - Pnts(0).X)
            Dim vnz As Double = (Pnts(1).X - Pnts(0).X) * (Pnts(2).Y - Pnts(0).Y) - (Pnts(2).X - Pnts(0).X) * (Pnts(1).Y - Pnts(0).Y)
            Slope = 100.0 * ((vnx ^ 2 + vny ^ 2) ^ 0.5 / vnz)
        Else
            ' Quads and faces with fewer than three distinct points report 0.
            Slope = 0
        End If
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function SubDivide(FacObj As Face, Optional NumDiv As Integer = 100) As List(Of Face)
        SubDivide = New List(Of Face)
        Dim Pnts01 As New List(Of Point3d)
        ' An edge with no plan length is measured in 3D, as PntOnLine then steps along Z.
        Dim Dist As Double = ExtMath.Distance(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), ExtMath.PntEqual(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2)))
        ' Edge 1→2 is cut into NumDiv steps. The loop stops once it holds NumDiv+1 points, so
        ' NumDiv 100 gives 101 points, from vertex 1 (Len 0) to vertex 2 (Len = Dist).
        Dim DivLen As Double = Dist / NumDiv
        Dim Len As Double = 0
        Do
            Pnts01.Add(ExtMath.PntOnLine(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), Len))
            Len += DivLen
        Loop Until Pnts01.Count > NumDiv
        Dim Pnts03 As New List(Of Point3d)
        ' Edge 0→3 is stepped the same way, and its points pair index by index with those on edge
        ' 1→2.
        Dist = ExtMath.Distance(FacObj.GetVertexAt(0), FacObj.GetVertexAt(3), ExtMath.PntEqual(FacObj.GetVertexAt(0), FacObj.GetVertexAt(3)))
        DivLen = Dist / NumDiv
        Len = 0
        Do
            Pnts03.Add(ExtMath.PntOnLine(FacObj.GetVertexAt(0), FacObj.GetVertexAt(3), Len))
            Len += DivLen
        Loop Until Pnts03.Count > NumDiv
        ' VB array bounds are inclusive, so this is a (NumDiv+1) by (NumDiv+1) grid. Row i is the
        ' rung from the i-th point on edge 0→3 to the i-th point on edge 1→2, cut into NumDiv
        ' steps.
        Dim CrossPnts(NumDiv, NumDiv) As Object
        If Pnts03.Count = Pnts01.Count Then
            For i As Integer = 0 To Pnts03.Count - 1
                Dim pntA As Point3d = Pnts03(i)
                Dim pntB As Point3d = Pnts01(i)
                Dist = ExtMath.Distance(pntA, pntB, ExtMath.PntEqual(pntA, pntB))
                DivLen = Dist / NumDiv
                Len = 0
                Dim Indxs As Integer = 0
                Do
                    CrossPnts(i, Indxs) = ExtMath.PntOnLine(pntA, pntB, Len)
                    Len += DivLen
                    Indxs += 1
                Loop Until Indxs > NumDiv
            Next
        End If
        ' Each cell takes corners (i,j), (i,j+1), (i+1,j+1), (i+1,j), giving NumDiv² faces. For
        ' example, NumDiv 2 makes a 3×3 point grid and four faces. The caller owns the returned
        ' faces.
        For i As Integer = 0 To NumDiv - 1
            For j As Integer = 0 To NumDiv - 1
                Dim newFace As New Face
                newFace.SetVertexAt(0, CrossPnts(i + 0, j + 0))
                newFace.SetVertexAt(1, CrossPnts(i + 0, j + 1))
                newFace.SetVertexAt(2, CrossPnts(i + 1, j + 1))
                newFace.SetVertexAt(3, CrossPnts(i + 1, j + 0))
                SubDivide.Add(newFace)
            Next
        Next
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function UniquePoints(FacObj As Face) As List(Of Point3d)
        ' Vertices are offered to SupExtPoint3d.CheckAdd in order 0 to 3, so the list keeps
        ' first-seen order. Its count is what IsTriangle and the three- and four-point branches
        ' test.
        UniquePoints = New List(Of Point3d)
        For v As Integer = 0 To 3
            SupExtPoint3d.CheckAdd(UniquePoints, FacObj.GetVertexAt(v))
        Next
    End Function

End Module
