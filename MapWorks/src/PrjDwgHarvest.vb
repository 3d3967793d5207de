' Collects details from a batch of drawing files and writes them out in one of four forms: a CSV
' file, outline polylines with labels in the active drawing, a KML file, or an HTML report. The
' user picks the sources either as every .dwg under a top folder or as an explicit list.
' Accept_Click checks each file, reads it into a private side database to fill a DataRecord, and
' then runs the branch for the checked target. DwgSys is read once at load. It decides whether the
' drawing target is offered, and it is the destination system when that target reprojects extents.
' Option states are saved through RegPutValue on close and restored through RegGetValue on load.
Imports System.IO.Path
Imports System.Text
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
''' <summary>
''' No harvested data is kept on the form between runs; each Accept click builds its own file list
''' and record list.
''' </summary>
Public Class PrjDwgHarvest
    ' ReSharper disable MemberCanBePrivate.Global
    ' ReSharper disable InconsistentNaming
    Private Structure DataRecord
        Public DwgNam As String
        ''' <summary>
        ''' Fingerprint GUID without braces. The KML target uses it as the folder name and, with
        ''' hyphens also removed, as the outline placemark name.
        ''' </summary>
        Public DwgSig As String
        Public CrdSys As String
        Public MinPnt As Point3d
        Public MaxPnt As Point3d
        ''' <summary>
        ''' Thumbnail read from the drawing, which can be Nothing. Only the KML target uses it.
        ''' </summary>
        Public PrvBmp As Bitmap
        ''' <summary>
        ''' Keys are the property names with a trailing colon, e.g. "Title:", which every output
        ''' prints directly before the value. The dictionary is Nothing when no summary info was
        ''' read.
        ''' </summary>
        Public PrpDat As Dictionary(Of String, String)
    End Structure
    ' ReSharper restore InconsistentNaming
    ' ReSharper restore MemberCanBePrivate.Global
    Private DwgSys As String = ""
    ''' <summary>
    ''' Serves as the key under "MapWorks" for RegPutValue/RegGetValue, and as the help topic passed
    ''' to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PrjDwgHar"
    ''' <summary>
    ''' Runs the whole harvest. Validation goes in order: an output path unless the drawing target
    ''' is chosen, then a non-empty source list, then a check on each file. Every failure ends in a
    ''' message box with the form left open, so the user can correct the input. The form closes only
    ''' after at least one record was harvested and the target branch has run.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' With TarDwg checked the output path is not used, so an empty TarFil is accepted in that
        ' case.
        If GenStrings.IsValid(TarFil.Text) Or TarDwg.Checked Then
            Dim ErrMsg As String = ""
            ' This local list shadows the list-box control of the same name, so the control is
            ' reached below as Me.FilLst.
            Dim FilLst As New List(Of String)
            If OptFol.Checked Then
                If GenStrings.IsValid(FolNam.Text) Then
                    ' The search covers every subfolder. A three-letter pattern like *.dwg can
                    ' also match extensions that merely start with .dwg, and the extension test in
                    ' the loop rejects those.
                    Dim DwgFls As String() = IO.Directory.GetFiles(FolNam.Text, "*.dwg", IO.SearchOption.AllDirectories)
                    FilLst.AddRange(DwgFls)
                Else
                    ErrMsg = "No Top Folder Specified"
                End If
            ElseIf OptFil.Checked Then
                ' File mode takes the list box entries as they stand. The picker also offers point
                ' import formats, so entries can be other file types, and those are skipped one by
                ' one below.
                If Me.FilLst.Items.Count > 0 Then
                    For Each SrcFil As String In Me.FilLst.Items
                        FilLst.Add(SrcFil)
                    Next
                Else
                    ErrMsg = "No Point Files Selected"
                End If
            End If
            ' A set ErrMsg means the source choice was incomplete. It is reported at the end of
            ' this If without any file being touched.
            If Not GenStrings.IsValid(ErrMsg) Then
                If FilLst.Count > 0 Then
                    Dim DatLst As New List(Of DataRecord)
                    ' Each file is echoed, then either skipped with a reason or read into a
                    ' record. A skip never stops the batch.
                    For Each SrcFil As String In FilLst
                        EchoString(ActEdt, "DS> Processing [" & SrcFil & "]", True)
                        Dim Reason As String = ""
                        ' The first failing test decides the reason, so a missing file reports
                        ' only "Missing" even if its extension is also wrong. A .dwl file beside
                        ' the drawing counts as a lock. A drawing whose version number from
                        ' DwgVersInt is above the editor's VersionNum is skipped before
                        ' ReadDwgFile is tried.
                        If IO.File.Exists(SrcFil) = False Then
                            Reason = "Skipped, Drawing File Missing!"
                        ElseIf Not GetExtension(SrcFil).Equals(".dwg", StringComparison.OrdinalIgnoreCase) Then
                            Reason = "Skipped, Not a Drawing File!"
                        ElseIf IO.File.Exists(ChangeExtension(SrcFil, ".dwl")) Then
                            Reason = "Skipped, Drawing Lock Found!"
                        ElseIf IO.File.GetAttributes(SrcFil).HasFlag(IO.FileAttributes.ReadOnly) Then
                            Reason = "Skipped, Drawing is Read Only!"
                        ElseIf DwgVersInt(SrcFil) > VersionNum(ActEdt()) Then
                            Reason = "Skipped, Drawing Version Higher!"
                        End If
                        If Reason.Length = 0 Then
                            ' Nothing gives all fields their defaults: strings and PrpDat are
                            ' Nothing and both points sit at the origin, until the reads below
                            ' fill them.
                            Dim NewRec As DataRecord = Nothing
                            ' The current working database is saved so that the Finally block can
                            ' put it back. Otherwise the working database would be left pointing
                            ' at a side database that has already been disposed.
                            Dim CurDbs As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                            ' There is no Catch. A file that throws while being read ends the
                            ' whole batch after the working database is restored, and the records
                            ' gathered so far are not written.
                            Try
                            ' False, True builds an empty database with no document, so the
                            ' drawing is read without opening it in the editor.
                            Using SrcDbs As New Database(False, True)
                                ' FileShare.Read lets other processes read the file, but not write
                                ' it, while it is open here.
                                SrcDbs.ReadDwgFile(SrcFil, IO.FileShare.Read, False, Nothing)
                                Using SrcTrn As Transaction = SrcDbs.TransactionManager.StartTransaction
                                    ' Switched before any values are read, so that any helper that
                                    ' consults the working database sees this drawing.
                                    HostApplicationServices.WorkingDatabase = SrcDbs
                                    NewRec.DwgNam = SrcDbs.Filename
                                    NewRec.DwgSig = SrcDbs.FingerprintGuid.Replace("{", "").Replace("}", "")
                                    NewRec.PrvBmp = SrcDbs.ThumbnailBitmap
                                    ' These are the extents stored in the drawing header as of its
                                    ' last save, not extents recomputed from the entities.
                                    NewRec.MinPnt = SrcDbs.Extmin
                                    NewRec.MaxPnt = SrcDbs.Extmax
                                    ' The first value in the project code record is a format tag.
                                    ' With "2.0A" the second value is an integer code, turned into
                                    ' an alias by Project.FindAliasFromEpsg. With "7.0" the second
                                    ' value is the alias itself. Any other tag, or no record at
                                    ' all, leaves CrdSys unset.
                                    Dim XRcdDat As ResultBuffer = SupExtDatabase.XRecordGet(SrcDbs, "MapWorks", "ProjCode")
                                    If XRcdDat IsNot Nothing Then
                                        If XRcdDat.AsArray(0).Value.ToString = "2.0A" Then
                                            Dim CrdSysVal As Integer = XRcdDat.AsArray(1).Value
                                            NewRec.CrdSys = Project.FindAliasFromEpsg(CrdSysVal)
                                        ElseIf XRcdDat.AsArray(0).Value.ToString = "7.0" Then
                                            NewRec.CrdSys = XRcdDat.AsArray(1).Value
                                        End If
                                    End If
                                    ' The builder exposes the summary fields. The standard ones
                                    ' are added under fixed keys, so the first eight entries
                                    ' always keep this order.
                                    Dim SmrInf As New DatabaseSummaryInfoBuilder(SrcDbs.SummaryInfo)
                                    If SmrInf IsNot Nothing Then
                                        NewRec.PrpDat = New Dictionary(Of String, String)
                                        NewRec.PrpDat.Add("Title:", SmrInf.Title)
                                        NewRec.PrpDat.Add("Subject:", SmrInf.Subject)
                                        NewRec.PrpDat.Add("Author:", SmrInf.Author)
                                        NewRec.PrpDat.Add("Keywords:", SmrInf.Keywords)
                                        NewRec.PrpDat.Add("Comments:", SmrInf.Comments)
                                        NewRec.PrpDat.Add("LastSavedBy:", SmrInf.LastSavedBy)
                                        NewRec.PrpDat.Add("RevisionNumber:", SmrInf.RevisionNumber)
                                        NewRec.PrpDat.Add("HyperlinkBase:", SmrInf.HyperlinkBase)
                                        ' Custom names get the same trailing colon. A custom name
                                        ' that equals a standard one, e.g. a custom "Title"
                                        ' becoming "Title:", is skipped, so Add cannot throw on a
                                        ' duplicate key and the standard value is kept.
                                        For Each CusPrp As DictionaryEntry In SmrInf.CustomPropertyTable
                                            If NewRec.PrpDat.ContainsKey(CusPrp.Key & ":") = False Then
                                                NewRec.PrpDat.Add(CusPrp.Key & ":", CusPrp.Value)
                                            End If
                                        Next
                                    End If
                                End Using ' SrcTrn
                            End Using ' SrcDbs
                            Finally
                                HostApplicationServices.WorkingDatabase = CurDbs
                            End Try
                            ' Records keep the order of the source list, and that order sets the
                            ' row order of every output.
                            DatLst.Add(NewRec)
                        Else
                            EchoString(ActEdt, "DS> " & Reason, True)
                        End If
                    Next
                    ' The total counts every listed file, skipped ones included.
                    EchoString(ActEdt, "DS> Processed Total of (" & FilLst.Count & ") Files", True)
                    If DatLst.Count > 0 Then
                        ' Only the first checked target in this ElseIf chain is written.
                        If TarCsv.Checked Then
                            ' False overwrites any existing file at this path.
                            Using TarSw As New IO.StreamWriter(TarFil.Text, False, Encoding.Default)
                                ' Northing comes before easting: each row writes Y, then X, then
                                ' Z, so MinNor is MinPnt.Y and MinEas is MinPnt.X.
                                TarSw.WriteLine("Name,CrdSys,MinNor,MinEas,MinElv,MaxNor,MaxEas,MaxElv,Properties")
                                For Each DatRcd As DataRecord In DatLst
                                    Dim Line As String = ""
                                    Line &= InQuotes(DatRcd.DwgNam, """") & ","
                                    Line &= InQuotes(DatRcd.CrdSys, """") & ","
                                    Line &= DatRcd.MinPnt.Y & ","
                                    Line &= DatRcd.MinPnt.X & ","
                                    Line &= DatRcd.MinPnt.Z & ","
                                    Line &= DatRcd.MaxPnt.Y & ","
                                    Line &= DatRcd.MaxPnt.X & ","
                                    Line &= DatRcd.MaxPnt.Z & ","
                                    ' All properties go into one quoted field, each written as key
                                    ' (colon included) followed at once by its value and a space,
                                    ' e.g. "Title:Plan A Subject:Roads ". A record without summary
                                    ' info ends with a trailing comma and no ninth value.
                                    If DatRcd.PrpDat IsNot Nothing Then
                                        Dim PrpStr As String = ""
                                        For Each KeyVal As KeyValuePair(Of String, String) In DatRcd.PrpDat
                                            PrpStr &= KeyVal.Key & KeyVal.Value & " "
                                        Next
                                        Line &= InQuotes(PrpStr, """")
                                    End If
                                    TarSw.WriteLine(Line)
                                Next
                                TarSw.Close()
                            End Using ' TarSw
                            EchoString(ActEdt, "DS> Total of (" & DatLst.Count.ToString & ") records written to file.", True)
                        ElseIf TarDwg.Checked Then
                            ' All polylines and labels are added inside one transaction on the
                            ' active drawing, and nothing is kept unless Commit is reached.
                            Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                                Dim ModBlk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                                For Each DatRcd As DataRecord In DatLst
                                    ' Records whose corners fail SupExtPoint3d.IsValid are left
                                    ' out of the drawing.
                                    If SupExtPoint3d.IsValid(DatRcd.MinPnt) AndAlso SupExtPoint3d.IsValid(DatRcd.MaxPnt) Then
                                        Dim NewExt As New Extents3d(DatRcd.MinPnt, DatRcd.MaxPnt)
                                        ' Extents are reprojected only when the record has a
                                        ' coordinate system that differs from DwgSys, ignoring
                                        ' case. Load disables this target when DwgSys is invalid.
                                        If GenStrings.IsValid(DatRcd.CrdSys) AndAlso DatRcd.CrdSys.ToUpper.Equals(DwgSys.ToUpper) = False Then
                                            NewExt = Project.TransformExtents(DatRcd.CrdSys, DwgSys, NewExt)
                                        End If
                                        ' The points from Points2D become a polyline that is
                                        ' closed by its Closed flag, so the first point is not
                                        ' repeated here, unlike the KML ring below.
                                        Dim Pnt3Lst As List(Of Point3d) = Points2D(NewExt, False)
                                        Dim ObjPly As Polyline = AddLwPolyline(ModBlk, Pnt3Lst, Nothing)
                                        ObjPly.Closed = True

                                        ' "\P" is the MText paragraph break, so each field gets
                                        ' its own line. Backslashes in the path are turned into
                                        ' forward slashes because MText reads a backslash as the
                                        ' start of a format code. The numbers shown are the
                                        ' stored, unprojected corners.
                                        Dim Propty As String = ""
                                        Propty &= "Name: " & DatRcd.DwgNam.Replace("\", "/") & "\P"
                                        Propty &= "CrdSys: " & DatRcd.CrdSys & "\P"
                                        Propty &= "MinNorth: " & DatRcd.MinPnt.Y & "\P"
                                        Propty &= "MinEast: " & DatRcd.MinPnt.X & "\P"
                                        Propty &= "MinElev: " & DatRcd.MinPnt.Z & "\P"
                                        Propty &= "MaxNorth: " & DatRcd.MaxPnt.Y & "\P"
                                        Propty &= "MaxEast: " & DatRcd.MaxPnt.X & "\P"
                                        Propty &= "MaxElev: " & DatRcd.MaxPnt.Z & "\P"
                                        If DatRcd.PrpDat IsNot Nothing Then
                                            For Each RcdPrp As KeyValuePair(Of String, String) In DatRcd.PrpDat
                                                Propty &= RcdPrp.Key & " " & RcdPrp.Value & "\P"
                                            Next
                                        End If
                                        ' The label is centred on the polyline's geometric
                                        ' extents, so it sits in the middle of the reprojected
                                        ' box.
                                        AddMtext(ModBlk, SupExtExtents3d.Center(ObjPly.GeometricExtents), 0.000, AttachmentPoint.MiddleCenter, Propty)
                                    End If
                                Next
                                CurTrn.Commit()
                            End Using ' CurTrn
                        ElseIf TarKml.Checked Then
                            ' The whole KML document is built in memory and written to the file in
                            ' one step at the end. The 100000 is only the starting capacity of the
                            ' builder.
                            Dim KmlDat As New StringBuilder(100000)
                            KmlDat.AppendLine("<?xml version='1.0' encoding='UTF-8'?>")
                            KmlDat.AppendLine("<kml xmlns='http://earth.google.com/kml/2.2'>")
                            KmlDat.AppendLine(StrDup(1, vbTab) & "<Document>")
                            ' & is swapped for - because this name is written without XML
                            ' escaping.
                            KmlDat.AppendLine(StrDup(2, vbTab) & "<name>" & GetFileNameWithoutExtension(TarFil.Text).Replace("&", "-") & "</name>")
                            ' Shared pin style, which each drawing's centre placemark refers to
                            ' through styleUrl #s_ylw-pushpin.
                            KmlDat.AppendLine(StrDup(2, vbTab) & "<Style id='s_ylw-pushpin'>")
                            KmlDat.AppendLine(StrDup(3, vbTab) & "<IconStyle>")
                            KmlDat.AppendLine(StrDup(4, vbTab) & "<scale>1.0</scale>")
                            KmlDat.AppendLine(StrDup(4, vbTab) & "<Icon>")
                            KmlDat.AppendLine(StrDup(5, vbTab) & "<href>http://maps.google.com/mapfiles/kml/pushpin/ylw-pushpin.png</href>")
                            KmlDat.AppendLine(StrDup(4, vbTab) & "</Icon>")
                            KmlDat.AppendLine(StrDup(3, vbTab) & "</IconStyle>")
                            KmlDat.AppendLine(StrDup(2, vbTab) & "</Style>")
                            For Each DatRcd As DataRecord In DatLst
                                ' A drawing is written only if it has a coordinate system and
                                ' valid corners, since both are needed to transform to LL84. Other
                                ' drawings are left out without any message.
                                If GenStrings.IsValid(DatRcd.CrdSys) AndAlso
                                   SupExtPoint3d.IsValid(DatRcd.MinPnt) AndAlso SupExtPoint3d.IsValid(DatRcd.MaxPnt) Then
                                    ' Each drawing gets a Folder named by its fingerprint. It
                                    ' holds two placemarks: the outline polygon, and a centre pin
                                    ' with the details balloon.
                                    KmlDat.AppendLine(StrDup(2, vbTab) & "<Folder>")
                                    KmlDat.AppendLine(StrDup(3, vbTab) & "<name>" & DatRcd.DwgSig & "</name>")
                                    ' The centre is found in drawing coordinates and then
                                    ' transformed on its own. For corners (1000,2000) and
                                    ' (3000,4000), the point transformed is (2000,3000).
                                    Dim CtrPnt As Point3d = HalfWayTo(DatRcd.MinPnt, DatRcd.MaxPnt)
                                    Dim LtLnPnt As Point3d = Project.TransformPoint(DatRcd.CrdSys, "LL84", CtrPnt)
                                    Dim BndExt As New Extents3d(DatRcd.MinPnt, DatRcd.MaxPnt)
                                    BndExt = Project.TransformExtents(DatRcd.CrdSys, "LL84", BndExt)
                                    Dim Pnt3Lst As List(Of Point3d) = Points2D(BndExt, False)
                                    ' A KML LinearRing must end where it starts, so the first
                                    ' point is appended: n corners are written as n+1 coordinates.
                                    Pnt3Lst.Add(Pnt3Lst(0))
                                    KmlDat.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "<name>" & DatRcd.DwgSig.Replace("-", "") & "</name>")
                                    KmlDat.AppendLine(StrDup(4, vbTab) & "<Polygon>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "<altitudeMode>clampToGround</altitudeMode>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "<outerBoundaryIs>")
                                    KmlDat.AppendLine(StrDup(6, vbTab) & "<LinearRing>")
                                    KmlDat.AppendLine(StrDup(7, vbTab) & "<coordinates>")
                                    For Ind As Integer = 0 To Pnt3Lst.Count - 1
                                        ' X,Y,Z after the transform to LL84 gives longitude,
                                        ' latitude, altitude, the order KML expects. Z goes
                                        ' through FormatSig with 16 significant digits.
                                        KmlDat.AppendLine(StrDup(8, vbTab) & Pnt3Lst(Ind).X.ToString & "," & Pnt3Lst(Ind).Y.ToString & "," & FormatSig(Pnt3Lst(Ind).Z, 16))
                                    Next
                                    KmlDat.AppendLine(StrDup(7, vbTab) & "</coordinates>")
                                    KmlDat.AppendLine(StrDup(6, vbTab) & "</LinearRing>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "</outerBoundaryIs>")
                                    KmlDat.AppendLine(StrDup(4, vbTab) & "</Polygon>")
                                    KmlDat.AppendLine(StrDup(4, vbTab) & "<Style>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
                                    KmlDat.AppendLine(StrDup(6, vbTab) & "<color>ff00ffff</color>")
                                    KmlDat.AppendLine(StrDup(6, vbTab) & "<width>2</width>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
                                    KmlDat.AppendLine(StrDup(6, vbTab) & "<color>4c00ffff</color>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
                                    KmlDat.AppendLine(StrDup(4, vbTab) & "</Style>")
                                    KmlDat.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                                    KmlDat.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                    ' Details placemark. The file name is HTML-encoded because it
                                    ' is written as plain element text.
                                    KmlDat.AppendLine(StrDup(4, vbTab) & "<name>" & System.Net.WebUtility.HtmlEncode(GetFileNameWithoutExtension(DatRcd.DwgNam)) & "</name>")
                                    ' The description is HTML held in CDATA, so the table markup
                                    ' is not parsed as KML. Paths, keys and values are
                                    ' HtmlEncode'd so their text is not read as markup.
                                    KmlDat.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
                                    If DatRcd.PrvBmp IsNot Nothing Then
                                        ' The thumbnail is embedded as a base64 BMP data URI, so
                                        ' the balloon shows it without a separate image file.
                                        KmlDat.Append("<td colspan='2'><img src='data:image/bmp;base64," & GenImage.ToBase64(DatRcd.PrvBmp, "BMP") & "'></td>")
                                    End If
                                    KmlDat.Append("<tr><td colspan='2' align='center'><b><a href='file:///" & System.Net.WebUtility.HtmlEncode(DatRcd.DwgNam) & "'>" & System.Net.WebUtility.HtmlEncode(DatRcd.DwgNam) & "</a></b></td></tr>")
                                    KmlDat.Append("<tr><td align='right'>Min&nbsp;Northing:</td><td><b>" & DatRcd.MinPnt.Y.ToString & "</b></td></tr>")
                                    KmlDat.Append("<tr><td align='right'>Min&nbsp;Easting:</td><td><b>" & DatRcd.MinPnt.X.ToString & "</b></td></tr>")
                                    KmlDat.Append("<tr><td align='right'>Min&nbsp;Elevation:</td><td><b>" & DatRcd.MinPnt.Z.ToString & "</b></td></tr>")
                                    KmlDat.Append("<tr><td align='right'>Max&nbsp;Northing:</td><td><b>" & DatRcd.MaxPnt.Y.ToString & "</b></td></tr>")
                                    KmlDat.Append("<tr><td align='right'>Max&nbsp;Easting:</td><td><b>" & DatRcd.MaxPnt.X.ToString & "</b></td></tr>")
                                    KmlDat.Append("<tr><td align='right'>Max&nbsp;Elevation:</td><td><b>" & DatRcd.MaxPnt.Z.ToString & "</b></td></tr>")
                                    ' The sign of Y chooses N or S, and the sign of X chooses E or
                                    ' W. A value of exactly 0 reads S or W, since the tests are
                                    ' strictly greater than zero.
                                    KmlDat.Append("<tr><td align='right'>Latitude:</td><td><b>" & GenFormat.FmtDmsAng(LtLnPnt.Y, 2) & IIf(LtLnPnt.Y > 0, " N", " S") & "</b></td></tr>")
                                    KmlDat.Append("<tr><td align='right'>Longitude:</td><td><b>" & GenFormat.FmtDmsAng(LtLnPnt.X, 2) & IIf(LtLnPnt.X > 0, " E", " W") & "</b></td></tr>")
                                    If DatRcd.PrpDat IsNot Nothing Then
                                        KmlDat.Append("<tr><td><hr></td><td><hr></td></tr>")
                                        For Each RcdPrp As KeyValuePair(Of String, String) In DatRcd.PrpDat
                                            Dim Tabler As String = "<tr><td nowrap align='right'>" & System.Net.WebUtility.HtmlEncode(RcdPrp.Key) & "</td><td><b>" & System.Net.WebUtility.HtmlEncode(RcdPrp.Value) & "</b></td></tr>"
                                            KmlDat.Append(Tabler)
                                        Next
                                    End If
                                    ' vbCrLf closes the description line, because the Append calls
                                    ' that built the table added no line breaks.
                                    KmlDat.Append("</table>]]></description>" & vbCrLf)
                                    KmlDat.AppendLine(StrDup(4, vbTab) & "<styleUrl>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "#s_ylw-pushpin")
                                    KmlDat.AppendLine(StrDup(4, vbTab) & "</styleUrl>")
                                    KmlDat.AppendLine(StrDup(4, vbTab) & "<Point>")
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "<coordinates>")
                                    ' The pin sits at the transformed centre computed before the
                                    ' outline.
                                    KmlDat.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(LtLnPnt, ""))
                                    KmlDat.AppendLine(StrDup(5, vbTab) & "</coordinates>")
                                    KmlDat.AppendLine(StrDup(4, vbTab) & "</Point>")
                                    KmlDat.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                                    KmlDat.AppendLine(StrDup(2, vbTab) & "</Folder>")
                                End If
                            Next
                            KmlDat.AppendLine(StrDup(1, vbTab) & "</Document>")
                            KmlDat.AppendLine("</kml>")
                            ' The file is written only once the document is complete, and any
                            ' existing file is overwritten.
                            Using TarSw As New IO.StreamWriter(TarFil.Text, False, Encoding.Default)
                                TarSw.Write(KmlDat.ToString)
                                TarSw.Close()
                            End Using
                        ElseIf TarRep.Checked Then
                            ' The WebBrowser is used only to build and save the report, and it is
                            ' disposed afterwards. ReportGenerate fills it from the title, the
                            ' info dictionary and the table, and then SaveAsFile writes it to
                            ' TarFil.
                            Using TmpBrw As New WebBrowser
                                Dim RepTtl As String = "Drawing Harvest Report"
                                Dim RepInf As New Dictionary(Of String, String)
                                RepInf.Add("Date/Time:", Format(Now(), "Long Date") & "  " & Format(Now(), "Long Time"))
                                ' The columns follow the CSV layout, northing before easting, with
                                ' the coordinate columns typed Double.
                                Dim RepTbl As New DataTable
                                RepTbl.TableName = "Points"
                                RepTbl.Columns.Add("Name", GetType(String))
                                RepTbl.Columns.Add("CrdSys", GetType(String))
                                RepTbl.Columns.Add("MinNorth", GetType(Double))
                                RepTbl.Columns.Add("MinEast", GetType(Double))
                                RepTbl.Columns.Add("MinElev", GetType(Double))
                                RepTbl.Columns.Add("MaxNorth", GetType(Double))
                                RepTbl.Columns.Add("MaxEast", GetType(Double))
                                RepTbl.Columns.Add("MaxElev", GetType(Double))
                                RepTbl.Columns.Add("Properties", GetType(String))
                                For Each DatRcd As DataRecord In DatLst
                                    Dim DtaRow As DataRow = RepTbl.Rows.Add
                                    ' Text enters the table as it is: the report writes it as text, and
                                    ' each property's line ends with a CRLF, which the report makes a
                                    ' line break.
                                    DtaRow(0) = DatRcd.DwgNam
                                    DtaRow(1) = DatRcd.CrdSys
                                    DtaRow(2) = DatRcd.MinPnt.Y
                                    DtaRow(3) = DatRcd.MinPnt.X
                                    DtaRow(4) = DatRcd.MinPnt.Z
                                    DtaRow(5) = DatRcd.MaxPnt.Y
                                    DtaRow(6) = DatRcd.MaxPnt.X
                                    DtaRow(7) = DatRcd.MaxPnt.Z
                                    Dim StrPrp As String = ""
                                    If DatRcd.PrpDat IsNot Nothing Then
                                        For Each RcdPrp As KeyValuePair(Of String, String) In DatRcd.PrpDat
                                            StrPrp &= RcdPrp.Key & " " & RcdPrp.Value & vbCrLf
                                        Next
                                    End If
                                    DtaRow(8) = StrPrp
                                Next
                                ' No grouping entries are passed to the report.
                                Dim GrpDic As New Dictionary(Of String, String)
                                GenBrowser.ReportGenerate(TmpBrw, RepTtl, RepInf, RepTbl, GrpDic)
                                GenBrowser.SaveAsFile(TmpBrw, TarFil.Text)
                            End Using
                            EchoString(ActEdt, "DS> Total of (" & DatLst.Count.ToString & ") records written to file.", True)
                        End If
                        ' The result is opened only for file targets, and only if the file now
                        ' exists; TarRun is disabled for the drawing target anyway.
                        If TarRun.Checked AndAlso Not TarDwg.Checked AndAlso IO.File.Exists(TarFil.Text) Then
                            GenSystem.FileLaunch(TarFil.Text)
                        End If
                        Me.Close()
                    Else
                        MsgBox("No Points Collected", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                Else
                    ErrMsg = "No Qualifying Files Found"
                    MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Me.Text)
                End If
            Else
                MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("No Output File", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The selection replaces the list rather than adding to it. The list is cleared only when the
    ''' dialog returns OK, so cancelling keeps the earlier picks. The filter also offers point
    ''' import formats, whose files are skipped at harvest time.
    ''' </summary>
    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Using OpnSel As New OpenFileDialog
            Dim FilFlt As New List(Of String)
            FilFlt.Add("CAD Drawings (*.dwg)")
            FilFlt.AddRange(PointSupport.PntImportFilters.ToArray)
            OpnSel.Filter = ExtFilters(FilFlt)
            OpnSel.Title = "Select Data Files"
            OpnSel.Multiselect = True
            If OpnSel.ShowDialog = DialogResult.OK Then
                FilLst.Items.Clear()
                For Each SelFil As String In OpnSel.FileNames
                    FilLst.Items.Add(SelFil)
                Next
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Saves each option's checked state under ObjKey for MainForm_Load to restore. The target path
    ''' and folder text are not saved.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "OptFol", OptFol.Checked)
        RegPutValue("MapWorks", ObjKey, "OptFil", OptFil.Checked)
        RegPutValue("MapWorks", ObjKey, "TarCsv", TarCsv.Checked)
        RegPutValue("MapWorks", ObjKey, "TarDwg", TarDwg.Checked)
        RegPutValue("MapWorks", ObjKey, "TarKml", TarKml.Checked)
        RegPutValue("MapWorks", ObjKey, "TarRun", TarRun.Checked)
        RegPutValue("MapWorks", ObjKey, "TarRep", TarRep.Checked)
    End Sub
    ''' <summary>
    ''' Order matters here. Saved options are restored before DwgSys is read, so an invalid DwgSys
    ''' can override a saved drawing-target choice. TargetCheckChange runs last to match the enabled
    ''' controls and the file extension to whatever ended up checked.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt()) Then GenForms.SetDark(Me, AppUseBlu)
        If Debugger.IsAttached = False Then
            Dim MyTtl As String = "MapWorks " & Me.Text
            Me.Text = MyTtl
        End If
        ' When nothing has been saved, the defaults are folder source, KML target, and
        ' open-after-writing on.
        OptFol.Checked = RegGetValue("MapWorks", ObjKey, "OptFol", True)
        OptFil.Checked = RegGetValue("MapWorks", ObjKey, "OptFil", False)
        TarCsv.Checked = RegGetValue("MapWorks", ObjKey, "TarCsv", False)
        TarDwg.Checked = RegGetValue("MapWorks", ObjKey, "TarDwg", False)
        TarKml.Checked = RegGetValue("MapWorks", ObjKey, "TarKml", True)
        TarRun.Checked = RegGetValue("MapWorks", ObjKey, "TarRun", True)
        TarRep.Checked = RegGetValue("MapWorks", ObjKey, "TarRep", False)
        FolNam.Text = DwgPath(ActEdt)
        DwgSys = Project.DwgCodeGet
        ' Without a drawing coordinate system the drawing target cannot reproject, so it is
        ' disabled and a saved drawing choice is moved to KML.
        If GenStrings.IsInvalid(DwgSys) Then
            TarDwg.Enabled = False
            If TarDwg.Checked Then TarKml.Checked = True
        End If
        If Debugger.IsAttached = False Then
            ' ForceEnd makes sure a backslash separates the folder from Output.kml.
            ' TargetCheckChange then swaps the extension for the checked target, e.g. Output.csv
            ' for CSV.
            TarFil.Text = ForceEnd(DwgPath(ActEdt), "\") & "Output.kml"
        Else
            TarFil.Text = "D:\Temp\Output.kml"
        End If
        TargetCheckChange(Nothing, Nothing)
        Accept.Focus()
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' The filter follows the checked target. The drawing target has no branch because this button
    ''' is disabled while it is checked.
    ''' </summary>
    Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click
        Using TarSel As New SaveFileDialog
            If TarCsv.Checked Then
                TarSel.Filter = "Comma Separated Values File (*.csv)|*.csv"
            ElseIf TarKml.Checked Then
                TarSel.Filter = "Keyhole Markup Language File (*.kml)|*.kml"
            ElseIf TarRep.Checked Then
                TarSel.Filter = "Hypertext Markup Language File (*.htm)|*.htm"
            End If
            TarSel.Title = "Designate Output File"
            If TarSel.ShowDialog = DialogResult.OK Then
                TarFil.Text = TarSel.FileName
            End If
        End Using
    End Sub
    ''' <summary>
    ''' The drawing target writes into the active drawing, so the path, its label, its picker and
    ''' the open-after option are disabled while it is checked. For file targets the path keeps its
    ''' folder and name but takes the target's extension, e.g. Output.kml becomes Output.htm for the
    ''' report.
    ''' </summary>
    Private Sub TargetCheckChange(sender As Object, e As EventArgs) Handles TarCsv.CheckedChanged, TarDwg.CheckedChanged, TarKml.CheckedChanged, TarRep.CheckedChanged
        TarLbl.Enabled = Not TarDwg.Checked
        TarFil.Enabled = Not TarDwg.Checked
        TarSel.Enabled = Not TarDwg.Checked
        TarRun.Enabled = Not TarDwg.Checked
        If TarDwg.Checked = False AndAlso GenStrings.IsValid(TarFil.Text) Then
            Dim TarExt As String = ""
            If TarCsv.Checked Then
                TarExt = ".csv"
            ElseIf TarKml.Checked Then
                TarExt = ".kml"
            ElseIf TarRep.Checked Then
                TarExt = ".htm"
            End If
            TarFil.Text = ChangeExtension(TarFil.Text, TarExt)
        End If
    End Sub
    ''' <summary>
    ''' When a folder is already entered, the dialog opens rooted at My Computer with that folder
    ''' preselected. Otherwise it opens at its default root.
    ''' </summary>
    Private Sub TopSel_Click(sender As Object, e As EventArgs) Handles FolSel.Click
        Using FolDlg As New FolderBrowserDialog
            FolDlg.Description = "Top Folder"
            FolDlg.ShowNewFolderButton = False
            If GenStrings.IsValid(FolNam.Text) Then
                FolDlg.RootFolder = Environment.SpecialFolder.MyComputer
                FolDlg.SelectedPath = FolNam.Text & "\"
            End If
            If FolDlg.ShowDialog = DialogResult.OK Then
                FolNam.Text = FolDlg.SelectedPath
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Enables only the controls of the chosen source mode. A change to either option runs this
    ''' handler and updates all four controls.
    ''' </summary>
    Private Sub SrcOpt_CheckedChanged(sender As Object, e As EventArgs) Handles OptFil.CheckedChanged, OptFol.CheckedChanged
        FilLst.Enabled = OptFil.Checked
        FilSel.Enabled = OptFil.Checked
        FolNam.Enabled = OptFol.Checked
        FolSel.Enabled = OptFol.Checked
    End Sub
End Class
