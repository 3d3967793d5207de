Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' Writes the drawing's survey points, all of them or one point group's, to a point file in one of
''' the export formats (PntFilExp).
''' </summary>
Public Class PntFileExport

    ''' <summary>
    ''' Registry key under MapWorks where the chosen export format index is kept between sessions.
    ''' </summary>
    Private ObjKey As String = "PntFilExp"
    ''' <summary>
    ''' Put first in the group list; Accept treats it and an empty group text alike as every point
    ''' in the drawing.
    ''' </summary>
    Private Const AllPnt As String = "(All Points)"

    ''' <summary>
    ''' The extension a format entry names, e.g. "ASCII Text File (*.txt)" gives ".txt".
    ''' </summary>
    Friend Shared Function FormatExtension(FmtTxt As String) As String
        ' Text after the last "(*" up to the closing parenthesis, lower-cased; an entry with no
        ' "(*" gives an empty string.
        Dim ExtBeg As Integer = FmtTxt.LastIndexOf("(*")
        If ExtBeg < 0 Then Return ""
        Return FmtTxt.Substring(ExtBeg + 2).TrimEnd(")"c).ToLower
    End Function

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If Not GenStrings.IsValid(FilNam.Text) Then
            MsgBox("No Output File Specified", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' The typed name's own extension is replaced by the selected format's, so "site.csv" with
        ' a "(*.txt)" format becomes "site.txt".
        Dim OutFil As String = IO.Path.ChangeExtension(FilNam.Text.Trim, FormatExtension(ExpFmt.Text))
        Dim PntLst As List(Of SurveyPoint)
        ' Points reads the drawing database, so the list is gathered inside a transaction that is
        ' committed before any file is written.
        Using DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            PntLst = If(GrpLst.Text = AllPnt OrElse GrpLst.Text = "", Points.GetAll, Points.GetGroup(GrpLst.Text))
            DbsTrn.Commit()
        End Using
        ' An empty group writes nothing and leaves the dialog open.
        If PntLst.Count = 0 Then
            MsgBox("No Points to Export", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' On success the count goes to the command line and the dialog closes; on failure it stays
        ' open so another name or format can be tried.
        If PointSupport.PntFileWrite(OutFil, PntLst) Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Exported (" & PntLst.Count & ") Points to [" & OutFil & "]", True)
            Me.Close()
        Else
            MsgBox("Error Writing [" & OutFil & "]", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The save dialog filters on the selected format only, and its chosen name replaces the typed
    ''' one.
    ''' </summary>
    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Dim FilExt As String = FormatExtension(ExpFmt.Text)
        Using SavDlg As New SaveFileDialog With {.Filter = ExpFmt.Text & "|*" & FilExt, .FileName = FilNam.Text}
            If SavDlg.ShowDialog(Me) = DialogResult.OK Then FilNam.Text = SavDlg.FileName
        End Using
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saved on every close, Cancel included, and clamped again by Load.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FmtIdx", ExpFmt.SelectedIndex)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ExpFmt.Items.AddRange(PointSupport.PntExportFilters().ToArray)
        ' The stored index is clamped to the list, so a stored 9 with five formats selects index 4
        ' and a stored -1 selects 0.
        ExpFmt.SelectedIndex = Math.Max(0, Math.Min(ExpFmt.Items.Count - 1, CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "FmtIdx", 0))))
        GrpLst.Items.Add(AllPnt)
        Using DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            GrpLst.Items.AddRange(Points.GroupNames.ToArray)
            DbsTrn.Commit()
        End Using
        ' Selects the all-points entry by default.
        GrpLst.SelectedIndex = 0
    End Sub

End Class
