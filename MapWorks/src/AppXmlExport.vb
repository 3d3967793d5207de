Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class AppXmlExport
    ''' <summary>
    ''' Starts True and is set to False only as the last data step of MainForm_Load, after the lists
    ''' have been filled and preselected.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Key that ShoHlp_Click passes to SupExtEditor.ShowHelp to choose the help topic.
    ''' </summary>
    Private ObjKey As String = "DwgXmlExp"
    ''' <summary>
    ''' Builds the whole output file in one pass from the current list selections, echoes the
    ''' elapsed time, and closes the form. Nothing is written unless FilNam holds a name that
    ''' GenStrings.IsValid accepts.
    ''' </summary>
    Private Sub Accept_Click(sender As Object,
                             e As EventArgs) _
    Handles Accept.Click
        If GenStrings.IsValid(FilNam.Text) Then
            ' Start time for the elapsed-seconds figure echoed once the file is finished.
            Dim LogTim As Date = Now
            SupExtEditor.EchoString(SupExtEditor.ActEdt(),
                                    "DS> Creating Output File ... ",
                                    False)
            ' Lets the command-line echo appear before the write begins, since the export runs on
            ' the UI thread.
            GenSystem.DoEvents()
            ' Numbers are written with the invariant culture so the decimal separator is a point.
            Dim InvCul As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
            ' The transaction stays open for the whole export because GetObject and the helper
            ' lookups read drawing objects. It is committed only after the writer has been
            ' disposed.
            Using Tx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                ' Sys supplies UniVal, which chooses the Units block below.
                Dim Sys As Project.PrjDatRec = Project.SystemDetails("")
                ' Append is False, so an existing file at this path is overwritten rather than
                ' extended.
                Using FilStrWrt As New IO.StreamWriter(FilNam.Text,
                                                       False,
                                                       System.Text.Encoding.Default)
                    FilStrWrt.WriteLine("<?xml version='1.0'?>")
                    ' Root element; the default namespace and schemaLocation tie the output to the
                    ' LandXML 1.2 schema.
                    FilStrWrt.WriteLine("<LandXML " &
                                        "xmlns='http://www.landxml.org/schema/LandXML-1.2' " &
                                        "xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' " &
                                        "xsi:schemaLocation='http://www.landxml.org/schema/LandXML-1.2 http://www.landxml.org/schema/LandXML-1.2/LandXML-1.2.xsd' " &
                                        "date='2020-06-29' " &
                                        "time='18:14:22' " &
                                        "version='1.2' " &
                                        "language='English' " &
                                        "readOnly='false'>") 'Document Element
                    ' The project name is the output file name without its folder or extension, so
                    ' "C:\Jobs\Lot 7.xml" gives "Lot 7". SecurityElement.Escape turns apostrophes,
                    ' quotes, ampersands and angle brackets into entities, which keeps the
                    ' single-quoted attribute well formed.
                    FilStrWrt.WriteLine("<Project name='" &
                                        System.Security.SecurityElement.Escape(IO.Path.GetFileNameWithoutExtension(FilNam.Text)) &
                                        "'/>") 'Required Element
                    FilStrWrt.WriteLine(StrDup(2, " ") &
                                        "<Units>")

                    ' UniVal 2 writes feet-based Imperial units and 6 writes meter-based Metric
                    ' units. Any other value leaves the Units element empty.
                    Select Case Sys.UniVal
                        Case 2
                            FilStrWrt.WriteLine(StrDup(4, " ") &
                                                "<Imperial " &
                                                "linearUnit='foot' " &
                                                "areaUnit='squareFoot' " &
                                                "volumeUnit='cubicYard' " &
                                                "angularUnit='decimal degrees' " &
                                                "directionUnit='decimal degrees' " &
                                                "temperatureUnit='fahrenheit' " &
                                                "pressureUnit='inHG'/>")
                        Case 6
                            FilStrWrt.WriteLine(StrDup(4, " ") &
                                                "<Metric " &
                                                "linearUnit='meter' " &
                                                "areaUnit='squareMeter' " &
                                                "volumeUnit='cubicMeter' " &
                                                "angularUnit='decimal degrees' " &
                                                "directionUnit='decimal degrees' " &
                                                "temperatureUnit='fahrenheit' " &
                                                "pressureUnit='inHG'/>")
                    End Select
                    FilStrWrt.WriteLine(StrDup(2, " ") &
                                        "</Units>")

                    ' Records the running assembly's version so that readers can tell which build
                    ' produced the file.
                    FilStrWrt.WriteLine(StrDup(2, " ") &
                                        "<Application " &
                                        "name='MapWorks' " &
                                        "version='" & My.Application.Info.Version.ToString & "' " &
                                        "manufacturer='AlreMex LLC' " &
                                        "manufacturerURL='www.alremex.com'/>")

                    ' An Alignments element is written only when at least one alignment is
                    ' selected, so the file never carries an empty collection.
                    If AliLst.SelectedItems.Count > 0 Then
                        FilStrWrt.WriteLine(StrDup(2, " ") &
                                            "<Alignments>")
                        For Each Nam As String In AliLst.SelectedItems
                            ' AlignInfo provides the start station, total length and the
                            ' horizontal polyline's object id. The vertices and bulges come from
                            ' GenFigures.GetData on that polyline.
                            Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(Nam)
                            Dim GenPlyLin As Polyline = AliInf.HorOid.GetObject(OpenMode.ForRead)
                            Dim Vtxs As List(Of Vertex3d) = GenFigures.GetData(Alignments.GetPolyLine(AliInf.HorOid))
                            ' For a closed polyline, the first vertex is appended so the pairwise
                            ' loop below also writes the closing segment. A closed 4-vertex figure
                            ' becomes 5 entries and gives 4 segments, and the last one uses the
                            ' bulge stored on original vertex 3.
                            If SupExtEntity.IsClosed(GenPlyLin) Then
                                Vtxs.Add(Vtxs(0))
                            End If
                            ' Pnts is parallel to Vtxs, so index Idx gives the same vertex in both
                            ' lists.
                            Dim Pnts As List(Of Point3d) = Vertex3dList.Points(Vtxs)
                            FilStrWrt.WriteLine(StrDup(4, " ") &
                                                "<Alignment name='" & System.Security.SecurityElement.Escape(Nam) &
                                                "' staStart='" & AliInf.BegSta.ToString(InvCul) &
                                                "' length='" & AliInf.TotLen.ToString(InvCul) & "'>")
                            FilStrWrt.WriteLine(StrDup(6, " ") &
                                                "<CoordGeom>")
                            ' Each pass writes the segment from vertex Idx to vertex Idx+1, so n
                            ' entries give n-1 elements. With a single vertex the loop does not
                            ' run and CoordGeom stays empty.
                            For Idx As Integer = 0 To Vtxs.Count - 2
                                Dim GenStrPnt As Point3d = Pnts(Idx + 0)
                                Dim GenEndPnt As Point3d = Pnts(Idx + 1)
                                ' The bulge stored on the start vertex governs the segment to the
                                ' next vertex. Only an exact zero is treated as a straight line.
                                Dim Bul As Double = Vtxs(Idx).Bulge
                                If Bul.Equals(0) Then
                                    FilStrWrt.WriteLine(StrDup(8, " ") &
                                                        "<Line>")
                                    ' LandXML lists northing before easting, so Y is written
                                    ' before X, with 8 decimals and a point separator.
                                    FilStrWrt.WriteLine(StrDup(10, " ") &
                                                        "<Start>" & GenStrPnt.Y.ToString("F8", InvCul) & " " & GenStrPnt.X.ToString("F8", InvCul) & "</Start>")
                                    FilStrWrt.WriteLine(StrDup(10, " ") &
                                                        "<End>" & GenEndPnt.Y.ToString("F8", InvCul) & " " & GenEndPnt.X.ToString("F8", InvCul) & "</End>")
                                    FilStrWrt.WriteLine(StrDup(8, " ") &
                                                        "</Line>")
                                Else
                                    ' Rebuilds the arc from its chord end points and bulge, with
                                    ' the bulge sign giving the direction. The Using block
                                    ' disposes the CircularArc3d after its values are written.
                                    ' Because the bulge is tan of a quarter of the included angle,
                                    ' a bulge of 1 on a 10-unit chord gives a half circle of
                                    ' radius 5.
                                    Using GenCirArc As CircularArc3d = CircularArcBy.ChordBulge(GenStrPnt,
                                                                                                GenEndPnt,
                                                                                                Bul,
                                                                                                ExtCircularArc.ArcDirFromBulge(Bul))
                                        ' The rot value is read from the rebuilt arc rather than
                                        ' from the bulge sign. The radius is written with default
                                        ' invariant formatting, not a fixed number of decimals.
                                        FilStrWrt.WriteLine(StrDup(8, " ") &
                                                            "<Curve rot='" &
                                                            IIf(ExtCircularArc.Clockwise(GenCirArc),
                                                                "cw",
                                                                "ccw") &
                                                            "' radius='" &
                                                            GenCirArc.Radius.ToString(InvCul) &
                                                            "' crvType='arc'>")
                                        FilStrWrt.WriteLine(StrDup(10, " ") &
                                                            "<Start>" & GenStrPnt.Y.ToString("F8", InvCul) & " " & GenStrPnt.X.ToString("F8", InvCul) & "</Start>")
                                        ' The centre point is written in the same
                                        ' northing-then-easting order as the end points.
                                        FilStrWrt.WriteLine(StrDup(10, " ") &
                                                            "<Center>" & GenCirArc.Center.Y.ToString("F8", InvCul) & " " & GenCirArc.Center.X.ToString("F8", InvCul) & "</Center>")
                                        FilStrWrt.WriteLine(StrDup(10, " ") &
                                                            "<End>" & GenEndPnt.Y.ToString("F8", InvCul) & " " & GenEndPnt.X.ToString("F8", InvCul) & "</End>")
                                        FilStrWrt.WriteLine(StrDup(8, " ") &
                                                            "</Curve>")
                                    End Using
                                End If
                            Next
                            FilStrWrt.WriteLine(StrDup(6, " ") &
                                                "</CoordGeom>")
                            FilStrWrt.WriteLine(StrDup(4, " ") &
                                                "</Alignment>")
                        Next
                        FilStrWrt.WriteLine(StrDup(2, " ") &
                                            "</Alignments>")
                    End If
                    ' All selected parcels go under one collection named Common.
                    If ParLst.SelectedItems.Count > 0 Then
                        FilStrWrt.WriteLine(StrDup(2, " ") &
                                            "<Parcels name='Common'>")
                        For Each Nam As String In ParLst.SelectedItems
                            Dim EndPnt As Point3d
                            Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(Nam, False)
                            Dim Vtxs As List(Of Vertex3d) = GenFigures.GetData(ParInf.PlnObj)
                            Dim Pnts As List(Of Point3d) = Vertex3dList.Points(Vtxs)
                            ' Area uses default invariant formatting, and the description is
                            ' escaped like the name, so a quote or ampersand in it cannot break
                            ' the attribute.
                            FilStrWrt.WriteLine(StrDup(4, " ") &
                                                "<Parcel name='" & System.Security.SecurityElement.Escape(Nam) &
                                                "' area='" & ParInf.AreVal.ToString(InvCul) &
                                                "' desc='" & System.Security.SecurityElement.Escape(ParInf.DesVal) & "'>")
                            FilStrWrt.WriteLine(StrDup(6, " ") &
                                                "<CoordGeom>")
                            ' Unlike the alignment loop, this loop runs over every vertex and
                            ' wraps the last one back to vertex 0, so each parcel is written as a
                            ' closed boundary. A 4-corner parcel gives 4 edges, and the last edge
                            ' runs from vertex 3 to vertex 0 using vertex 3's bulge.
                            For Idx As Integer = 0 To Vtxs.Count - 1
                                Dim StrPnt As Point3d = Pnts(Idx + 0)
                                If Idx < Vtxs.Count - 1 Then
                                    EndPnt = Pnts(Idx + 1)
                                Else
                                    EndPnt = Pnts(0)
                                End If
                                ' As for alignments, the start vertex's bulge decides between a
                                ' Line and a Curve for this edge.
                                Dim Bul As Double = Vtxs(Idx).Bulge

                                If Bul.Equals(0) Then
                                    FilStrWrt.WriteLine(StrDup(8, " ") &
                                                        "<Line>")
                                    FilStrWrt.WriteLine(StrDup(10, " ") &
                                                        "<Start>" & StrPnt.Y.ToString("F8", InvCul) & " " & StrPnt.X.ToString("F8", InvCul) & "</Start>")
                                    FilStrWrt.WriteLine(StrDup(10, " ") &
                                                        "<End>" & EndPnt.Y.ToString("F8", InvCul) & " " & EndPnt.X.ToString("F8", InvCul) & "</End>")
                                    FilStrWrt.WriteLine(StrDup(8, " ") &
                                                        "</Line>")
                                Else
                                    Using GenCirArc As CircularArc3d = CircularArcBy.ChordBulge(StrPnt,
                                                                                                EndPnt,
                                                                                                Bul,
                                                                                                ExtCircularArc.ArcDirFromBulge(Bul))
                                        FilStrWrt.WriteLine(StrDup(8, " ") &
                                                            "<Curve rot='" &
                                                            IIf(ExtCircularArc.Clockwise(GenCirArc),
                                                                "cw",
                                                                "ccw") &
                                                            "' radius='" &
                                                            GenCirArc.Radius.ToString(InvCul) &
                                                            "' crvType='arc'>")
                                        FilStrWrt.WriteLine(StrDup(10, " ") &
                                                            "<Start>" & StrPnt.Y.ToString("F8", InvCul) & " " & StrPnt.X.ToString("F8", InvCul) & "</Start>")
                                        FilStrWrt.WriteLine(StrDup(10, " ") &
                                                            "<Center>" & GenCirArc.Center.Y.ToString("F8", InvCul) & " " & GenCirArc.Center.X.ToString("F8", InvCul) & "</Center>")
                                        FilStrWrt.WriteLine(StrDup(10, " ") &
                                                            "<End>" & EndPnt.Y.ToString("F8", InvCul) & " " & EndPnt.X.ToString("F8", InvCul) & "</End>")
                                        FilStrWrt.WriteLine(StrDup(8, " ") &
                                                            "</Curve>")
                                    End Using
                                End If
                            Next
                            FilStrWrt.WriteLine(StrDup(6, " ") &
                                                "</CoordGeom>")
                            FilStrWrt.WriteLine(StrDup(4, " ") &
                                                "</Parcel>")
                        Next
                        FilStrWrt.WriteLine(StrDup(2, " ") &
                                            "</Parcels>")
                    End If
                    ' Points are written in two parts: one CgPoints list that holds coordinates
                    ' for every mark in the selected groups, then one named CgPoints element per
                    ' selected group that refers back to those points by name.
                    If PntLst.SelectedItems.Count > 0 Then
                        Dim Pnts As List(Of SurveyPoint) = Points.GetAll
                        ' Lookup from point name to survey point. The ContainsKey check keeps the
                        ' first point for a repeated name, which also stops Add from throwing on a
                        ' duplicate key.
                        Dim SrtPnts As New SortedDictionary(Of String, SurveyPoint)
                        For Each Pnt As SurveyPoint In Pnts
                            If Not SrtPnts.ContainsKey(Pnt.Point) Then
                                SrtPnts.Add(Pnt.Point, Pnt)
                            End If
                        Next
                        ' Gathers the marks in each selected group's range into SelMarks through
                        ' CheckAdd. SortNumericAlpha then fixes the order in which the points are
                        ' written.
                        Dim SelMarks As New List(Of String)
                        For Each GrpNam As String In PntLst.SelectedItems
                            For Each Mark As String In Points.RangeList(Points.GroupRange(GrpNam))
                                GenStrings.CheckAdd(SelMarks, Mark)
                            Next
                        Next
                        GenStrings.SortNumericAlpha(SelMarks)
                        FilStrWrt.WriteLine(StrDup(2, " ") &
                                            "<CgPoints>")
                        For Each Pnt As String In SelMarks
                            ' A mark with no matching survey point is passed over, so the
                            ' coordinate list can hold fewer entries than the group ranges name.
                            If SrtPnts.ContainsKey(Pnt) Then
                                Dim GenSurPnt As SurveyPoint = SrtPnts.Item(Pnt)
                                ' Apostrophes are removed from the raw description before
                                ' escaping. Northing and easting get 8 decimals and elevation gets
                                ' 6, in that order inside the element text.
                                FilStrWrt.WriteLine(StrDup(4, " ") &
                                                    "<CgPoint " &
                                                    "name='" & System.Security.SecurityElement.Escape(GenSurPnt.Point) & "' " &
                                                    "code='" & System.Security.SecurityElement.Escape(GenSurPnt.RawDescription.Replace("'", "")) & "'>" &
                                                    GenSurPnt.Northing.ToString("F8", InvCul) & " " &
                                                    GenSurPnt.Easting.ToString("F8", InvCul) & " " &
                                                    GenSurPnt.Elevation.ToString("F6", InvCul) &
                                                    "</CgPoint>")
                            End If
                        Next
                        FilStrWrt.WriteLine(StrDup(2, " ") &
                                            "</CgPoints>")
                        For Each Nam As String In PntLst.SelectedItems
                            ' The group comparison is made on upper-cased text, so "_All Points"
                            ' in any letter case gets no reference list of its own.
                            If Not Nam.ToUpper.Equals("_ALL POINTS") Then
                                FilStrWrt.WriteLine(StrDup(2, " ") &
                                                    "<CgPoints name='" & System.Security.SecurityElement.Escape(Nam) & "'>")
                                ' Each reference names the point by its mark, which matches the
                                ' name attribute written in the coordinate list above.
                                For Each Mark As String In Points.RangeList(Points.GroupRange(Nam))
                                    FilStrWrt.WriteLine(StrDup(4, " ") &
                                              "<CgPoint pntRef='" & System.Security.SecurityElement.Escape(Mark) & "'></CgPoint>")
                                Next
                                FilStrWrt.WriteLine(StrDup(2, " ") &
                                                    "</CgPoints>")
                            End If
                        Next
                    End If
                    If SurLst.SelectedItems.Count > 0 Then
                        FilStrWrt.WriteLine(StrDup(2, " ") &
                                            "<Surfaces>")
                        For Each Nam As String In SurLst.SelectedItems
                            ' KeyName maps the displayed surface name to a stored key. The first
                            ' three characters of the key choose the grid or TIN branch, and any
                            ' other prefix writes nothing for that surface. Both Substring calls
                            ' need a key of at least three characters.
                            Dim KeyNam As String = Surfaces.KeyName(Nam)
                            Dim SrcNam As String = KeyNam.Substring(0, 3)
                            Dim SrcKey As String = KeyNam.Substring(KeyNam.Length - 3)
                            Select Case SrcNam
                                Case "GRD"
                                    ' A grid surface is written as one point per cell node that
                                    ' has an elevation, and as quad faces over cells whose four
                                    ' corners all exist.
                                    Dim GenGrdSur As New GridSurface
                                    GenGrdSur.LoadGrid(KeyNam)
                                    Dim GenSurExt As Extents3d = GenGrdSur.Extents
                                    FilStrWrt.WriteLine(StrDup(4, " ") & "<Surface name='" & System.Security.SecurityElement.Escape(Nam) & "'>")
                                    ' elevMax and elevMin are the Z values of the grid's extents.
                                    FilStrWrt.WriteLine(StrDup(6, " ") & "<Definition surfType='grid' elevMax='" & GenSurExt.MaxPoint.Z.ToString(InvCul) & "' elevMin='" & GenSurExt.MinPoint.Z.ToString(InvCul) & "'>")
                                    FilStrWrt.WriteLine(StrDup(8, " ") & "<Pnts>")
                                    ' Point ids start at 1 and are given only to non-null nodes.
                                    ' GenPntRcd keeps each node's row and column against its id,
                                    ' so the face pass can find corner ids.
                                    Dim PntIdx As Integer = 1
                                    Dim GenPntRcd As New Dictionary(Of GenInteger.IntegerPair,
                                                                         Integer)
                                    For Row As UInteger = 0 To GenGrdSur.NumRow - 1
                                        ' Node positions come from the extents minimum plus whole
                                        ' cell steps. With minimum X 1000, minimum Y 500 and 10 by
                                        ' 10 cells, row 2 and column 3 sit at northing 520 and
                                        ' easting 1030.
                                        Dim NrtVal As Double = GenSurExt.MinPoint.Y + (Row * GenGrdSur.CelHgt)
                                        For Col As UInteger = 0 To GenGrdSur.NumCol - 1
                                            ' Nodes that hold NulVal get no point and no id, so
                                            ' any face that touches them is left out below.
                                            If GenGrdSur.ElevationAt(Row, Col) <> GenGrdSur.NulVal Then
                                                Dim EstVal As Double = GenSurExt.MinPoint.X + (Col * GenGrdSur.CelWid)
                                                Dim ElvVal As Double = GenGrdSur.ElevationAt(Row, Col)
                                                ' The apostrophes in the template are turned into
                                                ' double quotes before formatting, so the id
                                                ' attribute is double-quoted. Northing and easting
                                                ' get 3 decimals and elevation gets 4.
                                                FilStrWrt.WriteLine(String.Format((StrDup(10, " ") & "<P id='{0}'>{1} {2} {3}</P>").Replace("'", Chr(34)), PntIdx, NrtVal.ToString("0.000", InvCul), EstVal.ToString("0.000", InvCul), ElvVal.ToString("0.0000", InvCul)))
                                                GenPntRcd.Add(New GenInteger.IntegerPair(Row, Col), PntIdx)
                                                PntIdx += 1
                                            End If
                                        Next
                                    Next
                                    FilStrWrt.WriteLine(StrDup(8, " ") & "</Pnts>")
                                    FilStrWrt.WriteLine(StrDup(8, " ") & "<Faces>")
                                    ' Each cell is checked at its corners (r,c), (r,c+1),
                                    ' (r+1,c+1) and (r+1,c), and a face is written only when all
                                    ' four ids are found. In a full 3 by 3 grid with row-major ids
                                    ' 1 to 9, the cell at row 0, column 0 gives "1 2 5 4".
                                    For Row As UInteger = 0 To GenGrdSur.NumRow - 2
                                        For Col As UInteger = 0 To GenGrdSur.NumCol - 2
                                            Dim Id1, Id2, Id3, Id4 As Integer
                                            If GenPntRcd.TryGetValue(New GenInteger.IntegerPair(Row + 0, Col + 0), Id1) AndAlso
                                               GenPntRcd.TryGetValue(New GenInteger.IntegerPair(Row + 0, Col + 1), Id2) AndAlso
                                               GenPntRcd.TryGetValue(New GenInteger.IntegerPair(Row + 1, Col + 1), Id3) AndAlso
                                               GenPntRcd.TryGetValue(New GenInteger.IntegerPair(Row + 1, Col + 0), Id4) Then
                                                FilStrWrt.WriteLine(String.Format(StrDup(10, " ") & "<F>{0} {1} {2} {3}</F>", Id1, Id2, Id3, Id4))
                                            End If
                                        Next
                                    Next
                                    FilStrWrt.WriteLine(StrDup(8, " ") & "</Faces>")
                                    FilStrWrt.WriteLine(StrDup(6, " ") & "</Definition>")
                                    FilStrWrt.WriteLine(StrDup(4, " ") & "</Surface>")
                                    ' Releases this form's reference to the loaded grid before the
                                    ' next selected surface.
                                    GenGrdSur = Nothing
                                ' A TIN surface is written as its full point list plus one
                                ' triangular face per triangle.
                                Case "TIN"
                                    Dim GenTinSur As New TinSurface
                                    GenTinSur.ShowPrompt(False)
                                    GenTinSur.LoadTin(KeyNam, False)
                                    Dim GenSurExt As Extents3d = GenTinSur.Extents
                                    Dim GenPnts As List(Of Point3d) = GenTinSur.Points
                                    Dim GenTris As List(Of TinSupport.TinTriangle) = GenTinSur.GetTriangleIds
                                    ' Unlike the grid branch, this element carries the surface
                                    ' description, escaped like the name.
                                    FilStrWrt.WriteLine(StrDup(4, " ") &
                                                        "<Surface name='" & System.Security.SecurityElement.Escape(Nam) & "' desc='" & System.Security.SecurityElement.Escape(GenTinSur.Description) & "'>")
                                    ' SourceData is written as an empty element.
                                    FilStrWrt.WriteLine(StrDup(6, " ") &
                                                        "<SourceData>")
                                    FilStrWrt.WriteLine(StrDup(6, " ") &
                                                        "</SourceData>")
                                    FilStrWrt.WriteLine(StrDup(6, " ") &
                                                        "<Definition surfType='TIN' elevMax='" & GenSurExt.MaxPoint.Z.ToString(InvCul) &
                                                        "' elevMin='" & GenSurExt.MinPoint.Z.ToString(InvCul) & "'>")
                                    FilStrWrt.WriteLine(StrDup(8, " ") &
                                                        "<Pnts>")
                                    ' Point ids are the list index plus one. Coordinates are
                                    ' written as Y, X, Z with default invariant formatting.
                                    For Idx As Integer = 0 To GenPnts.Count - 1
                                        Dim GenPnt As Point3d = GenPnts(Idx)
                                        Dim PntTxt As String = String.Format(InvCul, "{0} {1} {2}", GenPnt.Y, GenPnt.X, GenPnt.Z)
                                        FilStrWrt.WriteLine(StrDup(10, " ") &
                                                            "<P " & "id='" & Format(Idx + 1, "") & "'>" & PntTxt & "</P>")
                                    Next
                                    FilStrWrt.WriteLine(StrDup(8, " ") &
                                                        "</Pnts>")
                                    FilStrWrt.WriteLine(StrDup(8, " ") &
                                                        "<Faces>")
                                    ' Triangle corner ids are zero-based indexes into Points, so 1
                                    ' is added to match the P ids. Corners 0, 4 and 7 are written
                                    ' as "1 5 8".
                                    For Idx As Long = 0 To GenTris.Count - 1
                                        FilStrWrt.WriteLine(String.Format(StrDup(10, " ") & "<F>{0} {1} {2}</F>", GenTris(Idx).Id1 + 1, GenTris(Idx).Id2 + 1, GenTris(Idx).Id3 + 1))
                                    Next
                                    FilStrWrt.WriteLine(StrDup(8, " ") &
                                                        "</Faces>")
                                    FilStrWrt.WriteLine(StrDup(6, " ") &
                                                        "</Definition>")
                                    FilStrWrt.WriteLine(StrDup(4, " ") &
                                                        "</Surface>")
                                    GenTinSur = Nothing
                            End Select
                        Next
                        FilStrWrt.WriteLine(StrDup(2, " ") &
                                            "</Surfaces>")
                    End If

                    ' The root element is closed only after every selected section has been
                    ' written.
                    FilStrWrt.WriteLine("</LandXML>")
                    FilStrWrt.Close()
                End Using
                ' Committed only after the file has been written and its writer disposed.
                Tx.Commit()
            End Using
            ' Repeats the start message with the elapsed time appended, for example "0.1234
            ' Seconds".
            SupExtEditor.EchoString(SupExtEditor.ActEdt(),
                                    "DS> Creating Output File ... " &
                                    Now.Subtract(LogTim).TotalSeconds.ToString("0.0000 Seconds"),
                                    True)
            GenSystem.DoEvents()
            ' On success the dialog closes itself.
            Me.Close()
        Else
            ' Without a valid name nothing is written and the form stays open, so the user can
            ' pick a path with FilSel.
            MsgBox("No Output File Designated",
                   vbExclamation,
                   Me.Text)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Selects every alignment. MainForm_Load also calls this directly with Nothing arguments,
    ''' which works because the sender and event arguments are not used.
    ''' </summary>
    Private Sub AliAll_Click(sender As Object,
                             e As EventArgs) _
    Handles AliAll.Click
        For Idx As Integer = 0 To AliLst.Items.Count - 1
            AliLst.SetSelected(Idx, True)
        Next
    End Sub
    ''' <summary>
    ''' Clears every alignment selection, which leaves the Alignments section out of the file.
    ''' </summary>
    Private Sub AliNon_Click(sender As Object,
                             e As EventArgs) _
    Handles AliNon.Click
        For Idx As Integer = 0 To AliLst.Items.Count - 1
            AliLst.SetSelected(Idx, False)
        Next
    End Sub
    ''' <summary>
    ''' Closes the dialog without writing anything.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object,
                             e As EventArgs) _
    Handles Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Lets the user pick the output path, starting in the drawing's folder. Cancelling the dialog
    ''' leaves FilNam unchanged.
    ''' </summary>
    Private Sub FilSel_Click(sender As Object,
                             e As EventArgs) _
    Handles FilSel.Click
        Using FilDlg As New SaveFileDialog
            FilDlg.Filter = "LandXml Files (*.xml)|*.xml"
            FilDlg.Title = "Specify Output File"
            FilDlg.InitialDirectory = SupExtEditor.DwgPath(SupExtEditor.ActEdt)
            If FilDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                FilNam.Text = FilDlg.FileName
            End If
        End Using
    End Sub
    Private Sub MainForm_FormClosing(sender As Object,
                                     e As FormClosingEventArgs) _
    Handles Me.FormClosing
    End Sub
    Private Sub MainForm_KeyDown(sender As Object,
                                 e As KeyEventArgs) _
    Handles Me.KeyDown
        ' Escape closes the form from any focused control, because KeyPreview is set in
        ' MainForm_Load.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' Applies the dark theme when the editor uses one, then fills the four lists from the drawing
    ''' inside a transaction and selects every entry. It then proposes an output path and sets
    ''' keyboard handling.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object,
                              e As EventArgs) _
    Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        Using Tx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim AliNams As List(Of String) = Alignments.GetList()
            If AliNams.Count > 0 Then
                AliLst.Items.AddRange(AliNams.ToArray)
                ' Each list is preselected by calling its select-all handler directly, so a plain
                ' Accept exports everything.
                AliAll_Click(Nothing, Nothing)
            End If
            Dim ParNams As List(Of String) = Parcels.List()
            If ParNams.Count > 0 Then
                ParLst.Items.AddRange(ParNams.ToArray)
                ParAll_Click(Nothing, Nothing)
            End If
            Dim PntNams As List(Of String) = Points.GroupNames()
            If PntNams.Count > 0 Then
                PntLst.Items.AddRange(PntNams.ToArray)
                PntAll_Click(Nothing, Nothing)
            End If
            ' Only the dictionary keys are listed. Those same display names are later passed to
            ' Surfaces.KeyName during export.
            Dim SurNams As Dictionary(Of String, String) = Surfaces.GetNameDict
            If SurNams.Count > 0 Then
                For Each SurNamRcd As KeyValuePair(Of String, String) In SurNams
                    SurLst.Items.Add(SurNamRcd.Key)
                Next
                SurAll_Click(Nothing, Nothing)
            End If
            Tx.Commit()
        End Using
        ' A path is proposed only for a drawing that has a title. The drawing's full path gets an
        ' .xml extension, so "Site.dwg" becomes "Site.xml" in the same folder.
        If SupExtEditor.Titled(SupExtEditor.ActEdt) Then
            FilNam.Text = IO.Path.ChangeExtension(SupExtEditor.FullName(SupExtEditor.ActEdt),
                                                  ".xml")
        End If
        Me.KeyPreview = True 'Form Responds To Key Entry
        ' Marks the end of form setup.
        IsInit = False
        ' Starting focus on Accept lets Enter run the export straight away.
        Accept.Focus()
    End Sub
    ''' <summary>
    ''' Selects every parcel; MainForm_Load also calls it directly with Nothing arguments.
    ''' </summary>
    Private Sub ParAll_Click(sender As Object,
                             e As EventArgs) _
    Handles ParAll.Click
        For Idx As Integer = 0 To ParLst.Items.Count - 1
            ParLst.SetSelected(Idx, True)
        Next
    End Sub
    ''' <summary>
    ''' Clears every parcel selection, which leaves the Parcels section out of the file.
    ''' </summary>
    Private Sub ParNon_Click(sender As Object,
                             e As EventArgs) _
    Handles ParNon.Click
        For Idx As Integer = 0 To ParLst.Items.Count - 1
            ParLst.SetSelected(Idx, False)
        Next
    End Sub
    ''' <summary>
    ''' Selects every point group; MainForm_Load also calls it directly with Nothing arguments.
    ''' </summary>
    Private Sub PntAll_Click(sender As Object,
                             e As EventArgs) _
    Handles PntAll.Click
        For Idx As Integer = 0 To PntLst.Items.Count - 1
            PntLst.SetSelected(Idx, True)
        Next
    End Sub
    ''' <summary>
    ''' Clears every point-group selection, which leaves both kinds of CgPoints element out of the
    ''' file.
    ''' </summary>
    Private Sub PntNon_Click(sender As Object,
                             e As EventArgs) _
    Handles PntNon.Click
        For Idx As Integer = 0 To PntLst.Items.Count - 1
            PntLst.SetSelected(Idx, False)
        Next
    End Sub
    Private Sub ShoHlp_Click(sender As Object,
                             e As EventArgs) _
    Handles ShoHlp.Click
        ' Opens help for this dialog, chosen by ObjKey.
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' Selects every surface; MainForm_Load also calls it directly with Nothing arguments.
    ''' </summary>
    Private Sub SurAll_Click(sender As Object,
                             e As EventArgs) _
    Handles SurAll.Click
        For Idx As Integer = 0 To SurLst.Items.Count - 1
            SurLst.SetSelected(Idx, True)
        Next
    End Sub
    ''' <summary>
    ''' Clears every surface selection, which leaves the Surfaces section out of the file.
    ''' </summary>
    Private Sub SurNon_Click(sender As Object,
                             e As EventArgs) _
    Handles SurNon.Click
        For Idx As Integer = 0 To SurLst.Items.Count - 1
            SurLst.SetSelected(Idx, False)
        Next
    End Sub
End Class
