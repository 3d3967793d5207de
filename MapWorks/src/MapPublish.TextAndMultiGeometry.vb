' Converts AutoCAD drawing entities into map markup strings: multiline text, 3D faces, line
' segments and polylines. Faces and text become KML Placemarks for Google Earth, and segments and
' polylines can also become Leaflet or Google Maps JavaScript. Each method projects drawing
' coordinates to geographic ones through the ProjectX passed in, appends text with fixed tab
' indentation to a StringBuilder and returns the fragment for the caller to place in a full
' document. The face, segment and polyline writers pick their format from the form's OutKml,
' OutLea and OutGmp options, tested in that order, so KML takes precedence when several are set.
' The text writer always emits KML and reads the form's style dictionary, override color and
' border settings.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Web

Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Windows

Imports DotNetSupp
Imports DotNetSupp.EntitySupport

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    'Local Declarations

    Private Function EarthAddTextLabel(ByRef PrjObj As ProjectX, ByVal MtxObj As MText) As String

        'Local Declarations
        Dim StyFldLst As List(Of String)
        ' EarthAddTextLabel turns one MText into a single KML Placemark. When the text style names
        ' a font, the glyphs are outlined and written as filled polygons with holes; without a
        ' font name, BuildSimple's paths are written as plain lines.
        Dim MtrSty As StringBuilder
        Dim MtrCol As GenColor.ColorPair

        'Store the Style Values
        StyFldLst = New List(Of String)(StyDic(MtxObj.TextStyleName.ToUpper).Split(","))

        'Get the MultiText Styling
        MtrSty = New Text.StringBuilder
        ' Item1 starts as the text's true color, and the form's OvrCol replaces it when set,
        ' leaving Item2 empty. Only the simple-line branch reads this pair; the outlined branch
        ' fills with TrueColor directly and strokes with BdrCol.
        MtrCol = New GenColor.ColorPair(TrueColor(MtxObj), Color.Empty)
        If Not OvrCol.IsEmpty Then MtrCol = New GenColor.ColorPair(OvrCol, MtrCol.Item2)

        'Outline the Text
        Using FntObj As New GenVectFont
        ' All setters run before the Build call, so the generated geometry reflects alignment,
        ' height, location and rotation. The Using block disposes the font only after both
        ' branches have read Results.
        With FntObj
            .Align = CInt(MtxObj.Attachment)
            ' StyFldLst comes from StyDic, keyed by the upper-cased style name and split on
            ' commas. Field 0 is read as bold, field 2 as italic and field 4 as the font name, so
            ' each entry needs at least five fields or the indexing throws.
            .Bold = GenStrings.ToBoolean(StyFldLst(0))
            .Italic = GenStrings.ToBoolean(StyFldLst(2))
            .Height = MtxObj.TextHeight
            .Location = ToPointX(MtxObj.Location)
            ' MText rotation is in radians, and ToDegrees converts it for the font object.
            .Rotation = GenDouble.ToDegrees(MtxObj.Rotation)
            ' A valid font name in field 4 selects the outlined-glyph branch; otherwise the text
            ' goes through BuildSimple.
            If GenStrings.IsValid(StyFldLst(4)) Then
                .Bold = GenStrings.ToBoolean(StyFldLst(0))
                .Italic = GenStrings.ToBoolean(StyFldLst(2))
                .Name = StyFldLst(4).ToString
                .BuildOutline(MtxObj.Contents)

                'Get the Text Segments
                Dim TxtBln As List(Of GenInteger.IntegerPair) = .Booleans
                ' Booleans pairs each plan path with a signed polygon number. Item1 is the path's
                ' index in PlnPnt and EarPnt; a positive Item2 marks an outer boundary and a
                ' negative one a hole. RngCnt bounds the polygon loop below, and each number from
                ' 1 to RngCnt becomes one Polygon element.
                Dim RngCnt As Integer = GenInteger.Maximum(TxtBln, 2)
                Dim PlnPnt As List(Of List(Of PointX)) = .Results(GenShared.RegionScope.Plan)

                'Loop thru each letter
                Dim EarPnt As New List(Of List(Of Point3d))
                ' Paths are projected in the order Results returned them, so the Item1 indices in
                ' the Booleans pairs still address the matching EarPnt entry.
                For Each PntLst As List(Of PointX) In PlnPnt
                    EarPnt.Add(PrjObj.ToLatLon(ToPoint3d(PntLst)))
                Next

                'Generate Text
                MtrSty.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                ' The Placemark name comes from GenDateTime.DateTimeKey, not from the text
                ' contents.
                MtrSty.AppendLine(StrDup(4, vbTab) & "<name>" & GenDateTime.DateTimeKey(Nothing) & "</name>")
                MtrSty.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
                ' Example with pairs (0,1), (1,-1), (2,2). Pass 1 writes path 0 as outerBoundaryIs
                ' and path 1 as innerBoundaryIs of one Polygon, like the counter of an O. Pass 2
                ' writes path 2 as the outer ring of a second Polygon. Within a pass, rings follow
                ' the order of the pairs.
                For LetCnt As Integer = 1 To RngCnt
                    MtrSty.AppendLine(StrDup(5, vbTab) & "<Polygon>")
                    For Each BlnInt As GenInteger.IntegerPair In TxtBln
                        If Math.Abs(BlnInt.Item2) = LetCnt Then
                            Dim LtrPth As List(Of Point3d) = EarPnt(BlnInt.Item1)
                            Dim BndTyp As String = IIf(BlnInt.Item2 > 0, "outer", "inner")
                            MtrSty.AppendLine(StrDup(6, vbTab) & "<" & BndTyp & "BoundaryIs>")
                            MtrSty.AppendLine(StrDup(7, vbTab) & "<LinearRing>")
                            MtrSty.AppendLine(StrDup(8, vbTab) & "<coordinates>")
                            For PntCnt As Integer = 0 To LtrPth.Count - 1
                                ' KML coordinates are longitude, latitude, altitude, so X and Y go
                                ' out with default ToString while Z is written to 16 significant
                                ' digits through FormatSig.
                                MtrSty.AppendLine(StrDup(8, vbTab) & LtrPth(PntCnt).X.ToString & "," & LtrPth(PntCnt).Y.ToString & "," & GenFormat.FormatSig(LtrPth(PntCnt).Z, 16))
                            Next
                            MtrSty.AppendLine(StrDup(8, vbTab) & "</coordinates>")
                            MtrSty.AppendLine(StrDup(7, vbTab) & "</LinearRing>")
                            MtrSty.AppendLine(StrDup(6, vbTab) & "</" & BndTyp & "BoundaryIs>")
                        End If
                    Next BlnInt
                    MtrSty.AppendLine(StrDup(5, vbTab) & "</Polygon>")
                Next LetCnt

                ' With a border weight, every projected path is also stroked as a LineString, so
                ' glyph edges draw over the fill.
                If BdrWgt > 0 Then
                    For Each SegPth As List(Of Point3d) In EarPnt
                        MtrSty.AppendLine(StrDup(5, vbTab) & "<LineString>")
                        MtrSty.AppendLine(StrDup(6, vbTab) & "<coordinates>")
                        For InxCnt As Integer = 0 To SegPth.Count - 1
                            MtrSty.AppendLine(StrDup(7, vbTab) & SegPth(InxCnt).ToStringXY(""))
                        Next InxCnt
                        ' After all points, the first two are repeated: the first closes the ring,
                        ' and the second overlaps its first segment so the stroke has no gap at
                        ' the start. Each path therefore needs at least two points, or SegPth(1)
                        ' throws.
                        MtrSty.AppendLine(StrDup(7, vbTab) & SegPth(0).ToStringXY(""))
                        MtrSty.AppendLine(StrDup(7, vbTab) & SegPth(1).ToStringXY(""))
                        MtrSty.AppendLine(StrDup(6, vbTab) & "</coordinates>")
                        MtrSty.AppendLine(StrDup(5, vbTab) & "</LineString>")
                    Next
                End If
                MtrSty.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
                MtrSty.AppendLine(StrDup(4, vbTab) & "<Style>")
                MtrSty.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
                ' ToEarthABGR is used because KML writes colors as alpha, blue, green, red rather
                ' than RGB.
                MtrSty.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(BdrCol) & "</color>")
                MtrSty.AppendLine(StrDup(6, vbTab) & "<altitudeMode>clampToGround</altitudeMode>")
                If BdrWgt > 0 Then
                    ' Width scales with the text: BdrWgt is treated as a percentage of
                    ' ActualHeight, then multiplied by UniScl. For BdrWgt 5, ActualHeight 2.5 and
                    ' UniScl 1, the width is 0.05 × 2.5 = 0.125. The gx prefix must be declared on
                    ' the enclosing kml element, and the element is omitted when there is no
                    ' border.
                    Dim LinWdt As Double = BdrWgt.DivideBy(100).MultiplyBy(MtxObj.ActualHeight).MultiplyBy(UniScl)
                    MtrSty.AppendLine(StrDup(6, vbTab) & "<gx:physicalWidth>" & LinWdt.ToString & "</gx:physicalWidth>")
                End If
                MtrSty.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
                MtrSty.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
                MtrSty.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(TrueColor(MtxObj)) & "</color>")
                MtrSty.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
                MtrSty.AppendLine(StrDup(4, vbTab) & "</Style>")
                MtrSty.AppendLine(StrDup(3, vbTab) & "</Placemark>")
            Else
                'Draw out a simple border
                .BuildSimple(MtxObj.Contents)
                ' BuildSimple gives no hole information, so each path is projected and written as
                ' a LineString, and no point is repeated to close it.
                Dim PlnPnt As List(Of List(Of PointX)) = .Results(GenShared.RegionScope.Plan)

                MtrSty.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                MtrSty.AppendLine(StrDup(4, vbTab) & "<name>" & GenDateTime.DateTimeKey(Nothing) & "</name>")
                MtrSty.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
                For Each PntLst As List(Of PointX) In PlnPnt
                    Dim EarPth As List(Of Point3d) = PrjObj.ToLatLon(ToPoint3d(PntLst))
                    MtrSty.AppendLine(StrDup(5, vbTab) & "<LineString>")
                    MtrSty.AppendLine(StrDup(6, vbTab) & "<coordinates>")
                    For PntCnt As Integer = 0 To EarPth.Count - 1
                        MtrSty.AppendLine(StrDup(7, vbTab) & EarPth(PntCnt).ToStringXY(""))
                    Next
                    MtrSty.AppendLine(StrDup(6, vbTab) & "</coordinates>")
                    MtrSty.AppendLine(StrDup(5, vbTab) & "</LineString>")
                Next
                MtrSty.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
                MtrSty.AppendLine(StrDup(4, vbTab) & "<Style>")
                MtrSty.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
                ' Edge color is MtrCol.Item1, which is OvrCol when set and the text's true color
                ' otherwise.
                MtrSty.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(MtrCol.Item1) & "</color>")
                MtrSty.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
                MtrSty.AppendLine(StrDup(4, vbTab) & "</Style>")
                MtrSty.AppendLine(StrDup(3, vbTab) & "</Placemark>")
            End If
        End With
        End Using

        'Return the Results
        Return MtrSty.ToString

    End Function

    'Write the Multi-PolyLine Values
    Private Function MultiFaces(ByRef PrjObj As ProjectX, ByVal EntNam As String, ByVal UseCol As Color, ByVal FacLst As List(Of Face)) As String

        'Local Declarations
        Dim WrtBuf As New Text.StringBuilder

        'Save the Curve LatLong
        If OutKml.Checked Then
            ' In the KML branch, MultiFaces writes one Placemark whose MultiGeometry holds one
            ' Polygon per Face, all sharing a single PolyStyle color.
            WrtBuf.AppendLine(StrDup(3, vbTab) & "<Placemark>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "<name>" & EntNam & "</name>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
            For Each FacObj As Face In FacLst
                Dim PrjPts As List(Of Point3d) = FacObj.Points
                Dim ErtPts As List(Of Point3d) = PrjObj.ToLatLon(PrjPts)

                'Generate the Polygon PlaceMark
                WrtBuf.AppendLine(StrDup(5, vbTab) & "<Polygon>")
                ' The absolute altitude mode places each vertex at its Z height. That is why the
                ' coordinates below carry heights at 16 significant digits instead of dropping
                ' them.
                WrtBuf.AppendLine(StrDup(6, vbTab) & "<altitudeMode>absolute</altitudeMode>")
                WrtBuf.AppendLine(StrDup(6, vbTab) & "<outerBoundaryIs>")
                WrtBuf.AppendLine(StrDup(7, vbTab) & "<LinearRing>")
                WrtBuf.AppendLine(StrDup(8, vbTab) & "<coordinates>")
                For PntCnt As Integer = 0 To ErtPts.Count - 1
                    WrtBuf.AppendLine(StrDup(9, vbTab) & ErtPts(PntCnt).X.ToString & "," & ErtPts(PntCnt).Y.ToString & "," & GenFormat.FormatSig(ErtPts(PntCnt).Z, 16))
                Next
                WrtBuf.AppendLine(StrDup(8, vbTab) & "</coordinates>")
                WrtBuf.AppendLine(StrDup(7, vbTab) & "</LinearRing>")
                WrtBuf.AppendLine(StrDup(6, vbTab) & "</outerBoundaryIs>")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "</Polygon>")
            Next
            WrtBuf.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "<Style>")
            WrtBuf.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
            WrtBuf.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(UseCol) & "</color>")
            ' GenBoolean.ToByte turns the GeoEdg check box into the numeric flag that KML's
            ' outline element takes, so face edges are drawn only when it is checked.
            WrtBuf.AppendLine(StrDup(6, vbTab) & "<outline>" & GenBoolean.ToByte(GeoEdg.Checked) & "</outline>")
            WrtBuf.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "</Style>")
            WrtBuf.AppendLine(StrDup(3, vbTab) & "</Placemark>")
        ElseIf OutLea.Checked Then

        ElseIf OutGmp.Checked Then

        End If

        'Return the Results
        Return WrtBuf.ToString

    End Function

    'Write the Multi-Polyline Values
    Private Function MultiLines(ByRef PrjObj As ProjectX, ByVal EntNam As String, ByVal UseCol As Color, ByVal SegLst As List(Of Segment)) As String

        'Local Declarations
        Dim WrtBuf As New Text.StringBuilder

        'Save the Curve LatLong
        If OutKml.Checked Then
            ' MultiLines emits each Segment as its own two-point line. In KML all segments share
            ' one Placemark and one style, while the Leaflet and Google Maps branches create a
            ' separate polyline object per segment.
            WrtBuf.AppendLine(StrDup(3, vbTab) & "<Placemark>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "<name>" & EntNam & "</name>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
            For Each SegObj As Segment In SegLst
                ' Each segment is reduced to its begin and end points and projected on its own, so
                ' adjoining segments are not merged into one path.
                Dim PrjPts As New List(Of Point3d) From {SegObj.BegPnt, SegObj.EndPnt}
                Dim ErtPts As List(Of Point3d) = PrjObj.ToLatLon(PrjPts)

                'Generate the LineString
                WrtBuf.AppendLine(StrDup(5, vbTab) & "<LineString>")
                WrtBuf.AppendLine(StrDup(6, vbTab) & "<coordinates>")
                For PntCnt As Integer = 0 To ErtPts.Count - 1
                    WrtBuf.AppendLine(StrDup(7, vbTab) & ErtPts(PntCnt).ToStringXY(""))
                Next
                WrtBuf.AppendLine(StrDup(6, vbTab) & "</coordinates>")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "</LineString>")
            Next
            WrtBuf.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "<Style>")
            WrtBuf.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
            WrtBuf.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(UseCol) & "</color>")
            WrtBuf.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "</Style>")
            WrtBuf.AppendLine(StrDup(3, vbTab) & "</Placemark>")
        ElseIf OutLea.Checked Then
            For Each SegObj As Segment In SegLst
                Dim PrjPts As New List(Of Point3d) From {SegObj.BegPnt, SegObj.EndPnt}
                Dim ErtPts As List(Of Point3d) = PrjObj.ToLatLon(PrjPts)

                WrtBuf.AppendLine(StrDup(3, vbTab) & "L.polyline([")
                For PntCnt As Integer = 0 To ErtPts.Count - 1
                    ' Leaflet takes [latitude, longitude], so ToStringYX puts Y first. The IIf
                    ' adds a comma after every point except the last, which keeps a trailing comma
                    ' out of the array literal.
                    WrtBuf.AppendLine(StrDup(4, vbTab) & "[" & ErtPts(PntCnt).ToStringYX & "]" & IIf(PntCnt < ErtPts.Count - 1, ",", ""))
                Next
                WrtBuf.AppendLine(StrDup(4, vbTab) & "],{")
                ' ToJavaRGB supplies the string for Leaflet's color option, and opacity is fixed
                ' at full.
                WrtBuf.AppendLine(StrDup(5, vbTab) & "color: '" & GenColor.ToJavaRGB(UseCol) & "',")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "opacity: 1.0")
                ' addTo(map) assumes the enclosing page script defines a variable named map that
                ' holds the Leaflet map.
                WrtBuf.AppendLine(StrDup(3, vbTab) & "}).addTo(map);")
            Next
        ElseIf OutGmp.Checked Then
            For Each SegObj As Segment In SegLst
                'Convert the points to LaLo

                Dim PrjPts As New List(Of Point3d) From {SegObj.BegPnt, SegObj.EndPnt}
                Dim ErtPts As List(Of Point3d) = PrjObj.ToLatLon(PrjPts)

                'Save the Polyline
                WrtBuf.AppendLine(StrDup(4, vbTab) & "var PthObj = new google.maps.Polyline({")
                ' Each segment declares var PthObj again, which JavaScript allows. Because setMap
                ' runs before the next declaration, each polyline is already on the map when the
                ' name is reused.
                WrtBuf.AppendLine(StrDup(5, vbTab) & "path: [")
                For PntCnt As Integer = 0 To ErtPts.Count - 1
                    ' google.maps.LatLng takes latitude then longitude, hence ToStringYX, with the
                    ' same rule against a trailing comma as the Leaflet branch.
                    WrtBuf.AppendLine(StrDup(6, vbTab) & "new google.maps.LatLng(" & ErtPts(PntCnt).ToStringYX & ")" & IIf(PntCnt < ErtPts.Count - 1, ",", ""))
                Next
                WrtBuf.AppendLine(StrDup(5, vbTab) & "],")
                ' Google Maps receives its stroke color through ToHtmlRGB, unlike the ToJavaRGB
                ' form used for Leaflet.
                WrtBuf.AppendLine(StrDup(5, vbTab) & "strokeColor: '" & GenColor.ToHtmlRGB(UseCol) & "',")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "strokeOpacity: 1.0,")
                WrtBuf.AppendLine(StrDup(4, vbTab) & "});")
                WrtBuf.AppendLine(StrDup(4, vbTab) & "PthObj.setMap(map);")
            Next
        End If

        'Return the Results
        Return WrtBuf.ToString

    End Function

    'Write the PolyCurves
    Private Function MultiPoly(ByRef PrjObj As ProjectX, ByVal EntNam As String, ByVal UseCol As Color, ByVal PlnLst As List(Of Polyline)) As String

        'Local Declarations
        Dim WrtBuf As New Text.StringBuilder

        'Save the Curve LatLong
        If OutKml.Checked Then
            ' MultiPoly follows the same three-format pattern as MultiLines. The difference is
            ' that each Polyline contributes its full vertex list from Points with a default
            ' PointParms, so one entry yields one multi-point line rather than a two-point one.
            WrtBuf.AppendLine(StrDup(3, vbTab) & "<Placemark>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "<name>" & EntNam & "</name>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
            For Each PlnObj As Polyline In PlnLst
                Dim PrjPts As List(Of Point3d) = PlnObj.Points(New PointParms)
                Dim ErtPts As List(Of Point3d) = PrjObj.ToLatLon(PrjPts)

                'Generate the LineString
                WrtBuf.AppendLine(StrDup(5, vbTab) & "<LineString>")
                WrtBuf.AppendLine(StrDup(6, vbTab) & "<coordinates>")
                For PntCnt As Integer = 0 To ErtPts.Count - 1
                    WrtBuf.AppendLine(StrDup(7, vbTab) & ErtPts(PntCnt).ToStringXY(""))
                Next
                WrtBuf.AppendLine(StrDup(6, vbTab) & "</coordinates>")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "</LineString>")
            Next
            WrtBuf.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "<Style>")
            WrtBuf.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
            WrtBuf.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(UseCol) & "</color>")
            WrtBuf.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
            WrtBuf.AppendLine(StrDup(4, vbTab) & "</Style>")
            WrtBuf.AppendLine(StrDup(3, vbTab) & "</Placemark>")
        ElseIf OutLea.Checked Then
            ' Each Polyline is projected and written independently, so a list of n polylines
            ' yields n separate Leaflet layers, each added to map as soon as it is created.
            For Each PlnObj As Polyline In PlnLst
                Dim PrjPts As List(Of Point3d) = PlnObj.Points(New PointParms)
                Dim ErtPts As List(Of Point3d) = PrjObj.ToLatLon(PrjPts)

                WrtBuf.AppendLine(StrDup(3, vbTab) & "L.polyline([")
                For PntCnt As Integer = 0 To ErtPts.Count - 1
                    WrtBuf.AppendLine(StrDup(4, vbTab) & "[" & ErtPts(PntCnt).ToStringYX & "]" & IIf(PntCnt < ErtPts.Count - 1, ",", ""))
                Next
                WrtBuf.AppendLine(StrDup(4, vbTab) & "],{")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "color: '" & GenColor.ToJavaRGB(UseCol) & "',")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "opacity: 1.0")
                WrtBuf.AppendLine(StrDup(3, vbTab) & "}).addTo(map);")
            Next
        ElseIf OutGmp.Checked Then
            'Save the Curve LatLong
            For Each PlnObj As Polyline In PlnLst
                ' The Google Maps branch reuses PthObj per polyline as MultiLines does, and each
                ' one is attached with setMap before the name is declared again.
                Dim PrjPts As List(Of Point3d) = PlnObj.Points(New PointParms)
                Dim ErtPts As List(Of Point3d) = PrjObj.ToLatLon(PrjPts)

                'Save the Polyline
                WrtBuf.AppendLine(StrDup(4, vbTab) & "var PthObj = new google.maps.Polyline({")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "path: [")
                For PntCnt As Integer = 0 To ErtPts.Count - 1
                    WrtBuf.AppendLine(StrDup(6, vbTab) & "new google.maps.LatLng(" & ErtPts(PntCnt).ToStringYX & ")" & IIf(PntCnt < ErtPts.Count - 1, ",", ""))
                Next
                WrtBuf.AppendLine(StrDup(5, vbTab) & "],")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "strokeColor: '" & GenColor.ToHtmlRGB(UseCol) & "',")
                WrtBuf.AppendLine(StrDup(5, vbTab) & "strokeOpacity: 1.0,")
                WrtBuf.AppendLine(StrDup(4, vbTab) & "});")
                WrtBuf.AppendLine(StrDup(4, vbTab) & "PthObj.setMap(map);")
            Next
        End If

        'Return the Results
        Return WrtBuf.ToString

    End Function

End Class
