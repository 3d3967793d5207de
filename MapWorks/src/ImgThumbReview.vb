' Lists the JPEG files of a chosen folder as thumbnails in a grid, and when a row is clicked shows
' the image's file name, latitude, longitude, altitude, view direction and distance as read from
' the file. If the drawing code label holds a valid code other than LL84 and the image position is
' not the origin, the position is projected into drawing coordinates; when zoom is checked, the
' view is centred there and a pointer is drawn along the view direction. The last folder and both
' check box states are kept in the registry under ObjKey: Load restores them and fills the grid,
' and handle destruction saves them. Load also subscribes to document events so the code label
' refreshes and drawn pointers are cleared as drawings change.
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class ImgThumbReview
    Private Sub FilGrd_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles FilGrd.CellClick
        ' Handles the DataGridView cell click event by displaying the selected image file
        ' and its position information.

        If e.RowIndex < 0 Then Exit Sub
        Dim SelIRow As DataGridViewRow = FilGrd.Rows(e.RowIndex)
        ' The tag holds the full path that FillGrid stored, while the grid itself shows only the
        ' thumbnail.
        Dim CurFil As String = SelIRow.Tag
        FilNam.Text = Path.GetFileName(CurFil)
        Dim ImgPos As GenImage.ImageInfo = GenImage.GetGeoInfo(CurFil)
        LatVal.Text = GenFormat.FmtLatitude(ImgPos.LatVal, 0)
        LonVal.Text = GenFormat.FmtLongitude(ImgPos.LngVal, 0)
        AltVal.Text = ImgPos.AltVal.ToString("0.000")
        AziVal.Text = GenFormat.FmtDmsAng(ImgPos.VueDir, 0)
        DisVal.Text = ImgPos.VueDis.ToString("0.000")
        If GenStrings.IsValid(DwgCod.Text) Then
            Using TrnAct As Transaction = ActDbs.TransactionManager.StartTransaction()
                ' X is longitude, Y is latitude and Z is altitude, so an all-zero position skips
                ' projection and zoom.
                Dim CurPnt As Point3d = New Point3d(ImgPos.LngVal, ImgPos.LatVal, ImgPos.AltVal)
                If Not CurPnt.Equals(Point3d.Origin) AndAlso DwgCod.Text <> "LL84" Then
                    Dim EdiPnt As Point3d = Project.FromLatLon(CurPnt, -1)
                    If ZomOpt.Checked Then
                        EchoString(ActEdt, "DS> Zooming to (" & EdiPnt.ToStringXYZ("") & ")", True)
                        ZoomCenter(ActEdt, EdiPnt, 0)
                        ' Focus is handed to the editor window both before and after the pointer
                        ' is drawn, with DrawClear removing any earlier pointer first.
                        AppActivate(Caption(ActEdt))
                        DrawClear(ActEdt)
                        DrawPointer(ActEdt, EdiPnt, ImgPos.VueDir, 24)
                        AppActivate(Caption(ActEdt))
                    End If
                End If
                TrnAct.Commit()
            End Using
        End If
    End Sub

    Private Sub FolSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FolSel.Click
        ' Handles the Folder button click event by opening a folder browser and displaying
        ' the image files in the selected folder.

        If Application.DocumentManager.Count > 0 Then
            Using SetFol As New FolderBrowserDialog
                SetFol.Description = "Select Image Folder"
                SetFol.ShowNewFolderButton = True
                ' The dialog opens in the last used folder whenever one is set.
                If GenStrings.IsValid(LstFol) Then SetFol.SelectedPath = LstFol
                If SetFol.ShowDialog = DialogResult.OK Then
                    LstFol = SetFol.SelectedPath
                    ' The folder is saved right away as well as on handle destruction.
                    GenRegistry.RegPutValue("MapWorks", ObjKey, "LstFol", LstFol)
                    StaLab.Text = LstFol
                    FillGrid()
                End If
            End Using
        End If
    End Sub

    Private Sub ImgInf_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ImgInf.CheckedChanged
        ' Handles the image info checked event and performs housekeeping chores.

        InfLyo.Visible = ImgInf.Checked
    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Handles the form resize events and updates the thumbnail grid.

        If Directory.Exists(LstFol) Then FillGrid()
    End Sub

    Private Sub MainForm_HandleDestroyed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleDestroyed
        ' Handles the form close event and looks to save settings.

        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstFol", LstFol)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImgInf", ImgInf.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomOpt", ZomOpt.Checked)
        ' RecreatingHandle is true when the handle is rebuilt but the form lives on, so the
        ' handlers added in Load are removed only on real destruction.
        If Not RecreatingHandle Then
            RemoveHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated
            RemoveHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
            RemoveHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Handles the form Load event and performs the operations required to finalize the
        ' proper display and function of the dialog upon creation.

        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If
        ' Registry settings for imagery
        ImgInf.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ImgInf", True)
        ZomOpt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomOpt", True)
        InfLyo.Visible = ImgInf.Checked
        If GenStrings.IsValid(LstFol) Then
            If Directory.Exists(LstFol) Then
                StaLab.Text = LstFol
                FillGrid()
            Else
                StaLab.Text = "Symbol Folder Doesn't Exist!"
            End If
        End If
        AddHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        AddHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        AddHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        ' The handlers are called directly to set the code label and clear pointers for the
        ' drawing already open, since they ignore their arguments.
        DocCreated(Nothing, Nothing)
        DocActivated(Nothing, Nothing)
        DwgCod.Text = Project.DwgCodeGet
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ' Handles the Help button click event.

        If Application.DocumentManager.Count > 0 Then
            ShowHelp(ActEdt, ObjKey)
        End If
    End Sub

