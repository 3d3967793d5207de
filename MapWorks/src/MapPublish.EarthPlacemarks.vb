' Writes KML Placemark text for the publishing form, turning AutoCAD geometry and survey points
' into Polygon, LineString and Point placemarks indented with tabs. EarthAddDataCollection
' converts whole lists of extracted regions and lines through PrjObj.ToLatLon and returns its own
' string. The single-item writers take points that are already geographic and append them to a
' StringBuilder the caller keeps. Every writer reads form state when it is called: the KmlPrp,
' GeoFno, GeoFal and GeoFda check boxes, the OvrCol override colour, the ColAdj value and the
' UniScl width scale. Each fragment starts at three tabs of indentation and is not a complete KML
' file by itself.
Imports Autodesk.AutoCAD.Geometry

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses a fill colour from the fill options. With GeoFno checked, or with neither GeoFal nor
    ''' GeoFda checked, it returns Color.Empty. With GeoFal it returns black with alpha 255 ×
    ''' PerFil. With GeoFda it parses the PrpKey entry as "A,R,G,B". Callers can test IsEmpty to see
    ''' that no colour was chosen.
    ''' </summary>
    Private Function DictionaryColor(PrpDic As Generic.Dictionary(Of String, String), PrpKey As String, Optional PerFil As Single = 1) As Color

        Dim Temp As Color = Color.Empty

        If Not GeoFno.Checked Then
            If GeoFal.Checked Then
                ' Temp is still Color.Empty here, so R, G and B are 0 and only the alpha varies.
                ' For example, PerFil 0.5 gives CInt(127.5) = 128 under banker's rounding. PerFil
                ' must stay between 0 and 1, because FromArgb rejects an alpha above 255.
                Temp = Color.FromArgb(CInt(255 * PerFil), Temp.R, Temp.G, Temp.B)
            ElseIf GeoFda.Checked Then
                If PrpDic.ContainsKey(PrpKey) Then
                    ' The value must be four comma-separated integers with alpha first, e.g.
                    ' "128,255,0,0" for half-transparent red. Any other number of parts leaves the
                    ' colour empty, and a non-numeric or out-of-range part makes CInt or FromArgb
                    ' throw.
                    Dim StrLst = New Generic.List(Of String)(PrpDic(PrpKey).Split(",", StringSplitOptions.None))
                    If StrLst.Count = 4 _
                        Then Temp = Color.FromArgb(
                        CInt(StrLst(0)), CInt(StrLst(1)), CInt(StrLst(2)), CInt(StrLst(3)))
                End If
            End If
        End If

        Return Temp

    End Function

    ''' <summary>
    ''' Returns one Placemark per graphic. Records with RegAct become MultiGeometry polygons with
    ''' holes, coloured from their own BdrCol and FilCol. The rest become one open LineString,
    ''' coloured by BdrCol or OvrCol and adjusted by ColAdj. Every ring and point list passes
    ''' through PrjObj.ToLatLon before it is written. Matched holes are removed from RecInf.SecCol,
    ''' so the input lists are changed by the call.
    ''' </summary>
    Private Function EarthAddDataCollection(ByRef PrjObj As ProjectX, DatCol As Generic.List(Of ObjectExtract.GraphicInfo), PrpDic As Generic.Dictionary(Of String, String)) As String

        Dim StrBld As New System.Text.StringBuilder

        For Each RecInf As ObjectExtract.GraphicInfo In DatCol
            If RecInf.RegAct Then
                ' GeoCol collects every converted ring of the record, outer and inner, so the
                ' border pass below can draw each one again as a line.
                Dim GeoCol As New Generic.List(Of Generic.List(Of Point3d))
                StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                ' Region placemarks are named by DateTimeKey, not from PrpDic, which this branch
                ' never reads.
                StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & DotNetSupp.GenDateTime.DateTimeKey(Nothing) & "</name>")
                StrBld.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
                For Each PriCol As Generic.List(Of Point3d) In RecInf.PriCol
                    Dim GeoLst = PrjObj.ToLatLon(PriCol)
                    StrBld.AppendLine(StrDup(5, vbTab) & "<Polygon>")
                    StrBld.AppendLine(StrDup(6, vbTab) & "<outerBoundaryIs>")
                    StrBld.AppendLine(StrDup(7, vbTab) & "<LinearRing>")
                    StrBld.AppendLine(StrDup(8, vbTab) & "<coordinates>")
                    For Each GeoPnt As Point3d In GeoLst
                        ' Longitude and latitude use plain Double.ToString, while Z is formatted
                        ' by FormatSig to 16 significant figures, giving one lon,lat,alt triple
                        ' per line.
                        StrBld.AppendLine(StrDup(9, vbTab) & GeoPnt.X.ToString() & "," & GeoPnt.Y.ToString() & "," & DotNetSupp.GenFormat.FormatSig(GeoPnt.Z, 16))
                    Next
                    StrBld.AppendLine(StrDup(8, vbTab) & "</coordinates>")
                    StrBld.AppendLine(StrDup(7, vbTab) & "</LinearRing>")
                    StrBld.AppendLine(StrDup(6, vbTab) & "</outerBoundaryIs>")
                    GeoCol.Add(GeoLst)
                    Dim RemLst = New Generic.List(Of Integer)
                    For IntLoc = 0 To RecInf.SecCol.Count - 1
                        Dim SecLst = RecInf.SecCol(IntLoc)
                        ' A secondary ring inside the current primary ring becomes a hole of this
                        ' Polygon. A ring enclosed by no primary ring is never written.
                        If SupExtPoint3d.Encloses(PriCol, SecLst) Then
                            Dim TmpLst = PrjObj.ToLatLon(SecLst)
                            StrBld.AppendLine(StrDup(6, vbTab) & "<innerBoundaryIs>")
                            StrBld.AppendLine(StrDup(7, vbTab) & "<LinearRing>")
                            StrBld.AppendLine(StrDup(8, vbTab) & "<coordinates>")
                            For Each GeoPnt As Point3d In TmpLst
                                StrBld.AppendLine(StrDup(9, vbTab) & GeoPnt.X.ToString() & "," & GeoPnt.Y.ToString() & "," & DotNetSupp.GenFormat.FormatSig(GeoPnt.Z, 16))
                            Next
                            StrBld.AppendLine(StrDup(8, vbTab) & "</coordinates>")
                            StrBld.AppendLine(StrDup(7, vbTab) & "</LinearRing>")
                            StrBld.AppendLine(StrDup(6, vbTab) & "</innerBoundaryIs>")
                            GeoCol.Add(TmpLst)
                            RemLst.Add(IntLoc)
                        End If
                    Next
                    ' Indices are gathered during the loop and then removed from highest to
                    ' lowest, so earlier positions stay valid; removing 1 before 3 would shift the
                    ' ring at 3 down to 2. Once removed, a hole cannot be claimed by a later
                    ' primary ring, so a ring enclosed by two primaries goes only to the first.
                    RemLst.Reverse()
                    For Each IntLoc In RemLst
                        RecInf.SecCol.RemoveAt(IntLoc)
                    Next
                    StrBld.AppendLine(StrDup(5, vbTab) & "</Polygon>")
                Next
                ' With a positive border width, each ring is also drawn as a LineString inside the
                ' same MultiGeometry so the physicalWidth below applies to it. With a width of
                ' zero or less, only the polygons are written.
                If RecInf.BdrWid > 0# Then
                    For Each GeoLst In GeoCol
                        StrBld.AppendLine(StrDup(5, vbTab) & "<LineString>")
                        StrBld.AppendLine(StrDup(6, vbTab) & "<coordinates>")
                        For Each GeoPnt As Point3d In GeoLst
                            StrBld.AppendLine(StrDup(7, vbTab) & SupExtPoint3d.ToStringXY(GeoPnt, ""))
                        Next
                        ' After the full ring, the first two points are written again, so the line
                        ' runs past its start and ends on the second vertex. Each ring therefore
                        ' needs at least two points, or GeoLst(1) throws.
                        StrBld.AppendLine(StrDup(7, vbTab) & SupExtPoint3d.ToStringXY(GeoLst(0), ""))
                        StrBld.AppendLine(StrDup(7, vbTab) & SupExtPoint3d.ToStringXY(GeoLst(1), ""))
                        StrBld.AppendLine(StrDup(6, vbTab) & "</coordinates>")
                        StrBld.AppendLine(StrDup(5, vbTab) & "</LineString>")
                    Next
                End If
                StrBld.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
                StrBld.AppendLine(StrDup(4, vbTab) & "<Style>")
                StrBld.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
                ' Region colours go straight from BdrCol and FilCol through ToEarthABGR, without
                ' the OvrCol override or the ColAdj adjustment that the line branch and the
                ' single-item writers apply.
                StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & DotNetSupp.GenColor.ToEarthABGR(RecInf.BdrCol) & "</color>")
                StrBld.AppendLine(StrDup(6, vbTab) & "<altitudeMode>clampToGround</altitudeMode>")
                ' The width is BdrWid times UniScl, and no width element is written for widths of
                ' zero or less.
                If RecInf.BdrWid > 0# Then StrBld.AppendLine(StrDup(6, vbTab) & "<gx:physicalWidth>" & DotNetSupp.GenDouble.MultiplyBy(RecInf.BdrWid, UniScl).ToString() & "</gx:physicalWidth>")
                StrBld.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
                StrBld.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
                StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & DotNetSupp.GenColor.ToEarthABGR(RecInf.FilCol) & "</color>")
                StrBld.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
                StrBld.AppendLine(StrDup(4, vbTab) & "</Style>")
                StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")
            ElseIf Not RecInf.RegAct Then
                Dim GeoCol = PrjObj.ToLatLon(RecInf.PntLst)
                ' An empty border colour is replaced by OvrCol on the record itself, so the change
                ' remains on RecInf after the call.
                If RecInf.BdrCol.IsEmpty Then
                    RecInf.BdrCol = OvrCol
                End If
                StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                ' With KmlPrp checked, PrpDic must hold a "Name" key or the lookup throws
                ' KeyNotFoundException. Each entry then becomes a table row, with the key passed
                ' through MarkupScan and "&" in the value turned into "+".
                If KmlPrp.Checked Then
                    StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & PrpDic("Name") & "</name>")
                    StrBld.AppendLine(StrDup(4, vbTab) & "<description><![CDATA[<table>")
                    For Each PrpRow As KeyValuePair(Of String, String) In PrpDic
                        StrBld.Append("<tr><td align='right' valign='top'>" & DotNetSupp.GenStrings.MarkupScan(PrpRow.Key) & ":</td><td><b>" & PrpRow.Value.Replace("&", "+") & "</b></td></tr>")
                    Next
                    StrBld.AppendLine("</table>]]></description>")
                End If
                StrBld.AppendLine(StrDup(4, vbTab) & "<LineString>")
                StrBld.AppendLine(StrDup(5, vbTab) & "<coordinates>")
                For PntLoc = 0 To GeoCol.Count - 1
                    StrBld.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(GeoCol(PntLoc), ""))
                Next
                StrBld.AppendLine(StrDup(5, vbTab) & "</coordinates>")
                StrBld.AppendLine(StrDup(4, vbTab) & "</LineString>")
                StrBld.AppendLine(StrDup(4, vbTab) & "<Style>")
                StrBld.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
                ' The border colour is passed through GenColor.Adjust with the ColAdj value before
                ' ToEarthABGR writes it.
                StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & DotNetSupp.GenColor.ToEarthABGR(DotNetSupp.GenColor.Adjust(RecInf.BdrCol, ColAdj.Value)) & "</color>")
                If RecInf.BdrWid > 0# Then StrBld.AppendLine(StrDup(6, vbTab) & "<gx:physicalWidth>" & DotNetSupp.GenDouble.MultiplyBy(RecInf.BdrWid, UniScl).ToString() & "</gx:physicalWidth>")
                StrBld.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
                StrBld.AppendLine(StrDup(4, vbTab) & "</Style>")
                StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")
            End If
        Next

        Return StrBld.ToString()

    End Function

    ''' <summary>
    ''' Appends one pushpin Placemark named by SvyPnt.Point. Its table lists the drawing northing,
    ''' easting and elevation, DwgCod, the position in degrees, minutes and seconds, and each
    ''' extended property. GeoPnt must already be the point's geographic position, since it supplies
    ''' both the shown angles and the coordinates. PrpDic is not read.
    ''' </summary>
    Private Sub EarthAddSurveyPoint(ByRef StrBld As System.Text.StringBuilder, SvyPnt As SurveyPoint, GeoPnt As Point3d, PrpDic As Generic.Dictionary(Of String, String))

        StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & SvyPnt.Point & "</name>")
        StrBld.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
        StrBld.Append("<tr><td align='right'>Point:</td><td><b>" & SvyPnt.Point & "</b></td></tr>")
        ' Northing is Location.Y and Easting is Location.X, the reverse of the X-first order used
        ' in the coordinates element.
        StrBld.Append("<tr><td align='right'>Northing:</td><td><b>" & SvyPnt.Location.Y.ToString() & "</b></td></tr>")
        StrBld.Append("<tr><td align='right'>Easting:</td><td><b>" & SvyPnt.Location.X.ToString() & "</b></td></tr>")
        StrBld.Append("<tr><td align='right'>Elevation:</td><td><b>" & SvyPnt.Location.Z.ToString() & "</b></td></tr>")
        StrBld.Append("<tr><td align='right'>Description:</td><td><b>" & SvyPnt.RawDescription & "</b></td></tr>")
        StrBld.Append("<tr><td><hr></td><td><hr></td></tr>")
        StrBld.Append("<tr><td align='right'>System:</td><td><b>" & DwgCod & "</b></td></tr>")
        ' The degree sign is written as the HTML entity &#176;. The hemisphere is chosen by a
        ' strict greater-than test, so exactly 0 shows as S here and as W for longitude.
        StrBld.Append("<tr><td align='right'>Latitude:</td><td><b>" & DotNetSupp.GenFormat.FmtDmsAng(GeoPnt.Y, 2).Replace("°", "&#176;") & IIf(GeoPnt.Y > 0, " N", " S") & "</b></td></tr>")
        StrBld.Append("<tr><td align='right'>Longitude:</td><td><b>" & DotNetSupp.GenFormat.FmtDmsAng(GeoPnt.X, 2).Replace("°", "&#176;") & IIf(GeoPnt.X > 0, " E", " W") & "</b></td></tr>")
        StrBld.Append("<tr><td><hr></td><td><hr></td></tr>")
        For Each PrpRow As KeyValuePair(Of String, String) In SvyPnt.Extended
            ' Here keys have "&" replaced by "-" and values go through MarkupScan, the reverse of
            ' how the PrpDic rows in this file are treated.
            StrBld.Append("<tr><td align='right'>" & PrpRow.Key.Replace("&", "-") & ":</td><td><b>" & DotNetSupp.GenStrings.MarkupScan(PrpRow.Value) & "</b></td></tr>")
        Next
        StrBld.Append("</table>]]></description>" & vbCrLf)
        StrBld.AppendLine(StrDup(4, vbTab) & "<styleUrl>")
        ' The look comes from a shared style referenced by id, so a style with id m_ylw-pushpin
        ' must exist in the output document for the reference to resolve.
        StrBld.AppendLine(StrDup(5, vbTab) & "#m_ylw-pushpin")
        StrBld.AppendLine(StrDup(4, vbTab) & "</styleUrl>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<Point>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<coordinates>")
        StrBld.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(GeoPnt, ""))
        StrBld.AppendLine(StrDup(5, vbTab) & "</coordinates>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Point>")
        StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")

    End Sub

    ''' <summary>
    ''' Appends a two-point LineString named LabStr. Width 0 hides the line itself, while
    ''' gx:labelVisibility 1 asks Google Earth to draw the name along it, so the placemark acts as a
    ''' text label.
    ''' </summary>
    Private Sub EarthAddLabel(ByRef StrBld As System.Text.StringBuilder, LabStr As String, GeoOne As Point3d, GeoTwo As Point3d)

        StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & LabStr & "</name>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<LineString>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<coordinates>")
        StrBld.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(GeoOne, ""))
        StrBld.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(GeoTwo, ""))
        StrBld.AppendLine(StrDup(5, vbTab) & "</coordinates>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</LineString>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<Style>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<width>0</width>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<gx:labelVisibility>1</gx:labelVisibility>")
        StrBld.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Style>")
        StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")

    End Sub

    ''' <summary>
    ''' Appends a single-ring polygon with no holes. ColDat.Item1 colours the outline and Item2 the
    ''' fill, each adjusted by ColAdj. No closing point is added, so GeoPts must end where it starts
    ''' to form a closed KML ring.
    ''' </summary>
    Private Sub EarthAddPolygon(ByRef StrBld As System.Text.StringBuilder, GeoPts As Generic.List(Of Point3d), ColDat As DotNetSupp.GenColor.ColorPair,
                                LinWid As Double, PrpDic As Generic.Dictionary(Of String, String))

        ' A set OvrCol replaces only the outline colour; the fill in ColDat.Item2 is kept.
        If Not OvrCol.IsEmpty Then
            ColDat = New DotNetSupp.GenColor.ColorPair(OvrCol, ColDat.Item2)
        End If

        StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
        If KmlPrp.Checked Then
            StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & PrpDic("Name") & "</name>")
            StrBld.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
            For Each PrpRow As KeyValuePair(Of String, String) In PrpDic
                ' Unlike the polyline writer, keys here skip MarkupScan; only "&" in the values is
                ' changed, to "+".
                StrBld.Append("<tr><td align='right' valign='top'>" & PrpRow.Key & ":</td><td><b>" & PrpRow.Value.Replace("&", "+") & "</b></td></tr>")
            Next
            StrBld.AppendLine("</table>]]></description>")
        End If
        StrBld.AppendLine(StrDup(4, vbTab) & "<Polygon>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<outerBoundaryIs>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<LinearRing>")
        StrBld.AppendLine(StrDup(7, vbTab) & "<coordinates>")
        For PntLoc = 0 To GeoPts.Count - 1
            StrBld.AppendLine(StrDup(8, vbTab) & SupExtPoint3d.ToStringXY(GeoPts(PntLoc), ""))
        Next
        StrBld.AppendLine(StrDup(7, vbTab) & "</coordinates>")
        StrBld.AppendLine(StrDup(6, vbTab) & "</LinearRing>")
        StrBld.AppendLine(StrDup(5, vbTab) & "</outerBoundaryIs>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Polygon>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<Style>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & DotNetSupp.GenColor.ToEarthABGR(DotNetSupp.GenColor.Adjust(ColDat.Item1, ColAdj.Value)) & "</color>")
        If LinWid > 0# Then StrBld.AppendLine(StrDup(6, vbTab) & "<gx:physicalWidth>" & DotNetSupp.GenDouble.MultiplyBy(LinWid, UniScl).ToString() & "</gx:physicalWidth>")
        StrBld.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & DotNetSupp.GenColor.ToEarthABGR(DotNetSupp.GenColor.Adjust(ColDat.Item2, ColAdj.Value)) & "</color>")
        ' An empty fill still writes a color element, but fill 0 turns the interior off so only
        ' the outline shows.
        If ColDat.Item2.IsEmpty Then StrBld.AppendLine(StrDup(6, vbTab) & "<fill>0</fill>")
        StrBld.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Style>")
        StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")

    End Sub

    ''' <summary>
    ''' Appends one open LineString through GeoPts, with the same optional property table and UniScl
    ''' width scaling as EarthAddPolygon.
    ''' </summary>
    Private Sub EarthAddPolyline(ByRef StrBld As System.Text.StringBuilder, GeoPts As Generic.List(Of Point3d), DrwCol As Color,
                                 LinWid As Double, PrpDic As Generic.Dictionary(Of String, String))

        ' Here a set OvrCol always overrides the colour, whereas EarthAddDataCollection uses it
        ' only when a line's own border colour is empty.
        If Not OvrCol.IsEmpty Then
            DrwCol = OvrCol
        End If

        StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
        If KmlPrp.Checked Then
            StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & PrpDic("Name") & "</name>")
            StrBld.AppendLine(StrDup(4, vbTab) & "<description><![CDATA[<table>")
            For Each PrpRow As KeyValuePair(Of String, String) In PrpDic
                StrBld.Append("<tr><td align='right' valign='top'>" & DotNetSupp.GenStrings.MarkupScan(PrpRow.Key) & ":</td><td><b>" & PrpRow.Value.Replace("&", "+") & "</b></td></tr>")
            Next
            StrBld.AppendLine("</table>]]></description>")
        End If
        StrBld.AppendLine(StrDup(4, vbTab) & "<LineString>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<coordinates>")
        For PntLoc = 0 To GeoPts.Count - 1
            StrBld.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(GeoPts(PntLoc), ""))
        Next
        StrBld.AppendLine(StrDup(5, vbTab) & "</coordinates>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</LineString>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<Style>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & DotNetSupp.GenColor.ToEarthABGR(DotNetSupp.GenColor.Adjust(DrwCol, ColAdj.Value)) & "</color>")
        If LinWid > 0# Then StrBld.AppendLine(StrDup(6, vbTab) & "<gx:physicalWidth>" & DotNetSupp.GenDouble.MultiplyBy(LinWid, UniScl).ToString() & "</gx:physicalWidth>")
        StrBld.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Style>")
        StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")

    End Sub

End Class
