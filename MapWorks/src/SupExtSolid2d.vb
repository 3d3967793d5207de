' Reads and writes the corners of a 2D solid in perimeter order, and tells whether the solid is a
' triangle.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Module SupExtSolid2d
    Public Function IsTriangle(SolObj As Solid) As Boolean
        ' True when only three distinct corners remain, as when two of the four stored corners
        ' coincide.
        Return UniquePoints(SolObj).Count = 3
    End Function

    Public Function GetCorners(SolObj As Solid) As List(Of Point3d)
        ' The entity stores its last two corners swapped, so indices 2 and 3 are exchanged here
        ' and exchanged back in SetCorners.
        Return New List(Of Point3d) From {SolObj.GetPointAt(0), SolObj.GetPointAt(1), SolObj.GetPointAt(3), SolObj.GetPointAt(2)}
    End Function

    Public Sub SetCorners(SolObj As Solid, PntLst As List(Of Point3d))
        SolObj.SetPointAt(0, PntLst(0))
        SolObj.SetPointAt(1, PntLst(1))
        SolObj.SetPointAt(2, PntLst(3))
        SolObj.SetPointAt(3, PntLst(2))
    End Sub

    Public Function UniquePoints(SolObj As Solid) As List(Of Point3d)
        UniquePoints = New List(Of Point3d)
        For i As Int16 = 0 To 3
            UniquePoints.Add(SolObj.GetPointAt(i))
        Next
        SupExtPoint3d.PurgeDups(UniquePoints, False)
    End Function
End Module
