' Runs a dialog inside AutoCAD that lets the user pick a WMS server, list its layers, preview a
' map image for a window of the drawing, and insert that image into the drawing. Load reads the
' server and credential tables and restores the last server and pixel size from the registry.
' Shown or WinPik captures a window in drawing coordinates, and WindowCalcLatLong converts it to
' LL84 in LlcPnt and UrcPnt. WmsCap_Click fills the layer grid from a cached or downloaded
' capabilities document, and WmsImg_Click builds a GetMap URL from the checked layers and that
' window and downloads it to TmpFil. ImgIns_Click copies TmpFil and places the copy back in
' drawing coordinates, and closing saves the settings and deletes TmpFil.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms.DataGridView
Imports System.Windows.Forms.LinkLabel
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Internal
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports System.Xml
Imports DotNetSupp

Public Class ImgWmsBuild
    Private TmsRec As DataRow
    ''' <summary>
    ''' Chosen in WmsCap_Click from the Passwords table and sent with both the capabilities download
    ''' and the map download.
    ''' </summary>
    Private UsrNam As String = ""
    Private PasWrd As String = ""
    ''' <summary>
    ''' Temp path of the last downloaded map, ending in png or jpg; ImgIns_Click copies it and
    ''' FormClosing deletes it.
    ''' </summary>
    Private TmpFil As String = ""
    ''' <summary>
    ''' Coordinate system code of the drawing; an empty code disables the top bar in Shown, and any
    ''' code other than "LL84" makes points be transformed.
    ''' </summary>
    Private DwgCod As String = ""
    ''' <summary>
    ''' Folder where cached capabilities files are read and written by WmsGetCap.
    ''' </summary>
    Private BufFol As String = ""
    ''' <summary>
    ''' Holds the WmsServers and Passwords tables loaded in MainForm_Load.
    ''' </summary>
    Private DatSet As New DataSet
    ''' <summary>
    ''' Cleared at the end of MainForm_Load, so PrcMth_SelectedIndexChanged does nothing while the
    ''' form is still loading.
    ''' </summary>
    Private IsInit As Boolean = True          'no outside sets until init done
    ''' <summary>
    ''' Between the pick in WinPik_Click and the call to WindowCalcLatLong the corners briefly hold
    ''' drawing coordinates; after that, X is longitude and Y is latitude.
    ''' </summary>
    Private LlcPnt As Point3d           'layer in ll84 for ims add
    Private UrcPnt As Point3d           'layer in ll84 for ims add
    ''' <summary>
    ''' Used both as the registry key for saved settings and as the help topic.
    ''' </summary>
    Private ObjKey As String = "ImgWmsGet"
    Private RowCnt As Integer                        'working number of rows
    Private ColCnt As Integer                        'working number of columns
    Private TotCnt As Integer                        'working number of images
    Private RowMin As Long
    Private RowMax As Long
    Private ColMin As Long
    Private ColMax As Long
    ''' <summary>
    ''' Copies the temp image to its own file so that a later download or FormClosing, which both
    ''' reuse or delete TmpFil, cannot remove the image the drawing points to.
    ''' </summary>
    Private Sub ImgIns_Click(sender As Object, e As EventArgs) Handles ImgIns.Click
        ' The file name is the editor prefix, then "WMS", then a date-time key, with TmpFil's
        ' extension (for example ".png") added on the next line.
        Dim DwgFil As String = SupExtEditor.Prefix(SupExtEditor.ActEdt) & "WMS" & GenDateTime.DateTimeKey(Nothing)
        DwgFil += Path.GetExtension(TmpFil)
        Dim SrcLlc As Point3d = LlcPnt
        Dim SrcUrc As Point3d = UrcPnt
        File.Copy(TmpFil, DwgFil, True)
        ' The stored corners are LL84, so drawings in any other system need them transformed back
        ' before the image is placed.
        If DwgCod <> "LL84" Then
            SrcLlc = Project.TransformPoint("LL84", DwgCod, SrcLlc)
            SrcUrc = Project.TransformPoint("LL84", DwgCod, SrcUrc)
        End If
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim MdlDBTR As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            Dim RasDef As RasterImageDef = SupExtDatabase.ImageLoad(SupExtDatabase.ActDbs, DwgFil, "")
            ' Size comes from the corner differences; for example, corners (100,200) and (400,350)
            ' give an image 300 wide and 150 high, anchored at (100,200).
            Dim RasImg As RasterImage = SupExtBlockRec.AddImage(SupExtEditor.ActSpc, RasDef, SrcLlc, SrcUrc.X - SrcLlc.X, SrcUrc.Y - SrcLlc.Y)
            ' The owning block record is opened for write in the same transaction before the image
            ' is moved, and the commit follows.
            SupExtBlockRec.MoveToBottom(AcTrn.GetObject(RasImg.OwnerId, OpenMode.ForWrite), RasImg.ObjectId)
            AcTrn.Commit()
        End Using
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "The imported image(s) should be used for general reference", True)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "only.  Use extreme caution when tracing geometry onto images", True)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "especially if the image represents a large scale area!", True)
        SupExtEditor.ActEdt.Regen()
        Me.Close()
        Return
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "WmsSrv", WmsSrv.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "WmsMax", WmsMax.Text)
        If File.Exists(TmpFil) Then
            File.Delete(TmpFil)
        End If
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads the server list before restoring the saved selection, and sets IsInit to False only
    ''' after every setting is in place.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MsgStr As String
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ' The schema and data files share this base name; the schema is read first so the columns
        ' get their declared types.
        MsgStr = MapDefault.GenDatFol & "\WebImgDat"
        DatSet.ReadXmlSchema(MsgStr & ".xsd")
        DatSet.ReadXml(MsgStr & ".xml")
        If Debugger.IsAttached Then
            For Each RowSel As DataRow In DatSet.Tables("Passwords").Rows
            Next
        End If
        For Each TmsRec As DataRow In DatSet.Tables("WmsServers").Rows
            ' Only servers flagged Enabled are offered, by their Key.
            If TmsRec("Enabled") = True Then WmsSrv.Items.Add(TmsRec("Key"))
        Next
        WmsSrv.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "WmsSrv", "")
        ' The default pixel size is 1200 when nothing has been saved.
        WmsMax.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "WmsMax", "1200")
        BufFol = MapDefault.GenWebFol
        DwgCod = Project.DwgCodeGet
        ' Lets MainForm_KeyDown see Escape before the focused control does.
        Me.KeyPreview = True
        IsInit = False
        GenSystem.DoEvents()
    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the URL box 400 pixels narrower than its bar as the form resizes.
        WmsUrl.Width = WmsBar.Width - 400
    End Sub

    ''' <summary>
    ''' Runs once the form is visible; the initial window is the extents of the current view,
    ''' converted to LL84 and echoed.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        GenSystem.DoEvents()
        ' Without a drawing system no transform is possible, so the whole top bar is disabled.
        If DwgCod = "" Then
            MsgBox("Drawing System Not Set!", MsgBoxStyle.Information, "MapWorks")
            TopBar.Enabled = False
        Else
            ExtMath.PntExtents(SupExtEditor.CurrWindow(SupExtEditor.ActEdt), LlcPnt, UrcPnt)
            ' Called directly with no sender to reset the panels and the preview; IsInit is
            ' already False here.
            PrcMth_SelectedIndexChanged(Nothing, Nothing)
            WindowCalcLatLong()
        End If
    End Sub

    ''' <summary>
    ''' Restores the parameter bar, blanks the status label and its tag so StaLbl_Click launches
    ''' nothing, and clears the preview.
    ''' </summary>
    Private Sub PrcMth_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Not IsInit Then
            WmsBar.Visible = True               'reset param bar
            SplCon.Panel1Collapsed = False      'reset param bar
            StaNot.Text = ""            'hide lab field [AC27]
            StaNot.Tag = ""             'clean lab tag [AC27]
            WindowViewReset()
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
        Return
    End Sub
    Private Sub StaLbl_Click(sender As Object, e As EventArgs) Handles StaNot.Click    ''set to run releases page in user browser [AC27]
        ' The tag holds the target handed to GenSystem.FileLaunch; an empty tag does nothing.
        If StaNot.Tag.ToString.Length > 0 Then
            GenSystem.FileLaunch(StaNot.Tag)
        End If
        Return
    End Sub

    Private Sub StaLbl_MouseEnter(sender As Object, e As EventArgs) Handles StaNot.MouseEnter
        Cursor = Cursors.Hand
        Return
    End Sub

    Private Sub StaLbl_MouseLeave(sender As Object, e As EventArgs) Handles StaNot.MouseLeave
        Cursor = Cursors.Default
        Return
    End Sub

    ''' <summary>
    ''' Hides the form so the user can pick two corners in the drawing, then shows it again whether
    ''' or not the prompts were cancelled.
    ''' </summary>
    Private Sub WinPik_Click(sender As Object, e As EventArgs) Handles WinPik.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim PntOpt As New PromptPointOptions(vbCrLf & "DS> First Corner")
        Dim PntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
        If PntRes.Status = PromptStatus.OK Then
            Dim CnrOpt As New PromptCornerOptions(vbCrLf & "DS> Other Corner", PntRes.Value)
            Dim CnrRes As PromptPointResult = SupExtEditor.ActEdt.GetCorner(CnrOpt)
            If CnrRes.Status = PromptStatus.OK Then
                ' Extents3d sorts the corners into minimum and maximum, so picks made in any order
                ' work; (50,80) then (10,20) give lower left (10,20) and upper right (50,80).
                Dim Ext3d As New Extents3d
                Ext3d.AddPoint(PntRes.Value)
                Ext3d.AddPoint(CnrRes.Value)
                LlcPnt = Ext3d.MinPoint
                UrcPnt = Ext3d.MaxPoint
                ' The new corners are in drawing coordinates, so they are converted to LL84, and
                ' the old preview is then cleared.
                WindowCalcLatLong()
                WindowViewReset()
            End If
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
        Return
    End Sub

    ''' <summary>
    ''' Converts the corners in place, so it expects them in drawing coordinates; it is called once
    ''' after each new window is captured.
    ''' </summary>
    Private Sub WindowCalcLatLong()
        If DwgCod <> "LL84" Then
            LlcPnt = Project.TransformPoint(DwgCod, "LL84", LlcPnt)
            UrcPnt = Project.TransformPoint(DwgCod, "LL84", UrcPnt)
        End If
        ' Echoes the LL84 window with four decimals per value.
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Lat/Long Window (" & LlcPnt.X.ToString("N4") & "," & LlcPnt.Y.ToString("N4") & ")-(" & UrcPnt.X.ToString("N4") & "," & UrcPnt.Y.ToString("N4") & ")", True)
    End Sub

    Private Sub WindowViewReset()
        ' Replaces the preview with a blank bitmap the size of the panel.
        VuePic.Image = New Bitmap(VuePan.Width, VuePan.Height)
    End Sub

    Private Sub WmsCap_Click(sender As Object, e As EventArgs) Handles WmsCap.Click
        ' Single quotes are doubled for DataTable filter syntax, so a key O'Hare becomes
        ' 'O''Hare'; with no matching row the method returns at once.
        Dim MapArr() As DataRow = DatSet.Tables("WmsServers").Select("KEY = '" & WmsSrv.Text.Replace("'", "''") & "'")
        If MapArr.Length = 0 Then Return
        Dim MapRec As DataRow = MapArr(0)
        WmsUrl.Text = MapRec("GetCap")
        ' Each Passwords row whose Server text appears in the capabilities URL sets the
        ' credentials. A later match overrides an earlier one; with no match none are sent.
        UsrNam = "" : PasWrd = ""
        For Each CapRec As DataRow In DatSet.Tables("Passwords").Rows
            Dim SrvStr As String = CapRec("Server")
            If WmsUrl.Text.Contains(SrvStr) Then
                UsrNam = CapRec("Username")
                PasWrd = CapRec("Password")
            End If
        Next
        Cursor = Cursors.WaitCursor
        GenSystem.DoEvents()
        Dim XmlDoc As XmlDocument = WmsGetCap(WmsUrl.Text)
        ' An empty document, as returned by WmsGetCap after a failure, leaves the grid and the
        ' buttons unchanged.
        If XmlDoc.HasChildNodes Then
            Dim RteElm As XmlElement = XmlDoc.DocumentElement
            WmsGrd.Rows.Clear()
            WmsGrd.SuspendLayout()
            ' Auto-sizing is turned off during the bulk fill and set again afterwards.
            For Each AdoCol As DataGridViewColumn In WmsGrd.Columns
                AdoCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Next
            ' The search includes nested Layer elements, so each nested layer is evaluated as its
            ' own row.
            Dim LayLst As XmlNodeList = RteElm.GetElementsByTagName("Layer")
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating:", LayLst.Count)
            For Each LayNod As XmlNode In LayLst
                Dim LayNam As String = ""
                Dim LayTit As String = ""
                Dim Minlon As Double
                Dim Minlat As Double
                Dim Maxlon As Double
                Dim Maxlat As Double
                For Each SubNod As XmlNode In LayNod
                    Select Case SubNod.Name
                        Case "Name" : LayNam = SubNod.InnerText
                        Case "Title" : LayTit = SubNod.InnerText
                        ' Handles both the WMS 1.3.0 bounding box, given as child elements, and
                        ' the 1.1.1 LatLonBoundingBox, given as attributes; Val reads a period as
                        ' the decimal point, and text that is not a number yields 0.
                        Case "EX_GeographicBoundingBox"
                            For Each BndBox As XmlNode In SubNod
                                Select Case BndBox.Name
                                    Case "westBoundLongitude" : Minlon = Val(BndBox.InnerText)
                                    Case "southBoundLatitude" : Minlat = Val(BndBox.InnerText)
                                    Case "eastBoundLongitude" : Maxlon = Val(BndBox.InnerText)
                                    Case "northBoundLatitude" : Maxlat = Val(BndBox.InnerText)
                                End Select
                            Next
                        Case "LatLonBoundingBox"
                            Minlon = Val(SubNod.Attributes("minx").InnerText)
                            Minlat = Val(SubNod.Attributes("miny").InnerText)
                            Maxlon = Val(SubNod.Attributes("maxx").InnerText)
                            Maxlat = Val(SubNod.Attributes("maxy").InnerText)
                    End Select
                Next
                ' Layers without both a Name and a Title are skipped, since GetMap needs the name;
                ' a layer with no bounding box keeps zeros.
                If LayNam.Length > 0 AndAlso LayTit.Length > 0 Then
                    Dim RowNdx As Integer = WmsGrd.Rows.Add()
                    WmsGrd.Item("LayTog", RowNdx).Value = False
                    WmsGrd.Item("LayDes", RowNdx).Value = LayTit
                    WmsGrd.Item("LatBot", RowNdx).Value = Minlat
                    WmsGrd.Item("LonLft", RowNdx).Value = Minlon
                    WmsGrd.Item("LatTop", RowNdx).Value = Maxlat
                    WmsGrd.Item("LonRgt", RowNdx).Value = Maxlon
                    ' The row tag keeps the layer name used in GetMap, while the visible column
                    ' shows the title.
                    WmsGrd.Rows(RowNdx).Tag = LayNam
                End If
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
            Next
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            For Each AdoCol As DataGridViewColumn In WmsGrd.Columns
                AdoCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next
            WmsGrd.Columns("LayDes").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            WmsGrd.ResumeLayout()
            ' Rows are sorted by title, and the size and image controls are enabled only once a
            ' capabilities document has loaded.
            WmsGrd.Sort(WmsGrd.Columns("LayDes"), System.ComponentModel.ListSortDirection.Ascending)
            WmsMax.Enabled = True
            WmsImg.Enabled = True
        End If
        Cursor = Cursors.Default
        GenSystem.DoEvents()
        Return
    End Sub

    ''' <summary>
    ''' Joins the names of the checked layers with commas, for example "roads,rivers", sizes the
    ''' image, fills the server's GetMap template and downloads a preview.
    ''' </summary>
    Private Sub WmsImg_Click(sender As Object, e As EventArgs) Handles WmsImg.Click
        Dim LayStr As String = ""
        For AdoRow As Integer = 0 To WmsGrd.RowCount - 1
            If WmsGrd.Item("LayTog", AdoRow).Value = True Then
                LayStr &= IIf(LayStr.Length > 0, ",", "") & CStr(WmsGrd.Rows(AdoRow).Tag)
            End If
        Next
        If LayStr.Length > 0 Then
            Dim TmpExt As New Extents3d(LlcPnt, UrcPnt)
            Dim WideInt As Integer
            Dim HighInt As Integer
            ' The side chosen by Aspect gets WmsMax and the other side is scaled; with WmsMax 1200
            ' and a window 2 wide and 1 high taking the first branch, the result is 1200 by 600,
            ' rounded to an integer on assignment.
            If SupExtExtents3d.Aspect(TmpExt) > 1 Then    'let default height be set
                WideInt = WmsMax.Text
                HighInt = WmsMax.Text * (SupExtExtents3d.Height(TmpExt) / SupExtExtents3d.Width(TmpExt))
            Else                                    'let default width be set      
                WideInt = WmsMax.Text * (SupExtExtents3d.Width(TmpExt) / SupExtExtents3d.Height(TmpExt))
                HighInt = WmsMax.Text
            End If
            'get base url
            Dim AdoRec As DataRow = DatSet.Tables("WmsServers").Select("KEY = '" & WmsSrv.Text.Replace("'", "''") & "'")(0)
            Dim UrlStr As String = AdoRec("GetMap")
            ' Invariant culture keeps a period as the decimal point in coordinates, whatever the
            ' user's locale.
            UrlStr = UrlStr.Replace("[x1]", LlcPnt.X.ToString(Globalization.CultureInfo.InvariantCulture))
            UrlStr = UrlStr.Replace("[y1]", LlcPnt.Y.ToString(Globalization.CultureInfo.InvariantCulture))
            UrlStr = UrlStr.Replace("[x2]", UrcPnt.X.ToString(Globalization.CultureInfo.InvariantCulture))
            UrlStr = UrlStr.Replace("[y2]", UrcPnt.Y.ToString(Globalization.CultureInfo.InvariantCulture))
            UrlStr = UrlStr.Replace("[LayStr]", LayStr)
            UrlStr = UrlStr.Replace("[ImgWid]", WideInt)
            UrlStr = UrlStr.Replace("[ImgHgt]", HighInt)
            WmsUrl.Text = UrlStr
            Cursor = Cursors.WaitCursor
            GenSystem.DoEvents()
            ' The file ends in png only when the URL asks for image/png, and in jpg otherwise.
            TmpFil = Path.GetTempPath & "tempfile." & IIf(UrlStr.ToLower.Contains("image/png"), "png", "jpg")
            If WmsGetMap(UrlStr, TmpFil) Then
                Using ImgStr As New FileStream(TmpFil, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Using StrImg As Image = Image.FromStream(ImgStr)
                        ' The image is copied into a new Bitmap so the file stream can close
                        ' without locking TmpFil, which is later copied and deleted.
                        VuePic.Image = New Bitmap(StrImg)
                    End Using
                    ImgStr.Close()
                End Using
            End If
            Cursor = Cursors.Default
            GenSystem.DoEvents()
        Else
            MsgBox("No Layers Selected", MsgBoxStyle.Exclamation, Text)
        End If
        Return
    End Sub

    ''' <summary>
    ''' Commits a check-box edit at once so that WmsImg_Click reads the new value even for the cell
    ''' that still has focus.
    ''' </summary>
    Private Sub WmsGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles WmsGrd.CurrentCellDirtyStateChanged
        If WmsGrd.IsCurrentCellDirty Then
            WmsGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Shows the server description and disables the image controls, so capabilities must be
    ''' fetched again before a map is requested.
    ''' </summary>
    Private Sub WmsSrv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WmsSrv.SelectedIndexChanged
        If WmsSrv.SelectedIndex > -1 Then
            Dim AdoRec As DataRow = DatSet.Tables("WmsServers").Select("KEY = '" & WmsSrv.Text.Replace("'", "''") & "'")(0)
            WmsDes.Text = AdoRec("Desc")
        End If
        WmsMax.Enabled = False
        WmsImg.Enabled = False
        WmsUrl.Text = ""
    End Sub

    Private Sub WmsAll_Click(sender As Object, e As EventArgs) Handles WmsAll.Click
        WmsGrdToggle(True)
        Return
    End Sub
    Private Sub WmsExl_Click(sender As Object, e As EventArgs) Handles WmsExl.Click
        GenDataGrid.SendToExcel(WmsGrd, False)
        Return
    End Sub
    Private Sub WmsNon_Click(sender As Object, e As EventArgs) Handles WmsNon.Click
        WmsGrdToggle(False)
        Return
    End Sub

    Private Sub WmsWrd_Click(sender As Object, e As EventArgs) Handles WmsWrd.Click
        GenDataGrid.SendToWord(WmsGrd, False)
        Return
    End Sub

    ''' <summary>
    ''' Sets every row's check box to SetTog, showing progress; layout is suspended during the loop.
    ''' </summary>
    Private Sub WmsGrdToggle(SetTog As Boolean)
        WmsGrd.SuspendLayout()
        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Setting:", WmsGrd.RowCount)
        For RowNdx As Integer = 0 To WmsGrd.RowCount - 1
            WmsGrd.Item("LayTog", RowNdx).Value = SetTog
            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
        Next
        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
        WmsGrd.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Uses a cache file only when the selected server's row, matched without regard to case, has
    ''' Cache set; otherwise CapFil stays empty and the download branch runs without saving a copy.
    ''' </summary>
    Private Function WmsGetCap(ByVal CapPrm As String) As XmlDocument
        Dim CapFil As String = ""
        For Each CapRec As DataRow In DatSet.Tables("WmsServers").Rows
            If CapRec("Key").ToString.ToUpper = WmsSrv.Text.ToUpper AndAlso
                CapRec("Cache") = True Then
                CapFil = BufFol & "\" & CapRec("Key") & " Capabilities.xml"
            End If
        Next
        Dim XmlDoc As New XmlDocument
        ' Stops the document from resolving external resources while loading.
        XmlDoc.XmlResolver = Nothing
        If File.Exists(CapFil) Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Retrieving Cached Capabilities ... ", False)
            XmlDoc.Load(CapFil)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Retrieving Cached Capabilities ... Done.", True)
        Else
            Try
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Requesting Capabilities File ... ", False)
                Dim CapTmp As String = Path.GetTempPath & "tempfile.xml"
                GenSystem.WebDownload(CapPrm, CapTmp, UsrNam, PasWrd, "")
                XmlDoc.Load(CapTmp)
                ' The downloaded document is saved to the cache only after it has loaded and when
                ' no cached copy exists yet.
                If CapFil.Length > 0 AndAlso Not File.Exists(CapFil) Then XmlDoc.Save(CapFil)
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Requesting Capabilities File ... Done.", True)
            Catch ex As Exception
                ' Any error is shown and the empty document is returned, and WmsCap_Click treats
                ' that as nothing to list.
                MsgBox(ex.ToString, MsgBoxStyle.ApplicationModal)
            End Try
        End If
        Return XmlDoc
    End Function
    ''' <summary>
    ''' Returns True only when the download succeeded.
    ''' </summary>
    Private Function WmsGetMap(ByVal MapPrm As String, ByVal FilNam As String) As Boolean
        ' An exception is shown to the user and leaves the result False, so the caller skips the
        ' preview.
        Dim RetBol As Boolean = False
        Try
            RetBol = GenSystem.WebDownload(MapPrm, FilNam, UsrNam, PasWrd, "")
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.ApplicationModal)
        End Try
        Return RetBol
    End Function

    ''' <summary>
    ''' Copies the source stream to the target file in chunks until Read returns 0; the VB array
    ''' bound makes the buffer 4097 bytes long.
    ''' </summary>
    Private Shared Sub WmsStreamToFile(ByVal SrcStr As Stream, ByVal TarFil As String)
        Using StrBuf As New BufferedStream(SrcStr)
            Using StrFil As FileStream = File.OpenWrite(TarFil)
                Dim ByteCnt As Integer
                Dim StrByt(4096) As Byte
                Do
                    ByteCnt = StrBuf.Read(StrByt, 0, StrByt.Length)
                    If ByteCnt > 0 Then StrFil.Write(StrByt, 0, ByteCnt)
                Loop While ByteCnt > 0
            End Using
        End Using
    End Sub

End Class
