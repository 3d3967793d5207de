' Checks whether a string holds any character other than "0", within the traverse point form.
Imports Acmgd
Imports Acdbmgd
Imports BasicUtilities.GlobalFunctions
Imports MapWorks.BoundaryFunctions
Imports MapWorks.GlobalFunctions
Imports MapWorks.MathFunctions
Imports MapWorks.PointFunctions
Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.IO.Compression
Imports MapWorks.GPS

Partial Public Class PntAddTraverse
    Inherits System.Windows.Forms.Form

    Private Function NotAllZero(ChkStr As String) As Boolean

        ' Starts False, so an empty string, where the loop never runs, returns False.
        NotAllZero = False

        For I As Short = 1 To Len(ChkStr)
            ' Mid is 1-based, like the loop; for "0070" the first non-"0" is found at position 3
            ' and returns True at once.
            If Mid(ChkStr, I, 1) <> "0" Then
                NotAllZero = True
                Exit Function

            End If
        Next I
    End Function

    Private Sub ProcClosure_Click(sender As Object, e As EventArgs)

    End Sub

End Class
