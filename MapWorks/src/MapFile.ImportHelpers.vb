Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports System.Runtime.InteropServices
Imports System.Xml
Imports TriangleNet
Imports Clipper2Lib
Partial Public Class MapFile


    ''' <summary>
    ''' Returns 256 (ByLayer) when the attribute is missing; otherwise the HTML-style colour text
    ''' goes through ColorTranslator.FromHtml and then ClosestACI.
    ''' </summary>
    Private Function GetColor(ByRef AttDic As Dictionary(Of String, String), ColNam As String) As Integer
        Dim retVal As Integer = 256

        If AttDic.ContainsKey(ColNam) Then
            retVal = ClosestACI(ColorTranslator.FromHtml(AttDic(ColNam)))
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Input is 8 hex digits in AABBGGRR order; alpha is read and dropped. Example: "FF0000FF"
    ''' gives red 255, green 0, blue 0 and returns RGB(255, 0, 0) = 255. Any other length returns 0.
    ''' </summary>
    Private Function GeiColor(GeiStr As String) As Long
        ' --- color code ABGR to Windows RGB for AutoCAD

        Dim retVal As Long = 0

        If GeiStr.Length = 8 Then

            Dim WrkStr As String = GeiStr.ToUpper
            Dim AlfVal As Integer

            ' The "&H" prefix makes the implicit string conversion read hex; a non-hex pair makes
            ' the conversion throw.
            AlfVal = "&H" & WrkStr.Substring(0, 2)
            Dim BluVal As Integer = "&H" & WrkStr.Substring(2, 2)
            Dim GrnVal As Integer = "&H" & WrkStr.Substring(4, 2)
            Dim RedVal As Integer = "&H" & WrkStr.Substring(6, 2)

            retVal = RGB(RedVal, GrnVal, BluVal)

        End If

        Return retVal

    End Function

    ''' <summary>
    ''' Same AABBGGRR layout as GeiColor: "7F00FF00" gives FromRgb(0, 255, 0). Any other length
    ''' returns black, not ByLayer.
    ''' </summary>
    Private Function Gei2Color(GeiStr As String) As Color
        ' --- color code ABGR to AutoCAD color

        Dim retVal As Autodesk.AutoCAD.Colors.Color = Autodesk.AutoCAD.Colors.Color.FromRgb(0, 0, 0)

        If GeiStr.Length = 8 Then

            Dim WrkStr As String = GeiStr.ToUpper
            Dim AlfVal As Integer

            AlfVal = "&H" & WrkStr.Substring(0, 2)
            Dim BluVal As Integer = "&H" & WrkStr.Substring(2, 2)
            Dim GrnVal As Integer = "&H" & WrkStr.Substring(4, 2)
            Dim RedVal As Integer = "&H" & WrkStr.Substring(6, 2)

            retVal = Color.FromRgb(RedVal, GrnVal, BluVal)

        End If

        Return retVal

    End Function

    ''' <summary>
    ''' POINT yields a DBPoint, POLYGON and LINESTRING a Polyline, and any other name returns
    ''' Nothing. Each qualifying child replaces retObj, so only the polyline from the last child
    ''' with two or more points is returned.
    ''' </summary>
    Private Function KmlProcessNode(ObjNod As XmlNode, ByRef StyDic As Dictionary(Of String, XmlNode), ByRef InsUni As Integer) As Object
        ' --- process placemark node

        Dim retObj As Object = Nothing

        Select Case ObjNod.LocalName.ToUpper
            Case "POINT"
                Dim PntStr As String = ObjNod.Item("coordinates").InnerText.Trim
                ' KML order is longitude, latitude, optional altitude, so X takes longitude. Fewer
                ' than two values throws on PntLst(1).
                Dim PntLst As New List(Of String)(PntStr.Split(",", StringSplitOptions.None))
                Dim LonVal As Double = ToDouble(PntLst(0))
                Dim LatVal As Double = ToDouble(PntLst(1))
                Dim AltVal As Double

                If PntLst.Count > 2 Then
                    AltVal = ToDouble(PntLst(2))
                End If

                ' Z is 0 whatever altitude was read.
                Dim BasPnt As New Point3d(LonVal, LatVal, 0)
                Dim DbPntObj As New DBPoint(BasPnt)

                DbPntObj.SetDatabaseDefaults()
                DbPntObj.LayerId = _CurLay
                ' 256 is ByLayer, so the point shows the colour of _CurLay.
                DbPntObj.ColorIndex = 256

                retObj = DbPntObj
            Case "POLYGON", "LINESTRING"
                ' --- polygon or line string
                Dim subNod As XmlNode

                For Each subNod In ObjNod.ChildNodes

                    Dim PntLst As New List(Of Point3d)        ' --- points in the node

                    ' Matched case-sensitively, unlike the outer Select, so the KML element names
                    ' must be spelled exactly.
                    Select Case subNod.LocalName
                        Case "coordinates"
                            ' --- line string and point
                            PntLst = PntParseStr(subNod.InnerText.Trim, "X,Y,Z")
                        Case "outerBoundaryIs"
                            ' --- polygon exterior boundary; interior boundaries are not read
                            PntLst = PntParseStr(subNod.Item("LinearRing").Item("coordinates").InnerText.Trim, "X,Y,Z")
                    End Select

                    ' Fewer than two points cannot form a polyline, so that child is skipped.
                    If PntLst.Count > 1 Then
                        ' --- build polyline from the points
                        Dim blnClo As Boolean = ObjNod.LocalName.ToUpper.Equals("POLYGON")   ' --- open polygon is string

                        ' Dropping the repeated end vertex keeps the closed polyline free of a
                        ' zero-length last segment. A LINESTRING that ends on its start point is
                        ' closed too.
                        If SupExtPoint3d.Last(PntLst).Equals(SupExtPoint3d.First(PntLst)) Then
                            ' --- if first and last points are identical remove the latter and close line
                            PntLst.RemoveAt(PntLst.Count - 1)
                            blnClo = True
                        End If

                        ' retObj is typed Object, so the calls below bind late.
                        retObj = New Polyline(PntLst.Count)

                        retObj.SetDatabaseDefaults()

                        For ind As Integer = 0 To PntLst.Count - 1
                            Dim usePnt As Point3d = PntLst(ind)
                            ' Z is dropped here; bulge 0 and widths 0 give straight segments with
                            ' no width.
                            retObj.AddVertexAt(ind, New Point2d(usePnt.X, usePnt.Y), 0, 0, 0)
                        Next

                        retObj.Closed = blnClo
                        ' A lightweight polyline holds one elevation, taken from the first point:
                        ' Z values 10, 12, 15 give elevation 10.
                        retObj.Elevation = PntLst(0).Z
                        ' Keeps the linetype pattern continuous across vertices.
                        retObj.Plinegen = True

                        retObj.LayerId = _CurLay
                        retObj.ColorIndex = 256
                    End If
                Next
        End Select

        Return retObj

    End Function

    ''' <summary>
    ''' Only LineStyle width and color are applied. Width is scaled by InsUni: width "2" with InsUni
    ''' 6 gives 0.6. InsUni values other than 2, 6 and 10 leave ConstantWidth unchanged, and Val
    ''' returns 0 for text with no leading number.
    ''' </summary>
    Private Sub KmlPolyStyle(ByRef PlnObj As Polyline, StyNod As XmlNode, InsUni As Integer)
        ' --- process polyline style

        Dim subNod As XmlNode

        For Each subNod In StyNod.ChildNodes

            Select Case subNod.LocalName.ToUpper
                Case "LINESTYLE"
                    Dim LinNod As XmlNode

                    For Each LinNod In subNod.ChildNodes
                        Select Case LinNod.LocalName.ToUpper
                            Case "WIDTH"
                                Select Case InsUni
                                    Case 2      ' --- imperial
                                        PlnObj.ConstantWidth = Val(LinNod.InnerText) * 1
                                    Case 6      ' --- meter
                                        PlnObj.ConstantWidth = Val(LinNod.InnerText) * 0.3
                                    Case 10     ' --- cm
                                        PlnObj.ConstantWidth = Val(LinNod.InnerText) * 1
                                End Select
                            ' A colour code that is not exactly 8 characters long sets black.
                            Case "COLOR"
                                ' --- abgr color code from hex without #
                                PlnObj.Color = Gei2Color(LinNod.InnerText)

                        End Select
                    Next

            End Select

        Next

    End Sub
    ''' <summary>
    ''' Scans HTML description text and returns one entry per table row, with the cell texts joined
    ''' by "|". Only a bare lowercase "&lt;td&gt;" tag starts a cell, so "&lt;td class=...&gt;"
    ''' cells are not collected. A row is added only when a "&lt;" follows its "&lt;/tr&gt;", so a
    ''' trailing "&lt;/tr&gt;" adds nothing. Every "&lt;" needs a later "&gt;", or Substring throws.
    ''' Example: "&lt;tr&gt;&lt;td&gt;A&lt;/td&gt;&lt;td&gt;B&lt;/td&gt;&lt;/tr&gt;&lt;tr&gt;"
    ''' yields one entry holding A and B.
    ''' </summary>
    Private Function KmlTable(PrcStr As String) As List(Of String)
        ' --- process description table

        Dim retVal As New List(Of String)
        Dim ColStr As String = ""
        Dim CurTab As String = ""
        Dim EndPnt As Integer = 0
        Dim EndEle As Integer = 0

        Do While EndPnt > -1

            EndPnt = PrcStr.IndexOf("<", EndPnt)
            If EndPnt > -1 Then
                ' Text counts only when it lies between the previous tag's ">" and this "<", and
                ' that tag was "<td>".
                If EndPnt > EndEle + 1 AndAlso CurTab = "<td>" Then
                    ColStr &= IIf(GenStrings.IsValid(ColStr), "|", "")
                    ColStr &= PrcStr.Substring(EndEle + 1, EndPnt - EndEle - 1)
                End If
                If CurTab = "</tr>" Then
                    retVal.Add(ColStr)
                    ColStr = ""
                End If
                EndEle = PrcStr.IndexOf(">", EndPnt)
                CurTab = PrcStr.Substring(EndPnt, EndEle - EndPnt + 1)
                ' The next search starts at the ">" just found, so text inside a tag is never
                ' taken as cell content.
                EndPnt = EndEle
            End If
        Loop

        Return retVal
    End Function



    ''' <summary>
    ''' Recurses into the first child and then the next sibling, so stack depth grows with sibling
    ''' count as well as nesting. Text keys are parent_child and attribute keys are
    ''' element_attribute; the first value stored for a key is kept. Only element nodes move on to
    ''' their siblings, so a text, whitespace or comment node ends its sibling chain and any later
    ''' elements are not visited.
    ''' </summary>
    Public Sub BuildXmlList(CurNod As XmlNode)
        ' --- read xml node and child nodes

        If TypeOf CurNod Is XmlElement Then
            ' --- element 
            If Not CurNod.Value Is Nothing Then
                If Not _XmlExc.Contains(CurNod.Name) Then
                    ' --- node is not excluded
                    _XmlDic.Add(StripPrefix(CurNod.Name), StripPrefix(CurNod.Value.ToString))
                End If
            End If

            If CurNod.Attributes IsNot Nothing Then
                ' --- element attributes
                Dim attNod As XmlNode

                For Each attNod In CurNod.Attributes
                    If Not _XmlExc.Contains(attNod.Name) Then
                        ' --- attribute is not excluded
                        Dim AttPad As String = StripPrefix(CurNod.Name) & "_" & StripPrefix(attNod.Name)
                        ' A later attribute that gives the same key is dropped.
                        If Not _XmlDic.ContainsKey(AttPad) Then
                            _XmlDic.Add(AttPad, StripPrefix(attNod.Value.ToString))
                        End If
                    End If
                Next
            End If

            ' --- more elements
            If CurNod.HasChildNodes Then
                BuildXmlList(CurNod.FirstChild)
            End If
            If CurNod.NextSibling IsNot Nothing Then
                BuildXmlList(CurNod.NextSibling)
            End If
        ElseIf TypeOf CurNod Is XmlText Then
            ' --- text value
            Dim ParNam As String = StripPrefix(CurNod.ParentNode.ParentNode.Name)
            Dim GraNam As String = StripPrefix(CurNod.ParentNode.Name)
            Dim ValNam As String = ParNam & "_" & GraNam

            ' Ring coordinate text is left out of the list.
            If Not ValNam.Contains("LinearRing") Then
                If Not _XmlDic.ContainsKey(ValNam) Then
                    _XmlDic.Add(ValNam, StripPrefix(CurNod.InnerText))
                End If
            End If
        Else
            ' ---  other nodes - type XmlSignificantWhitespace, XmlCdataSection, XmlProcessingInstruction, XmlNotation, XmlEntityReference, XmlEntity, XmlDocumentType, XmlDocument, XmlComment, XmlCharacterData, XmlAttribute
        End If
    End Sub

    ''' <summary>
    ''' Strips only when the text holds exactly one colon: "gml:pos" becomes "pos", while "a:b:c"
    ''' stays as it is. Values are stripped too, so "12:30" becomes "30".
    ''' </summary>
    Private Function StripPrefix(ChkStr As String) As String
        ' --- remove gml prefix field content before and including colon
        Dim retStr As String = ChkStr

        If GenStrings.CharOccurs(retStr, ":") = 1 Then
            ' --- if one colon is in field then process
            Dim colPos As Integer = retStr.IndexOf(":")

            If colPos > -1 Then
                retStr = retStr.Substring(colPos + 1)
            End If
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' WkbTyp is the code 1 to 6 matched by the Case branches, not the WKB type number. Only X and
    ''' Y are read, 16 bytes per point, and Z is always 0. Values are read in the machine's byte
    ''' order; the order byte inside repeated headers is skipped, not applied. BytPtr is ByVal, so
    ''' the caller's offset does not move. Any other WkbTyp returns an empty list.
    ''' </summary>
    Public Function WkbPointList(WkbTyp As Integer, ByVal BytArr() As Byte, Optional BytPtr As Integer = 0) As List(Of List(Of Point3d))
        ' --- WKB point list

        ' -- Point
        ' 0 xx01 wkbPoint      A Point.      Not applicable.
        ' -- MultiPoint
        ' 3 xx04 wkbMultiPoint A collection of wkbPoint objects. Not applicable.
        ' -- LineString
        ' 1 xx02 wkbLineString	A polyline consisting of 2 or more points.  A fixed component set point (wkbPoint). Disallow: Self intersecting, zero length, points not in the boundary region.
        ' -- MultiLineString
        ' 4 xx05 wkbMultiLineString	A collection of wkbLineString objects.	Disallow: Components with morethan 1 common point Components sharing a common edge
        ' -- Polygon
        ' 2 xx03 wkbPolygon   A polygon. An array of LinearRings with the first being the exterior ring and all remaining rings the interior.     Disallow: Self-intersecting Rings with topologically identical vertices     Adjacent Ring/Exterior sharing a line-segment
        ' -- MultiPolygon
        ' 5 xx06 wkbMultiPolygon	A collection of wkbPolygon objects.	Disallow: Overlapping polygons A collection with more than one component
        ' not supported: geometry collections, MultiPointLayers, SpatialCurves, surfacepatches

        Dim retVal As New List(Of List(Of Point3d))
        Dim ResPnt As Integer

        Select Case WkbTyp

            Case 1
                ' --- point
                Dim X As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8
                Dim Y As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8
                Dim Xyz As New Point3d(X, Y, 0)

                retVal.Add(New List(Of Point3d)(New Point3d() {Xyz}))

            Case 2
                ' --- multipoint no repeated code
                Dim PntCnt As Integer = WkbCount(BytArr, BytPtr, 16) : BytPtr += 4
                Dim PntLst As New List(Of Point3d)(PntCnt)

                For ind As Integer = 0 To PntCnt - 1
                    Dim X As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8
                    Dim Y As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8

                    PntLst.Add(New Point3d(X, Y, 0))
                Next
                retVal.Add(PntLst)
                ' --- PntCnt, X, Y
            Case 3
                ' --- multilinestring
                Dim StrCnt As Integer = WkbCount(BytArr, BytPtr, 4) : BytPtr += 4

                For StrInd = 0 To StrCnt - 1
                    Dim Pnt4 As Integer = WkbCount(BytArr, BytPtr, 16) : BytPtr += 4    ' --- string point count
                    Dim PntLst As New List(Of Point3d)(Pnt4)

                    For ind As Integer = 0 To Pnt4 - 1
                        Dim X As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8
                        Dim Y As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8

                        PntLst.Add(New Point3d(X, Y, 0))
                    Next
                    retVal.Add(PntLst)
                Next
                ' --- StrCnt, PntCnt, X, Y
            Case 4
                ' --- multipoint with embedded repeated code for each point
                Dim PntCnt As Integer = WkbCount(BytArr, BytPtr, 21) : BytPtr += 4

                For ind As Integer = 0 To PntCnt - 1
                    Dim PntTyp As Integer = BytArr(BytPtr) : BytPtr += 1        ' --- repeated code
                    ResPnt = BitConverter.ToInt32(BytArr, BytPtr) : BytPtr += 4
                    Dim X As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8
                    Dim Y As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8
                    Dim Xyz As New Point3d(X, Y, 0)

                    retVal.Add(New List(Of Point3d)(New Point3d() {Xyz}))

                    ' --- bytArr 1 byte point code, 4 bytes dimension, X bytes, Y bytes
                Next
            Case 5
                ' --- multilinestring with embedded repeated code for each point in string
                Dim StrCnt As Integer = WkbCount(BytArr, BytPtr, 9) : BytPtr += 4

                For ind = 0 To StrCnt - 1
                    Dim PntTyp As Integer = BytArr(BytPtr) : BytPtr += 1        ' --- repeated code
                    ResPnt = BitConverter.ToInt32(BytArr, BytPtr) : BytPtr += 4
                    Dim PntCnt As Integer = WkbCount(BytArr, BytPtr, 16) : BytPtr += 4
                    Dim PntLst As New List(Of Point3d)(PntCnt)

                    For PntIdx As Integer = 0 To PntCnt - 1
                        Dim X As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8
                        Dim Y As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8

                        PntLst.Add(New Point3d(X, Y, 0))

                    Next
                    retVal.Add(PntLst)
                Next
            Case 6
                ' --- multi polygon each repeated for each polygon to ring and for each ring with pointers.
                Dim PlyCnt As Integer = WkbCount(BytArr, BytPtr, 9) : BytPtr += 4

                For PlyIdx As Integer = 0 To PlyCnt - 1
                    Dim PntTyp As Integer = BytArr(BytPtr) : BytPtr += 1        ' --- point type
                    ResPnt = BitConverter.ToInt32(BytArr, BytPtr) : BytPtr += 4 ' --- dimension
                    Dim RngCnt As Integer = WkbCount(BytArr, BytPtr, 4) : BytPtr += 4  ' --- count next element

                    For RngIdx As Integer = 0 To RngCnt - 1
                        Dim Seg4 As Integer = WkbCount(BytArr, BytPtr, 16) : BytPtr += 4
                        Dim PntLst As New List(Of Point3d)(Seg4)

                        For PntIdx As Integer = 0 To Seg4 - 1
                            Dim X As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8
                            Dim Y As Double = BitConverter.ToDouble(BytArr, BytPtr) : BytPtr += 8
                            Dim Xyz As New Point3d(X, Y, 0)

                            PntLst.Add(Xyz)

                        Next
                        retVal.Add(PntLst)
                    Next

                Next

                ' --- PlyCnt,  (PntTyp, ResPnt, RngCnt( PntCnt, X, Y)..)...

            Case Else
                ' --- geometry collection, mpl, spatialcure, surfacepatches are not supported. Polyhedralsurface or Tin are treated as a combination of polygons, i.e. surfaces

        End Select

        Return retVal

    End Function

    ''' <summary>
    ''' Reads the Int32 count at BytPtr and throws if it is negative or needs more than the bytes
    ''' after the count, at ItmSiz bytes each. Example: a 40-byte array with the count at 4 and
    ''' ItmSiz 16 gives (40 - 4 - 4) \ 16 = 2, so a count of 3 throws. This keeps List capacities
    ''' sized from the data within the array length.
    ''' </summary>
    Private Function WkbCount(BytArr() As Byte, BytPtr As Integer, ItmSiz As Integer) As Integer
        ' --- element count that must fit into the remaining bytes
        Dim Cnt As Integer = BitConverter.ToInt32(BytArr, BytPtr)

        If Cnt < 0 OrElse Cnt > (BytArr.Length - BytPtr - 4) \ ItmSiz Then
            Throw New ArgumentOutOfRangeException(NameOf(BytArr))
        End If

        Return Cnt
    End Function


End Class
