' Shows a preview of the image file named by the first hyperlink on whatever entity the cursor
' hovers over in the drawing editor. On load, the form hooks the point monitor of the active
' document, and of each document created afterwards, to HoverCallBack. HoverCallBack turns the
' link into a file path and loads that file into the picture box, or paints an error message into
' a blank bitmap instead. The label shows either the file name or the error text, and clicking it
' copies that text to the clipboard.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms

Public Class ImgLinkInspect

    Dim ObjKey As String = "ImgLnkIns"

    Private Sub DocCreated(sender As Object, e As DocumentCollectionEventArgs)
        ' A Nothing argument comes from MainForm_Load, so the handler falls back to the active
        ' document.
        Dim NewDoc As Document = If(e IsNot Nothing, e.Document, Core.Application.DocumentManager.MdiActiveDocument)
        AddHandler NewDoc.Editor.PointMonitor,
            AddressOf HoverCallBack
    End Sub

    Private Sub ImgClr_Click(sender As Object, e As EventArgs) Handles ImgClr.Click
        If PicBox.Image IsNot Nothing Then
            ' The old image is disposed before it is dropped so its resources are released right
            ' away.
            PicBox.Image.Dispose()
            PicBox.Image = Nothing
        End If
        FilLbl.Text = ""
    End Sub

    Private Sub HoverCallBack(sender As Object, e As PointMonitorEventArgs)

        Dim ImgbjID As ObjectId = ObjectId.Null

        Dim Pths() As FullSubentityPath = e.Context.GetPickedEntities()

        ' Only the first object id of the first picked entity is used; with nothing picked, the id
        ' stays Null and the IsValid check exits.
        If Pths IsNot Nothing AndAlso Pths.Length > 0 Then ImgbjID = Pths(0).GetObjectIds()(0)
        If Not ImgbjID.IsValid Then Exit Sub

        Using Tr As Transaction = ActEdt.Document.TransactionManager.StartTransaction()

            Dim ImgEnt As Entity = Tr.GetObject(ImgbjID, OpenMode.ForRead)

            If ImgEnt.Hyperlinks.Count > 0 Then

                Dim ErrStr As String = ""

                Dim LinkFile As String = ImgEnt.Hyperlinks(0).Name

                If LinkFile.Contains("|") Then LinkFile = GenStrings.SplitLast(LinkFile, "|")

                If GenStrings.IsValid(LinkFile) Then

                    If GenSystem.IsRelativeName(LinkFile) Then
                        ' A relative link is resolved against the full path of the current
                        ' drawing.
                        LinkFile = GenSystem.GetRelativeRev(DwgFull(ActEdt), LinkFile)
                    End If

                    ' The extension is upper-cased before the lookup, so the extension list must
                    ' hold upper-case entries.
                    If GenImage.ImageExtensions.Contains(Path.GetExtension(LinkFile).ToUpper) Then
                        If GenSystem.FileExists(LinkFile) Then
                            Try
                                PicBox.Load(LinkFile)
                                FilLbl.Text = Path.GetFileNameWithoutExtension(LinkFile)
                                FilLbl.ToolTipText = LinkFile
                            Catch ex As Exception
                                ErrStr = "Display Operation Failed!"
                            End Try
                        Else
                            ErrStr = "Referenced File Missing !!!"
                        End If
                    Else
                        ErrStr = "Invalid File Extension !!!"
                    End If

                End If


                ' ErrStr stays empty when the image loads or the link text is invalid, and in
                ' those cases the picture is left as is.
                If GenStrings.IsValid(ErrStr) Then

                    Dim OldImg As Image = PicBox.Image
                    ' The new bitmap is assigned before the old image is disposed, so the picture
                    ' box never holds a disposed image.
                    PicBox.Image = New Bitmap(PicBox.Width, PicBox.Height)
                    If OldImg IsNot Nothing Then OldImg.Dispose()

                    Using gr As Graphics = Graphics.FromImage(PicBox.Image)

                        Using sampleFont As New Font("Tahoma", 10)
                            Dim ImgBound As New Rectangle(0, 0, PicBox.Width, PicBox.Height)
                            TextRenderer.DrawText(gr, ErrStr, sampleFont, ImgBound, Color.Red, Color.Empty,
                                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                        End Using

                    End Using

                    FilLbl.ToolTipText = ErrStr
                    FilLbl.Text = ErrStr

                End If

            End If

        End Using

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        AddHandler Core.Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        PicBox.BackColor = ActEdt.BackColor
        ' This hooks the document that is already open when the form loads, because
        ' DocumentCreated fires only for later documents.
        DocCreated(Nothing, Nothing)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        If Core.Application.DocumentManager.Count > 0 Then ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub FilLbl_Click(sender As Object, e As EventArgs) Handles FilLbl.Click
        ' An empty label means there is nothing to copy, and this check leaves the clipboard
        ' untouched.
        If String.IsNullOrEmpty(FilLbl.Text) Then Exit Sub
        Clipboard.Clear()
        Clipboard.SetText(FilLbl.Text)
        EchoString(ActEdt, vbCrLf & "DS> [" & FilLbl.Text & "] Copied to Clipboard !!!", True)
    End Sub

End Class
