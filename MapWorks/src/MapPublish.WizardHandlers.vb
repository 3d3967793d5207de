Imports System.IO
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' The publishing wizard's handlers: its pages are stepped with Back and Next, and Next on the last
''' page writes the web page (Leaflet or Google Maps) or Google Earth file named in FilNam.
''' </summary>
Partial Public Class MapPublish

    ''' <summary>
    ''' Load fills every control before the user sees the form; OidLst and StyDic are created here
    ''' because LoadStyles, GeoSource_CheckedChanged and GenerateEarth all use them.
    ''' </summary>
    Private Sub MapPublish_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' IsInit stays True while controls are filled, so OutputChanged and
        ' KmlFormat_CheckedChanged, which fire when OutKml or the format buttons are set below,
        ' leave FilNam alone.
        IsInit = True
        ObjKey = "MapFilPub"
        FilKey = "MapWorks KML Blocks"
        DwgCod = Project.DwgCodeGet()
        OidLst = New List(Of ObjectId)
        StyDic = New Dictionary(Of String, String)
        LoadStyles()
        SvyPts = New List(Of SurveyPoint)
        UniScl = SupExtUnits.UnitScale(-1, 6)
        ' OrgCap keeps the Next button's starting caption, so PageShown can put it back after the
        ' final page has changed it to Publish.
        OrgCap = PrgFor.Text
        BuildAllLayers()
        LeaBak.SelectedIndex = 0
        ' Zoom levels 1 to 20 fill both the initial and the index zoom lists; when the registry
        ' has no saved values, they start at 15 and 17.
        For Zom As Integer = 1 To 20
            ZomIni.Items.Add(Zom.ToString) : IndZom.Items.Add(Zom.ToString)
        Next
        ZomIni.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomIni", "15"))
        IndZom.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "IndZom", "17"))
        FntNam.Items.AddRange(New Object() {"Arial", "Tahoma", "Verdana", "Times New Roman"})
        FntNam.Text = "Arial"
        FntSiz.Items.AddRange(New Object() {"8pt", "9pt", "10pt", "11pt", "12pt"})
        FntSiz.Text = "10pt"
        GmpOpt.Items.AddRange(New Object() {"ROADMAP", "SATELLITE", "HYBRID", "TERRAIN"})
        GmpOpt.SelectedIndex = 0
        GmpKey.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "GmpKey", ""))
        GeoOvr.Items.AddRange(New Object() {"<None>", "Black", "White", "Red", "Yellow"})
        GeoOvr.SelectedIndex = 0
        GeoFno.Checked = True
        GeoUsd.Checked = True
        For Each LayNam As String In SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False)
            GeoLay.Items.Add(LayNam)
        Next
        ' The click handler ignores its arguments, so calling it with Nothing selects every layer
        ' as the starting choice.
        LayAll_Click(Nothing, Nothing)
        HdrTxt.Text = SupExtEditor.DwgName(SupExtEditor.ActEdt)
        Dim DwgDir As String = SupExtEditor.DwgPath(SupExtEditor.ActEdt)
        ' The registry holds Gmp, Kml or Lea, and any other value, including a missing one, picks
        ' Leaflet.
        Select Case CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "OutTyp", "Lea"))
            Case "Gmp" : OutGmp.Checked = True
            Case "Kml" : OutKml.Checked = True
            Case Else : OutLea.Checked = True
        End Select
        ' The output starts beside the drawing under the drawing's name, with .kml for Google
        ' Earth and .html otherwise, whatever the zip choice.
        FilNam.Text = Path.Combine(DwgDir, Path.GetFileNameWithoutExtension(SupExtEditor.DwgName(SupExtEditor.ActEdt)) & If(OutKml.Checked, ".kml", ".html"))
        UpdateCheck()
        UpdateRange()
        ' IsInit is cleared before PageShown, so the user's later changes to the output type or
        ' KML format rename the file.
        IsInit = False
        PageShown()
    End Sub

    Private Sub MapPublish_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing runs on Cancel and after publishing, because PrgFor_Click calls Close, so
        ' these choices are saved either way and restored by the next Load.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomIni", ZomIni.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IndZom", IndZom.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GmpKey", GmpKey.Text)
        ' The output type is stored with the same three codes that Load reads back.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OutTyp", If(OutGmp.Checked, "Gmp", If(OutKml.Checked, "Kml", "Lea")))
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

