' Builds a single HTML page that shows the active AutoCAD drawing on a Leaflet web map and writes
' it to the output file named on the form. It collects the entities on the layers picked in the
' form and groups them by layer name. Each group is turned into map script, with points projected
' from drawing coordinates to latitude and longitude. Page layout, colours, header and footer
' text, tile overlays and zoom limits all come from form controls. The class-level OidLst is
' filled here when empty and read afterwards, so a list left in it by an earlier step limits which
' entities are drawn.
Imports DotNetSupp

Imports System.IO
Imports System.Text


Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices

Partial Public Class MapPublish
   Inherits Form


   ''' <summary>
   ''' Runs the whole export in one pass: it checks the output name, gathers entities, builds the
   ''' page in one StringBuilder, writes the file and, if asked, opens it.
   ''' </summary>
   Private Sub GenerateLeaf()


      ' Start time, read again at the end to report how long generation took when a debugger is
      ' attached.
      Dim beg As Date = Now

      ' A blank output name skips all work and only shows the warning in the Else branch.
      If FilNam.TextLength > 0 Then

         Dim docnam As String = FilNam.Text

         ' Disables the tab control so the user cannot change settings while the page is built,
         ' and DoEvents lets the form repaint before the long work starts.
         TabCon.Enabled = False
         Call GenSystem.DoEvents()

         Dim sc As Single = CDbl(GeoFpv.Value) / 100

         Dim drawingCode As String = DwgCod
         Dim actprj As String = "LL84"

         ' The projector converts from the drawing's coordinate code to the "LL84" code; every
         ' ToLatLon call below goes through it, and Using disposes it when generation ends.
         Using prjctr As New ProjectX(drawingCode, actprj) ' ready to project

            Dim doc As Document = Core.Application.DocumentManager.MdiActiveDocument
            Dim db As Database = doc.Database

            ' Entities are only opened for reading, and the transaction is disposed at the end of
            ' the Using block.
            Using tr = db.TransactionManager.StartTransaction()

               ' get centroid
               Dim ctr As Point3d = prjctr.ToLatLon(SupExtEditor.Center(SupExtEditor.ActEdt))

               Dim sB As StringBuilder
               ' Starts with room for 100,000 characters so that large drawings need fewer buffer
               ' regrowths; the builder still grows past that size if needed.
               sB = New StringBuilder(100000)

               SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating Geometry ... ", False)
               GenSystem.DoEvents()

               ' Holds the ids of the layers selected in GeoLay; an entity is exported only if its
               ' LayerId is in this list.
               Dim usrlay As New List(Of ObjectId) ' collect user layers
               ' Groups entity ids by layer name; being sorted, the page draws layers in key order
               ' rather than in drawing order.
               Dim oidsbylay As New SortedDictionary(Of String, List(Of ObjectId))

               Dim lays As LayerTable = db.LayerTableId.GetObject(OpenMode.ForRead)
               For Each nam As String In GeoLay.SelectedItems
                  usrlay.Add(lays(nam).GetObject(OpenMode.ForRead).ObjectId)
               Next

               ' With no layers selected the grouping stays empty, so the page is still written
               ' but has no drawing geometry.
               If usrlay.Count > 0 Then

                  ' When OidLst is empty it is filled from model space with every entity on a
                  ' selected layer; an OidLst that already holds ids is used as it is.
                  If OidLst.Count = 0 Then
                     Dim mspce As BlockTableRecord = SupExtDatabase.ModelSpace(db, OpenMode.ForRead)
                     For Each mspid As ObjectId In mspce
                        Dim ent As Entity = mspid.GetObject(OpenMode.ForRead)
                        If usrlay.Contains(ent.LayerId) Then
                           OidLst.Add(mspid)
                        End If
                     Next
                  End If

                  ' Filters by layer again because OidLst may have been filled elsewhere with
                  ' entities from other layers.
                  For Each entid As ObjectId In OidLst

                     Dim ent As Entity = tr.GetObject(entid, OpenMode.ForRead)
                     If usrlay.Contains(ent.LayerId) Then
                        Dim lay As String = ent.Layer
                        ' Entities whose layer name fails GenStrings.IsValid are left out of every
                        ' group.
                        If GenStrings.IsValid(lay) Then
                           ' The first entity on a layer starts a new one-item list; later
                           ' entities on the same layer are appended to it.
                           If Not oidsbylay.ContainsKey(lay) Then
                              oidsbylay.Add(lay, SupExtObjectId.ToList(ent.ObjectId))
                           Else
                              Dim lst As List(Of ObjectId) = oidsbylay.Item(lay)
                              lst.Add(ent.ObjectId)
                              oidsbylay.Item(lay) = lst
                           End If
                        End If
                     End If
                  Next
               End If

               SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating Geometry ... Done.", True)
               GenSystem.DoEvents()

               SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Survey Points ... ", False)
               GenSystem.DoEvents()

               ' get all survey points
               Dim srvpts As List(Of SurveyPoint) = Points.GetAll
               SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Survey Points ... Done", True)
               GenSystem.DoEvents()

               ' Fills the header placeholders; for a drawing saved as Site.dwg, {FileName}
               ' becomes "Site", and the date and time use the system's long formats.
               Dim hdrstr As String = HdrTxt.Text
               hdrstr = hdrstr.Replace("{FileName}", IO.Path.GetFileNameWithoutExtension(SupExtEditor.DwgFull(SupExtEditor.ActEdt)))
               hdrstr = hdrstr.Replace("{LongDate}", Format(Now, "Long Date"))
               hdrstr = hdrstr.Replace("{LongTime}", Format(Now, "Long Time"))

               '<Head>

               sB.AppendLine(StrDup(0, vbTab) & "<html>")
               sB.AppendLine(StrDup(1, vbTab) & "<head>")
               ' The page title is the drawing's file name without its extension.
               sB.AppendLine(StrDup(2, vbTab) & "<title>" & IO.Path.GetFileNameWithoutExtension(SupExtEditor.DwgFull(SupExtEditor.ActEdt)) & "</title>")
               ' Loads the Leaflet stylesheet, which the map created in the script below needs in
               ' order to render.
               sB.AppendLine(StrDup(2, vbTab) & "<link rel='stylesheet' href='http://cdn.leafletjs.com/leaflet-0.7.3/leaflet.css' />")
               sB.AppendLine(StrDup(2, vbTab) & "<style rel='stylesheet' type='text/css'>")
               sB.AppendLine(StrDup(3, vbTab) & "body {background-color:black; margin:0px; padding:0px; width:100%; height:100%}")
               sB.AppendLine(StrDup(3, vbTab) & "a {color: inherit; text-decoration: inherit;}")

               ' PagBox fills the window; the header, content and footer boxes are placed
               ' absolutely inside it.
               sB.AppendLine(StrDup(3, vbTab) & ".PagBox {position:absolute; top:0px; left:0px; right:0px; bottom:0px; min-width:200px}")
               sB.AppendLine(StrDup(3, vbTab) & ".HdrBox {position:absolute; width:100%; height:" & Format(HdrHgt.Value, "0") & "px; background-color:" & GenColor.ToHtmlRGB(HdrBak.BackColor) & "; color:" & GenColor.ToHtmlRGB(HdrFor.BackColor) & "; text-align:center;}")
               ' The content box sits between header and footer with one pixel to spare on each
               ' side; for example a 40 px header and a 30 px footer give top 41px and bottom
               ' 31px.
               sB.AppendLine(StrDup(3, vbTab) & ".ConBox {position:absolute; width:100%; top:" & Format(HdrHgt.Value + 1, "0") & "px; bottom:" & Format(FtrHgt.Value + 1, "0") & "px; background-color:white;}")
               ' The index panel takes IndWid percent of the width; with IndWid 25 it is 25% wide.
               sB.AppendLine(StrDup(3, vbTab) & ".ConLft {position:absolute; width:" & Format(IndWid.Value, "") & "%; height:100%; background-color:" & GenColor.ToHtmlRGB(IndBak.BackColor) & "; color:" & GenColor.ToHtmlRGB(IndFor.BackColor) & "; overflow:auto; overflow-x:hidden; text-align:center;}")
               ' The map panel fills the rest of the width; with IndWid 25 it is 75% wide and
               ' starts at left 25%, so the two panels never overlap.
               sB.AppendLine(StrDup(3, vbTab) & ".ConRgt {position:absolute; width:" & Format(100.0 - CDbl(IndWid.Value), "") & "%; left:" & Format(IndWid.Value, "") & "%; height:100%; background-color:white;}")
               sB.AppendLine(StrDup(3, vbTab) & ".FtrBox {position:absolute; width:100%; height:" & Format(FtrHgt.Value, "0") & "px; background-color:" & GenColor.ToHtmlRGB(FtrBak.BackColor) & "; color:" & GenColor.ToHtmlRGB(FtrFor.BackColor) & "; bottom:0px; text-align:center;}")
               sB.AppendLine(StrDup(3, vbTab) & "<!-- body, div, table, span {font-family:" & FntNam.Text & "; font-size:" & FntSiz.Text & ";}-->")
               sB.AppendLine(StrDup(2, vbTab) & "</style>")

               ' </Head>
               sB.AppendLine(StrDup(1, vbTab) & "</head>")
               sB.AppendLine(StrDup(1, vbTab) & "<body>")

               ' <Body>

               sB.AppendLine(StrDup(2, vbTab) & "<div class='PagBox'>")

               sB.AppendLine(StrDup(3, vbTab) & "<div class='HdrBox'>")
               ' The header text goes in as raw HTML, so any markup typed in the form is rendered.
               sB.AppendLine(StrDup(4, vbTab) & hdrstr)
               sB.AppendLine(StrDup(3, vbTab) & "</div>")

               sB.AppendLine(StrDup(3, vbTab) & "<div class='ConBox'>")

               ' The navigation panel holds a MENU marker; the click handler set up near the end
               ' of the script reads the pid, latlon and zoom attributes of whatever element is
               ' clicked inside it.
               sB.AppendLine(StrDup(4, vbTab) & "<div id='navigation' class='ConLft'>")
               sB.AppendLine(StrDup(4, vbTab) & "<!--MENU-->")
               sB.AppendLine(StrDup(4, vbTab) & "</div>")

               ' Leaflet binds to this div by its id 'map' when L.map('map') runs.
               sB.AppendLine(StrDup(4, vbTab) & "<div id='map' class='ConRgt'></div>")

               sB.AppendLine(StrDup(3, vbTab) & "</div>")

               sB.AppendLine(StrDup(3, vbTab) & "<div class='FtrBox'>")
               ' Footer text is inserted as raw HTML, the same way as the header.
               sB.AppendLine(StrDup(4, vbTab) & FtrTxt.Text)
               sB.AppendLine(StrDup(3, vbTab) & "</div>")

               sB.AppendLine(StrDup(2, vbTab) & "</div>")  ' </Body>

               Dim credit As String = "<a target=""blank"" href=""http://www.mapvendor.example/mapworks.htm""></a>"
               sB.AppendLine(StrDup(2, vbTab) & "<script src='http://cdn.leafletjs.com/leaflet-0.7.3/leaflet.js'></script>")
               sB.AppendLine(StrDup(2, vbTab) & "<script>")
               ' Centres the map on the projected drawing centre, writing Y before X to give
               ' Leaflet its latitude,longitude order; ZomIni's text is used as the starting zoom.
               sB.AppendLine(StrDup(3, vbTab) & "var map = L.map('map').setView([" & SupExtPoint3d.ToStringYX(ctr) & "], " & ZomIni.Text & ");")
               ' Adds the credit anchor to the map's attribution control.
               sB.AppendLine(StrDup(3, vbTab) & "map.attributionControl.addAttribution('" & credit & "');")

               ' init the default overlay
               If LeaBak.Text <> "<None>" Then
                  ' GetTileLayer returns the overlay's script in OvlStr, which is appended as it
                  ' is; choosing "<None>" leaves out the base layer.
                  Dim ovl As OverlayData = GetTileLayer(LeaBak.Text)
                  sB.AppendLine(ovl.OvlStr)
               End If

               ' init the user overlays
               For c As Integer = 0 To LeaOvl.RowCount - 1
                  ' Column 0 of LeaOvl is the on/off check box and column 1 holds the overlay name
                  ' passed to GetTileLayer.
                  If LeaOvl.Item(0, c).Value = True Then ' apply it
                     Dim ovl As OverlayData = GetTileLayer(LeaOvl.Item(1, c).Value)
                     sB.AppendLine(ovl.OvlStr)
                  End If
               Next

               ' set zoom range
               sB.AppendLine(StrDup(3, vbTab) & "map.options.minZoom = " & MinZom)
               ' The zoom limits are set after the layers and before any geometry is added.
               sB.AppendLine(StrDup(3, vbTab) & "map.options.maxZoom = " & MaxZom)

               ' Declares the markers array that the navigation click handler searches by title.
               sB.AppendLine(StrDup(3, vbTab) & "var markers = [];")

               ' make popup points
               ' add the objects by layer
               For Each kvp As KeyValuePair(Of String, List(Of ObjectId)) In oidsbylay

                  ' Each entity is handled by its runtime type; branches that fully handle an
                  ' entity end with Continue For.
                  For Each entid As ObjectId In kvp.Value
                     Dim ent As Entity = tr.GetObject(entid, OpenMode.ForRead)

                     ' The Case labels are matched against what SplitLast returns for the entity's
                     ' full type name.
                     Select Case DotNetSupp.GenStrings.SplitLast(ent.GetType.ToString, "")
                        Case "BlockReference"
                           ' Opens the entity again as a BlockReference; the last argument also
                           ' allows opening it on a locked layer.
                           Dim bref As BlockReference = tr.GetObject(entid, OpenMode.ForRead, False, True)

                           ' if survey
                           Dim pos As Integer = PointList.IndexOf(srvpts, bref.Position)
                           If pos > -1 Then
                              Dim pt As SurveyPoint = srvpts.Item(pos)

                           Else ' regular block with kml path

                              Dim doIcon As Boolean = False

                              Dim blkupr As String = bref.Name.ToUpper

                              ' Searches KmlGrd for a row whose BlkNam matches the block name,
                              ' ignoring case; the first match wins because of the Exit For below.
                              For r As Integer = 0 To KmlGrd.RowCount - 2

                                 If KmlGrd.Item("BlkNam", r).Value.ToString.ToUpper = blkupr Then

                                    ' Only blocks that match a row are projected; the projected
                                    ' position becomes the placemark coordinates.
                                    Dim pt As Point3d = prjctr.ToLatLon(bref.Position)

                                    ' get the block source joimage url
                                    Dim kml As String = KmlGrd.Item("ImgFil", r).Value
                                    ' ImgScl becomes the icon scale and ImgCol decides whether the
                                    ' entity colour tints the icon.
                                    Dim sca As Single = KmlGrd.Item("ImgScl", r).Value
                                    Dim col As Boolean = KmlGrd.Item("ImgCol", r).Value

                                    ' add the placemark with optional Xdata
                                    sB.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                    sB.AppendLine(StrDup(4, vbTab) & "<name></name>")

                                    ' Starts from the block's extended data under DSMW_XDATA and
                                    ' adds each hyperlink under its display string; when a key
                                    ' already exists the extended-data value is kept.
                                    Dim xdata As Dictionary(Of String, String) = SupExtEntity.GetExtended(bref, "DSMW_XDATA")
                                    For Each hype As Hyperlink In bref.Hyperlinks
                                       If Not xdata.ContainsKey(hype.DisplayString) Then
                                          xdata.Add(hype.DisplayString, hype.Name)
                                       End If

                                    Next
                                    ' The description table is written only when there is at least
                                    ' one label/value pair, with one table row for each pair.
                                    If xdata.Count > 0 Then
                                       sB.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")

                                       For Each entry As KeyValuePair(Of String, String) In xdata
                                          Dim x As String = ""
                                          Dim l As String = entry.Key
                                          Dim v As String = entry.Value
                                          sB.Append("<tr><td " & x & ">" & l & ":</td><td><b>" & v & "</b></td></tr>")
                                       Next

                                       sB.Append("</table>]]></description>" & vbNewLine)
                                    End If

                                    sB.AppendLine(StrDup(5, vbTab) & "<Style>")
                                    sB.AppendLine(StrDup(6, vbTab) & "<IconStyle>")
                                    ' The icon colour is written only when ImgCol is set, using
                                    ' the entity colour after the ColAdj adjustment.
                                    If col Then
                                       sB.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)) & "</color>")
                                       sB.AppendLine(StrDup(6, vbTab) & "<colorMode>normal</colorMode>")
                                    End If

                                    ' 0 is up on the map but represented with 360 degrees
                                    Dim rot As Double = 360 - GenMath.Rad2Deg(bref.Rotation)
                                    sB.AppendLine(StrDup(7, vbTab) & "<scale>" & sca.ToString & "</scale>")
                                    sB.AppendLine(StrDup(7, vbTab) & "<heading>" & rot.ToString & "</heading>")
                                    sB.AppendLine(StrDup(7, vbTab) & "<Icon>")
                                    sB.AppendLine(StrDup(8, vbTab) & "<href>" & kml & "</href>")
                                    sB.AppendLine(StrDup(7, vbTab) & "</Icon>")
                                    sB.AppendLine(StrDup(6, vbTab) & "</IconStyle>")

                                    sB.AppendLine(StrDup(5, vbTab) & "</Style>")

                                    sB.AppendLine(StrDup(4, vbTab) & "<Point>")
                                    sB.AppendLine(StrDup(5, vbTab) & "<coordinates>")
                                    ' Placemark coordinates are written X first, which is the
                                    ' reverse of the Y,X order used for the Leaflet calls.
                                    sB.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(pt, ""))
                                    sB.AppendLine(StrDup(5, vbTab) & "</coordinates>")
                                    sB.AppendLine(StrDup(4, vbTab) & "</Point>")
                                    sB.AppendLine(StrDup(3, vbTab) & "</Placemark>")

                                    ' done! nothing more else to do with block reference
                                    doIcon = True
                                    Exit For
                                 End If
                              Next

                              If doIcon Then
                                 Continue For
                              End If

                              ' fallthrough to explode
                              Dim plys As List(Of Polyline) = SupExtBridge.ToPolylines(bref, True)
                              For Each ply As Polyline In plys
                                 ply.Dispose()
                              Next
                              Continue For

                           End If

                        ' Text is turned into outline polylines; DBText is first converted to an
                        ' MText, which the Using block disposes only after its polylines have been
                        ' made.
                        Case "DBText", "MText"
                           Dim plys As List(Of Polyline)
                           If TypeOf ent Is MText Then
                              plys = SupExtBridge.ToPolylines(DirectCast(ent, MText))
                           Else
                              Using mtxt As MText = SupExtText.ToMtext(DirectCast(ent, DBText))
                                 plys = SupExtBridge.ToPolylines(mtxt)
                              End Using
                           End If

                           ' get the color and convert to html
                           Dim clr As Color = GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)
                           sB.Append(MultiPoly(prjctr, ent.Handle.ToString, clr, plys))

                           ' The polylines are disposed only after MultiPoly has turned them into
                           ' script text.
                           For Each ply As Polyline In plys
                              ply.Dispose()
                           Next
                           Continue For

                        Case "Hatch"
                           Dim hat As Hatch = ent
                           ' Solid hatches are drawn as filled shapes from their boundary
                           ' polylines; every other pattern is drawn as its individual line
                           ' segments.
                           If hat.PatternName.ToUpper = "SOLID" Then
                              ' outline
                              Dim plys As List(Of Polyline) = SupExtHatch.ToPolylines(hat).Select(Function(P) P.Value).ToList
                              sB.Append(MultiPoly(prjctr, ent.Handle.ToString, GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value), plys))
                              For Each ply As Polyline In plys
                                 ply.Dispose()
                              Next
                              Continue For

                           Else
                              Dim xlas As List(Of Segment) = SupExtHatch.ToSegments(hat)
                              Dim cpath As Color = GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)
                              sB.Append(MultiLines(prjctr, ent.Handle.ToString, cpath, xlas))
                              Continue For
                           End If

                        ' Points, parcels and parcel segments add nothing to the page.
                        Case "DBPoint", "Parcel", "ParcelSegment"

                        Case Else

                           ' Any other entity is reduced to a list of points; an entity that
                           ' yields no points adds nothing.
                           Dim pnts As List(Of Point3d) = SupExtEntity.Points(ent, New PointParms(-1))
                           If pnts.Count > 0 Then

                              Dim latlon As List(Of Point3d) = prjctr.ToLatLon(pnts)

                              ' Output is written only when OutKml is not checked; OutLea then
                              ' produces a Leaflet polyline and OutGmp a Google Maps polyline.
                              If Not OutKml.Checked Then
                                 If OutLea.Checked Then
                                    sB.AppendLine(StrDup(3, vbTab) & "L.polyline([")
                                    For i As Integer = 0 To latlon.Count - 1
                                       ' Each point is written as [lat,lon] followed by a comma
                                       ' except after the last one; three points give commas after
                                       ' the first two.
                                       sB.AppendLine(StrDup(4, vbTab) & "[" & SupExtPoint3d.ToStringYX(latlon.Item(i)) & "]" & IIf(i < latlon.Count - 1, ",", ""))
                                    Next
                                    sB.AppendLine(StrDup(4, vbTab) & "],{")

                                    ' The stroke colour is the entity's adjusted true colour, with
                                    ' full opacity.
                                    sB.AppendLine(StrDup(5, vbTab) & "color: '" & DotNetSupp.GenColor.ToJavaRGB(GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)) & "',")
                                    sB.AppendLine(StrDup(5, vbTab) & "opacity: 1.0")

                                    sB.AppendLine(StrDup(3, vbTab) & "}).addTo(map);")

                                 ElseIf OutGmp.Checked Then ' output google maps

                                    ' Builds the same path as a google.maps.Polyline and attaches
                                    ' it to the map through setMap.
                                    sB.AppendLine(StrDup(4, vbTab) & "var PthObj = new google.maps.Polyline({")
                                    sB.AppendLine(StrDup(5, vbTab) & "path: [")
                                    For i As Integer = 0 To latlon.Count - 1
                                       sB.AppendLine(StrDup(6, vbTab) & "new google.maps.LatLng(" & SupExtPoint3d.ToStringYX(latlon.Item(i)) & ")" & IIf(i < latlon.Count - 1, ",", ""))
                                    Next
                                    sB.AppendLine(StrDup(5, vbTab) & "],")
                                    sB.AppendLine(StrDup(5, vbTab) & "strokeColor: '" & DotNetSupp.GenColor.ToHtmlRGB(GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)) & "',")
                                    sB.AppendLine(StrDup(5, vbTab) & "strokeOpacity: 1.0,")
                                    sB.AppendLine(StrDup(4, vbTab) & "});")
                                    sB.AppendLine(StrDup(4, vbTab) & "PthObj.setMap(map);")
                                 End If
                              End If
                           End If

                     End Select

                  Next
               Next

               ' add the popup stuff
               sB.AppendLine(StrDup(3, vbTab) & "var popup = L.popup();")

               ' Clicking the map opens a popup that shows the clicked latitude and longitude.
               sB.AppendLine(StrDup(3, vbTab) & "function onMapClick(e) {")
               sB.AppendLine(StrDup(4, vbTab) & "popup")
               sB.AppendLine(StrDup(5, vbTab) & ".setLatLng(e.latlng)")
               sB.AppendLine(StrDup(5, vbTab) & ".setContent(e.latlng.toString())")
               sB.AppendLine(StrDup(5, vbTab) & ".openOn(map);")
               sB.AppendLine(StrDup(3, vbTab) & "}")
               sB.AppendLine(StrDup(3, vbTab) & "map.on('click', onMapClick);")

               ' A click inside the navigation panel does something only when the clicked element
               ' has both latlon and zoom attributes.
               sB.AppendLine(StrDup(3, vbTab) & "document.getElementById('navigation').onclick = function(e) {")
               sB.AppendLine(StrDup(4, vbTab) & "var pid = e.target.getAttribute('pid');")
               sB.AppendLine(StrDup(4, vbTab) & "var pos = e.target.getAttribute('latlon');")
               sB.AppendLine(StrDup(4, vbTab) & "var zoom = e.target.getAttribute('zoom');")
               sB.AppendLine(StrDup(4, vbTab) & "if (pos && zoom) {")

               ' The latlon attribute is split at the comma and passed to setView as the new
               ' centre, with the zoom parsed as an integer.
               sB.AppendLine(StrDup(5, vbTab) & "var loc = pos.split(',');")
               sB.AppendLine(StrDup(5, vbTab) & "var z = parseInt(zoom);")
               sB.AppendLine(StrDup(5, vbTab) & "map.setView(loc, z, {animation: true});")

               ' these are the ones that popup
               sB.AppendLine(StrDup(5, vbTab) & "for (var i in markers){")
               sB.AppendLine(StrDup(6, vbTab) & "var markerID = markers[i].options.title;")
               sB.AppendLine(StrDup(6, vbTab) & "if (markerID == pid){markers[i].openPopup();};")
               sB.AppendLine(StrDup(5, vbTab) & "}")

               ' Returning false stops the browser's default action for the clicked element, such
               ' as following a link.
               sB.AppendLine(StrDup(5, vbTab) & "return false;")
               sB.AppendLine(StrDup(4, vbTab) & "}")
               sB.AppendLine(StrDup(3, vbTab) & "}")

               sB.AppendLine(StrDup(2, vbTab) & "</script>")

               sB.AppendLine(StrDup(1, vbTab) & "</body>")
               sB.AppendLine(StrDup(0, vbTab) & "</html>")

               ' Overwrites any existing file, using the system's default ANSI code page as the
               ' encoding.
               Using w As New StreamWriter(docnam, False, System.Text.Encoding.Default)
                  w.Write(sB.ToString)
                  w.Close()
               End Using
               ' The page is opened with its default program only when ShoNow is checked and the
               ' file exists after writing.
               If ShoNow.Checked AndAlso File.Exists(docnam) Then
                  GenSystem.FileLaunch(docnam)
               End If
            End Using
         End Using

         ' Turns the tab control back on once the file has been written.
         TabCon.Enabled = True
         Call GenSystem.DoEvents()
      Else
         MsgBox("Output file is blank!", MsgBoxStyle.Exclamation, Text)
      End If

      ' When a debugger is attached, prints the elapsed seconds to six decimal places on the
      ' command line.
      If Debugger.IsAttached Then
         Dim secs As TimeSpan = Now.Subtract(beg)
         SupExtEditor.EchoString(SupExtEditor.ActEdt, "GEN:" & secs.TotalSeconds.ToString("0.000000"), True)
      End If


   End Sub

End Class
