' Builds an HTML page that shows chosen drawing geometry on a Google map and writes it to the file
' named in FilNam. GenerateMaps collects entity ids on the layers selected in GeoLay and groups
' them by layer. It then walks each group inside one read transaction, converting drawing
' coordinates to latitude/longitude through a ProjectX instance and appending markup or script for
' each entity type to a StringBuilder. Block references matched by name against KmlGrd rows become
' icon placemarks; text and hatches go through MultiPoly or MultiLines; other entities become
' polylines, depending on the OutKml, OutLea and OutGmp options. Progress goes to the editor
' command line, and the finished page can be opened at once.
Imports System.IO
Imports System.Text

Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp.GenColor
Imports DotNetSupp.GenMath
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    Private Sub GenerateMaps()

        ' Start time, used only to report elapsed seconds when a debugger is attached.
        Dim SttTim As Date = Now

        ' With an empty FilNam nothing is generated; the user gets a message box instead.
        If FilNam.TextLength > 0 Then

            Dim OutFil As String = FilNam.Text
            ' The tab control is disabled while the page is built so its options can't change
            ' mid-run, and DoEvents lets the form repaint first.
            TabCon.Enabled = False
            DoEvents()

            ' PE converts points from the DwgCod system to "LL84". It is disposed when generation
            ' ends, after the page has been written.
            Using PE As New ProjectX(DwgCod, "LL84")

                Dim Dwg As Database = Application.DocumentManager.MdiActiveDocument.Database

                'Create A Transaction
                Using tr As Transaction = Dwg.TransactionManager.StartTransaction()

                    ' The map centre is the current view centre converted to lat/lon. Its Y is
                    ' later written as latitude and its X as longitude.
                    Dim MapCen As Point3d = PE.ToLatLon(SupExtEditor.Center(SupExtEditor.ActEdt))
                    ' The builder starts at 100000 characters because the whole page is assembled
                    ' in memory before one write.
                    Dim StB As New StringBuilder(100000)

                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & "Evaluating Geometry ... ", False)
                    DoEvents()
                    Dim GeoLayLst As New List(Of ObjectId)

                    ' Entity ids keyed by layer name. The sorted dictionary makes the output emit
                    ' entities layer by layer in name order.
                    Dim BlkLay As New SortedDictionary(Of String, List(Of ObjectId))

                    ' The selected layer names are resolved to layer ObjectIds so entities can be
                    ' tested by LayerId, not by name.
                    Dim DbLayTbl As LayerTable = CType(Dwg.LayerTableId.GetObject(OpenMode.ForRead), LayerTable)
                    For Each LayNam As String In GeoLay.SelectedItems
                        GeoLayLst.Add(DbLayTbl(LayNam).GetObject(OpenMode.ForRead).ObjectId)
                    Next

                    If (GeoLayLst.Count > 0) Then

                        ' OidLst is a class field. It is filled from model space only when empty,
                        ' and nothing here clears it, so a later run reuses the ids gathered by
                        ' the first.
                        If OidLst.Count = 0 Then
                            Dim BtrBlkTbl As BlockTableRecord = SupExtDatabase.ModelSpace(Dwg, OpenMode.ForRead)
                            For Each objId As ObjectId In BtrBlkTbl
                                Dim DbEnt As Entity = CType(objId.GetObject(OpenMode.ForRead), Entity)
                                If GeoLayLst.Contains(DbEnt.LayerId) Then
                                    OidLst.Add(objId)
                                End If
                            Next
                        End If

                        For Each objId As ObjectId In OidLst
                            Dim DbEnt As Entity = CType(tr.GetObject(objId, OpenMode.ForRead), Entity)
                            ' The layer test is repeated because a preset OidLst may hold entities
                            ' on layers that are no longer selected.
                            If GeoLayLst.Contains(DbEnt.LayerId) Then
                                Dim LayNam As String = DbEnt.Layer
                                ' Entities whose layer name fails GenStrings.IsValid are left out
                                ' of every group.
                                If GenStrings.IsValid(LayNam) Then
                                    If Not BlkLay.ContainsKey(LayNam) Then
                                        ' The first entity on a layer seeds that layer's list.
                                        ' Later entities on the same layer are appended in the
                                        ' Else branch.
                                        BlkLay.Add(LayNam, DbEnt.ObjectId.ToList)
                                    Else
                                        Dim Aid As List(Of ObjectId) = BlkLay(LayNam)
                                        Aid.Add(DbEnt.ObjectId)
                                        BlkLay(LayNam) = Aid
                                    End If
                                End If
                            End If
                        Next

                    End If

                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & "Evaluating Geometry ... Done.", True)
                    DoEvents()

                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & "Obtaining Survey Points ... ", False)
                    DoEvents()
                    ' Survey points are loaded once so each block position can be checked against
                    ' them below.
                    Dim SrvPnt As List(Of SurveyPoint) = Points.GetAll
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & "Obtaining Survey Points ... Done", True)
                    DoEvents()

                    StB.AppendLine("<html>")
                    StB.AppendLine(StrDup(1, vbTab) & "<head>")
                    StB.AppendLine(StrDup(2, vbTab) & "<title>" & Path.GetFileNameWithoutExtension(SupExtEditor.DwgFull(SupExtEditor.ActEdt)) & "</title>")
                    StB.AppendLine(StrDup(2, vbTab) & "<style>html, body, #map-canvas {margin: 0; padding: 0; height: 100%;}</style>")
                    ' The Maps API script URL carries the key typed into GmpKey, so the page only
                    ' loads the map if that key is accepted.
                    StB.AppendLine(StrDup(3, vbTab) & "<script src='https://maps.googleapis.com/maps/api/js?key=" & GmpKey.Text & "&sensor=false'></script>")
                    StB.AppendLine(StrDup(2, vbTab) & "<script>")
                    StB.AppendLine(StrDup(3, vbTab) & "function initialize() {")
                    ' The zoom comes straight from ZomIni's text and the map type from GmpOpt. The
                    ' centre is written latitude first, for example MapCen (X=-80.1, Y=25.7)
                    ' becomes LatLng(25.7, -80.1).
                    StB.AppendLine(StrDup(4, vbTab) & "var mapOptions = {zoom: " & ZomIni.Text & ", center: new google.maps.LatLng(" & MapCen.Y.ToString & ", " & MapCen.X.ToString & "), mapTypeId: google.maps.MapTypeId." & SplitFirst(GmpOpt.Text, "") & "};")
                    StB.AppendLine(StrDup(4, vbTab) & "var map = new google.maps.Map(document.getElementById('map-canvas'), mapOptions);")

                    For Each KVP As KeyValuePair(Of String, List(Of ObjectId)) In BlkLay
                        For Each objId As ObjectId In KVP.Value
                            Dim DbEnt As Entity = CType(tr.GetObject(objId, OpenMode.ForRead), Entity)
                            ' Dispatches on the entity's runtime type name, so the case labels
                            ' must match the short class names exactly.
                            Select Case SplitLast(DbEnt.GetType.ToString, "")
                                Case "BlockReference"
                                    Dim DbBlkRef As BlockReference = CType(tr.GetObject(objId, OpenMode.ForRead, False, True), BlockReference)
                                    ' A block whose insertion point matches a survey point takes
                                    ' the empty branch and adds nothing to the page.
                                    Dim PntPos As Integer = PointList.IndexOf(SrvPnt, DbBlkRef.Position)
                                    If PntPos > -1 Then
                                    Else
                                        ' Block names are compared case-insensitively against the
                                        ' BlkNam column by upper-casing both sides.
                                        Dim DatNam As String = DbBlkRef.Name.ToUpper
                                        Dim DatFnd As Boolean = False
                                        ' The scan stops one row short of RowCount. For example, a
                                        ' grid with 5 rows is searched at indices 0 to 3.
                                        For Idx1 As Integer = 0 To KmlGrd.RowCount - 2
                                            If KmlGrd("BlkNam", Idx1).Value.ToString.ToUpper = DatNam Then
                                                Dim LatLon As Point3d = PE.ToLatLon(DbBlkRef.Position)
                                                Dim ImgFil As String = KmlGrd("ImgFil", Idx1).Value
                                                Dim ImgScl As Single = KmlGrd("ImgScl", Idx1).Value
                                                Dim ImgCol As Boolean = KmlGrd("ImgCol", Idx1).Value
                                                StB.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                                StB.AppendLine(StrDup(4, vbTab) & "<name></name>")
                                                ' Extended data under "DSMW_XDATA" is merged with
                                                ' the block's hyperlinks. An existing key wins, so a
                                                ' hyperlink whose display string is already a key is
                                                ' dropped.
                                                Dim Xdata As Dictionary(Of String, String) = DbBlkRef.GetExtended("DSMW_XDATA")
                                                For Each LnkAdr As HyperLink In DbBlkRef.Hyperlinks
                                                    If Not Xdata.ContainsKey(LnkAdr.DisplayString) Then
                                                        Xdata.Add(LnkAdr.DisplayString, LnkAdr.Name)
                                                    End If
                                                Next
                                                ' The CDATA description table is written only when
                                                ' at least one name/value pair exists. Each pair
                                                ' becomes one row with a bold value.
                                                If Xdata.Count > 0 Then
                                                    StB.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
                                                    For Each XdtKvp As KeyValuePair(Of String, String) In Xdata
                                                        Dim HedPrp As String = ""
                                                        Dim DatNm As String = XdtKvp.Key
                                                        Dim DatVl As String = XdtKvp.Value
                                                        StB.Append("<tr><td " & HedPrp & ">" & DatNm & ":</td><td><b>" & DatVl & "</b></td></tr>")
                                                    Next
                                                    StB.Append("</table>]]></description>" & vbCrLf)
                                                End If
                                                StB.AppendLine(StrDup(5, vbTab) & "<Style>")
                                                StB.AppendLine(StrDup(6, vbTab) & "<IconStyle>")
                                                ' The icon is tinted with the entity colour, shifted
                                                ' by ColAdj, only when the row's ImgCol flag is set.
                                                ' Otherwise the icon keeps its own colours.
                                                If ImgCol Then
                                                    StB.AppendLine(StrDup(6, vbTab) & "<color>" & ToEarthABGR(Adjust(DbEnt.TrueColor, System.Convert.ToSingle(ColAdj.Value))) & "</color>")
                                                    StB.AppendLine(StrDup(6, vbTab) & "<colorMode>" & "normal" & "</colorMode>")
                                                End If
                                                ' The heading is measured the other way round from
                                                ' the block rotation. For example, if Rad2Deg
                                                ' returns 90 for the block's rotation, the heading
                                                ' is 360 - 90 = 270.
                                                Dim Rot As Double = 360 - Rad2Deg(DbBlkRef.Rotation)
                                                StB.AppendLine(StrDup(7, vbTab) & "<scale>" & ImgScl.ToString & "</scale>")
                                                StB.AppendLine(StrDup(7, vbTab) & "<heading>" & Rot.ToString & "</heading>")
                                                StB.AppendLine(StrDup(7, vbTab) & "<Icon>")
                                                StB.AppendLine(StrDup(8, vbTab) & "<href>" & ImgFil & "</href>")
                                                StB.AppendLine(StrDup(7, vbTab) & "</Icon>")
                                                StB.AppendLine(StrDup(6, vbTab) & "</IconStyle>")
                                                StB.AppendLine(StrDup(5, vbTab) & "</Style>")
                                                StB.AppendLine(StrDup(4, vbTab) & "<Point>")
                                                StB.AppendLine(StrDup(5, vbTab) & "<coordinates>")
                                                StB.AppendLine(StrDup(6, vbTab) & LatLon.ToStringXY(""))
                                                StB.AppendLine(StrDup(5, vbTab) & "</coordinates>")
                                                StB.AppendLine(StrDup(4, vbTab) & "</Point>")
                                                StB.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                                                ' Only the first matching grid row is used, and
                                                ' DatFnd records that a placemark was written.
                                                DatFnd = True
                                                Exit For
                                            End If
                                        Next
                                        ' Blocks with no matching grid row produce no placemark.
                                        ' Their polylines are created and disposed right away.
                                        If Not DatFnd Then
                                            Dim Bfp As List(Of Polyline) = SupExtBridge.ToPolylines(DbBlkRef, True)
                                            For Each Rgn As Polyline In Bfp
                                                Rgn.Dispose()
                                            Next
                                        End If
                                    End If

                                Case "DBText", "MText"
                                    Dim Bfp As List(Of Polyline)
                                    ' MText converts directly. DBText is first turned into a
                                    ' temporary MText, which the Using block disposes once its
                                    ' polylines exist.
                                    If TypeOf DbEnt Is MText Then
                                        Bfp = SupExtBridge.ToPolylines(CType(DbEnt, MText))
                                    Else
                                        Using DbMtx As MText = SupExtText.ToMtext(CType(DbEnt, DBText))
                                            Bfp = SupExtBridge.ToPolylines(DbMtx)
                                        End Using
                                    End If
                                    Dim PolCol As Color = Adjust(DbEnt.TrueColor, System.Convert.ToSingle(ColAdj.Value))
                                    ' The entity handle is passed to MultiPoly as its identifier,
                                    ' and the outline polylines are disposed after the markup is
                                    ' produced.
                                    StB.Append(MultiPoly(PE, DbEnt.Handle.ToString, PolCol, Bfp))
                                    For Each Pol As Polyline In Bfp
                                        Pol.Dispose()
                                    Next

                                Case "DBPoint"

                                Case "Hatch"
                                    Dim DbHch As Hatch = CType(DbEnt, Hatch)
                                    ' Only a hatch named SOLID becomes filled polygons. Any other
                                    ' pattern is sent to MultiLines as its line segments.
                                    If (DbHch.PatternName.ToUpper = "SOLID") Then
                                        Dim Bfp As List(Of Polyline) = SupExtHatch.ToPolylines(DbHch).Select(Function(P) P.Value).ToList
                                        Dim PolCol As Color = Adjust(DbEnt.TrueColor, Convert.ToSingle(ColAdj.Value))
                                        StB.Append(MultiPoly(PE, DbEnt.Handle.ToString, PolCol, Bfp))
                                        For Each Pol As Polyline In Bfp
                                            Pol.Dispose()
                                        Next
                                    Else
                                        Dim SegLst As List(Of Segment) = SupExtHatch.ToSegments(DbHch)
                                        Dim PolCol As Color = Adjust(DbEnt.TrueColor, System.Convert.ToSingle(ColAdj.Value))
                                        StB.Append(MultiLines(PE, DbEnt.Handle.ToString, PolCol, SegLst))
                                    End If

                                Case "Parcel"
                                Case "ParcelSegment"

                                Case Else
                                    ' This local OidLst holds the entity's vertex points and
                                    ' shadows the class field of the same name within this case.
                                    Dim OidLst As List(Of Point3d) = DbEnt.Points(New PointParms(-1))
                                    ' Entities that yield no points are skipped.
                                    If OidLst.Count > 0 Then
                                        Dim cvtpnt As List(Of Point3d) = PE.ToLatLon(OidLst)

                                        ' Polylines are written only when KML output is off, as a
                                        ' Leaflet polyline if OutLea is checked, else a Google
                                        ' polyline if OutGmp is checked. With neither checked,
                                        ' nothing is written.
                                        If Not OutKml.Checked Then
                                            If OutLea.Checked Then

                                                StB.AppendLine(StrDup(3, vbTab) & "L.polyline([")
                                                For Idx1 As Integer = 0 To cvtpnt.Count - 1
                                                    ' Coordinates are written latitude first. The comma
                                                    ' is added to every element except the last, so
                                                    ' three points give "[a],", "[b],", "[c]" and the
                                                    ' array has no trailing comma.
                                                    StB.AppendLine(StrDup(4, vbTab) & "[" & cvtpnt(Idx1).ToStringYX & "]" & IIf(Idx1 < cvtpnt.Count - 1, ",", ""))
                                                Next
                                                StB.AppendLine(StrDup(4, vbTab) & "],{")
                                                StB.AppendLine(StrDup(5, vbTab) & "color: '" & ToJavaRGB(Adjust(DbEnt.TrueColor, System.Convert.ToSingle(ColAdj.Value))) & "',")
                                                StB.AppendLine(StrDup(5, vbTab) & "opacity: 1.0")
                                                StB.AppendLine(StrDup(3, vbTab) & "}).addTo(map);")

                                            ElseIf OutGmp.Checked Then

                                                ' Each Google polyline reuses the variable name
                                                ' PthObj. This is harmless because every object is
                                                ' attached with setMap before the next one is
                                                ' declared.
                                                StB.AppendLine(StrDup(4, vbTab) & "var PthObj = new google.maps.Polyline({")
                                                StB.AppendLine(StrDup(5, vbTab) & "path: [")
                                                For Idx1 As Integer = 0 To cvtpnt.Count - 1
                                                    StB.AppendLine(StrDup(6, vbTab) & "new google.maps.LatLng(" & cvtpnt(Idx1).ToStringYX & ")" & IIf(Idx1 < cvtpnt.Count - 1, ",", ""))
                                                Next
                                                StB.AppendLine(StrDup(5, vbTab) & "],")
                                                StB.AppendLine(StrDup(5, vbTab) & "strokeColor: '" & ToHtmlRGB(Adjust(DbEnt.TrueColor, System.Convert.ToSingle(ColAdj.Value))) & "',")
                                                StB.AppendLine(StrDup(5, vbTab) & "strokeOpacity: 1.0,")
                                                StB.AppendLine(StrDup(4, vbTab) & "});")
                                                StB.AppendLine(StrDup(4, vbTab) & "PthObj.setMap(map);")

                                            End If
                                        End If

                                    End If
                            End Select
                        Next
                    Next

                    ' Closes initialize(), which is registered to run on the window load event so
                    ' the map div exists before the map is created.
                    StB.AppendLine(StrDup(3, vbTab) & "}")
                    StB.AppendLine(StrDup(3, vbTab) & "google.maps.event.addDomListener(window, 'load', initialize);")
                    StB.AppendLine(StrDup(2, vbTab) & "</script>")
                    StB.AppendLine(StrDup(1, vbTab) & "</head>")
                    StB.AppendLine(StrDup(1, vbTab) & "<body>")
                    StB.AppendLine(StrDup(2, vbTab) & "<div id='map-canvas'></div>")
                    StB.AppendLine(StrDup(1, vbTab) & "</body>")
                    StB.AppendLine("</html>")

                    ' The page overwrites any existing file, because the append flag is False, and
                    ' uses the system default encoding.
                    Using SW As New System.IO.StreamWriter(OutFil, False, System.Text.Encoding.Default)
                        SW.Write(StB.ToString)
                        SW.Close()
                    End Using
                    ' The output is launched only if ShoNow is checked and the file is confirmed
                    ' to exist after writing.
                    If ShoNow.Checked Then
                        If File.Exists(OutFil) Then
                            FileLaunch(OutFil)
                        End If
                    End If

                End Using

            End Using

            ' The tab control is re-enabled only after the transaction and projection have been
            ' disposed.
            TabCon.Enabled = True
            DoEvents()

        Else
            MsgBox("Output file is blank!", MsgBoxStyle.Exclamation, Text)
        End If

        ' Elapsed generation time, to six decimals of a second, is echoed only under a debugger.
        If Debugger.IsAttached Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "GEN:" & Now.Subtract(SttTim).TotalSeconds.ToString("0.000000"), True)
        End If

    End Sub

End Class