#Region "Wizard pages"

    ''' <summary>The pages the chosen output uses: Leaflet skips KML, Google Maps and KML skip the page layout.</summary>
    Private Function PageUsed(PagObj As TabPage) As Boolean
        If PagObj Is TabKml Then Return OutKml.Checked
        If PagObj Is TabHtm Then Return OutLea.Checked
        If PagObj Is TabLea Then Return Not OutKml.Checked
        ' Pages not named above are always visited, including TabFin.
        Return True
    End Function

    Private Sub PageShown()
        ' Back is disabled only on the first tab, and the Next caption reads Publish only on
        ' TabFin.
        PrgBak.Enabled = TabCon.SelectedIndex > 0
        PrgFor.Text = If(TabCon.SelectedTab Is TabFin, "Publish", OrgCap)
    End Sub

    Private Sub PrgBak_Click(sender As Object, e As EventArgs) Handles PrgBak.Click
        ' Steps back over unused pages but stops at index 0, so the first page is shown even if
        ' PageUsed rejects it; for example, from index 3 with index 2 unused, the wizard lands on
        ' 1.
        Dim PagInd As Integer = TabCon.SelectedIndex - 1
        While PagInd > 0 AndAlso Not PageUsed(TabCon.TabPages(PagInd))
            PagInd -= 1
        End While
        ' Math.Max clamps the result to the first page if stepping back went below it.
        TabCon.SelectedIndex = Math.Max(0, PagInd)
        PageShown()
    End Sub

    Private Sub PrgFor_Click(sender As Object, e As EventArgs) Handles PrgFor.Click
        ' On the final page, Next writes the chosen output and then closes the form, which saves
        ' the settings through FormClosing.
        If TabCon.SelectedTab Is TabFin Then
            If OutLea.Checked Then
                GenerateLeaf()
            ElseIf OutGmp.Checked Then
                GenerateMaps()
            Else
                GenerateEarth()
            End If
            Close()
        Else
            ' Steps forward over unused pages, but the loop stops at the last tab, so that tab is
            ' reached even if PageUsed rejects it; for example, from index 1 with index 2 unused,
            ' the wizard lands on 3.
            Dim PagInd As Integer = TabCon.SelectedIndex + 1
            While PagInd < TabCon.TabCount - 1 AndAlso Not PageUsed(TabCon.TabPages(PagInd))
                PagInd += 1
            End While
            TabCon.SelectedIndex = PagInd
            PageShown()
        End If
    End Sub

    Private Sub OutputChanged(sender As Object, e As EventArgs) Handles OutLea.CheckedChanged, OutGmp.CheckedChanged, OutKml.CheckedChanged
        ' Nothing is renamed during Load, or when GenStrings.IsInvalid rejects the current name.
        If IsInit OrElse GenStrings.IsInvalid(FilNam.Text) Then Exit Sub
        ' Only the extension changes; for example, site.html becomes site.kmz when Google Earth is
        ' chosen with the zipped format.
        FilNam.Text = Path.ChangeExtension(FilNam.Text, If(OutKml.Checked, If(KmlZip.Checked, ".kmz", ".kml"), ".html"))
    End Sub

    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Using FilDlg As New SaveFileDialog
            ' The filter follows the output type, but the returned name is taken as given, so its
            ' extension is not forced to match.
            FilDlg.Filter = If(OutKml.Checked, "Google Earth (*.kml;*.kmz)|*.kml;*.kmz", "Web Page (*.html)|*.html")
            FilDlg.Title = "Specify Output File"
            FilDlg.FileName = FilNam.Text
            If FilDlg.ShowDialog = DialogResult.OK Then FilNam.Text = FilDlg.FileName
        End Using
    End Sub

#End Region

#Region "Objects"

    ''' <summary>Drawing objects: every object on the chosen layers; selected objects: the picked ones on them.</summary>
    Private Sub GeoSource_CheckedChanged(sender As Object, e As EventArgs) Handles GeoUsd.CheckedChanged, GeoUsl.CheckedChanged
        ' The pick button works only in selected-objects mode, and switching back to drawing
        ' objects empties OidLst, which GenerateEarth reads as all of model space; the Nothing
        ' check covers the handler running before Load creates the list.
        GeoSel.Enabled = GeoUsl.Checked
        If GeoUsd.Checked AndAlso OidLst IsNot Nothing Then OidLst.Clear()
    End Sub

    Private Sub GeoSel_Click(sender As Object, e As EventArgs) Handles GeoSel.Click
        ' The form is hidden so objects can be picked in the drawing, and it is shown again
        ' whether or not the pick succeeded.
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection
        ' A successful pick replaces the earlier list rather than adding to it, and a cancelled
        ' pick keeps the earlier list.
        If SelRes.Status = PromptStatus.OK Then OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub

    Private Sub LayAll_Click(sender As Object, e As EventArgs) Handles LayAll.Click
        For LayInd As Integer = 0 To GeoLay.Items.Count - 1
            GeoLay.SetSelected(LayInd, True)
        Next
    End Sub

    Private Sub LayNon_Click(sender As Object, e As EventArgs) Handles LayNon.Click
        GeoLay.ClearSelected()
    End Sub

