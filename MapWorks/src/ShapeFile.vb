Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' An ESRI shapefile: the geometry (.shp), its index (.shx) and its attribute table (dBase .dbf).
''' Open reads the whole file; Create starts a new one, which is written when the object is disposed.
''' A record's parts are lists of 3D points (Z is 0 in 2D files); its attributes a dictionary of
''' field name and text value.
''' </summary>
Public Class ShapeFile
    Implements IDisposable

    ''' <summary>Echo a summary of each file opened to the command line.</summary>
    Public Property EchoCmds As Boolean = True

    ''' <summary>What went wrong while reading, one line a fault.</summary>
    Public ReadOnly Property ErrorList As New List(Of String)

    ''' <summary>The attribute fields, in table order.</summary>
    Public ReadOnly Property FieldList As New List(Of GenDataTable.DataField)

    ''' <summary>The shape type code of the file (1 point, 3 polyline, 5 polygon, +10 with Z, +20 with M).</summary>
    Public ReadOnly Property FileCode As Integer
        Get
            ' The code is set by Open from the file header or by Create from the chosen type, and
            ' stays 0 until one of them runs.
            Return _ShpCod
        End Get
    End Property

    Public ReadOnly Property FileType As ShapeSupport.ShapeType
        Get
            Return ShapeSupport.ShapeIntType(_ShpCod)
        End Get
    End Property

    ''' <summary>The number of shape records.</summary>
    Public ReadOnly Property Count As Integer
        Get
            ' Each record is one entry of the parts list, so this counts shapes read or written,
            ' whether or not the table holds a row for them.
            Return _PrtLst.Count
        End Get
    End Property

    ''' <summary>The bounding box of the file (from its header when read).</summary>
    Public ReadOnly Property Extents As Extents3d
        Get
            Return _ShpExt
        End Get
    End Property

    Private _ShpCod As Integer = 0
    Private _ShpExt As New Extents3d
    Private _FilNam As String = ""
    Private _IsNew As Boolean = False
    Private ReadOnly _PrtLst As New List(Of List(Of List(Of Point3d)))
    Private ReadOnly _DatLst As New List(Of Dictionary(Of String, String))

