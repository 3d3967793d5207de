Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports DotNetSupp
Imports Microsoft.Win32

Public Class GenSymMan
    ''' <summary>
    ''' Starts True so that the SelectedIndexChanged handlers fired while Load sets SclFac are
    ''' ignored, because FillDrawings exits while this flag is set. FillFolders raises it again
    ''' around each rebuild of FolLst.
    ''' </summary>
    Private IsInit As Boolean = True
    Private ObjKey As String = "GenSymMan"
    ''' <summary>
    ''' Load gives this a trailing backslash. A path picked in FolSel_Click has none, and
    ''' FillDrawings always inserts its own "\" before the subfolder name.
    ''' </summary>
    Private SymFol As String = MapDefault.GenSymFol

    ''' <summary>
    ''' A double-click on column 0 inserts the drawing whose full path is held in the Tag of column
    ''' 1 in the same row.
    ''' </summary>
    Private Sub FilGrd_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles FilGrd.CellContentDoubleClick
        If Application.DocumentManager.Count = 0 Then Exit Sub

        If e.ColumnIndex = 0 Then   ' Draw Symbol
            Try
                ' Brings the active editor to the front so the sent command goes to it.
                AppActivate(Caption(ActEdt()))
                Dim SymFil As String = FilGrd.Item(1, e.RowIndex).Tag.ToString
                ' IntelliCAD gets forward slashes and a space after the file name, while the other
                ' branch answers each prompt with a carriage return.
                If ProductType(ActEdt()) = ProductEnum.IntelliCAD Then
                    SymFil = SymFil.Replace("\", "/")
                    SendCommand(ActEdt(), "_-Insert " & SymFil & " ", False, True, True)
                Else
                    SendCommand(ActEdt(), "_-Insert" & vbCr & SymFil & vbCr, False, True, True)
                End If
            Catch ex As Exception
                EchoString(ActEdt(), "DS> " & ex.Message, True)
            End Try
        End If
    End Sub

    Private Sub FolLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FolLst.SelectedIndexChanged
        If Application.DocumentManager.Count = 0 Then Exit Sub

        ' Selection changes made while FillFolders or Load is running are ignored here.
        If Not IsInit Then
            FillDrawings()
        End If
    End Sub

    Private Sub FolSel_Click(sender As Object, e As EventArgs) Handles FolSel.Click
        If Application.DocumentManager.Count = 0 Then Exit Sub

        Using FolDia As New FolderBrowserDialog
            FolDia.Description = "Select Symbol Folder"
            FolDia.ShowNewFolderButton = True
            If GenStrings.IsValid(SymFol) Then FolDia.SelectedPath = SymFol
            ' FillFolders ends with IsInit False, so setting SelectedIndex to 0 raises
            ' SelectedIndexChanged and fills the grid for the first subfolder.
            If FolDia.ShowDialog = vbOK Then
                SymFol = FolDia.SelectedPath
                MapDefault.GenSymFol = SymFol
                StaLab.Text = SymFol
                WebLod.Enabled = True
                FillFolders()
                If FolLst.Items.Count > 0 Then
                    FolLst.SelectedIndex = 0
                    SymInf.Enabled = True
                End If
            End If
        End Using
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt()) Then GenForms.SetDark(Me, AppUseBlu)
        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text
        ' Setting the text before IsInit is cleared keeps SclFac_SelectedIndexChanged from filling
        ' the grid. FillDrawings later reads this text as a size fraction, for example 0.3.
        SclFac.Text = RegGetValue("MapWorks", ObjKey, "SclFac", "0.3")

        If GenStrings.IsValid(SymFol) Then
            SymFol = ForceEnd(SymFol, "\")
            If IO.Directory.Exists(SymFol) = True Then
                StaLab.Text = SymFol
                WebLod.Enabled = True
                FillFolders()
                If FolLst.Items.Count > 0 Then
                    FolLst.SelectedIndex = 0
                    SymInf.Enabled = True
                End If
                ' By now FillFolders has cleared IsInit, so this fills the grid even when FolLst
                ' is empty and no selection change fired.
                FillDrawings()
            Else
                StaLab.Text = "Symbol Folder Doesn't Exist!"
            End If
        Else
            StaLab.Text = "Use System Settings to set symbol folder!"
        End If
        IsInit = False
    End Sub

    Private Sub SclFac_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SclFac.SelectedIndexChanged
        If Application.DocumentManager.Count = 0 Then Exit Sub

        FillDrawings()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        If Application.DocumentManager.Count = 0 Then Exit Sub
        ShowHelp(ActEdt(), ObjKey)
    End Sub

    Private Sub SymInf_Click(sender As Object, e As EventArgs) Handles SymInf.Click
        Dim SymFil As String

        If Application.DocumentManager.Count = 0 Then Exit Sub
        If FilGrd.CurrentCell Is Nothing Then Exit Sub
        ' The Tag is the full path that FillDrawings stored for this row.
        SymFil = FilGrd.Item(1, FilGrd.CurrentCell.RowIndex).Tag
        MsgBox(DwgInformation(SymFil), vbApplicationModal, "Drawing Properties")
    End Sub

    Private Sub WebLod_Click(sender As Object, e As EventArgs) Handles WebLod.Click
        If Application.DocumentManager.Count = 0 Then Exit Sub

        If IO.Directory.Exists(SymFol) Then
            If MsgBox("Download Sample Symbol Library?" & vbNewLine & vbNewLine & "The drawing files will be extracted to the target" & vbNewLine & "folders, replacing existing files of the same name!", vbOKCancel, "MapWorks Symbols") = vbOK Then
                ' A URL stored in the registry overrides the built-in default.
                Dim WebUrl As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "WebUrl", "https://www.vendor.example/patches/symbols.zip")
                Dim TmpFil As String = IO.Path.GetTempPath & "symbols.zip"
                ' Removes any earlier copy, so the Exists check after the download only finds a
                ' file from this run.
                IO.File.Delete(TmpFil)
                Dim DatTim As Date = Now
                EchoString(ActEdt(), "DS> Downloading Library ... ", False)
                ' Lets the echoed text show before the download blocks the thread.
                GenSystem.DoEvents()
                Try
                    My.Computer.Network.DownloadFile(WebUrl, TmpFil)
                Catch ex As Exception
                    EchoString(ActEdt(), "DS> " & ex.Message, True)
                    Exit Sub
                End Try
                EchoString(ActEdt(), "DS> Downloading Library ... " & Now.Subtract(DatTim).TotalSeconds.ToString("0.000 Seconds"), True)
                GenSystem.DoEvents()
                If IO.File.Exists(TmpFil) Then
                    EchoString(ActEdt(), "DS> Extracting Library ... ", False)
                    GenSystem.DoEvents()
                    ' Files are extracted straight into SymFol, and FillFolders then lists any new
                    ' subfolders.
                    DecompressZip(TmpFil, SymFol)
                    IO.File.Delete(TmpFil)
                    ' The time is measured from DatTim, so it covers both the download and the
                    ' extraction.
                    EchoString(ActEdt(), "DS> Extracting Library ... " & Now.Subtract(DatTim).TotalSeconds.ToString("0.000 Seconds"), True)
                    GenSystem.DoEvents()
                    FillFolders()
                    If FolLst.Items.Count > 0 Then
                        FolLst.SelectedIndex = 0
                        SymInf.Enabled = True
                    End If
                End If
            End If
        Else
            MsgBox("Select Symbol Folder First", vbExclamation, Me.Text)
        End If
    End Sub

    Public Function DwgInformation(ByVal DwgFil As String) As String
        Dim DwgDat As DwgDataCls = DwgAllData(DwgFil, True)
        ' Splits the culture-formatted timestamp on spaces. Part 0 is taken as the date and part 1
        ' as the time, and any later part is dropped.
        Dim DatTim() As String = DwgDat.FilInf.LastWriteTime.ToString.Split(" ")
        Return "Drawing: " & vbTab & DwgFil & vbNewLine _
            & "Format: " & vbTab & DwgDat.VerInf.VerStr & vbNewLine _
            & "File Size: " & vbTab & Format(FileLen(DwgFil) / 1024, "###,###,###") & "KB" & vbNewLine _
            & "File Date: " & vbTab & DatTim(0) & vbNewLine _
            & "File Time: " & vbTab & DatTim(1) & vbNewLine
    End Function

    ''' <summary>
    ''' The bitmap scaled by a percentage given as a fraction of its size (1.0 keeps it, 0.5 halves it);
    ''' at least one pixel each way.
    ''' </summary>
    Private Shared Function ScalePercent(SrcBmp As Bitmap, SclPct As Single) As Bitmap
        ' Math.Round and Math.Max set each side. For example, the 200×100 placeholder at 0.3 gives
        ' 60×30, and a fraction near zero still yields 1×1.
        Dim NewWid As Integer = Math.Max(1, CInt(Math.Round(SrcBmp.Width * SclPct)))
        Dim NewHgt As Integer = Math.Max(1, CInt(Math.Round(SrcBmp.Height * SclPct)))
        ' A new bitmap is always returned and the caller owns it. The source is never modified.
        Dim NewBmp As New Bitmap(NewWid, NewHgt)
        Using NewGrf As Graphics = Graphics.FromImage(NewBmp)
            NewGrf.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            NewGrf.DrawImage(SrcBmp, 0, 0, NewWid, NewHgt)
        End Using
        Return NewBmp
    End Function

    Private Sub FillDrawings()
        If IsInit Then Exit Sub

        ' The implicit conversion throws if the text is not numeric.
        Dim SymScl As Single = SclFac.Text
        ' Only .dwg files directly inside the selected subfolder are listed.
        Dim DwgFil() As String = IO.Directory.GetFiles(SymFol & "\" & FolLst.Text, "*.dwg")
        FilGrd.SuspendLayout()
        ' The images are collected before Rows.Clear and disposed only after it, while no cell
        ' still shows them.
        Dim OldImg As New List(Of Image)
        For Each Row As DataGridViewRow In FilGrd.Rows
            If Not Row.IsNewRow AndAlso TypeOf Row.Cells(0).Value Is Image Then OldImg.Add(CType(Row.Cells(0).Value, Image))
        Next
        FilGrd.Rows.Clear()
        For Each Img As Image In OldImg
            Img.Dispose()
        Next
        If DwgFil.Length > 0 Then
            For Each File In DwgFil
                Dim DwgDat As DwgDataCls = DwgAllData(File, True)
                ' A drawing without a preview gets a blank 200×100 bitmap so that every row still
                ' has an image.
                If DwgDat.PrvBmp Is Nothing Then DwgDat.PrvBmp = New Bitmap(200, 100)
                Dim PrvBmp As Bitmap = ScalePercent(DwgDat.PrvBmp, SymScl)
                ' ScalePercent always returns a new bitmap, so the source is disposed here in
                ' every case.
                If PrvBmp IsNot DwgDat.PrvBmp Then DwgDat.PrvBmp.Dispose()
                FilGrd.Rows.Add(PrvBmp, IO.Path.GetFileNameWithoutExtension(File))
                ' Stores the full path used by the insert command and by SymInf_Click.
                FilGrd.Item(1, FilGrd.RowCount - 1).Tag = File
                ' Row height is 15% above the image height. For example, a 30-pixel image gives
                ' CInt(34.5), which is 34.
                If PrvBmp IsNot Nothing Then FilGrd.Rows(FilGrd.RowCount - 1).Height = CInt(PrvBmp.Height * 1.15)
            Next
        End If
        FilGrd.ResumeLayout()
        FilGrd.AutoResizeColumns()
    End Sub

    Private Sub FillFolders()
        ' Prevents the selection changes caused by clearing and refilling the list from reloading
        ' the grid.
        IsInit = True
        FolLst.Items.Clear()
        ' Only the direct subfolders of SymFol are listed, so drawings placed in SymFol itself
        ' never appear.
        Dim SubFol() As String = IO.Directory.GetDirectories(SymFol, "*.*")
        For Each sFolder In SubFol
            ' FillDrawings joins SymFol, "\" and this entry to find the drawings.
            FolLst.Items.Add(SplitLast(sFolder, "\"))
        Next
        IsInit = False
    End Sub
End Class
