' Manages centreline alignments stored as lightweight polylines tagged with extended data. It
' creates and tags them, finds them by name or by selection, reads their station range into an
' AlignInfo record, converts between station/offset and northing/easting, and writes the geometry
' as LandXML. Under the DSMW_CENTAG application the extended data holds a format version, the
' name, an optional description and the start station. GetInfo also accepts an older CENTERLINE
' tag whose start station is read from an external file. Stations are the start station plus the
' distance measured along the polyline. Most lookups open objects through ObjectId.GetObject, so a
' transaction must be running; CreateFromPoly and SelectAlignment start their own.
Imports System.IO
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Friend Module Alignments

    ''' <summary>
    ''' GetInfo fills this record. A default instance (ValAli False, empty ids) means the id was
    ''' invalid, the entity was not a polyline or it carried neither recognised tag.
    ''' </summary>
    Structure AlignInfo                  'Its about Alignment Datas
        Public AliNam As String          'UPCASE
        Public AliSit As String          'NEN - Non existing, INS - Inslagteken
        Public AliDes As String          'Description
        ''' <summary>
        ''' Taken from the extended data, or from the external file for the older tag; 0 when
        ''' neither supplies a value.
        ''' </summary>
        Public BegSta As Double          'Beginning Station
        ''' <summary>
        ''' Always BegSta plus the polyline length, so it stays in step with edits to the geometry.
        ''' </summary>
        Public EndSta As Double          'Ending station
        Public NumPts As Integer         'Number of Points
        Public BegPnt As Point3d         'Starting Coordinate
        Public EndPnt As Point3d         'Finishing Coordinate
        ''' <summary>
        ''' Copied from the polyline's GeometricExtents.
        ''' </summary>
        Public ExtBox As Extents3d       'Extension box
        ''' <summary>
        ''' Equals the polyline length under both tags, because for DSMW_CENTAG it is computed as
        ''' EndSta minus BegSta.
        ''' </summary>
        Public TotLen As Double          'Total Alignment Length
        Public HorOid As ObjectId        'Horizontal Alignment OID
        Public VerOid As ObjectId        'Vertical Alignment OID
        Public XtrOid As ObjectId        'XtrAli Poly Objectid
        Public ValAli As Boolean         'Horizontal Alignment Info Is Valid
    End Structure

