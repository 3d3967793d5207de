' Stores and loads borehole logs: strata rows kept as a DataTable in an Xrecord under an entity's
' extension dictionary, header values read from a block reference's XData, and the same data
' exchanged with CorePro files on disk. SetBoreData and GetBoreData share one positional layout: a
' version entry, two count entries, a ¦-joined column header and one ¦-joined line per row, so a
' change to one must be mirrored in the other. CoreProRead accepts the binary 2.0 and text 3.0
' formats, while CoreProWrite always writes the 3.0 layout that its reader expects. Strata tables
' go through StrataTableGet and StrataTablePut in a similar ¦-separated text file. Apart from
' CoreBlockCheck, the methods that open database objects start no transaction of their own, so
' they must run inside the caller's open transaction.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp.GenStrings

Module GeoBoreSupport

    ''' <summary>
    ''' Key of the sub-dictionary inside the entity's extension dictionary; SetBoreData creates it
    ''' and GetBoreData looks it up, so both depend on this one name.
    ''' </summary>
    Private DicNam As String = "DSMW_GEOBOREDICT"
    ''' <summary>
    ''' Key of the Xrecord inside that sub-dictionary that holds the whole serialised table.
    ''' </summary>
    Private PriRec As String = "BOREDATA"
    ''' <summary>
    ''' Registered application name for the XData on bore blocks; GetBoreHead reads entries stored
    ''' under it and CoresInDrawing selects only inserts that carry it.
    ''' </summary>
    Public GeoDatNam As String = "DSMW_GEOBOREDATA"

    ''' <summary>
    ''' Rebuilds the table written by SetBoreData. Returns an empty table with no columns when the
    ''' entity has no extension dictionary, sub-dictionary or record, or when the record holds three
    ''' entries or fewer.
    ''' </summary>
    Public Function GetBoreData(ByVal PrcOid As ObjectId) As System.Data.DataTable
        Dim HolTbl As New System.Data.DataTable
        Using PrcEnt As Entity = PrcOid.GetObject(OpenMode.ForRead)
            Dim BorDic As ObjectId = PrcEnt.ExtensionDictionary
            If Not BorDic.IsNull = True Then
                Using GotDic As DBDictionary = BorDic.GetObject(OpenMode.ForWrite, False)
                    If GotDic.Contains(DicNam) = True Then
                        Dim PrmDic As DBDictionary = GotDic.GetAt(DicNam).GetObject(OpenMode.ForRead)
                        If PrmDic.Contains(PriRec) = True Then
                            Dim GotRec As Xrecord = PrmDic.GetAt(PriRec).GetObject(OpenMode.ForRead)
                            Dim RecTbl As New List(Of String)
                            ' Every entry's value is taken as text, whatever its type code.
                            Dim RecEnu As ResultBufferEnumerator = GotRec.Data.GetEnumerator
                            While RecEnu.MoveNext
                                RecTbl.Add(RecEnu.Current.Value.ToString)
                            End While
                            ' Entries 0 to 2 hold "DataVers¦1", "DataRows¦n" and "DataCols¦n", and
                            ' entry 3 holds the header, so at least four entries are needed before
                            ' any row can be read.
                            If RecTbl.Count > 3 Then
                                Dim CurVer As Integer = SplitLast(RecTbl(0), "¦")
                                ' ColCnt receives the second entry, which SetBoreData writes as
                                ' the row count, and RowCnt receives the third, the column count;
                                ' the loops below use them in exactly that sense.
                                Dim ColCnt As Integer = SplitLast(RecTbl(1), "¦")
                                Dim RowCnt As Integer = SplitLast(RecTbl(2), "¦")
                                Dim ColHdr As String = RecTbl(3)
                                Dim ColSpl As New List(Of String)(ColHdr.Split("¦"))
                                For Each TblCol In ColSpl
                                    Dim ColNam As String = TblCol.ToUpper
                                    ' The ToUpper comparison ignores case, so "Thick" and "THICK"
                                    ' both become Double, matching the types NewBoreEmpty gives
                                    ' these columns.
                                    If ColNam = "THICK" OrElse ColNam = "DEPTH" OrElse ColNam = "ELEVATION" Then
                                        HolTbl.Columns.Add(TblCol, GetType(Double))
                                    Else : HolTbl.Columns.Add(TblCol, GetType(String))
                                    End If
                                Next
                                ' Row lines start at entry 4, hence RowIdx + 3. With "DataRows¦2",
                                ' entries 4 and 5 are read; entries beyond the count are ignored,
                                ' and fewer than the count throw.
                                For RowIdx As Integer = 1 To ColCnt
                                    Dim TblRow As System.Data.DataRow = HolTbl.NewRow
                                    Dim RecRec As String = RecTbl(RowIdx + 3)
                                    Dim RecFlds As New List(Of String)(RecRec.Split("¦"))
                                    Dim RecCnt As Integer = RecFlds.Count
                                    ' Pads the split fields up to the column count so the indexing
                                    ' below stays in range. For example, with 8 columns and a line
                                    ' that splits into 6 fields, two "" are appended.
                                    For Ctr As Integer = RecCnt To RowCnt - 1
                                        RecFlds.Add("")
                                    Next
                                    For ColIdx As Integer = 1 To RowCnt
                                        ' Empty fields become 0.0 in Double columns and stay
                                        ' DBNull in text columns. Non-empty text is converted by
                                        ' the DataTable to the column type, so non-numeric text in
                                        ' a Double column throws.
                                        If RecFlds(ColIdx - 1) = "" Then
                                            If HolTbl.Columns(ColIdx - 1).DataType Is Type.GetType("System.Double") Then
                                                TblRow(ColIdx - 1) = 0.0
                                            End If
                                        Else : TblRow(ColIdx - 1) = RecFlds(ColIdx - 1)
                                        End If
                                    Next
                                    HolTbl.Rows.Add(TblRow)
                                Next
                            End If
                        End If
                    End If
                End Using
            End If
        End Using
        Return HolTbl
    End Function

    ''' <summary>
    ''' Each string (code 1000) entry is split at ¦, first part as key and second as value; other
    ''' entries, such as the leading application name, are skipped. Throws if the object is not a
    ''' BlockReference, a string entry lacks ¦, or a key repeats. Returns an empty dictionary when
    ''' there is no XData for GeoDatNam.
    ''' </summary>
    Public Function GetBoreHead(ByVal PrcOid As ObjectId) As Dictionary(Of String, String)
        Dim BorHed As New Dictionary(Of String, String)
        Dim XDatRbf As ResultBuffer = CType(PrcOid.GetObject(OpenMode.ForRead), BlockReference).GetXDataForApplication(GeoDatNam)
        If XDatRbf IsNot Nothing Then
            Dim BufEnu As ResultBufferEnumerator = XDatRbf.GetEnumerator
            While BufEnu.MoveNext
                Dim CurBuf As TypedValue = BufEnu.Current
                If CurBuf.TypeCode = 1000 Then
                    Dim PrcSpl As New List(Of String)(CurBuf.Value.ToString.Split("¦"))
                    BorHed.Add(PrcSpl(0), PrcSpl(1))
                End If
            End While
        End If
        Return BorHed
    End Function

    ''' <summary>
    ''' Blank table with the default eight log columns; Thick, Depth and Elevation are Double, as
    ''' GetBoreData types them.
    ''' </summary>
    Public Function NewBoreEmpty() As System.Data.DataTable
        Dim HolTbl As New System.Data.DataTable
        HolTbl.Columns.Add("Code", GetType(String))
        HolTbl.Columns.Add("Description", GetType(String))
        HolTbl.Columns.Add("Thick", GetType(Double))
        HolTbl.Columns.Add("Depth", GetType(Double))
        HolTbl.Columns.Add("Elevation", GetType(Double))
        HolTbl.Columns.Add("Strata", GetType(String))
        HolTbl.Columns.Add("Split", GetType(String))
        HolTbl.Columns.Add("Comment", GetType(String))
        Return HolTbl
    End Function

    ''' <summary>
    ''' Builds columns in the dictionary's enumeration order. A type word of "DOUBLE" or "LONG", in
    ''' any case, gives a numeric column, and any other word gives a String column.
    ''' </summary>
    Public Function NewBoreFields(ByVal ColDic As Dictionary(Of String, String)) As System.Data.DataTable
        Dim HolTbl As New System.Data.DataTable
        For Each BorCol In ColDic
            Select Case BorCol.Value.ToUpper
                Case "DOUBLE" : HolTbl.Columns.Add(BorCol.Key, GetType(Double))
                Case "LONG" : HolTbl.Columns.Add(BorCol.Key, GetType(Long))
                Case Else : HolTbl.Columns.Add(BorCol.Key, GetType(String))
            End Select
        Next
        Return HolTbl
    End Function

    ''' <summary>
    ''' Stores the table as text entries (type code 1) in the PriRec Xrecord. It replaces an
    ''' existing record's data, or creates the sub-dictionary and record when absent. Returns True
    ''' once stored; failures surface as exceptions, not as False.
    ''' </summary>
    Public Function SetBoreData(ByVal PrcOid As ObjectId, ByVal HolDat As System.Data.DataTable) As Boolean
        Dim SetSta As Boolean = False
        Using BorBuf As New ResultBuffer
            ' GetBoreData reads these entries back by position, so their order must not change.
            BorBuf.Add(New TypedValue(1, "DataVers¦1"))
            BorBuf.Add(New TypedValue(1, "DataRows¦" & HolDat.Rows.Count.ToString))
            BorBuf.Add(New TypedValue(1, "DataCols¦" & HolDat.Columns.Count.ToString))
            Dim ColHdr As String = ""
            For Each TblCol As System.Data.DataColumn In HolDat.Columns
                ColHdr &= IIf(ColHdr.Length > 0, "¦", "")
                ColHdr &= TblCol.ColumnName
            Next
            BorBuf.Add(New TypedValue(1, ColHdr))
            For Each TblRow As System.Data.DataRow In HolDat.Rows
                Dim RowLin As String = ""
                Dim RowArr As Object() = TblRow.ItemArray
                For FldIdx As Integer = 0 To RowArr.Length - 1
                    Dim FldVal As Object = RowArr(FldIdx)
                    ' DBNull fields are written as empty text, which GetBoreData turns back into
                    ' 0.0 for Double columns, so a null Thick reads back as 0.
                    If IsDBNull(FldVal) Then
                        FldVal = ""
                    End If
                    RowLin &= IIf(RowLin.Length > 0, "¦", "")
                    ' Values are appended as their text form; a value containing ¦ would split
                    ' into extra fields on reading.
                    RowLin &= FldVal
                Next
                BorBuf.Add(New TypedValue(1, RowLin))
            Next
            Dim BorGeo As Entity = PrcOid.GetObject(OpenMode.ForWrite)
            Dim ExtDic As ObjectId = BorGeo.ExtensionDictionary
            If ExtDic.IsNull Then
                ' An entity without an extension dictionary gets one here, which needs the entity
                ' open for write as above.
                BorGeo.CreateExtensionDictionary()
                ExtDic = BorGeo.ExtensionDictionary
            End If
            Using MyxDic As DBDictionary = ExtDic.GetObject(OpenMode.ForWrite, False)
                Dim PntDic As DBDictionary
                If MyxDic.Contains(DicNam) = True Then
                    PntDic = MyxDic.GetAt(DicNam).GetObject(OpenMode.ForWrite)
                Else
                    PntDic = New DBDictionary
                    MyxDic.SetAt(DicNam, PntDic)
                    ' New objects are registered with ActTrn after SetAt, so ActTrn has to be the
                    ' transaction in which the entity was opened.
                    ActTrn.AddNewlyCreatedDBObject(PntDic, True)
                End If
                Dim PriXrc As New Xrecord
                If PntDic.Contains(PriRec) = True Then
                    ' The fresh Xrecord made above goes unused when a record already exists, so it
                    ' is disposed before the existing one is opened.
                    PriXrc.Dispose()
                    PriXrc = PntDic.GetAt(PriRec).GetObject(OpenMode.ForWrite)
                    PriXrc.Data = BorBuf
                Else
                    PriXrc.Data = BorBuf
                    PntDic.SetAt(PriRec, PriXrc)
                    ActTrn.AddNewlyCreatedDBObject(PriXrc, True)
                End If
                PriXrc.Dispose() : PntDic.Dispose()
                SetSta = True
            End Using
        End Using
        Return SetSta
    End Function

    ''' <summary>
    ''' Makes sure the block named MapDefault.GeoBorBlk exists, building it from the definition
    ''' strings passed to AddStrings when it is missing. Returns True only when the block was added;
    ''' the transaction is committed either way.
    ''' </summary>
    Function CoreBlockCheck() As Boolean
        Dim NeedAdd As Boolean = False
        Using AcTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            If BlockList(ActDbs, False, False).Contains(MapDefault.GeoBorBlk) = False Then
                Dim BloTblRec As BlockTableRecord = BlockAdd(ActDbs, MapDefault.GeoBorBlk).GetObject(OpenMode.ForWrite)
                Dim RecTbl As New List(Of String)
                RecTbl.Add("PO,0,0.0,0.0")
                RecTbl.Add("LC,0,0.0,0.0,0.25")
                RecTbl.Add("LC,0,0.0,0.0,0.50")
                RecTbl.Add("TA,0,0.0,1.0,NAME,1.0,BC")      ' Hole Name to the Top of Insertion Point
                RecTbl.Add("TA,0,0.0,-1.0,COLLAR,1.0,TC")   ' Collar Elevation to the Bottom of Insertion Point
                AddStrings(BloTblRec, RecTbl)
                NeedAdd = True
            End If
            AcTrn.Commit()
        End Using
        Return NeedAdd
    End Function

    ''' <summary>
    ''' Maps bore names to block references for every INSERT carrying GeoDatNam XData, with the name
    ''' derived via SplitLast from the second XData item, the one after the application name. Names
    ''' compare ignoring case, and the first reference found for a name wins. Returns an empty
    ''' result when the selection fails or finds nothing.
    ''' </summary>
    Public Function CoresInDrawing() As Dictionary(Of String, ObjectId)
        Dim PntSet As New SortedDictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
        Dim FltLst As New List(Of TypedValue)
        FltLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
        FltLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, GeoDatNam))
        Dim CorFlt As New SelectionFilter(FltLst.ToArray)
        Dim PntSel As PromptSelectionResult = ActEdt.SelectAll(CorFlt)
        If PntSel.Status = PromptStatus.OK Then
            For Each PntObj In PntSel.Value.GetObjectIds
                Dim PntNam As String = SplitLast(CType(PntObj.GetObject(OpenMode.ForRead), BlockReference).GetXDataForApplication(GeoDatNam).AsArray(1).Value.ToString, "¦")
                If PntSet.ContainsKey(PntNam) = False Then
                    PntSet.Add(PntNam, PntObj)
                End If
            Next
        End If
        Return SupExtDictionary.ToDictionary(PntSet)
    End Function

    ''' <summary>
    ''' Fixed-length header of a 2.0 file as read by FileGet in binary mode. VBFixedString sets each
    ''' text field's byte width and field order is file order, so changing either misaligns every
    ''' later read. Items gives the number of records that follow.
    ''' </summary>
    Private Structure cp20Header
        Dim Items As Short
        <VBFixedString(12)> Dim Core As String
        Dim North As Double
        Dim East As Double
        Dim Collar As Single
        Dim Depth As Single
        <VBFixedString(12)> Dim Quad As String
        <VBFixedString(12)> Dim County As String
        <VBFixedString(30)> Dim Driller As String
        <VBFixedString(10)> Dim DrillDate As String
        <VBFixedString(10)> Dim PostDate As String
        <VBFixedString(8)> Dim PostTime As String
        Dim Index As Integer
        <VBFixedString(1)> Dim Dlog As String
        <VBFixedString(1)> Dim Qdat As String
        <VBFixedString(1)> Dim Elog As String
        <VBFixedString(50)> Dim Located As String
        <VBFixedString(50)> Dim Comment As String
    End Structure

    ''' <summary>
    ''' One fixed-length record of a 2.0 file, read Items times after the header; the same width and
    ''' order rule applies.
    ''' </summary>
    Private Structure cp20Record
        <VBFixedString(4)> Dim Tcd As String    ' Type Code
        <VBFixedString(30)> Dim Des As String   ' Description
        Dim Thk As Single
        Dim Dep As Single
        Dim Elv As Single
        <VBFixedString(8)> Dim ISeam As String  ' Interpreted strata
        <VBFixedString(20)> Dim Comm As String  ' Comment
        <VBFixedString(1)> Dim Qtype As String
        Dim Moist As Single
        Dim Ash As Single
        Dim Sulf As Single
        Dim Btu As Short
        Dim Np As Single
        Dim Pa As Single
        Dim Sdi As Single
        Dim Mark As Short
    End Structure

    ''' <summary>
    ''' Read first, so the file position moves past these 10 and 6 characters before the header is
    ''' read.
    ''' </summary>
    Private Structure cpVersionId
        <VBFixedString(10)> Dim ReadWord As String
        <VBFixedString(6)> Dim ReadVers As String
    End Structure

    ''' <summary>
    ''' HdrDic and HolDat are cleared first, so they must be non-null. The first two text lines
    ''' choose the format; a file not starting with "VERSION:", or any version but "2.0" or "3.0",
    ''' leaves both empty and returns False. All columns come back as String.
    ''' </summary>
    Public Function CoreProRead(ByVal FilNam As String, ByRef HdrDic As Dictionary(Of String, String), ByRef HolDat As System.Data.DataTable) As Boolean
        Dim ReadSta As Boolean = False
        HdrDic.Clear() : HolDat.Rows.Clear() : HolDat.Columns.Clear()
        Dim CorVer As String = ""
        Using BorFil As New IO.StreamReader(FilNam, System.Text.Encoding.Default)
            If BorFil.ReadLine = "VERSION:" Then
                CorVer = BorFil.ReadLine
            End If
            BorFil.Close()
        End Using
        Select Case CorVer
            Case "2.0"
                Dim WrkHed As cpVersionId = Nothing
                Dim PrcHed As cp20Header = Nothing
                Dim PrcRec As cp20Record = Nothing
                Dim FilNum As Integer = FreeFile()
                FileOpen(FilNum, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                Try
                FileGet(FilNum, WrkHed)
                FileGet(FilNum, PrcHed)
                HdrDic.Add("Name", PrcHed.Core.TrimEnd)
                HdrDic.Add("North", PrcHed.North.ToString)
                HdrDic.Add("East", PrcHed.East.ToString)
                HdrDic.Add("Collar", PrcHed.Collar.ToString)
                HdrDic.Add("County", PrcHed.County.TrimEnd)
                HdrDic.Add("Location", PrcHed.Located.TrimEnd)
                HdrDic.Add("Quad", PrcHed.Quad.TrimEnd)
                HdrDic.Add("Driller", PrcHed.Driller.TrimEnd)
                HdrDic.Add("DrillDate", PrcHed.DrillDate.TrimEnd)
                HdrDic.Add("Comments", PrcHed.Comment.TrimEnd)

                Dim QuaTyp As String = ""
                Dim CalMoi As Double = 0, CalAsh As Double = 0, CalSul As Double = 0, CalBtu As Double = 0
                Dim CalNtp As Double = 0, CalPa As Double = 0, CalSdi As Double = 0
                ' The first pass only totals the quality fields to decide which optional columns
                ' exist. The position after the header is saved so that Seek can rewind for the
                ' second pass.
                Dim RecPos As Integer = Seek(FilNum)
                For RecCnt As Integer = 1 To PrcHed.Items
                    FileGet(FilNum, PrcRec)
                    QuaTyp &= PrcRec.Qtype.Trim
                    CalMoi += PrcRec.Moist
                    CalAsh += PrcRec.Ash
                    CalSul += PrcRec.Sulf
                    CalBtu += PrcRec.Btu
                    CalNtp += PrcRec.Np
                    CalPa += PrcRec.Pa
                    CalSdi += PrcRec.Sdi
                Next
                Seek(FilNum, RecPos)

                Dim ColLst As String = "Code¦Description¦Thick¦Depth¦Elevation¦Strata¦Comment"
                ' An optional column appears only when its total over all records is above zero.
                ' For example, Ash values 0, 12.5 and 0 total 12.5, so Ash is added and the rows
                ' get "0", "12.5" and "0"; if every Moist is 0, Moisture is left out.
                If GenStrings.IsValid(QuaTyp) = True Then ColLst &= "¦QualType"
                If CalMoi > 0 Then ColLst &= "¦Moisture"
                If CalAsh > 0 Then ColLst &= "¦Ash"
                If CalSul > 0 Then ColLst &= "¦Sulfur"
                If CalBtu > 0 Then ColLst &= "¦BTU"
                If CalNtp > 0 Then ColLst &= "¦NP"
                If CalPa > 0 Then ColLst &= "¦PA"
                If CalSdi > 0 Then ColLst &= "¦SDI"
                ' "*" carries each record's Mark during the load and is removed before returning.
                ColLst &= "¦*"
                Dim ColTbl As New List(Of String)(ColLst.Split("¦"))
                For Each TblFld In ColTbl
                    HolDat.Columns.Add(TblFld, GetType(String))
                Next
                For RecCnt As Integer = 1 To PrcHed.Items
                    FileGet(FilNum, PrcRec)
                    Dim TblRow As System.Data.DataRow = HolDat.NewRow
                    TblRow("Code") = PrcRec.Tcd.Trim
                    TblRow("Description") = PrcRec.Des.Trim
                    TblRow("Thick") = ToDouble(PrcRec.Thk.ToString)
                    TblRow("Depth") = ToDouble(PrcRec.Dep.ToString)
                    TblRow("Elevation") = ToDouble(PrcRec.Elv.ToString)
                    TblRow("Strata") = PrcRec.ISeam.Trim
                    TblRow("Comment") = PrcRec.Comm.Trim
                    If HolDat.Columns.Contains("QualType") = True Then TblRow("QualType") = PrcRec.Qtype.Trim
                    If HolDat.Columns.Contains("Moisture") = True Then TblRow("Moisture") = PrcRec.Moist.ToString
                    If HolDat.Columns.Contains("Ash") = True Then TblRow("Ash") = PrcRec.Ash.ToString
                    If HolDat.Columns.Contains("Sulfur") = True Then TblRow("Sulfur") = PrcRec.Sulf.ToString
                    If HolDat.Columns.Contains("BTU") = True Then TblRow("BTU") = PrcRec.Btu.ToString
                    If HolDat.Columns.Contains("NP") = True Then TblRow("NP") = PrcRec.Np.ToString
                    If HolDat.Columns.Contains("PA") = True Then TblRow("PA") = PrcRec.Pa.ToString
                    If HolDat.Columns.Contains("SDI") = True Then TblRow("SDI") = PrcRec.Sdi.ToString
                    TblRow("*") = PrcRec.Mark.ToString
                    HolDat.Rows.Add(TblRow)
                Next
                ReadSta = True
                Finally
                    ' Finally releases the file number even when a read fails.
                    FileClose(FilNum)
                End Try
            Case "3.0"
                Using BorFil As New IO.StreamReader(FilNam, System.Text.Encoding.Default)
                    BorFil.ReadLine() : BorFil.ReadLine()
                    ' After the two version lines come the header count, that many "key¦value"
                    ' lines, the row count, the column count, the column header and then the rows,
                    ' the layout CoreProWrite produces.
                    For HdrCnt As Integer = 1 To CType(BorFil.ReadLine, Integer)
                        Dim HdrRow As String() = BorFil.ReadLine.Split("¦")
                        ' Text after a second ¦ in a header line is dropped, and a repeated key
                        ' throws.
                        HdrDic.Add(HdrRow(0), HdrRow(1))
                    Next
                    Dim RowCnt As Integer = CType(BorFil.ReadLine, Integer)
                    Dim ColCnt As Integer = CType(BorFil.ReadLine, Integer)
                    Dim ColHdr As String = BorFil.ReadLine
                    Dim ColSpl As New List(Of String)(ColHdr.Split("¦"))
                    For Each TblCol In ColSpl
                        HolDat.Columns.Add(TblCol, GetType(String))
                    Next
                    For RowIdx As Integer = 1 To RowCnt
                        Dim HolLin As String() = BorFil.ReadLine.Split("¦")
                        Dim TblRow As System.Data.DataRow = HolDat.NewRow
                        For ColIdx As Integer = 1 To ColCnt
                            ' Each row line must have at least ColCnt fields; any extra fields are
                            ' ignored.
                            TblRow(ColIdx - 1) = HolLin(ColIdx - 1)
                        Next
                        HolDat.Rows.Add(TblRow)
                    Next
                    ' A column spelled "Stata" is renamed "Strata" unless a "Strata" column
                    ' already exists.
                    If HolDat.Columns.Contains("Stata") = True AndAlso HolDat.Columns.Contains("Strata") = False Then
                        HolDat.Columns("Stata").ColumnName = "Strata"
                    End If
                    BorFil.Close()
                    ReadSta = True
                End Using
        End Select
        If HolDat.Columns.Contains("*") = True Then HolDat.Columns.Remove("*")
        Return ReadSta
    End Function

    ''' <summary>
    ''' With MakBak, an existing file is first copied to the same name with a .bak extension,
    ''' replacing any earlier backup. The target is then overwritten, and header pairs are written
    ''' in the dictionary's enumeration order.
    ''' </summary>
    Public Function CoreProWrite(ByVal FilNam As String, ByVal HdrDic As Dictionary(Of String, String), ByVal HolDat As System.Data.DataTable, Optional ByVal MakBak As Boolean = False) As Boolean
        Dim WriteSta As Boolean = False
        If MakBak = True AndAlso IO.File.Exists(FilNam) = True Then
            Dim BakNam As String = IO.Path.ChangeExtension(FilNam, ".bak")
            IO.File.Delete(BakNam)
            IO.File.Copy(FilNam, BakNam)
        End If
        Using PilFil As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
            PilFil.WriteLine("VERSION:")
            PilFil.WriteLine("3.0")
            PilFil.WriteLine(HdrDic.Count.ToString)
            For Each HdrEnt In HdrDic
                PilFil.WriteLine(HdrEnt.Key & "¦" & HdrEnt.Value)
            Next
            PilFil.WriteLine(HolDat.Rows.Count.ToString)
            PilFil.WriteLine(HolDat.Columns.Count.ToString)
            Dim ColHdr As String = ""
            For Each TblCol As System.Data.DataColumn In HolDat.Columns
                ColHdr &= IIf(ColHdr.Length > 0, "¦", "")
                ColHdr &= TblCol.ColumnName
            Next
            PilFil.WriteLine(ColHdr)
            For Each TblRow As System.Data.DataRow In HolDat.Rows
                Dim RowLin As String = ""
                Dim RowArr As Object() = TblRow.ItemArray
                For FldIdx As Integer = 0 To RowArr.Length - 1
                    Dim FldVal As String = ""
                    ' CStr formats numbers with the current culture. Values must not contain ¦ or
                    ' line breaks, or the counts written above stop matching the lines.
                    If Not IsDBNull(RowArr(FldIdx)) Then FldVal = CStr(RowArr(FldIdx))
                    RowLin &= IIf(RowLin.Length > 0, "¦", "")
                    RowLin &= FldVal
                Next
                PilFil.WriteLine(RowLin)
            Next
            PilFil.Close()
            WriteSta = True
        End Using
        Return WriteSta
    End Function

    ''' <summary>
    ''' The first line is version text and the second the row count; each following ¦-separated line
    ''' fills the nine columns by position. A missing file gives the table with columns and no rows.
    ''' Color and Angle are String here, while StrataTableNew types them Long and Short.
    ''' </summary>
    Public Function StrataTableGet(ByVal FilNam As String) As System.Data.DataTable
        Dim HolTbl As New System.Data.DataTable : HolTbl.TableName = "Strata"
        HolTbl.Columns.Add("Code", GetType(String))
        HolTbl.Columns.Add("Strata", GetType(String))
        HolTbl.Columns.Add("Fill", GetType(String))
        HolTbl.Columns.Add("Color", GetType(String))
        HolTbl.Columns.Add("Scale", GetType(Single))
        HolTbl.Columns.Add("Angle", GetType(String))
        HolTbl.Columns.Add("Layer", GetType(String))
        HolTbl.Columns.Add("Material", GetType(String))
        HolTbl.Columns.Add("Highlight", GetType(String))
        If IO.File.Exists(FilNam) = True Then
            Using PilFil As New IO.StreamReader(FilNam, System.Text.Encoding.Default)
                Dim HdrVer As String = PilFil.ReadLine
                For RowIdx As Integer = 1 To CType(PilFil.ReadLine, Integer)
                    Dim TmpRow As String() = PilFil.ReadLine.Split("¦")
                    Dim TblRow As System.Data.DataRow = HolTbl.NewRow
                    For Ctr As Integer = 1 To HolTbl.Columns.Count
                        ' A missing field, or a value the column cannot take, is swallowed,
                        ' leaving that cell DBNull.
                        Try : TblRow(Ctr - 1) = TmpRow(Ctr - 1)
                        Catch Bummer As Exception
                        End Try
                    Next
                    ' Files whose first line starts with "CorePro" have Scale multiplied by 10, so
                    ' 0.5 reads as 5. StrataTablePut writes a different first line, so a table
                    ' saved and read again keeps 5 rather than becoming 50.
                    If HdrVer.StartsWith("CorePro") = True AndAlso Not IsDBNull(TblRow("Scale")) Then
                        TblRow("Scale") *= 10.0
                    End If
                    HolTbl.Rows.Add(TblRow)
                Next
                PilFil.Close()
            End Using
        End If
        Return HolTbl
    End Function

    Public Function StrataTableNew() As System.Data.DataTable
        Dim HolTbl As New System.Data.DataTable : HolTbl.TableName = "Strata"
        HolTbl.Columns.Add("Code", GetType(String))
        HolTbl.Columns.Add("Strata", GetType(String))
        HolTbl.Columns.Add("Fill", GetType(String))
        HolTbl.Columns.Add("Color", GetType(Long))
        HolTbl.Columns.Add("Scale", GetType(Single))
        HolTbl.Columns.Add("Angle", GetType(Short))
        HolTbl.Columns.Add("Layer", GetType(String))
        HolTbl.Columns.Add("Material", GetType(String))
        HolTbl.Columns.Add("Highlight", GetType(String))
        Return HolTbl
    End Function

    ''' <summary>
    ''' Fields are written in the table's column order, which must match StrataTableGet's nine
    ''' columns because reading assigns by position. DBNull cells become empty fields; an empty
    ''' Scale fails conversion on reading and stays DBNull.
    ''' </summary>
    Public Sub StrataTablePut(ByVal FilNam As String, ByVal DatTbl As System.Data.DataTable)
        Using PilFil As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
            PilFil.WriteLine("MapWorks Strata Table 3.0")
            PilFil.WriteLine(DatTbl.Rows.Count.ToString)
            For Each TblRow As System.Data.DataRow In DatTbl.Rows
                Dim RowLin As String = ""
                Dim RowArr As Object() = TblRow.ItemArray
                For FldIdx As Integer = 0 To RowArr.Length - 1
                    Dim FldObj As Object = RowArr(FldIdx)
                    Dim FldVal As String = ""
                    If Not IsDBNull(FldObj) Then FldVal = CType(FldObj, String)
                    RowLin &= IIf(RowLin.Length > 0, "¦", "")
                    RowLin &= FldVal
                Next
                PilFil.WriteLine(RowLin)
            Next
            PilFil.Close()
        End Using
    End Sub

End Module
