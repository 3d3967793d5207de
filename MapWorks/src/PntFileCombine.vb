' Merges several survey point files into one output file. Source files are listed in a grid (file
' name in column 0, folder in column 1), reordered with the move buttons, and read in grid order
' when Accept is pressed. Points are matched by their Point value, so a later file overwrites the
' coordinates and descriptions of an earlier one. The merged list is then written to the chosen
' output path and the form closes.
Imports System.IO
Imports System.Management
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.DotNetSupp
Public Class PntFileCombine
    ''' <summary>
    ''' Key handed to ShowHelp by the help button.
    ''' </summary>
    Dim ObjKey As String = "PntFilCmb"
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' If the output path is not accepted, nothing is read and the form stays open.
        If GenStrings.IsValid(OutFil.Text) Then
            Dim Lst As New List(Of SurveyPoint)
            Dim SrcFil As String, OutNam As String = OutFil.Text
            For Row = 0 To PrcGrd.Rows.Count - 1
                ' Scrolling to and selecting the row shows the user which file is being read.
                PrcGrd.FirstDisplayedScrollingRowIndex = Row
                PrcGrd.Rows(Row).Selected = True
                ' The folder column already ends in a backslash (added in PrcAdd_Click), so plain
                ' concatenation gives the full path.
                SrcFil = PrcGrd.Item(1, Row).Value & PrcGrd.Item(0, Row).Value
                StaFrm.Text = "Reading File [" & SrcFil & "]"
                Dim TmpLst As List(Of SurveyPoint) = PointSupport.PntFileRead(SrcFil, "")
                ' An empty result is reported as a read error, and the merge goes on with the next
                ' file.
                If TmpLst.Count > 0 Then
                    For PtI = 0 To TmpLst.Count - 1
                        Dim FndPt = False
                        If Lst.Count > 0 Then
                            For LstI = 0 To Lst.Count - 1
                                ' This is a linear search over everything merged so far. A match
                                ' is updated in place and keeps the position where it was first
                                ' seen. For example, if files A and B both hold point 5, the
                                ' output has B's values at A's position. Repeats within one file
                                ' are handled the same way.
                                If Lst.Item(LstI).Point = TmpLst.Item(PtI).Point Then
                                    Lst.Item(LstI).Northing = TmpLst.Item(PtI).Northing
                                    Lst.Item(LstI).Easting = TmpLst.Item(PtI).Easting
                                    Lst.Item(LstI).Elevation = TmpLst.Item(PtI).Elevation
                                    Lst.Item(LstI).RawDescription = TmpLst.Item(PtI).RawDescription
                                    Lst.Item(LstI).FullDescription = TmpLst.Item(PtI).FullDescription
                                    FndPt = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not FndPt Then
                            ' New points are appended, so the output order is the order in which
                            ' points are first met across the grid.
                            Lst.Add(TmpLst.Item(PtI))
                        End If
                    Next
                Else
                    EchoString(ActEdt(), "Error Reading [" & SrcFil & "]", True)
                End If
                ' Counts this file as done, so with three files the bar shows 33, 67 and 100.
                SetValue(OvrPro, CInt(((Row + 1) / PrcGrd.Rows.Count) * 100))
                ' DoEvents lets the grid, status text and progress bar repaint during the loop.
                DoEvents()
            Next
            StaFrm.Text = "Writing File [" & OutNam & "]"
            ' The file is written even if some sources failed to read, and the form closes even
            ' when writing fails.
            If Not PointSupport.PntFileWrite(OutNam, Lst) Then
                MsgBox("Error Writing File", vbExclamation, "MapWorks")
            End If
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub OrdTop_Click(sender As Object, e As EventArgs) Handles OrdTop.Click
        MoveRowsToTop(PrcGrd)
    End Sub
    Private Sub OrdMup_Click(sender As Object, e As EventArgs) Handles OrdMup.Click
        MoveRowsUp(PrcGrd)
    End Sub
    Private Sub OrdMdn_Click(sender As Object, e As EventArgs) Handles OrdMdn.Click
        MoveRowsDown(PrcGrd)
    End Sub
    Private Sub OrdBot_Click(sender As Object, e As EventArgs) Handles OrdBot.Click
        MoveRowsToBottom(PrcGrd)
    End Sub
    Private Sub OrdRev_Click(sender As Object, e As EventArgs) Handles OrdRev.Click

    End Sub

    Private Sub OutFil_TextChanged(sender As Object, e As EventArgs) Handles OutFil.TextChanged
        ' With no extension TmpStr is empty, and Contains("") is true, so the first format is
        ' selected.
        Dim TmpStr As String = Path.GetExtension(OutFil.Text).ToUpper()
        For I As Int16 = 0 To ExpFmt.Items.Count - 1
            If ExpFmt.Items.Item(I).ToString().ToUpper().Contains(TmpStr) Then
                ExpFmt.SelectedIndex = I
                Exit For
            End If
        Next
    End Sub
    Private Sub OutSel_Click(sender As Object, e As EventArgs) Handles OutSel.Click
        Dim FilDlg = New SaveFileDialog
        FilDlg.Filter = ExtFilters(PointSupport.PntExportFilters())
        FilDlg.Title = "Select Output File"
        If FilDlg.ShowDialog() = DialogResult.OK Then
            OutFil.Text = FilDlg.FileName
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' The format list holds the export filters, with the first one as the default.
        ExpFmt.Items.AddRange(PointSupport.PntExportFilters().ToArray)
        ExpFmt.Text = ExpFmt.Items(0)
        Cancel.Focus()
        DoEvents()
    End Sub

    Private Sub PrcAdd_Click(sender As Object, e As EventArgs) Handles PrcAdd.Click
        Dim FilDlg = New OpenFileDialog
        FilDlg.Filter = ExtFilters(PointSupport.PntImportFilters())
        FilDlg.Title = "Select Data Files"
        FilDlg.Multiselect = True
        If FilDlg.ShowDialog() = DialogResult.OK Then
            Dim FilPth As String, FilNam As String
            For Each FilNam In FilDlg.FileNames
                ' A trailing backslash is kept so that Accept_Click can join the folder and name
                ' directly.
                FilPth = Path.GetDirectoryName(FilNam) & "\"
                FilNam = Path.GetFileName(FilNam)
                PrcGrd.Rows.Add(FilNam, FilPth)
            Next
        End If
        FilDlg.Dispose()
        Accept.Focus()
    End Sub
    Private Sub PrcClear_Click(sender As Object, e As EventArgs) Handles PrcClr.Click
        PrcGrd.Rows.Clear()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt(), ObjKey)
    End Sub
End Class
