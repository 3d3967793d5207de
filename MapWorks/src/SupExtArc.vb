Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports System.Runtime.CompilerServices

''' <summary>
''' Arc helpers: the point halfway along an arc and the bulge of the segment it makes.
''' </summary>
Public Module SupExtArc

    <Extension()>
    Public Function MidPoint(ArcObj As Arc) As Point3d
        Return ArcObj.GetPointAtParameter((ArcObj.StartParam + ArcObj.EndParam) / 2.0)
    End Function

    ''' <summary>
    ''' Tangent of a quarter of the arc's sweep; negative when the arc runs clockwise seen from
    ''' above (its normal points down).
    ''' </summary>
    <Extension()>
    Public Function Bulge(ArcObj As Arc) As Double
        Dim BulVal As Double = Math.Tan(ArcObj.TotalAngle / 4.0)
        If ArcObj.Normal.Z < 0.0 Then BulVal = -BulVal
        Return BulVal
    End Function

End Module
