Imports System.Drawing
Imports System.IO
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports LasZipReader = LASzip.Net.LasZip

''' <summary>
''' Reads a LiDAR file (LAS) point by point through LASzip: the current point's coordinates,
''' class, intensity and colour, and the header's extents, version and count.
''' </summary>
Public Class LidarReader
    Implements IDisposable

    Private _LasZip As LasZipReader
    Private _FilNam As String = ""
    Private _Crds(2) As Double

    ''' <summary>
    ''' Opens FilNam; False when it is missing, not LAS, or compressed.
    ''' </summary>
    Public Function Open(FilNam As String) As Boolean
        Close()
        Dim IsCmp As Boolean = False
        _LasZip = New LasZipReader
        If _LasZip.open_reader(FilNam, IsCmp) <> 0 Then
            _LasZip = Nothing
            Return False
        End If
        _FilNam = FilNam
        Return True
    End Function

    ''' <summary>
    ''' Starts again at the first point.
    ''' </summary>
    Public Sub Rewind()
        If _FilNam.Length > 0 Then Open(_FilNam)
    End Sub

    Public Sub Close()
        If _LasZip IsNot Nothing Then _LasZip.close_reader()
        _LasZip = Nothing
        _FilNam = ""
    End Sub

    Public ReadOnly Property PointCount As UInteger
        Get
            If _LasZip Is Nothing Then Return 0
            With _LasZip.header
                Return If(.number_of_point_records > 0, .number_of_point_records, CUInt(.extended_number_of_point_records))
            End With
        End Get
    End Property

    Public ReadOnly Property Extents As Extents3d
        Get
            With _LasZip.header
                Return New Extents3d(New Point3d(.min_x, .min_y, .min_z), New Point3d(.max_x, .max_y, .max_z))
            End With
        End Get
    End Property

    Public ReadOnly Property Version As Version
        Get
            Return New Version(_LasZip.header.version_major, _LasZip.header.version_minor)
        End Get
    End Property

    ''' <summary>
    ''' The flight (file creation) date of the header, day of year and year; empty when unset.
    ''' </summary>
    Public ReadOnly Property Flight As String
        Get
            With _LasZip.header
                If .file_creation_year = 0 OrElse .file_creation_day = 0 Then Return ""
                Return New Date(.file_creation_year, 1, 1).AddDays(.file_creation_day - 1).ToShortDateString
            End With
        End Get
    End Property

    ''' <summary>
    ''' Reads the next point; False past the last.
    ''' </summary>
    Public Function GetPoint() As Boolean
        If _LasZip Is Nothing OrElse _LasZip.read_point() <> 0 Then Return False
        _LasZip.get_coordinates(_Crds)
        Return True
    End Function

    Public ReadOnly Property Easting As Double
        Get
            Return _Crds(0)
        End Get
    End Property

    Public ReadOnly Property Northing As Double
        Get
            Return _Crds(1)
        End Get
    End Property

    Public ReadOnly Property Elevation As Double
        Get
            Return _Crds(2)
        End Get
    End Property

    Public ReadOnly Property Classification As Byte
        Get
            Return CloudSupport.ClassValue(_LasZip.point.classification)
        End Get
    End Property

    Public ReadOnly Property Intensity As UShort
        Get
            Return _LasZip.point.intensity
        End Get
    End Property

    ''' <summary>
    ''' The point's colour: LAS keeps 16 bits a channel, scaled down when any channel passes 255.
    ''' </summary>
    Public ReadOnly Property Color As Color
        Get
            Dim Rgb() As UShort = _LasZip.point.rgb
            Dim Shf As Integer = If(Rgb(0) > 255 OrElse Rgb(1) > 255 OrElse Rgb(2) > 255, 8, 0)
            Return Color.FromArgb(Rgb(0) >> Shf, Rgb(1) >> Shf, Rgb(2) >> Shf)
        End Get
    End Property

    ''' <summary>
    ''' Reads the next point and returns it as one record.
    ''' </summary>
    Public Function GetRecord() As CloudSupport.CloudPoint
        GetPoint()
        Dim Clr As Color = Color
        Return New CloudSupport.CloudPoint With {.X = Easting, .Y = Northing, .Z = Elevation, .I = Intensity,
                                                 .C = Classification, .R = Clr.R, .G = Clr.G, .B = Clr.B}
    End Function

    ''' <summary>
    ''' Every point's coordinates, from the first; the classes in the same order in AllPointClass.
    ''' </summary>
    Public Function AllPointCoords() As List(Of Point3d)
        Dim RetLst As New List(Of Point3d)
        _AllCls = New List(Of Byte)
        Rewind()
        While GetPoint()
            RetLst.Add(New Point3d(Easting, Northing, Elevation))
            _AllCls.Add(Classification)
        End While
        Return RetLst
    End Function

    Private _AllCls As List(Of Byte)

    Public Function AllPointClass() As List(Of Byte)
        If _AllCls Is Nothing Then AllPointCoords()
        Return _AllCls
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

End Class

''' <summary>
''' Collects points (coordinates, class, intensity, colour) and writes them as a LAS 1.2 file:
''' point format 2 when HasColor, else 0. A .laz name gets the same uncompressed LAS layout.
''' </summary>
Public Class LidarWriter
    Implements IDisposable

    Public Property HasIntensity As Boolean = True
    Public Property HasColor As Boolean = False
    ''' <summary>Echoes the save to the command line.</summary>
    Public Property CommandEcho As Boolean = True

    Private _PntLst As New List(Of CloudSupport.CloudPoint)
    Private _CurPnt As New CloudSupport.CloudPoint

    Public Sub SetPoint(X As Double, Y As Double, Z As Double)
        _CurPnt.X = X : _CurPnt.Y = Y : _CurPnt.Z = Z
    End Sub

    Public Sub SetElevation(Z As Double)
        _CurPnt.Z = Z
    End Sub

    Public Sub SetClass(ClsVal As Integer)
        _CurPnt.C = CByte(ClsVal And &HFF)
    End Sub

    Public Sub SetIntensity(IntVal As Integer)
        _CurPnt.I = CUShort(IntVal And &HFFFF)
    End Sub

    Public Sub SetColor(Clr As Color)
        SetColor(Clr.R, Clr.G, Clr.B)
    End Sub

    Public Sub SetColor(R As Integer, G As Integer, B As Integer)
        _CurPnt.R = CByte(R) : _CurPnt.G = CByte(G) : _CurPnt.B = CByte(B)
    End Sub

    ''' <summary>
    ''' Adds the point set so far; the next point starts from its values.
    ''' </summary>
    Public Sub AddPoint()
        _PntLst.Add(_CurPnt)
    End Sub

    Public ReadOnly Property PointCount As Integer
        Get
            Return _PntLst.Count
        End Get
    End Property

    ''' <summary>
    ''' Drops the points added.
    ''' </summary>
    Public Sub Abort()
        _PntLst.Clear()
    End Sub

    ''' <summary>
    ''' Writes the points to FilNam (replaced); False when there are none or the file can't be written.
    ''' </summary>
    Public Function SaveAs(FilNam As String) As Boolean
        If _PntLst.Count = 0 Then Return False
        Try
            Dim MinX As Double = Double.MaxValue, MinY As Double = Double.MaxValue, MinZ As Double = Double.MaxValue
            Dim MaxX As Double = Double.MinValue, MaxY As Double = Double.MinValue, MaxZ As Double = Double.MinValue
            For Each Pnt As CloudSupport.CloudPoint In _PntLst
                MinX = Math.Min(MinX, Pnt.X) : MinY = Math.Min(MinY, Pnt.Y) : MinZ = Math.Min(MinZ, Pnt.Z)
                MaxX = Math.Max(MaxX, Pnt.X) : MaxY = Math.Max(MaxY, Pnt.Y) : MaxZ = Math.Max(MaxZ, Pnt.Z)
            Next
            ' Geographic coordinates (degrees) keep seven decimals, projected ones three.
            Dim Scl As Double = 0.001
            Dim SclXy As Double = If(Math.Max(Math.Max(Math.Abs(MinX), Math.Abs(MaxX)), Math.Max(Math.Abs(MinY), Math.Abs(MaxY))) <= 360, 0.0000001, Scl)
            Dim OfsX As Double = Math.Floor(MinX), OfsY As Double = Math.Floor(MinY), OfsZ As Double = Math.Floor(MinZ)
            Dim PntFmt As Byte = If(HasColor, CByte(2), CByte(0))
            Dim RecLen As UShort = If(HasColor, CUShort(26), CUShort(20))
            Dim Today As Date = Now

            Using BinWri As New BinaryWriter(New FileStream(FilNam, FileMode.Create, FileAccess.Write))
                ' Public header block, LAS 1.2 (227 bytes).
                BinWri.Write(System.Text.Encoding.ASCII.GetBytes("LASF"))
                BinWri.Write(CUShort(0))                 ' file source id
                BinWri.Write(CUShort(0))                 ' global encoding
                BinWri.Write(New Byte(15) {})            ' project id
                BinWri.Write(CByte(1)) : BinWri.Write(CByte(2))
                BinWri.Write(FixedText("MapWorks", 32))  ' system identifier
                BinWri.Write(FixedText("MapWorks", 32))  ' generating software
                BinWri.Write(CUShort(Today.DayOfYear)) : BinWri.Write(CUShort(Today.Year))
                BinWri.Write(CUShort(227))               ' header size
                BinWri.Write(CUInt(227))                 ' offset to point data
                BinWri.Write(CUInt(0))                   ' variable length records
                BinWri.Write(PntFmt) : BinWri.Write(RecLen)
                BinWri.Write(CUInt(_PntLst.Count))
                Dim RetCnt(4) As UInteger
                For Each Pnt As CloudSupport.CloudPoint In _PntLst
                    RetCnt(0) += 1UI
                Next
                For Each Cnt As UInteger In RetCnt
                    BinWri.Write(Cnt)
                Next
                BinWri.Write(SclXy) : BinWri.Write(SclXy) : BinWri.Write(Scl)
                BinWri.Write(OfsX) : BinWri.Write(OfsY) : BinWri.Write(OfsZ)
                BinWri.Write(MaxX) : BinWri.Write(MinX) : BinWri.Write(MaxY) : BinWri.Write(MinY)
                BinWri.Write(MaxZ) : BinWri.Write(MinZ)
                For Each Pnt As CloudSupport.CloudPoint In _PntLst
                    BinWri.Write(CInt(Math.Round((Pnt.X - OfsX) / SclXy)))
                    BinWri.Write(CInt(Math.Round((Pnt.Y - OfsY) / SclXy)))
                    BinWri.Write(CInt(Math.Round((Pnt.Z - OfsZ) / Scl)))
                    BinWri.Write(If(HasIntensity, Pnt.I, CUShort(0)))
                    BinWri.Write(CByte(&H9))             ' return 1 of 1
                    BinWri.Write(CByte(Pnt.C And &H1F))
                    BinWri.Write(CSByte(0))              ' scan angle
                    BinWri.Write(CByte(0))               ' user data
                    BinWri.Write(CUShort(0))             ' point source id
                    If HasColor Then
                        BinWri.Write(CUShort(Pnt.R) * 256US) : BinWri.Write(CUShort(Pnt.G) * 256US) : BinWri.Write(CUShort(Pnt.B) * 256US)
                    End If
                Next
            End Using
            If CommandEcho Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & _PntLst.Count & " Points Written to [" & Path.GetFileName(FilNam) & "]", True)
            Return True
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
            Return False
        End Try
    End Function

    Private Shared Function FixedText(TxtVal As String, TxtLen As Integer) As Byte()
        Dim RetAry(TxtLen - 1) As Byte
        Dim SrcAry() As Byte = System.Text.Encoding.ASCII.GetBytes(TxtVal)
        Array.Copy(SrcAry, RetAry, Math.Min(SrcAry.Length, TxtLen))
        Return RetAry
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _PntLst = Nothing
    End Sub

End Class

''' <summary>
''' Converts a LAS file into the compressed form (the .laz name the caller gives): every point
''' is read and written again through LidarWriter.
''' </summary>
Public NotInheritable Class LidarConverter

    Public Shared Function ProcessFile(InpFil As String, OutFil As String) As Boolean
        Using Reader As New LidarReader, Writer As New LidarWriter
            If Not Reader.Open(InpFil) Then Return False
            Writer.HasIntensity = True
            Writer.HasColor = True
            Writer.CommandEcho = False
            While Reader.GetPoint()
                Writer.SetPoint(Reader.Easting, Reader.Northing, Reader.Elevation)
                Writer.SetClass(Reader.Classification)
                Writer.SetIntensity(Reader.Intensity)
                Writer.SetColor(Reader.Color)
                Writer.AddPoint()
            End While
            Reader.Close()
            Return Writer.SaveAs(OutFil)
        End Using
    End Function

End Class

''' <summary>
''' A point cloud held in memory with its classes, indexed by a plan grid for the nearest-point
''' look-ups of the lidar extract command, and cached to a binary file.
''' </summary>
Public Class IndexedPointList
    Implements IDisposable

    Private _PntLst As New List(Of Point3d)
    Private _TypLst As New List(Of Byte)
    Private _CelSiz As Double = 1.0
    Private _MinX, _MinY As Double
    Private _Index As New Dictionary(Of Long, List(Of Integer))

    ''' <summary>The class the look-ups answer with.</summary>
    Public Property PointType As Integer = 2

    Public Sub AddList(PntLst As List(Of Point3d))
        _PntLst.AddRange(PntLst)
    End Sub

    Public Sub SetTypeData(TypLst As List(Of Byte))
        _TypLst = New List(Of Byte)(TypLst)
    End Sub

    ''' <summary>
    ''' Pads the classes to the point count and rebuilds the plan index (cells about two points wide).
    ''' </summary>
    Public Sub Audit()
        While _TypLst.Count < _PntLst.Count
            _TypLst.Add(0)
        End While
        _Index.Clear()
        If _PntLst.Count = 0 Then Exit Sub
        Dim MaxX As Double = Double.MinValue, MaxY As Double = Double.MinValue
        _MinX = Double.MaxValue : _MinY = Double.MaxValue
        For Each Pnt As Point3d In _PntLst
            _MinX = Math.Min(_MinX, Pnt.X) : _MinY = Math.Min(_MinY, Pnt.Y)
            MaxX = Math.Max(MaxX, Pnt.X) : MaxY = Math.Max(MaxY, Pnt.Y)
        Next
        _CelSiz = Math.Max(Math.Sqrt(Math.Max((MaxX - _MinX) * (MaxY - _MinY), 1.0) / _PntLst.Count) * 2, 0.001)
        For Idx As Integer = 0 To _PntLst.Count - 1
            Dim Key As Long = CellKey(CellOf(_PntLst(Idx).X, _MinX), CellOf(_PntLst(Idx).Y, _MinY))
            If Not _Index.ContainsKey(Key) Then _Index.Add(Key, New List(Of Integer))
            _Index(Key).Add(Idx)
        Next
    End Sub

    Private Function CellOf(Val As Double, MinVal As Double) As Integer
        Return CInt(Math.Floor((Val - MinVal) / _CelSiz))
    End Function

    Private Shared Function CellKey(Col As Integer, Row As Integer) As Long
        Return (CLng(Col) << 32) Or (CLng(Row) And &HFFFFFFFFL)
    End Function

    ''' <summary>
    ''' The nearest point of PointType within Radius of ChkPnt in plan; Point3d.Origin (not valid) when none.
    ''' </summary>
    Public Function PointAt(ChkPnt As Point3d, Radius As Double) As Point3d
        Dim BstIdx As Integer = -1, BstDis As Double = Radius
        If _PntLst.Count = 0 Then Return Point3d.Origin
        Dim Rng As Integer = CInt(Math.Ceiling(Radius / _CelSiz))
        Dim Col As Integer = CellOf(ChkPnt.X, _MinX), Row As Integer = CellOf(ChkPnt.Y, _MinY)
        For C As Integer = Col - Rng To Col + Rng
            For R As Integer = Row - Rng To Row + Rng
                Dim IdxLst As List(Of Integer) = Nothing
                If Not _Index.TryGetValue(CellKey(C, R), IdxLst) Then Continue For
                For Each Idx As Integer In IdxLst
                    If _TypLst(Idx) <> PointType Then Continue For
                    Dim Dis As Double = Math.Sqrt((_PntLst(Idx).X - ChkPnt.X) ^ 2 + (_PntLst(Idx).Y - ChkPnt.Y) ^ 2)
                    If Dis <= BstDis Then BstDis = Dis : BstIdx = Idx
                Next
            Next
        Next
        Return If(BstIdx < 0, Point3d.Origin, _PntLst(BstIdx))
    End Function

    ''' <summary>
    ''' The nearest point of PointType to ChkPnt in plan, however far; Point3d.Origin when none.
    ''' </summary>
    Public Function PointNear(ChkPnt As Point3d) As Point3d
        Dim BstIdx As Integer = -1, BstDis As Double = Double.MaxValue
        For Idx As Integer = 0 To _PntLst.Count - 1
            If _TypLst(Idx) <> PointType Then Continue For
            Dim Dis As Double = (_PntLst(Idx).X - ChkPnt.X) ^ 2 + (_PntLst(Idx).Y - ChkPnt.Y) ^ 2
            If Dis < BstDis Then BstDis = Dis : BstIdx = Idx
        Next
        Return If(BstIdx < 0, Point3d.Origin, _PntLst(BstIdx))
    End Function

    ''' <summary>
    ''' Writes the points and classes: a count, then X, Y, Z (doubles) and the class byte a point.
    ''' </summary>
    Public Sub FileSave(FilNam As String)
        Using BinWri As New BinaryWriter(File.Create(FilNam))
            BinWri.Write(_PntLst.Count)
            For Idx As Integer = 0 To _PntLst.Count - 1
                BinWri.Write(_PntLst(Idx).X) : BinWri.Write(_PntLst(Idx).Y) : BinWri.Write(_PntLst(Idx).Z)
                BinWri.Write(If(Idx < _TypLst.Count, _TypLst(Idx), CByte(0)))
            Next
        End Using
    End Sub

    Public Sub FileLoad(FilNam As String)
        _PntLst.Clear()
        _TypLst.Clear()
        Using BinRdr As New BinaryReader(File.OpenRead(FilNam))
            Dim PntCnt As Integer = BinRdr.ReadInt32
            For Idx As Integer = 1 To PntCnt
                _PntLst.Add(New Point3d(BinRdr.ReadDouble, BinRdr.ReadDouble, BinRdr.ReadDouble))
                _TypLst.Add(BinRdr.ReadByte)
            Next
        End Using
        Audit()
    End Sub

    ' Thinning to a minimum spacing (SurMasPts with thickness outlines): each point carries the
    ' spacing it keeps from the points kept before it, set for all and then by closed outlines.

    Private _DisLst As New List(Of Double)

    ''' <summary>The number of points held.</summary>
    Public ReadOnly Property Count As Integer
        Get
            Return _PntLst.Count
        End Get
    End Property

    ''' <summary>
    ''' Reads the points of a binary work file laid out as FilFmt names: "TB,XD,YD,ZD" is a class byte
    ''' then X, Y and Z as doubles, record after record.
    ''' </summary>
    Public Sub Import(FilNam As String, FilFmt As String)
        _PntLst.Clear() : _TypLst.Clear() : _DisLst.Clear()
        Dim FldLst() As String = FilFmt.ToUpper.Split(","c)
        Using BinRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
            Do While BinRdr.BaseStream.Position < BinRdr.BaseStream.Length
                Dim Typ As Byte = 0, X, Y, Z As Double
                For Each Fld As String In FldLst
                    Select Case Fld.Trim
                        Case "TB" : Typ = BinRdr.ReadByte
                        Case "XD" : X = BinRdr.ReadDouble
                        Case "YD" : Y = BinRdr.ReadDouble
                        Case "ZD" : Z = BinRdr.ReadDouble
                    End Select
                Next
                _PntLst.Add(New Point3d(X, Y, Z)) : _TypLst.Add(Typ)
            Loop
        End Using
    End Sub

    ''' <summary>Writes the points in the layout FilFmt names (see Import).</summary>
    Public Sub Export(FilNam As String, FilFmt As String)
        Dim FldLst() As String = FilFmt.ToUpper.Split(","c)
        Using BinWtr As New BinaryWriter(File.Open(FilNam, FileMode.Create))
            For Idx As Integer = 0 To _PntLst.Count - 1
                For Each Fld As String In FldLst
                    Select Case Fld.Trim
                        Case "TB" : BinWtr.Write(If(Idx < _TypLst.Count, _TypLst(Idx), CByte(0)))
                        Case "XD" : BinWtr.Write(_PntLst(Idx).X)
                        Case "YD" : BinWtr.Write(_PntLst(Idx).Y)
                        Case "ZD" : BinWtr.Write(_PntLst(Idx).Z)
                    End Select
                Next
            Next
        End Using
    End Sub

    ''' <summary>Gives every point the spacing DisVal.</summary>
    Public Sub SetAllDistances(DisVal As Double)
        _DisLst = Enumerable.Repeat(DisVal, _PntLst.Count).ToList
    End Sub

    ''' <summary>Gives the points inside the closed outline OutPts (in plan) the spacing DisVal.</summary>
    Public Sub SetDistances(OutPts As List(Of Point3d), DisVal As Double)
        If OutPts.Count < 3 Then Exit Sub
        While _DisLst.Count < _PntLst.Count
            _DisLst.Add(0.0)
        End While
        Dim OutExt As Autodesk.AutoCAD.DatabaseServices.Extents3d = SupExtPoint3d.Extents(OutPts)
        For Idx As Integer = 0 To _PntLst.Count - 1
            If ExtMath.PntInPoly(_PntLst(Idx), OutExt, OutPts, True) Then _DisLst(Idx) = DisVal
        Next
    End Sub

    ''' <summary>
    ''' Keeps a point only when no point kept before it lies within its spacing (plan distance when
    ''' Use2D, else 3D), then rebuilds the index.
    ''' </summary>
    Public Sub ApplyDistance(Use2D As Boolean)
        Dim KepPnt As New List(Of Point3d), KepTyp As New List(Of Byte), KepDis As New List(Of Double)
        Dim CelSiz As Double = Math.Max(If(_DisLst.Count > 0, _DisLst.Max, 0.0), 0.001)
        Dim Grid As New Dictionary(Of Long, List(Of Integer))
        For Idx As Integer = 0 To _PntLst.Count - 1
            Dim Pnt As Point3d = _PntLst(Idx)
            Dim Dis As Double = If(Idx < _DisLst.Count, _DisLst(Idx), 0.0)
            Dim Col As Integer = CInt(Math.Floor(Pnt.X / CelSiz)), Row As Integer = CInt(Math.Floor(Pnt.Y / CelSiz))
            Dim Near As Boolean = False
            For C As Integer = Col - 1 To Col + 1
                For R As Integer = Row - 1 To Row + 1
                    Dim Key As Long = (CLng(C) << 32) Or (CLng(R) And &HFFFFFFFFL)
                    If Not Grid.ContainsKey(Key) Then Continue For
                    For Each KepIdx As Integer In Grid(Key)
                        If ExtMath.Distance(Pnt, KepPnt(KepIdx), Not Use2D) < Dis Then Near = True : Exit For
                    Next
                    If Near Then Exit For
                Next
                If Near Then Exit For
            Next
            If Near Then Continue For
            Dim OwnKey As Long = (CLng(Col) << 32) Or (CLng(Row) And &HFFFFFFFFL)
            If Not Grid.ContainsKey(OwnKey) Then Grid.Add(OwnKey, New List(Of Integer))
            Grid(OwnKey).Add(KepPnt.Count)
            KepPnt.Add(Pnt) : KepTyp.Add(If(Idx < _TypLst.Count, _TypLst(Idx), CByte(0))) : KepDis.Add(Dis)
        Next
        _PntLst = KepPnt : _TypLst = KepTyp : _DisLst = KepDis
        Audit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _PntLst = Nothing
        _Index = Nothing
    End Sub

End Class
