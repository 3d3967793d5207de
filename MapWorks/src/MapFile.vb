Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Xml

Partial Public Class MapFile

#Region "Import"

    ''' <summary>
    ''' Reads one map file, choosing the parser by the file's extension, and turns its geometry into
    ''' new AutoCAD entities that are appended to _EntLst. Most entities go on layer _CurLay with
    ''' ByLayer colour (index 256), and their attributes are stored as extended data under the
    ''' application name "DSMW_XDATA". The branches set _ValMap to report whether the read
    ''' succeeded. After the Select Case, every entity in _EntLst widens the _Min/_Max extent
    ''' fields. The .TAB branch calls Import again on a converted file, so the method is re-entrant
    ''' on the same fields.
    ''' </summary>
    Public Sub Import(FilNam As String, Optional HdrOnl As Boolean = False)

        ' Captured before any parsing, so the closing message reports the time for the whole read,
        ' including any nested Import made by the .TAB branch.
        Dim MapStartTime As Date = DateAndTime.Now
        TextSize(ActEdt)
        ' Read once up front. Only the GeoJSON branch consults it: when True, a polygon with more
        ' than one ring becomes a single MPolygon instead of one closed polyline per ring.
        Dim MakMpo = MapDefault.GenMakMpo

        ' The start message here and the result message at the end are both gated on _CmdEch. The
        ' .TAB branch switches that flag off around its nested call, so the converted file does
        ' not print its own pair of lines.
        If _CmdEch Then
            EchoString(ActEdt, "DS> Reading Map File ... ", False)
            GenSystem.DoEvents()
        End If

        ' BasNam feeds the layer names made by the GML and XML branches, the progress messages of
        ' the compressed branch and the FILE attribute of GPX waypoints. ExtNam is upper-cased so
        ' "roads.Shp" and "ROADS.SHP" both reach the ".SHP" case.
        Dim BasNam As String = Path.GetFileNameWithoutExtension(FilNam)
        Dim ExtNam As String = Path.GetExtension(FilNam).ToUpper

        ' Each Case parses one format. An extension with no Case, and .LIN and .NYL whose Case
        ' bodies are empty, add nothing and leave _ValMap as it already was.
        Select Case ExtNam
            ' Records are a header line whose first comma field is the vertex count, followed by
            ' exactly that many vertex lines; the next header follows directly after them.
            Case ".BLN"
                Dim LinStr As String
                Using SR As StreamReader = New StreamReader(FilNam)
                    Do
                        LinStr = SR.ReadLine()
                        ' ReadLine returns Nothing only at the end of the stream, so the loop
                        ' stops cleanly after the last complete record.
                        If LinStr Is Nothing Then
                            Exit Do
                        End If
                        ' Double quotes are removed and every ",," pair is deleted before
                        ' splitting, and the first field is converted to Integer implicitly. For
                        ' example, the headers 5,1 and "5",1 both give NumVer = 5.
                        Dim NumVer As Integer = LinStr.Replace(Chr(34), "").Replace(",,", "").Split(",")(0)
                        Dim VerLst As New List(Of Point3d)
                        ' Exactly NumVer following lines are consumed, each parsed by Str2P3D in
                        ' X, Y, Z order. The reader therefore stays aligned on the next header
                        ' even when the record is later discarded.
                        For idx As Integer = 1 To NumVer
                            LinStr = SR.ReadLine()
                            VerLst.Add(Str2P3D(LinStr, "XYZ"))
                        Next
                        ' Records with fewer than two vertices are dropped. The entity is a 2D
                        ' Polyline: each vertex keeps only X and Y, and the whole polyline sits at
                        ' the Z of its first vertex, so any change of Z along the record is lost.
                        If VerLst.Count > 1 Then
                            Dim MapPly As New Polyline(VerLst.Count)
                            MapPly.SetDatabaseDefaults()
                            For idx As Integer = 0 To VerLst.Count - 1
                                Dim Pnt3d As Point3d = VerLst(idx)
                                MapPly.AddVertexAt(idx, New Point2d(Pnt3d.X, Pnt3d.Y), 0, 0, 0)
                            Next
                            MapPly.Elevation = VerLst(0).Z
                            MapPly.LayerId = _CurLay
                            ' Colour index 256 is ByLayer, so the entity takes the colour of
                            ' _CurLay.
                            MapPly.ColorIndex = 256
                            _EntLst.Add(MapPly)
                        End If
                    Loop
                    SR.Close()
                End Using
                ' Set once the file has been read through, whether or not any record produced an
                ' entity.
                _ValMap = True

            Case ".CSV"

                Using SR As StreamReader = New StreamReader(FilNam)
                    ' The rows are read only when the first line matches this exact semicolon
                    ' header. Any other file is skipped silently, yet _ValMap is still set True
                    ' after the Using block. The field indices used below follow this header: 0
                    ' video, 1 date, 2 time, 3 latitude, 4 longitude, 5 altitude, 6 speed, 7
                    ' direction.
                    If SR.ReadLine = "VIDEO;DATE;TIME;LAT;LON;ALT_MTRS;SPEED_KMTRS;DIRECTION" Then
                        Do While SR.Peek >= 0

                            Dim LinStr As String = SR.ReadLine()
                            Dim TokLin As New List(Of String)(LinStr.Split(";"))
                            Dim Eas As Double = 0
                            Dim Nor As Double = 0
                            Dim Elv As Double = 0
                            ' When both latitude and longitude contain a space, they are read as
                            ' degrees, decimal minutes and a hemisphere letter after the
                            ' apostrophe. For example, "33 52.5'S" becomes "33 52.5 S", splits
                            ' into 33, 52.5 and S, and gives 33 + 52.5 / 60 = 33.875, negated to
                            ' -33.875.
                            If TokLin(3).Contains(" ") AndAlso TokLin(4).Contains(" ") Then
                                Dim DMSLin As List(Of String) = New List(Of String)(TokLin(3).Replace("'", " ").Split(" "))
                                Nor = GenStrings.ToDouble(DMSLin(0))
                                Nor += DMSLin(1) / 60
                                If DMSLin(2) = "S" Then Nor = -Nor
                                ' Longitude uses the same layout, with W as the negative
                                ' hemisphere. For example, "151 12.6'E" gives 151 + 12.6 / 60 =
                                ' 151.21 and stays positive.
                                Dim DmsEas As New List(Of String)(TokLin(4).Replace("'", " ").Split(" "))
                                Eas = DmsEas(0)
                                Eas += DmsEas(1) / 60
                                If DmsEas(2) = "W" Then Eas = -Eas
                            Else
                                ' Plain decimal values are used as they are: latitude becomes Y
                                ' and longitude becomes X, with no projection applied.
                                Nor = TokLin(3)
                                Eas = TokLin(4)
                            End If
                            ' The altitude column becomes Z; speed and direction are kept only as
                            ' attribute text below.
                            Elv = TokLin(5)
                            Dim Pnt As New Point3d(Eas, Nor, Elv)
                            ' Video, date, time, speed and direction travel with each point as
                            ' extended data, so a point can be matched back to its recording row.
                            Dim DatLst As New Dictionary(Of String, String)

                            DatLst.Add("Video", TokLin(0))
                            DatLst.Add("Date", TokLin(1))
                            DatLst.Add("Time", TokLin(2))
                            DatLst.Add("Speed", TokLin(6))
                            DatLst.Add("Direction", TokLin(7))

                            Dim MapPnt As New DBPoint(Pnt)
                            MapPnt.SetDatabaseDefaults()
                            MapPnt.LayerId = _CurLay
                            MapPnt.ColorIndex = 256
                            SupExtEntity.SetExtended(MapPnt, DatLst, "DSMW_XDATA")
                            _EntLst.Add(MapPnt)
                        Loop
                        SR.Close()
                    End If
                End Using
                _ValMap = True

            Case ".DIS"

                ' Points are grouped by the integer code in the last field of each line. Each code
                ' becomes one open 3D polyline whose vertices follow the order in which that
                ' code's lines appear in the file.
                Dim Dat As New Dictionary(Of Integer, List(Of Point3d))

                Using SR As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)
                    Do While SR.Peek >= 0
                        ' Underscores become spaces so that labels split into separate tokens.
                        ' Only the last four tokens are used below, so extra leading tokens do no
                        ' harm.
                        Dim LinStr As String = StripDouble(SR.ReadLine).Replace("_", " ").Trim
                        ' Every digit-hyphen-digit sequence becomes digit-space-digit, for all 100
                        ' digit pairs, so hyphens between numbers act as separators. For example,
                        ' "12-3 100.0 200.0 5.0 7" becomes "12 3 100.0 200.0 5.0 7". A hyphen
                        ' after a space, as in " -20.5", is left alone and still reads as a minus
                        ' sign.
                        For i As Integer = 0 To 9
                            For j As Integer = 0 To 9
                                Dim pri As String = i.ToString + "-" + j.ToString
                                Dim sec As String = i.ToString + " " + j.ToString
                                LinStr = LinStr.Replace(pri, sec)
                            Next
                        Next
                        Dim TokLin As List(Of String) = New List(Of String)(LinStr.Split(" "))
                        ' Fields are counted from the end: the fourth, third and second from last
                        ' are X, Y and Z, and the last is the grouping key. With the tokens "P1
                        ' 100.0 200.0 5.0 7", the point is (100, 200, 5) under key 7.
                        Dim Eas As Double = ToDouble(TokLin(TokLin.Count - 4))
                        Dim Nor As Double = ToDouble(TokLin(TokLin.Count - 3))
                        Dim Elv As Double = ToDouble(TokLin(TokLin.Count - 2))
                        Dim Key As Integer = GenStrings.ToInteger(TokLin(TokLin.Count - 1))
                        If Not Dat.ContainsKey(Key) Then

                            Dim NewPnt As New List(Of Point3d)
                            NewPnt.Add(New Point3d(Eas, Nor, Elv))
                            Dat.Add(Key, NewPnt)
                        Else
                            Dat(Key).Add(New Point3d(Eas, Nor, Elv))
                        End If
                    Loop
                    SR.Close()
                End Using

                For Each kvp As KeyValuePair(Of Integer, List(Of Point3d)) In Dat
                    ' Vertex type 0 with closed set to False gives a simple open 3D polyline that
                    ' keeps each vertex's own Z.
                    Dim MapPly As Polyline3d = New Polyline3d(0, kvp.Value.ToCollection, False)
                    MapPly.SetDatabaseDefaults()
                    MapPly.LayerId = _CurLay
                    _EntLst.Add(MapPly)
                Next
                _ValMap = True

            Case ".DLG", ".OPT"

                Dim SpcChr As String = ""
                Using SR As StreamReader = New StreamReader(FilNam)
                    ' The whole file is read at once and split into lines. A record can only be
                    ' examined once the line after its last line has been reached.
                    SpcChr = SR.ReadToEnd
                    Dim NewLin As String = ""
                    ' The line break is taken as CR LF when that pair appears anywhere in the
                    ' file, otherwise as LF. Any LF still attached to a line after the split is
                    ' removed at the top of the loop below.
                    If SpcChr.Contains(vbCrLf) Then
                        NewLin = vbCrLf
                    ElseIf SpcChr.Contains(Chr(10)) Then
                        NewLin = Chr(10)
                    End If

                    Dim LinLst As New List(Of String)
                    ' Coordinate rows hold up to three X, Y pairs in 11-character fields: X starts
                    ' at offset 1, 25 or 49, and Y at 13, 37 or 61. Entry 0 is padding, so a
                    ' column number from 1 to 3 indexes both arrays directly.
                    Dim SubNdx() As Integer = {0, 1, 25, 49}
                    Dim NdxLst() As Integer = {0, 13, 37, 61}

                    ' Appending one more break before splitting makes the final element empty. The
                    ' loop treats that empty element as a record boundary, so the last record in
                    ' the file is flushed like the others.
                    Dim LinArr() As String = (SpcChr & NewLin).Split(NewLin)
                    ' The first 15 lines (indices 0 to 14) are header lines and are never parsed.
                    For LinIdx As Integer = 15 To LinArr.Length - 1
                        Dim LinStr As String = LinArr(LinIdx).Replace(vbLf, "")
                        ' A record ends at an empty line, or, from index 16 on, at a line that
                        ' does not start with a space; lines starting with a space continue the
                        ' current record. At a boundary, the lines gathered in LinLst are first
                        ' turned into an entity. LinLst is then cleared, and the boundary line
                        ' itself starts the next record.
                        Dim CntNew As Boolean = False
                        If LinIdx = LinArr.Length OrElse LinStr.Length = 0 Then
                            CntNew = True
                        ElseIf LinStr.Substring(0, 1) <> " " AndAlso LinIdx > 15 Then
                            CntNew = True
                        End If
                        If CntNew Then
                            ' The first character of a record's first line picks its kind. A and N
                            ' records are single points read from offsets 7 and 19 (11 characters
                            ' each) with Z = 0. L records are polylines whose coordinates sit on
                            ' the lines that follow.
                            If LinLst(0).Length > 0 Then
                                Select Case LinLst(0).Substring(0, 1)
                                    Case "A"
                                        Dim Eas As Double = LinLst(0).Substring(7, 11).Trim
                                        Dim Nor As Double = LinLst(0).Substring(19, 11).Trim
                                        Dim Pnt As New Point3d(Eas, Nor, 0)
                                        Dim MapPnt As New DBPoint(Pnt)
                                        MapPnt.SetDatabaseDefaults()
                                        MapPnt.LayerId = _CurLay
                                        MapPnt.ColorIndex = 256
                                        _EntLst.Add(MapPnt)
                                    Case "L"
                                        ' The vertex count sits in the six characters starting at
                                        ' offset 43 of the L line; a count of 0 or 1 produces
                                        ' nothing.
                                        Dim NumVrt As Integer = LinLst(0).Substring(43, 6)
                                        If NumVrt > 1 Then
                                            Dim MapPly As New Polyline(NumVrt)
                                            MapPly.SetDatabaseDefaults()
                                            Dim VrtCnt As Integer = 0
                                            Dim RowNdx As Integer = 1
                                            Dim ColNdx As Integer = 1
                                            ' Vertices are read row by row, three per row,
                                            ' starting on the line after the L line. With NumVrt =
                                            ' 5, the reads go (row 1, column 1), (1, 2), (1, 3),
                                            ' (2, 1), (2, 2): after column 3 the row advances and
                                            ' the column returns to 1.
                                            For i As Integer = 1 To NumVrt
                                                Dim Eas As Double = LinLst(RowNdx).Substring(SubNdx(ColNdx), 11).Trim
                                                Dim Nor As Double = LinLst(RowNdx).Substring(NdxLst(ColNdx), 11).Trim
                                                MapPly.AddVertexAt(i - 1, New Point2d(Eas, Nor), 0, 0, 0)
                                                RowNdx = IIf(ColNdx = 3, RowNdx + 1, RowNdx)
                                                ColNdx = IIf(ColNdx = 3, 1, ColNdx + 1)
                                                VrtCnt += 1
                                            Next
                                            ' The record carries only plan coordinates, so the
                                            ' polyline is placed at elevation 0.
                                            MapPly.Elevation = 0
                                            MapPly.LayerId = _CurLay
                                            MapPly.ColorIndex = 256
                                            _EntLst.Add(MapPly)
                                        End If
                                    Case "N"
                                        Dim Eas As Double = LinLst(0).Substring(7, 11).Trim
                                        Dim Nor As Double = LinLst(0).Substring(19, 11).Trim
                                        Dim Pnt As New Point3d(Eas, Nor, 0)
                                        Dim MapPnt As New DBPoint(Pnt)
                                        MapPnt.SetDatabaseDefaults()
                                        MapPnt.LayerId = _CurLay
                                        MapPnt.ColorIndex = 256
                                        _EntLst.Add(MapPnt)
                                End Select
                            End If
                            LinLst.Clear()
                        End If
                        ' Added after the flush above, so this line opens the new record rather
                        ' than ending the old one.
                        LinLst.Add(LinStr)
                    Next
                    SR.Close()
                End Using
                _ValMap = True

            Case ".FLT" 'WKB

                ' Lines end in CR LF or LF alone; a byte-order mark at the start is not text.
                Dim SpcChr As String = File.ReadAllText(FilNam)
                ' RemoveEmptyEntries drops blank lines and the empty piece between CR and LF, so
                ' both line-ending styles give the same list.
                Dim LinLst As New List(Of String)(SpcChr.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))

                ' Only a comment line at the very top is removed; a later line starting with #
                ' would be read as a header.
                If LinLst(0).StartsWith("#") Then LinLst.RemoveAt(0)
                ' Trailing lines that GenStrings.IsValid rejects after trimming are dropped, so
                ' the last real group is not followed by leftover text.
                While Not GenStrings.IsValid(LinLst(LinLst.Count - 1).Trim)
                    LinLst.RemoveAt(LinLst.Count - 1)
                End While

                ' The END sentinel makes the close-group test run one last time, so the final
                ' group is written without a separate step after the loop.
                LinLst.Add("END")
                Dim MapDes As String = ""
                Dim PntLst As New List(Of Point3d)
                For idx As Integer = 0 To LinLst.Count - 1

                    Dim LinStr As String = LinLst(idx).Trim
                    ' A line is a header when its first character is neither a digit nor a minus
                    ' sign. A header closes the group in progress. With its first character
                    ' dropped, it supplies the first vertex of the next group and an optional
                    ' description. For example, ">100 200 5 Road edge" gives the vertex (100, 200,
                    ' 5) and the description "Road  edge".
                    Dim IsHdr As Boolean = Not IsNumeric(LinStr.Substring(0, 1)) AndAlso Not LinStr.StartsWith("-")
                    If LinStr = "END" Or IsHdr Then
                        ' Each completed group becomes an open 3D polyline that keeps each
                        ' vertex's Z, with the current description attached as DESCRIPTION when
                        ' there is one.
                        If PntLst.Count > 0 Then
                            Dim MapPly = New Polyline3d(0, PntLst.ToCollection, False)
                            MapPly.SetDatabaseDefaults()
                            MapPly.LayerId = _CurLay
                            MapPly.ColorIndex = 256
                            If GenStrings.IsValid(MapDes) Then
                                Dim DatLst As New Dictionary(Of String, String)
                                DatLst.Add("DESCRIPTION", MapDes)
                                SupExtEntity.SetExtended(MapPly, DatLst, "DSMW_XDATA")
                            End If
                            _EntLst.Add(MapPly)
                            PntLst.Clear()
                        End If
                    End If
                    ' The sentinel only forces the flush above; it carries no coordinates.
                    If LinStr = "END" Then Continue For
                    If IsHdr Then LinStr = LinStr.Substring(1)
                    ' Tokens are separated by single spaces; the first three are X, Y and Z.
                    Dim TokLin = New List(Of String)(LinStr.Split(" "))
                    Dim Eas As Double = ToDouble(TokLin(0))
                    Dim Nor As Double = ToDouble(TokLin(1))
                    Dim Elv As Double = ToDouble(TokLin(2))
                    PntLst.Add(New Point3d(Eas, Nor, Elv))
                    If IsHdr Then
                        ' MapDes is replaced only when a header has words after its coordinates. A
                        ' header with just three numbers therefore carries forward the description
                        ' of the previous header.
                        If TokLin.Count > 3 Then
                            MapDes = ""
                            For i As Integer = 3 To TokLin.Count - 1
                                ' Each word is wrapped in spaces and the result trimmed, so words
                                ' end up joined by two spaces: Road and edge give "Road  edge".
                                MapDes &= " " & TokLin(i) & " "
                            Next
                            MapDes = MapDes.Trim
                        End If
                    End If

                Next
                _ValMap = True

            Case ".UNG", ".LF"

                ' Points collect until an END line; each END turns the collected points into one
                ' 2D polyline.
                Dim PntLst As New List(Of Point3d)
                Using SR As StreamReader = New StreamReader(FilNam)
                    Do While SR.Peek >= 0
                        Dim LinLst As New List(Of String)
                        Dim LinStr As String = StripDouble(SR.ReadLine.Trim)

                        ' A line is split on commas, but if it also contains a space, the space
                        ' split replaces the comma split. A line with neither becomes a single
                        ' token, which is how END is recognised.
                        If LinStr.Contains(",") Then LinLst = New List(Of String)(LinStr.Split(","))
                        If LinStr.Contains(" ") Then LinLst = New List(Of String)(LinStr.Split(" "))
                        If LinLst.Count = 0 Then LinLst.Add(LinStr)
                        If LinLst.Count = 1 Then
                            ' END (in any letter case) with points waiting closes a polyline. END
                            ' with nothing waiting ends the read, so two END lines in a row mark
                            ' the end of the data.
                            If LinLst(0).ToUpper = "END" Then
                                If PntLst.Count > 0 Then
                                    Dim MapPly = New Polyline(PntLst.Count)
                                    MapPly.SetDatabaseDefaults()
                                    For i As Integer = 0 To PntLst.Count - 1
                                        MapPly.AddVertexAt(i, New Point2d(PntLst(i).X, PntLst(i).Y), 0, 0, 0)
                                    Next
                                    ' The Z of the first point becomes the polyline's elevation;
                                    ' the other Z values are not kept.
                                    MapPly.Elevation = PntLst(0).Z
                                    MapPly.LayerId = _CurLay
                                    MapPly.ColorIndex = 256
                                    _EntLst.Add(MapPly)
                                    PntLst.Clear()
                                Else
                                    Exit Do
                                End If
                            End If
                        End If
                        ' Two tokens give X, Y with Z = 0, and three give X, Y, Z. Lines with any
                        ' other count, such as labels, add nothing.
                        If LinLst.Count = 2 Then

                            PntLst.Add(New Point3d(LinLst(0), LinLst(1), 0))

                        ElseIf LinLst.Count = 3 Then

                            PntLst.Add(New Point3d(LinLst(0), LinLst(1), LinLst(2)))

                        End If

                    Loop
                    SR.Close()
                End Using
                _ValMap = True

            Case ".GEN", ".MOS", ".INP"

                ' DbsKey holds the comma-joined field codes from the latest 003 record. Data lines
                ' are read as X, Y, Z values only when it is exactly "1,2,3"; any other order
                ' switches to the six-value face layout further down.
                Dim DbsKey As String = ""
                ' PntCod is the 1-based index into PrpNam of the layout that describes the current
                ' data lines; an 080 record sets it to 1.
                Dim PntCod As Integer = 0
                Dim CodNdx As Integer = 0
                Dim ComHdr As New List(Of String)
                Dim PrpNam As New List(Of String)

                Dim PntLst As New List(Of Point3d)
                Using SR As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)

                    SR.BaseStream.Seek(0, SeekOrigin.Begin)
                    Do While SR.Peek >= 0

                        Dim DatOri As String = SR.ReadLine.Trim
                        If DatOri.Length > 0 Then

                            If DatOri.ToUpper.StartsWith("CREA") Then 'CRS

                                Dim CrdDat As String = ""
                                If DatOri.Contains(",") Then
                                    CrdDat = DatOri.Substring(DatOri.LastIndexOf(",")).Trim
                                Else
                                    CrdDat = DatOri.Substring(DatOri.LastIndexOf(" ")).Trim
                                End If

                            ElseIf DatOri.StartsWith("001") Then 'IMPM
                                ' The 001 record carries the line layouts between its first "("
                                ' and ")", separated by ",/,". For example, "001IMPM
                                ' (3F15.3,/,2F12.3)" gives PrpNam = 3F15.3 and 2F12.3.
                                Dim MRKS As Integer = DatOri.IndexOf("(")
                                Dim MRKE As Integer = DatOri.IndexOf(")")
                                Dim SUBS As String = DatOri.Substring(MRKS + 1, MRKE - MRKS - 1)

                                PrpNam = New List(Of String)(SUBS.Replace(",/,", "|").Split("|")) 'UNIQUE ID

                            ElseIf DatOri.StartsWith("003") Then
                                DbsKey = ""
                                ' ORDR is split from its code, so a glued "003ORDR" tokenises like
                                ' "003 ORDR"; spaces then act as commas. From index 3 on, each
                                ' valid field is converted to an integer and appended. For
                                ' example, "003ORDR 5 1 2 3" gives the tokens 003, ORDR, 5, 1, 2,
                                ' 3 and DbsKey = "1,2,3".
                                Dim EDRF As String = DatOri.Replace("003ORDR", "003 ORDR")
                                EDRF = StripDouble(EDRF).Replace(" ", ",")
                                Dim FeaLst As String() = EDRF.Split(",")
                                Dim EDR As String = FeaLst(2)
                                For i As Integer = 3 To UBound(FeaLst)
                                    If GenStrings.IsValid(FeaLst(i)) Then
                                        DbsKey &= IIf(DbsKey.Length > 0, ",", "")
                                        ' Converting through ToInteger normalises the text, so a
                                        ' field written "01" contributes "1".
                                        DbsKey &= Trim(GenStrings.ToInteger(FeaLst(i)))
                                    End If
                                Next

                            ElseIf DatOri.StartsWith("017") Then 'Additional Text

                            ElseIf DatOri.StartsWith("080") Then 'SUMM
                                ' ComHdr keeps the 080 fields with spaces removed. Field 1 becomes
                                ' the NAME of each polyline, and lines starting with the last
                                ' field are skipped in the face layout. An 080 record with at
                                ' least two fields must come before any polyline is closed.
                                ComHdr = New List(Of String)(StripSpaces(DatOri).Split(","))
                                PntCod = 1

                            ElseIf DatOri.StartsWith("999") Then 'END
                                ' A 999 record ends the read even if more lines follow.
                                Exit Do

                            ElseIf PrpNam.Count > 0 Then
                                ' Once a layout is known, every other non-empty line is a data
                                ' line; a PntCod still at 0 falls back to the first layout.
                                PntCod = IIf(PntCod = 0, 1, PntCod)
                                Dim RecSiz As String = PrpNam(PntCod - 1)
                                ' The first character of the layout gives the number of values per
                                ' line, and characters 3 and 4 give the width of each value. For
                                ' "3F15.3", RecLen = 3 and DatLen = 15.
                                Dim RecLen As Integer = Mid(RecSiz, 1, 1)
                                Dim DatLen As Integer = Mid(RecSiz, 3, 2)
                                If DbsKey = "1,2,3" Then
                                    ' A line longer than RecLen × DatLen (45 characters for
                                    ' 3F15.3) is ignored. Values are sliced with 1-based Mid: X
                                    ' from 1 to 15, Y from 16 to 30 and Z from 31 to 45. Val
                                    ' yields 0 for blank text, and Z is read only when RecLen is
                                    ' 3.
                                    If (DatOri.Length <= (RecLen * DatLen)) Then
                                        Dim Eas As Double = Val(Mid(DatOri, DatLen * 0 + 1, DatLen))
                                        Dim Nor As Double = Val(Mid(DatOri, DatLen * 1 + 1, DatLen))
                                        Dim Elv As Double = IIf(RecLen = 3, Val(Mid(DatOri, DatLen * 2 + 1, DatLen)), 0)
                                        ' The signs carry meaning. A line with X or Y above zero
                                        ' adds a vertex with both values made positive, so (5,
                                        ' -10) adds (5, 10). A line with X and Y both zero ends
                                        ' the current object. A line such as (-5, -10) matches
                                        ' none of the tests and is dropped.
                                        If Eas > 0 Or Nor > 0 Then
                                            PntLst.Add(New Point3d(Math.Abs(Eas), Math.Abs(Nor), Elv))
                                        ElseIf Eas = 0 And Nor = 0 Then

                                            ' On a terminator, the buffered vertices decide the
                                            ' entity. One vertex gives a point. Two or more give a
                                            ' 2D polyline when IsFlat reports them level, and a 3D
                                            ' polyline otherwise. None gives nothing. The buffer
                                            ' is then emptied.
                                            Select Case PntLst.Count

                                                Case 1

                                                    Dim MapPnt As New DBPoint(PntLst(0))
                                                    MapPnt.SetDatabaseDefaults()
                                                    MapPnt.LayerId = _CurLay
                                                    MapPnt.ColorIndex = 256
                                                    _EntLst.Add(MapPnt)
                                                    PntLst.Clear()

                                                Case Is > 1

                                                    If PntLst.IsFlat(-1) = True Then

                                                        Dim MapPly As New Polyline(PntLst.Count)
                                                        MapPly.SetDatabaseDefaults()
                                                        For i As Integer = 0 To PntLst.Count - 1
                                                            MapPly.AddVertexAt(i, New Point2d(PntLst(i).X, PntLst(i).Y), 0, 0, 0)
                                                        Next
                                                        MapPly.Elevation = PntLst(0).Z
                                                        MapPly.LayerId = _CurLay
                                                        MapPly.ColorIndex = 256
                                                        Dim DatLst As New Dictionary(Of String, String)
                                                        DatLst.Add("NAME", ComHdr(1))
                                                        SupExtEntity.SetExtended(MapPly, DatLst, "DSMW_XDATA")
                                                        _EntLst.Add(MapPly)

                                                    Else

                                                        Dim MapPly3D As Polyline3d = New Polyline3d(0, PntLst.ToCollection, False)
                                                        MapPly3D.SetDatabaseDefaults()
                                                        MapPly3D.LayerId = _CurLay
                                                        MapPly3D.ColorIndex = 256
                                                        Dim DatLst As New Dictionary(Of String, String)
                                                        DatLst.Add("NAME", ComHdr(1))
                                                        SupExtEntity.SetExtended(MapPly3D, DatLst, "DSMW_XDATA")
                                                        _EntLst.Add(MapPly3D)

                                                    End If

                                                    PntLst.Clear()

                                            End Select

                                        ElseIf Eas < 0 And Nor > 0 Then

                                            PntLst.Add(New Point3d(Math.Abs(Eas), Math.Abs(Nor), Elv))

                                        End If
                                    End If
                                Else
                                    ' In any other field order, only lines of exactly 90
                                    ' characters with a 6-values-by-15 layout are used. Each holds
                                    ' two X, Y, Z points at offsets 0, 15, 30 and 45, 60, 75.
                                    ' After two such lines, the four buffered points form one
                                    ' Face.
                                    If RecLen = 6 And DatLen = 15 AndAlso DatOri.Length = RecLen * DatLen Then
                                        ' Lines beginning with the last 080 field are skipped.
                                        If Not DatOri.Trim.StartsWith(ComHdr(ComHdr.Count - 1)) Then

                                            Dim UltFstEas As Double = DatOri.Substring(DatLen * 0, DatLen).Trim
                                            Dim UltFstNor As Double = DatOri.Substring(DatLen * 1, DatLen).Trim
                                            Dim UltFstElv As Double = DatOri.Substring(DatLen * 2, DatLen).Trim
                                            Dim UltSecEas As Double = DatOri.Substring(DatLen * 3, DatLen).Trim
                                            Dim UltSecNor As Double = DatOri.Substring(DatLen * 4, DatLen).Trim
                                            Dim UltSecElv As Double = DatOri.Substring(DatLen * 5, DatLen).Trim

                                            PntLst.Add(New Point3d(UltFstEas, UltFstNor, UltFstElv))
                                            PntLst.Add(New Point3d(UltSecEas, UltSecNor, UltSecElv))

                                            ' The buffer is shared with the point layout. A Face
                                            ' is made only when it holds exactly four points, with
                                            ' all four edges visible, and the buffer is then
                                            ' emptied.
                                            If PntLst.Count = 4 Then
                                                Dim MapFce As New Face(PntLst(0), PntLst(1), PntLst(2), PntLst(3), True, True, True, True)
                                                MapFce.SetDatabaseDefaults()
                                                MapFce.LayerId = _CurLay
                                                MapFce.ColorIndex = 256
                                                _EntLst.Add(MapFce)
                                                PntLst.Clear()
                                            End If

                                        End If
                                    End If
                                End If
                            End If

                        End If

                        CodNdx += 1
                    Loop
                    SR.Close()
                End Using
                _ValMap = True

            Case ".GEOJSON", ".JSON"

                ' The GeoJSON import needs a drawing coordinate-system code from
                ' Project.DwgCodeGet; without one, nothing is read and _ValMap is set False.
                If GenStrings.IsValid(Project.DwgCodeGet) Then

                    ' Attribute names are compared without regard to case. The dictionary is
                    ' cleared and refilled for each feature, and the same instance is passed to
                    ' SetExtended for every entity of that feature.
                    Dim XmlDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    Dim JSONFileText As String = File.ReadAllText(FilNam).Trim

                    ' A file lacking either word anywhere is left without further reading, which
                    ' also skips this branch's _ValMap assignment.
                    If Not JSONFileText.ToUpper.Contains("FEATURES") OrElse Not JSONFileText.ToUpper.Contains("GEOMETRY") Then Exit Select

                    ' Each pair is treated as a flattened JSON path (Item1) and its scalar value
                    ' (Item2), walked below in list order.
                    Dim TitLst As List(Of GenStrings.StringPair) = ComSupport.GetJsonList(JSONFileText)
                    Dim EnvLst As New List(Of String)({"LINESTRING", "POLYGON", "MULTILINESTRING", "MULTIPOLYGON"})
                    Dim LinCnt As Integer = 0
                    Dim CurKey As Integer = 0
                    Dim ObjStartTime As Date = DateAndTime.Now

                    ' IdxDic maps each feature number to the first and last positions of its pairs
                    ' in TitLst. Because it is sorted, features are rebuilt in ascending number
                    ' order.
                    Dim IdxDic As New SortedDictionary(Of Integer, GenInteger.IntegerPair)
                    EchoString(ActEdt, "DS> Building Index ... ", False)
                    GenSystem.DoEvents()

                    For Each TitPar As GenStrings.StringPair In TitLst

                        ' The number inside the first brackets of a path is the feature number;
                        ' for "features[12].geometry.type" it is 12. Paths without brackets are
                        ' counted but not indexed.
                        If TitPar.Item1.ToUpper.Contains("[") Then

                            Dim MrkSta As Integer = TitPar.Item1.IndexOf("[")
                            Dim MrkEnd As Integer = TitPar.Item1.IndexOf("]")
                            Dim ObjNum As Integer = GenStrings.ToInteger(TitPar.Item1.Substring(MrkSta + 1, MrkEnd - MrkSta - 1))
                            ' The first pair of a feature records its start position, with end 0.
                            ' Later pairs extend the end only while that feature is the current
                            ' one. If features[3] spans pairs 40 to 57, its entry becomes (40,
                            ' 57).
                            If Not IdxDic.ContainsKey(ObjNum) Then
                                IdxDic.Add(ObjNum, New GenInteger.IntegerPair(LinCnt, 0))
                                CurKey = ObjNum
                            ElseIf ObjNum = CurKey Then
                                IdxDic(ObjNum) = New GenInteger.IntegerPair(IdxDic(ObjNum).Item1, LinCnt)
                            End If
                        End If
                        LinCnt += 1
                    Next

                    EchoString(ActEdt, "DS> Building Index ... " & (DateAndTime.Now.Subtract(ObjStartTime).TotalSeconds.ToString("0.0000 Seconds")), True)
                    GenSystem.DoEvents()

                    ' With a debugger attached, the index is dumped one feature per line in the
                    ' form "[0003]: 0040-0057".
                    If Debugger.IsAttached Then

                        Dim DmpFil As String = "D:\Temp\Index.txt"
                        File.Delete(DmpFil)
                        Using SW As New StreamWriter(DmpFil, False, System.Text.Encoding.Default)
                            For Each kvp As KeyValuePair(Of Integer, GenInteger.IntegerPair) In IdxDic
                                SW.WriteLine("[" & kvp.Key.ToString("0000") & "]: " & kvp.Value.Item1.ToString("0000") & "-" & kvp.Value.Item2.ToString("0000"))
                            Next
                            SW.Close()
                        End Using
                    End If

                    ObjStartTime = DateAndTime.Now
                    Dim CenLst As New List(Of List(Of Point3d))

                    EchoString(ActEdt, "DS> Extracting Objects ... ", False)
                    GenSystem.DoEvents()

                    For Each kvp As KeyValuePair(Of Integer, GenInteger.IntegerPair) In IdxDic
                        ' For each feature, these track the largest vertex index, the number of
                        ' values per vertex (never below 2), and the largest part and sub-part
                        ' indices seen in the coordinate paths.
                        Dim NewVrt As Integer = 0
                        Dim VrtDim As Integer = 2
                        Dim NewRow As Integer = 0
                        Dim NewCol As Integer = 0
                        Dim MapTyp As String = ""
                        Dim VrtLst As New List(Of Point3d)
                        Dim GeoLst As New List(Of Double)
                        Dim PrpLst As New List(Of GenStrings.StringPair)
                        Dim IdxLst As New List(Of GenInteger.IntegerPair)
                        ' Both ends of the index entry are inclusive.
                        For idx As Integer = kvp.Value.Item1 To kvp.Value.Item2
                            Dim tmpPar As GenStrings.StringPair = TitLst(idx)
                            Dim tmpTit As String = tmpPar.Item1
                            If tmpTit.ToUpper.StartsWith("BBOX") Then Continue For
                            ' Bounding-box entries were skipped just above; the remaining path is
                            ' cut at its first dot, which drops the feature prefix.
                            tmpTit = tmpPar.Item1.Substring(tmpTit.IndexOf("."))
                            If tmpTit.ToUpper.Contains(".GEOMETRY.COORDINATES") Then
                                ' The last brackets are expected to hold comma-separated indices,
                                ' their count set by nesting depth: [d] for a point, [v, d] for a
                                ' line string, [r, v, d] for a polygon ring and [p, r, v, d] for a
                                ' multipolygon. The last index picks X, Y or Z, so a value at [4,
                                ' 2] raises VrtDim to 3.
                                Dim MrkSta As Integer = tmpTit.LastIndexOf("[")
                                Dim MrkEnd As Integer = tmpTit.LastIndexOf("]")
                                Dim MrkStr = tmpTit.Substring(MrkSta + 1, MrkEnd - MrkSta - 1)
                                Dim MrkLst As New List(Of String)(MrkStr.Split(","))
                                Select Case MrkLst.Count
                                    Case 1
                                        NewVrt = Math.Max(NewVrt, GenStrings.ToInteger(MrkLst(0)))
                                        VrtDim = Math.Max(VrtDim, GenStrings.ToInteger(MrkLst(0)) + 1)
                                    Case 2
                                        NewVrt = Math.Max(NewVrt, GenStrings.ToInteger(MrkLst(0)))
                                        VrtDim = Math.Max(VrtDim, GenStrings.ToInteger(MrkLst(1)) + 1)
                                    Case 3
                                        NewRow = Math.Max(NewRow, GenStrings.ToInteger(MrkLst(0)))
                                        NewVrt = Math.Max(NewVrt, GenStrings.ToInteger(MrkLst(1)))
                                        VrtDim = Math.Max(VrtDim, GenStrings.ToInteger(MrkLst(2)) + 1)
                                    Case 4
                                        NewRow = Math.Max(NewRow, GenStrings.ToInteger(MrkLst(0)))
                                        NewCol = Math.Max(NewCol, GenStrings.ToInteger(MrkLst(1)))
                                        NewVrt = Math.Max(NewVrt, GenStrings.ToInteger(MrkLst(2)))
                                        VrtDim = Math.Max(VrtDim, GenStrings.ToInteger(MrkLst(3)) + 1)

                                End Select
                                ' Each coordinate scalar is appended in order, with its part and
                                ' sub-part indices recorded alongside it. IdxLst and GeoLst
                                ' therefore always grow together, one entry per scalar.
                                GeoLst.Add(ToDouble(tmpPar.Item2))
                                IdxLst.Add(New GenInteger.IntegerPair(NewRow, NewCol))

                            ElseIf tmpTit.ToUpper.Contains(".GEOMETRY.TYPE") Then
                                MapTyp = tmpPar.Item2
                            ElseIf tmpTit.ToUpper.Contains(".PROPERTIES.") Then
                                PrpLst.Add(tmpPar)
                            ElseIf tmpTit.ToUpper.EndsWith(".ID") Then
                                PrpLst.Add(tmpPar)
                            End If

                        Next
                        ' The flat value list is handed to Array2PntList with a flag that is True
                        ' only when VrtDim is 3.
                        Dim PntLst As List(Of Point3d) = SupExtPoint3d.Array2PntList(GeoLst.ToArray, VrtDim = 3, 0)

                        ' Point and MultiPoint types both end in POINT. Each point becomes a
                        ' DBPoint whose colour comes from the STROKE property through GetColor and
                        ' whose attributes are the feature's properties.
                        If MapTyp.ToUpper.EndsWith("POINT") Then

                            XmlDic.Clear()
                            For Each KvpPar As GenStrings.StringPair In PrpLst
                                ' Keys keep only the text after the last dot, so
                                ' "features[2].properties.name" is stored as name.
                                SupGenDictionary.CheckAdd(XmlDic, GenStrings.SplitLast(KvpPar.Item1, "."), KvpPar.Item2)
                            Next
                            For Each Pnt As Point3d In PntLst
                                Dim DBPnt As New DBPoint(Pnt)
                                DBPnt.SetDatabaseDefaults()
                                DBPnt.LayerId = _CurLay
                                DBPnt.ColorIndex = GetColor(XmlDic, "STROKE")
                                SupExtEntity.SetExtended(DBPnt, XmlDic, "DSMW_XDATA")
                                _EntLst.Add(DBPnt)
                            Next

                        ElseIf EnvLst.Contains(MapTyp.ToUpper) Then

                            ' Line strings and polygons, single or multi, arrive here; the
                            ' dictionary is emptied before this feature's properties are added.
                            XmlDic.Clear()
                            Dim MapVrt As New List(Of List(Of Point3d))
                            ' When any part index is non-zero, the points are cut into separate
                            ' lists, one per part. Otherwise the feature is a single ring or line,
                            ' and all its points form one list.
                            If Not GenInteger.AllEquals(IdxLst, 0) Then
                                Dim CurStr = 0
                                Dim VrtCnt As Integer = 0
                                GenInteger.AddValues(IdxLst, VrtDim, -1, -1)
                                ' The scan looks at one entry per vertex (step VrtDim). When an
                                ' entry's part indices differ from those at CurStr, the (i −
                                ' CurStr) / VrtDim vertices since CurStr become one part, taken
                                ' from PntLst in order. For example, with VrtDim 2 and a ring
                                ' occupying entries 0 to 9, the change at i = 10 yields five
                                ' points and moves CurStr to 10.
                                For i As Integer = 0 To IdxLst.Count - 1 Step VrtDim
                                    If Not IdxLst(i).Equals(IdxLst(CurStr)) Then
                                        Dim SngVrt As New List(Of Point3d)
                                        For j As Integer = 0 To ((i - CurStr) \ VrtDim) - 1
                                            SngVrt.Add(PntLst(VrtCnt + j))
                                        Next
                                        VrtCnt += SngVrt.Count
                                        MapVrt.Add(SngVrt)
                                        CurStr = i
                                    End If
                                Next
                            Else
                                SupExtPoint3d.SetClosed(PntLst, False, 0.00000001)
                                MapVrt.Add(PntLst)
                            End If

                            For Each KvpPar As GenStrings.StringPair In PrpLst
                                SupGenDictionary.CheckAdd(XmlDic, GenStrings.SplitLast(KvpPar.Item1, "."), KvpPar.Item2)
                            Next

                            ' Polygon and MultiPolygon both end in POLYGON and produce closed
                            ' output.
                            Dim IsPly As Boolean = MapTyp.ToUpper.EndsWith("POLYGON")

                            ' With the MPolygon option on, a polygon with several rings becomes
                            ' one MPolygon with one loop per ring. Otherwise each part becomes its
                            ' own polyline, closed when the type is a polygon, and all parts share
                            ' the feature's attributes and colour.
                            If MakMpo And IsPly And MapVrt.Count > 1 Then

                                Dim MapMpo As New MPolygon
                                MapMpo.SetDatabaseDefaults()
                                For Each LopVrt As List(Of Point3d) In MapVrt
                                    SupExtPoint3d.SetClosed(LopVrt, False, 0.00000001)
                                    Dim MpgLop As New List(Of BulgeVertex)
                                    For Each Pnt As Point3d In LopVrt
                                        MpgLop.Add(New BulgeVertex(Pnt.To2D, 0))
                                    Next
                                    ' Each loop is built from straight segments (bulge 0).
                                    SumExtMPolygon.AddLoop(MapMpo, MpgLop, False, 0)
                                Next
                                MapMpo.LayerId = _CurLay
                                MapMpo.ColorIndex = GetColor(XmlDic, "STROKE")
                                SupExtEntity.SetExtended(MapMpo, XmlDic, "DSMW_XDATA")
                                _EntLst.Add(MapMpo)

                            Else

                                For Each Vrt As List(Of Point3d) In MapVrt
                                    Dim TmpObj As Entity = SupExtPoint3d.ToPolyline(Vrt)
                                    TmpObj.LayerId = _CurLay
                                    TmpObj.ColorIndex = GetColor(XmlDic, "STROKE")
                                    SupExtEntity.SetClosed(TmpObj, IsPly)
                                    SupExtEntity.SetExtended(TmpObj, XmlDic, "DSMW_XDATA")
                                    _EntLst.Add(TmpObj)
                                Next

                            End If

                        End If

                    Next

                    EchoString(ActEdt(), "DS> Extracting Objects ... " & (DateAndTime.Now.Subtract(ObjStartTime).TotalSeconds.ToString("0.0000 Seconds")), True)
                    GenSystem.DoEvents()

                    _ValMap = True

                Else

                    EchoString(ActEdt, "Drawing System Not Set, File Not Created !!!", True)
                    _ValMap = False

                End If

            Case ".GML"

                Dim doc As XmlDocument = New XmlDocument()
                ' The file is read as UTF-8 explicitly.
                Using objReader As New StreamReader(FilNam, System.Text.Encoding.GetEncoding("UTF-8"))
                    doc.Load(objReader)
                End Using
                doc.Normalize()
                Dim root As XmlElement = doc.DocumentElement
                Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                ' The prefix is bound to the root element's namespace, but the lookups below go by
                ' qualified tag name. Elements must therefore be written with the literal gml:
                ' prefix to be found.
                nsMgr.AddNamespace("gml", doc.DocumentElement.NamespaceURI)

                ' Polygons, line strings and points each get a layer named after the file; for
                ' example, roads.gml gives roads_Polygons, roads_LineStrings and roads_Points.
                Dim PolLay As ObjectId = LayerAdd(ActDbs, BasNam & "_Polygons", -1)
                Dim LinLay As ObjectId = LayerAdd(ActDbs, BasNam & "_LineStrings", -1)
                Dim PntLay As ObjectId = LayerAdd(ActDbs, BasNam & "_Points", -1)

                ' Both fields are prepared before BuildXmlList is called below, which fills
                ' _XmlDic from a feature's nodes.
                _XmlDic = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                _XmlExc = New List(Of String)({"xmlns:gml", "xmlns:xsi"})

                ' Ring containers are matched in lower case under both naming styles, so exterior,
                ' interior, outerBoundaryIs and innerBoundaryIs are all accepted.
                Dim PryStr As New List(Of String)({"gml:exterior", "gml:interior", "gml:outerboundaryis", "gml:innerboundaryis"})

                Dim PolNde As XmlNodeList = doc.GetElementsByTagName("gml:Polygon")
                For Each RooNod As XmlNode In PolNde
                    For Each ChlNod As XmlNode In RooNod
                        If PryStr.Contains(ChlNod.Name.ToLower) Then
                            For Each PolNod As XmlNode In ChlNod
                                If PolNod.Name = "gml:LinearRing" Then

                                    ' Each LinearRing, outer or inner, becomes its own closed 2D
                                    ' polyline on the polygon layer, at the Z of its first point.
                                    ' Rings with fewer than two points are skipped.
                                    Dim PntLst As List(Of Point3d) = SupExtXmlFile.Coordinates(PolNod)
                                    If PntLst.Count > 1 Then

                                        PntLst = SupExtPoint3d.ClosedX(PntLst, False, 0.00000001)

                                        Dim MapPly As New Polyline(PntLst.Count)
                                        MapPly.SetDatabaseDefaults()
                                        For i As Integer = 0 To PntLst.Count - 1
                                            MapPly.AddVertexAt(i, PntLst(i).To2D, 0, 0, 0)
                                        Next
                                        MapPly.Elevation = PntLst(0).Z
                                        MapPly.LayerId = PolLay
                                        MapPly.ColorIndex = 256
                                        MapPly.Closed = True
                                        If _ExtDat Then
                                            _XmlDic.Clear()
                                            ' Attributes are gathered from two levels above the
                                            ' geometry element and attached only when _ExtDat is
                                            ' set.
                                            BuildXmlList(RooNod.ParentNode.ParentNode)
                                            SupExtEntity.SetExtended(MapPly, _XmlDic, "DSMW_XDATA")
                                        End If
                                        _EntLst.Add(MapPly)

                                    End If

                                End If
                            Next
                        End If
                    Next
                Next

                Dim LinNde As XmlNodeList = doc.GetElementsByTagName("gml:LineString")
                ' The inner loop stops after its first pass. Each LineString is therefore
                ' converted once, from its own coordinates, and only if it has at least one child
                ' node.
                For Each RooNod As XmlNode In LinNde
                    For Each ChlNod As XmlNode In RooNod
                        Dim PntLst As List(Of Point3d) = SupExtXmlFile.Coordinates(RooNod)
                        If PntLst.Count > 1 Then

                            Dim MapPly As New Polyline(PntLst.Count)
                            MapPly.SetDatabaseDefaults()
                            For i As Integer = 0 To PntLst.Count - 1
                                MapPly.AddVertexAt(i, PntLst(i).To2D, 0, 0, 0)
                            Next
                            MapPly.Elevation = PntLst(0).Z
                            MapPly.LayerId = LinLay
                            MapPly.ColorIndex = 256

                            If _ExtDat Then
                                _XmlDic.Clear()
                                ' Line string attributes are gathered from two levels up, the same
                                ' way as for polygons.
                                BuildXmlList(RooNod.ParentNode.ParentNode)
                                SupExtEntity.SetExtended(MapPly, _XmlDic, "DSMW_XDATA")
                            End If

                            _EntLst.Add(MapPly)

                        End If
                        Exit For
                    Next
                Next

                Dim PntNde As XmlNodeList = doc.GetElementsByTagName("gml:Point")
                For Each RooNod As XmlNode In PntNde

                    Dim PntLst As List(Of Point3d) = SupExtXmlFile.Coordinates(RooNod)

                    ' A Point must yield at least one coordinate; only the first is used.
                    Dim MapPnt As New DBPoint(PntLst(0))
                    MapPnt.SetDatabaseDefaults()
                    MapPnt.LayerId = PntLay
                    MapPnt.ColorIndex = 256

                    If _ExtDat Then
                        _XmlDic.Clear()
                        BuildXmlList(RooNod.ParentNode.ParentNode)
                        SupExtEntity.SetExtended(MapPnt, _XmlDic, "DSMW_XDATA")
                    End If

                    _EntLst.Add(MapPnt)

                Next

                _ValMap = True

            Case ".GPKG"

                ' Three helper files are unpacked from SupportExec.bin into the temp folder. The
                ' converter is run against the GeoPackage, and the helpers are deleted as soon as
                ' it exits.
                Dim SQLite2Xml As String = String.Concat(Path.GetTempPath(), "SQL2XML.exe")
                Dim SQLLib As String = String.Concat(Path.GetTempPath(), "Community.CsharpSqlite.dll")
                Dim SQLClnt As String = String.Concat(Path.GetTempPath(), "Community.CsharpSqlite.SQLiteClient.dll")
                Dim SupBin As String = String.Concat(My.Application.Info.DirectoryPath, "\SupportExec.bin")
                ' A unique base name is taken from GetTempFileName with ".tmp" removed. The
                ' converter is given this name, and its results are expected at the base name plus
                ' .xsd and .xml.
                Dim SupFil As String = System.IO.Path.GetTempFileName.Replace(".tmp", "")

                GenCompression.DecompressFile(SupBin, Path.GetFileName(SQLite2Xml), Path.GetTempPath)
                GenCompression.DecompressFile(SupBin, Path.GetFileName(SQLLib), Path.GetTempPath)
                GenCompression.DecompressFile(SupBin, Path.GetFileName(SQLClnt), Path.GetTempPath)

                Using SqlPro As New Diagnostics.Process
                    With SqlPro
                        .StartInfo.UseShellExecute = False
                        .StartInfo.RedirectStandardOutput = True
                        .StartInfo.CreateNoWindow = True
                        .StartInfo.Arguments = "/R " & InQuotes(FilNam, Chr(34)) & " " & InQuotes(SupFil, Chr(34))
                        .StartInfo.FileName = SQLite2Xml
                        .Start()
                        ' The call blocks until the converter exits; success is judged only by
                        ' whether both output files exist afterwards.
                        .WaitForExit()
                    End With
                End Using

                File.Delete(SQLite2Xml)
                File.Delete(SQLLib)
                File.Delete(SQLClnt)

                Dim SchFil As String = SupFil & ".xsd"
                Dim ExpFil As String = SupFil & ".xml"

                If File.Exists(SchFil) AndAlso File.Exists(ExpFil) Then

                    Dim TrgCod As String = Project.DwgCodeGet
                    Dim ds As DataSet = New DataSet()
                    ' The schema is loaded before the data, so each column gets its declared type.
                    ds.ReadXmlSchema(SchFil)
                    ds.ReadXml(ExpFil)

                    ' gpkg_contents lists the tables of the package. Only rows with data type
                    ' FEATURES are read, each through its entry in gpkg_geometry_columns.
                    If ds.Tables.Contains("gpkg_contents") Then

                        ' Ensures the unsupported byte-order message is echoed at most once per
                        ' file.
                        Dim PrjAld As Boolean = False

                        With ds.Tables("gpkg_contents")
                            For j As Integer = 0 To .Rows.Count - 1
                                With .Rows(j)
                                    Dim tab_nam As String = .Item("table_name")
                                    Dim typ_nam As String = .Item("data_type")
                                    Dim dat_srs As Integer = .Item("srs_id")
                                    If typ_nam.ToUpper = "FEATURES" Then
                                        ' The table's srs_id is mapped to a coordinate-system
                                        ' alias. Points are transformed into the drawing's system
                                        ' only when both the alias and the drawing code are valid.
                                        Dim CrdSys As String = Project.FindAliasFromEpsg(dat_srs)
                                        ' Single quotes in the table name are doubled for the
                                        ' filter expression, so o'brien is matched as 'o''brien'.
                                        ' A table is read only when exactly one geometry-column
                                        ' row matches.
                                        Dim GemLst() As DataRow = ds.Tables("gpkg_geometry_columns").Select("table_name = '" & tab_nam.Replace("'", "''") & "'")
                                        If GemLst.Length = 1 Then
                                            Dim geo_col As String = GemLst(0).Item("column_name")
                                            Dim geo_typ As String = GemLst(0).Item("geometry_type_name")
                                            Dim tab_tbl As DataTable = ds.Tables(tab_nam)
                                            ' Each feature table gets its own layer, named after
                                            ' the data set and the table.
                                            Dim MapLay As ObjectId = LayerAdd(ActDbs, ds.DataSetName & "_" & tab_tbl.TableName, -1)
                                            For row_idx As Integer = 0 To tab_tbl.Rows.Count - 1
                                                If row_idx < tab_tbl.Rows.Count Then

                                                    Dim SrcRow As DataRow = tab_tbl.Rows(row_idx)
                                                    If Not IsDBNull(SrcRow(geo_col)) Then

                                                        ' The geometry column holds a binary blob: a header,
                                                        ' an optional envelope, and then the geometry
                                                        ' itself.
                                                        Dim GemDat As Byte() = SrcRow(geo_col)

                                                        ' Blobs whose first two bytes do not match the pair
                                                        ' tested here are skipped without a message.
                                                        If GemDat(0) = 71 And GemDat(1) = 80 Then

                                                            ' The header is read as follows: byte 2 is the
                                                            ' version, byte 3 the flags, and bytes 4 to 7 the
                                                            ' source SRS id, so reading continues at offset 8.
                                                            Dim pos As Integer = 2
                                                            Dim VerGpk As Byte = GemDat(pos)
                                                            pos += 1
                                                            Dim GpbFlg As Byte = GemDat(pos)
                                                            pos += 1
                                                            Dim SrcSrs As Integer = BitConverter.ToInt32(GemDat, pos)
                                                            pos += 4

                                                            ' BitArray lists the flag byte's bits from the least
                                                            ' significant one, so GpbLst(i) is bit i.
                                                            Dim bits1 As New BitArray(New Byte() {GpbFlg})
                                                            Dim GpbLst As New List(Of Byte)
                                                            For i As Byte = 0 To 7
                                                                GpbLst.Add(IIf(bits1(i) = False, 0, 1))
                                                            Next
                                                            Dim VerIs0 As Byte = IIf(GpbLst(0) = 1, 1, 0)

                                                            ' The envelope is skipped by size: bit 3 set means
                                                            ' 64 bytes; otherwise bit 2 set means 48 bytes. When
                                                            ' only bit 1 is set, the 32-byte envelope is read as
                                                            ' four doubles. For flags 3 (bits 0 and 1), pos
                                                            ' moves from 8 to 40; for flags 9 (bits 0 and 3), it
                                                            ' jumps to 72.
                                                            If GpbLst(3) = 1 Then
                                                                pos += 64
                                                            ElseIf GpbLst(2) = 1 Then
                                                                pos += 48
                                                            End If
                                                            If GpbLst(1) = 1 AndAlso GpbLst(2) = 0 AndAlso GpbLst(3) = 0 Then

                                                                Dim MinX As Double = BitConverter.ToDouble(GemDat, pos) : pos += 8
                                                                Dim MaxX As Double = BitConverter.ToDouble(GemDat, pos) : pos += 8
                                                                Dim MinY As Double = BitConverter.ToDouble(GemDat, pos) : pos += 8
                                                                Dim MaxY As Double = BitConverter.ToDouble(GemDat, pos) : pos += 8

                                                            End If

                                                            ' The first byte after the envelope gives the
                                                            ' geometry's byte order, and the next four bytes its
                                                            ' type. Only the value 1 is decoded; any other value
                                                            ' echoes the unsupported message once and skips the
                                                            ' row.
                                                            Dim WkbBin As Byte = GemDat(pos) : pos += 1
                                                            Dim WkbTxp As Integer = BitConverter.ToInt32(GemDat, pos) : pos += 4

                                                            If WkbBin = 1 Then

                                                                ' WkbPointList returns one vertex list per part,
                                                                ' starting its read at pos.
                                                                Dim PntLst As List(Of List(Of Point3d)) = WkbPointList(WkbTxp, GemDat, pos)
                                                                If PntLst.Count > 0 Then

                                                                    Dim DatLst As New Dictionary(Of String, String)

                                                                    If _ExtDat Then
                                                                        ' With _ExtDat set, each column except the geometry
                                                                        ' column is stored as text under its column name;
                                                                        ' every part of the row gets the same values.
                                                                        For Each col As DataColumn In tab_tbl.Columns
                                                                            If Not col.ColumnName.Equals(geo_col) Then
                                                                                Dim tmp_key As String = col.ColumnName
                                                                                Dim tmp_val As String = SrcRow(col).ToString
                                                                                DatLst.Add(tmp_key, tmp_val)
                                                                            End If
                                                                        Next
                                                                    End If
                                                                    For Each PolVrt As List(Of Point3d) In PntLst
                                                                        If GenStrings.IsValid(TrgCod) And GenStrings.IsValid(CrdSys) Then
                                                                            PolVrt = Project.TransformPoints(CrdSys, TrgCod, PolVrt)
                                                                        End If
                                                                        ' A part with one vertex becomes a point; longer
                                                                        ' parts become 2D polylines at elevation 0.
                                                                        If PolVrt.Count = 1 Then
                                                                            Dim DbsPnt As New DBPoint
                                                                            DbsPnt.SetDatabaseDefaults()
                                                                            DbsPnt.Position = PolVrt(0)
                                                                            DbsPnt.LayerId = MapLay
                                                                            DbsPnt.ColorIndex = 256
                                                                            If _ExtDat Then SupExtEntity.SetExtended(DbsPnt, DatLst, "DSMW_XDATA")
                                                                            _EntLst.Add(DbsPnt)
                                                                        Else
                                                                            Dim Closed As Boolean = False

                                                                            ' A part whose last vertex equals its first loses
                                                                            ' the repeat and is marked closed, so a five-vertex
                                                                            ' ring becomes a closed four-vertex polyline.
                                                                            If PolVrt.Last.Equals(PolVrt.First) Then
                                                                                PolVrt.RemoveAt(PolVrt.Count - 1)
                                                                                Closed = True
                                                                            End If

                                                                            Dim TmpPly As New Polyline(PolVrt.Count)
                                                                            TmpPly.SetDatabaseDefaults()
                                                                            For i As Integer = 0 To PolVrt.Count - 1
                                                                                TmpPly.AddVertexAt(i, PolVrt(i).To2D, 0, 0, 0)
                                                                            Next
                                                                            TmpPly.Elevation = 0
                                                                            TmpPly.LayerId = MapLay
                                                                            TmpPly.ColorIndex = 256
                                                                            TmpPly.Closed = Closed
                                                                            If _ExtDat Then SupExtEntity.SetExtended(TmpPly, DatLst, "DSMW_XDATA")
                                                                            _EntLst.Add(TmpPly)

                                                                        End If

                                                                    Next

                                                                End If

                                                            Else
                                                                If Not PrjAld Then
                                                                    EchoString(ActEdt, "DS> Big Endian Format Currently Not Supported !!!", True)
                                                                    PrjAld = True
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End With
                            Next
                        End With

                    End If

                    ' The converter output is left on disk while debugging so it can be inspected.
                    If Not Debugger.IsAttached Then
                        File.Delete(SchFil)
                        File.Delete(ExpFil)
                    End If

                    ' Success here means that _EntLst holds at least one entity.
                    _ValMap = _EntLst.Count > 0

                Else
                    ' Without both output files, nothing is read and _ValMap is not changed here.
                    EchoString(ActEdt, "DS> Get Tables Failed ... Open In Another Application?", True)
                End If

            Case ".GPX"

                Dim doc As XmlDocument = New XmlDocument()
                doc.Load(FilNam)
                doc.Normalize()
                Dim root As XmlElement = doc.DocumentElement
                Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                ' GPX elements normally sit in a default namespace, so a prefix is bound to it for
                ' the XPath queries below.
                nsMgr.AddNamespace("gpx", doc.DocumentElement.NamespaceURI)

                ' Each route becomes one 2D polyline through its route points, with X = longitude
                ' and Y = latitude, at the elevation of the first point.
                Dim TrkNod As XmlNodeList = root.SelectNodes(".//gpx:rte", nsMgr)
                For Each RooNod As XmlNode In TrkNod

                    Dim PntLst As New List(Of Point3d)
                    Dim seqNodes As XmlNodeList = RooNod.SelectNodes(".//gpx:rtept", nsMgr)

                    For Each ChlNod As XmlNode In seqNodes
                        ' Val reads a dot as the decimal separator whatever the system culture,
                        ' and gives 0 for text it cannot read.
                        Dim Lat As Double = Val(ChlNod.Attributes.GetNamedItem("lat").Value)
                        Dim Lon As Double = Val(ChlNod.Attributes.GetNamedItem("lon").Value)
                        Dim Ele As Double = 0
                        If ChlNod.ChildNodes.Count > 0 Then
                            For Each nodeEle As XmlNode In ChlNod.ChildNodes
                                ' Here the elevation child is matched by full name; the track and
                                ' waypoint loops match it by local name, so a prefixed ele element
                                ' is honoured only there.
                                If nodeEle.Name = "ele" Then
                                    Ele = Val(nodeEle.InnerText)
                                End If
                            Next
                        End If
                        PntLst.Add(New Point3d(Lon, Lat, Ele))
                    Next

                    If PntLst.Count > 1 Then

                        Dim MapPly As New Polyline(PntLst.Count)
                        MapPly.SetDatabaseDefaults()
                        For i As Integer = 0 To PntLst.Count - 1
                            Dim Pnt3d As Point3d = PntLst(i)
                            MapPly.AddVertexAt(i, New Point2d(Pnt3d.X, Pnt3d.Y), 0, 0, 0)
                        Next
                        MapPly.Elevation = PntLst(0).Z
                        MapPly.LayerId = _CurLay
                        MapPly.ColorIndex = 256

                        ' Each direct child of the route, route points included, whose text is
                        ' shorter than 256 characters becomes an attribute. A name already seen is
                        ' skipped, so only the first route point's text is kept under that name.
                        Dim dsNodes As XmlNodeList = RooNod.ChildNodes
                        If dsNodes.Count > 0 Then
                            Dim DatLst As New Dictionary(Of String, String)
                            For Each ChlNod As XmlNode In dsNodes
                                If ChlNod.InnerText.Length < 256 AndAlso Not DatLst.ContainsKey(ChlNod.Name) Then
                                    DatLst.Add(ChlNod.Name, ChlNod.InnerText)
                                End If
                            Next
                            SupExtEntity.SetExtended(MapPly, DatLst, "DSMW_XDATA")
                        End If

                        _EntLst.Add(MapPly)
                        PntLst.Clear()
                    End If
                Next

                ' Each track segment becomes its own entity. Points are taken from every child of
                ' the segment, so each child must carry lat and lon attributes.
                Dim Trk3D As XmlNodeList = root.SelectNodes(".//gpx:trk", nsMgr)
                For Each RooNod As XmlNode In Trk3D

                    For Each ChlNod As XmlNode In RooNod.SelectNodes(".//gpx:trkseg", nsMgr)

                        Dim PntLst As New List(Of Point3d)
                        For Each PntNod As XmlNode In ChlNod
                            Dim Lat As Double = Val(PntNod.Attributes.GetNamedItem("lat").Value)
                            Dim Lon As Double = Val(PntNod.Attributes.GetNamedItem("lon").Value)
                            Dim Ele As Double = 0
                            For Each chPnt As XmlNode In PntNod.ChildNodes
                                Select Case chPnt.LocalName.ToUpper
                                    Case "ELE"
                                        Ele = Val(chPnt.InnerText)
                                End Select
                            Next
                            PntLst.Add(New Point3d(Lon, Lat, Ele))
                        Next

                        If PntLst.Count > 1 Then

                            ' A level segment becomes a 2D polyline without attributes. A segment
                            ' with varying elevation becomes a 3D polyline that carries the
                            ' track's child elements as attributes.
                            If PntLst.IsFlat(-1) = True Then

                                Dim MapPly As New Polyline(PntLst.Count)
                                MapPly.SetDatabaseDefaults()
                                For i As Integer = 0 To PntLst.Count - 1
                                    Dim Pnt3d As Point3d = PntLst(i)
                                    MapPly.AddVertexAt(i, New Point2d(Pnt3d.X, Pnt3d.Y), 0, 0, 0)
                                Next
                                MapPly.Elevation = PntLst(0).Z
                                MapPly.LayerId = _CurLay
                                MapPly.ColorIndex = 256
                                _EntLst.Add(MapPly)

                            Else

                                Dim MapPly3D As Polyline3d = New Polyline3d(0, PntLst.ToCollection, False)
                                MapPly3D.SetDatabaseDefaults()
                                MapPly3D.LayerId = _CurLay
                                MapPly3D.ColorIndex = 256

                                Dim dsNodes As XmlNodeList = RooNod.ChildNodes
                                If dsNodes.Count > 0 Then
                                    Dim DatLst As New Dictionary(Of String, String)
                                    For Each DsNod As XmlNode In dsNodes
                                        If DsNod.InnerText.Length < 256 Then
                                            DatLst.Add(DsNod.Name, DsNod.InnerText)
                                        End If
                                    Next
                                    SupExtEntity.SetExtended(MapPly3D, DatLst, "DSMW_XDATA")
                                End If

                                _EntLst.Add(MapPly3D)
                                _ValMap = True

                            End If
                            PntLst.Clear()

                        End If

                    Next

                Next

                ' Each waypoint becomes a point. Its attributes start with FILE set to the file's
                ' base name, followed by each child except the elevation whose text is under 256
                ' characters.
                Dim WptLst As XmlNodeList = root.SelectNodes(".//gpx:wpt", nsMgr)
                For Each RooNod As XmlNode In WptLst

                    Dim Lat As Double = Val(RooNod.Attributes.GetNamedItem("lat").Value)
                    Dim Lon As Double = Val(RooNod.Attributes.GetNamedItem("lon").Value)
                    Dim Ele As Double = 0

                    For Each PntNod As XmlNode In RooNod.ChildNodes
                        Select Case PntNod.LocalName.ToUpper
                            Case "ELE"
                                Ele = Val(PntNod.InnerText)
                        End Select
                    Next
                    Dim Pnt3d As New Point3d(Lon, Lat, Ele)

                    Dim MapPnt As New DBPoint(Pnt3d)
                    MapPnt.SetDatabaseDefaults()
                    MapPnt.LayerId = _CurLay
                    MapPnt.ColorIndex = 256

                    Dim dsNodes As XmlNodeList = RooNod.ChildNodes
                    If dsNodes.Count > 0 Then
                        Dim DatLst As New Dictionary(Of String, String)
                        DatLst.Add("FILE", BasNam)
                        For Each ChlNod As XmlNode In dsNodes
                            If Not ChlNod.LocalName.ToUpper.Equals("ELE") Then
                                If ChlNod.InnerText.Length < 256 Then
                                    DatLst.Add(ChlNod.Name, ChlNod.InnerText)
                                End If
                            End If
                        Next
                        SupExtEntity.SetExtended(MapPnt, DatLst, "DSMW_XDATA")
                    End If

                    _EntLst.Add(MapPnt)

                Next

                _ValMap = True

            Case ".GZ"

                Dim TmpFil As String = ""

                If Path.GetExtension(FilNam).ToUpper = ".GZ" Then

                    EchoString(ActEdt, "DS> [" & BasNam & "] Decompressing ... ", False)
                    ' The gzip content is copied into a new temp file in chunks. Buffer(16384)
                    ' declares an upper bound, so the array holds 16385 bytes.
                    TmpFil = Path.GetTempFileName()
                    Using OriFil As FileStream = New FileStream(FilNam, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                        Using DesFil As FileStream = File.Create(TmpFil)
                            Using DecStr As Compression.GZipStream = New Compression.GZipStream(OriFil, Compression.CompressionMode.Decompress)
                                Dim Buffer(16384) As Byte
                                Dim DatRed As Integer = DecStr.Read(Buffer, 0, Buffer.Length)
                                ' Read returns 0 only at the end of the decompressed stream.
                                While DatRed <> 0
                                    DesFil.Write(Buffer, 0, DatRed)
                                    DatRed = DecStr.Read(Buffer, 0, Buffer.Length)
                                End While
                            End Using
                        End Using
                    End Using

                Else
                    TmpFil = FilNam
                End If

                EchoString(ActEdt, "DS> [" & BasNam & "] Decompressing, Opening ... ", False)
                Dim TmpDoc As New XmlDocument
                TmpDoc.Load(TmpFil)
                TmpDoc.Normalize()
                Dim TmpRoo As XmlElement = TmpDoc.DocumentElement
                Dim TmpNsm As XmlNamespaceManager = New XmlNamespaceManager(TmpDoc.NameTable)
                TmpNsm.AddNamespace("osgb", TmpDoc.DocumentElement.NamespaceURI)
                TmpNsm.AddNamespace("gml", TmpDoc.DocumentElement.NamespaceURI)

                EchoString(ActEdt, "DS> [" & BasNam & "] Decompressing, Opening, Extracting ...", False)

                ' These are the member elements whose coordinates are turned into points and
                ' polylines; cartographic members are handled separately as text.
                Dim feaLst As New List(Of String)
                feaLst.Add("addressPointMember")
                feaLst.Add("boundaryMember")
                feaLst.Add("cartographicMember")
                feaLst.Add("networkMember")
                feaLst.Add("roadInformationMember")
                feaLst.Add("topographicMember")

                ' Only direct children of the root are examined.
                For Each Nod As XmlNode In TmpRoo

                    If Nod.LocalName = "cartographicMember" Then

                        ' The first child's local name selects the kind: symbols are passed over,
                        ' and text members become MText anchored at their bottom-left corner.
                        Dim LvlTyp = CType(Nod.FirstChild, XmlElement).LocalName
                        Select Case LvlTyp
                            Case "CartographicSymbol" '<osgb:height>6.0</osgb:height><osgb:orientation>1800</osgb:orientation><osgb:textString>1820</osgb:textString>
                            Case "CartographicText" '<osgb:textString>...</osgb:textString>
                                Dim mapTxt As New MText With {.Attachment = AttachmentPoint.BottomLeft}
                                ' Values are cut from the member's serialized XML by literal tag
                                ' text, so the gml: and osgb: prefixes must appear exactly as
                                ' written.
                                mapTxt.Location = Str2P3D(GenStrings.Extract(Nod.InnerXml, "<gml:coordinates>", "</gml:coordinates>"), "XYZ")
                                mapTxt.Height = CType(GenStrings.Extract(Nod.InnerXml, "<osgb:height>", "</osgb:height>"), Double)
                                ' The stored orientation is divided by 10, so 1800 becomes 180.
                                mapTxt.Rotation = CType(GenStrings.Extract(Nod.InnerXml, "<osgb:orientation>", "</osgb:orientation>"), Double) / 10
                                mapTxt.Contents = GenStrings.Extract(Nod.InnerXml, "<osgb:textString>", "</osgb:textString>")
                                mapTxt.Contents = GenStrings.MarkupScan(mapTxt.Contents)
                                mapTxt.LayerId = _CurLay
                                mapTxt.ColorIndex = 256
                                _EntLst.Add(mapTxt)
                        End Select

                    ElseIf feaLst.Contains(Nod.LocalName) Then

                        ' Each coordinates block in a member is examined. A block with a comma but
                        ' no spaces, such as "530000.0,180000.0", is a single point at Z 0. A
                        ' block with spaces is parsed by PntParseStr in X,Y,Z order and becomes a
                        ' 2D polyline at the first point's Z when it yields at least two points.
                        Dim PntLst As List(Of String) = GenStrings.ExtractList(Nod.InnerXml, "<gml:coordinates>", "</gml:coordinates>")
                        For Each PntStr As String In PntLst
                            PntStr = PntStr.Trim
                            If PntStr.Length > 0 Then
                                If Not PntStr.Contains(" ") Then
                                    If PntStr.Contains(",") Then
                                        Dim NewLst As New List(Of String)(PntStr.Split(","))
                                        Dim Pnt3d As New Point3d(NewLst(0), NewLst(1), 0)

                                        Dim MapPnt As New DBPoint(Pnt3d)
                                        MapPnt.SetDatabaseDefaults()
                                        MapPnt.LayerId = _CurLay
                                        MapPnt.ColorIndex = 256
                                        _EntLst.Add(MapPnt)

                                    End If
                                Else

                                    Dim Pnts As List(Of Point3d) = SupExtPoint3d.PntParseStr(PntStr, "X,Y,Z")
                                    If Pnts.Count > 1 Then

                                        Dim MapPly As New Polyline(Pnts.Count)
                                        MapPly.SetDatabaseDefaults()
                                        For i As Integer = 0 To Pnts.Count - 1
                                            Dim Pnt3d As Point3d = Pnts(i)
                                            MapPly.AddVertexAt(i, New Point2d(Pnt3d.X, Pnt3d.Y), 0, 0, 0)
                                        Next
                                        MapPly.Elevation = Pnts(0).Z

                                        MapPly.LayerId = _CurLay
                                        MapPly.ColorIndex = 256
                                        _EntLst.Add(MapPly)

                                    End If

                                End If
                            End If

                        Next

                    End If

                Next

                ' For a CityModel document, building geometry is read from each gml:posList, and
                ' one centre point per building is added afterwards.
                If TmpDoc.DocumentElement.LocalName = "CityModel" Then

                    Dim BuiLay As New Dictionary(Of String, List(Of Point3d))
                    Dim NdsInf As New Dictionary(Of String, Dictionary(Of String, String))

                    Dim BanImp1 As New List(Of String)({"BackgroundId", "EnableStereo"})

                    Dim PosLst As XmlNodeList = TmpDoc.GetElementsByTagName("gml:posList")

                    If PosLst.Count > 0 Then

                        For Each PosNod As XmlNode In PosLst
                            Dim GmlDic As New Dictionary(Of String, String)
                            Dim TmpNod As XmlNode = PosNod.ParentNode
                            ' Walks up from the coordinate list to its enclosing bldg:Building,
                            ' found by literal qualified name. The building's gml:id keys both
                            ' dictionaries below.
                            While Not TmpNod.Name = "bldg:Building"
                                TmpNod = TmpNod.ParentNode
                            End While
                            Dim BldGid = TmpNod.Attributes.GetNamedItem("gml:id").Value

                            ' Attributes are collected once per building and merged across its
                            ' coordinate lists: the first value per key is kept, and values longer
                            ' than 32 characters are left out.
                            If NdsInf.ContainsKey(BldGid) Then
                                GmlDic = NdsInf(BldGid)
                            Else
                                NdsInf.Add(BldGid, GmlDic)
                            End If

                            For Each BldChl As XmlNode In TmpNod

                                Dim BldKey As String = ""
                                Dim BldVal As String = ""

                                ' Generic string attributes are keyed by their name attribute;
                                ' other children are keyed by element name.
                                If BldChl.Name = "gen:stringAttribute" Then
                                    BldKey = BldChl.Attributes.GetNamedItem("name").Value
                                Else
                                    BldKey = BldChl.Name
                                End If

                                BldVal = BldChl.InnerText

                                If Not GmlDic.ContainsKey(BldKey) Then
                                    If BldVal.Length <= 32 Then
                                        GmlDic.Add(BldKey, BldVal)
                                    End If
                                End If

                            Next

                            NdsInf(BldGid) = GmlDic

                            Dim CrdIdx As Integer = 0
                            Dim CrdPnt As New List(Of Point3d)
                            ' The list is split on single spaces and read as X, Y, Z triples; 15
                            ' values give CrdIdx 0, 3, 6, 9 and 12, and so five points.
                            Dim PlnLst As New List(Of String)(PosNod.InnerText.Split(" "))
                            While CrdIdx < PlnLst.Count - 1
                                Dim CrdX As Double = ToDouble(PlnLst(CrdIdx + 0))
                                Dim CrdY As Double = ToDouble(PlnLst(CrdIdx + 1))
                                Dim CrdZ As Double = ToDouble(PlnLst(CrdIdx + 2))
                                CrdPnt.Add(New Point3d(CrdX, CrdY, CrdZ))
                                CrdIdx += 3
                            End While

                            ' Exactly five points give a Face built from the first four. Other
                            ' lists become a 2D polyline when level and a 3D polyline otherwise.
                            If CrdPnt.Count = 5 Then
                                Dim MapFce As New Face
                                MapFce.SetDatabaseDefaults()
                                MapFce.LayerId = _CurLay
                                MapFce.ColorIndex = 256
                                For idx As Integer = 0 To 3
                                    MapFce.SetVertexAt(idx, CrdPnt(idx))
                                Next
                                _EntLst.Add(MapFce)
                            ElseIf CrdPnt.IsFlat(-1) Then
                                Dim MapPly As New Polyline(CrdPnt.Count)
                                MapPly.SetDatabaseDefaults()
                                For idx As Integer = 0 To CrdPnt.Count - 1
                                    MapPly.AddVertexAt(idx, CrdPnt(idx).To2D, 0, 0, 0)
                                Next
                                MapPly.Elevation = CrdPnt(0).Z
                                MapPly.LayerId = _CurLay
                                MapPly.ColorIndex = 256
                                _EntLst.Add(MapPly)
                            Else
                                Dim TmpPly As Polyline3d = New Polyline3d(0, CrdPnt.ToCollection, False)
                                TmpPly.SetDatabaseDefaults()
                                TmpPly.LayerId = _CurLay
                                TmpPly.ColorIndex = 256
                                _EntLst.Add(TmpPly)
                            End If

                            ' All points of a building are pooled, so its centre can be computed
                            ' from the whole building rather than from one face.
                            If BuiLay.ContainsKey(BldGid) Then
                                BuiLay(BldGid).AddRange(CrdPnt.ToArray)
                            Else
                                BuiLay.Add(BldGid, CrdPnt)
                            End If

                        Next

                    End If

                    If NdsInf.Count > 0 Then

                        For Each kvp As KeyValuePair(Of String, Dictionary(Of String, String)) In NdsInf

                            If BuiLay.ContainsKey(kvp.Key) Then

                                ' The centre point carries the building's attributes and uses the
                                ' fixed colour index 1 instead of ByLayer, so it stands apart from
                                ' the geometry.
                                Dim CrdCen As Point3d = BuiLay(kvp.Key).Centroid(GenShared.CentroidMethod.CenterExt)
                                Dim CrdPnt As New DBPoint(CrdCen)
                                CrdPnt.SetDatabaseDefaults()
                                CrdPnt.LayerId = _CurLay
                                CrdPnt.ColorIndex = 1
                                SupExtEntity.SetExtended(CrdPnt, kvp.Value, "DSMW_XDATA")
                                _EntLst.Add(CrdPnt)

                            End If

                        Next

                    End If

                End If

                EchoString(ActEdt, "DS> [" & BasNam & "] Decompressing, Opening, Extracting, Done.", True)
                ' Only the temp copy made by decompression is deleted; the source file is kept.
                If Path.GetExtension(FilNam).ToUpper = ".GZ" Then File.Delete(TmpFil)

                _ValMap = True

            Case ".KML", ".KMZ"

                Dim KmlFil As String = FilNam
                Dim KmzDir As String = ""

                If Path.GetExtension(FilNam).ToUpper = ".KMZ" Then

                    Dim TmpLoc As String = Path.GetTempPath
                    Dim MapGid As Guid = Guid.NewGuid
                    ' A KMZ is unzipped into a new folder, named by an upper-case GUID, under the
                    ' temp path. The folder and everything in it are removed at the end of the
                    ' branch.
                    KmzDir = System.IO.Path.Combine(TmpLoc, MapGid.ToString.ToUpper)
                    Directory.CreateDirectory(KmzDir)
                    GenCompression.DecompressZip(FilNam, KmzDir)
                    ' doc.kml is preferred; otherwise the only .kml in the archive is used. When
                    ' doc.kml is absent and the archive holds zero or several .kml files, the path
                    ' stays on the absent doc.kml.
                    KmlFil = KmzDir & "\doc.kml"
                    If Not File.Exists(KmlFil) Then
                        Dim FilLst() As String = Directory.GetFiles(KmzDir, "*.kml")
                        If FilLst.Length = 1 Then KmlFil = FilLst(0)
                    End If

                End If

                Dim doc As XmlDocument = New XmlDocument()
                doc.Load(KmlFil)
                doc.Normalize()
                Dim root As XmlElement = doc.DocumentElement
                Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("kml", doc.DocumentElement.NamespaceURI)

                Dim OsnMor As String = String.Empty
                ' UniVal is passed to the node and style helpers below.
                Dim UniVal As Integer = Project.SystemDetails("").UniVal

                ' Both lists are found by unprefixed tag name anywhere below the root.
                Dim GrnOvl As XmlNodeList = root.GetElementsByTagName("GroundOverlay")

                Dim PlcLst As XmlNodeList = root.GetElementsByTagName("Placemark")

                ' VctLen keeps its default of 0, so the image axes are rebuilt from each overlay's
                ' own box.
                Dim VctLen As Double
                Dim VctXAx1 As Vector3d
                Dim VctYAx1 As Vector3d

                For Each Nod As XmlNode In GrnOvl

                    Dim IcoHrf As String = ""
                    Dim ImgDsc As String = ""
                    Dim IcoAlt As Double
                    Dim IcoNor As String = ""
                    Dim IcoSou As String = ""
                    Dim IcoEas As String = ""
                    Dim IcoWes As String = ""

                    For Each ChlNod As XmlNode In Nod.ChildNodes
                        Select Case ChlNod.LocalName.ToUpper
                            Case "ALTITUDE"
                                IcoAlt = ChlNod.InnerText
                                IcoAlt = ChlNod.InnerText
                            Case "DESCRIPTION"
                                ImgDsc = ChlNod.InnerText
                            Case "ICON"
                                IcoHrf = ChlNod.Item("href").InnerText
                            Case "LATLONBOX"
                                IcoNor = ChlNod.Item("north").InnerText
                                IcoSou = ChlNod.Item("south").InnerText
                                IcoEas = ChlNod.Item("east").InnerText
                                IcoWes = ChlNod.Item("west").InnerText
                        End Select
                    Next

                    ' Overlays without an image reference are passed over.
                    If GenStrings.IsValid(IcoHrf) Then

                        Dim AcdPth As String = ""

                        If Path.GetExtension(FilNam).ToUpper = ".KMZ" Then
                            ' In a KMZ, the image path is resolved inside the extraction folder. A
                            ' path that resolves outside it, such as ..\pic.png, is cleared. A
                            ' path inside it is copied next to the drawing, unless a file of that
                            ' name is already there, in which case the existing file is used.
                            AcdPth = Path.GetFullPath(KmzDir & "\" & IcoHrf.Replace("/", "\"))
                            Dim KmzRoo As String = Path.GetFullPath(KmzDir).TrimEnd("\"c) & "\"
                            If AcdPth.StartsWith(KmzRoo, StringComparison.OrdinalIgnoreCase) Then
                                Dim CpyFil As String = SupExtEditor.DwgPath(ActEdt) & Path.GetFileName(AcdPth)
                                If Not File.Exists(CpyFil) Then File.Copy(AcdPth, CpyFil, False)
                                IcoHrf = CpyFil
                            Else
                                IcoHrf = String.Empty
                            End If
                        Else
                            ' In a plain KML, a bare file name is looked up in the KML's own
                            ' folder; a path that includes a folder is used as given.
                            If Not GenStrings.IsValid(Path.GetDirectoryName(IcoHrf)) Then
                                IcoHrf = Path.GetDirectoryName(FilNam) & "\" & IcoHrf
                            End If
                        End If

                        If File.Exists(IcoHrf) Then

                            ' ImageLoad returns the image definition; when it returns Nothing, the
                            ' overlay is skipped.
                            Dim rstLay As RasterImageDef = SupExtDatabase.ImageLoad(SupExtDatabase.ActDbs, IcoHrf, "")
                            If rstLay IsNot Nothing Then

                                Dim RndImg As New RasterImage
                                RndImg.SetDatabaseDefaults()
                                RndImg.ImageDefId = rstLay.ObjectId
                                ' The image spans the overlay's box in degrees, starting from the
                                ' west/south corner. With west 10, east 10.5, south 50 and north
                                ' 50.2, the origin is (10, 50) and the axes are (0.5, 0, 0) and
                                ' (0, 0.2, 0).
                                Dim xVec As Double = Math.Abs(ToDouble(IcoEas) - ToDouble(IcoWes))
                                Dim yVec As Double = Math.Abs(ToDouble(IcoNor) - ToDouble(IcoSou))
                                If VctLen = 0 Then
                                    VctXAx1 = New Vector3d(xVec, 0, 0)
                                    VctYAx1 = New Vector3d(0, yVec, 0)
                                End If
                                RndImg.Orientation = New CoordinateSystem3d(New Point3d(IcoWes, IcoSou, 0), VctXAx1, VctYAx1)

                                ' The box and altitude are recorded as attributes, with TRANSFORM
                                ' set to NO.
                                If _ExtDat Then
                                    Dim XdaDic As New Dictionary(Of String, String)
                                    XdaDic.Add("ALTITUDE", IcoAlt.ToString("F4"))
                                    XdaDic.Add("DESCRIPTION", ImgDsc)
                                    XdaDic.Add("LATMIN", IcoSou)
                                    XdaDic.Add("LONMIN", IcoWes)
                                    XdaDic.Add("LATMAX", IcoNor)
                                    XdaDic.Add("LONMAX", IcoEas)
                                    XdaDic.Add("TRANSFORM", "NO")
                                    SupExtEntity.SetExtended(RndImg, XdaDic, "DSMW_XDATA")
                                End If
                                RndImg.ImageTransparency = True
                                _EntLst.Add(RndImg)

                            End If
                        Else
                            EchoString(ActEdt, "DS> Image [" & IcoHrf & "] Not Found !!!", True)
                        End If

                    End If

                Next

                ' Styles are indexed by their id in upper case, so a placemark's style URL matches
                ' without regard to case; a Style without attributes is not indexed.
                Dim StyLst As New Dictionary(Of String, XmlNode)
                Dim StyRoo As XmlNodeList = root.GetElementsByTagName("Style")
                For Each Nod As XmlNode In StyRoo
                    If Nod.Attributes.Count > 0 Then StyLst.Add(Nod.Attributes("id").Value.ToUpper, Nod)
                Next

                For Each Nod As XmlNode In PlcLst

                    ' A placemark's children are processed in document order, so a styleUrl
                    ' applies only to Polygon and LineString children that come after it.
                    Dim StyUrl As String = ""

                    Dim TmpNod As XmlNode = Nod.ParentNode

                    Dim PlcDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    Dim cEntity As Entity = Nothing

                    For Each ChlNod As XmlNode In Nod.ChildNodes
                        Select Case ChlNod.LocalName.ToUpper
                            Case "DESCRIPTION"
                                Dim KmlDsc As String = ChlNod.InnerText
                                ' An HTML table in the description is split by KmlTable into
                                ' key|value items; colons are removed from keys, and the first
                                ' value per key is kept.
                                If KmlDsc.ToLower.Contains("</table>") Then
                                    Dim DscLst As List(Of String) = KmlTable(KmlDsc)
                                    For Each DscItm As String In DscLst
                                        Dim tmpLst As New List(Of String)(DscItm.Split("|"))
                                        If tmpLst.Count = 2 Then
                                            Dim tmpKey As String = tmpLst(0).Replace(":", "")
                                            Dim tmpVal As String = tmpLst(1)
                                            If Not PlcDic.ContainsKey(tmpKey) Then
                                                PlcDic.Add(tmpKey, tmpVal)
                                            End If
                                            If tmpKey.ToUpper = "ELEVATION" Then
                                                Dim tmpElv As Double = ToDouble(tmpVal)
                                            End If
                                        End If
                                    Next
                                End If

                            ' With _ExtDat set, each Data element adds its first attribute as the
                            ' key and its first child's text as the value, and a later duplicate
                            ' overwrites it. For SchemaData, the attributes of each child are
                            ' stored under the attribute name plus X. Each SimpleData therefore
                            ' overwrites nameX, and only the last one's name remains.
                            Case "EXTENDEDDATA"
                                If _ExtDat Then
                                    For Each PlcChl As XmlNode In ChlNod.ChildNodes

                                        If PlcChl.Name.ToUpper = "DATA" Then

                                            Dim PlcKey As String = PlcChl.Attributes(0).Value
                                            Dim PlcVal As String = PlcChl.FirstChild.InnerText
                                            If Not PlcDic.ContainsKey(PlcKey) Then
                                                PlcDic.Add(PlcKey, PlcVal)
                                            Else
                                                PlcDic(PlcKey) = PlcVal
                                            End If

                                        ElseIf PlcChl.Name.ToUpper = "SCHEMADATA" Then

                                            For Each PlcGrd As XmlNode In PlcChl
                                                For Each PlcAtt As XmlNode In PlcGrd.Attributes
                                                    If Not PlcDic.ContainsKey(PlcAtt.LocalName & "X") Then
                                                        PlcDic.Add(PlcAtt.LocalName & "X", PlcAtt.Value)
                                                    Else
                                                        PlcDic(PlcAtt.LocalName & "X") = PlcAtt.Value
                                                    End If
                                                Next
                                            Next

                                        End If
                                    Next
                                End If

                            Case "NAME"
                                PlcDic.Add("Name", ChlNod.InnerText)

                            ' Each geometry inside a MultiGeometry becomes its own entity with the
                            ' same attributes; a MultiGeometry nested one level deeper is expanded
                            ' as well.
                            Case "MULTIGEOMETRY"
                                For Each MulNod As XmlNode In ChlNod
                                    If MulNod.LocalName.ToUpper = "MULTIGEOMETRY" Then
                                        For Each MltNod As XmlNode In MulNod
                                            cEntity = KmlProcessNode(MltNod, StyLst, UniVal)
                                            If cEntity IsNot Nothing Then
                                                If _ExtDat Then SupExtEntity.SetExtended(cEntity, PlcDic, "DSMW_XDATA")
                                                _EntLst.Add(cEntity)
                                            End If
                                        Next
                                        Continue For
                                    End If
                                    cEntity = KmlProcessNode(MulNod, StyLst, UniVal)
                                    If cEntity Is Nothing Then Continue For
                                    If _ExtDat Then SupExtEntity.SetExtended(cEntity, PlcDic, "DSMW_XDATA")
                                    _EntLst.Add(cEntity)
                                Next

                            Case "POINT"
                                cEntity = KmlProcessNode(ChlNod, StyLst, UniVal)
                                If cEntity Is Nothing Then Continue For
                                If _ExtDat Then SupExtEntity.SetExtended(cEntity, PlcDic, "DSMW_XDATA")
                                _EntLst.Add(cEntity)

                            Case "POLYGON", "LINESTRING"
                                cEntity = KmlProcessNode(ChlNod, StyLst, UniVal)
                                If cEntity Is Nothing Then Continue For
                                If GenStrings.IsValid(StyUrl) Then
                                    If StyLst.ContainsKey(StyUrl.ToUpper) Then
                                        ' Polygon and LineString results are cast to Polyline
                                        ' before the matching style is applied.
                                        Dim cPoly As Polyline = CType(cEntity, Polyline)
                                        KmlPolyStyle(cPoly, StyLst(StyUrl.ToUpper), UniVal)
                                        cEntity = cPoly
                                    End If
                                End If
                                If cEntity Is Nothing Then Continue For
                                If _ExtDat Then SupExtEntity.SetExtended(cEntity, PlcDic, "DSMW_XDATA")
                                _EntLst.Add(cEntity)

                            Case "STYLEURL"
                                ' The leading # is dropped, so "#road" is looked up as ROAD.
                                StyUrl = ChlNod.InnerText.Replace("#", "")

                        End Select
                    Next

                Next

                If KmzDir.Length > 0 Then Directory.Delete(KmzDir, True)

                _ValMap = True

            Case ".KOF"

                ' Counter used to name the lines opened by 09 91 records.
                Dim LinLst As Integer = 0
                ' Tim is the key of the group that following points join; DateTimeKey supplies the
                ' starting key.
                Dim Tim As String = DateTimeKey(Nothing)
                Dim lstPnt As New List(Of SurveyPoint)
                Dim hasTim As New Dictionary(Of String, Boolean)

                Dim RegLst As New Dictionary(Of String, List(Of Point3d))
                Dim MapNam As String = Path.GetFileNameWithoutExtension(FilNam)

                Using SR As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)

                    While SR.Peek >= 0
                        Dim lin As String = StripDouble(SR.ReadLine).Replace("_", " ").Trim
                        Dim toks As New List(Of String)(lin.Split(" "))

                        ' Records are told apart by their first token: 05 is a coordinate record
                        ' and 09 a line control record.
                        Select Case toks(0)
                            Case "05"
                                Dim SrvPnt As New SurveyPoint
                                SrvPnt.Point = "<Auto>"
                                ' With exactly five tokens, the point's northing, easting and
                                ' elevation are tokens 2 to 4, and the point joins the current
                                ' group. With more tokens, token 2 becomes the group key and the
                                ' coordinates shift to tokens 3 to 5. For example, "05 P1 K1
                                ' 6500000.0 300000.0 12.5" joins group K1 at X 300000, Y 6500000,
                                ' Z 12.5.
                                If toks.Count = 5 Then
                                    SrvPnt.Northing = ToDouble(toks(2))
                                    SrvPnt.Easting = ToDouble(toks(3))
                                    SrvPnt.Elevation = ToDouble(toks(4))
                                    SrvPnt.RawDescription = "C:" & Tim
                                ElseIf toks.Count > 5 Then
                                    Tim = toks(2)
                                    SrvPnt.Northing = ToDouble(toks(3))
                                    SrvPnt.Easting = ToDouble(toks(4))
                                    SrvPnt.Elevation = ToDouble(toks(5))
                                    SrvPnt.RawDescription = "C:" & Tim & " S:" & toks(1)
                                End If
                                lstPnt.Add(SrvPnt)

                                ' Points that arrive while no group is open (Tim emptied by a 96
                                ' or 99 record) are not drawn.
                                If GenStrings.IsValid(Tim) Then

                                    Dim tmppnt As New Point3d(SrvPnt.Easting, SrvPnt.Northing, SrvPnt.Elevation)

                                    If Not RegLst.ContainsKey(Tim) Then
                                        RegLst.Add(Tim, New List(Of Point3d)({tmppnt}))
                                    Else
                                        RegLst(Tim).Add(tmppnt)
                                    End If

                                End If

                            Case "09"
                                ' A 91 record opens a line named after the file plus a four-digit
                                ' counter; the first line in survey.kof is survey0001. A 96 or 99
                                ' record closes it, recording True or False for that key.
                                If toks(1) = "91" Then
                                    LinLst = LinLst + 1
                                    Tim = MapNam & LinLst.ToString("0000")
                                ElseIf toks(1) = "96" Then
                                    hasTim.Add(Tim, True)
                                    Tim = ""
                                ElseIf toks(1) = "99" Then
                                    hasTim.Add(Tim, False)
                                    Tim = ""
                                End If
                        End Select

                    End While

                    If hasTim.Count = 0 Then
                        For Each kvp As KeyValuePair(Of String, List(Of Point3d)) In RegLst
                            hasTim.Add(kvp.Key, False)
                        Next
                    End If

                    SR.Close()
                End Using

                If RegLst.Count > 0 Then

                    For Each kvp As KeyValuePair(Of String, List(Of Point3d)) In RegLst

                        ' Each group becomes one open polyline: 2D at the first point's Z when
                        ' IsFlat reports the points level, and 3D otherwise.
                        If kvp.Value.IsFlat(-1) = True Then

                            Dim MapPly As New Polyline(kvp.Value.Count)
                            MapPly.SetDatabaseDefaults()
                            For i As Integer = 0 To kvp.Value.Count - 1
                                Dim Pnt3d As Point3d = kvp.Value(i)
                                MapPly.AddVertexAt(i, New Point2d(Pnt3d.X, Pnt3d.Y), 0, 0, 0)
                            Next
                            MapPly.Elevation = kvp.Value(0).Z
                            MapPly.LayerId = _CurLay
                            _EntLst.Add(MapPly)

                        Else

                            Dim MapPly3D As Polyline3d = New Polyline3d(0, kvp.Value.ToCollection, False)
                            MapPly3D.SetDatabaseDefaults()
                            MapPly3D.LayerId = _CurLay
                            _EntLst.Add(MapPly3D)

                        End If

                    Next

                End If

                ' Success here requires at least one group.
                _ValMap = RegLst.Count > 0

            ' No reader is attached to this extension, so nothing is added and _ValMap keeps its
            ' current value.
            Case ".LIN"

            Case ".MIF"

                Dim _CurLin As String = ""
                Dim _MapDel As String = ","
                Dim _MapCol As New List(Of String)
                Dim _Objcts As New List(Of String)
                ' Attributes come from the .mid file of the same name, one line per object, in the
                ' same order as the objects in the .mif file.
                Dim _MIDLst As String = Path.ChangeExtension(FilNam, ".mid")
                If File.Exists(_MIDLst) Then

                    Using SR As StreamReader = New StreamReader(_MIDLst, System.Text.Encoding.Default)
                        While SR.Peek >= 0
                            _Objcts.Add(SR.ReadLine)
                        End While
                        SR.Close()
                    End Using

                End If

                Using SR As StreamReader = New StreamReader(FilNam)

                    Do While SR.Peek() >= 0

                        _CurLin = SR.ReadLine()
                        If _CurLin Is Nothing Then Continue Do
                        If _CurLin.Length = 0 Then Continue Do
                        _CurLin = StripDouble(_CurLin.Trim)

                        Dim MapTok As New List(Of String)(_CurLin.Split(" "))
                        Select Case MapTok(0).ToUpper

                            ' Columns n is followed by n lines whose first token is a column name,
                            ' in the order the .mid values use.
                            Case Is = "COLUMNS"
                                For i As Integer = 1 To GenStrings.ToInteger(MapTok(1)) Step 1
                                    _CurLin = SR.ReadLine.Trim
                                    MapTok = New List(Of String)(_CurLin.Split(" "))
                                    _MapCol.Add(MapTok(0))
                                Next
                            Case Is = "DELIMITER"

                                ' The delimiter is given in quotes; for example, Delimiter ";"
                                ' yields ;.
                                _MapDel = MapTok(1).Replace(Chr(34), "")

                            Case Is = "PEN"
                                Dim PenCol As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(CInt(GenColor.STR2RGB(MapTok(1).Replace("(", "").Replace(")", ""))))

                            Case Is = "LINE"
                                Dim MapLin As New Line
                                MapLin.SetDatabaseDefaults()
                                MapLin.StartPoint = New Point3d(ToDouble(MapTok(1)), ToDouble(MapTok(2)), 0)
                                MapLin.EndPoint = New Point3d(ToDouble(MapTok(3)), ToDouble(MapTok(4)), 0)
                                MapLin.Layer = _CurLay.AsString
                                MapLin.ColorIndex = 256
                                _EntLst.Add(MapLin)

                            ' A NONE object still owns a .mid line. A placeholder point at
                            ' Double.MinValue therefore keeps _EntLst positions matched to .mid
                            ' rows; the placeholders are removed once attributes are attached.
                            Case Is = "NONE"
                                Dim MrkOri As Point3d = New Point3d(Double.MinValue, Double.MinValue, 0)
                                Dim MrkPnt As DBPoint = New DBPoint(MrkOri)
                                _EntLst.Add(MrkPnt)

                            Case Is = "POINT"
                                Dim MapPnt As New DBPoint(New Point3d(MapTok(1), MapTok(2), 0))
                                MapPnt.SetDatabaseDefaults()
                                MapPnt.LayerId = _CurLay
                                MapPnt.ColorIndex = 256
                                _EntLst.Add(MapPnt)

                            ' Pline n is followed by n vertex lines. Pline Multiple k and Region k
                            ' are followed by k sections, each opened by its own vertex-count
                            ' line.
                            Case Is = "PLINE", "REGION"
                                Dim RegNum As Integer = 1 : Dim VerChr As Integer = -1
                                If MapTok(0).ToUpper = "REGION" Then
                                    RegNum = GenStrings.ToInteger(MapTok(1))
                                ElseIf MapTok(1).ToUpper = "MULTIPLE" Then
                                    RegNum = GenStrings.ToInteger(MapTok(2))
                                Else
                                    VerChr = GenStrings.ToInteger(MapTok(1))
                                End If
                                For i As Integer = 1 To RegNum
                                    ' A count line is read for each section when there is more
                                    ' than one section, or when the Pline line carried no count.
                                    If VerChr = -1 Or RegNum > 1 Then
                                        VerChr = GenStrings.ToInteger(SR.ReadLine.Trim)
                                    End If
                                    Dim MapPly As New Polyline(VerChr)
                                    MapPly.SetDatabaseDefaults()
                                    For j As Integer = 0 To VerChr - 1
                                        _CurLin = SR.ReadLine.Trim
                                        _CurLin = StripDouble(_CurLin)
                                        Dim VerNew As String() = _CurLin.Split(" ")
                                        ' Each vertex line holds X then Y. One 2D polyline at
                                        ' elevation 0 is produced per section.
                                        MapPly.AddVertexAt(j, New Point2d(VerNew(0), VerNew(1)), 0, 0, 0)
                                    Next
                                    MapPly.Elevation = 0
                                    MapPly.LayerId = _CurLay
                                    MapPly.ColorIndex = 256
                                    _EntLst.Add(MapPly)

                                Next

                        End Select

                    Loop
                    SR.Close()

                End Using

                _ValMap = True

                ' Attributes are attached only when the entity count equals the .mid row count.
                ' Starting from an empty list, a file of three objects in which one is a two-ring
                ' region gives four entities against three rows, and the whole step is skipped.
                If _EntLst.Count = _Objcts.Count Then
                    For Idx As Integer = 0 To _EntLst.Count - 1
                        Dim LinComp As List(Of String) = GenStrings.ToList(_Objcts(Idx), _MapDel)
                        ' A row is used only when it splits into as many values as there are
                        ' columns; quotes are removed from each value.
                        If LinComp.Count = _MapCol.Count Then
                            Dim tmpDat As New Dictionary(Of String, String)
                            For i As Integer = 0 To _MapCol.Count - 1
                                Dim tmpKey As String = _MapCol(i)
                                Dim tmpVal As String = UnQuote(LinComp(i))
                                tmpDat.Add(tmpKey, tmpVal)
                            Next
                            Dim TmpEnt As Entity = _EntLst(Idx)
                            SupExtEntity.SetExtended(TmpEnt, tmpDat, "DSMW_XDATA")
                        End If
                    Next
                End If

                ' Placeholders are found by their X of Double.MinValue and removed before the
                ' extent loop, so they never reach the bounds.
                Dim ObjNdx As Integer = 0
                Dim OajLst As New List(Of Integer)
                For Each EntZro As Entity In _EntLst
                    If EntZro.GetType.ToString.EndsWith("DBPoint") Then
                        Dim EntPnt As DBPoint = CType(EntZro, DBPoint)
                        If EntPnt.Position.X = Double.MinValue Then OajLst.Add(ObjNdx)
                    End If
                    ObjNdx += 1
                Next

                ' Removing from the highest index down keeps the remaining indices valid; with
                ' placeholders at 2 and 5, index 5 goes first.
                OajLst.Reverse()
                For Each ObjNdx In OajLst
                    _EntLst.RemoveAt(ObjNdx)
                Next

            ' Like .LIN, this extension has no reader; nothing is added here.
            Case ".NYL"

            Case ".OSM"

                Dim doc As XmlDocument = New XmlDocument()
                doc.Load(FilNam)
                doc.Normalize()
                Dim root As XmlElement = doc.DocumentElement
                Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                nsMgr.AddNamespace("osm", doc.DocumentElement.NamespaceURI)

                ' All nodes are loaded first, keyed by id as (longitude, latitude, 0), so ways can
                ' refer to nodes in any order.
                Dim NodDic As New Dictionary(Of Long, Point3d)
                Dim NodLst As XmlNodeList = root.SelectNodes(".//osm:node", nsMgr)
                For Each OsmNod As XmlNode In NodLst
                    Dim NodId As Long = OsmNod.Attributes.GetNamedItem("id").Value
                    Dim Lon As Double = OsmNod.Attributes.GetNamedItem("lon").Value
                    Dim Lat As Double = OsmNod.Attributes.GetNamedItem("lat").Value
                    NodDic.Add(NodId, New Point3d(Lon, Lat, 0))
                Next

                Dim WayLst As XmlNodeList = root.SelectNodes(".//osm:way", nsMgr)
                For Each WayNod As XmlNode In WayLst

                    Dim PntLst As New List(Of Point3d)
                    ' Each way collects its nd references in order, and each reference must name a
                    ' node read above; nd and tag are selected without a prefix.
                    Dim RefLst As XmlNodeList = WayNod.SelectNodes("nd", nsMgr)
                    For Each RefNod As XmlNode In RefLst
                        Dim RefId As Long = RefNod.Attributes.GetNamedItem("ref").Value
                        PntLst.Add(NodDic(RefId))
                    Next

                    Dim DatLst As New Dictionary(Of String, String)
                    ' The way's id is stored as OSMID, together with each tag's key and value.
                    DatLst.Add("OSMID", WayNod.Attributes.GetNamedItem("id").Value)
                    Dim TagLst As XmlNodeList = WayNod.SelectNodes("tag", nsMgr)
                    For Each TagNod As XmlNode In TagLst
                        Dim TagKey As String = TagNod.Attributes.GetNamedItem("k").Value
                        Dim TagVal As String = TagNod.Attributes.GetNamedItem("v").Value
                        DatLst.Add(TagKey, TagVal)
                    Next

                    ' A way with fewer than two nodes is skipped. A closed way keeps its repeated
                    ' start node and is not flagged as closed.
                    If PntLst.Count > 1 Then

                        Dim MapPly As New Polyline(PntLst.Count)
                        MapPly.SetDatabaseDefaults()
                        For i As Long = 0 To PntLst.Count - 1
                            Dim Pnt3d As Point3d = PntLst(i)
                            MapPly.AddVertexAt(i, New Point2d(Pnt3d.X, Pnt3d.Y), 0, 0, 0)
                        Next
                        MapPly.Elevation = PntLst(0).Z
                        MapPly.LayerId = _CurLay
                        MapPly.ColorIndex = 256
                        SupExtEntity.SetExtended(MapPly, DatLst, "DSMW_XDATA")
                        _EntLst.Add(MapPly)
                        PntLst.Clear()

                    End If

                Next

                _ValMap = True

            Case ".PLN"

                Dim SpcChr As String = ""
                Using SR As StreamReader = New StreamReader(FilNam)
                    SpcChr = SR.ReadToEnd
                    ' Only a file starting with POLYLINE is read; any other file gives no entities
                    ' but still sets _ValMap.
                    If SpcChr.ToUpper.StartsWith("POLYLINE") Then

                        ' Colour index for the current polyline, 7 until a header supplies one;
                        ' "POLYLINE,3" sets 3.
                        Dim PlyCol As Integer = 7
                        Dim PntLst As New List(Of Point3d)
                        Dim LinArr() As String = (SpcChr & vbCrLf).Split(vbCrLf)
                        For idx As UInteger = 0 To LinArr.Length - 1
                            LinArr(idx) = LinArr(idx).Replace(vbLf, "")
                            Dim NewPly As Boolean = False
                            ' An empty line or a POLYLINE header ends the polyline in progress. A
                            ' header then sets the colour for the next polyline, while an empty
                            ' line leaves the colour unchanged.
                            If LinArr(idx).Length = 0 Then
                                NewPly = True
                            ElseIf LinArr(idx).ToUpper.StartsWith("POLYLINE") Then
                                NewPly = True
                            End If
                            If NewPly Then
                                ' At least two points are needed. Level points give a 2D polyline
                                ' at the first point's Z; others give a 3D polyline.
                                If PntLst.Count > 1 Then
                                    If PntLst.IsFlat(-1) Then

                                        Dim MapPly As New Polyline(PntLst.Count)
                                        MapPly.SetDatabaseDefaults()
                                        For i As Integer = 0 To PntLst.Count - 1
                                            Dim Pnt3d As Point3d = PntLst(i)
                                            MapPly.AddVertexAt(i, New Point2d(Pnt3d.X, Pnt3d.Y), 0, 0, 0)
                                        Next
                                        MapPly.Elevation = PntLst(0).Z
                                        MapPly.LayerId = _CurLay
                                        MapPly.ColorIndex = PlyCol
                                        _EntLst.Add(MapPly)

                                    Else

                                        Dim MapPly3D As Polyline3d = New Polyline3d(0, PntLst.ToCollection, False)
                                        MapPly3D.SetDatabaseDefaults()
                                        MapPly3D.LayerId = _CurLay
                                        MapPly3D.ColorIndex = PlyCol
                                        _EntLst.Add(MapPly3D)

                                    End If
                                    PntLst.Clear()
                                End If
                                If LinArr(idx).Length > 0 Then
                                    PlyCol = GenStrings.ToInteger(LinArr(idx).Split(",")(1))
                                    PntLst.Clear()
                                End If
                            Else
                                ' Any other line is a vertex read in X, Y, Z order.
                                PntLst.Add(Str2P3D(LinArr(idx), "XYZ"))
                            End If
                        Next

                    End If
                    SR.Close()
                End Using
                _ValMap = True

            Case ".SHP"

                Using ShpFil As ShapeFile = New ShapeFile()

                    ShpFil.Open(FilNam)
                    Dim ShpCnt As Integer = ShpFil.Count
                    Dim ShpTyp As Integer = ShpFil.FileType

                    ' The extent fields are seeded from the shapefile's own bounds before the
                    ' entity loop at the end widens them.
                    _MinEas = ShpFil.Extents.MinPoint.X
                    _MinNor = ShpFil.Extents.MinPoint.Y
                    _MinElv = ShpFil.Extents.MinPoint.Z
                    _MaxEas = ShpFil.Extents.MaxPoint.X
                    _MaxNor = ShpFil.Extents.MaxPoint.Y
                    _MaxElv = ShpFil.Extents.MaxPoint.Z

                    ' Point files, identified by type or by the second code tested here, give one
                    ' point per record, with the record's attributes when _ExtDat is set.
                    If ShpFil.FileType = ShapeSupport.ShapeType.Point Or ShpTyp = 11 Then

                        For idx As Integer = 0 To ShpCnt - 1
                            Dim Pnt3d As Point3d = ShpFil.ReadPoint(idx)
                            Dim MapPnt As New DBPoint(Pnt3d)
                            MapPnt.SetDatabaseDefaults()
                            MapPnt.LayerId = _CurLay
                            MapPnt.ColorIndex = 256
                            If _ExtDat Then SupExtEntity.SetExtended(MapPnt, ShpFil.ReadData(idx), "DSMW_XDATA")
                            _EntLst.Add(MapPnt)
                        Next

                    ElseIf ShpFil.FileType = ShapeSupport.ShapeType.Polyline Or ShpFil.FileType = ShapeSupport.ShapeType.Polygon Or ShpFil.FileType = ShapeSupport.ShapeType.PolylineZ Or ShpFil.FileType = ShapeSupport.ShapeType.PolygonZ Then

                        For idx As Integer = 0 To ShpCnt - 1
                            ' A record may hold several parts. Each part with at least two
                            ' vertices becomes its own entity, and all parts share the record's
                            ' attributes.
                            Dim PrtLst As List(Of List(Of Point3d)) = ShpFil.ReadPoints(idx)
                            If PrtLst.Count > 0 Then
                                For Each VrtLst As List(Of Point3d) In PrtLst
                                    If VrtLst.Count > 1 Then

                                        Dim Closed As Boolean = False
                                        ' A repeated closing vertex is dropped and the entity
                                        ' flagged closed instead, so a five-vertex ring yields a
                                        ' closed four-vertex shape.
                                        If VrtLst(VrtLst.Count - 1).Equals(VrtLst(0)) Then
                                            VrtLst.RemoveAt(VrtLst.Count - 1)
                                            Closed = True
                                        End If

                                        ' Codes 13 and 15 keep each vertex's Z in a 3D polyline;
                                        ' other codes give a 2D polyline at the first vertex's Z.
                                        If ShpFil.FileCode = 13 Or ShpFil.FileCode = 15 Then

                                            Dim MapPly3D As Polyline3d = New Polyline3d(0, VrtLst.ToCollection, Closed)
                                            MapPly3D.SetDatabaseDefaults()
                                            MapPly3D.LayerId = _CurLay
                                            MapPly3D.ColorIndex = 256
                                            If _ExtDat Then SupExtEntity.SetExtended(MapPly3D, ShpFil.ReadData(idx), "DSMW_XDATA")
                                            _EntLst.Add(MapPly3D)

                                        Else

                                            Dim MapPly As New Polyline(VrtLst.Count)
                                            MapPly.SetDatabaseDefaults()
                                            For i As Integer = 0 To VrtLst.Count - 1
                                                MapPly.AddVertexAt(i, VrtLst(i).To2D, 0, 0, 0)
                                            Next
                                            MapPly.Elevation = VrtLst(0).Z
                                            MapPly.LayerId = _CurLay
                                            MapPly.ColorIndex = 256
                                            MapPly.Closed = Closed
                                            If _ExtDat Then SupExtEntity.SetExtended(MapPly, ShpFil.ReadData(idx), "DSMW_XDATA")
                                            _EntLst.Add(MapPly)

                                        End If

                                    End If
                                Next
                            End If
                        Next

                    End If

                    ' Problems collected by the reader are echoed after the shapes have been
                    ' added.
                    Dim ErrLst As List(Of String) = ShpFil.ErrorList
                    If ErrLst.Count <> 0 Then
                        EchoString(ActEdt, "DS> Errors: " & Path.GetFileNameWithoutExtension(FilNam), True)
                        For Each ErrStr As String In ErrLst
                            EchoString(ActEdt, "  " & ErrStr, True)
                        Next
                    End If

                End Using
                _ValMap = True

            Case ".SOS"

                ' Set before reading, so the branch reports success even when nothing is drawn.
                _ValMap = True
                Dim Nor As Double
                Dim Eas As Double
                Dim Elv As Double
                Dim PntLst As New List(Of Point3d)

                Using SR As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)
                    ' Groups are closed only when a dot line is met, so points after the last dot
                    ' line in the file are not drawn.
                    Do While SR.Peek >= 0

                        Dim LinStr As String = SR.ReadLine.Trim
                        ' Lines starting with a dot are header lines. Each one first closes the
                        ' points gathered since the previous header (if there are at least two)
                        ' and resets the elevation to 0; it may then set a new height.
                        If LinStr.StartsWith(".") Then

                            If PntLst.Count > 1 Then
                                If PntLst.IsFlat(-1) Then

                                    Dim MapPly As New Polyline(PntLst.Count)
                                    MapPly.SetDatabaseDefaults()
                                    For i As Integer = 0 To PntLst.Count - 1
                                        Dim Pnt3d As Point3d = PntLst(i)
                                        MapPly.AddVertexAt(i, New Point2d(Pnt3d.X, Pnt3d.Y), 0, 0, 0)
                                    Next
                                    MapPly.Elevation = PntLst(0).Z
                                    MapPly.LayerId = _CurLay
                                    _EntLst.Add(MapPly)

                                Else

                                    Dim MapPly3D As Polyline3d = New Polyline3d(0, PntLst.ToCollection, False)
                                    MapPly3D.SetDatabaseDefaults()
                                    MapPly3D.LayerId = _CurLay
                                    _EntLst.Add(MapPly3D)

                                End If
                                PntLst.Clear()
                                Elv = 0
                            End If

                            ' A height header applies to the coordinates that follow; "..HØYDE
                            ' 125.5" sets Z to 125.5. It is read after the reset above, so the
                            ' value is not lost.
                            If LinStr.StartsWith("..HØYDE") Then
                                Elv = GenStrings.SplitLast(LinStr, " ")
                            End If

                        Else

                            ' Coordinate lines give northing then easting, each in hundredths of a
                            ' unit. For example, "650012345 30012345 12550" gives X 300123.45, Y
                            ' 6500123.45 and Z 125.5. A third token starting with ... is not a
                            ' height, so the header height stays.
                            Dim TokLin As New List(Of String)(LinStr.Split(" "))
                            Eas = ToDouble(TokLin(1)) / 100
                            Nor = ToDouble(TokLin(0)) / 100
                            If TokLin.Count > 2 AndAlso Not TokLin(2).StartsWith("...") Then
                                Elv = ToDouble(TokLin(2)) / 100
                            End If
                            PntLst.Add(New Point3d(Eas, Nor, Elv))

                        End If

                    Loop
                    SR.Close()
                End Using

            Case ".TAB"

                ' The converter is unpacked into the temp folder and writes Tab2Tab.mif with its
                ' .mid beside it. The .mif is then read by a nested Import, and all three files
                ' are deleted afterwards.
                Dim TabExe As String = String.Concat(Path.GetTempPath(), "Tab2Tab.exe")
                GenCompression.DecompressFile(String.Concat(My.Application.Info.DirectoryPath, "\SupportExec.bin"), Path.GetFileName(TabExe), Path.GetTempPath)
                Dim MifFil As String = String.Concat(Path.GetTempPath(), "Tab2Tab.mif")
                Dim MidFil As String = String.Concat(Path.GetTempPath(), "Tab2Tab.mid")
                Dim TabDir As String = Path.GetDirectoryName(FilNam)

                ' Removing any earlier output first means the existence check below reflects this
                ' run only.
                File.Delete(MifFil)

                Using TabPro As New Diagnostics.Process
                    With TabPro
                        .StartInfo.UseShellExecute = False
                        .StartInfo.RedirectStandardOutput = True
                        .StartInfo.CreateNoWindow = True
                        .StartInfo.Arguments = InQuotes(FilNam, Chr(34)) & " " & InQuotes(MifFil, Chr(34))
                        .StartInfo.FileName = TabExe
                        .Start()
                        .WaitForExit()
                    End With
                End Using

                If File.Exists(MifFil) Then
                    ' Echo is turned off for the nested call, so it prints no start and result
                    ' lines of its own; the flag is restored afterwards.
                    Dim OldEch As Boolean = _CmdEch
                    _CmdEch = False
                    ' The nested call appends to the same _EntLst and widens the extents. Widening
                    ' them again in this outer call gives the same minima and maxima.
                    Import(MifFil, False)
                    _CmdEch = OldEch
                End If

                File.Delete(MifFil)
                File.Delete(MidFil)
                File.Delete(TabExe)

                ' Reported as success even when the converter produced nothing.
                _ValMap = True

            Case ".TIT"

                Dim ColPos As Integer = 0
                Dim SegLst As New List(Of Segment)

                Using SR As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)
                    Do While SR.Peek >= 0

                        ' Each segment is a pair of lines with 11-character fields starting at
                        ' offset 3. On the second line, the fields are start north, start east,
                        ' end north and end east, passed to Segment with easting first.
                        ColPos = 3
                        Dim LinOne As String = SR.ReadLine
                        Dim OneFd1 As String = LinOne.Substring(ColPos, 11).Trim
                        ColPos += 11
                        Dim OneFd2 As String = LinOne.Substring(ColPos, 11).Trim
                        ColPos += 11
                        Dim OneFd3 As String = LinOne.Substring(ColPos, 11).Trim
                        ColPos += 11
                        Dim OneFd4 As String = LinOne.Substring(ColPos, 11).Trim
                        ColPos += 11
                        Dim OneFd5 As String = LinOne.Substring(ColPos, 11).Trim
                        ColPos += 11

                        ColPos = 3
                        Dim LinTwo As String = SR.ReadLine
                        Dim StaNor As String = LinTwo.Substring(ColPos, 11).Trim
                        ColPos += 11
                        Dim StaEas As String = LinTwo.Substring(ColPos, 11).Trim
                        ColPos += 11
                        Dim EndNor As String = LinTwo.Substring(ColPos, 11).Trim
                        ColPos += 11
                        Dim EndEas As String = LinTwo.Substring(ColPos, 11).Trim
                        ColPos += 11
                        Dim TwoFd5 As String = LinOne.Substring(ColPos, 11).Trim
                        ColPos += 11

                        Dim NewSeg As New Segment(CDbl(StaEas), CDbl(StaNor), CDbl(EndEas), CDbl(EndNor))
                        SegLst.Add(NewSeg)

                    Loop
                    SR.Close()
                End Using

                If SegLst.Count > 0 Then
                    ' All segments are joined into one polyline by SegmentList.ToPolyline; success
                    ' is reported only when at least one segment was read.
                    Dim MapPly As Polyline = SegmentList.ToPolyline(SegLst)
                    MapPly.SetDatabaseDefaults()
                    _EntLst.Add(MapPly)
                    _ValMap = True
                End If

            Case ".XML"

                Dim doc As XmlDocument = New XmlDocument()
                doc.Load(FilNam)
                doc.Normalize()
                Dim root As XmlElement = doc.DocumentElement
                Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                ' The prefix is bound to the root's namespace, so the element queries work for a
                ' document in a default namespace.
                nsMgr.AddNamespace("lx", doc.DocumentElement.NamespaceURI)

                ' Alignments go on a layer named after the file plus -Alignments.
                Dim AlnLay As ObjectId = LayerAdd(ActDbs, BasNam & "-Alignments", -1)
                Dim AlsLst As XmlNodeList = root.SelectNodes(".//lx:Alignments", nsMgr)
                For Each AlsNod As XmlNode In AlsLst
                    Dim AlnLst As XmlNodeList = AlsNod.SelectNodes(".//lx:Alignment", nsMgr)
                    For Each AlnNod As XmlNode In AlnLst
                        Dim GeoLst As XmlNodeList = AlnNod.SelectSingleNode(".//lx:CoordGeom", nsMgr).ChildNodes
                        For Each GeoNod As XmlNode In GeoLst
                            ' Geometry children are matched by the exact names Line and Curve;
                            ' other kinds are passed over.
                            Select Case GeoNod.Name
                                Case "Line"

                                    Dim MapLin As New Line
                                    MapLin.LayerId = AlnLay
                                    MapLin.ColorIndex = 256
                                    For Each LinNod As XmlNode In GeoNod.ChildNodes
                                        Select Case LinNod.Name.ToUpper
                                            Case "START"
                                                ' Coordinates are written north, east, elevation,
                                                ' which the NEZ order tells Str2P3D.
                                                MapLin.StartPoint = Str2P3D(LinNod.InnerText, "NEZ")
                                            Case "END"
                                                MapLin.EndPoint = Str2P3D(LinNod.InnerText, "NEZ")
                                        End Select
                                    Next
                                    _EntLst.Add(MapLin)

                                Case "Curve"

                                    Dim ArcSta As Point3d
                                    Dim ArcCen As Point3d
                                    Dim ArcEnd As Point3d
                                    Dim ArcRad As Double
                                    Dim ArcRot As Boolean

                                    For Each AttNod As XmlNode In GeoNod.Attributes
                                        Select Case AttNod.Name.ToUpper
                                            Case "ROT"
                                                ' An Arc always runs counter-clockwise from its
                                                ' start angle to its end angle, so a clockwise curve
                                                ' swaps them. A clockwise curve from A to B is drawn
                                                ' counter-clockwise from B to A, which traces the
                                                ' same arc.
                                                ArcRot = IIf(AttNod.Value.ToUpper = "CW", True, False)
                                            Case "RADIUS"
                                                ArcRad = AttNod.Value
                                        End Select
                                    Next

                                    For Each ArcNod As XmlNode In GeoNod.ChildNodes
                                        Select Case ArcNod.Name.ToUpper
                                            Case "START"
                                                ArcSta = Str2P3D(ArcNod.InnerText, "NEZ")
                                            Case "CENTER"
                                                ArcCen = Str2P3D(ArcNod.InnerText, "NEZ")
                                            Case "END"
                                                ArcEnd = Str2P3D(ArcNod.InnerText, "NEZ")
                                        End Select
                                    Next

                                    Dim MapArc As Arc = Nothing
                                    Dim ArcNrm As New Vector3d(0, 0, 1)
                                    If ArcRot Then
                                        ' Angles are measured from the centre to the end points
                                        ' through ExtMath.AngleMath.
                                        MapArc = New Arc(ArcCen, ArcNrm, ArcRad, ExtMath.AngleMath(ArcCen, ArcEnd), ExtMath.AngleMath(ArcCen, ArcSta))
                                    Else
                                        MapArc = New Arc(ArcCen, ArcNrm, ArcRad, ExtMath.AngleMath(ArcCen, ArcSta), ExtMath.AngleMath(ArcCen, ArcEnd))
                                    End If
                                    MapArc.SetDatabaseDefaults()
                                    MapArc.LayerId = AlnLay
                                    MapArc.ColorIndex = 256
                                    _EntLst.Add(MapArc)

                            End Select
                        Next
                    Next
                Next

                ' Parcels get their own layer, but only the label text is placed on it; the parcel
                ' lines and arcs are not assigned this layer.
                Dim PclLay As ObjectId = LayerAdd(ActDbs, BasNam & "-Parcels", -1)
                Dim PcsLst As XmlNodeList = root.SelectNodes(".//lx:Parcels", nsMgr)
                For Each PcsNod As XmlNode In PcsLst
                    Dim PclLst As XmlNodeList = PcsNod.SelectNodes(".//lx:Parcel", nsMgr)
                    For Each PclNod As XmlNode In PclLst

                        Dim GeoRoo As XmlNode = PclNod.SelectSingleNode(".//lx:CoordGeom", nsMgr)
                        Dim PclNam As String = PclNod.Attributes.GetNamedItem("name").Value
                        Dim PclAra As String = PclNod.Attributes.GetNamedItem("area").Value

                        ' The parcel's first child supplies the label position; a label is written
                        ' only when that text is shorter than 60 characters.
                        If PclNod.FirstChild.InnerText.Length < 60 Then
                            Dim PclTxt As New MText
                            PclTxt.Attachment = AttachmentPoint.MiddleCenter
                            PclTxt.Height = 2
                            PclTxt.Contents = "Parcel: " & PclNam & vbCrLf & "Area: " & PclAra
                            PclTxt.Location = Str2P3D(PclNod.FirstChild.InnerText, "NEZ")
                            PclTxt.LayerId = PclLay
                            PclTxt.ColorIndex = 256
                            _EntLst.Add(PclTxt)
                        End If

                        Dim GeoLst As XmlNodeList = GeoRoo.ChildNodes
                        For Each GeoNod As XmlNode In GeoLst
                            Select Case GeoNod.Name
                                Case "Line"

                                    Dim MapLin As New Line
                                    For Each LinNod As XmlNode In GeoNod.ChildNodes
                                        Select Case LinNod.Name.ToUpper
                                            Case "START"
                                                MapLin.StartPoint = Str2P3D(LinNod.InnerText, "NEZ")
                                            Case "END"
                                                MapLin.EndPoint = Str2P3D(LinNod.InnerText, "NEZ")
                                        End Select
                                    Next
                                    _EntLst.Add(MapLin)

                                Case "Curve"

                                    Dim ArcSta As Point3d
                                    Dim ArcCen As Point3d
                                    Dim ArcEnd As Point3d
                                    Dim ArcRad As Double
                                    Dim ArcRot As Boolean

                                    For Each AttNod As XmlNode In GeoNod.Attributes
                                        Select Case AttNod.Name.ToUpper
                                            Case "ROT"
                                                ArcRot = IIf(AttNod.Value.ToUpper = "CW", True, False)
                                            Case "RADIUS"
                                                ArcRad = AttNod.Value
                                        End Select
                                    Next

                                    For Each ArcNod As XmlNode In GeoNod.ChildNodes
                                        Select Case ArcNod.Name.ToUpper
                                            Case "START"
                                                ArcSta = Str2P3D(ArcNod.InnerText, "NEZ")
                                            Case "CENTER"
                                                ArcCen = Str2P3D(ArcNod.InnerText, "NEZ")
                                            Case "END"
                                                ArcEnd = Str2P3D(ArcNod.InnerText, "NEZ")
                                        End Select
                                    Next

                                    Dim MapArc As Arc = Nothing
                                    Dim ArcNrm As New Vector3d(0, 0, 1)
                                    If ArcRot Then
                                        MapArc = New Arc(ArcCen, ArcNrm, ArcRad, ExtMath.AngleMath(ArcCen, ArcEnd), ExtMath.AngleMath(ArcCen, ArcSta))
                                    Else
                                        MapArc = New Arc(ArcCen, ArcNrm, ArcRad, ExtMath.AngleMath(ArcCen, ArcSta), ExtMath.AngleMath(ArcCen, ArcEnd))
                                    End If
                                    MapArc.SetDatabaseDefaults()
                                    _EntLst.Add(MapArc)

                            End Select
                        Next

                    Next
                Next

                ' Each surface can contribute faces, breaklines, boundaries and data points, each
                ' kind on a layer named file-surface-kind; for example, site.xml with surface
                ' Ground gives site-Ground-Faces.
                Dim SfsLst As XmlNodeList = root.SelectNodes(".//lx:Surfaces", nsMgr)
                For Each SfsNod As XmlNode In SfsLst
                    Dim SrfLst As XmlNodeList = SfsNod.SelectNodes(".//lx:Surface", nsMgr)
                    For Each SrfNod As XmlNode In SrfLst

                        Dim PntDic As New Dictionary(Of Integer, Point3d)
                        Dim SrfNam As String = SrfNod.Attributes.GetNamedItem("name").Value

                        ' Surface points are indexed by id so that faces can refer to them.
                        Dim PntRoo As XmlNode = SrfNod.SelectSingleNode(".//lx:Pnts", nsMgr)
                        If PntRoo IsNot Nothing Then

                            For Each PntNod As XmlNode In PntRoo
                                Dim PntId As Integer = PntNod.Attributes.GetNamedItem("id").Value
                                PntDic.Add(PntId, Str2P3D(PntNod.InnerText, "NEZ"))
                            Next

                            Dim FceLay As ObjectId = LayerAdd(ActDbs, BasNam & "-" & SrfNam & "-Faces", -1)
                            Dim FceRoo As XmlNode = SrfNod.SelectSingleNode(".//lx:Faces", nsMgr)
                            For Each FceNod As XmlNode In FceRoo
                                Dim MapFce As New Face
                                MapFce.SetDatabaseDefaults()
                                MapFce.LayerId = FceLay
                                MapFce.ColorIndex = 256
                                ' Each face lists three point ids. The fourth Face vertex repeats
                                ' the first to close the triangle, so "1 2 3" gives P1, P2, P3,
                                ' P1.
                                Dim FceIdx() As String = FceNod.InnerText.Trim.Split(" ")
                                MapFce.SetVertexAt(0, PntDic(GenStrings.ToInteger(FceIdx(0))))
                                MapFce.SetVertexAt(1, PntDic(GenStrings.ToInteger(FceIdx(1))))
                                MapFce.SetVertexAt(2, PntDic(GenStrings.ToInteger(FceIdx(2))))
                                MapFce.SetVertexAt(3, PntDic(GenStrings.ToInteger(FceIdx(0))))
                                _EntLst.Add(MapFce)
                            Next

                        End If

                        Dim BrkRoo As XmlNode = SrfNod.SelectSingleNode(".//lx:Breaklines", nsMgr)
                        If BrkRoo IsNot Nothing Then

                            Dim BrkLay As ObjectId = LayerAdd(ActDbs, BasNam & "-" & SrfNam & "-Breaklines", -1)
                            For Each BrkNod As XmlNode In BrkRoo
                                Dim CrdArr() As String = BrkNod.InnerText.Trim.Split(" ")
                                ' Coordinate text is read as north, east, elevation triples, so
                                ' nine tokens give three points; each breakline becomes an open 3D
                                ' polyline.
                                Dim NumPnt As Integer = (UBound(CrdArr) + 1) / 3
                                Dim PntLst As New List(Of Point3d)
                                For i As Integer = 1 To NumPnt
                                    Dim Nor As Double = CrdArr(i * 3 - 3)
                                    Dim Eas As Double = CrdArr(i * 3 - 2)
                                    Dim Elv As Double = IIf(UBound(CrdArr) > 1, CDbl(CrdArr(i * 3 - 1)), 0)
                                    PntLst.Add(New Point3d(Eas, Nor, Elv))
                                Next
                                Dim MapPly As Polyline3d = New Polyline3d(0, PntLst.ToCollection, False)
                                MapPly.SetDatabaseDefaults()
                                MapPly.LayerId = BrkLay
                                MapPly.ColorIndex = 256
                                _EntLst.Add(MapPly)
                            Next

                        End If

                        Dim BndRoo As XmlNode = SrfNod.SelectSingleNode(".//lx:Boundaries", nsMgr)
                        If BndRoo IsNot Nothing Then

                            Dim BndLay As ObjectId = LayerAdd(ActDbs, BasNam & "-" & SrfNam & "-Boundaries", -1)
                            For Each BndNod As XmlNode In BndRoo
                                Dim CrdArr() As String = BndNod.InnerText.Trim.Split(" ")
                                ' Boundaries are read the same way as breaklines, onto their own
                                ' layer.
                                Dim NumPnt As Integer = (UBound(CrdArr) + 1) / 3
                                Dim PntLst As New List(Of Point3d)
                                For i As Integer = 1 To NumPnt
                                    Dim Nor As Double = CrdArr(i * 3 - 3)
                                    Dim Eas As Double = CrdArr(i * 3 - 2)
                                    Dim Elv As Double = IIf(UBound(CrdArr) > 1, CDbl(CrdArr(i * 3 - 1)), 0)
                                    PntLst.Add(New Point3d(Eas, Nor, Elv))
                                Next
                                Dim MapPly As Polyline3d = New Polyline3d(0, PntLst.ToCollection, False)
                                MapPly.SetDatabaseDefaults()
                                MapPly.LayerId = BndLay
                                MapPly.ColorIndex = 256
                                _EntLst.Add(MapPly)
                            Next

                        End If

                        ' Each data-point triple becomes a separate point entity on the
                        ' data-points layer.
                        Dim DatLst As XmlNodeList = SrfNod.SelectNodes(".//lx:DataPoints", nsMgr)
                        If DatLst IsNot Nothing Then

                            Dim DatLay As ObjectId = LayerAdd(ActDbs, BasNam & "-" & SrfNam & "-DataPoints", -1)
                            For Each DatNod As XmlNode In DatLst
                                Dim CrdArr() As String = DatNod.InnerText.Trim.Split(" ")
                                Dim NumPnt As Integer = (UBound(CrdArr) + 1) / 3
                                Dim PntLst As New List(Of Point3d)
                                For i As Integer = 1 To NumPnt
                                    Dim Nor As Double = CrdArr(i * 3 - 3)
                                    Dim Eas As Double = CrdArr(i * 3 - 2)
                                    Dim Elv As Double = IIf(UBound(CrdArr) > 1, CDbl(CrdArr(i * 3 - 1)), 0)
                                    Dim MapPnt As New DBPoint(New Point3d(Eas, Nor, Elv))
                                    MapPnt.SetDatabaseDefaults()
                                    MapPnt.LayerId = DatLay
                                    MapPnt.ColorIndex = 256
                                    _EntLst.Add(MapPnt)
                                Next
                            Next

                        End If

                    Next
                Next

                _ValMap = True

        End Select

        ' The bounds (Extents) take in every object read; the formats that hold bounds of their own set them above.
        For Each MapEnt As Entity In _EntLst
            ' Entities that report no bounds are skipped.
            Dim EntExt As Extents3d? = MapEnt.Bounds
            If EntExt.HasValue Then
                ' Each axis is widened independently with Min and Max against the current field
                ' values. The fields end as the box around all entities read, combined with
                ' whatever the fields held before.
                _MinEas = Math.Min(_MinEas, EntExt.Value.MinPoint.X) : _MaxEas = Math.Max(_MaxEas, EntExt.Value.MaxPoint.X)
                _MinNor = Math.Min(_MinNor, EntExt.Value.MinPoint.Y) : _MaxNor = Math.Max(_MaxNor, EntExt.Value.MaxPoint.Y)
                _MinElv = Math.Min(_MinElv, EntExt.Value.MinPoint.Z) : _MaxElv = Math.Max(_MaxElv, EntExt.Value.MaxPoint.Z)
            End If
        Next

        ' The result message carries the elapsed time with three decimals, for example "2.345
        ' Seconds".
        If _ValMap Then
            If _CmdEch Then
                EchoString(ActEdt, "DS> Reading Map File ... " & (DateAndTime.Now.Subtract(MapStartTime).TotalSeconds.ToString("0.000 Seconds")), True)
                GenSystem.DoEvents()
            End If
        Else
            If _CmdEch Then
                EchoString(ActEdt(), "DS> Reading Map File ... Error Occurred!", True)
                GenSystem.DoEvents()
            End If
        End If

    End Sub

#End Region

End Class
