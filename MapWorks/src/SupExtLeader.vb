' Gives the first and last points of a Leader or an MLeader. For an MLeader the vertices are read
' from leader line index 0, and from index 1 if that read throws; an exception from the second
' read reaches the caller.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Module SupExtLeader

    Public Function BasePoint(ByVal LeaObj As Leader) As Point3d
        Return LeaObj.StartPoint
    End Function

    Public Function TipPoint(ByVal LeaObj As Leader) As Point3d
        Return LeaObj.EndPoint
    End Function

    Public Function BasePoint(ByVal MleObj As MLeader) As Point3d
        Dim SomErr As Exception
        Try
            Return MleObj.GetFirstVertex(0)
        Catch SomErr
            Return MleObj.GetFirstVertex(1)
        End Try
    End Function

    Public Function TipPoint(ByVal MleObj As MLeader) As Point3d
        Dim SomErr As Exception
        Try
            Return MleObj.GetLastVertex(0)
        Catch SomErr
            Return MleObj.GetLastVertex(1)
        End Try
    End Function


End Module