#End Region

#Region "Map and page"

    Private Sub LeaBak_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LeaBak.SelectedIndexChanged
        ' A new background choice can change which options apply, so both update routines run
        ' again.
        UpdateCheck()
        UpdateRange()
    End Sub

    Private Sub LeaOvl_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles LeaOvl.CurrentCellDirtyStateChanged
        ' Commits a cell edit, such as a checkbox tick, at once, so the value changes immediately
        ' rather than when the cell loses focus.
        If LeaOvl.IsCurrentCellDirty Then LeaOvl.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub LeaOvl_CurrentCellChanged(sender As Object, e As EventArgs) Handles LeaOvl.CurrentCellChanged
        ' Moving between overlay rows reruns the same updates as a background change.
        UpdateCheck()
        UpdateRange()
    End Sub

    Private Sub GmpBro_Click(sender As Object, e As EventArgs) Handles GmpBro.Click
        GenSystem.FileLaunch("https://developers.google.com/maps/documentation/javascript/get-api-key")
    End Sub

    ''' <summary>The header, footer and index colour swatches: a click picks the colour.</summary>
    Private Sub Swatch_Click(sender As Object, e As EventArgs) Handles HdrBak.Click, HdrFor.Click, FtrBak.Click, FtrFor.Click, IndBak.Click, IndFor.Click
        ' The sender is one of the six swatch panels, and its BackColor is the stored colour, so
        ' the picked colour is read back from the panel later.
        Dim PanObj As Panel = CType(sender, Panel)
        ' The dialog opens on the current colour, and cancelling keeps it.
        Using ColDlg As New ColorDialog With {.Color = PanObj.BackColor, .FullOpen = True}
            If ColDlg.ShowDialog = DialogResult.OK Then PanObj.BackColor = ColDlg.Color
        End Using
    End Sub

#End Region

#Region "KML"

    Private Sub KmlImageMode_CheckedChanged(sender As Object, e As EventArgs) Handles KmlEmb.CheckedChanged, KmlLnk.CheckedChanged
        ' Width and height apply only to embedded images, which GenerateEarth resizes as it writes
        ' them into the .kmz.
        KmlHgt.Enabled = KmlEmb.Checked
        KmlWid.Enabled = KmlEmb.Checked
    End Sub

    Private Sub KmlFormat_CheckedChanged(sender As Object, e As EventArgs) Handles KmlAsc.CheckedChanged, KmlZip.CheckedChanged
        ' Renames only in Google Earth mode and outside Load: plain text gives .kml and zipped
        ' gives .kmz.
        If Not IsInit AndAlso OutKml.Checked AndAlso GenStrings.IsValid(FilNam.Text) Then FilNam.Text = Path.ChangeExtension(FilNam.Text, If(KmlZip.Checked, ".kmz", ".kml"))
    End Sub

    ''' <summary>Lists the drawing's blocks in the block grid, each with no image yet.</summary>
    Private Sub KmlBlk_Click(sender As Object, e As EventArgs) Handles KmlBlk.Click
        ' The grid is replaced, not merged, so earlier image choices are lost; each new row holds
        ' the block name, no image, scale 1 and colour unticked.
        KmlGrd.Rows.Clear()
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each BlkNam As String In SupExtDatabase.BlockList(SupExtDatabase.ActDbs, False, False)
                KmlGrd.Rows.Add(BlkNam, "", "1", False)
            Next
            AcTrn.Commit()
        End Using
    End Sub

    Private Sub KmlImg_Click(sender As Object, e As EventArgs) Handles KmlImg.Click
        ' A current row is required, and the chosen image path goes into that row's ImgFil cell.
        If KmlGrd.CurrentRow Is Nothing Then Exit Sub
        Using FilDlg As New OpenFileDialog With {.Filter = "Images (*.png;*.jpg;*.gif)|*.png;*.jpg;*.gif", .Title = "Select Block Image"}
            If FilDlg.ShowDialog = DialogResult.OK Then KmlGrd.CurrentRow.Cells("ImgFil").Value = FilDlg.FileName
        End Using
    End Sub

    Private Sub KmlOpn_Click(sender As Object, e As EventArgs) Handles KmlOpn.Click
        Using FilDlg As New OpenFileDialog With {.Filter = "Block Images (*.kbi)|*.kbi", .Title = "Load Block Images"}
            ' A message is shown when LoadFile returns False; a cancelled dialog shows nothing.
            If FilDlg.ShowDialog = DialogResult.OK AndAlso Not LoadFile(FilDlg.FileName) Then MsgBox("Not a block image list.", MsgBoxStyle.Exclamation, Text)
        End Using
    End Sub

    ''' <summary>Writes the block grid as LoadFile reads it: the key, the row count, then one row a line.</summary>
    Private Sub KmlSav_Click(sender As Object, e As EventArgs) Handles KmlSav.Click
        Using FilDlg As New SaveFileDialog With {.Filter = "Block Images (*.kbi)|*.kbi", .Title = "Save Block Images"}
            If FilDlg.ShowDialog = DialogResult.OK Then
                Using ObjWrite As New StreamWriter(FilDlg.FileName, False, System.Text.Encoding.Default)
                    ' FilKey is written as the first line, so that the file can be recognised as a
                    ' block image list when it is loaded.
                    ObjWrite.WriteLine(FilKey)
                    ' The count is RowCount less one, for the grid's new row that the loop below
                    ' skips.
                    ObjWrite.WriteLine(KmlGrd.RowCount - 1)
                    For Each GrdRow As DataGridViewRow In KmlGrd.Rows
                        If GrdRow.IsNewRow Then Continue For
                        ' The four fields are written in the order block name, image file, scale
                        ' and colour flag, joined by a single separator character.
                        ObjWrite.WriteLine(String.Join("�", GrdRow.Cells("BlkNam").Value, GrdRow.Cells("ImgFil").Value, GrdRow.Cells("ImgScl").Value, GrdRow.Cells("ImgCol").Value))
                    Next
                End Using
            End If
        End Using
    End Sub

    Private Sub KmlBro_Click(sender As Object, e As EventArgs) Handles KmlBro.Click
        GenDataGrid.SendToBrowser(KmlGrd, "")
    End Sub

    Private Sub KmlTbl_Click(sender As Object, e As EventArgs) Handles KmlTbl.Click
        SupExtDataGrid.SendToTable(KmlGrd)
    End Sub

    Private Sub KmlExl_Click(sender As Object, e As EventArgs) Handles KmlExl.Click
        GenDataGrid.SendToExcel(KmlGrd, True)
    End Sub

    Private Sub KmlWrd_Click(sender As Object, e As EventArgs) Handles KmlWrd.Click
        GenDataGrid.SendToWord(KmlGrd, True)
    End Sub

#End Region

#Region "Google Earth"

    ''' <summary>
    ''' The text styles by upper-cased name, as EarthAddTextLabel reads them: bold, character set,
    ''' italic, pitch and family, font name.
    ''' </summary>
    Private Sub LoadStyles()
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The style table and each record are opened for read inside the transaction, which is
            ' committed unchanged.
            Dim StyTbl As TextStyleTable = SupExtDatabase.ActDbs.TextStyleTableId.GetObject(OpenMode.ForRead)
            For Each StyId As ObjectId In StyTbl
                Dim StyRec As TextStyleTableRecord = StyId.GetObject(OpenMode.ForRead)
                With StyRec.Font
                    ' Names are upper-cased so a lookup ignores case; a later style whose name
                    ' differs only in case overwrites the earlier entry.
                    StyDic(StyRec.Name.ToUpper) = String.Join(",", .Bold, .CharacterSet, .Italic, .PitchAndFamily, .TypeFace)
                End With
            Next
            AcTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Writes the Google Earth file named in FilNam: a folder a chosen layer, each curve on it a line
    ''' (a polygon when closed and a fill is chosen), each MText its text, each block whose name has
    ''' an image row a point with that image as its icon; a .kmz holds it zipped as doc.kml, with the
    ''' images under files/ when they are embedded (at the width and height given) and not linked.
    ''' </summary>
    Private Sub GenerateEarth()
        ' A blank name is the only check made before writing.
        If FilNam.TextLength = 0 Then
            MsgBox("Output file is blank!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Dim StrBld As New System.Text.StringBuilder
        ' ImgEmb maps each source image path to its entry name in the .kmz, so an image used by
        ' many blocks is stored once.
        Dim ImgEmb As New Dictionary(Of String, String)
        StrBld.AppendLine("<?xml version='1.0' encoding='UTF-8'?>")
        StrBld.AppendLine("<kml xmlns='http://www.opengis.net/kml/2.2' xmlns:gx='http://www.google.com/kml/ext/2.2'>")
        StrBld.AppendLine(StrDup(1, vbTab) & "<Document>")
        StrBld.AppendLine(StrDup(2, vbTab) & "<name>" & HdrTxt.Text & "</name>")
        ' ProjectX converts drawing coordinates in DwgCod to LL84 latitude and longitude, and one
        ' transaction covers every object read below.
        Using PrjObj As New ProjectX(DwgCod, "LL84"), AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim ObjIds As List(Of ObjectId) = OidLst
            ' An empty OidLst means drawing-objects mode, so every object in model space is used.
            If ObjIds.Count = 0 Then ObjIds = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForRead).Cast(Of ObjectId).ToList
            ' Every object is scanned once for each selected layer, and a layer with no matching
            ' objects still gets an empty folder.
            For Each LayNam As String In GeoLay.SelectedItems
                StrBld.AppendLine(StrDup(2, vbTab) & "<Folder>")
                StrBld.AppendLine(StrDup(3, vbTab) & "<name>" & LayNam & "</name>")
                For Each ObjId As ObjectId In ObjIds
                    Dim DbEnt As Entity = ObjId.GetObject(OpenMode.ForRead)
                    ' Layer names match regardless of case.
                    If Not DbEnt.Layer.Equals(LayNam, StringComparison.OrdinalIgnoreCase) Then Continue For
                    ' Name and Layer are added first, so an XData key with the same name replaces
                    ' them.
                    Dim PrpDic As New Dictionary(Of String, String) From {{"Name", GenFigures.GetNameDesc(DbEnt).Item1}, {"Layer", DbEnt.Layer}}
                    For Each DatPar As KeyValuePair(Of String, String) In SupExtEntity.GetExtended(DbEnt, "DSMW_XDATA")
                        PrpDic(DatPar.Key) = DatPar.Value
                    Next
                    ' Only MText, curves and block references produce output; other entities on
                    ' the layer add nothing.
                    If TypeOf DbEnt Is MText Then
                        StrBld.Append(EarthAddTextLabel(PrjObj, CType(DbEnt, MText)))
                    ElseIf TypeOf DbEnt Is Curve Then
                        ' The curve's points come from SupExtEntity.Points and are converted to
                        ' latitude and longitude before styling.
                        Dim GeoPts As List(Of Point3d) = PrjObj.ToLatLon(SupExtEntity.Points(DbEnt, New PointParms(-1)))
                        Dim DrwCol As Color = SupExtEntity.TrueColor(DbEnt)
                        ' The fill string is alpha then red, green and blue; GeoFpv is a
                        ' percentage scaled to 0 to 255, so 40 gives CInt(102) = 102.
                        Dim FilDic As New Dictionary(Of String, String) From {{"Fill", String.Join(",", CInt(255 * GeoFpv.Value / 100), DrwCol.R, DrwCol.G, DrwCol.B)}}
                        Dim FilCol As Color = DictionaryColor(FilDic, "Fill", CSng(GeoFpv.Value / 100))
                        ' A polygon is written only for a closed curve when the no-fill option is
                        ' unticked; open curves are always lines.
                        If CType(DbEnt, Curve).Closed AndAlso Not GeoFno.Checked Then
                            EarthAddPolygon(StrBld, GeoPts, New GenColor.ColorPair(DrwCol, FilCol), 0, PrpDic)
                        Else
                            EarthAddPolyline(StrBld, GeoPts, DrwCol, 0, PrpDic)
                        End If
                    ElseIf TypeOf DbEnt Is BlockReference Then
                        Dim BlkRef As BlockReference = CType(DbEnt, BlockReference)
                        ' The upper bound RowCount - 2 skips the grid's new row, and the first row
                        ' matching the block name wins; a block with no matching row is skipped.
                        For RowInd As Integer = 0 To KmlGrd.RowCount - 2
                            If CStr(KmlGrd("BlkNam", RowInd).Value).Equals(BlkRef.Name, StringComparison.OrdinalIgnoreCase) Then
                                Dim ImgRef As String = CStr(KmlGrd("ImgFil", RowInd).Value)
                                ' Images are embedded only for a zipped file with embedding
                                ' chosen; otherwise the href is the path held in the grid.
                                If KmlZip.Checked AndAlso KmlEmb.Checked Then
                                    ImgEmb(ImgRef) = "files/" & Path.GetFileName(ImgRef)
                                    ImgRef = ImgEmb(ImgRef)
                                End If
                                EarthAddBlock(StrBld, BlkRef, PrjObj.ToLatLon(BlkRef.Position), ImgRef, KmlGrd.Rows(RowInd), PrpDic)
                                Exit For
                            End If
                        Next
                    End If
                Next
                StrBld.AppendLine(StrDup(2, vbTab) & "</Folder>")
            Next
            AcTrn.Commit()
        End Using
        StrBld.AppendLine(StrDup(1, vbTab) & "</Document>")
        StrBld.AppendLine("</kml>")
        If KmlZip.Checked Then
            ' doc.kml is written before the images, and UTF8Encoding(False) writes no byte order
            ' mark.
            Using ZipFil As New FileStream(FilNam.Text, FileMode.Create), ZipArc As New IO.Compression.ZipArchive(ZipFil, IO.Compression.ZipArchiveMode.Create)
                Using DocWrt As New StreamWriter(ZipArc.CreateEntry("doc.kml").Open, New System.Text.UTF8Encoding(False))
                    DocWrt.Write(StrBld.ToString)
                End Using
                For Each ImgPar As KeyValuePair(Of String, String) In ImgEmb
                    ' Each image is resized to the width and height boxes, and a box that is blank
                    ' or not positive keeps that side unchanged; for example, width 64 with a
                    ' blank height on a 200 by 100 image gives 64 by 100, not keeping the shape.
                    Using ImgBmp As Bitmap = GenImage.LoadByStream(ImgPar.Key), ImgStr As New MemoryStream, EntStr As Stream = ZipArc.CreateEntry(ImgPar.Value).Open,
                          SizBmp As New Bitmap(ImgBmp, If(Val(KmlWid.Text) > 0, CInt(Val(KmlWid.Text)), ImgBmp.Width), If(Val(KmlHgt.Text) > 0, CInt(Val(KmlHgt.Text)), ImgBmp.Height))
                        ' The format is chosen from the source file's extension, then the buffer
                        ' is copied into the zip entry.
                        SizBmp.Save(ImgStr, GenImage.FormatByExt(Path.GetExtension(ImgPar.Key)))
                        ImgStr.WriteTo(EntStr)
                    End Using
                Next
            End Using
        Else
            ' A plain .kml file is written as UTF-8 without a byte order mark, matching the
            ' declared encoding.
            File.WriteAllText(FilNam.Text, StrBld.ToString, New System.Text.UTF8Encoding(False))
        End If
        ' When the option is ticked, the finished file is opened with the default program.
        If ShoNow.Checked Then GenSystem.FileLaunch(FilNam.Text)
    End Sub

    ''' <summary>
    ''' A block as a point placemark whose icon is ImgRef (its image row's file, or the image's place
    ''' in the .kmz) at the row's scale, turned as the block is (a KML heading runs clockwise) and
    ''' tinted with the block's colour when the row's colour box is ticked.
    ''' </summary>
    Private Sub EarthAddBlock(ByRef StrBld As System.Text.StringBuilder, BlkRef As BlockReference, GeoPnt As Point3d, ImgRef As String,
                              GrdRow As DataGridViewRow, PrpDic As Dictionary(Of String, String))
        StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & PrpDic("Name") & "</name>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<Style>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<IconStyle>")
        ' The tint is applied only when the row's colour box is ticked; the block's colour is
        ' adjusted by ColAdj and then written in KML's ABGR order.
        If CBool(GrdRow.Cells("ImgCol").Value) Then StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(GenColor.Adjust(SupExtEntity.TrueColor(BlkRef), ColAdj.Value)) & "</color>")
        ' The scale cell must hold a number, or CSng throws.
        StrBld.AppendLine(StrDup(6, vbTab) & "<scale>" & CSng(GrdRow.Cells("ImgScl").Value).ToString & "</scale>")
        ' Block rotation is in radians counter-clockwise, while a KML heading is in degrees
        ' clockwise, so a rotation of 90° becomes a heading of 270.
        StrBld.AppendLine(StrDup(6, vbTab) & "<heading>" & (360 - GenMath.Rad2Deg(BlkRef.Rotation)).ToString & "</heading>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<Icon><href>" & ImgRef & "</href></Icon>")
        StrBld.AppendLine(StrDup(5, vbTab) & "</IconStyle>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Style>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<Point><coordinates>" & SupExtPoint3d.ToStringXY(GeoPnt, "") & "</coordinates></Point>")
        StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")
    End Sub

#End Region

End Class
