Imports System.IO
Imports System.Text

''' <summary>
''' Writes a minimal Microsoft Access (Jet 4, .mdb) database for the tests' input files, read back with
''' mdbtools: the header page, a catalog (MSysObjects) and, for each DataTable, a user table of its columns
''' (Integer as Long Integer, Double as Double, String as Text; DBNull as null) and rows. No indexes, no
''' relationships, no long values; each row must fit in one 4 KB page.
''' </summary>
Public Module JetFile

    Private Const PgSize As Integer = 4096
    ' Column types: Long Integer, Double, Text; anything else is written as OLE (always null).
    Private ReadOnly Types As Type() = {GetType(Integer), GetType(Double), GetType(String)}
    Private ReadOnly Codes As Byte() = {&H4, &H7, &HA, &HB}
    Private ReadOnly Sizes As Short() = {4, 8, 510, 0}

    ''' <summary>A table for Write: each column takes the type of its value in the first row.</summary>
    Public Function Table(Name As String, Columns As String(), ParamArray Rows As Object()()) As DataTable
        Dim Tbl As New DataTable(Name)
        For Idx As Integer = 0 To Columns.Length - 1
            Tbl.Columns.Add(Columns(Idx), Rows(0)(Idx).GetType)
        Next
        For Each Row In Rows
            Tbl.Rows.Add(Row)
        Next
        Return Tbl
    End Function

    ''' <summary>Writes a Jet 4 database at FilNam holding each DataTable as a user table named by its TableName.</summary>
    Public Sub Write(FilNam As String, ParamArray Tables As DataTable())
        ' Page 0: the header; page 1: the tables' usage maps; page 2: the catalog's definition.
        Dim Pages As New List(Of Byte()) From {Header(), DataPage(0), Nothing}
        Dim Catalog As New DataTable("MSysObjects")
        For Each Col In {"Id", "Name", "Type", "Flags", "LvProp"}
            Catalog.Columns.Add(Col, If(Col = "Name", GetType(String), If(Col = "LvProp", GetType(Byte()), GetType(Integer))))
        Next
        Catalog.Rows.Add(2, "MSysObjects", 1, &H80000002, DBNull.Value)
        For Each Tbl In Tables
            ' A catalog row: Id = the table's definition page, Type 1 = table, Flags 0 = a user table.
            Catalog.Rows.Add(Pages.Count, Tbl.TableName, 1, 0, DBNull.Value)
            Pages.Add(Nothing)
            AddTable(Pages, Tbl, Pages.Count - 1, False)
        Next
        AddTable(Pages, Catalog, 2, True)
        Using Out = File.Create(FilNam)
            For Each Page In Pages
                Out.Write(Page, 0, PgSize)
            Next
        End Using
    End Sub

    ''' <summary>The database definition page: Jet 4, with its RC4-scrambled area holding zeros (database key 0: not encrypted).</summary>
    Private Function Header() As Byte()
        Dim Page(PgSize - 1) As Byte
        Page(1) = 1
        Encoding.ASCII.GetBytes("Standard Jet DB").CopyTo(Page, 4)
        Page(&H14) = 1
        Rc4({&HC7, &HDA, &H39, &H6B}, Page, &H18, 128)
        Return Page
    End Function

    Private Sub Rc4(Key As Byte(), Buf As Byte(), Start As Integer, Count As Integer)
        Dim S(255) As Integer, J As Integer, X As Integer, Tmp As Integer
        For I = 0 To 255 : S(I) = I : Next
        For I = 0 To 255
            J = (J + S(I) + Key(I Mod Key.Length)) And 255
            Tmp = S(I) : S(I) = S(J) : S(J) = Tmp
        Next
        J = 0
        For K = Start To Start + Count - 1
            X = (X + 1) And 255 : J = (J + S(X)) And 255
            Tmp = S(X) : S(X) = S(J) : S(J) = Tmp
            Buf(K) = Buf(K) Xor CByte(S((S(X) + S(J)) And 255))
        Next
    End Sub

    ''' <summary>An empty data page of the table defined on page TDefPg.</summary>
    Private Function DataPage(TDefPg As Integer) As Byte()
        Dim Page(PgSize - 1) As Byte
        Page(0) = 1 : Page(1) = 1
        BitConverter.GetBytes(TDefPg).CopyTo(Page, 4)
        BitConverter.GetBytes(CShort(PgSize - 14)).CopyTo(Page, 2)
        Return Page
    End Function

    ''' <summary>Puts Row on a data page (rows fill it from the end; their offsets follow the row count at 12); its row number, or -1 if it is full.</summary>
    Private Function AddRow(Page As Byte(), Row As Byte()) As Integer
        Dim N As Integer = BitConverter.ToInt16(Page, 12)
        Dim Start As Integer = If(N = 0, PgSize, BitConverter.ToInt16(Page, 14 + 2 * (N - 1))) - Row.Length
        If Start < 14 + 2 * (N + 1) Then Return -1
        Row.CopyTo(Page, Start)
        BitConverter.GetBytes(CShort(Start)).CopyTo(Page, 14 + 2 * N)
        BitConverter.GetBytes(CShort(N + 1)).CopyTo(Page, 12)
        BitConverter.GetBytes(CShort(Start - 14 - 2 * (N + 1))).CopyTo(Page, 2)
        Return N
    End Function

    Private Function Kind(Col As DataColumn) As Integer
        Dim I As Integer = Array.IndexOf(Types, Col.DataType)
        Return If(I < 0, 3, I)
    End Function

    Private Function IsFixed(Col As DataColumn) As Boolean
        Return Kind(Col) < 2
    End Function

    ''' <summary>Writes the table's rows on data pages, its usage map on page 1 and its definition on page TDefPg.</summary>
    Private Sub AddTable(Pages As List(Of Byte()), Tbl As DataTable, TDefPg As Integer, IsSystem As Boolean)
        Dim Map(63) As Byte ' usage map: type 0, first page 0, then a bit for each of the table's data pages
        Dim DataPg As Integer = -1
        For Each Row As DataRow In Tbl.Rows
            Dim Bytes = PackRow(Tbl, Row)
            If DataPg < 0 OrElse AddRow(Pages(DataPg), Bytes) < 0 Then
                DataPg = Pages.Count
                Pages.Add(DataPage(TDefPg))
                Map(5 + DataPg \ 8) = Map(5 + DataPg \ 8) Or CByte(1 << (DataPg Mod 8))
                If AddRow(Pages(DataPg), Bytes) < 0 Then Throw New ArgumentException("A row of " & Tbl.TableName & " does not fit in a page.")
            End If
        Next
        Dim MapRow As Integer = (1 << 8) Or AddRow(Pages(1), Map)

        ' The definition: header, table block, a 25-byte entry for each column, then the column names.
        Dim Cols = Tbl.Columns
        Dim NVar As Integer = Cols.Cast(Of DataColumn).Count(Function(C) Not IsFixed(C))
        Dim Ms As New MemoryStream, W As New BinaryWriter(Ms)
        W.Write(New Byte() {2, 1, 0, 0, 0, 0, 0, 0}) ' page type, 1, free space, next page
        W.Write(0) ' length, set below
        W.Write(0)
        W.Write(Tbl.Rows.Count)
        W.Write(New Byte(19) {}) ' autonumbers and unknowns
        W.Write(CByte(If(IsSystem, &H53, &H4E)))
        W.Write(CShort(Cols.Count)) : W.Write(CShort(NVar)) : W.Write(CShort(Cols.Count))
        W.Write(0) : W.Write(0) ' logical and real indexes
        W.Write(MapRow) : W.Write(MapRow) ' used pages map, free pages map
        Dim VarNum, FixOff As Integer
        For Each Col As DataColumn In Cols
            Dim K = Kind(Col)
            W.Write(Codes(K)) : W.Write(0)
            W.Write(CShort(Col.Ordinal)) : W.Write(CShort(If(IsFixed(Col), 0, VarNum))) : W.Write(CShort(Col.Ordinal))
            W.Write(CShort(If(K = 2, &H409, 0))) : W.Write(CShort(0)) ' sort order of text
            W.Write(CByte(If(IsFixed(Col), 3, 2))) : W.Write(CByte(0)) : W.Write(0) ' flags: fixed length, nullable
            W.Write(CShort(If(IsFixed(Col), FixOff, 0))) : W.Write(Sizes(K))
            If IsFixed(Col) Then FixOff += Sizes(K) Else VarNum += 1
        Next
        For Each Col As DataColumn In Cols
            Dim Name = Encoding.Unicode.GetBytes(Col.ColumnName)
            W.Write(CShort(Name.Length)) : W.Write(Name)
        Next
        If Ms.Length > PgSize Then Throw New ArgumentException("The columns of " & Tbl.TableName & " do not fit in a page.")
        Dim Page(PgSize - 1) As Byte
        Ms.ToArray().CopyTo(Page, 0)
        BitConverter.GetBytes(CInt(Ms.Length)).CopyTo(Page, 8)
        BitConverter.GetBytes(CShort(PgSize - Ms.Length)).CopyTo(Page, 2)
        Pages(TDefPg) = Page
    End Sub

    ''' <summary>A Jet 4 row: column count, fixed columns, variable columns, end of data, variable offsets (last first), variable count, null mask.</summary>
    Private Function PackRow(Tbl As DataTable, Row As DataRow) As Byte()
        Dim Ms As New MemoryStream, W As New BinaryWriter(Ms)
        Dim Cols = Tbl.Columns
        Dim Mask((Cols.Count + 7) \ 8 - 1) As Byte
        Dim Offsets As New List(Of Short)
        W.Write(CShort(Cols.Count))
        For Each Pass In {True, False}
            For Each Col As DataColumn In Cols
                If IsFixed(Col) <> Pass Then Continue For
                Dim Value = Row(Col)
                If Not Pass Then Offsets.Add(CShort(Ms.Position))
                If IsDBNull(Value) Then
                    If Pass Then W.Write(New Byte(Sizes(Kind(Col)) - 1) {})
                    Continue For
                End If
                Mask(Col.Ordinal \ 8) = Mask(Col.Ordinal \ 8) Or CByte(1 << (Col.Ordinal Mod 8))
                Select Case Kind(Col)
                    Case 0 : W.Write(CInt(Value))
                    Case 1 : W.Write(CDbl(Value))
                    Case 2 : W.Write(Encoding.Unicode.GetBytes(CStr(Value)))
                    Case Else : Throw New ArgumentException("Only nulls can be written in column " & Col.ColumnName & ".")
                End Select
            Next
        Next
        W.Write(CShort(Ms.Position))
        For I = Offsets.Count - 1 To 0 Step -1 : W.Write(Offsets(I)) : Next
        W.Write(CShort(Offsets.Count))
        W.Write(Mask)
        Return Ms.ToArray()
    End Function

End Module
