' Form that keeps its splitter width and method text between sessions. The load handler reads both
' from the registry under the MapWorks/ProQuiGen keys, and the closing handler writes them back
' and disposes the held bitmap. Dark styling is applied on load only when the active editor
' reports a dark theme.
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry

Public Class ProQuickGen

    'Disposable bitmap
    Dim DisBmp As Bitmap = Nothing

    'save splitter position and closing
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'write splitter position
        RegPutValue("MapWorks", "ProQuiGen", "SplCon", SplCon.Panel1.Width)

        'write method text
        RegPutValue("MapWorks", "ProQuiGen", "SrcMth", SrcMth.Text)

        'dispose of image
        If DisBmp IsNot Nothing Then DisBmp.Dispose()

    End Sub

    ''' <summary>
    ''' Each read passes a fallback: the designer's current Panel1 width for the splitter, and "Two
    ''' Points" for the method. CType casts the stored values, so they must convert to Integer and
    ''' String.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        'dark theme
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        'cosmetic
        If Not Debugger.IsAttached() Then Text = "MapWorks " & Text

        'spliter position
        SplCon.SplitterDistance = CType(RegGetValue("MapWorks", "ProQuiGen", "SplCon", SplCon.Panel1.Width), Integer)

        'method text
        SrcMth.Text = CType(RegGetValue("MapWorks", "ProQuiGen", "SrcMth", "Two Points"), String)

    End Sub

End Class
