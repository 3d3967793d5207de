' Value type holding one parsed IFC shape: a type tag, its vertices, a closed flag and a colour.
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.Geometry

Partial Module GenFileUtils

    Private Structure IfcObject

        '*** Class Variables
        Dim ObjTyp As String
        Dim PntLst As List(Of Point3d)
        Dim PntCls As Boolean
        Dim ColVal As Color

    End Structure

End Module