#Region "Create Alignment from Vertex3d list"

    ''' <summary>
    ''' Builds a lightweight polyline from the vertices in model space and tags it as an alignment.
    ''' It returns the record re-read from the new entity, so EndSta, TotLen, NumPts and the extents
    ''' come from the actual geometry.
    ''' </summary>
    Function CreateFromPoly(ByVal VtxLst As List(Of Vertex3d), ByVal AliNam As String,
                            ByVal BegSta As Double,
                            Optional PviLst As List(Of Point2d) = Nothing) As AlignInfo
        Dim AliInf As New AlignInfo

        'Start Transaction
        Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction()

            'Open the Model Space for write
            Dim acBtr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            'Create a polyline from the vertex list
            Dim acPoly As New Polyline(VtxLst.Count)
            For jj As Integer = 0 To VtxLst.Count - 1
                ' Only X and Y of each vertex are kept; the bulge carries the arc shape and both
                ' widths are zero.
                acPoly.AddVertexAt(jj, VtxLst(jj).Point.To2D, VtxLst(jj).Bulge, 0.0, 0.0)
            Next

            'Add the new object to the block table record and the transaction
            acBtr.AppendEntity(acPoly)
            ' The entity must be appended and registered before SetInfo runs, because SetInfo
            ' reopens it through its ObjectId, which is only valid once it is in the database.
            acTrans.AddNewlyCreatedDBObject(acPoly, True)

            AliInf.HorOid = acPoly.ObjectId
            AliInf.AliNam = AliNam
            AliInf.AliDes = ""
            AliInf.BegSta = BegSta
            ' The tag is written first and then read back, so GetInfo finds DSMW_CENTAG version
            ' 2.0 and derives the end station. For example, BegSta 100 on a 250-unit polyline
            ' gives EndSta 350.
            SetInfo(AliInf)
            AliInf = GetInfo(acPoly.ObjectId)
            AliInf.ValAli = True

            'Save the new poly to the database
            acTrans.Commit()
        End Using

        Return AliInf


    End Function

#End Region

#Region "X-release Alignment Calculator"

    ''' <summary>
    ''' Writes one LandXML document containing a single alignment, overwriting any existing file.
    ''' Each pair of consecutive vertices becomes a Line element or a Curve element, chosen by the
    ''' bulge of the first vertex of the pair.
    ''' </summary>
    Private Sub AlignmentWriteXml(ByVal XmlFil As String, ByVal VtxLst As List(Of Vertex3d), ByVal AliNam As String,
                                  ByVal BegSta As Double, Optional PviLst As List(Of Point2d) = Nothing)

        'Start Transaction
        Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction()

            Using acSwt As New StreamWriter(XmlFil, False, System.Text.Encoding.Default)

                acSwt.WriteLine("<?xml version=" & InQuotes("1.0", """") & "?>")
                acSwt.WriteLine("<LandXML xmlns=" & InQuotes("http://www.landxml.org/schema/LandXML-1.2", """") &
                                " xmlns:xsi=" & InQuotes("http://www.w3.org/2001/XMLSchema-instance", """") &
                                " xsi:schemaLocation=" & InQuotes("http://www.landxml.org/schema/LandXML-1.0/LandXML-1.0.Xsd", """") &
                                " version=" & InQuotes("1.0", """") &
                                " date=" & InQuotes("2005-03-01", """") &
                                " time=" & InQuotes("15:12:52", """") &
                                " readOnly=" & InQuotes("false", """") &
                                " language=" & InQuotes("English", """") & ">")
                acSwt.WriteLine(StrDup(2, Chr(32)) & "<Alignments>")

                ' The length attribute is computed from the vertex list itself, not from a
                ' database entity.
                acSwt.WriteLine(StrDup(4, Chr(32)) & "<Alignment name='" & AliNam & "' staStart='" & BegSta.ToString & "' length='" & Vertex3dList.Length(VtxLst).ToString & "'>")
                acSwt.WriteLine(StrDup(6, Chr(32)) & "<CoordGeom>")
                Dim StaPt As Point3d
                Dim EndPt As Point3d
                Dim LinBlg As Double

                ' N vertices produce N-1 segments; a list with fewer than two vertices writes an
                ' empty CoordGeom.
                For ii As Integer = 0 To VtxLst.Count - 2
                    StaPt = VtxLst.Item(ii + 0).Point
                    EndPt = VtxLst.Item(ii + 1).Point
                    LinBlg = VtxLst.Item(ii).Bulge

                    If LinBlg.Equals(0.0) Then
                        '<Line> 
                        acSwt.WriteLine(StrDup(8, Chr(32)) & "<Line>")
                        ' Coordinates are written northing first (Y then X) with eight decimals.
                        ' The same order is used for Start, Center and End.
                        acSwt.WriteLine(StrDup(10, Chr(32)) & "<Start>" & StaPt.Y.ToString("F8") & " " & StaPt.X.ToString("F8") & "</Start>")
                        acSwt.WriteLine(StrDup(10, Chr(32)) & "<End>" & EndPt.Y.ToString("F8") & " " & EndPt.X.ToString("F8") & "</End>")
                        acSwt.WriteLine(StrDup(8, Chr(32)) & "</Line>")
                    Else
                        ' The bulge fixes both the arc and its turning direction. The chord
                        ' endpoints are flattened to Z=0 before the arc is built.
                        Using acIArc As CircularArc3d = CircularArcBy.ChordBulge(StaPt.To2D.To3D, EndPt.To2D.To3D, LinBlg, ArcDirFromBulge(LinBlg))
                            acSwt.WriteLine(StrDup(8, Chr(32)) & "<Curve rot='" & IIf(ExtCircularArc.Clockwise(acIArc), "cw", "ccw") & "'" & " radius='" & acIArc.Radius.ToString & "'" & " crvType='arc'>")
                            acSwt.WriteLine(StrDup(10, Chr(32)) & "<Start>" & StaPt.Y.ToString("F8") & " " & StaPt.X.ToString("F8") & "</Start>")
                            acSwt.WriteLine(StrDup(10, Chr(32)) & "<Center>" & acIArc.Center.Y.ToString("F8") & " " & acIArc.Center.X.ToString("F8") & "</Center>")
                            acSwt.WriteLine(StrDup(10, Chr(32)) & "<End>" & EndPt.Y.ToString("F8") & " " & EndPt.X.ToString("F8") & "</End>")
                            acSwt.WriteLine(StrDup(8, Chr(32)) & "</Curve>")
                        End Using
                    End If

                Next ii

                acSwt.WriteLine(StrDup(6, Chr(32)) & "</CoordGeom>")

                If Not PviLst Is Nothing Then
                    ' The profile block is written only when there is exactly one PVI per vertex.
                    ' A list of any other length is skipped without a message.
                    If PviLst.Count = VtxLst.Count Then
                        acSwt.WriteLine(StrDup(4, Chr(32)) & "<Profile name='" & AliNam & "'>")
                        acSwt.WriteLine(StrDup(6, Chr(32)) & "<ProfAlign name='PVI List - " & AliNam & "'>")
                        For Each xPl As Point2d In PviLst
                            acSwt.WriteLine(StrDup(8, Chr(32)) & "<PVI>" & xPl.X.ToString & " " & xPl.Y.ToString & "</PVI>")
                        Next
                        acSwt.WriteLine(StrDup(6, Chr(32)) & "</ProfAlign>")
                        acSwt.WriteLine(StrDup(4, Chr(32)) & "</Profile>")
                    End If
                End If

                acSwt.WriteLine(StrDup(4, Chr(32)) & "</Alignment>")
                acSwt.WriteLine(StrDup(2, Chr(32)) & "</Alignments>")
                acSwt.WriteLine("</LandXML>")
                acSwt.Close()
            End Using

            acTrans.Commit()
        End Using

    End Sub

#End Region

#Region "Getters"

    ''' <summary>
    ''' Collects every entity tagged DSMW_CENTAG in the drawing, keyed by the alignment name stored
    ''' at extended data index 2. The names are first sorted in a SortedDictionary, then copied into
    ''' a case-insensitive dictionary. Two entities with the same name throw on the first Add. Names
    ''' that differ only in case pass the sorted step but throw when copied.
    ''' </summary>
    Function GetDictionary() As Dictionary(Of String, ObjectId)
        Dim SpfDct As New SortedDictionary(Of String, ObjectId)
        Dim SrcLst As New List(Of TypedValue)
        SrcLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENTAG"))
        Dim SrcFlt As New SelectionFilter(SrcLst.ToArray)
        Dim PmtSsg As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(SrcLst.ToArray))
        Dim GetDct As Dictionary(Of String, ObjectId)

        ' A selection that finds nothing leaves Value as Nothing, so an empty dictionary is
        ' returned.
        If PmtSsg.Value IsNot Nothing Then
            Dim ObjIds As ObjectId() = PmtSsg.Value.GetObjectIds
            For Each ObjId As ObjectId In ObjIds
                Dim XdaTyp As Short() = Nothing : Dim XdaVal As Object() = Nothing
                If SupExtEntity.XdataGet(ObjId.GetObject(OpenMode.ForRead), "DSMW_CENTAG", XdaTyp, XdaVal) Then
                    SpfDct.Add(XdaVal(2), ObjId)
                End If
            Next
        End If

        GetDct = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        For Each DctEty As KeyValuePair(Of String, ObjectId) In SpfDct
            GetDct.Add(DctEty.Key, DctEty.Value)
        Next

        Return GetDct

    End Function

    ''' <summary>
    ''' Reads an alignment record from a polyline. The older CENTERLINE tag is checked before
    ''' DSMW_CENTAG, so an entity carrying both is read as the older kind.
    ''' </summary>
    Function GetInfo(ByVal AliOid As ObjectId) As AlignInfo

        Dim AliInf As New AlignInfo
        If AliOid.IsValid Then
            Dim AliEty As Entity = AliOid.GetObject(OpenMode.ForRead)
            If TypeOf (AliEty) Is Polyline Then
                'From 'Xtraligneamt2008.lsp'
                AliInf.AliNam = "" : AliInf.AliDes = "" : AliInf.AliSit = ""
                ' Clearing the strings here means a tagged polyline whose values are missing still
                ' returns empty strings rather than Nothing.
                AliInf.HorOid = AliOid

                Dim XdaTyp As Short() = Nothing : Dim XdaVal As Object() = Nothing

                'Old Carlson Centerline
                If XdataGet(AliEty, "CENTERLINE", XdaTyp, XdaVal) Then
                    Dim ComRad As Polyline = AliEty : Dim FilLin As String = ""

                    ' The older tag needs at least three values: index 1 is the path of the
                    ' station file and index 2 is the name. The $PROJECTPATH token in the path is
                    ' replaced by the drawing's folder.
                    If XdaVal.Length >= 3 Then
                        FilLin = XdaVal(1).ToString : AliInf.AliNam = XdaVal(2).ToString

                        If FilLin.Contains("$PROJECTPATH") Then
                            FilLin = FilLin.Replace("$PROJECTPATH", DwgPath(ActEdt))
                        End If
                        AliInf.AliDes = "Carlson CL: " & FilLin

                        AliInf.BegSta = 0.0
                        ' Only the first line of the file is read, and its second comma-separated
                        ' field is the start station. For example "x,250.5,..." gives BegSta
                        ' 250.5. A non-numeric field makes Double.Parse throw.
                        If File.Exists(FilLin) Then
                            '-1,500.00,007520,0.00000,0.00000
                            Using acFrd As New StreamReader(FilLin)
                                Dim RadSta As String = acFrd.ReadLine
                                If Not String.IsNullOrEmpty(RadSta) Then
                                    Dim StaSti As String() = RadSta.Split(CChar(","))
                                    If StaSti.Length >= 2 Then
                                        AliInf.BegSta = Double.Parse(StaSti(1))
                                    End If
                                End If
                            End Using
                        Else
                            ActEdt.WriteMessage(vbLf & "DS> Error! .cl file not found!")
                        End If

                    Else
                        ActEdt.WriteMessage(vbLf & "DS> Error! Alignment data not found!")
                    End If

                    ' These fields and ValAli are set even when the data or the file was missing.
                    ' In that case BegSta is 0 and EndSta is just the polyline length.
                    AliInf.EndSta = AliInf.BegSta + ComRad.Length : AliInf.NumPts = ComRad.NumberOfVertices
                    AliInf.BegPnt = ComRad.StartPoint : AliInf.EndPnt = ComRad.EndPoint
                    AliInf.ExtBox = ComRad.GeometricExtents : AliInf.HorOid = ComRad.ObjectId
                    AliInf.TotLen = ComRad.Length
                    AliInf.ValAli = True

                Else 'New Esri Centerline
                    ' Version 1.0 stores name and start station at indexes 2 and 3. Version 2.0,
                    ' which SetInfo writes, puts the description at index 3 and the station at
                    ' index 4. Any other version leaves name and description empty and BegSta 0,
                    ' but ValAli is still set True.
                    If XdataGet(AliEty, "DSMW_CENTAG", XdaTyp, XdaVal) Then
                        Dim ComRad As Polyline = AliEty

                        'Description And Location
                        If XdaVal(1) = "1.0" Then
                            AliInf.AliNam = XdaVal(2)
                            AliInf.AliDes = ""
                            AliInf.BegSta = GenStrings.ToDouble(XdaVal(3).ToString)

                        ElseIf XdaVal(1) = "2.0" Then
                            AliInf.AliNam = XdaVal(2)
                            AliInf.AliDes = XdaVal(3)
                            AliInf.BegSta = GenStrings.ToDouble(XdaVal(4).ToString)

                        End If

                        AliInf.EndSta = AliInf.BegSta + ComRad.Length : AliInf.NumPts = ComRad.NumberOfVertices
                        AliInf.BegPnt = ComRad.StartPoint : AliInf.EndPnt = ComRad.EndPoint
                        AliInf.ExtBox = ComRad.GeometricExtents : AliInf.HorOid = ComRad.ObjectId
                        AliInf.TotLen = AliInf.EndSta - AliInf.BegSta
                        AliInf.ValAli = True

                    End If

                End If

            End If
        End If

        Return AliInf

    End Function

    ''' <summary>
    ''' Finds the alignment by name and reads it. An unknown name yields ObjectId.Null, and GetInfo
    ''' then returns a default record.
    ''' </summary>
    Function GetInfo(ByVal AliNam As String) As AlignInfo
        Dim AliOid As ObjectId = GetObjectId(AliNam)

        Return GetInfo(AliOid)

    End Function

    ''' <summary>
    ''' Returns the stored names of all DSMW_CENTAG entities in sorted order. Unlike GetDictionary,
    ''' duplicates are kept and do not throw.
    ''' </summary>
    Function GetList() As List(Of String)

        Dim NamLst As New List(Of String)
        Dim SrcLst As New List(Of TypedValue)
        SrcLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENTAG"))
        Dim SrcFlt As New SelectionFilter(SrcLst.ToArray)
        Dim PmtSsg As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(SrcLst.ToArray))

        If PmtSsg.Value IsNot Nothing Then
            Dim ObjIds As ObjectId() = PmtSsg.Value.GetObjectIds
            For Each ObjId As ObjectId In ObjIds
                Dim XdaTyp As Short() = Nothing : Dim XdaVal As Object() = Nothing
                If SupExtEntity.XdataGet(ObjId.GetObject(OpenMode.ForRead), "DSMW_CENTAG", XdaTyp, XdaVal) Then
                    NamLst.Add(XdaVal(2))
                End If
            Next
        End If

        NamLst.Sort()
        Return NamLst

    End Function

    ''' <summary>
    ''' Scans the tagged polylines in drawing order and returns the first whose name matches without
    ''' regard to case. ObjectId.Null is returned when the name is invalid or nothing matches.
    ''' </summary>
    Function GetObjectId(ByVal AliNam As String) As ObjectId

        GetObjectId = ObjectId.Null

        If GenStrings.IsValid(AliNam) Then

            Dim SrcLst As New List(Of TypedValue)
            SrcLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
            SrcLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENTAG"))
            Dim SrcFlt As New SelectionFilter(SrcLst.ToArray)
            Dim PmtSsg As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(SrcLst.ToArray))

            If PmtSsg.Value IsNot Nothing Then
                Dim ObjIds As ObjectId() = PmtSsg.Value.GetObjectIds

                For Each ObjId As ObjectId In ObjIds

                    ' Each candidate is fully read through GetInfo, so the lookup costs one record
                    ' read per tagged polyline.
                    If GetInfo(ObjId).AliNam.ToUpper = AliNam.ToUpper Then
                        Return ObjId

                    End If

                Next

            End If

        End If

    End Function

    ''' <summary>
    ''' Returns a list with one entry per arc segment and none for straight segments. A polyline
    ''' with no bulges, or an entity that is not a polyline, gives an empty list.
    ''' </summary>
    Function GetPiPoints(ByVal AliOid As ObjectId) As List(Of Point3d)

        Dim RetPts As New List(Of Point3d)

        Dim AliEty As Entity = AliOid.GetObject(OpenMode.ForRead)
        If TypeOf (AliEty) Is Polyline Then
            Dim AliPly As Polyline = AliEty

            Dim AliPnt As Point2d
            Dim IniPnt As Point2d
            Dim BluGra As Double
            Dim PolInd As Integer

            'Locations
            For ii As Integer = 0 To AliPly.NumberOfVertices - 2
                IniPnt = AliPly.GetPoint2dAt(ii)
                BluGra = AliPly.GetBulgeAt(ii)

                If Not BluGra.Equals(0.0) Then
                    PolInd = ii + 1
                    AliPnt = AliPly.GetPoint2dAt(PolInd)

                    ' The temporary arc is disposed after use; only the computed point is kept.
                    Using NewArc As CircularArc3d = CircularArcBy.ChordBulge(IniPnt.To3D, AliPnt.To3D, BluGra, ArcDirFromBulge(BluGra))
                        Dim DirAng As Double = Azimuth(NewArc.Center, ArcMidPoint(NewArc))
                        ' There is one point per arc segment, on the ray from the centre through
                        ' the arc midpoint, at radius plus ExternalDistance. Straight segments add
                        ' nothing.
                        Dim PviPnt As Point3d = PntPolar(NewArc.Center, DirAng, NewArc.Radius + ExternalDistance(NewArc), Double.MinValue)

                        RetPts.Add(PviPnt)
                    End Using

                End If

            Next ii

        End If

        Return RetPts

    End Function

    ''' <summary>
    ''' Returns the polyline for the id, forcing its elevation to 0 if it was not already. The
    ''' change is written through the caller's transaction, so it persists only if that transaction
    ''' commits.
    ''' </summary>
    Function GetPolyLine(ByVal AliOid As ObjectId) As Polyline

        GetPolyLine = Nothing

        If AliOid.IsValid Then

            GetPolyLine = AliOid.GetObject(OpenMode.ForRead)
            If Not GetPolyLine.Elevation.Equals(0.0) Then
                If Not GetPolyLine.IsWriteEnabled Then
                    GetPolyLine.UpgradeOpen()
                End If
                GetPolyLine.Elevation = 0.0
            End If

        End If

    End Function

#End Region

#Region "Misc Methods"

    ''' <summary>
    ''' Converts a station and an offset to northing and easting. The station must lie within the
    ''' alignment's range, allowing 0.005 either side. The offset is applied perpendicular to the
    ''' local direction, which is found from a point 0.05 units away along the curve.
    ''' </summary>
    Function PointLocation(ByVal AliOid As ObjectId, ByVal StaVal As Double, ByVal OfsVal As Double, ByRef RetNor As Double, ByRef RetEas As Double) As Boolean
        PointLocation = False
        Dim CurPnt As Point3d

        Dim AliInf As AlignInfo = GetInfo(AliOid)

        If StaVal <= AliInf.EndSta + 0.005 AndAlso StaVal >= AliInf.BegSta - 0.005 Then
            ' The distance along the curve is the station minus the start station. For example,
            ' station 1100 on an alignment starting at 1000 gives distance 100.
            Dim NegSta As Double = StaVal - AliInf.BegSta
            Dim AliCrv As Curve = AliOid.GetObject(OpenMode.ForRead)
            Dim SteNeg As Double = -0.05

            Dim ChkPnt As Point3d = PointAtDist(AliCrv, NegSta, True)
            ' At the very start there is no earlier point, so the direction looks ahead and turns
            ' 90. Elsewhere it looks back and turns 270. Looking back reverses the direction by
            ' 180, so both branches offset to the same side.
            If FuzzEqual(NegSta, 0.0, 0.005) Then
                Dim NxtPnt As Point3d = PointAtDist(AliCrv, NegSta - SteNeg, True)
                CurPnt = PntPolar(ChkPnt, Azimuth(ChkPnt, NxtPnt) + 90.0, OfsVal, Double.MinValue)
            Else
                Dim PrvPnt As Point3d = PointAtDist(AliCrv, NegSta + SteNeg, True)
                CurPnt = PntPolar(ChkPnt, Azimuth(ChkPnt, PrvPnt) + 270.0, OfsVal, Double.MinValue)
            End If

            ' The result is returned as northing from Y and easting from X, matching the order the
            ' parameters are named.
            RetNor = CurPnt.Y : RetEas = CurPnt.X : PointLocation = True
        Else

            ActEdt.WriteMessage(vbLf & String.Format("DS> Error! Station value {0} out of range for Alignment (range: {1} - {2})!",
                                                     StaVal, AliInf.BegSta, AliInf.EndSta))
        End If

    End Function

    ''' <summary>
    ''' Finds polylines tagged DSMW_CENREL whose handle value (code 1005) refers to this alignment,
    ''' keyed by their string value (code 1000). If several 1000 values exist, the last one wins.
    ''' Two figures with the same name in any case throw on Add.
    ''' </summary>
    Function RelatedFigures(ByVal AliOid As ObjectId) As Dictionary(Of String, ObjectId)

        Dim FigLst As New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        Dim SrcLst As New List(Of TypedValue) : SrcLst.Add(New TypedValue(Autodesk.AutoCAD.DatabaseServices.DxfCode.Start, "POLYLINE,LWPOLYLINE"))
        SrcLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENREL")) : Dim SrcFlt As New SelectionFilter(SrcLst.ToArray)
        Dim SelSet As PromptSelectionResult = ActEdt.SelectAll(SrcFlt)

        ' When nothing matches, the status is not OK and an empty dictionary is returned.
        If SelSet.Status = PromptStatus.OK Then
            Dim ObjIds As ObjectId() = SelSet.Value.GetObjectIds()

            For Each ObjId As ObjectId In ObjIds
                Dim FigNam As String = "" : Dim FigOid As ObjectId = ObjectId.Null
                Dim AcAppEntity As Entity = ObjId.GetObject(OpenMode.ForRead)

                For Each acTV As Autodesk.AutoCAD.DatabaseServices.TypedValue In AcAppEntity.GetXDataForApplication("DSMW_CENREL")
                    If acTV.TypeCode = 1000 Then
                        FigNam = acTV.Value
                    ElseIf acTV.TypeCode = 1005 Then
                        If ObjMix2Oid(acTV.Value).Equals(AliOid) Then
                            FigOid = ObjId
                        End If
                    End If
                Next

                If GenStrings.IsValid(FigNam) AndAlso FigOid.IsValid Then
                    FigLst.Add(FigNam, FigOid)
                End If

                AcAppEntity.Dispose()
            Next

        End If

        Return FigLst

    End Function

    ''' <summary>
    ''' Prompts for one polyline and reads its record, echoing the name and station range. If the
    ''' prompt is cancelled, the function returns a default record with ValAli False.
    ''' </summary>
    Function SelectAlignment() As AlignInfo

        Dim AliOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        AliOpt.SetRejectMessage(vbLf & "DS> Selection Error !") : AliOpt.AddAllowedClass(GetType(Polyline), True)

        Dim PmtRes As PromptEntityResult = ActEdt.GetEntity(AliOpt)
        If PmtRes.Status = PromptStatus.OK Then
            Dim AliOid As ObjectId = PmtRes.ObjectId

            'Retrieve Alignment Information Structure
            Using AcTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                SelectAlignment = GetInfo(AliOid)
                EchoString(ActEdt, "DS> Alignment: " & SelectAlignment.AliNam & " (" & SelectAlignment.BegSta.ToString("0.00") & " > " & SelectAlignment.EndSta.ToString("0.00") & ")", True)
            End Using
        End If

    End Function

    ''' <summary>
    ''' Lets the user pick; only lightweight polylines carrying DSMW_CENTAG pass the filter. A
    ''' cancelled or empty pick returns an empty list.
    ''' </summary>
    Function SelectAlignments() As List(Of ObjectId)
        SelectAlignments = New List(Of ObjectId)

        Dim srcLst As New List(Of TypedValue)
        srcLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
        srcLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_CENTAG"))
        Dim SrcFlt As New SelectionFilter(srcLst.ToArray)
        Dim PmtSsg As PromptSelectionResult = ActEdt.GetSelection(New SelectionFilter(srcLst.ToArray))

        If PmtSsg.Value IsNot Nothing Then

            SelectAlignments.AddRange(PmtSsg.Value.GetObjectIds)
        End If

    End Function

    ''' <summary>
    ''' Overwrites the DSMW_CENTAG extended data with the version 2.0 layout that GetInfo reads. It
    ''' opens the polyline for write, so a transaction must be running.
    ''' </summary>
    Sub SetInfo(ByVal AliInf As AlignInfo)

        Dim XdaTyp(4) As Short
        Dim XdaVal(4) As String

        ' Code 1001 names the registered application; each 1000 entry is a string, so the start
        ' station is stored as text.
        XdaTyp(0) = 1001 : XdaVal(0) = "DSMW_CENTAG"
        XdaTyp(1) = 1000 : XdaVal(1) = "2.0"
        XdaTyp(2) = 1000 : XdaVal(2) = AliInf.AliNam
        XdaTyp(3) = 1000 : XdaVal(3) = AliInf.AliDes
        XdaTyp(4) = 1000 : XdaVal(4) = AliInf.BegSta.ToString

        Dim AliEty As Entity = CType(AliInf.HorOid.GetObject(OpenMode.ForWrite), Polyline)
        SupExtEntity.XdataSet(AliEty, XdaTyp, XdaVal)

        Dim AliPly As Polyline = AliEty

    End Sub

    ''' <summary>
    ''' The id is ignored; every alignment gets the same default format.
    ''' </summary>
    Function StationFormat(ByVal AliOid As ObjectId) As String
        'Default AutoCAD Alignment Station Format
        Return MapDefault.AliStaFmt

    End Function

    ''' <summary>
    ''' Converts a northing and easting to a station and an offset. The distance found along the
    ''' curve is shifted by the start station. For example, distance 120 on an alignment starting at
    ''' 500 gives station 620. On failure RetSta is 0 and RetOfs is NaN.
    ''' </summary>
    Function StationOffset(ByVal AliOid As ObjectId, ByVal ChkNor As Double, ByVal ChkEas As Double, ByRef RetSta As Double, ByRef RetOfs As Double) As Boolean
        StationOffset = False

        RetSta = 0.0 : RetOfs = 0.0
        RetSta = 0.0 : RetOfs = Double.NaN

        Dim PlcSta As Double = Nothing
        Dim PlcOfs As Double = Nothing
        ' The input point is built with easting as X and northing as Y, at zero elevation.
        Dim PikPnt As New Point3d(ChkEas, ChkNor, 0.0)

        If PointDistOffset(AliOid.GetObject(OpenMode.ForRead), PikPnt, PlcSta, PlcOfs) Then
            Dim AliInf As AlignInfo = GetInfo(AliOid)
            RetSta = PlcSta + AliInf.BegSta : RetOfs = PlcOfs
            StationOffset = True
        End If
    End Function

#End Region

End Module