#Region "Subroutine for dealing with multiple drawings open"
    Private Sub DocActivated(sender As Object, e As Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs)
        DwgCod.Text = Project.DwgCodeGet
        DrawClear(ActEdt)
    End Sub

    Private Sub DocCreated(sender As Object, e As Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs)
        DwgCod.Text = Project.DwgCodeGet
        DrawClear(ActEdt)
    End Sub

    Private Sub DocToBeDestroyed(sender As Object, e As Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs)
        DrawClear(ActEdt)
        DwgCod.Text = ""
    End Sub
#End Region

    Private Sub FillGrid()
        ' Populates the DataGridView with file names and thumbnails for the selected folder.

        Dim ThmSiz As Single = StaStr.Width - 25
        ' Only *.jpg files are listed, and each thumbnail is StaStr's width less 25 pixels.
        Dim FulLst As String() = Directory.GetFiles(LstFol, "*.jpg")
        Dim FilLst As New List(Of String)(FulLst)
        ' Sorting gives a path order that does not depend on the order GetFiles returns.
        FilLst.Sort()
        FilGrd.SuspendLayout()
        FilGrd.Rows.Clear()
        If FilLst.Count > 0 Then
            For Each TrgFil As String In FilLst          ' Begin thumbnail images added to DataGridView
                Dim ActImg As Image = Image.FromFile(TrgFil)
                ' The height keeps the aspect ratio: a 4000x3000 image at width 200 gives 200 *
                ' 3000 / 4000 = 150.
                Dim AdjHgt As Integer = ThmSiz * ActImg.Height / ActImg.Width
                Dim CurThm As Bitmap = ActImg.GetThumbnailImage(ThmSiz, AdjHgt, Nothing, IntPtr.Zero)
                ' Disposing the full image after taking the thumbnail releases the lock that
                ' Image.FromFile holds on the file.
                ActImg.Dispose()
                Dim NewIdx As Integer = FilGrd.Rows.Add(CurThm)
                FilGrd.Rows(NewIdx).Tag = TrgFil
                ' Rows are 5% taller than their thumbnail, so a 150 pixel image gets a row height
                ' of 158.
                FilGrd.Rows(FilGrd.RowCount - 1).Height = CurThm.Height * 1.05
            Next
        End If
        ' Clearing the current cell leaves no row looking selected after a refill.
        FilGrd.CurrentCell = Nothing
        FilGrd.ResumeLayout()
        FilGrd.AutoResizeColumns()
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private ObjKey As String = "ImgThmRev"
    ''' <summary>
    ''' Field initializers run in declaration order, so ObjKey is already set when the last folder
    ''' is read; the default is C:\ when nothing is stored.
    ''' </summary>
    Private LstFol As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "LstFol", "C:\")
End Class
