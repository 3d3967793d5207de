Imports System.IO
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' ImgTmsTil: the web map tiles (z/x/y) of a zoom level that cover the current view, downloaded
''' into a folder (kept there, so a tile is fetched once) and inserted as images in model space, each
''' over its own extents moved into the drawing system, below the drawing's objects.
''' The tile address is a template: {z} zoom, {x} column, {y} row from the north, {-y} row from the
''' south (TMS).
''' </summary>
Public Class ImgTmsTiles
    ''' <summary>
    ''' Registry key under "MapWorks" that holds this form's TilUrl, ZomLev and TilFol; they are
    ''' read on load and written only after Accept passes its checks.
    ''' </summary>
    Private Const ObjKey As String = "ImgTmsTil"
    ''' <summary>
    ''' Always added to the address list, and also the address used when the registry has none
    ''' saved.
    ''' </summary>
    Private Const DefUrl As String = "https://tile.openstreetmap.org/{z}/{x}/{y}.png"
    ''' <summary>Most tiles fetched by one run.</summary>
    Private Const MaxTil As Integer = 100
    ''' <summary>
    ''' Drawing coordinate system code; while it is empty, ZomLev_ValueChanged leaves the tile count
    ''' unset.
    ''' </summary>
    Private DwgCod As String = ""
    ''' <summary>
    ''' The view extents in LL84, taken once on load; the tile window and count both come from it,
    ''' so a view changed while the form is open is not picked up.
    ''' </summary>
    Private GeoExt As Extents3d

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        TilUrl.Items.Add(DefUrl)
        TilUrl.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TilUrl", DefUrl)
        ' Clamps the saved zoom into the control's Minimum..Maximum, because assigning an
        ' out-of-range value to a NumericUpDown throws.
        ZomLev.Value = Math.Max(ZomLev.Minimum, Math.Min(ZomLev.Maximum, CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomLev", 15))))
        TilFol.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TilFol", MapDefault.GenWebFol)
        DwgCod = Project.DwgCodeGet
        ' The current view, in LL84, is the window the tiles cover.
        Dim LlcPnt, UrcPnt As Point3d
        ExtMath.PntExtents(SupExtEditor.CurrWindow(SupExtEditor.ActEdt), LlcPnt, UrcPnt)
        GeoExt = Project.TransformExtents(DwgCod, "LL84", New Extents3d(LlcPnt, UrcPnt))
        ' Called directly so the tile count is shown before the user touches the zoom.
        ZomLev_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub ZomLev_ValueChanged(sender As Object, e As EventArgs) Handles ZomLev.ValueChanged
        If String.IsNullOrEmpty(DwgCod) Then Exit Sub
        TilCnt.Text = Project.TileWindow(GeoExt, CInt(ZomLev.Value)).TotCnt & " Tile(s)"
    End Sub

    Private Sub FolSel_Click(sender As Object, e As EventArgs) Handles FolSel.Click
        Using FolDlg As New FolderBrowserDialog
            FolDlg.SelectedPath = TilFol.Text
            If FolDlg.ShowDialog = DialogResult.OK Then TilFol.Text = FolDlg.SelectedPath
        End Using
    End Sub

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim UrlTpl As String = TilUrl.Text.Trim
        ' Either {y} (rows from the north) or {-y} (rows from the south) satisfies the row check.
        If Not (UrlTpl.Contains("{z}") AndAlso UrlTpl.Contains("{x}") AndAlso (UrlTpl.Contains("{y}") OrElse UrlTpl.Contains("{-y}"))) Then
            MsgBox("The Tile Address needs {z}, {x} and {y} (or {-y})!", MsgBoxStyle.Information, "MapWorks")
            Exit Sub
        End If
        If Not GenStrings.IsValid(TilFol.Text) Then
            MsgBox("Tile Folder Not Set!", MsgBoxStyle.Information, "MapWorks")
            Exit Sub
        End If
        Dim ZomVal As Integer = CInt(ZomLev.Value)
        Dim TilWin As Project.RowColWind = Project.TileWindow(GeoExt, ZomVal)
        ' Checked before anything is saved or downloaded, so a rejected run leaves the registry
        ' and the folder unchanged.
        If TilWin.TotCnt > MaxTil Then
            MsgBox("Too Many Tiles (" & TilWin.TotCnt & "), Lower the Zoom Level!", MsgBoxStyle.Information, "MapWorks")
            Exit Sub
        End If
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TilUrl", UrlTpl)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomLev", ZomVal)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TilFol", TilFol.Text)
        Directory.CreateDirectory(TilFol.Text)
        ' Braces are stripped so the template parses as a Uri, e.g. ".../{z}/{x}/{y}.png" becomes
        ' ".../z/x/y.png" and gives ".png"; with no extension the files are named ".png".
        Dim FilExt As String = Path.GetExtension(New Uri(UrlTpl.Replace("{", "").Replace("}", "")).AbsolutePath)
        If Not GenStrings.IsValid(FilExt) Then FilExt = ".png"
        Dim InsCnt As Integer = 0
        Dim BadCnt As Integer = 0
        Cursor = Cursors.WaitCursor
        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Tiles:", TilWin.TotCnt)
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim MdlSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            For RowIdx As Integer = TilWin.RowMin To TilWin.RowMax
                For ColIdx As Integer = TilWin.ColMin To TilWin.ColMax
                    ' The cache name depends only on zoom, column and row, e.g. zoom 15, column
                    ' 100, row 200 gives "TMS-15-100-200.png"; an existing file is used whatever
                    ' address it came from.
                    Dim TilFil As String = Path.Combine(TilFol.Text, "TMS-" & ZomVal & "-" & ColIdx & "-" & RowIdx & FilExt)
                    If Not File.Exists(TilFil) Then
                        ' {-y} flips the row to count from the south: at zoom 2 there are 1 << 2 =
                        ' 4 rows, so row 1 becomes 4 - 1 - 1 = 2.
                        Dim TilAdr As String = UrlTpl.Replace("{z}", ZomVal.ToString).Replace("{x}", ColIdx.ToString) _
                            .Replace("{-y}", ((1 << ZomVal) - 1 - RowIdx).ToString).Replace("{y}", RowIdx.ToString)
                        GenSystem.WebDownload(TilAdr, TilFil, "", "", "")
                    End If
                    ' A missing or zero-byte file counts as not available; the empty file is
                    ' deleted so the next run tries to download it again.
                    If File.Exists(TilFil) AndAlso New FileInfo(TilFil).Length > 0 Then
                        ' Corners: lower-left and upper-right of the tile, moved into the drawing.
                        Dim TilPts As List(Of Point3d) = Project.TileExtents(RowIdx, ColIdx, ZomVal)
                        Dim LlcPnt As Point3d = Project.TransformPoint("LL84", DwgCod, TilPts(0))
                        Dim UrcPnt As Point3d = Project.TransformPoint("LL84", DwgCod, TilPts(2))
                        Dim RasDef As RasterImageDef = SupExtDatabase.ImageLoad(SupExtDatabase.ActDbs, TilFil, "")
                        ' Width and height are the differences of the two transformed corners in
                        ' drawing units, so the image stays axis-aligned between those corners.
                        Dim RasImg As RasterImage = SupExtBlockRec.AddImage(MdlSpc, RasDef, LlcPnt, UrcPnt.X - LlcPnt.X, UrcPnt.Y - LlcPnt.Y)
                        SupExtBlockRec.MoveToBottom(MdlSpc, RasImg.ObjectId)
                        InsCnt += 1
                    Else
                        If File.Exists(TilFil) Then File.Delete(TilFil)
                        BadCnt += 1
                    End If
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                Next
            Next
            ' One commit for all tiles; if anything throws first, no image is inserted, but the
            ' files already downloaded stay in the folder.
            AcTrn.Commit()
        End Using
        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
        Cursor = Cursors.Default
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & InsCnt & " Tile(s) Inserted, " & BadCnt & " Not Available (Zoom " & ZomVal & ")", True)
        ' Regen is needed for the new images to show in the view.
        SupExtEditor.ActEdt.Regen()
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

End Class
