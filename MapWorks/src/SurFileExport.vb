' Dialog that writes chosen surfaces from the active drawing to files in one folder. On load it
' sorts surface names from Surfaces.GetNameDict into a TIN list and a grid list by their type
' value, fills the two format boxes from the TIN and grid export filters, restores the last format
' choices from the registry and defaults the folder to the drawing's path. Accept builds each
' output path from the folder, the surface name and the extension cut from the chosen filter, then
' calls Surfaces.Export once per selected surface inside one transaction. Closing the form by any
' route stores the format choices again.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Public Class SurFileExport
    ''' <summary>
    ''' Registry subkey for the saved format indexes, also passed to ShowHelp as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurFilExp"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        If GenStrings.IsValid(FolNam.Text) Then
            With FolNam
                ' Appends a backslash when missing so plain concatenation lands inside the folder,
                ' e.g. "C:\Out" and surface "Ground" give "C:\Out\Ground." plus the extension.
                .Text &= IIf(.Text.EndsWith("\"), "", "\")
            End With
            If TinLst.SelectedItems.Count + GrdLst.SelectedItems.Count > 0 Then
                ' One transaction covers every export and is committed even when some exports
                ' fail, because a failure is only echoed to the command line.
                Using Tr = ActDbs.TransactionManager.StartTransaction()
                    If TinLst.SelectedItems.Count > 0 Then
                        Dim FltExt As String = FilterExt(TinFmt.Text)
                        For Each SurNam As String In TinLst.SelectedItems
                            EchoString(ActEdt, "DS> Processing TIN (" & SurNam & ") ...", True)
                            Dim FilStr As String = FolNam.Text & SurNam & "." & FltExt
                            ' TIN exports always pass format number 0; the file format chosen in
                            ' TinFmt only affects the extension here. On failure the loop moves on
                            ' to the next surface.
                            If Not Surfaces.Export(SurNam, FilStr, 0) Then
                                EchoString(ActEdt, "DS> Error Exporting (" & SurNam & ")", True)
                            End If
                        Next
                    End If
                    If GrdLst.SelectedItems.Count > 0 Then
                        ' Grid format number is looked up from the selected filter text, so it and
                        ' the extension both follow the GrdFmt choice.
                        Dim FmtNum As Integer = GridSupport.GrdOutputOption(GrdFmt.Text)
                        Dim FltExt As String = FilterExt(GrdFmt.Text)
                        For Each SurNam As String In GrdLst.SelectedItems
                            EchoString(ActEdt, "DS> Processing Grid (" & SurNam & ") ...", True)
                            Dim FilStr As String = FolNam.Text & SurNam & "." & FltExt
                            If Not Surfaces.Export(SurNam, FilStr, FmtNum) Then
                                EchoString(ActEdt, "DS> Error Exporting (" & SurNam & ")", True)
                            End If
                        Next
                    End If
                    Tr.Commit()
                End Using
                ' The form closes after any export run, even with per-surface errors; only a bad
                ' folder or an empty selection keep it open.
                Me.Close()
            Else
                MsgBox("No Surfaces Selected", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("Output Folder Error", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    Private Sub FolSel_Click(sender As Object, e As EventArgs) Handles FolSel.Click

        Using Dialog As New FolderBrowserDialog
            Dialog.Description = "Select Folder"
            Dialog.ShowNewFolderButton = False
            If FolNam.Text.Length > 0 Then
                Dialog.SelectedPath = FolNam.Text
            End If
            If Dialog.ShowDialog = DialogResult.OK Then
                FolNam.Text = Dialog.SelectedPath
            End If
        End Using

    End Sub

    Private Sub GrdAll_Click(sender As Object, e As EventArgs) Handles GrdAll.Click

        For Ndx As Integer = 0 To GrdLst.Items.Count - 1
            GrdLst.SetSelected(Ndx, True)
        Next

    End Sub

    Private Sub GrdNon_Click(sender As Object, e As EventArgs) Handles GrdNon.Click

        For Ndx As Integer = 0 To GrdLst.Items.Count - 1
            GrdLst.SetSelected(Ndx, False)
        Next

    End Sub

    Private Sub GrdSel_Click(sender As Object, e As EventArgs) Handles GrdSel.Click

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Runs for Accept, Cancel, Escape and the window close button alike, so the last format
        ' choices are always saved.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TinInd", TinFmt.SelectedIndex)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GrdInd", GrdFmt.SelectedIndex)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select

    End Sub

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Indexes default to 0 when nothing is stored yet.
        Dim TinInd As Integer = GenRegistry.RegGetValue("MapWorks", ObjKey, "TinInd", 0)
        Dim GrdInd As Integer = GenRegistry.RegGetValue("MapWorks", ObjKey, "GrdInd", 0)

        Using Tr = ActDbs.TransactionManager.StartTransaction()
            Dim NamDic = Surfaces.GetNameDict
            For Each SurKVP As KeyValuePair(Of String, String) In NamDic
                ' Surfaces whose type is neither "TIN" nor "GRID" are left out of both lists.
                Select Case SurKVP.Value
                    Case "TIN"
                        TinLst.Items.Add(SurKVP.Key)
                    Case "GRID"
                        GrdLst.Items.Add(SurKVP.Key)
                End Select
            Next
            Tr.Commit()
        End Using

        TinFmt.Items.AddRange(TinSupport.TinExportFilters.ToArray)
        ' Guards against a stored index from a longer filter list: a saved 5 with only 3 filters
        ' falls back to 0.
        TinFmt.SelectedIndex = IIf(TinInd < TinFmt.Items.Count, TinInd, 0)
        GrdFmt.Items.AddRange(GridSupport.GrdExportFilters.ToArray)
        GrdFmt.SelectedIndex = IIf(GrdInd < GrdFmt.Items.Count, GrdInd, 0)

        FolNam.Text = DwgPath(ActEdt)

        ' Lets the form see key presses before the focused control, so Escape reaches
        ' MainForm_KeyDown and closes the dialog.
        Me.KeyPreview = True

        TinSel.Enabled = False
        GrdSel.Enabled = False

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Shown fires after Load has filled both lists; with no surfaces Accept is disabled and
        ' the user can only leave.
        If TinLst.Items.Count + GrdLst.Items.Count = 0 Then
            MsgBox("Drawing Contains No Surfaces", MsgBoxStyle.Exclamation, Me.Text)
            Accept.Enabled = False
        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub TinAll_Click(sender As Object, e As EventArgs) Handles TinAll.Click

        For Ndx As Integer = 0 To TinLst.Items.Count - 1
            TinLst.SetSelected(Ndx, True)
        Next

    End Sub

    Private Sub TinNon_Click(sender As Object, e As EventArgs) Handles TinNon.Click

        For Ndx As Integer = 0 To TinLst.Items.Count - 1
            TinLst.SetSelected(Ndx, False)
        Next

    End Sub

    Private Sub TinSel_Click(sender As Object, e As EventArgs) Handles TinSel.Click

    End Sub

    ''' <summary>
    ''' Takes the three characters starting three past the first "(", matching filter text such as
    ''' "Surface (*.abc)", where "(" is followed by "*" and "." and then "abc". Text without that
    ''' layout yields a wrong extension or makes Substring throw.
    ''' </summary>
    Private Function FilterExt(FltStr As String) As String

        Dim PN As Integer = FltStr.IndexOf("(")
        Return FltStr.Substring(PN + 3, 3)

    End Function

End Class