#Region "Reading"

    ''' <summary>
    ''' Faults do not throw: the shapes and the table are each read inside their own Try, and any
    ''' failure becomes a line in ErrorList. A bad .shp still lets the .dbf be read, and the
    ''' reverse.
    ''' </summary>
    Public Sub Open(FilNam As String)
        _FilNam = FilNam
        _IsNew = False
        ' Everything from a previous Open or Create is dropped first, so one object can be reused
        ' for several files.
        _PrtLst.Clear() : _DatLst.Clear() : FieldList.Clear() : ErrorList.Clear()
        Try
            ReadShapes(File.ReadAllBytes(FilNam))
        Catch ex As Exception
            ErrorList.Add("Shape file [" & Path.GetFileName(FilNam) & "]: " & ex.Message)
        End Try
        Dim DbfNam As String = Path.ChangeExtension(FilNam, ".dbf")
        If File.Exists(DbfNam) Then
            Try
                ReadTable(File.ReadAllBytes(DbfNam), TableEncoding(FilNam))
            Catch ex As Exception
                ErrorList.Add("Table file [" & Path.GetFileName(DbfNam) & "]: " & ex.Message)
            End Try
            ' A table with more or fewer rows than there are shapes is still kept. ReadData then
            ' returns an empty dictionary for shapes past the last row.
            If _DatLst.Count <> _PrtLst.Count Then ErrorList.Add("Table holds " & _DatLst.Count & " records for " & _PrtLst.Count & " shapes")
        Else
            ErrorList.Add("Table file [" & Path.GetFileName(DbfNam) & "] not found")
        End If
        If EchoCmds Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Shape File [" & Path.GetFileName(FilNam) & "]: " & FileType.ToString & ", " & Count & " Records", True)
    End Sub

    ''' <summary>The first point of record Idx (the point of a point record).</summary>
    Public Function ReadPoint(Idx As Integer) As Point3d
        ' Parts that have no points are skipped. A null shape, or one whose parts are all empty,
        ' gives the origin.
        For Each PrtPts As List(Of Point3d) In _PrtLst(Idx)
            If PrtPts.Count > 0 Then Return PrtPts(0)
        Next
        Return Point3d.Origin
    End Function

    ''' <summary>The parts of record Idx, each a copy of its list of points; none for a null shape.</summary>
    Public Function ReadPoints(Idx As Integer) As List(Of List(Of Point3d))
        ' Each part is copied, so a caller that edits the lists cannot change the stored record.
        Return _PrtLst(Idx).Select(Function(P) New List(Of Point3d)(P)).ToList
    End Function

    ''' <summary>The attributes of record Idx (field name and trimmed text); empty when the table lacks it.</summary>
    Public Function ReadData(Idx As Integer) As Dictionary(Of String, String)
        If Idx < _DatLst.Count Then Return New Dictionary(Of String, String)(_DatLst(Idx))
        Return New Dictionary(Of String, String)
    End Function

    ''' <summary>
    ''' Reads four bytes as a big-endian integer, the byte order used for the header code and the
    ''' record headers. For example, bytes 00 00 01 00 give 256.
    ''' </summary>
    Private Shared Function BigInt(Buf As Byte(), Pos As Integer) As Integer
        Return (CInt(Buf(Pos)) << 24) Or (CInt(Buf(Pos + 1)) << 16) Or (CInt(Buf(Pos + 2)) << 8) Or Buf(Pos + 3)
    End Function

    Private Sub ReadShapes(Buf As Byte())
        ' Anything shorter than the 100-byte header, or without the expected big-endian code at
        ' offset 0, is rejected before any field is read.
        If Buf.Length < 100 OrElse BigInt(Buf, 0) <> 9994 Then Throw New InvalidDataException("not a shape file")
        _ShpCod = BitConverter.ToInt32(Buf, 32)
        ' Type codes 11 to 19 carry Z, so integer division by 10 giving 1 marks a Z file. The
        ' header Z range at 68 and 76 is then used; otherwise the extents stay flat at 0.
        Dim HasZed As Boolean = (_ShpCod \ 10 = 1)
        _ShpExt = New Extents3d(New Point3d(BitConverter.ToDouble(Buf, 36), BitConverter.ToDouble(Buf, 44), If(HasZed, BitConverter.ToDouble(Buf, 68), 0)),
                                New Point3d(BitConverter.ToDouble(Buf, 52), BitConverter.ToDouble(Buf, 60), If(HasZed, BitConverter.ToDouble(Buf, 76), 0)))
        Dim Pos As Integer = 100
        ' The header's file length at offset 24 counts 16-bit words, hence the doubling. Taking
        ' the smaller of that and the buffer length keeps a short file from being read past its
        ' end.
        Dim EndPos As Integer = Math.Min(Buf.Length, BigInt(Buf, 24) * 2)
        While Pos + 8 <= EndPos
            ' Each record begins with an 8-byte big-endian header, and its content length is also
            ' in words. A length of 28 gives 56 content bytes, so the next record starts at Pos +
            ' 8 + 56.
            Dim RecLen As Integer = BigInt(Buf, Pos + 4) * 2
            Dim RecPos As Integer = Pos + 8
            ' A record cut off by the end of the file stops reading there. The records before it
            ' are kept and the fault is listed.
            If RecPos + RecLen > Buf.Length Then
                ErrorList.Add("Record " & (_PrtLst.Count + 1) & " runs past the end of the file")
                Exit While
            End If
            _PrtLst.Add(ReadRecord(Buf, RecPos, RecLen))
            Pos = RecPos + RecLen
        End While
    End Sub

    Private Function ReadRecord(Buf As Byte(), Pos As Integer, RecLen As Integer) As List(Of List(Of Point3d))
        Dim RetLst As New List(Of List(Of Point3d))
        Dim RecCod As Integer = BitConverter.ToInt32(Buf, Pos)
        Select Case RecCod
            ' A null shape gives a record with no parts.
            Case 0
            Case 1, 11, 21
                ' Only type 11 has a Z at offset 20. M-only points (21) read X and Y with Z set to
                ' 0.
                Dim Zed As Double = If(RecCod = 11, BitConverter.ToDouble(Buf, Pos + 20), 0)
                RetLst.Add(New List(Of Point3d) From {New Point3d(BitConverter.ToDouble(Buf, Pos + 4), BitConverter.ToDouble(Buf, Pos + 12), Zed)})
            Case 3, 5, 13, 15, 23, 25, 8, 18, 28
                ' Multipoint types (8, 18, 28) have no parts array. They are read as a single
                ' part, with the point count at offset 36 and the XY pairs straight after it at
                ' 40.
                Dim IsMul As Boolean = (RecCod Mod 10 = 8)
                Dim PrtCnt As Integer = If(IsMul, 1, BitConverter.ToInt32(Buf, Pos + 36))
                Dim PntCnt As Integer = BitConverter.ToInt32(Buf, Pos + If(IsMul, 36, 40))
                Dim PrtPos As Integer = Pos + 44
                ' For polylines and polygons the part start indices follow the counts at offset
                ' 44, four bytes each, and the XY pairs come after them.
                Dim XyPos As Integer = If(IsMul, Pos + 40, PrtPos + 4 * PrtCnt)
                ' The Z block follows the XY pairs, after a 16-byte Z range that is skipped.
                Dim ZedPos As Integer = XyPos + 16 * PntCnt + 16
                ' Z is read only when the type carries it and the record is long enough to hold
                ' one Z per point; otherwise points get Z 0.
                Dim HasZed As Boolean = (RecCod \ 10 = 1) AndAlso ZedPos + 8 * PntCnt <= Pos + RecLen
                For PrtIdx As Integer = 0 To PrtCnt - 1
                    Dim FstPnt As Integer = If(IsMul, 0, BitConverter.ToInt32(Buf, PrtPos + 4 * PrtIdx))
                    ' A part runs from its own start index up to the next part's start, and the
                    ' last part runs to the point count. With starts [0, 5] and 9 points, part 0
                    ' takes points 0 to 4 and part 1 takes points 5 to 8.
                    Dim LstPnt As Integer = If(IsMul OrElse PrtIdx = PrtCnt - 1, PntCnt, BitConverter.ToInt32(Buf, PrtPos + 4 * (PrtIdx + 1)))
                    Dim PrtPts As New List(Of Point3d)
                    For PntIdx As Integer = FstPnt To LstPnt - 1
                        PrtPts.Add(New Point3d(BitConverter.ToDouble(Buf, XyPos + 16 * PntIdx), BitConverter.ToDouble(Buf, XyPos + 16 * PntIdx + 8),
                                               If(HasZed, BitConverter.ToDouble(Buf, ZedPos + 8 * PntIdx), 0)))
                    Next
                    RetLst.Add(PrtPts)
                Next
            Case Else
                ' Unknown types leave an empty record in the list, so record numbering and the
                ' table rows stay aligned.
                ErrorList.Add("Record " & (_PrtLst.Count + 1) & ": shape type " & RecCod & " is not read")
        End Select
        Return RetLst
    End Function

    Private Shared Function TableEncoding(FilNam As String) As Encoding
        Dim CpgNam As String = Path.ChangeExtension(FilNam, ".cpg")
        ' A .cpg file that says UTF-8, in any case and with or without the dash, selects UTF-8
        ' without a BOM. With no such file, a fixed single-byte code page is used.
        If File.Exists(CpgNam) AndAlso File.ReadAllText(CpgNam).Trim.ToUpper.Replace("-", "") = "UTF8" Then Return New UTF8Encoding(False)
        Return Encoding.GetEncoding(28591)
    End Function

    Private Sub ReadTable(Buf As Byte(), TxtEnc As Encoding)
        ' The dBase header gives the record count at offset 4, the header length at 8 and the
        ' record length at 10. Field descriptors of 32 bytes each start at 32.
        Dim RecCnt As Integer = BitConverter.ToInt32(Buf, 4)
        Dim HdrLen As Integer = BitConverter.ToInt16(Buf, 8)
        Dim RecLen As Integer = BitConverter.ToInt16(Buf, 10)
        Dim FldOff As New List(Of Integer)
        Dim Pos As Integer = 32
        ' Field offsets start at 1 because each record begins with a flag byte, which WriteTable
        ' writes as a space.
        Dim Off As Integer = 1
        ' Descriptors are read until the 0x0D byte that WriteTable also writes after the last
        ' field, or until the header length runs out.
        While Pos + 32 <= HdrLen AndAlso Buf(Pos) <> &HD
            ' The name is up to 11 bytes and ends at its first zero byte. A name filling all 11
            ' bytes has no zero, so IndexOf returns -1 and the full width is taken.
            Dim NamLen As Integer = Array.IndexOf(Buf, CByte(0), Pos, 11) - Pos
            If NamLen < 0 Then NamLen = 11
            Dim NewFld As New GenDataTable.DataField With {
                .FldNam = Encoding.ASCII.GetString(Buf, Pos, NamLen).Trim,
                .FldTyp = ChrW(Buf(Pos + 11)).ToString,
                .FldLen = Buf(Pos + 16),
                .FldDec = Buf(Pos + 17)}
            FieldList.Add(NewFld)
            FldOff.Add(Off)
            Off += NewFld.FldLen
            Pos += 32
        End While
        For RecIdx As Integer = 0 To RecCnt - 1
            Dim RecPos As Integer = HdrLen + RecIdx * RecLen
            ' A table cut short keeps the rows that fit completely and drops the rest without a
            ' fault line.
            If RecPos + RecLen > Buf.Length Then Exit For
            Dim RecDic As New Dictionary(Of String, String)
            For FldIdx As Integer = 0 To FieldList.Count - 1
                ' Values are trimmed text keyed by field name. If two fields share a name, the
                ' later one overwrites the earlier.
                RecDic(FieldList(FldIdx).FldNam) = TxtEnc.GetString(Buf, RecPos + FldOff(FldIdx), FieldList(FldIdx).FldLen).Trim
            Next
            _DatLst.Add(RecDic)
        Next
    End Sub

