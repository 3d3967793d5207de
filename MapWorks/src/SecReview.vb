' Previews blocks from the active drawing as sections of the chosen alignment, rendering the
' selected block into a picture box and exporting selections as drawing files, single images or a
' multipage TIFF. Load fills the alignment list and a sorted list of block names, then clears
' IsInit. Shown then calls the alignment handler, which fills the section list and selects its
' first entry, and that selection renders the preview. IsInit blocks the list and rendering
' handlers while the form loads and while bulk selection changes run. DisBmp holds the displayed
' image, and the splitter width and background choice are stored in the registry.
Imports MapWorks
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.IO
Imports System.Drawing.Imaging
Namespace Global.MapWorks
Public Class SecReview
    ''' <summary>
    ''' Starts True so that handlers fired while Load fills the controls do nothing until Load has
    ''' finished.
    ''' </summary>
    Private IsInit As Boolean = True
    Private BlkLst As New List(Of String)
    ''' <summary>
    ''' Owned by the form: it is disposed when a new render replaces it and again on closing.
    ''' </summary>
    Private DisBmp As Bitmap = Nothing
    Private ObjKey As String = "SecQuiRev"
    ''' <summary>
    ''' Fallback preview background used when TbrBak is "0"; it is read once, when the form is
    ''' constructed.
    ''' </summary>
    Private BakCol As System.Drawing.Color = SupExtEditor.BackColor(SupExtEditor.ActEdt)
    ''' <summary>
    ''' Rebuilds the section list from BlkLst, keeping names that begin with the alignment text and
    ''' contain "+", so "A1" keeps "A1+100" but drops "A1" and "B1+100". Because BlkLst is sorted,
    ''' sections appear in name order.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged

        If IsInit = False Then

            SecLst.Items.Clear()

            For Each BLkStr As String In BlkLst
                If BLkStr.StartsWith(AliLst.Text) AndAlso BLkStr.Contains("+") Then SecLst.Items.Add(BLkStr)
            Next

            ' Setting the index fires the section handler, which renders the first section; an
            ' empty list leaves the previous image in place.
            If SecLst.Items.Count > 0 Then SecLst.SelectedIndex = 0 Else Exit Sub

        End If

    End Sub

    Private Sub ConAll_Click(sender As Object, e As EventArgs) Handles ConAll.Click

        ' IsInit stays True during the loop so that each SetSelected call does not trigger a
        ' render.
        IsInit = True

        For ItrItm As Integer = 0 To SecLst.Items.Count - 1
            SecLst.SetSelected(ItrItm, True)
        Next

        IsInit = False

    End Sub

    Private Sub ConNon_Click(sender As Object, e As EventArgs) Handles ConNon.Click

        IsInit = True

        For ItrItm As Integer = 0 To SecLst.Items.Count - 1
            SecLst.SetSelected(ItrItm, False)
        Next

        IsInit = False

    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' The same check appears in Load: on non-AutoCAD hosts the form's state is saved through
        ' FormSave, with ObjKey passed in Tag.
        If SupExtEditor.ProductType(SupExtEditor.ActEdt) <> SupExtEditor.ProductEnum.AutoCAD Then
            Tag = ObjKey
            SupExtEditor.FormSave(SupExtEditor.ActEdt, Me)
        End If

        ' Load reads both values back; TbrBak is stored as an integer.
        DotNetSupp.GenRegistry.RegPutValue("TaltaZa", ObjKey, "SplCon", SplCon.Panel1.Width)
        DotNetSupp.GenRegistry.RegPutValue("TaltaZa", ObjKey, "TbrBak", DotNetSupp.GenStrings.ToInteger(TbrBak.Text))

        If DisBmp IsNot Nothing Then DisBmp.Dispose()

    End Sub
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)

        If SupExtEditor.ProductType(SupExtEditor.ActEdt) <> SupExtEditor.ProductEnum.AutoCAD Then
            Tag = ObjKey
            SupExtEditor.FormLoad(SupExtEditor.ActEdt, Me)
        End If

        If System.Diagnostics.Debugger.IsAttached = False Then Text = "TaltaZa " & Text

        ' Background choices 0 to 255. Any value other than 0 goes through SupExtColor.ACI2System,
        ' and 0 selects BakCol.
        For ItrCnt As Integer = 0 To 255
            TbrBak.Items.Add(ItrCnt)
        Next

        SplCon.SplitterDistance = DotNetSupp.GenRegistry.RegGetValue("TaltaZa", ObjKey, "SplCon", SplCon.Panel1.Width)
        TbrBak.Text = DotNetSupp.GenRegistry.RegGetValue("TaltaZa", ObjKey, "TbrBak", "0")

        ' A blank bitmap the size of the picture box, so Copy and Save have an image before the
        ' first render.
        DisBmp = New Bitmap(PicBox.Width, PicBox.Height)
        PicBox.Image = DisBmp

        ' The transaction is only read through and is disposed without a commit.
        Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            ' Populate alignment list
            Dim AliStrLst As List(Of String) = Alignments.GetList()

            If AliStrLst.Count > 0 Then
                AliLst.Items.AddRange(AliStrLst.ToArray)
                AliLst.SelectedIndex = 0
            End If

            BlkLst = SupExtDatabase.BlockList(SupExtDatabase.ActDbs, False, False)

        End Using

        KeyPreview = True
        BlkLst.Sort()
        ' Cleared last so that the Shown handler's call to the alignment handler does its work.
        IsInit = False

    End Sub

    Private Sub SecReview_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Re-renders because ImageCapture takes the current picture box size, so the preview
        ' follows the new size; IsInit guards any Resize that comes before Load.
        SecLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        AliLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub SecLst_MouseClick(sender As Object, e As MouseEventArgs) Handles SecLst.MouseClick

        If e.Button = MouseButtons.Right Then ConMnu.Show()

    End Sub

    Private Sub SecLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SecLst.SelectedIndexChanged

        ' Renders only when exactly one section is selected, so a multiple selection keeps the
        ' last preview.
        If IsInit = False AndAlso SecLst.SelectedItems.Count = 1 Then

            ' "0" gives BakCol; any other entry, such as "7", gives the color ACI2System returns
            ' for 7.
            Dim ImgBak As System.Drawing.Color = IIf(TbrBak.Text = "0", BakCol, SupExtColor.ACI2System(DotNetSupp.GenStrings.ToInteger(TbrBak.Text)))

            Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

                Dim BtrId = SupExtDatabase.ActDbs.BlockTableId
                ' Replaces the block table id with the id of the record named by the selected
                ' section.
                BtrId = CType(BtrId.GetObject(OpenMode.ForRead), BlockTable)(SecLst.Text)

                Using ImgBmp As Bitmap = SupExtBridge.ImageCapture(CType(BtrId.GetObject(OpenMode.ForRead), BlockTableRecord), PicBox.Width, PicBox.Height, ImgBak)

                    ' The new image is shown before the old one is disposed, so the picture box
                    ' never points at a disposed bitmap. The clone is needed because the Using
                    ' block disposes ImgBmp.
                    Dim OldBmp As Bitmap = DisBmp
                    DisBmp = CType(ImgBmp.Clone, Bitmap)
                    PicBox.Image = DisBmp
                    If OldBmp IsNot Nothing Then OldBmp.Dispose()

                    ' Leaving through Exit Sub still disposes ImgBmp and the transaction.
                    Exit Sub

                End Using
            End Using
        End If

    End Sub

    Private Sub TbrBak_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TbrBak.SelectedIndexChanged
        SecLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        Clipboard.SetImage(DisBmp)
    End Sub

    Private Sub TbrExp_Click(sender As Object, e As EventArgs) Handles TbrExp.Click

        ' One selection asks for a single file name; any other count, including zero, asks for a
        ' folder and writes each selected block to it.
        If SecLst.SelectedItems.Count = 1 Then

            Dim SavFile As New SaveFileDialog

            SavFile.Filter = "AutoCAD Drawing File (*.dwg)|*.dwg"
            SavFile.Title = "Create Drawing File"
            SavFile.FileName = SecLst.Text

            If SavFile.ShowDialog = DialogResult.OK Then

                Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

                    Dim BtrDwg = CType(SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)

                    ' The table and record are opened for write and the transaction is disposed
                    ' without a commit.
                    SupExtBridge.WriteToFile(CType(ActTra.GetObject(BtrDwg(SecLst.Text), OpenMode.ForWrite), BlockTableRecord), SavFile.FileName, False)

                End Using

            End If

        Else

            Dim FolDlg As New FolderBrowserDialog

            FolDlg.Description = "Select Folder"
            FolDlg.ShowNewFolderButton = False
            FolDlg.SelectedPath = SupExtEditor.DwgPath(SupExtEditor.ActEdt)

            If FolDlg.ShowDialog = DialogResult.OK Then

                Dim FolPth As String = FolDlg.SelectedPath

                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", SecLst.SelectedItems.Count)

                For Each BlkStr As String In SecLst.SelectedItems

                    ' The file is named after the block, so folder "Out" and block "A1+100" give
                    ' "Out\A1+100.dwg".
                    Dim BlkDwg As String = FolPth & "\" & BlkStr & ".dwg"

                    Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

                        Dim BtrDwg = CType(SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)

                        SupExtBridge.WriteToFile(CType(ActTra.GetObject(BtrDwg(BlkStr), OpenMode.ForWrite), BlockTableRecord), BlkDwg, False)

                    End Using

                    ' One progress step per block, matching the count given to ProgressInit.
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

                Next

                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

            End If
        End If

    End Sub

    Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        ' A single selection saves the current preview, DisBmp, rather than a fresh render.
        If SecLst.SelectedItems.Count = 1 Then

            Using SavFil As New SaveFileDialog

                SavFil.Filter = DotNetSupp.GenImage.ImageFilters
                SavFil.Title = "Create Image File"
                SavFil.FileName = SecLst.Text
                SavFil.DefaultExt = "png"

                If SavFil.ShowDialog = DialogResult.OK Then

                    Dim SavStr As String = SavFil.FileName
                    ' The format comes from the last three characters of the name, so "sec.png"
                    ' passes "png" to FormatByExt.
                    DisBmp.Save(SavStr, DotNetSupp.GenImage.FormatByExt(SavStr.Substring(SavStr.Length - 3)))

                End If
            End Using

        Else

            ' Any other selection count produces one multipage TIFF named after the alignment.
            Using SavFil As New SaveFileDialog

                SavFil.Filter = "Tagged Image File (*.tif)|*.tif"
                SavFil.Title = "Create MultiPage Image File"
                SavFil.FileName = AliLst.Text

                If SavFil.ShowDialog = DialogResult.OK Then

                    Dim SavStr As String = SavFil.FileName

                    ' TIFF encoder
                    Dim TiffEnc As ImageCodecInfo = Nothing
                    ' Picks the installed encoder whose MIME type is image/tiff.
                    For Each CodInfo As ImageCodecInfo In ImageCodecInfo.GetImageEncoders()
                        If CodInfo.MimeType = "image/tiff" Then TiffEnc = CodInfo
                    Next
                    Dim MultiEnc As Encoder = Encoder.SaveFlag
                    Dim EncPrm As New EncoderParameters(1)
                    ' The first frame is saved with MultiFrame, which creates the file and keeps
                    ' it open for later SaveAdd calls.
                    EncPrm.Param(0) = New EncoderParameter(MultiEnc, CLng(EncoderValue.MultiFrame))
                    Dim ImgCnt As Integer = 0

                    Dim MulBmp As Bitmap = Nothing
                    Try

                    ' Set block table base object
                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", SecLst.SelectedItems.Count)
                    Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                        Dim BlkTblBas = SupExtDatabase.ActDbs.BlockTableId
                        Dim BlkTbl = CType(BlkTblBas.GetObject(OpenMode.ForRead), BlockTable)
                        For Each BlkStr As String In SecLst.SelectedItems
                            BlkTblBas = BlkTbl(BlkStr)
                            ' Pages use a transparent background at the picture box size, whatever
                            ' TbrBak is set to.
                            Using ImgBmp As Bitmap = SupExtBridge.ImageCapture(CType(BlkTblBas.GetObject(OpenMode.ForRead), BlockTableRecord), PicBox.Width, PicBox.Height, System.Drawing.Color.Transparent)
                                ' The first capture is cloned into MulBmp, which owns the open
                                ' file; each later page is appended with FrameDimensionPage.
                                If ImgCnt = 0 Then
                                    MulBmp = CType(ImgBmp.Clone, Bitmap)
                                    MulBmp.Save(SavStr, TiffEnc, EncPrm)
                                Else
                                    ' Save each successive page
                                    EncPrm.Param(0) = New EncoderParameter(MultiEnc, CLng(EncoderValue.FrameDimensionPage))
                                    Using PagBmp As Bitmap = CType(ImgBmp.Clone, Bitmap)
                                        MulBmp.SaveAdd(PagBmp, EncPrm)
                                    End Using
                                End If
                                ' The last selected item flushes and closes the file. With three
                                ' selections, index 0 saves, 1 and 2 append, and 2 also flushes.
                                If ImgCnt = SecLst.SelectedItems.Count - 1 Then
                                    ' close the multi image file
                                    EncPrm.Param(0) = New EncoderParameter(MultiEnc, CLng(EncoderValue.Flush))
                                    MulBmp.SaveAdd(EncPrm)
                                End If
                                ImgCnt += 1
                            End Using
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                        ActTra.Commit()
                    End Using
                    Finally
                        ' Disposes the first-frame bitmap even if a capture or an encoder call
                        ' throws.
                        If MulBmp IsNot Nothing Then MulBmp.Dispose()
                    End Try

                    Exit Sub

                End If
            End Using
        End If

    End Sub

End Class
End Namespace
