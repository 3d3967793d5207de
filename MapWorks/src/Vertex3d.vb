Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' One vertex of a figure: its location and the bulge of the segment that starts at it (0 for a
''' straight segment).
''' </summary>
Public Class Vertex3d

    Public Property Point As Point3d
    Public Property Bulge As Double

    Public Sub New()
    End Sub

    Public Sub New(VtxPnt As Point3d, Optional VtxBul As Double = 0.0)
        Point = VtxPnt
        Bulge = VtxBul
    End Sub

End Class