#End Region

#Region "Writing"

    ''' <summary>Starts a new shapefile of type ShpTyp; it is written (.shp, .shx, .dbf, .cpg) on Dispose.</summary>
    Public Sub Create(FilNam As String, ShpTyp As ShapeSupport.ShapeType)
        _FilNam = FilNam
        ' The file is not touched here. All records live in memory until Dispose writes them out.
        _ShpCod = CInt(ShpTyp)
        _IsNew = True
        ' The extents restart empty and then grow point by point in WritePoints.
        _ShpExt = New Extents3d
        _PrtLst.Clear() : _DatLst.Clear() : FieldList.Clear() : ErrorList.Clear()
    End Sub

    Public Sub AddField(FldObj As GenDataTable.DataField)
        FieldList.Add(FldObj)
    End Sub

    ''' <summary>Adds a field by name, dBase type letter (C, F, L, N, ...), length and decimals.</summary>
    Public Sub AddField(FldNam As String, FldTyp As String, FldLen As Integer, FldDec As Integer)
        AddField(New GenDataTable.DataField With {.FldNam = FldNam, .FldTyp = FldTyp, .FldLen = FldLen, .FldDec = FldDec})
    End Sub

    Public Sub AddFields(FldLst As List(Of GenDataTable.DataField))
        FieldList.AddRange(FldLst)
    End Sub

    Public Sub WritePoint(PntObj As Point3d)
        WritePoints(New List(Of List(Of Point3d)) From {New List(Of Point3d) From {PntObj}})
    End Sub

    ''' <summary>Adds a record of these parts; the rings of a polygon file are closed and run clockwise.</summary>
    Public Sub WritePoints(PrtLst As List(Of List(Of Point3d)))
        Dim NewPrt As New List(Of List(Of Point3d))
        For Each PrtPts As List(Of Point3d) In PrtLst
            Dim NewPts As New List(Of Point3d)(PrtPts)
            ' Polygon types (code ending in 5) need closed rings, so the first point is repeated
            ' when a ring of three or more points does not already end on it.
            If _ShpCod Mod 10 = 5 AndAlso NewPts.Count > 2 AndAlso Not NewPts(0).IsEqualTo(NewPts(NewPts.Count - 1)) Then NewPts.Add(NewPts(0))
            ' Polygon rings are put clockwise by reversing them when needed. Every ring of a
            ' record is treated the same way.
            If _ShpCod Mod 10 = 5 AndAlso Not SupExtPoint3d.Clockwise(NewPts) Then NewPts.Reverse()
            For Each PntObj As Point3d In NewPts
                _ShpExt.AddPoint(PntObj)
            Next
            NewPrt.Add(NewPts)
        Next
        ' Parts are copied before they are changed, so the caller's lists stay as they were.
        _PrtLst.Add(NewPrt)
    End Sub

    ''' <summary>Sets the attributes of the record last written.</summary>
    Public Sub WriteData(DatDic As Dictionary(Of String, String))
        ' Records written with no data get empty rows first, so each row stays at the index of its
        ' shape.
        While _DatLst.Count < _PrtLst.Count
            _DatLst.Add(New Dictionary(Of String, String))
        End While
        ' The copy ignores case, so WriteTable finds a value whatever the case of the caller's
        ' keys.
        _DatLst(Math.Max(0, _PrtLst.Count - 1)) = New Dictionary(Of String, String)(DatDic, StringComparer.OrdinalIgnoreCase)
    End Sub

    Private Shared Sub PutBig(Wrt As BinaryWriter, Val As Integer)
        ' Writes the big-endian form that BigInt reads back. BinaryWriter on its own writes
        ' integers little-endian.
        Wrt.Write(New Byte() {CByte((Val >> 24) And &HFF), CByte((Val >> 16) And &HFF), CByte((Val >> 8) And &HFF), CByte(Val And &HFF)})
    End Sub

    Private Function RecordBytes(PrtLst As List(Of List(Of Point3d))) As Byte()
        Using MemStr As New MemoryStream, Wrt As New BinaryWriter(MemStr)
            ' The parts are flattened into one point list, because the record holds all points in
            ' one block indexed by part start.
            Dim AllPts As List(Of Point3d) = PrtLst.SelectMany(Function(P) P).ToList
            Dim HasZed As Boolean = (_ShpCod \ 10 = 1)
            If AllPts.Count = 0 Then
                ' A record with no points is written as a null shape: the type code 0 alone, four
                ' bytes long.
                Wrt.Write(0)
            ElseIf _ShpCod Mod 10 = 1 Then
                Wrt.Write(_ShpCod) : Wrt.Write(AllPts(0).X) : Wrt.Write(AllPts(0).Y)
                If HasZed Then Wrt.Write(AllPts(0).Z)
                ' Codes above 10 (Z and M types) also have a measure, written as 0. A Z point is 4
                ' + 8 + 8 + 8 + 8 = 36 bytes.
                If _ShpCod > 10 Then Wrt.Write(0.0)
            Else
                Wrt.Write(_ShpCod)
                Wrt.Write(AllPts.Min(Function(P) P.X)) : Wrt.Write(AllPts.Min(Function(P) P.Y))
                Wrt.Write(AllPts.Max(Function(P) P.X)) : Wrt.Write(AllPts.Max(Function(P) P.Y))
                Wrt.Write(PrtLst.Count) : Wrt.Write(AllPts.Count)
                Dim FstPnt As Integer = 0
                For Each PrtPts As List(Of Point3d) In PrtLst
                    ' Each part's start index is the running total of the points before it. Parts
                    ' of 5 and 4 points give starts 0 and 5.
                    Wrt.Write(FstPnt) : FstPnt += PrtPts.Count
                Next
                For Each PntObj As Point3d In AllPts
                    Wrt.Write(PntObj.X) : Wrt.Write(PntObj.Y)
                Next
                If HasZed Then
                    Wrt.Write(AllPts.Min(Function(P) P.Z)) : Wrt.Write(AllPts.Max(Function(P) P.Z))
                    For Each PntObj As Point3d In AllPts
                        Wrt.Write(PntObj.Z)
                    Next
                End If
                ' Z and M types end with an M range and one M per point, all written as 0.
                If _ShpCod > 10 Then
                    Wrt.Write(0.0) : Wrt.Write(0.0)
                    For Each PntObj As Point3d In AllPts
                        Wrt.Write(0.0)
                    Next
                End If
            End If
            Return MemStr.ToArray
        End Using
    End Function

    Private Sub WriteHeader(Wrt As BinaryWriter, FilLen As Integer)
        PutBig(Wrt, 9994)
        For Idx As Integer = 1 To 5
            PutBig(Wrt, 0)
        Next
        ' The file length is stored in 16-bit words, so a 236-byte file is written as 118.
        PutBig(Wrt, FilLen \ 2)
        Wrt.Write(1000) : Wrt.Write(_ShpCod)
        ' With no records the extents were never filled, so the origin is used for the box.
        Dim MinPnt As Point3d = If(_PrtLst.Count > 0, _ShpExt.MinPoint, Point3d.Origin)
        Dim MaxPnt As Point3d = If(_PrtLst.Count > 0, _ShpExt.MaxPoint, Point3d.Origin)
        Wrt.Write(MinPnt.X) : Wrt.Write(MinPnt.Y) : Wrt.Write(MaxPnt.X) : Wrt.Write(MaxPnt.Y)
        Wrt.Write(If(_ShpCod \ 10 = 1, MinPnt.Z, 0.0)) : Wrt.Write(If(_ShpCod \ 10 = 1, MaxPnt.Z, 0.0))
        Wrt.Write(0.0) : Wrt.Write(0.0)
    End Sub

    Private Sub WriteShapes()
        ' Every record is built first so the total file length is known before the header is
        ' written.
        Dim RecLst As List(Of Byte()) = _PrtLst.Select(Function(P) RecordBytes(P)).ToList
        Using ShpWrt As New BinaryWriter(File.Create(_FilNam)), ShxWrt As New BinaryWriter(File.Create(Path.ChangeExtension(_FilNam, ".shx")))
            ' Each .shp record adds its content plus an 8-byte record header. The .shx index is
            ' the same 100-byte header plus 8 bytes per record.
            WriteHeader(ShpWrt, 100 + RecLst.Sum(Function(R) R.Length + 8))
            WriteHeader(ShxWrt, 100 + 8 * RecLst.Count)
            Dim Off As Integer = 100
            For RecIdx As Integer = 0 To RecLst.Count - 1
                ' Each index entry gives the record's offset and content length in words. The
                ' offset counts the 8-byte record header, but the length does not.
                PutBig(ShxWrt, Off \ 2) : PutBig(ShxWrt, RecLst(RecIdx).Length \ 2)
                ' Record numbers in the .shp start at 1.
                PutBig(ShpWrt, RecIdx + 1) : PutBig(ShpWrt, RecLst(RecIdx).Length \ 2)
                ShpWrt.Write(RecLst(RecIdx))
                Off += RecLst(RecIdx).Length + 8
            Next
        End Using
    End Sub

    ''' <summary>A value as the field holds it: text left-aligned, numbers right-aligned, cut to the width.</summary>
    Private Shared Function FieldBytes(FldObj As GenDataTable.DataField, ValStr As String, TxtEnc As Encoding) As Byte()
        Dim OutStr As String = If(ValStr, "").Trim
        Dim NumVal As Double
        Select Case FldObj.FldTyp.ToUpper
            Case "N", "F"
                ' Numbers that parse with the invariant culture are reformatted to the field's
                ' decimals. With 2 decimals and width 8, "3.14159" becomes "    3.14". Text that
                ' does not parse is padded as it stands.
                If Double.TryParse(OutStr, NumberStyles.Float, CultureInfo.InvariantCulture, NumVal) Then OutStr = NumVal.ToString("F" & FldObj.FldDec, CultureInfo.InvariantCulture)
                OutStr = OutStr.PadLeft(FldObj.FldLen)
            Case "L"
                ' A logical value starting with T, t, Y, y or 1 becomes T, any other text becomes
                ' F, and an empty value becomes ?.
                OutStr = If(OutStr.Length > 0 AndAlso "TtYy1".Contains(OutStr(0)), "T", If(OutStr.Length > 0, "F", "?"))
        End Select
        Dim RetBuf(FldObj.FldLen - 1) As Byte
        For Idx As Integer = 0 To RetBuf.Length - 1
            RetBuf(Idx) = 32
        Next
        Dim ValBuf As Byte() = TxtEnc.GetBytes(OutStr)
        ' The buffer is pre-filled with spaces, and bytes beyond the field width are cut off, so
        ' every value takes exactly FldLen bytes.
        Array.Copy(ValBuf, RetBuf, Math.Min(ValBuf.Length, RetBuf.Length))
        Return RetBuf
    End Function

    Private Sub WriteTable()
        ' A table needs at least one field, so a lone numeric FID field is added when none was
        ' defined.
        If FieldList.Count = 0 Then FieldList.Add(New GenDataTable.DataField With {.FldNam = "FID", .FldTyp = "N", .FldLen = 10})
        Dim TxtEnc As New UTF8Encoding(False)
        ' The extra byte is the flag byte at the start of each record.
        Dim RecLen As Integer = 1 + FieldList.Sum(Function(F) F.FldLen)
        Using Wrt As New BinaryWriter(File.Create(Path.ChangeExtension(_FilNam, ".dbf")))
            Wrt.Write(CByte(3)) : Wrt.Write(CByte(Now.Year - 1900)) : Wrt.Write(CByte(Now.Month)) : Wrt.Write(CByte(Now.Day))
            ' The header length is 32 bytes of header, 32 per field and 1 for the 0x0D byte that
            ' ends the descriptors.
            Wrt.Write(_PrtLst.Count) : Wrt.Write(CShort(33 + 32 * FieldList.Count)) : Wrt.Write(CShort(RecLen))
            Wrt.Write(New Byte(19) {})
            For Each FldObj As GenDataTable.DataField In FieldList
                Dim NamBuf(10) As Byte
                Dim FldNam As Byte() = Encoding.ASCII.GetBytes(FldObj.FldNam)
                Array.Copy(FldNam, NamBuf, Math.Min(10, FldNam.Length))
                ' The name gets 11 bytes, of which at most 10 are used, so it always ends with a
                ' zero. The Write(0) fills the four reserved bytes after the type letter with an
                ' Int32.
                Wrt.Write(NamBuf) : Wrt.Write(CByte(AscW(FldObj.FldTyp.ToUpper.Chars(0)))) : Wrt.Write(0)
                Wrt.Write(CByte(FldObj.FldLen)) : Wrt.Write(CByte(FldObj.FldDec)) : Wrt.Write(New Byte(13) {})
            Next
            Wrt.Write(CByte(&HD))
            For RecIdx As Integer = 0 To _PrtLst.Count - 1
                Dim RecDic As Dictionary(Of String, String) = If(RecIdx < _DatLst.Count, _DatLst(RecIdx), New Dictionary(Of String, String))
                Wrt.Write(CByte(32))
                For Each FldObj As GenDataTable.DataField In FieldList
                    Dim ValStr As String = ""
                    ' A FID field with no value in the record takes the record's 0-based index.
                    ' Any other missing field is left blank.
                    If Not RecDic.TryGetValue(FldObj.FldNam, ValStr) AndAlso FldObj.FldNam = "FID" Then ValStr = RecIdx.ToString
                    Wrt.Write(FieldBytes(FldObj, ValStr, TxtEnc))
                Next
            Next
            Wrt.Write(CByte(&H1A))
        End Using
        ' The .cpg marks the table as UTF-8, which TableEncoding looks for when the file is opened
        ' again.
        File.WriteAllText(Path.ChangeExtension(_FilNam, ".cpg"), "UTF-8")
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        If _IsNew Then
            ' The flag is cleared before writing, so a second Dispose does not write the files
            ' again, even if the first write failed.
            _IsNew = False
            WriteShapes()
            WriteTable()
        End If
    End Sub

End Class
