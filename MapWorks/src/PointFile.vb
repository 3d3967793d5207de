' Reads and writes survey point lists in many text, binary, spreadsheet, database and XML layouts,
' choosing the layout from the file extension and using AutoCAD geometry types for locations and
' bounds. Import appends each parsed point to the shared _PntLst, passes its location to
' UpdateExtents to widen the stored minimum and maximum coordinates, and then sets the valid flag.
' Export walks the same list in order and writes the requested layout, returning True only for an
' extension it handles. Several binary layouts are declared as private fixed-size structures read
' and written with the VB FileGet/FilePut calls, and the record-count arithmetic in Import depends
' on their byte sizes. Database layouts are read from a copy in the temp folder, and the .CRDB
' layout is converted in both directions by a sqlite3 executable unpacked into that folder.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class PointFile

    ''' <summary>
    ''' Header of the .CRD layout. Binary-mode FileGet/FilePut move each VBFixedString field as
    ''' exactly its declared length, so Len gives 8 + 3 × 32 = 104 bytes. Import subtracts this from
    ''' the file length before testing the remainder against the 66-byte record size.
    ''' </summary>
    Private Structure SurvCADDAlphaHeader

        Dim Id As Double
        <VBFixedString(32)> Dim DatTim As String
        <VBFixedString(32)> Dim FilDes As String
        <VBFixedString(32)> Dim FilFmt As String

    End Structure
    ''' <summary>
    ''' Named .CRD record: three 8-byte doubles, a 32-byte description and a 10-byte id, 66 bytes in
    ''' all. That size is why Import requires the data length to be a multiple of 66 before it takes
    ''' this branch.
    ''' </summary>
    Private Structure SurvCADDAlphaRecord

        Dim Nor As Double
        Dim Eas As Double
        Dim Elv As Double
        <VBFixedString(32)> Dim Des As String
        <VBFixedString(10)> Dim Id As String

    End Structure
    ''' <summary>
    ''' Unnamed .CRD record of 3 × 8 + 32 = 56 bytes. It has no id field, so Import names each point
    ''' from its position in the file.
    ''' </summary>
    Private Structure SurvCADDNumRecord

        Dim Nor As Double
        Dim Eas As Double
        Dim Elv As Double
        <VBFixedString(32)> Dim Des As String

    End Structure
    ''' <summary>
    ''' Header of the .CR5 layout, 10 + 20 + 4 + 4 = 38 bytes. Export fills Fst and Lst with the
    ''' lowest and highest numeric point names, and sets Fst to -1 when the names are not
    ''' consecutive.
    ''' </summary>
    Private Structure TripodDataHeader

        <VBFixedString(10)> Dim Fil As String
        <VBFixedString(20)> Dim Fut As String
        Dim Lst As Integer
        Dim Fst As Integer

    End Structure
    ''' <summary>
    ''' .CR5 record of 4 + 3 × 8 + 17 = 45 bytes. Import skips any record whose Pnt is -1.
    ''' </summary>
    Private Structure TripodDataRecord

        Dim Pnt As Integer
        Dim Nor As Double
        Dim Eas As Double
        Dim Elv As Double
        <VBFixedString(17)> Dim Des As String

    End Structure

    Property Creator As String
        Get
            Return _CreNam
        End Get
        Set(value As String)
            _CreNam = value
        End Set
    End Property
    Property DateTime As Date
        Get
            Return _DatTim
        End Get
        Set(value As Date)
            _DatTim = value
        End Set
    End Property
    Property Description As String
        Get
            Return _DesStr
        End Get
        Set(value As String)
            _DesStr = value
        End Set
    End Property
    ''' <summary>
    ''' Built from the six bound fields, with X as easting, Y as northing and Z as elevation. The
    ''' bounds only grow through UpdateExtents during Import, so replacing the list through
    ''' SurveyPoints does not change them. Before any point is added the minimum is Double.MaxValue
    ''' and the maximum is Double.MinValue.
    ''' </summary>
    ReadOnly Property Extents As Extents3d
        Get
            Dim MinPnt As New Point3d(_MinEas, _MinNor, _MinElv)
            Dim MaxPnt As New Point3d(_MaxEas, _MaxNor, _MaxElv)
            Return New Extents3d(MinPnt, MaxPnt)
        End Get
    End Property
    Property SurveyPoints As List(Of SurveyPoint)
        Get
            Return _PntLst
        End Get
        Set(value As List(Of SurveyPoint))
            _PntLst = value
        End Set
    End Property
    ''' <summary>
    ''' Import sets this flag and never clears it, so after one successful import it stays True
    ''' through later calls. An unrecognised extension leaves it unchanged.
    ''' </summary>
    ReadOnly Property IsValid As Boolean
        Get
            Return _ValFil
        End Get
    End Property

    ''' <summary>
    ''' The bounds start at opposite extremes, so the first call to UpdateExtents sets both the
    ''' minimum and the maximum to that first point.
    ''' </summary>
    Sub New()
        _CreNam = ""
        _DesStr = ""
        _PrjCod = ""
        _DatTim = Now
        _PntLst = New List(Of SurveyPoint)
        _ValFil = False
        _HorUni = 0
        _MinEas = Double.MaxValue
        _MinNor = Double.MaxValue
        _MinElv = Double.MaxValue
        _MaxEas = Double.MinValue
        _MaxNor = Double.MinValue
        _MaxElv = Double.MinValue
    End Sub
    ''' <summary>
    ''' Widens the running bounds with one location, taking Y as northing and X as easting. For
    ''' example, after points (10,20,5) and (4,30,7) the easting range is 4–10, the northing range
    ''' 20–30 and the elevation range 5–7.
    ''' </summary>
    Private Sub UpdateExtents(AddPnt As Point3d)
        _MinNor = Math.Min(_MinNor, AddPnt.Y)
        _MaxNor = Math.Max(_MaxNor, AddPnt.Y)
        _MinEas = Math.Min(_MinEas, AddPnt.X)
        _MaxEas = Math.Max(_MaxEas, AddPnt.X)
        _MinElv = Math.Min(_MinElv, AddPnt.Z)
        _MaxElv = Math.Max(_MaxElv, AddPnt.Z)
    End Sub
    Property ProjectCode As String
        Get
            Return _PrjCod
        End Get
        Set(value As String)
            _PrjCod = value
        End Set
    End Property

    ''' <summary>
    ''' Appends the points read from FilNam to the existing list instead of replacing it, so two
    ''' imports accumulate. The branch is chosen from the upper-cased extension. FilFormat is used
    ''' only by the delimited-text branch, where it is passed on to GenDataTable.LoadCSV.
    ''' </summary>
    Public Sub Import(FilNam As String, Optional FilFormat As String = "")

        ' ToUpper makes the extension match case-insensitive, so ".csv" and ".CSV" take the same
        ' branch. An extension not listed below falls through the Select and reads nothing.
        Dim Ext As String = IO.Path.GetExtension(FilNam).ToUpper

        Select Case Ext

            Case ".ASC", ".CSV", ".TXT"

                Dim DatSet As New DataSet
                Dim DatTbl As New DataTable
                ' ImpAtm counts passes. Pass 0 lets GenDataTable.LoadCSV read the header line.
                ' Pass 1 ignores any header and builds fixed P,Y,X,Z,D columns itself. The loop
                ' ends once the counter passes 1.
                Dim ImpAtm As Integer = 0
                While ImpAtm <= 1
                    Try
                        ' When a format string is given and LoadCSV reports failure, the whole
                        ' Import returns at once, before IsValid is set. Without a format string,
                        ' the return value is not checked.
                        If ImpAtm = 0 Then
                            If GenStrings.IsValid(FilFormat) Then
                                If Not GenDataTable.LoadCSV(DatTbl, FilNam, FilFormat) Then
                                    Exit Sub
                                End If
                            Else
                                GenDataTable.LoadCSV(DatTbl, FilNam)
                            End If
                        Else
                            ' Fallback pass: the table is emptied of rows and columns and rebuilt
                            ' with columns whose names the alias lists below recognise. Y and X
                            ' are taken as northing and easting.
                            Dim ColNames As List(Of String)
                            DatTbl.Clear()
                            DatTbl.Columns.Clear()
                            DatTbl.Columns.Add("P", GetType(String))
                            DatTbl.Columns.Add("Y", GetType(String))
                            DatTbl.Columns.Add("X", GetType(String))
                            DatTbl.Columns.Add("Z", GetType(String))
                            DatTbl.Columns.Add("D", GetType(String))
                            ColNames = New List(Of String)(New String() {"P", "Y", "X", "Z", "D"})
                            Using SR As New IO.StreamReader(FilNam, Text.Encoding.Default)
                                Dim Rcd As Integer = 0
                                ' The first line is read on its own so that its first field can
                                ' decide the column offset used for every line of the file.
                                Dim PrvLin As String = SR.ReadLine.Trim
                                Dim ColVal As New List(Of String)(PrvLin.Split(",", StringSplitOptions.None))
                                Dim NewRow As DataRow = DatTbl.NewRow
                                ' A period in the first field of the first line sets HasPoin.
                                ' Every line's fields are then stored at ColNames index i plus
                                ' GenBoolean.ToInteger(HasPoin), so a leading numeric field can
                                ' land on Y instead of P.
                                Dim HasPoin As Boolean = ColVal(0).Contains(".")
                                For i As Integer = 0 To ColVal.Count - 1
                                    NewRow(ColNames(i + GenBoolean.ToInteger(HasPoin))) = ColVal(i).ToString
                                Next
                                DatTbl.Rows.Add(NewRow)
                                Rcd += 1
                                ' Peek returns -1 at end of stream, so this reads every remaining
                                ' line with the same split and offset as the first.
                                While SR.Peek >= 0
                                    PrvLin = SR.ReadLine.Trim
                                    ColVal = New List(Of String)(PrvLin.Split(",", StringSplitOptions.None))
                                    NewRow = DatTbl.NewRow
                                    For i As Integer = 0 To ColVal.Count - 1
                                        NewRow(ColNames(i + GenBoolean.ToInteger(HasPoin))) = ColVal(i).ToString
                                    Next
                                    DatTbl.Rows.Add(NewRow)
                                    Rcd += 1
                                End While
                                SR.Close()
                            End Using
                        End If
                    Catch ex As DuplicateNameException
                        ' A DuplicateNameException leaves ImpAtm unchanged. The column check below
                        ' still runs on the table as it stands, and the increment at the end of
                        ' the pass then moves to pass 1.
                        EchoString(ActEdt, "DS> Exception on reading CSV file. It is possible that the headers are not specified.", True)
                        EchoString(ActEdt, "DS> Retrying assuming P,Y,X,Z,D columns, please verify imported data.", True)
                    Catch ex As Exception
                        ' Any other exception sets the counter to 1. The increment at the end of
                        ' the pass makes it 2, so the loop stops after this pass.
                        EchoString(ActEdt, "DS> Exception on reading CSV file.", True)
                        ImpAtm = 1
                    End Try

                    ' At least three columns are needed before a header match is tried. With
                    ' fewer, the pass only increments the counter.
                    If DatTbl.Columns.Count > 2 Then

                        Dim ColPnt As String = ""
                        Dim ColNor As String = ""
                        Dim ColEas As String = ""
                        Dim ColElv As String = ""
                        Dim ColDes As String = ""

                        ' Each column name is upper-cased and looked up in these alias lists, so
                        ' matching ignores case. When several columns match the same list, the
                        ' last one in table order wins. The original column name is kept so the
                        ' lookups further down match exactly.
                        Dim ColNamPnt As New List(Of String)(New String() {"P", "NAME", "POINT", "PNT"})
                        Dim ColNamNor As New List(Of String)(New String() {"N", "NOR", "NORTH", "NORTHING", "Y", "INSPTY"})
                        Dim ColNamEas As New List(Of String)(New String() {"E", "EAS", "EAST", "EASTING", "X", "INSPTX"})
                        Dim ColNamElv As New List(Of String)(New String() {"Z", "ELV", "ELEV", "ELEVATION", "INSPTZ"})
                        Dim ColNamDes As New List(Of String)(New String() {"D", "DES", "DESC", "DESCRIPTION"})
                        For Each Col As DataColumn In DatTbl.Columns
                            If ColNamPnt.Contains(Col.ColumnName.ToUpper) Then ColPnt = Col.ColumnName
                            If ColNamNor.Contains(Col.ColumnName.ToUpper) Then ColNor = Col.ColumnName
                            If ColNamEas.Contains(Col.ColumnName.ToUpper) Then ColEas = Col.ColumnName
                            If ColNamElv.Contains(Col.ColumnName.ToUpper) Then ColElv = Col.ColumnName
                            If ColNamDes.Contains(Col.ColumnName.ToUpper) Then ColDes = Col.ColumnName
                        Next

                        ' Northing and easting columns are both required. Point, elevation and
                        ' description columns are optional, and their variables stay empty when
                        ' missing.
                        If ColNor.Length > 0 AndAlso ColEas.Length > 0 Then

                            EchoString(ActEdt, "DS> Reading Point Table ...", False)

                            GenDataTable.PurgeEmptyRows(DatTbl)

                            ' Points with no name get sequential numbers. The counter also
                            ' advances on rows later rejected as bad: three unnamed rows where the
                            ' second is bad give points "1" and "3".
                            Dim AutoId As UInteger = 1UI
                            If DatTbl.Rows.Count > 0 Then
                                For Row As Integer = 0 To DatTbl.Rows.Count - 1
                                    Dim NewPnt As New SurveyPoint
                                    Dim NewExt As New Dictionary(Of String, String)
                                    Dim BadRec As Boolean = False
                                    ' Every cell is routed by its column name. Columns that match
                                    ' no alias go into the point's Extended dictionary under their
                                    ' original name, with DBNull stored as an empty string.
                                    For Col As Integer = 0 To DatTbl.Columns.Count - 1
                                        Dim ValStr As String = ""
                                        Dim ColNam As String = DatTbl.Columns.Item(Col).ColumnName
                                        If Not IsDBNull(DatTbl.Rows(Row)(Col)) Then ValStr = DatTbl.Rows(Row)(Col)
                                        Select Case DatTbl.Columns.Item(Col).ColumnName
                                            Case ColPnt
                                                If GenStrings.IsValid(ValStr) Then NewPnt.Point = ValStr
                                            Case ColNor
                                                ' A non-numeric northing, easting or elevation marks
                                                ' the whole row bad. The check runs only for columns
                                                ' that were found.
                                                If IsNumeric(ValStr) Then
                                                    NewPnt.Northing = GenStrings.ToDouble(ValStr)
                                                Else
                                                    BadRec = True
                                                End If
                                            Case ColEas
                                                If IsNumeric(ValStr) Then
                                                    NewPnt.Easting = GenStrings.ToDouble(ValStr)
                                                Else
                                                    BadRec = True
                                                End If
                                            Case ColElv
                                                If IsNumeric(ValStr) Then
                                                    NewPnt.Elevation = GenStrings.ToDouble(ValStr)
                                                Else
                                                    BadRec = True
                                                End If
                                            Case ColDes
                                                If GenStrings.IsValid(ValStr) Then NewPnt.RawDescription = ValStr
                                            Case Else
                                                NewExt.Add(ColNam, ValStr)
                                        End Select
                                    Next
                                    ' An empty name here means no point column was found or its
                                    ' cell was blank. In either case the point takes the next
                                    ' automatic number.
                                    If NewPnt.Point = "" Then
                                        NewPnt.Point = AutoId.ToString
                                        AutoId += 1UI
                                    End If
                                    NewPnt.Extended = NewExt
                                    ' Bad rows are left out of both the bounds and the list, so
                                    ' the extents cover only the accepted points.
                                    If Not BadRec Then UpdateExtents(NewPnt.Location)
                                    If Not BadRec Then _PntLst.Add(NewPnt)
                                Next
                                ' Set inside the success path, but the assignment after the loop
                                ' sets it as well.
                                _ValFil = True
                            End If

                            EchoString(ActEdt, "DS> Reading Point Table ... Done.", True)
                            ' Setting the counter to 1 here makes the increment below reach 2, so
                            ' a successful pass 0 skips the fallback pass.
                            ImpAtm = 1

                        ElseIf ImpAtm = 1 Then

                            ' Reached only on the fallback pass when its column names still fail
                            ' to match.
                            EchoString(ActEdt, "DS> Cannot Find North/East Columns !!! Please make sure to include a header line as described in the manual.", True)

                        Else

                            'RETRY
                            EchoString(ActEdt, "DS> Cannot Find North/East Columns !!! Retrying assuming P,Y,X,Z,D columns, please verify imported data.", True)

                        End If

                    End If

                    ' Advances to the next pass. Combined with the assignments above, at most two
                    ' passes run.
                    ImpAtm += 1

                End While

                DatSet.Clear()
                ' IsValid becomes True after the loop whatever the passes found.
                _ValFil = True

            Case ".AUF"

                ' Each non-empty line is point, northing, easting, elevation and an optional
                ' description, separated by commas or tabs.
                Using SR As New IO.StreamReader(FilNam, Text.Encoding.Default)
                    Do While SR.Peek >= 0
                        ' Tabs are turned into commas so both separators split the same way.
                        Dim Line As String = SR.ReadLine.Trim.Replace(vbTab, ",")
                        If GenStrings.IsValid(Line) Then
                            Dim Pieces As New List(Of String)(Line.Split(",", StringSplitOptions.None))
                            Dim CurPnt As New SurveyPoint
                            CurPnt.Point = Pieces(0).Trim
                            CurPnt.Northing = GenStrings.ToDouble(Pieces(1).Trim)
                            CurPnt.Easting = GenStrings.ToDouble(Pieces(2).Trim)
                            CurPnt.Elevation = GenStrings.ToDouble(Pieces(3).Trim)
                            ' A description is taken only when the line has exactly five fields.
                            ' Any other count leaves it empty.
                            If Pieces.Count = 5 Then CurPnt.RawDescription = Pieces(4).Trim Else CurPnt.RawDescription = ""
                            UpdateExtents(CurPnt.Location)
                            _PntLst.Add(CurPnt)
                        End If
                    Loop
                    SR.Close()
                End Using
                _ValFil = True

            ' The file is a series of CODE:value lines, and a point is built from the codes seen
            ' since the last point was emitted. All lines are buffered first so a sentinel can be
            ' appended.
            Case ".CAL"

                Dim ColMan As New List(Of String)
                Using SR As New IO.StreamReader(FilNam, Text.Encoding.Default)
                    Do While SR.Peek >= 0
                        Dim Line As String = SR.ReadLine.Trim
                        ColMan.Add(Line)
                    Loop
                    SR.Close()
                End Using
                ' The sentinel's value "END" triggers the emit test once more after the last real
                ' line, so the final point is not lost.
                ColMan.Add("DO:END")

                Dim CurPnt As String = ""
                Dim CurNor As String = ""
                Dim CurEas As String = ""
                Dim CurElv As String = ""
                Dim CurDsc As String = ""
                Dim CurPRN As String = ""
                Dim CurFEA As String = ""
                Dim CurFGC As String = ""
                Dim CurGRM As String = ""
                Dim CurBLK As New List(Of String)
                ' Lines whose code, compared in upper case, is in this list are ignored entirely
                ' and do not count toward a point's block.
                Dim CurBLKFld As New List(Of String)(New String() {"DT", "ID", "PR", "VR"})
                For i As Integer = 0 To ColMan.Count - 1
                    Dim Line As String = ColMan(i)
                    ' Only a line exactly equal to "AC:PR" is skipped. Every other line is split
                    ' at colons into a code and a value.
                    If Not Line.Equals("AC:PR") Then
                        Dim BitPie As New List(Of String)(Line.Split(":", StringSplitOptions.None))
                        Dim CmdVal As String = BitPie(0)
                        Dim CurVal As String = BitPie(1)
                        If Not CurBLKFld.Contains(CmdVal.ToUpper) Then
                            ' A point is closed when a code repeats within the current block or
                            ' the sentinel arrives. For PN:1, YY:100, XX:200, PN:2, the second PN
                            ' emits point 1 before its own value is stored.
                            If CurBLK.Contains(CmdVal) OrElse CurVal = "END" Then
                                ' A point is emitted only when both northing and easting text are
                                ' non-empty. The Cur values are reset only when a point is
                                ' emitted, but the block record is cleared either way.
                                If GenStrings.IsValid(CurNor) AndAlso GenStrings.IsValid(CurEas) Then
                                    Dim NewPoint As New SurveyPoint
                                    NewPoint.Point = CurPnt.Trim : CurPnt = ""
                                    NewPoint.Northing = GenStrings.ToDouble(CurNor) : CurNor = ""
                                    NewPoint.Easting = GenStrings.ToDouble(CurEas) : CurEas = ""
                                    NewPoint.Elevation = GenStrings.ToDouble(CurElv) : CurElv = ""
                                    NewPoint.RawDescription = CurDsc.Trim : CurDsc = ""
                                    Dim NewExt As New Dictionary(Of String, String)
                                    ' The AC, FE, FG and GM values are always stored as Extended
                                    ' entries, even when empty.
                                    NewExt.Add("AC", CurPRN) : CurPRN = ""
                                    NewExt.Add("FE", CurFEA) : CurFEA = ""
                                    NewExt.Add("FG", CurFGC) : CurFGC = ""
                                    NewExt.Add("GM", CurGRM) : CurGRM = ""
                                    NewPoint.Extended = NewExt
                                    UpdateExtents(NewPoint.Location)
                                    _PntLst.Add(NewPoint)
                                End If
                                CurBLK.Clear()
                            End If
                            ' YC/YY, XC/XX and ZC/ZZ are alternative codes for the same
                            ' coordinate. DE and PD both set the description, and whichever comes
                            ' later in the block wins.
                            Select Case CmdVal
                                Case "AC" : CurPRN = CurVal.Trim
                                Case "FE" : CurFEA = CurVal.Trim
                                Case "FG" : CurFGC = CurVal.Trim
                                Case "GM" : CurGRM = CurVal.Trim
                                Case "PN" : CurPnt = CurVal.Trim
                                Case "YC", "YY" : CurNor = CurVal.Trim
                                Case "XC", "XX" : CurEas = CurVal.Trim
                                Case "ZC", "ZZ" : CurElv = CurVal.Trim
                                Case "DE" : CurDsc = CurVal.Trim
                                Case "PD" : CurDsc = CurVal.Trim
                            End Select
                            ' Recording the code, after the emit test, is what lets its next
                            ' occurrence close the point.
                            CurBLK.Add(CmdVal)
                        End If
                    End If
                Next
                _ValFil = True

            ' Binary layout read with the VB file functions, whose Seek positions are 1-based.
            ' Only a file starting with the expected 12-character prefix is parsed, but IsValid is
            ' set either way.
            Case ".CGO"

                Dim FilHan As Integer = FreeFile()
                FileOpen(FilHan, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                Dim PrfTxt As String = InputString(FilHan, 12)
                If PrfTxt = "CTCOGO 1.00D" Then
                    Seek(FilHan, 28)
                    Dim TmpDat As String = InputString(FilHan, 10)      'File Creation Date
                    Seek(FilHan, 83)
                    Dim TmpMdl As String = InputString(FilHan, 5)      'Unit Model
                    TmpDat = InputString(FilHan, 10)                   'Good For Date
                    ' Point records start at position 411. Each record is an Integer, two Doubles,
                    ' a Single, a 16-character description and a 1-character flag: 4 + 8 + 8 + 4 +
                    ' 16 + 1 = 41 bytes.
                    Seek(FilHan, 411)
                    'Read Point Records
                    Dim Pnt As Integer
                    Dim Nor As Double
                    Dim Eas As Double
                    Dim Elv As Single
                    Dim Des As String
                    Dim TmpPnt As SurveyPoint
                    ' Do … Loop While reads at least one record, then continues while the current
                    ' position is still below the file length.
                    Do
                        FileGet(FilHan, Pnt)
                        FileGet(FilHan, Nor)
                        FileGet(FilHan, Eas)
                        FileGet(FilHan, Elv)
                        Des = InputString(FilHan, 16)              'Raw Description
                        TmpDat = InputString(FilHan, 1)            'Flag
                        ' Records whose northing or easting is not above this large negative
                        ' threshold are skipped.
                        If Nor > -9999999999999 And Eas > -9999999999999 Then   'Just in case ...
                            TmpPnt = New SurveyPoint
                            ' The integer point number becomes text with no decimals, for example
                            ' 17 becomes "17".
                            TmpPnt.Point = Format(Pnt, "0")
                            TmpPnt.Northing = Nor
                            TmpPnt.Easting = Eas
                            TmpPnt.Elevation = Elv
                            TmpPnt.RawDescription = Des.Trim
                            UpdateExtents(TmpPnt.Location)
                            _PntLst.Add(TmpPnt)
                        End If
                    Loop While Seek(FilHan) < LOF(FilHan)
                End If
                FileClose(FilHan)
                _ValFil = True

            Case ".CGX"

                ' The database is read from a copy at a fixed temp name. The Finally below deletes
                ' that copy even when reading the table throws.
                Dim TmpMdbNam As String = IO.Path.GetTempPath & "tempfile.mdb"
                System.IO.File.Copy(FilNam, TmpMdbNam)
                Try
                EchoString(ActEdt, "DS> Reading Point Table ...", False)
                ' Columns Name, North, East, Elev and Desc of the COORDS table are read by name.
                ' Each field object is converted implicitly to the property's type.
                Dim TmpDt As DataTable = GenDatabase.DbGetDataTable(TmpMdbNam, "COORDS")
                EchoString(ActEdt, "DS> Reading Point Table ... Done.", True)
                If TmpDt.Rows.Count > 0 Then
                    For Row As Integer = 0 To TmpDt.Rows.Count - 1
                        Dim AddPnt As New SurveyPoint
                        AddPnt.Point = TmpDt.Rows(Row)("Name")
                        AddPnt.Northing = TmpDt.Rows(Row)("North")
                        AddPnt.Easting = TmpDt.Rows(Row)("East")
                        AddPnt.Elevation = TmpDt.Rows(Row)("Elev")
                        AddPnt.RawDescription = TmpDt.Rows(Row)("Desc")
                        UpdateExtents(AddPnt.Location)
                        _PntLst.Add(AddPnt)
                    Next
                End If
                Finally
                    System.IO.File.Delete(TmpMdbNam)
                End Try
                _ValFil = True

            Case ".CR5"

                ' The header read consumes the first 38 bytes, which leaves the file position at
                ' the first record.
                Dim TdsHdr As New TripodDataHeader
                Dim TdsRcd As New TripodDataRecord
                Dim FilHan As Integer = FreeFile()
                FileOpen(FilHan, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                FileGet(FilHan, TdsHdr)
                ' Record count from the file size. For a file of 38 + 3 × 45 = 173 bytes, Int(135
                ' / 45) − 1 = 2, so the loop reads records 0 through 2.
                Dim NumRcd As Integer = Int((LOF(FilHan) - 38) / 45) - 1
                For Rcd As Integer = 0 To NumRcd
                    FileGet(FilHan, TdsRcd)
                    If TdsRcd.Pnt <> -1 Then
                        Dim AddPnt As New SurveyPoint
                        AddPnt.Point = Format(TdsRcd.Pnt, "0")
                        AddPnt.Northing = TdsRcd.Nor
                        AddPnt.Easting = TdsRcd.Eas
                        AddPnt.Elevation = TdsRcd.Elv
                        ' Fixed-length text comes back padded, so GenStrings.StripTerminator is
                        ' applied before trimming.
                        AddPnt.RawDescription = GenStrings.StripTerminator(TdsRcd.Des).Trim
                        UpdateExtents(AddPnt.Location)
                        _PntLst.Add(AddPnt)
                    End If
                Next
                FileClose(FilHan)
                _ValFil = True

            Case ".CRD"

                ' Only the two record layouts that go through this flag look for the companion
                ' .vtt attribute file. The third layout clears it.
                Dim ReaAtr As Boolean = True

                Dim FilHan As Integer = FreeFile()
                Dim FilLen As Integer
                Dim NumRcd As Integer
                Dim SvCD0 As New SurvCADDAlphaHeader
                Dim SvCC0 As New SurvCADDAlphaRecord
                FileOpen(FilHan, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                FilLen = LOF(FilHan)
                ' A file no longer than the 104-byte header yields no points, but IsValid is still
                ' set.
                If FilLen > Len(SvCD0) Then
                    Seek(FilHan, 1)
                    FileGet(FilHan, SvCD0)
                    Dim DatLen As Integer = FilLen - Len(SvCD0)
                    Dim FilFmt As String = GenStrings.StripTerminator(SvCD0.FilFmt)
                    ' Named-record branch. For example, a 764-byte file leaves 660 data bytes,
                    ' which is 10 records of 66 bytes, and the header's format text must also
                    ' begin with the same tag that Export writes.
                    If (DatLen Mod 66 = 0) And (Left(FilFmt, 14) = "New CRD Format") Then
                        NumRcd = DatLen / 66
                        For Rcd As Integer = 0 To NumRcd - 1
                            FileGet(FilHan, SvCC0)
                            Dim AddPnt As New SurveyPoint
                            AddPnt.Point = GenStrings.StripTerminator(SvCC0.Id)
                            AddPnt.Northing = SvCC0.Nor
                            AddPnt.Easting = SvCC0.Eas
                            AddPnt.Elevation = SvCC0.Elv
                            AddPnt.RawDescription = GenStrings.StripTerminator(SvCC0.Des).Trim
                            UpdateExtents(AddPnt.Location)
                            _PntLst.Add(AddPnt)
                        Next
                    Else
                        Dim TmpByt As Integer
                        Seek(FilHan, 1)
                        ' The first 4 bytes are read as an Integer and compared with the code of
                        ' "a" (97) to choose between the two remaining layouts.
                        FileGet(FilHan, TmpByt)
                        If TmpByt <> Asc("a") Then
                            Dim SvCD1 As New SurvCADDNumRecord
                            Seek(FilHan, 1)
                            ' The first 56-byte slot is read and discarded. For a 616-byte file,
                            ' 616 / 56 − 1 = 10 records then follow.
                            FileGet(FilHan, SvCD1)
                            NumRcd = FilLen / Len(SvCD1) - 1
                            For Rcd As Integer = 0 To NumRcd - 1
                                FileGet(FilHan, SvCD1)
                                ' Records with zero northing, easting and elevation are skipped,
                                ' but their index still counts. The names follow the record
                                ' positions, so a skipped fifth record leaves no point named "5".
                                If Not (SvCD1.Nor = 0 And SvCD1.Eas = 0 And SvCD1.Elv = 0) Then
                                    Dim AddPnt As New SurveyPoint
                                    AddPnt.Point = Format(Rcd + 1, "0")
                                    AddPnt.Northing = SvCD1.Nor
                                    AddPnt.Easting = SvCD1.Eas
                                    AddPnt.Elevation = SvCD1.Elv
                                    AddPnt.RawDescription = GenStrings.StripTerminator(SvCD1.Des).Trim
                                    UpdateExtents(AddPnt.Location)
                                    _PntLst.Add(AddPnt)
                                End If
                            Next
                        Else
                            ReaAtr = False
                            Dim AtrCqb As Short
                            Dim AtrCql As Integer
                            Dim AtrSiz As Short
                            Dim FndMrk As Integer
                            Seek(FilHan, 1)
                            ' Header fields are read in order: an Integer, two Shorts, five
                            ' Integers skipped (20 bytes), the Integer FndMrk, and an Integer
                            ' count that is recalculated below.
                            FileGet(FilHan, AtrCql)
                            FileGet(FilHan, AtrCqb)
                            FileGet(FilHan, AtrSiz)
                            FileGet(FilHan, TmpByt)
                            FileGet(FilHan, TmpByt)
                            FileGet(FilHan, TmpByt)
                            FileGet(FilHan, TmpByt)
                            FileGet(FilHan, TmpByt)
                            FileGet(FilHan, FndMrk)
                            FileGet(FilHan, NumRcd)
                            FileGet(FilHan, TmpByt)
                            Dim TmpStr As String = ""
                            Dim DatOfs As Short
                            Dim RecLen As Short
                            ' Scans one byte at a time, reading two characters each time. When
                            ' "XX" begins at position p, DatOfs ends as p + 1.
                            While TmpStr <> "XX"
                                DatOfs = Seek(FilHan)
                                TmpStr = InputString(FilHan, 2)
                                DatOfs += 1
                                Seek(FilHan, DatOfs)
                            End While
                            DatOfs += (AtrCqb - 2) - 1
                            ' Derives the record count and start from the scan. With the marker at
                            ' 101 (DatOfs 102), AtrCqb 64 and FndMrk 803: DatOfs = 102 + 61 = 163,
                            ' NumRcd = 640 / 64 = 10, and reading starts at 803 − 640 + 2 = 165.
                            NumRcd = (FndMrk - DatOfs) / AtrCqb
                            RecLen = FndMrk - NumRcd * AtrCqb + 2
                            Seek(FilHan, RecLen)
                            Dim RecNum As Integer = 0
                            Dim EofStm As Boolean = False
                            Dim TmpRec As String
                            While Not EofStm
                                TmpRec = InputString(FilHan, 7).Trim
                                ' A trimmed 7-character name equal to this fill string ends the
                                ' loop. Otherwise the loop ends once NumRcd records have been
                                ' read.
                                If TmpRec = "ÿÿÿÿÿÿÿ" Then
                                    EofStm = True
                                Else

                                    Dim Nor As Double
                                    Dim Eas As Double
                                    Dim Elv As Double
                                    Dim Des As String

                                    FileGet(1, Nor)
                                    FileGet(1, Eas)
                                    FileGet(1, Elv)
                                    ' Elevations below −9999 are stored as 0.
                                    Elv = IIf(Elv < -9999, 0, Elv)
                                    ' The name uses 7 bytes and the three doubles use 24, so the
                                    ' description takes the AtrCqb − 31 bytes left in each
                                    ' AtrCqb-byte record.
                                    Des = InputString(FilHan, AtrCqb - 31).Trim
                                    RecNum += 1
                                    Dim NewPnt As New SurveyPoint
                                    NewPnt.Point = TmpRec
                                    NewPnt.Northing = Nor
                                    NewPnt.Easting = Eas
                                    NewPnt.Elevation = Elv
                                    NewPnt.RawDescription = Des.Trim

                                    UpdateExtents(NewPnt.Location)
                                    _PntLst.Add(NewPnt)
                                    If RecNum = NumRcd Then EofStm = True
                                End If
                            End While
                        End If
                    End If
                End If
                FileClose(FilHan)

                If ReaAtr Then
                    ' Attributes are read from a file with the same path and a .vtt extension.
                    ' They are only attached to points that were already loaded above.
                    Dim AtrFilNam As String = System.IO.Path.ChangeExtension(FilNam, ".vtt")
                    If IO.File.Exists(AtrFilNam) Then
                        Using SR As New IO.StreamReader(AtrFilNam, Text.Encoding.Default)
                            Dim FilNamBase As String = ""
                            Dim CurPnt As String = ""
                            Dim NewExt As New Dictionary(Of String, String)
                            While SR.Peek >= 0
                                Dim ReaLin As String = SR.ReadLine
                                ' A PT_ID: line starts a new block. The attributes collected for
                                ' the previous block are first given to the matching point, or
                                ' discarded when that block's name starts with RANGEPTS.
                                If ReaLin.StartsWith("PT_ID:") Then
                                    ReaLin = GenStrings.StripDouble(ReaLin)
                                    If CurPnt.Length > 0 Then
                                        If CurPnt.StartsWith("RANGEPTS") Then
                                            NewExt.Clear()
                                        Else
                                            ' PointList.IndexOf looks up the block's point in the
                                            ' list. An index of −1 attaches nothing, and the
                                            ' collected pairs are simply dropped.
                                            Dim FndIdx As Integer = PointList.IndexOf(_PntLst, CurPnt)
                                            ' A new dictionary is copied from NewExt, so the Clear
                                            ' that follows does not empty the point's attributes.
                                            If FndIdx > -1 Then _PntLst(FndIdx).Extended = New Dictionary(Of String, String)(NewExt)
                                            NewExt.Clear()
                                        End If
                                    End If
                                    ' Substring(6) removes the six-character "PT_ID:" prefix from
                                    ' the first part of the line.
                                    CurPnt = GenStrings.SplitFirst(ReaLin, "").Substring(6)
                                    FilNamBase = GenStrings.SplitLast(GenStrings.SplitLast(ReaLin, ""), ":").ToUpper.Replace(".GIS", "")
                                Else
                                    ' The line is split at the first comma only, so a value may
                                    ' itself contain commas.
                                    Dim SepIdx As Integer = ReaLin.IndexOf(",")
                                    Dim KeyStr As String = ReaLin.Substring(0, SepIdx)
                                    Dim ValStr As String = ReaLin.Substring(SepIdx + 1)
                                    ' Keys prefixed with the base name are shortened. With base
                                    ' "ROADS", the key "ROADS_WIDTH" is stored as
                                    ' "VTT-ROADS|WIDTH".
                                    If KeyStr.ToUpper.StartsWith(FilNamBase.ToUpper & "_") Then KeyStr = KeyStr.Substring(FilNamBase.Length + 1)
                                    Dim CurKey As String = "VTT-" & FilNamBase & "|" & KeyStr
                                    NewExt.Add(CurKey, ValStr)
                                End If
                            End While
                            ' The last block has no following PT_ID: line, so it is attached here
                            ' after the loop.
                            If CurPnt.Length > 0 Then
                                Dim FndIdx As Integer = PointList.IndexOf(_PntLst, CurPnt)
                                If FndIdx > -1 Then _PntLst(FndIdx).Extended = New Dictionary(Of String, String)(NewExt)
                                NewExt.Clear()
                            End If
                            SR.Close()
                        End Using
                    End If
                End If
                _ValFil = True

            Case ".CRDB"

                'use sqlite3.exe instead: sqlite3 tempfile.dbs .dump

                Dim SQLite3 As String = IO.Path.GetTempPath & "sqlite3.exe"
                Dim TmpDbsNam As String = IO.Path.GetTempPath & "tempfile.dbs"
                Dim TmpSqlNam As String = IO.Path.GetTempPath & "tempfile.sql"

                ' The source is copied over any earlier temp copy, so the sqlite3 run never works
                ' on the original file.
                System.IO.File.Copy(FilNam, TmpDbsNam, True)

                ' The single quotes become double quotes below, so sqlite3 gets ".output
                ' tempfile.sql" and ".dump" as separate arguments and writes the database as SQL
                ' text.
                Dim SQLite3Arg As String = "tempfile.dbs '.output tempfile.sql' '.dump'"
                'Extract sqlite3.exe to the temp folder
                DotNetSupp.GenCompression.DecompressFile(My.Application.Info.DirectoryPath & "\" & "SupportExec.bin", IO.Path.GetFileName(SQLite3), IO.Path.GetTempPath)
                'Execute program
                Using TmpPrc As New Process
                    With TmpPrc
                        .StartInfo.CreateNoWindow = True
                        .StartInfo.Arguments = SQLite3Arg.Replace("'", Chr(34))
                        .StartInfo.FileName = SQLite3
                        .StartInfo.UseShellExecute = False
                        ' With the temp folder as the working directory, the relative tempfile
                        ' names in the arguments resolve to the files prepared here.
                        .StartInfo.WorkingDirectory = IO.Path.GetTempPath
                        .Start()
                        ' The call blocks until sqlite3 exits, so the dump file is complete before
                        ' it is read.
                        .WaitForExit()
                    End With
                End Using

                ' Without a dump file no points are read and IsValid is not set by this branch.
                If System.IO.File.Exists(TmpSqlNam) Then
                    Using SR As New IO.StreamReader(TmpSqlNam, Text.Encoding.Default)
                        Do While SR.Peek >= 0
                            Dim ReaLin As String = SR.ReadLine
                            ' Only rows of the Coordinates table are read, using the text between
                            ' the first ( and the last ).
                            If ReaLin.StartsWith("INSERT INTO Coordinates") Then
                                Dim FstPar As Integer = ReaLin.IndexOf("(")
                                Dim LstPar As Integer = ReaLin.LastIndexOf(")")
                                ' The text inside the outer parentheses is taken. For
                                ' VALUES('101',5000.0,2000.0,100.0,'CP',0) this gives
                                ' '101',5000.0,2000.0,100.0,'CP',0.
                                Dim InnChr As String = ReaLin.Substring(FstPar + 1, LstPar - FstPar - 1)
                                ' GenStrings.ReplaceBetween is applied with comma, semicolon and
                                ' single-quote arguments before the split, so text between quotes
                                ' is handled apart from the field separators.
                                InnChr = GenStrings.ReplaceBetween(InnChr, ",", ";", "'", "'")
                                Dim ValLst As New List(Of String)(InnChr.Split(",", StringSplitOptions.None))
                                ' Only rows with exactly six values are used, matching the six
                                ' columns that Export's CREATE TABLE defines.
                                If ValLst.Count = 6 Then
                                    Dim NewPnt As New SurveyPoint
                                    NewPnt.Point = ValLst(0).Replace("'", "")
                                    NewPnt.Northing = GenStrings.ToDouble(ValLst(1))
                                    NewPnt.Easting = GenStrings.ToDouble(ValLst(2))
                                    NewPnt.Elevation = GenStrings.ToDouble(ValLst(3))
                                    ' Elevations below −9999 are stored as 0, as in the .CRD
                                    ' attribute layout.
                                    If NewPnt.Elevation < -9999 Then NewPnt.Elevation = 0
                                    NewPnt.RawDescription = ValLst(4).Replace("'", "")
                                    UpdateExtents(NewPnt.Location)
                                    _PntLst.Add(NewPnt)
                                End If
                            End If
                        Loop
                        SR.Close()
                    End Using
                    _ValFil = True
                End If

                'CLEANUP
                If Not Debugger.IsAttached Then
                    ' The temp files are kept while a debugger is attached, so the extracted tool
                    ' and the dump can be inspected.
                    System.IO.File.Delete(SQLite3)
                    System.IO.File.Delete(TmpDbsNam)
                    System.IO.File.Delete(TmpSqlNam)
                End If

            Case ".DAT"

                ' Each non-empty line is point, easting, northing, elevation and description.
                ' Easting comes before northing, unlike .AUF, and exactly five fields are
                ' expected.
                Using SR As New IO.StreamReader(FilNam, Text.Encoding.Default)
                    Do While SR.Peek >= 0
                        Dim Line As String = SR.ReadLine.Trim
                        If GenStrings.IsValid(Line) Then
                            Dim Pieces As New List(Of String)(Line.Split(",", StringSplitOptions.None))
                            Dim CurPnt As New SurveyPoint
                            CurPnt.Point = Pieces(0).Trim
                            CurPnt.Easting = GenStrings.ToDouble(Pieces(1).Trim)
                            CurPnt.Northing = GenStrings.ToDouble(Pieces(2).Trim)
                            CurPnt.Elevation = GenStrings.ToDouble(Pieces(3).Trim)
                            CurPnt.RawDescription = Pieces(4).Trim
                            UpdateExtents(CurPnt.Location)
                            _PntLst.Add(CurPnt)
                        End If
                    Loop
                    SR.Close()
                End Using
                _ValFil = True

            Case ".GSI"

                Dim CurBlk As String = ""
                Dim BlkLst As New List(Of String)
                ' The layout is chosen from the first line: a leading asterisk means 24-character
                ' words, otherwise 16-character words.
                Dim FilLin As New List(Of String)(IO.File.ReadAllLines(FilNam))
                Dim WrdLen As Integer = CInt(IIf(FilLin(0).StartsWith("*"), 24, 16))
                For Each Line As String In FilLin
                    ' Asterisks are removed, and each line starting with word index 11 (the point
                    ' name) begins a new block. Following lines are joined onto the current block.
                    Line = Line.Replace("*", "")
                    If Line.StartsWith("11") Then
                        If GenStrings.IsValid(CurBlk) Then BlkLst.Add(CurBlk)
                        CurBlk = ""
                    End If
                    CurBlk &= Line
                Next
                ' The last block has no following 11 line, so it is added after the loop.
                If GenStrings.IsValid(CurBlk) Then BlkLst.Add(CurBlk)
                For Each Blk As String In BlkLst
                    Dim NewPnt As New SurveyPoint
                    ' NaN marks northing and easting as not yet seen, so blocks without both
                    ' coordinates can be rejected below.
                    NewPnt.Northing = Double.NaN
                    NewPnt.Easting = Double.NaN
                    ' The block is cut into fixed-length words. The first two characters of each
                    ' word are its index, character 6 is the sign, and the digits start at
                    ' character 7.
                    Dim WrdLst As List(Of String) = GenStrings.SplitLength(Blk, WrdLen, True)
                    For Each Wrd As String In WrdLst
                        Wrd = Wrd.Trim
                        If GenStrings.IsValid(Wrd) Then
                            Dim WrdIdx As String = Wrd.Substring(0, 2)
                            ' The value is taken from index 7 on, with leading zeros removed; the
                            ' sign sits at index 6.
                            Dim WrdVal As String = Wrd.Substring(7).TrimStart("0"c)
                            Dim WrdSgn As String = If(Wrd.Substring(6, 1) = "-", "-", "")
                            Select Case WrdIdx
                                Case "11"
                                    NewPnt.Point = WrdVal
                                ' Words with index 41–49 or 71–79 are joined with single spaces to
                                ' form the description.
                                Case "41" To "49", "71" To "79"
                                    NewPnt.RawDescription &= IIf(NewPnt.RawDescription.Length > 0, " ", "")
                                    NewPnt.RawDescription &= WrdVal.Trim
                                Case "81", "84"
                                    ' The last three digits are the decimal part. For the word
                                    ' "81..00+12345678", the digits "12345678" give easting
                                    ' 12345.678, and a '-' at position 6 makes it negative.
                                    Dim IntPrt As String = WrdVal.Substring(0, WrdVal.Length - 3)
                                    Dim DecPrt As String = WrdVal.Substring(WrdVal.Length - 3)
                                    NewPnt.Easting = Val(WrdSgn & IntPrt & "." & DecPrt)
                                Case "82", "85"
                                    Dim IntPrt As String = WrdVal.Substring(0, WrdVal.Length - 3)
                                    Dim DecPrt As String = WrdVal.Substring(WrdVal.Length - 3)
                                    NewPnt.Northing = Val(WrdSgn & IntPrt & "." & DecPrt)
                                Case "83", "86"
                                    ' Elevation uses two decimal places, so the digits "00012345"
                                    ' become 123.45.
                                    Dim IntPrt As String = WrdVal.Substring(0, WrdVal.Length - 2)
                                    Dim DecPrt As String = WrdVal.Substring(WrdVal.Length - 2)
                                    NewPnt.Elevation = Val(WrdSgn & IntPrt & "." & DecPrt)
                            End Select
                        End If
                    Next
                    ' A point is kept only when it has a name and both plan coordinates.
                    ' FullDescription is set only in this branch.
                    If GenStrings.IsValid(NewPnt.Point) Then
                        NewPnt.RawDescription = NewPnt.RawDescription.Trim
                        NewPnt.FullDescription = NewPnt.RawDescription
                        If Not Double.IsNaN(NewPnt.Northing) AndAlso Not Double.IsNaN(NewPnt.Easting) Then
                            UpdateExtents(NewPnt.Location)
                            _PntLst.Add(NewPnt)
                        End If
                    End If
                Next
                _ValFil = True

            Case ".JXL"

                Dim XmlDoc As New Xml.XmlDocument
                ' XmlResolver is set to Nothing so loading resolves no external resources.
                XmlDoc.XmlResolver = Nothing
                XmlDoc.Load(FilNam)
                If XmlDoc IsNot Nothing Then
                    ' Each PointRecord element becomes one point, whatever its children contain.
                    Dim PntRcd As Xml.XmlNodeList = XmlDoc.GetElementsByTagName("PointRecord")
                    For Each PntNod As Xml.XmlNode In PntRcd
                        Dim NewPnt As New SurveyPoint
                        For Each ChdNod As Xml.XmlNode In PntNod
                            Select Case ChdNod.LocalName
                                Case "Name"
                                    NewPnt.Point = ChdNod.InnerText
                                ' A Grid or ComputedGrid child supplies the coordinates. When both
                                ' are present, the later one wins. Val returns 0 for text that
                                ' does not start with a number.
                                Case "Grid", "ComputedGrid"
                                    NewPnt.Northing = Val(ChdNod.SelectSingleNode("North").InnerText)
                                    NewPnt.Easting = Val(ChdNod.SelectSingleNode("East").InnerText)
                                    NewPnt.Elevation = Val(ChdNod.SelectSingleNode("Elevation").InnerText)
                                Case "Code"
                                    NewPnt.RawDescription = ChdNod.InnerText
                            End Select
                        Next
                        ' Records without a grid child are still added, with their coordinates
                        ' left at default.
                        UpdateExtents(NewPnt.Location)
                        _PntLst.Add(NewPnt)
                    Next
                End If
                _ValFil = True

            Case ".LUP"

                Using BR As New IO.BinaryReader(IO.File.Open(FilNam, IO.FileMode.Open, IO.FileAccess.Read))
                    Dim SkpStr As String = New String(BR.ReadChars(10))
                    ' Only a file whose version text trims to "3.0" is parsed, but IsValid is set
                    ' either way.
                    Dim FilVer As String = New String(BR.ReadChars(6))
                    If FilVer.Trim = "3.0" Then
                        Dim NumPnt As Short = BR.ReadInt16
                        SkpStr = New String(BR.ReadChars(40))
                        BR.ReadBytes(46)
                        ' A VB For evaluates its upper bound once, so a single Int16 read supplies
                        ' the count of 20-byte entries to skip. The same applies to the 18-byte
                        ' entries below.
                        For Idx As Short = 0 To BR.ReadInt16 - 1
                            BR.ReadBytes(20)
                        Next
                        BR.ReadInt16()
                        For Idx As Integer = 0 To BR.ReadInt16 - 1
                            BR.ReadBytes(18)
                        Next
                        ' Each point is read as a fixed sequence of fields around an 8-character
                        ' name, two Doubles and a Single elevation. The remaining fields are read
                        ' only to move past them.
                        For Idx As Short = 1 To NumPnt
                            SkpStr = New String(BR.ReadChars(8))
                            BR.ReadInt16()
                            Dim PntNam As String = New String(BR.ReadChars(8))
                            Dim Nor As Double = BR.ReadDouble
                            Dim Eas As Double = BR.ReadDouble
                            Dim Elv As Single = BR.ReadSingle
                            BR.ReadInt16()
                            BR.ReadInt16()
                            BR.ReadInt16()
                            BR.ReadInt16()
                            BR.ReadInt16()
                            SkpStr = New String(BR.ReadChars(8))
                            SkpStr = New String(BR.ReadChars(1))
                            SkpStr = New String(BR.ReadChars(7))
                            SkpStr = New String(BR.ReadChars(7))
                            BR.ReadSingle()
                            BR.ReadSingle()
                            BR.ReadSingle()
                            ' The description is length-prefixed: an Int16 gives the number of
                            ' characters read next.
                            Dim DesLen As Short = BR.ReadInt16
                            Dim Des As String = New String(BR.ReadChars(DesLen))
                            Dim NewPnt As New SurveyPoint
                            NewPnt.Point = PntNam
                            NewPnt.Northing = Nor
                            NewPnt.Easting = Eas
                            NewPnt.Elevation = Elv
                            NewPnt.RawDescription = Des.Trim
                            UpdateExtents(NewPnt.Location)
                            _PntLst.Add(NewPnt)
                        Next
                    End If
                    BR.Close()
                End Using
                _ValFil = True

            Case ".MDB"

                ' The database is read from a copy at a fixed temp name. The POINTS table's PNO,
                ' NTH, EST and ELV columns are read by name.
                Dim TmpMdbNam As String = IO.Path.GetTempPath & "tempfile.mdb"
                System.IO.File.Copy(FilNam, TmpMdbNam)
                EchoString(ActEdt, "DS> Reading Point Table ...", False)
                Dim TmpDt As DataTable = GenDatabase.DbGetDataTable(TmpMdbNam, "POINTS")
                EchoString(ActEdt, "DS> Reading Point Table ... Done.", True)
                If TmpDt.Rows.Count > 0 Then
                    For Row As Integer = 0 To TmpDt.Rows.Count - 1
                        Dim AddPnt As New SurveyPoint
                        AddPnt.Point = TmpDt.Rows(Row)("PNO")
                        AddPnt.Northing = TmpDt.Rows(Row)("NTH")
                        AddPnt.Easting = TmpDt.Rows(Row)("EST")
                        AddPnt.Elevation = TmpDt.Rows(Row)("ELV")
                        ' DSC may be null, in which case the point's description is left unset.
                        If Not IsDBNull(TmpDt.Rows(Row)("DSC")) Then AddPnt.RawDescription = TmpDt.Rows(Row)("DSC")
                        UpdateExtents(AddPnt.Location)
                        _PntLst.Add(AddPnt)
                    Next
                End If
                System.IO.File.Delete(TmpMdbNam)
                _ValFil = True

            Case ".PRO"

                Using SR As New IO.StreamReader(FilNam, Text.Encoding.Default)
                    Do While SR.Peek >= 0
                        Dim Line As String = SR.ReadLine.Trim
                        ' Only lines starting with STORE, in any case, are read. This is the same
                        ' layout that Export writes for .PRO.
                        If Line.ToUpper.StartsWith("STORE") Then
                            Dim Pieces As New List(Of String)(Line.Split(",", StringSplitOptions.None))
                            Dim CurPnt As New SurveyPoint
                            ' For the line "STORE    101,5000.0,2000.0,100.0 *CP", Substring(5)
                            ' leaves the name "101". The fourth field is split at "*" into
                            ' elevation 100.0 and description "CP".
                            CurPnt.Point = Pieces(0).Trim.Substring(5).Trim
                            CurPnt.Northing = CDbl(Pieces(1).Trim)
                            CurPnt.Easting = CDbl(Pieces(2).Trim)
                            CurPnt.Elevation = CDbl(GenStrings.SplitFirst(Pieces(3).Trim, "*"))
                            CurPnt.RawDescription = GenStrings.SplitLast(Pieces(3).Trim, "*")
                            UpdateExtents(CurPnt.Location)
                            _PntLst.Add(CurPnt)
                        End If
                    Loop
                    SR.Close()
                End Using
                _ValFil = True

            Case ".TDS"

                Dim PntStr As String
                Dim DesStr As String
                Dim Nor As Double
                Dim Eas As Double
                Dim Elv As Double
                Dim FilHan As Integer = FreeFile()
                FileOpen(FilHan, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                ' Only a file starting with the 25-character job-file title is parsed, but IsValid
                ' is set either way.
                If InputString(FilHan, 25) = "TDS Construction Job File" Then
                    ' Records start at position 3300 and take 35 + 50 + 24 + 43 = 152 bytes each.
                    ' A 3603-byte file gives (303 \ 152) + 1 = 2 records.
                    Dim NumRcd As Integer = (LOF(FilHan) - 3300) \ 152 + 1
                    If NumRcd > 0 Then
                        Seek(FilHan, 3300)
                        For Rcd As Integer = 0 To NumRcd - 1
                            Dim PntRaw As String = InputString(FilHan, 35)
                            Dim DesRaw As String = InputString(FilHan, 50)
                            FileGet(FilHan, Nor)
                            FileGet(FilHan, Eas)
                            FileGet(FilHan, Elv)
                            InputString(FilHan, 43)
                            ' Null padding is removed from the fixed-length name and description
                            ' fields before trimming.
                            PntStr = PntRaw.Replace(vbNullChar, "")
                            DesStr = DesRaw.Replace(vbNullChar, "")
                            Dim AddPnt As New SurveyPoint
                            AddPnt.Point = PntStr.Trim
                            AddPnt.Northing = Nor
                            AddPnt.Easting = Eas
                            AddPnt.Elevation = Elv
                            AddPnt.RawDescription = DesStr.Trim
                            UpdateExtents(AddPnt.Location)
                            _PntLst.Add(AddPnt)
                        Next
                    End If
                End If
                FileClose(FilHan)
                _ValFil = True

            Case ".XLSX"

                Dim DatSet As New DataSet
                ' Only the first sheet's table is used. Column matching follows the same alias
                ' lists as the delimited-text import.
                GenDataTable.LoadXLSx(DatSet, FilNam)
                If DatSet.Tables.Count > 0 Then

                    Dim ColPnt As String = ""
                    Dim ColNor As String = ""
                    Dim ColEas As String = ""
                    Dim ColElv As String = ""
                    Dim ColDes As String = ""

                    Dim DatTbl As DataTable = DatSet.Tables(0)

                    Dim ColNamPnt As New List(Of String)(New String() {"P", "PNT", "NAME", "POINT"})
                    Dim ColNamNor As New List(Of String)(New String() {"N", "NOR", "NORTH", "NORTHING", "Y", "INSPTY"})
                    Dim ColNamEas As New List(Of String)(New String() {"E", "EAS", "EAST", "EASTING", "X", "INSPTX"})
                    Dim ColNamElv As New List(Of String)(New String() {"Z", "ELV", "ELEV", "ELEVATION", "INSPTZ"})
                    Dim ColNamDes As New List(Of String)(New String() {"D", "DES", "DESC", "DESCRIPTION"})
                    For Each Col As DataColumn In DatTbl.Columns
                        If ColNamPnt.Contains(Col.ColumnName.ToUpper) Then ColPnt = Col.ColumnName
                        If ColNamNor.Contains(Col.ColumnName.ToUpper) Then ColNor = Col.ColumnName
                        If ColNamEas.Contains(Col.ColumnName.ToUpper) Then ColEas = Col.ColumnName
                        If ColNamElv.Contains(Col.ColumnName.ToUpper) Then ColElv = Col.ColumnName
                        If ColNamDes.Contains(Col.ColumnName.ToUpper) Then ColDes = Col.ColumnName
                    Next

                    If ColNor.Length > 0 AndAlso ColEas.Length > 0 Then

                        EchoString(ActEdt, "DS> Reading Point Table ...", False)

                        GenDataTable.PurgeEmptyRows(DatTbl)

                        Dim AutoId As UInteger = 1UI
                        If DatTbl.Rows.Count > 0 Then
                            For Row As Integer = 0 To DatTbl.Rows.Count - 1
                                Dim NewPnt As New SurveyPoint
                                Dim NewExt As New Dictionary(Of String, String)
                                For Col As Integer = 0 To DatTbl.Columns.Count - 1
                                    Dim ValStr As String = ""
                                    Dim ColNam As String = DatTbl.Columns.Item(Col).ColumnName
                                    If Not IsDBNull(DatTbl.Rows(Row)(Col)) Then ValStr = DatTbl.Rows(Row)(Col)
                                    Select Case DatTbl.Columns.Item(Col).ColumnName
                                        Case ColPnt
                                            NewPnt.Point = ValStr
                                        ' Unlike the text import, a non-numeric coordinate does
                                        ' not reject the row. The value is just left unset and the
                                        ' point is still added.
                                        Case ColNor
                                            If IsNumeric(ValStr) Then NewPnt.Northing = GenStrings.ToDouble(ValStr)
                                        Case ColEas
                                            If IsNumeric(ValStr) Then NewPnt.Easting = GenStrings.ToDouble(ValStr)
                                        Case ColElv
                                            If IsNumeric(ValStr) Then NewPnt.Elevation = GenStrings.ToDouble(ValStr)
                                        Case ColDes
                                            If GenStrings.IsValid(ValStr) Then NewPnt.RawDescription = ValStr
                                        Case Else
                                            NewExt.Add(ColNam, ValStr)
                                    End Select
                                Next
                                If NewPnt.Point = "" Then
                                    NewPnt.Point = AutoId.ToString
                                    AutoId += 1UI
                                End If
                                NewPnt.Extended = NewExt
                                UpdateExtents(NewPnt.Location)
                                _PntLst.Add(NewPnt)
                            Next
                            ' IsValid is set only when North/East columns were found and at least
                            ' one row remained after the empty-row purge.
                            _ValFil = True
                        End If

                        EchoString(ActEdt, "DS> Reading Point Table ... Done.", True)

                    Else

                        EchoString(ActEdt, "DS> Cannot Find North/East Columns !!!", True)

                    End If

                End If
                DatSet.Clear()

            Case ".ZAK"

                ' Same copy-and-read approach as .MDB, using the Coordinates table's P, N, E, Z
                ' and D columns.
                Dim TmpMdbNam As String = IO.Path.GetTempPath & "tempfile.mdb"
                System.IO.File.Copy(FilNam, TmpMdbNam)
                EchoString(ActEdt, "DS> Reading Point Table ...", False)
                Dim TmpDt As DataTable = GenDatabase.DbGetDataTable(TmpMdbNam, "Coordinates")
                EchoString(ActEdt, "DS> Reading Point Table ... Done.", True)
                If TmpDt.Rows.Count > 0 Then
                    For Row As Integer = 0 To TmpDt.Rows.Count - 1
                        Dim AddPnt As New SurveyPoint
                        AddPnt.Point = TmpDt.Rows(Row)("P")
                        AddPnt.Northing = TmpDt.Rows(Row)("N")
                        AddPnt.Easting = TmpDt.Rows(Row)("E")
                        AddPnt.Elevation = TmpDt.Rows(Row)("Z")
                        AddPnt.RawDescription = TmpDt.Rows(Row)("D")
                        UpdateExtents(AddPnt.Location)
                        _PntLst.Add(AddPnt)
                    Next
                End If
                System.IO.File.Delete(TmpMdbNam)
                _ValFil = True

        End Select

    End Sub
    ''' <summary>
    ''' Writes every point in _PntLst in the layout chosen by the upper-cased extension. Returns
    ''' True when a layout branch completes and False for any other extension.
    ''' </summary>
    Public Function Export(FilNam As String) As Boolean

        Dim Res As Boolean = False
        ' The handle is reserved up front, but only the layouts that use VB file functions open
        ' it.
        Dim FilHan As Integer = FreeFile()
        Dim Ext As String = IO.Path.GetExtension(FilNam).ToUpper

        Select Case Ext

            Case ".ASC", ".CSV", ".TXT"

                ' The five fixed columns are followed by one text column for each distinct
                ' Extended key, added in the order the keys are first met across all points.
                Dim AppAtr As Boolean = False
                Dim TmpDst As New DataSet
                TmpDst.DataSetName = IO.Path.GetFileNameWithoutExtension(FilNam)
                Dim TmpTab As DataTable = TmpDst.Tables.Add("Points")
                TmpTab.Columns.Add("PNT", GetType(String))
                TmpTab.Columns.Add("NOR", GetType(Double))
                TmpTab.Columns.Add("EAS", GetType(Double))
                TmpTab.Columns.Add("ELV", GetType(Double))
                TmpTab.Columns.Add("DES", GetType(String))

                'Check Extended Data
                For Each Pnt As SurveyPoint In _PntLst
                    If Pnt.Extended IsNot Nothing Then
                        Dim CurExt As Dictionary(Of String, String) = Pnt.Extended
                        For Each Atr In CurExt
                            If TmpTab.Columns.Contains(Atr.Key) = False Then
                                TmpTab.Columns.Add(Atr.Key, GetType(String))
                                AppAtr = True
                            End If
                        Next
                    End If
                Next

                For Each Pnt As SurveyPoint In _PntLst
                    Dim NewRow As DataRow = TmpTab.Rows.Add
                    NewRow(0) = Pnt.Point
                    NewRow(1) = Pnt.Northing
                    NewRow(2) = Pnt.Easting
                    NewRow(3) = Pnt.Elevation
                    NewRow(4) = Pnt.RawDescription
                    ' Points that lack a given key leave that cell empty.
                    If AppAtr AndAlso Pnt.Extended IsNot Nothing Then
                        Dim CurExt As Dictionary(Of String, String) = Pnt.Extended
                        For Each Atr In CurExt
                            If TmpTab.Columns.Contains(Atr.Key) Then NewRow(Atr.Key) = Atr.Value
                        Next
                    End If
                Next
                GenDataTable.SaveCSV(TmpDst.Tables(0), FilNam)
                TmpDst.Clear()
                Res = True

            Case ".AUF"

                Using SW As New IO.StreamWriter(FilNam, False, Text.Encoding.Default)
                    For Each Pnt As SurveyPoint In _PntLst
                        Dim LckPnt As List(Of String) = GenStrings.CharList(Pnt.Point, True)
                        Dim LckDsc As List(Of String) = GenStrings.CharList(Pnt.RawDescription, True)
                        ' Field order is point, northing, easting, elevation, description,
                        ' matching the .AUF import. Commas are removed from descriptions so the
                        ' field count stays at five.
                        SW.WriteLine(String.Format("{0},{1},{2},{3},{4}", Pnt.Point, Pnt.Northing, Pnt.Easting, Pnt.Elevation, Pnt.RawDescription.Replace(",", "")))
                    Next
                End Using
                Res = True

            Case ".CAL"

                Using SW As New IO.StreamWriter(FilNam, False, Text.Encoding.Default)
                    SW.WriteLine("AC:PD")
                    For Each Pnt As SurveyPoint In _PntLst
                        ' Each point is written as PN, XX, YY, ZZ and PD lines. On import, the
                        ' next point's PN repeats a code and closes the block, and the appended
                        ' sentinel closes the last one.
                        SW.WriteLine("PN:" & Pnt.Point)
                        SW.WriteLine("XX:" & Pnt.Easting)
                        SW.WriteLine("YY:" & Pnt.Northing)
                        SW.WriteLine("ZZ:" & Pnt.Elevation)
                        SW.WriteLine("PD:" & Pnt.RawDescription)
                    Next
                    SW.Close()
                    Res = True
                End Using

            Case ".CR5"

                Dim MinPnt As Integer = Integer.MaxValue
                Dim MaxPnt As Integer = Integer.MinValue
                Dim TdsHdr As TripodDataHeader
                Dim TdsRcd As TripodDataRecord
                For Each Pnt As SurveyPoint In _PntLst
                    ' Only point names that IsNumeric accepts contribute to the lowest and highest
                    ' numbers stored in the header.
                    If IsNumeric(Pnt.Point) Then
                        Dim CurVal As Integer = CInt(Pnt.Point)
                        MinPnt = Math.Min(MinPnt, CurVal)
                        MaxPnt = Math.Max(MaxPnt, CurVal)
                    End If
                Next
                ' When the names are not consecutive in list order, the header's first number is
                ' written as −1.
                If Not IsSequential(_PntLst) Then MinPnt = -1
                TdsHdr.Fil = IO.Path.GetFileNameWithoutExtension(FilNam)
                TdsHdr.Fut = "Created by AlreMex Civil/Survey"
                TdsHdr.Fst = MinPnt
                TdsHdr.Lst = MaxPnt
                ' Binary-mode FileOpen does not truncate an existing file, so the old file is
                ' deleted first to stop leftover bytes from surviving past the new end.
                If System.IO.File.Exists(FilNam) Then System.IO.File.Delete(FilNam)
                FileOpen(FilHan, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                FilePut(FilHan, TdsHdr)
                For Each Pnt As SurveyPoint In _PntLst
                    TdsRcd.Pnt = Pnt.Point & StrDup(10, Chr(0))
                    TdsRcd.Nor = Pnt.Northing
                    TdsRcd.Eas = Pnt.Easting
                    TdsRcd.Elv = Pnt.Elevation
                    ' Null characters pad short text. FilePut then writes each fixed-length field
                    ' at exactly its declared size, so unused bytes become nulls.
                    TdsRcd.Des = Pnt.RawDescription & StrDup(32, Chr(0))
                    FilePut(FilHan, TdsRcd)
                Next
                FileClose(FilHan)
                Res = True

            Case ".CRD"

                Dim SvCD0 As New SurvCADDAlphaHeader
                Dim SvCC0 As New SurvCADDAlphaRecord
                ' The date text is padded with nulls, and only the 32-byte field width is written.
                SvCD0.DatTim = Format(Now, "MM/dd/yyyy") & StrDup(32, Chr(0))
                SvCD0.FilDes = "Created by AlreMex Civil/Survey" & StrDup(32, Chr(0))
                ' This tag is what the .CRD import checks to pick the named-record branch.
                SvCD0.FilFmt = "New CRD Format" & StrDup(32, Chr(0))
                SvCD0.Id = 0.0
                If System.IO.File.Exists(FilNam) Then System.IO.File.Delete(FilNam)
                FileOpen(FilHan, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                FilePut(FilHan, SvCD0)
                For Each Pnt As SurveyPoint In _PntLst
                    SvCC0.Id = Pnt.Point & StrDup(10, Chr(0))
                    SvCC0.Nor = Pnt.Northing
                    SvCC0.Eas = Pnt.Easting
                    SvCC0.Elv = Pnt.Elevation
                    SvCC0.Des = Pnt.RawDescription & StrDup(32, Chr(0))
                    FilePut(FilHan, SvCC0)
                Next
                FileClose(FilHan)
                Res = True

            Case ".CRDB"

                ' The target is removed first because it is replaced later by a copy of the
                ' database that sqlite3 creates.
                System.IO.File.Delete(FilNam)
                Dim TmpSqlNam As String = IO.Path.GetTempPath & "tempfile.sql"
                Dim TmpOutNam As String = IO.Path.GetTempPath & "tempfile.out"
                Using SW As New IO.StreamWriter(TmpSqlNam, False, Text.Encoding.Default)
                    SW.WriteLine("PRAGMA foreign_keys=OFF;")
                    SW.WriteLine("BEGIN TRANSACTION;")
                    ' Defines the Coordinates table that the .CRDB import's six-value rule relies
                    ' on: P, N, E, Z, D and LockStatus.
                    SW.WriteLine("CREATE TABLE 'Coordinates' ('P' char(255) CONSTRAINT 'PointID' PRIMARY KEY, 'N' double, 'E' double, 'Z' double, 'D' char(255), 'LockStatus' INTEGER NOT NULL DEFAULT 0);")
                    For Each Pnt As SurveyPoint In _PntLst
                        ' Single quotes are doubled for SQL string literals, and commas are
                        ' removed from descriptions.
                        SW.WriteLine(String.Format("INSERT INTO Coordinates VALUES('{0}',{1},{2},{3},'{4}',0);", Pnt.Point.Replace("'", "''"), Pnt.Northing, Pnt.Easting, Pnt.Elevation, Pnt.RawDescription.Replace(",", "").Replace("'", "''")))
                    Next
                    ' The GISData and Feature tables are created empty, and no attributes are
                    ' written into them.
                    SW.WriteLine("CREATE TABLE GISData (PointID TEXT NOT NULL, FeatureID INTEGER NOT NULL DEFAULT 0, Attribute TEXT COLLATE NOCASE NOT NULL, Type INTEGER NOT NULL DEFAULT 0, strValue TEXT, intValue INTEGER, doubleValue REAL, PRIMARY KEY(PointID, Attribute), FOREIGN KEY(FeatureID) REFERENCES Feature(ID));")
                    SW.WriteLine("CREATE TABLE Feature (ID INTEGER PRIMARY KEY , NAME TEXT COLLATE NOCASE NOT NULL);")
                    SW.WriteLine("CREATE UNIQUE INDEX pt_attr_index ON GISData(PointID, Attribute COLLATE NOCASE);")
                    SW.WriteLine("COMMIT;")
                    SW.Close()
                End Using
                Dim SQLite3 As String = IO.Path.GetTempPath & "sqlite3.exe"
                ' sqlite3 opens tempfile.out as a new database and runs the script with .read. The
                ' temp working directory below makes the relative names resolve.
                Dim SQLite3Arg As String = "tempfile.out '.read tempfile.sql'".Replace("'", Chr(34))
                'Extract sqlite3.exe to the temp folder
                DotNetSupp.GenCompression.DecompressFile(My.Application.Info.DirectoryPath & "\" & "SupportExec.bin", IO.Path.GetFileName(SQLite3), IO.Path.GetTempPath)
                'Execute program
                Using TmpPrc As New Process
                    With TmpPrc
                        .StartInfo.CreateNoWindow = True
                        .StartInfo.Arguments = SQLite3Arg
                        .StartInfo.FileName = SQLite3
                        .StartInfo.UseShellExecute = False
                        .StartInfo.WorkingDirectory = IO.Path.GetTempPath
                        .Start()
                        .WaitForExit()
                    End With
                End Using
                ' True is returned only when sqlite3 produced the database and the copy to the
                ' target exists.
                If System.IO.File.Exists(TmpOutNam) Then
                    System.IO.File.Copy(TmpOutNam, FilNam, True)
                    If System.IO.File.Exists(FilNam) Then Res = True
                End If

                'CLEANUP
                If Not Debugger.IsAttached Then
                    System.IO.File.Delete(SQLite3)
                    System.IO.File.Delete(TmpSqlNam)
                    System.IO.File.Delete(TmpOutNam)
                End If

            Case ".DBF"

                ' Only the five fixed columns are written. Extended attributes are not included in
                ' this layout.
                Dim TmpTab As New DataTable
                TmpTab.Columns.Add("PNT", GetType(String))
                TmpTab.Columns.Add("NOR", GetType(Double))
                TmpTab.Columns.Add("EAS", GetType(Double))
                TmpTab.Columns.Add("ELV", GetType(Double))
                TmpTab.Columns.Add("DES", GetType(String))

                For Each Pnt As SurveyPoint In _PntLst
                    Dim NewRow As DataRow = TmpTab.Rows.Add
                    NewRow(0) = Pnt.Point
                    NewRow(1) = Pnt.Northing
                    NewRow(2) = Pnt.Easting
                    NewRow(3) = Pnt.Elevation
                    NewRow(4) = Pnt.RawDescription
                Next
                GenDataTable.SaveDBF(TmpTab, FilNam)
                TmpTab.Clear()
                Res = True

            Case ".SHP"

                ' A PointZ shapefile with the DBF export's fields, one record a point.
                Using ShpFil As New ShapeFile With {.EchoCmds = False}
                    ShpFil.Create(FilNam, ShapeSupport.ShapeType.PointZ)
                    ShpFil.AddField("PNT", "C", 32, 0)
                    ShpFil.AddField("NOR", "N", 18, 6)
                    ShpFil.AddField("EAS", "N", 18, 6)
                    ShpFil.AddField("ELV", "N", 18, 6)
                    ShpFil.AddField("DES", "C", 64, 0)
                    For Each Pnt As SurveyPoint In _PntLst
                        ShpFil.WritePoint(Pnt.Location)
                        ' Numbers are formatted with the invariant culture, so a decimal point is
                        ' used whatever the machine's locale.
                        ShpFil.WriteData(New Dictionary(Of String, String) From {{"PNT", Pnt.Point}, {"NOR", Pnt.Northing.ToString(Globalization.CultureInfo.InvariantCulture)},
                                         {"EAS", Pnt.Easting.ToString(Globalization.CultureInfo.InvariantCulture)}, {"ELV", Pnt.Elevation.ToString(Globalization.CultureInfo.InvariantCulture)},
                                         {"DES", Pnt.RawDescription}})
                    Next
                End Using
                Res = True

            Case ".DXF"

                Using SW As New IO.StreamWriter(FilNam, False, Text.Encoding.Default)

                    SW.WriteLine("  0")
                    SW.WriteLine("SECTION")
                    SW.WriteLine("  2")
                    SW.WriteLine("HEADER")

                    ' The header sets the drawing's point display mode and size variables so the
                    ' exported points are drawn with a visible symbol.
                    SW.WriteLine("  9")
                    SW.WriteLine("$PDMODE")
                    SW.WriteLine(" 70")
                    SW.WriteLine("32")
                    SW.WriteLine("  9")
                    SW.WriteLine("$PDSIZE")
                    SW.WriteLine(" 40")
                    SW.WriteLine("2.0")
                    SW.WriteLine("  0")
                    SW.WriteLine("ENDSEC")

                    SW.WriteLine("  0")
                    SW.WriteLine("SECTION")
                    SW.WriteLine("  2")
                    SW.WriteLine("ENTITIES")

                    For Each Pnt As SurveyPoint In _PntLst

                        '  0
                        'POINT
                        '  8
                        '0
                        ' 10
                        '7189905.76819215
                        ' 20
                        '409122.675824608
                        ' 38
                        'ELEVATION

                        SW.WriteLine("  0")
                        SW.WriteLine("POINT")
                        SW.WriteLine("  8")
                        SW.WriteLine("0")
                        SW.WriteLine(" 10")
                        SW.WriteLine(Pnt.Easting)
                        SW.WriteLine(" 20")
                        SW.WriteLine(Pnt.Northing)
                        ' The POINT entity's height is written as group 38 (elevation), with
                        ' easting as group 10 and northing as group 20, all on layer 0.
                        SW.WriteLine(" 38")
                        SW.WriteLine(Pnt.Elevation)

                        ' Empty or blank names produce no label.
                        If Pnt.Point.Trim.Length > 0 Then

                            '  0
                            'TEXT
                            '  8
                            '0
                            ' 10
                            '7189909.2970135
                            ' 20
                            '409119.21826493
                            ' 30
                            '0.0
                            ' 40
                            '4.0
                            '  1
                            '2002

                            SW.WriteLine("  0")
                            SW.WriteLine("TEXT")
                            SW.WriteLine("  8")
                            SW.WriteLine("0")
                            SW.WriteLine(" 10")
                            ' Labels use text height 4.0. The name sits 3 units east of the point,
                            ' and the description sits 3 east and 5 south, so the two do not
                            ' overlap.
                            SW.WriteLine(Pnt.Easting + 3)
                            SW.WriteLine(" 20")
                            SW.WriteLine(Pnt.Northing + 0)
                            SW.WriteLine(" 30")
                            SW.WriteLine(Pnt.Elevation)
                            SW.WriteLine(" 40")
                            SW.WriteLine("4.0")
                            SW.WriteLine("  1")
                            SW.WriteLine(Pnt.Point)

                        End If

                        If Pnt.RawDescription.Trim.Length > 0 Then

                            '  0
                            'TEXT
                            '  8
                            '0
                            ' 10
                            '7189909.2970135
                            ' 20
                            '409119.21826493
                            ' 30
                            '0.0
                            ' 40
                            '4.0
                            '  1
                            '2002

                            SW.WriteLine("  0")
                            SW.WriteLine("TEXT")
                            SW.WriteLine("  8")
                            SW.WriteLine("0")
                            SW.WriteLine(" 10")
                            SW.WriteLine(Pnt.Easting + 3)
                            SW.WriteLine(" 20")
                            SW.WriteLine(Pnt.Northing - 5)
                            SW.WriteLine(" 30")
                            SW.WriteLine(Pnt.Elevation)
                            SW.WriteLine(" 40")
                            SW.WriteLine("4.0")
                            SW.WriteLine("  1")
                            SW.WriteLine(Pnt.RawDescription)

                        End If

                    Next

                    SW.WriteLine("  0")
                    SW.WriteLine("ENDSEC")
                    SW.WriteLine("  0")
                    SW.WriteLine("EOF")
                    SW.Close()

                End Using
                Res = True

            Case ".DAT"

                Using SW As New IO.StreamWriter(FilNam, False, Text.Encoding.Default)
                    For Each Pnt As SurveyPoint In _PntLst
                        SW.WriteLine(String.Format("{0},{1},{2},{3},{4}", Pnt.Point, Pnt.Easting, Pnt.Northing, Pnt.Elevation, Pnt.RawDescription.Replace(",", "")))
                    Next
                End Using
                Res = True

            Case ".KML"

                Dim StrMod As New Text.StringBuilder(100000)
                ' The KML text is built in memory and written in one step at the end.
                StrMod.AppendLine("<?xml version='1.0' encoding='UTF-8'?>")
                StrMod.AppendLine("<kml xmlns='http://earth.google.com/kml/2.2'>")
                StrMod.AppendLine(StrDup(1, vbTab) & "<Document>")
                StrMod.AppendLine(StrDup(2, vbTab) & "<name>" & IO.Path.GetFileNameWithoutExtension(FilNam).Replace("&", "-") & "</name>")
                StrMod.AppendLine(StrDup(2, vbTab) & "<Style id='s_ylw-pushpin'>")
                StrMod.AppendLine(StrDup(3, vbTab) & "<IconStyle>")
                StrMod.AppendLine(StrDup(4, vbTab) & "<scale>1.2</scale>")
                StrMod.AppendLine(StrDup(4, vbTab) & "<Icon>")
                StrMod.AppendLine(StrDup(5, vbTab) & "<href>http://maps.google.com/mapfiles/kml/shapes/placemark_circle.png</href>")
                StrMod.AppendLine(StrDup(4, vbTab) & "</Icon>")
                StrMod.AppendLine(StrDup(3, vbTab) & "</IconStyle>")
                StrMod.AppendLine(StrDup(2, vbTab) & "</Style>")
                StrMod.AppendLine(StrDup(2, vbTab) & "<StyleMap id='m_ylw-pushpin'>")
                StrMod.AppendLine(StrDup(3, vbTab) & "<Pair>")
                StrMod.AppendLine(StrDup(4, vbTab) & "<key>normal</key>")
                StrMod.AppendLine(StrDup(4, vbTab) & "<styleUrl>#s_ylw-pushpin</styleUrl>")
                StrMod.AppendLine(StrDup(3, vbTab) & "</Pair>")
                StrMod.AppendLine(StrDup(3, vbTab) & "<Pair>")
                StrMod.AppendLine(StrDup(4, vbTab) & "<key>highlight</key>")
                StrMod.AppendLine(StrDup(4, vbTab) & "<styleUrl>#s_ylw-pushpin_hl</styleUrl>")
                StrMod.AppendLine(StrDup(3, vbTab) & "</Pair>")
                StrMod.AppendLine(StrDup(2, vbTab) & "</StyleMap>")
                StrMod.AppendLine(StrDup(2, vbTab) & "<Style id='s_ylw-pushpin_hl'>")
                StrMod.AppendLine(StrDup(3, vbTab) & "<IconStyle>")
                StrMod.AppendLine(StrDup(4, vbTab) & "<scale>1.2</scale>")
                StrMod.AppendLine(StrDup(4, vbTab) & "<Icon>")
                StrMod.AppendLine(StrDup(5, vbTab) & "<href>http://maps.google.com/mapfiles/kml/shapes/placemark_circle_highlight.png</href>")
                StrMod.AppendLine(StrDup(4, vbTab) & "</Icon>")
                StrMod.AppendLine(StrDup(3, vbTab) & "</IconStyle>")
                StrMod.AppendLine(StrDup(2, vbTab) & "</Style>")
                For Each Pnt As SurveyPoint In _PntLst
                    StrMod.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                    StrMod.AppendLine(StrDup(4, vbTab) & "<name>" & Pnt.Point & "</name>")
                    StrMod.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
                    ' Ampersands are replaced with "+" in the description table and with "-" in
                    ' the document name.
                    StrMod.Append("<tr><td align='right'>Point:</td><td><b>" & Pnt.Point.Replace("&", "+") & "</b></td></tr>")
                    StrMod.Append("<tr><td align='right'>Description:</td><td><b>" & Pnt.RawDescription.Replace("&", "+") & "</b></td></tr>")
                    ' Location Y is shown as latitude and X as longitude. A value of exactly 0 is
                    ' labelled S or W because only values above zero get N or E.
                    StrMod.Append("<tr><td align='right'>Latitude:</td><td><b>" & GenFormat.FmtDmsAng(Pnt.Location.Y, 2) & IIf(Pnt.Location.Y > 0, " N", " S") & "</b></td></tr>")
                    StrMod.Append("<tr><td align='right'>Longitude:</td><td><b>" & GenFormat.FmtDmsAng(Pnt.Location.X, 2) & IIf(Pnt.Location.X > 0, " E", " W") & "</b></td></tr>")
                    StrMod.Append("</table>]]></description>" & vbCrLf)
                    StrMod.AppendLine(StrDup(4, vbTab) & "<styleUrl>")
                    StrMod.AppendLine(StrDup(5, vbTab) & "#m_ylw-pushpin")
                    StrMod.AppendLine(StrDup(4, vbTab) & "</styleUrl>")
                    StrMod.AppendLine(StrDup(4, vbTab) & "<Point>")
                    StrMod.AppendLine(StrDup(5, vbTab) & "<coordinates>")
                    ' Placemark coordinates come from SupExtPoint3d.ToStringXY of the point's
                    ' location.
                    StrMod.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(Pnt.Location, ""))
                    StrMod.AppendLine(StrDup(5, vbTab) & "</coordinates>")
                    StrMod.AppendLine(StrDup(4, vbTab) & "</Point>")
                    StrMod.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                Next
                StrMod.AppendLine(StrDup(1, vbTab) & "</Document>")
                StrMod.AppendLine("</kml>")
                Using SW As New IO.StreamWriter(FilNam, False, Text.Encoding.Default)
                    SW.Write(StrMod.ToString)
                    SW.Close()
                End Using
                Res = True

            Case ".PRO"

                ' Eight decimal places are used for all three coordinates.
                Dim SvSTR As String = "0.00000000"
                FileOpen(FilHan, FilNam, Microsoft.VisualBasic.OpenMode.Output)
                For Each Pnt As SurveyPoint In _PntLst
                    Print(FilHan, " STORE ")
                    ' Fields are right-aligned in widths 6, 24, 24 and 15. Right keeps the last
                    ' characters, so a name such as "1234567" is written as "234567".
                    Print(FilHan, Right(Space(6) & Pnt.Point.Trim, 6))
                    Print(FilHan, ",")
                    Print(FilHan, Right(Space(24) & Format(Pnt.Northing, SvSTR), 24))
                    Print(FilHan, ",")
                    Print(FilHan, Right(Space(24) & Format(Pnt.Easting, SvSTR), 24))
                    Print(FilHan, ",")
                    Print(FilHan, Right(Space(15) & Format(Pnt.Elevation, SvSTR), 15))
                    Print(FilHan, " *")
                    Print(FilHan, Pnt.RawDescription.Trim)
                    Print(FilHan, vbCrLf)
                Next
                FileClose(FilHan)
                Res = True

            Case ".SCR"

                Using SW As New IO.StreamWriter(FilNam, False, Text.Encoding.Default)

                    ' A command script that draws a point and a 0.5 circle, defines three
                    ' attributes, groups them with a crossing selection around the origin into
                    ' block SVYPNT, and inserts that block once per point.
                    SW.WriteLine("_POINT 0,0,0")
                    SW.WriteLine("_CIRCLE 0,0,0 0.5")
                    SW.WriteLine("-ATTDEF" & vbCrLf & vbCrLf & "DESC" & vbCrLf & "DESC" & vbCrLf & vbCrLf & "_J _C 0,-2 1 0")
                    SW.WriteLine("-ATTDEF" & vbCrLf & vbCrLf & "ELEV" & vbCrLf & "ELEV" & vbCrLf & vbCrLf & "1,-0.5 1 0")
                    SW.WriteLine("-ATTDEF" & vbCrLf & vbCrLf & "POINT" & vbCrLf & "POINT" & vbCrLf & vbCrLf & "_J _C 0,1 1 0")
                    SW.WriteLine("_ZOOM _EXTENTS")
                    SW.WriteLine("-BLOCK" & vbCrLf & "SVYPNT" & vbCrLf & "0,0 _C 2,-2 -2,2 ")
                    ' With ATTREQ 1 and ATTDIA 0, each insert asks for its attribute values on the
                    ' command line. The three lines that follow each insert answer those prompts.
                    SW.WriteLine("_ATTREQ 1")
                    SW.WriteLine("_ATTDIA 0")

                    For Each Pnt As SurveyPoint In _PntLst
                        SW.WriteLine("-INSERT" & vbCrLf & "SVYPNT" & vbCrLf & ToStringXYZ(Pnt.Location, "") & vbCrLf & "1 1 0")
                        SW.WriteLine(Pnt.Point)
                        SW.WriteLine(Pnt.Elevation.ToString)
                        ' This layout writes FullDescription, while every other export writes
                        ' RawDescription.
                        SW.WriteLine(Pnt.FullDescription)
                    Next
                    SW.WriteLine("_ZOOM _EXTENTS _ZOOM 0.95x")
                    SW.Close()

                End Using
                Res = True

            Case ".XML"

                Using SW As New IO.StreamWriter(FilNam, False, Text.Encoding.Default)
                    SW.WriteLine("<?xml version='1.0'?>")
                    SW.WriteLine("<TableData>")
                    For Each Pnt As SurveyPoint In _PntLst
                        SW.WriteLine(StrDup(1, vbTab) & "<PointData>")
                        ' SecurityElement.Escape is applied to names and descriptions so XML
                        ' special characters are escaped. The numbers are written as plain text.
                        SW.WriteLine(StrDup(2, vbTab) & "<Name>" & Security.SecurityElement.Escape(Pnt.Point) & "</Name>")
                        SW.WriteLine(StrDup(2, vbTab) & "<Northing>" & Pnt.Northing & "</Northing>")
                        SW.WriteLine(StrDup(2, vbTab) & "<Easting>" & Pnt.Easting & "</Easting>")
                        SW.WriteLine(StrDup(2, vbTab) & "<Elevation>" & Pnt.Elevation & "</Elevation>")
                        SW.WriteLine(StrDup(2, vbTab) & "<Description>" & Security.SecurityElement.Escape(Pnt.RawDescription) & "</Description>")
                        SW.WriteLine(StrDup(1, vbTab) & "</PointData>")
                    Next
                    SW.WriteLine("</TableData>")
                    SW.Close()
                    Res = True
                End Using
                Res = True

            Case ".XLSX"

                Dim AppAtr As Boolean = False
                Dim TmpDst As New DataSet
                TmpDst.DataSetName = IO.Path.GetFileNameWithoutExtension(FilNam)
                Dim TmpTab As DataTable = TmpDst.Tables.Add("Points")
                TmpTab.Columns.Add("PNT", GetType(String))
                TmpTab.Columns.Add("NOR", GetType(Double))
                TmpTab.Columns.Add("EAS", GetType(Double))
                TmpTab.Columns.Add("ELV", GetType(Double))
                TmpTab.Columns.Add("DES", GetType(String))

                'Build Attributes Table
                Dim ExtDic As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
                ' Collects every value of each Extended key, with keys compared
                ' case-insensitively, so GenDataTable.FieldAnalyze can choose a column type from
                ' all values of a key.
                For Each Pnt As SurveyPoint In _PntLst
                    If Pnt.Extended IsNot Nothing Then
                        Dim CurExt As Dictionary(Of String, String) = Pnt.Extended
                        For Each Attr In CurExt
                            If ExtDic.ContainsKey(Attr.Key) = False Then ExtDic.Add(Attr.Key, New List(Of String))
                            ExtDic(Attr.Key).Add(Attr.Value)
                        Next
                    End If
                Next

                If ExtDic.Count > 0 Then
                    ' Field type "C" becomes a text column, while "F" and "N" both become Double
                    ' columns. Other types add no column.
                    Dim TmpFld As List(Of GenDataTable.DataField) = GenDataTable.FieldAnalyze(ExtDic)
                    For Each FldDsc As GenDataTable.DataField In TmpFld
                        Select Case FldDsc.FldTyp
                            Case "C"
                                TmpTab.Columns.Add(FldDsc.FldNam, GetType(String))
                            Case "F"
                                TmpTab.Columns.Add(FldDsc.FldNam, GetType(Double))
                            Case "N"
                                TmpTab.Columns.Add(FldDsc.FldNam, GetType(Double))
                        End Select
                    Next
                    AppAtr = True
                End If

                For Each Pnt As SurveyPoint In _PntLst
                    Dim NewRow As DataRow = TmpTab.Rows.Add
                    NewRow(0) = Pnt.Point
                    NewRow(1) = Pnt.Northing
                    NewRow(2) = Pnt.Easting
                    NewRow(3) = Pnt.Elevation
                    NewRow(4) = Pnt.RawDescription
                    If AppAtr AndAlso Pnt.Extended IsNot Nothing Then
                        Dim CurExt As Dictionary(Of String, String) = Pnt.Extended
                        For Each Attr In CurExt
                            If TmpTab.Columns(Attr.Key).DataType Is GetType(Double) Then
                                NewRow(Attr.Key) = GenStrings.ToDouble(Attr.Value)
                            ElseIf TmpTab.Columns(Attr.Key).DataType Is GetType(String) Then
                                NewRow(Attr.Key) = Attr.Value
                            End If
                        Next
                    End If
                Next
                GenDataTable.SaveXLSx(TmpDst, FilNam, True)
                TmpDst.Clear()
                Res = True

        End Select

        Return Res

    End Function
    ''' <summary>
    ''' Returns True when the integer values of the names, in list order, rise by exactly one from
    ''' the first point. For example "5","6","7" is sequential and "5","7" is not. The list must not
    ''' be empty, because the first point is read before the loop.
    ''' </summary>
    Private Function IsSequential(PntLst As List(Of SurveyPoint)) As Boolean
        Dim IsSeq As Boolean = True
        Dim NxtNum As Integer = GenStrings.ToInteger(PntLst(0).Point)
        For Each Pnt As SurveyPoint In PntLst
            If GenStrings.ToInteger(Pnt.Point) = NxtNum Then
                NxtNum += 1
            Else
                IsSeq = False
                Exit For
            End If
        Next
        Return IsSeq
    End Function

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _PrjCod As String
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _CreNam As String
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _DesStr As String
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _DatTim As Date
    ''' <summary>
    ''' Shared by every Import branch, which only appends to it, and by every Export branch, which
    ''' writes it in list order.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _PntLst As List(Of SurveyPoint)
    ''' <summary>
    ''' Backs IsValid. It is set by Import and never reset by the shown code.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _ValFil As Boolean
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _HorUni As Integer
    ''' <summary>
    ''' The six bound fields are maintained only by UpdateExtents and read by Extents.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MinEas As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MinNor As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MinElv As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MaxEas As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MaxNor As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MaxElv As Double


End Class
