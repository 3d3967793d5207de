' Adds plane measurements to a Line: its length, its midpoint and the perpendicular projection of
' a point onto it.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Module SupExtLine

    Public Function Length2D(ByVal LinObj As Line) As Double
        Return ExtMath.Distance(LinObj.StartPoint, LinObj.EndPoint, False)
    End Function

    Public Function MidPoint(ByVal LinObj As Line) As Point3d

        ' A line's parameter runs from zero at the start point, so half the end parameter is the
        ' midpoint.
        Return LinObj.GetPointAtParameter(LinObj.EndParam * 0.5)
    End Function

    Public Function SnapPoint(ByVal LinObj As Line,
                              ByVal PrjPnt As Point3d) As Point3d

        ' Finds the foot of the perpendicular from PrjPnt to the unbounded line in XY. VarCur is
        ' the cross product over the squared length, and shifting by it along the normal lands on
        ' the line. Example: line (0,0)-(10,0) and point (3,4) give VarCur -0.4 and the foot
        ' (3,0). A zero-length line divides by zero.
        Dim VarCur As Double = ((LinObj.EndPoint.Y - LinObj.StartPoint.Y) * (PrjPnt.X - LinObj.StartPoint.X) - (LinObj.EndPoint.X - LinObj.StartPoint.X) * (PrjPnt.Y - LinObj.StartPoint.Y)) / (((LinObj.EndPoint.Y - LinObj.StartPoint.Y) ^ 2 + (LinObj.EndPoint.X - LinObj.StartPoint.X) ^ 2))
        Dim Px_Add As Double = PrjPnt.X - VarCur * (LinObj.EndPoint.Y - LinObj.StartPoint.Y)
        Dim Py_Add As Double = PrjPnt.Y + VarCur * (LinObj.EndPoint.X - LinObj.StartPoint.X)
        Dim Distan As Double = ((Px_Add - LinObj.StartPoint.X) * (LinObj.EndPoint.X - LinObj.StartPoint.X) + (Py_Add - LinObj.StartPoint.Y) * (LinObj.EndPoint.Y - LinObj.StartPoint.Y)) / ExtMath.Distance(LinObj.StartPoint, LinObj.EndPoint, False)
        Dim Whole_Length As Double = ExtMath.Distance(LinObj.StartPoint, LinObj.EndPoint, False)
        ' Z follows the signed 2D distance from start, negative behind it, e.g. 3 of 10 with Z 0 to 5
        ' gives 1.5.
        Dim PntZ As Double = (LinObj.StartPoint.Z + Distan / Whole_Length * (LinObj.EndPoint.Z - LinObj.StartPoint.Z))
        Return New Point3d(Px_Add, Py_Add, PntZ)
    End Function

End Module
