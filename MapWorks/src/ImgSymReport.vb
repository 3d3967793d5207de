' Builds an HTML report of the image symbols in the active drawing: point and block insert
' entities that carry PE_URL extended data and exactly one hyperlink naming an image file. On load
' the form gathers those entities into NamDic, keyed by hyperlink display string, and restores its
' column and layout options from the registry. ReportBuild then opens each linked image and caches
' its position, direction, optional latitude and longitude, and file and pixel details in ImgDic.
' ReportShow turns the checked list entries into an HTML table, writes it beside the drawing and
' shows it in the embedded browser. IsInit keeps option handlers from rendering until loading is
' done, and ReportShow reads only what ReportBuild last put in ImgDic.
Option Explicit On
Option Strict On

Imports DotNetSupp
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports System.Windows.Forms
Imports System.Text
Imports System.IO

Public Class ImgSymReport
   ''' <summary>
   ''' One report row per symbol, filled by ReportBuild and read by ReportShow. PrvStr holds a PNG
   ''' data URI only if the preview toggle was on during the last build, and LatVal and LonVal stay
   ''' zero when DwgSys was not valid.
   ''' </summary>
   Private Structure ImgInf
      Dim PrvStr As String
      Dim ImgHgt As Integer
      Dim ImgWid As Integer
      Dim DesStr As String
      Dim ShoNam As String
      Dim FilAbs As String
      Dim FilRel As String
      Dim FilSiz As String
      Dim FilDat As String
      Dim FilTim As String
      Dim NorVal As Double
      Dim EasVal As Double
      Dim ElvVal As Double
      Dim AziVal As Double
      Dim LatVal As Double
      Dim LonVal As Double
      Dim BitDep As String
   End Structure

   ''' <summary>
   ''' Filled from Project.DwgCodeGet only when the load-time selection finds entities; ReportBuild
   ''' computes latitude and longitude only when GenStrings.IsValid accepts it.
   ''' </summary>
   Private DwgSys As String = "" 'Determine if Coordinate System exists
   ''' <summary>
   ''' Set in MainForm_Load to the drawing path with its extension changed, so Site.dwg gives
   ''' Site.htm in the same folder; every render overwrites that file.
   ''' </summary>
   Private TmpHtm As String = "" 'HTM Output File using DWG name
   ''' <summary>
   ''' Stays True while MainForm_Load sets controls, because setting them fires the handlers below,
   ''' which render only once this is False.
   ''' </summary>
   Private IsInit As Boolean = True 'Used to suppress events during init
   ''' <summary>
   ''' Holds the first entity found for each display string; later entities with the same string are
   ''' only echoed to the command line.
   ''' </summary>
   Private NamDic As New Dictionary(Of String, ObjectId) 'Short name and block reference object id
   ''' <summary>
   ''' Cleared and refilled on every ReportBuild call.
   ''' </summary>
   Private ImgDic As New Dictionary(Of String, ImgInf) 'Short name and image information
   ''' <summary>
   ''' Registry subkey under MapWorks for the saved options, also passed to ShowHelp as the help
   ''' topic.
   ''' </summary>
   Private ObjKey As String = "ImgSymRep" 'Registry Key Entry

   ''' <summary>
   ''' Acts only when exactly one list entry is selected. The form is hidden so the drawing can be
   ''' seen, the view is centered on the symbol's position, and the string prompt holds that view
   ''' until Enter is pressed before the form comes back.
   ''' </summary>
   Private Sub DwgSho_Click(sender As System.Object, e As System.EventArgs) Handles DwgSho.Click
      'Zoom to block if selected
      If SymLst.SelectedItems.Count = 1 Then
         FormHide(ActEdt, Me, False)
         Using ACTrans = ActDbs.TransactionManager.StartTransaction()
            ' SymLst.Text is the selected entry's display string, the same key NamDic was filled
            ' with.
            Dim BlkOid As ObjectId = NamDic(SymLst.Text) 'Get block object id
            Dim BlkRef As Entity = CType(BlkOid.GetObject(OpenMode.ForRead), Entity)
            ZoomCenter(ActEdt, EntPosition(BlkRef), 0)
            Dim PrmOpt As New PromptStringOptions(vbNewLine & "DS> Symbol" & " [" & SymLst.Text & "] Zoomed" & ", Press ENTER:")
            ActEdt.GetString(PrmOpt)
            ACTrans.Commit()
         End Using
         FormShow(ActEdt, Me, False)
      End If
   End Sub

   ''' <summary>
   ''' Saves the splitter width, preview width and every toggle under ObjKey for MainForm_Load to
   ''' restore; the HTML styling options are saved through the GenBrowser setters as each one
   ''' changes.
   ''' </summary>
   Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      'Save registry values
      GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "PrvWid", PrvWid.Text)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "PrvBas", PrvBas.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "PrvLnk", PrvLnk.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "PrvTog", PrvTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "NamTog", NamTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdTog", CrdTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvTog", ElvTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "DirTog", DirTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "GeoTog", GeoTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "SizTog", SizTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "DatTog", DatTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "TimTog", TimTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "PixTog", PixTog.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "BitTog", BitTog.Checked)
   End Sub

   Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      'Force Theme Color
      If DarkTheme(ActEdt) Then
         GenForms.SetDark(Me, AppUseBlu)
         WebWin.Navigate("about:blank")
      End If

      'Set program name
      If Debugger.IsAttached = False Then
         Me.Text = "MapWorks" & " " & Me.Text
      End If

      'Setup Font Family
      Dim FamLst As FontFamily() = FontFamily.Families
      For Each AppFam As FontFamily In FamLst
         HtmFnt.Items.Add(AppFam.Name)
      Next

      'Load saved values from registry
      VerSpl.SplitterDistance = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width), Integer)
      PrvWid.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PrvWid", "180"), String)
      PrvTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PrvTog", True), Boolean)
      PrvBas.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PrvBas", True), Boolean)
      PrvLnk.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PrvLnk", False), Boolean)
      NamTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "NamTog", True), Boolean)
      CrdTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdTog", True), Boolean)
      ElvTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvTog", True), Boolean)
      DirTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "DirTog", True), Boolean)
      GeoTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "GeoTog", True), Boolean)
      SizTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "SizTog", False), Boolean)
      DatTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "DatTog", False), Boolean)
      TimTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "TimTog", False), Boolean)
      PixTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PixTog", False), Boolean)
      BitTog.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "BitTog", False), Boolean)

      'Setup selection set for image blocks
      Dim TypLst As New List(Of TypedValue)
      ' Keeps only block inserts and points whose extended data is registered under PE_URL;
      ' SelectAll scans the whole drawing without asking the user to pick.
      TypLst.Add(New TypedValue(CInt(DxfCode.Start), "INSERT,POINT"))
      TypLst.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), "PE_URL"))
      Dim SelFlt As New SelectionFilter(TypLst.ToArray)
      Dim PmtSel As PromptSelectionResult = ActEdt.SelectAll(SelFlt)

      ' With no match, NamDic, the list and DwgSys stay empty, and the first report holds only
      ' headings.
      If PmtSel.Status = PromptStatus.OK Then
         Using ACTrans = ActDbs.TransactionManager.StartTransaction()
            ModelSpace(ActDbs, OpenMode.ForWrite)

            'Read each object name into list
            Dim ObjCol As New List(Of ObjectId)(PmtSel.Value.GetObjectIds)
            For Each BlkOid As ObjectId In ObjCol
               Dim OutEnt As Entity = CType(BlkOid.GetObject(OpenMode.ForRead), Entity)
               ' Entities with zero or several hyperlinks are passed over, because the single
               ' hyperlink is what names the image.
               If OutEnt.Hyperlinks.Count = 1 Then
                  Dim HypLnk As Autodesk.AutoCAD.DatabaseServices.HyperLink = OutEnt.Hyperlinks.Item(0)
                  If NamDic.ContainsKey(HypLnk.DisplayString) = False Then
                     ' Entries are added checked, so every symbol appears in the first report.
                     SymLst.Items.Add(HypLnk.DisplayString, True) 'Add to list
                     NamDic.Add(HypLnk.DisplayString, BlkOid) 'Add to dictionary
                  Else
                     EchoString(ActEdt, "DS> Link Name [" & HypLnk.Name & "] Already In Dictionary", True)
                  End If
               End If
            Next
            'Load general settings from project (if it exists)
            DwgSys = Project.DwgCodeGet()
            ACTrans.Commit()
         End Using
      End If

      'Get saved options and put into the text boxes
      HtmBdr.Checked = GenBrowser.ReportBorder(WebWin)
      HtmFnt.Text = GenBrowser.ReportFont(WebWin)

      'Set combo boxes
      HtmSiz.SelectedIndex = GenBrowser.ReportSize(WebWin) - 1
      HtmPad.SelectedIndex = GenBrowser.ReportPadding(WebWin) - 1
      NumDec.SelectedIndex = GenBrowser.ReportDecimals(WebWin)
      UseCom.Checked = GenBrowser.ReportCommas(WebWin)

      'DWG name, TMP folder, and report name
      TmpHtm = Path.ChangeExtension(DwgFull(ActEdt), ".htm")
      Me.Text = Me.Text & " [" & TmpHtm & "]"

      'End initialize and show report
      IsInit = False
      ReportBuild()
      ReportShow()
   End Sub

   ''' <summary>
   ''' Rebuilds ImgDic and rereads every image before rendering, so changed image files show up in
   ''' the report.
   ''' </summary>
   Private Sub PrcGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrcGen.Click
      ReportBuild() : ReportShow()
   End Sub

   ''' <summary>
   ''' Walks every entry of NamDic, checked or not, so that any later set of checks can be rendered
   ''' by ReportShow alone. Each entity is reopened in a read transaction and its linked image is
   ''' loaded to fill ImgDic.
   ''' </summary>
   Private Sub ReportBuild()
      ImgDic.Clear()
      Dim TotCnt As Integer = 1
      ' PrvWid must hold an integer, or CType throws.
      Dim PrvWdt As Integer = CType(PrvWid.Text, Integer)
      Dim DwgNam As String = DwgFull(ActEdt)
      ProgressInit(ActEdt, "Generating: ", NamDic.Count())
      Using ACTrans = ActDbs.TransactionManager.StartTransaction()
         For Each TmpPar As KeyValuePair(Of String, ObjectId) In NamDic
            Dim SymNam As String = TmpPar.Key
            Dim SymOid As ObjectId = TmpPar.Value
            Dim BlkRef As Entity = CType(SymOid.GetObject(OpenMode.ForRead), Entity)
            Dim SymPnt As Point3d = New Point3d
            If BlkRef.Hyperlinks.Count = 1 Then
               Dim SymInf As New ImgInf
               Dim HypLnk As HyperLink = BlkRef.Hyperlinks(0)
               Dim ImgNam As String = HypLnk.Name
               ' GetRelativeRev turns the stored hyperlink name and the drawing path into the path
               ' used for every file read below; FilRel keeps the stored name for the links
               ' written into the report.
               Dim RelNam As String = GetRelativeRev(DwgNam, ImgNam)
               Dim SymBmp As Bitmap = CType(System.Drawing.Image.FromFile(RelNam), Bitmap)

               'Get Image file information
               If PrvTog.Checked = True Then
                  ' Keeps the aspect ratio at the preview width: a 4000x3000 image at 180 gives
                  ' 180 * 3000 / 4000 = 135.
                  Dim ImgHgt As Integer = CInt((PrvWdt * SymBmp.Height) / SymBmp.Width)
                  Dim ImgBmp As Bitmap = CType(SymBmp.GetThumbnailImage(PrvWdt, ImgHgt, Nothing, IntPtr.Zero), Bitmap)
                  ' The thumbnail is embedded as a base64 PNG data URI, so the preview column
                  ' needs no separate image files.
                  SymInf.PrvStr = "data:image/png;base64," & GenImage.ToBase64(ImgBmp, "PNG")
                  ImgBmp.Dispose()
               End If
               SymInf.FilRel = HypLnk.Name
               SymInf.ShoNam = SymNam
               ' Northing is the Y and easting the X of the insertion or point position; the
               ' rotation is passed through Math2Azimuth for the direction column.
               SymInf.NorVal = EntPosition(BlkRef).Y
               SymInf.EasVal = EntPosition(BlkRef).X
               SymInf.ElvVal = EntPosition(BlkRef).Z
               SymInf.AziVal = Math2Azimuth(EntRotation(BlkRef))

               'Only if valid project is loaded
               If GenStrings.IsValid(DwgSys) = True Then
                  ' ToLatLon returns longitude in X and latitude in Y.
                  SymPnt = Project.ToLatLon(EntPosition(BlkRef), False)
                  SymInf.LatVal = SymPnt.Y
                  SymInf.LonVal = SymPnt.X
               End If

               'Get image information
               SymInf.FilSiz = Format(FileLen(RelNam) / 1024, "###,###,###") & "KB"
               Dim FilTim As DateTime = IO.File.GetLastWriteTime(RelNam)
               ' Date and time are kept as separate strings so each can be its own column.
               SymInf.FilDat = FilTim.ToString("M/dd/yyyy")
               SymInf.FilTim = FilTim.ToString("h:mm tt")
               SymInf.ImgHgt = SymBmp.Height
               SymInf.ImgWid = SymBmp.Width
               Dim BitDep As String = SymBmp.PixelFormat.ToString()
               ' Disposed once size and pixel format are copied, which releases the image file
               ' that FromFile keeps open.
               SymBmp.Dispose()
               ' The label comes from the PixelFormat name. The 4bpp test carries the "Format" prefix,
               ' so a 64bpp name does not match it.
               If BitDep.Contains("1bpp") Then
                  SymInf.BitDep &= "1bit"
               ElseIf BitDep.Contains("Format4bpp") Then
                  SymInf.BitDep &= "4bit"
               ElseIf BitDep.Contains("8bpp") Then
                  SymInf.BitDep &= "8bit"
               ElseIf BitDep.Contains("16bpp") Then
                  SymInf.BitDep &= "16bit"
               ElseIf BitDep.Contains("32bpp") Then
                  SymInf.BitDep &= "32bit"
               ElseIf BitDep.Contains("64bpp") Then
                  SymInf.BitDep &= "64bit"
               Else
                  SymInf.BitDep &= "?bit"
               End If
               SymInf.DesStr = HypLnk.Description
               ' A duplicate key cannot occur here because NamDic keys are already unique.
               ImgDic.Add(SymNam, SymInf)
               ProgressBump(ActEdt)
               TotCnt += 1
            End If
         Next
         ACTrans.Commit()
      End Using
      ProgressStop(ActEdt)
   End Sub

   ''' <summary>
   ''' Renders the checked symbols from ImgDic as a table whose columns follow the toggles, writes
   ''' it to TmpHtm and shows it. Headings and cells are appended in the same toggle order, so each
   ''' cell lines up under its heading.
   ''' </summary>
   Private Sub ReportShow()
      'Only display if initialization has been completed
      If IsInit = False Then
         'Get Selections
         Dim PrvWdt As Integer = CType(PrvWid.Text, Integer)
         ' TmpFmt is the numeric format GenFormat builds from the decimals count and the comma
         ' option, used for northing, easting and elevation.
         Dim TmpFmt As String = CStr(GenFormat.FormatStr(CInt(NumDec.Text), UseCom.Checked))

         'Font Style
         Dim FntStr As String = "<font face='" & HtmFnt.Text & "' size='" & HtmSiz.Text.Substring(0, 1) & "'>"
         Dim TxtStr As String = "</font>"

         'Generate heading
         Dim StrIcp As String = "<th>" & FntStr & "&nbsp;"
         Dim EndIcp As String = "&nbsp;" & TxtStr & "</th>"
         Dim StrStr As String = "<td align='right' valign='top'>" & FntStr & "&nbsp;"
         Dim TxtStr2 As String = "<td valign='top'>" & FntStr & "&nbsp;"
         Dim TxtEnd As String = "&nbsp;" & TxtStr & "</td>"

         'Build HTML document
         Dim SidStr As New StringBuilder(100000)
         SidStr.Append("<html><body>")
         SidStr.Append("<title>Symbol Image Report</title>")
         ' Keeps each row whole across printed pages and repeats the header row at the top of
         ' every printed page.
         SidStr.Append("<" & "style type='text/css'>")
         SidStr.Append("  table { page-break-inside:auto }")
         SidStr.Append("  tr    { page-break-inside:avoid; page-break-after:auto }")
         SidStr.Append("  thead { display:table-header-group }")
         SidStr.Append("  tfoot { display:table-footer-group }")
         SidStr.Append("<" & "/style>")
         SidStr.Append("<div align='center'>") 'Center page content

         'Build heading number, date, and time
         SidStr.Append(FntStr & "<h4>" & "Symbol Image Report" & "</h4>" & TxtStr)
         SidStr.Append(FntStr & Format(Now, "Long Date") & "  " & Format(Now, "Long Time") & TxtStr & "<br>")

         'The HTML Message Body
         SidStr.Append("<table style='border-collapse: collapse' border='" & If(HtmBdr.Checked, "1", "0") & "' bordercolor='#CCCCCC' cellpadding='" & HtmPad.Text & "'>")

         SidStr.Append("<thead><tr>") 'Begin table

         'Create output based on selected options
         If PrvTog.Checked = True Then SidStr.Append(StrIcp & "Preview" & EndIcp)
         If NamTog.Checked = True Then SidStr.Append(StrIcp & "File" & EndIcp)
         If CrdTog.Checked = True Then SidStr.Append(StrIcp & "Northing" & EndIcp)
         If CrdTog.Checked = True Then SidStr.Append(StrIcp & "Easting" & EndIcp)
         If ElvTog.Checked = True Then SidStr.Append(StrIcp & "Elevation" & EndIcp)
         If GeoTog.Checked = True Then SidStr.Append(StrIcp & "Latitude" & EndIcp)
         If GeoTog.Checked = True Then SidStr.Append(StrIcp & "Longitude" & EndIcp)
         If DirTog.Checked = True Then SidStr.Append(StrIcp & "Direction" & EndIcp)
         If SizTog.Checked = True Then SidStr.Append(StrIcp & "Size" & EndIcp)
         If DatTog.Checked = True Then SidStr.Append(StrIcp & "Date" & EndIcp)
         If TimTog.Checked = True Then SidStr.Append(StrIcp & "Time" & EndIcp)
         If PixTog.Checked = True Then SidStr.Append(StrIcp & "Pixels" & EndIcp)
         If BitTog.Checked = True Then SidStr.Append(StrIcp & "Bits" & EndIcp)

         SidStr.Append("</tr></thead>")
         SidStr.Append("<br>")

         'Loop through checked symbols
         For Each TmpPar As String In SymLst.CheckedItems 'Symbol name
            ' The lookup uses the same display strings the list was filled with, so it reads what
            ' the last ReportBuild stored for that name.
            Dim TmpInf As ImgInf = ImgDic(TmpPar)

            'Begin table row output
            SidStr.Append("<tr>")

            'HTM Linked Image (Display Only)
            If PrvTog.Checked = True Then
               ' The base64 preview takes precedence when both preview options are checked.
               If PrvBas.Checked = True Then
                  'Base64 encoded image
                  Dim StrBas As String = "<td align='center'>&nbsp;<a href='[URL]'><img border='0' src='"
                  Dim EndBas As String = "'></a>&nbsp;</td>"
                  ' The link target is the stored hyperlink name, HTML-encoded so quotes and
                  ' ampersands cannot break the attribute.
                  StrBas = StrBas.Replace("[URL]", System.Net.WebUtility.HtmlEncode(TmpInf.FilRel))
                  SidStr.Append(StrBas & TmpInf.PrvStr & EndBas)
               ElseIf PrvLnk.Checked = True Then
                  'Linked (relative) image
                  Dim StrImg As String = "<td align='center'>&nbsp;<a href='[URL]'><img alt='[ALT]' longdesc='[DES]' src='[URL]' style='border-width: 0px; height: [PRY]px; width: [PRX]px' height='[IMH]' width='[IMW]'>"
                  Dim EndImg As String = "</a>&nbsp;</td>"
                  StrImg = StrImg.Replace("[ALT]", System.Net.WebUtility.HtmlEncode(TmpInf.ShoNam))
                  StrImg = StrImg.Replace("[DES]", System.Net.WebUtility.HtmlEncode(TmpInf.DesStr))
                  StrImg = StrImg.Replace("[URL]", System.Net.WebUtility.HtmlEncode(TmpInf.FilRel))
                  StrImg = StrImg.Replace("[PRX]", PrvWdt.ToString)
                  ' The display height keeps the aspect ratio at the preview width, so 3000 / 4000
                  ' * 180 = 135, while the height and width attributes carry the full pixel size.
                  StrImg = StrImg.Replace("[PRY]", CStr((CDbl(TmpInf.ImgHgt) / CDbl(TmpInf.ImgWid)) * PrvWdt))
                  StrImg = StrImg.Replace("[IMW]", CStr(TmpInf.ImgWid))
                  StrImg = StrImg.Replace("[IMH]", CStr(TmpInf.ImgHgt))
                  SidStr.Append(StrImg & EndImg)
               End If
            End If

            'HTM linked name
            If NamTog.Checked = True Then
               ' Puts the anchor right after the first &nbsp; of the left-aligned cell prefix, so
               ' the file name sits inside the font tag and links to the image.
               Dim StrNam As String = TxtStr2.Replace("&nbsp;", "&nbsp;<a href='" & System.Net.WebUtility.HtmlEncode(TmpInf.FilRel) & "'>")
               Dim EndNam As String = "</a>&nbsp;</font></td>"
               SidStr.Append(StrNam & System.Net.WebUtility.HtmlEncode(TmpInf.ShoNam) & EndNam)
            End If

            'Northing and Easting
            If CrdTog.Checked = True Then
               SidStr.Append(StrStr & TmpInf.NorVal.ToString(TmpFmt) & TxtEnd)
               SidStr.Append(StrStr & TmpInf.EasVal.ToString(TmpFmt) & TxtEnd)
            End If

            'Elevation
            If ElvTog.Checked = True Then
               SidStr.Append(StrStr & TmpInf.ElvVal.ToString(TmpFmt) & TxtEnd)
            End If

            'Latitude and Longitude
            If GeoTog.Checked = True Then
               ' Without a valid project these cells show zero latitude and longitude; degree
               ' signs become &deg; so the symbol is written as plain markup.
               SidStr.Append(StrStr & GenFormat.FmtLatitude(TmpInf.LatVal, 0).Replace("°", "&deg;") & TxtEnd)
               SidStr.Append(StrStr & GenFormat.FmtLongitude(TmpInf.LonVal, 0).Replace("°", "&deg;") & TxtEnd)
            End If

            'Block direction
            If DirTog.Checked = True Then
               ' Direction is left-aligned, unlike the other value columns.
               SidStr.Append(TxtStr2 & GenFormat.FmtDmsAng(TmpInf.AziVal, 0).Replace("°", "&deg;") & TxtEnd)
            End If

            'File size
            If SizTog.Checked = True Then
               SidStr.Append(StrStr & TmpInf.FilSiz & TxtEnd)
            End If

            'File date
            If DatTog.Checked = True Then
               SidStr.Append(StrStr & TmpInf.FilDat & TxtEnd)
            End If

            'File time
            If TimTog.Checked = True Then
               SidStr.Append(StrStr & TmpInf.FilTim & TxtEnd)
            End If

            'Number of pixels
            If PixTog.Checked = True Then
               Dim PxsStr As String = CStr(TmpInf.ImgWid) & "x" & CStr(TmpInf.ImgHgt)
               SidStr.Append(StrStr & PxsStr & TxtEnd)
            End If

            'Number of bits
            If BitTog.Checked = True Then
               SidStr.Append(StrStr & TmpInf.BitDep & TxtEnd)
            End If

            SidStr.Append("</tr>")
         Next

         'Complete output
         SidStr.Append("</table>")
         SidStr.Append("</div></body></html>") 'Close page content

         'Write text to file
         Using TxtWrt As New StreamWriter(TmpHtm, False, System.Text.Encoding.Default)
            TxtWrt.Write(SidStr.ToString)
            TxtWrt.Close()
         End Using

         'Display report
         WebWin.SuspendLayout()
         WebWin.Navigate(TmpHtm)
         ' Pumps messages until the page has loaded, so the browser holds the new report when this
         ' returns. A browser with no engine behind it stays Uninitialized and busy: then the page
         ' file is the report.
         While WebWin.IsBusy = True AndAlso WebWin.ReadyState <> WebBrowserReadyState.Uninitialized
            DoEvents()
         End While
         WebWin.ResumeLayout()
      End If
   End Sub

   Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
      ShowHelp(ActEdt, ObjKey)
   End Sub

   ''' <summary>
   ''' Column toggles only re-render from ImgDic; no image is read again.
   ''' </summary>
   Private Sub AllTogglesEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NamTog.CheckedChanged, PrvTog.CheckedChanged, CrdTog.CheckedChanged, ElvTog.CheckedChanged, DirTog.CheckedChanged, GeoTog.CheckedChanged, SizTog.CheckedChanged, DatTog.CheckedChanged, TimTog.CheckedChanged, PixTog.CheckedChanged, BitTog.CheckedChanged, NamTog.CheckedChanged
      If IsInit = False Then ReportShow()
   End Sub

   Private Sub HtmBdr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HtmBdr.CheckedChanged
      ' Each styling handler stores the new value through GenBrowser and then re-renders. During
      ' init it does nothing, so the values MainForm_Load restores are not written back.
      If IsInit = False Then GenBrowser.SetReportBorder(WebWin, HtmBdr.Checked) : ReportShow()
   End Sub

   Private Sub HtmFnt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HtmFnt.SelectedIndexChanged
      If IsInit = False Then GenBrowser.SetReportFont(WebWin, HtmFnt.Text) : ReportShow()
   End Sub

   Private Sub HtmPad_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HtmPad.SelectedIndexChanged
      If IsInit = False Then GenBrowser.SetReportPadding(WebWin, CType(HtmPad.Text, Integer)) : ReportShow()
   End Sub

   Private Sub HtmSiz_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HtmSiz.SelectedIndexChanged
      If IsInit = False Then GenBrowser.SetReportSize(WebWin, CType(HtmSiz.Text.Substring(0, 1), Integer)) : ReportShow()
   End Sub

   Private Sub NumDec_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumDec.SelectedIndexChanged
      If IsInit = False Then GenBrowser.SetReportDecimals(WebWin, CType(NumDec.Text, Integer)) : ReportShow()
   End Sub

   Private Sub UseCom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseCom.CheckedChanged
      If IsInit = False Then GenBrowser.SetReportCommas(WebWin, UseCom.Checked) : ReportShow()
   End Sub

   Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
      GenBrowser.SendToClipboard(WebWin)
   End Sub

   Private Sub TbrExl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrExl.Click
      GenBrowser.SendToExcel(WebWin)
   End Sub

   Private Sub TbrHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
      ShowHelp(ActEdt, ObjKey)
   End Sub

   ''' <summary>
   ''' Hands the report file path to GenSystem.FileLaunch; the file holds the last render.
   ''' </summary>
   Private Sub TbrPrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrBro.Click
      GenSystem.FileLaunch(TmpHtm)
   End Sub

   Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click
      WebWin.ShowSaveAsDialog()
   End Sub

   Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
      GenBrowser.SendToWord(WebWin)
   End Sub

   ''' <summary>
   ''' Symbols are either points or block references, matching the INSERT,POINT filter, and each
   ''' branch casts to the matching type.
   ''' </summary>
   Private Function EntPosition(ByVal SymEnt As Entity) As Point3d
      If TypeOf SymEnt Is DBPoint Then Return CType(SymEnt, DBPoint).Position
      Return CType(SymEnt, BlockReference).Position
   End Function

   ''' <summary>
   ''' A point gives its EcsRotation and a block reference its Rotation, both in radians.
   ''' </summary>
   Private Function EntRotation(ByVal SymEnt As Entity) As Double
      If TypeOf SymEnt Is DBPoint Then Return CType(SymEnt, DBPoint).EcsRotation
      Return CType(SymEnt, BlockReference).Rotation
   End Function
End Class
