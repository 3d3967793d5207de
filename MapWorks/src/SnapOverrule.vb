' Osnap overrule exposing only an empty constructor, adding no behavior.
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices


Public Class SnapOverrule
    Inherits OsnapOverrule

    Public Sub New()

    End Sub

End Class
