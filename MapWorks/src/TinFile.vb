Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp
Imports MapWorks.ComSurFileIO
Imports MapWorks.TinSupport
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Xml

Public Class TinFile

    ''' <summary>
    ''' Holds one record of the companion .PNT file read by the .TIN branch of Import; Point
    ''' receives the file's Integer point number and Description receives the text form of the
    ''' record's Int16 field.
    ''' </summary>
    Private Structure SvyPoint
        Public Point As String
        Public Easting As Double
        Public Northing As Double
        Public Elevation As Double
        Public Description As String
    End Structure

    Private _CreNam As String = ""
    Public Property Creator() As String
        Get
            Creator = _CreNam
        End Get
        Set(ByVal Value As String)
            _CreNam = Value
        End Set
    End Property

    ''' <summary>
    ''' Import fills this from the MST header or the legacy header, or sets an "Imported ..." text
    ''' in the .NET, .TN3 and .TS branches; Export writes it into the MST header, the IFC
    ''' FILE_DESCRIPTION, the 32-character TTM header and the LandXML desc attribute.
    ''' </summary>
    Private _DesStr As String = ""
    Public Property Description() As String
        Get
            Description = _DesStr
        End Get
        Set(ByVal Value As String)
            _DesStr = Value
        End Set
    End Property

    ''' <summary>
    ''' The ITF import sets this from the info string, and the ITF export writes it back; the ITF
    ''' header pointer is computed from its length, so the project string's length decides where the
    ''' extents block starts.
    ''' </summary>
    Private _PrjCod As String = ""
    Public Property ProjectCode() As String
        Get
            ProjectCode = _PrjCod
        End Get
        Set(ByVal Value As String)
            _PrjCod = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to the time the object was created; MST export writes it as the 14-character
    ''' yyyyMMddHHmmss text that MST import parses back, and several imports overwrite it with Now.
    ''' </summary>
    Private _DatTim As Date = Now()
    Public Property DateTime() As Date
        Get
            DateTime = _DatTim
        End Get
        Set(ByVal Value As Date)
            _DatTim = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, Import and Export echo a start message and the elapsed seconds to the active
    ''' editor, then pump pending events so the text appears during long reads.
    ''' </summary>
    Private _EchRes As Boolean = True
    Public Property EchoOutput() As Boolean
        Get
            EchoOutput = _EchRes
        End Get
        Set(ByVal Value As Boolean)
            _EchRes = Value
        End Set
    End Property

    ''' <summary>
    ''' Edges hold two 0-based vertex indices into the point list; only the .NET, legacy .MST and
    ''' .TTM imports fill this list, and the .NET and .TTM exports depend on it for their edge
    ''' sections.
    ''' </summary>
    Private _EdgLst As New List(Of TinEdge)
    Public Property Edges() As List(Of TinEdge)
        Get
            Edges = _EdgLst
        End Get
        Set(ByVal Value As List(Of TinEdge))
            _EdgLst = Value
        End Set
    End Property

    ''' <summary>
    ''' Each TinTriangle holds three 0-based indices into _PntLst; every import branch converts its
    ''' file's numbering (1-based, offset or remapped ids) to this form, and every export converts
    ''' back.
    ''' </summary>
    Private _TriLst As New List(Of TinTriangle)
    Public Property Triangles() As List(Of TinTriangle)
        Get
            Triangles = _TriLst
        End Get
        Set(ByVal Value As List(Of TinTriangle))
            _TriLst = Value
        End Set
    End Property

    ''' <summary>
    ''' _BndLst stores indices into _PntLst; Boundary builds a new list on each call by looking each
    ''' index up, so an index outside _PntLst throws ArgumentOutOfRangeException.
    ''' </summary>
    Private _BndLst As New List(Of Integer)
    Public ReadOnly Property Boundary() As List(Of Point3d)
        Get
            Dim LstPnt As New List(Of Point3d)
            Dim PntInd As Integer
            For Each PntInd In _BndLst
                LstPnt.Add(_PntLst(PntInd))
            Next

            Boundary = LstPnt
        End Get
    End Property

    Private _PntLst As New List(Of Point3d)
    ''' <summary>
    ''' Returns a new list of the stored points whose X and Y fall inside the limits, with both
    ''' bounds inclusive and Z ignored; e.g. with limits (0,0)-(10,10), (10,5,99) is kept and
    ''' (10.1,5,0) is dropped.
    ''' </summary>
    Public ReadOnly Property [Points](ByVal LimExt As Extents3d) As List(Of Point3d)
        Get
            Dim P3d As Point3d
            Dim MapPnt As New List(Of Point3d)
            For Each P3d In _PntLst
                If P3d.Y >= LimExt.MinPoint.Y And P3d.Y <= LimExt.MaxPoint.Y Then
                    If P3d.X >= LimExt.MinPoint.X And P3d.X <= LimExt.MaxPoint.X Then
                        MapPnt.Add(P3d)
                    End If
                End If
            Next

            [Points] = MapPnt
        End Get
    End Property
    ''' <summary>
    ''' The getter hands out the live list, so changes made by a caller change this surface; the
    ''' setter replaces the list without touching the triangles or the stored extents, which then
    ''' must be kept consistent by the caller.
    ''' </summary>
    Public Property Points() As List(Of Point3d)
        Get
            Points = _PntLst
        End Get
        Set(ByVal Value As List(Of Point3d))
            _PntLst = Value
        End Set
    End Property
    Public ReadOnly Property PointCount() As Integer
        Get
            PointCount = _PntLst.Count
        End Get
    End Property

    ''' <summary>
    ''' Import sets this when a format branch finishes reading, and the legacy MST path sets it from
    ''' its header check; Export sets it after a successful write.
    ''' </summary>
    Private _ValSur As Boolean = False
    Public ReadOnly Property IsValid() As Boolean
        Get
            IsValid = _ValSur
        End Get
    End Property

    ''' <summary>
    ''' Read by the LandXML export: 2 writes the imperial Units element, 6 the metric one, any other
    ''' positive value an empty Units element, and 0 or less omits Units; the IFC export chooses its
    ''' units from InsUnits instead.
    ''' </summary>
    Private _InsUni As Integer = 0
    Public Property Units() As Integer
        Get
            Units = _InsUni
        End Get
        Set(ByVal Value As Integer)
            _InsUni = Value
        End Set
    End Property

    ''' <summary>
    ''' The minimums start at Double.MaxValue and the maximums at Double.MinValue, so the first
    ''' UpdateExtents call sets both to that point; e.g. adding (5,3,1) then (2,7,4) gives easting 2
    ''' to 5, northing 3 to 7 and elevation 1 to 4.
    ''' </summary>
    Private _MinEas As Double = Double.MaxValue
    Private _MinNor As Double = Double.MaxValue
    Private _MinElv As Double = Double.MaxValue
    Private _MaxEas As Double = Double.MinValue
    Private _MaxNor As Double = Double.MinValue
    Private _MaxElv As Double = Double.MinValue
    ''' <summary>
    ''' The getter rebuilds an Extents3d from the six fields on every call; the setter overwrites
    ''' all six without checking that each minimum is below its maximum, and the TTM export takes
    ''' its datum offset from the centre of this value.
    ''' </summary>
    Public Property Extents() As Extents3d
        Get
            Dim MinExt As New Point3d(_MinEas, _MinNor, _MinElv)
            Dim MaxExt As New Point3d(_MaxEas, _MaxNor, _MaxElv)
            Extents = New Extents3d(MinExt, MaxExt)
        End Get
        Set(ByVal Value As Extents3d)
            _MinEas = Value.MinPoint.X
            _MinNor = Value.MinPoint.Y
            _MinElv = Value.MinPoint.Z
            _MaxEas = Value.MaxPoint.X
            _MaxNor = Value.MaxPoint.Y
            _MaxElv = Value.MaxPoint.Z
        End Set
    End Property

    ''' <summary>
    ''' Units start at 0, which makes the LandXML export leave out the Units element until Units is
    ''' set.
    ''' </summary>
    Public Sub New()
        _InsUni = 0
    End Sub

    ''' <summary>
    ''' Widens the running bounding box so it contains the given point, with X as easting, Y as
    ''' northing and Z as elevation; the text-based imports call it once per point because their
    ''' files carry no extents.
    ''' </summary>
    Private Sub UpdateExtents(ByVal AddPnt As Point3d)
        _MinNor = Math.Min(_MinNor, AddPnt.Y)
        _MaxNor = Math.Max(_MaxNor, AddPnt.Y)
        _MinEas = Math.Min(_MinEas, AddPnt.X)
        _MaxEas = Math.Max(_MaxEas, AddPnt.X)
        _MinElv = Math.Min(_MinElv, AddPnt.Z)
        _MaxElv = Math.Max(_MaxElv, AddPnt.Z)
    End Sub

    ''' <summary>
    ''' Copies the description, project code, date and the six extents from a legacy MST header; the
    ''' project code is stored through ToString, whatever type the header holds it as.
    ''' </summary>
    Private Sub SetVarsFromHeader(ByVal UseHed As OldHeader)
        _DesStr = UseHed.DesStr
        _PrjCod = UseHed.PrjCod.ToString
        _DatTim = UseHed.DatTim
        _MinEas = UseHed.EasMin
        _MinNor = UseHed.NorMin
        _MinElv = UseHed.ElvMin
        _MaxEas = UseHed.EasMax
        _MaxNor = UseHed.NorMax
        _MaxElv = UseHed.ElvMax
    End Sub

    ''' <summary>
    ''' Returns how many records of RecLen bytes can still be read, capped by the count the file
    ''' claims; e.g. a claimed 1000 records of 24 bytes with 200 bytes left gives 200 \ 24 = 8, and
    ''' a negative count gives 0. Callers use it for list capacities and string lengths so a corrupt
    ''' count cannot request a huge allocation.
    ''' </summary>
    Private Shared Function FitCount(ByVal RecCnt As Integer, ByVal SrcStm As Stream, ByVal RecLen As Integer) As Integer
        Dim RemLen As Long = Math.Max(0L, SrcStm.Length - SrcStm.Position)
        FitCount = CInt(Math.Max(0L, Math.Min(CLng(RecCnt), RemLen \ RecLen)))
    End Function

    ''' <summary>
    ''' Dispatches on the file extension, case-insensitively, and fills points, triangles, sometimes
    ''' edges, extents and header text. Several branches append to the lists already held rather
    ''' than replacing them, so it should be called on a fresh TinFile. HdrOnl is honoured by the
    ''' .ITF, .MST and .TTM branches only; an unknown extension reads nothing and leaves IsValid as
    ''' it was.
    ''' </summary>
    Public Sub Import(ByVal FilNam As String _
                                , Optional ByVal HdrOnl As Boolean = False)

        Dim PntFnd As Boolean
        Dim StrFnd As Boolean
        Dim StrTim As Date = Now
        If _EchRes Then
            EchoString(ActEdt, "DS> Reading TIN File ... ", False)
            GenSystem.DoEvents()
        End If
        ' CDbl, Double parsing and number formatting follow the thread culture, so en-US is forced
        ' to make "." the decimal separator for every format; the saved culture is put back after
        ' the Select.
        Dim CurCul As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

        Select Case Path.GetExtension(FilNam).ToUpper
            Case ".ADF" '--- Digital Terrain Model
                Dim StrMsg As String = ""
                ' The .ADF branch reads a set of four fixed-name files from the folder holding
                ' FilNam, whichever .ADF file was picked.
                Dim PthStr As String = Path.GetDirectoryName(FilNam) & "\"
                Dim TNXStr As String = PthStr & "tnxy.adf"
                Dim TNZStr As String = PthStr & "tnz.adf"
                Dim TODStr As String = PthStr & "tnod.adf"
                Dim TENStr As String = PthStr & "tdenv.adf"
                ' Each missing file overwrites StrMsg, so when several are missing only the last
                ' one in this check order is reported.
                If Not File.Exists(TNXStr) Then StrMsg = "TNXY.ADF File Not Found!"
                If Not File.Exists(TNZStr) Then StrMsg = "TNZ.ADF File Not Found!"
                If Not File.Exists(TODStr) Then StrMsg = "TNOD.ADF File Not Found!"
                If Not File.Exists(TENStr) Then StrMsg = "TDENV.ADF File Not Found!"
                If IsInvalid(StrMsg) Then
                    Dim NumNod As Integer = 0
                    Dim NumTri As Integer = 0
                    Dim EndFac As Integer = 0
                    ' The envelope file supplies the node and triangle counts, the count kept in
                    ' EndFac, the elevation range as singles and the planimetric extents as
                    ' doubles; every value passes through the Endian helpers before use.
                    Using TENRdr As New BinaryReader(File.Open(TENStr, FileMode.Open, FileAccess.Read))
                        NumNod = EndianInt32(TENRdr.ReadInt32)
                        NumTri = EndianInt32(TENRdr.ReadInt32)
                        Call TENRdr.ReadInt32() '--- idk
                        Call TENRdr.ReadInt32()
                        Call TENRdr.ReadInt32()
                        Call TENRdr.ReadInt32() '--- idk
                        EndFac = EndianInt32(TENRdr.ReadInt32) '--- # face pts
                        _MinElv = EndianSingle(TENRdr.ReadSingle)
                        _MaxElv = EndianSingle(TENRdr.ReadSingle)
                        TENRdr.BaseStream.Seek(4, SeekOrigin.Current) '--- idk
                        _MinEas = EndianDouble(TENRdr.ReadDouble)
                        _MinNor = EndianDouble(TENRdr.ReadDouble)
                        _MaxEas = EndianDouble(TENRdr.ReadDouble)
                        _MaxNor = EndianDouble(TENRdr.ReadDouble)
                        TENRdr.BaseStream.Seek(32, SeekOrigin.Current) '--- idk
                    End Using

                    ' LstFlt collects the file-order index of every node whose elevation falls
                    ' outside the header's elevation range; such nodes are not added, and any
                    ' triangle that uses one is dropped later.
                    Dim LstFlt As New List(Of Integer)
                    '--- Gather POINTS
                    Using TNXRdr As New BinaryReader(File.Open(TNXStr _
                                                    , FileMode.Open, FileAccess.Read))
                        Using TNZRdr As New BinaryReader(File.Open(TNZStr _
                                                        , FileMode.Open, FileAccess.Read))
                            ' The X/Y file holds two doubles per node and the Z file one single
                            ' per node, so both readers advance in step and node F is assembled
                            ' from both.
                            For F = 0 To NumNod - 1
                                Dim NodX = EndianDouble(TNXRdr.ReadDouble)
                                Dim NodY = EndianDouble(TNXRdr.ReadDouble)
                                Dim NodZ = EndianSingle(TNZRdr.ReadSingle)
                                If GenDouble.Between(GenSingle.ToDouble(NodZ), _MinElv, _MaxElv) Then
                                    _PntLst.Add(New Point3d(NodX, NodY, NodZ))
                                Else
                                    LstFlt.Add(F)
                                End If
                            Next
                        End Using
                    End Using

                    '--- Gather TRIANGLES
                    Dim TriFac As New TinTriangle
                    Using TNORdr As New BinaryReader(File.Open(TODStr _
                                                    , FileMode.Open, FileAccess.Read))
                        For F = 0 To NumTri - 1
                            ' File vertex numbers are 1-based, so 1 is subtracted before the
                            ' LstFlt check; surviving triangles are then reduced by EndFac and
                            ' have Id1 and Id3 swapped, reversing the vertex order. E.g. file ids
                            ' 11,12,13 with EndFac 4 become 10,11,12, then 6,7,8, and are stored
                            ' as 8,7,6.
                            TriFac.Id1 = CUInt(EndianInt32(TNORdr.ReadInt32) - 1)
                            TriFac.Id2 = CUInt(EndianInt32(TNORdr.ReadInt32) - 1)
                            TriFac.Id3 = CUInt(EndianInt32(TNORdr.ReadInt32) - 1)
                            If Not LstFlt.Contains(TriFac.Id1) _
                        AndAlso Not LstFlt.Contains(TriFac.Id2) _
                        AndAlso Not LstFlt.Contains(TriFac.Id3) Then
                                TriFac.Id1 -= EndFac
                                TriFac.Id2 -= EndFac
                                TriFac.Id3 -= EndFac
                                GenSystem.SwapWith(TriFac.Id1, TriFac.Id3)
                                ' One TriFac is reused for every face; TinTriangle is a value type
                                ' (it is declared elsewhere in this file without New before its
                                ' fields are set), so Add stores a copy.
                                _TriLst.Add(TriFac)
                            End If
                        Next
                    End Using
                    _ValSur = True
                Else
                    ' Only the last missing file found by the checks above is reported, and
                    ' IsValid is not set in this case.
                    EchoString(ActEdt, StrMsg)
                End If
            Case ".IFC" '--- IFC-4 simple facet format
                ' LidPts holds the entity number of the current STEP line, DicPnt keeps every
                ' other entity's text by number for the second pass, and LstPnt keeps the absolute
                ' point lists by entity number so a face set can find its points.
                Dim LidPts As Integer = 0
                Dim PntSet As String = ""
                ' OffPnt starts as the default all-zero point, so if no IFCMAPCONVERSION line
                ' comes before the point list, coordinates are used as written; the conversion
                ' must appear earlier in the file to shift them.
                Dim ConPnt As Point3d = Nothing
                Dim OffPnt As Point3d = Nothing
                Dim IfcLst As New List(Of String)
                Dim DicPnt As New Dictionary(Of Integer, String)
                Dim LstPnt As New Dictionary(Of Integer, List(Of Point3d))
                For Each strLin As String In File.ReadAllLines(FilNam, Text.Encoding.Default)
                    PntSet = strLin
                    ' Only lines of the form "#n=ENTITY(...)" are processed; header and section
                    ' lines without "=" are ignored.
                    If PntSet.Contains("=") Then
                        ' The entity number lies between the leading "#" and the "="; e.g.
                        ' "#12=IFCCARTESIANPOINTLIST3D(...)" gives LidPts 12 and leaves the text
                        ' after "=".
                        LidPts = GenStrings.ToInteger(PntSet.Substring(1, PntSet.IndexOf("=") - 1))
                        PntSet = PntSet.Substring(PntSet.IndexOf("=") + 1).Trim
                        If PntSet.ToUpper.StartsWith("IFCMAPCONVERSION") Then
                            ' The 16-character entity name and all parentheses are stripped, the
                            ' arguments split on commas, entries are pruned with RemoveStarts
                            ' using "#", and the first three remaining values are taken as the X,
                            ' Y and Z offset.
                            PntSet = PntSet.Substring(16).Replace("(", "").Replace(");", "")
                            IfcLst = New List(Of String)(PntSet.Split(",", System.StringSplitOptions.None))
                            Call GenStrings.RemoveStarts(IfcLst, "#")
                            'EAST = XCON + U1 * XAXI(I) + V1 * XORD(I)  '--- LOCAL / GRID easting
                            'NORTH = YCON + U2 * XAXI(I) + V2 * XORD(I) '--- LOCAL / GRID northng
                            OffPnt = New Point3d(CDbl(IfcLst(0)), CDbl(IfcLst(1)), CDbl(IfcLst(2))) '--- XCON, YCON, ZCON
                        ElseIf PntSet.ToUpper.StartsWith("IFCCARTESIANPOINTLIST3D") Then
                            ' Only the first point list in the file is read; later
                            ' IFCCARTESIANPOINTLIST3D lines are neither parsed nor stored.
                            If Not PntFnd Then
                                ' After removing the 23-character name, nested brackets become "|"
                                ' separators; e.g. "(((1,2,3),(4,5,6)));" becomes "1,2,3|4,5,6",
                                ' one coordinate triple per entry.
                                PntSet = PntSet.Substring(23).Replace("((", "").Replace("));", "")
                                PntSet = PntSet.Replace("),(", "|").Replace("(", "").Replace(")", "")
                                IfcLst = New List(Of String)(PntSet.Split("|", System.StringSplitOptions.None))

                                Dim LstABS As New List(Of Point3d)
                                Dim RelLst As New List(Of String)
                                For Each PntStr As String In IfcLst
                                    RelLst = New List(Of String)(PntStr.Split(",", System.StringSplitOptions.None))
                                    ' Each point gets the map-conversion offset added before the
                                    ' extents are widened, so the surface is held in absolute
                                    ' coordinates.
                                    ConPnt = New Point3d(CDbl(RelLst(0)) + OffPnt.X, CDbl(RelLst(1)) + OffPnt.Y, CDbl(RelLst(2)) + OffPnt.Z)
                                    Call UpdateExtents(ConPnt)
                                    LstABS.Add(ConPnt)
                                Next
                                LstPnt.Add(LidPts, LstABS)
                                PntFnd = True
                            End If
                        Else
                            ' Face sets are renamed to the 31-character
                            ' IFCTRIANGULATEDIRREGULARNETWORK tag so a single parsing path in the
                            ' second pass handles both entity names.
                            If PntSet.Contains("IFCTRIANGULATEDFACESET") Then PntSet = PntSet.Replace("IFCTRIANGULATEDFACESET", "IFCTRIANGULATEDIRREGULARNETWORK")
                            ' Dictionary.Add throws ArgumentException if two lines carry the same
                            ' entity number.
                            Call DicPnt.Add(LidPts, PntSet)
                        End If
                    End If
                Next 'STR-LIN

                Dim NxtInd As Integer
                ' The second pass runs after every line has been read, so a face set can refer to
                ' a point list that appears anywhere in the file.
                For Each ModPnt As KeyValuePair(Of Integer, String) In DicPnt
                    LidPts = ModPnt.Key
                    PntSet = ModPnt.Value

                    If PntSet.ToUpper.StartsWith("IFCTRIANGULATEDIRREGULARNETWORK") AndAlso Not StrFnd Then
                        ' Worked example: "(#12,$,$,((1,2,3),(2,3,4)),$);" turns into
                        ' "(#12),(1,2,3),(2,3,4)" and then "#12|1,2,3|2,3,4", so entry 0 names the
                        ' point list and each later entry is one triangle.
                        PntSet = PntSet.Substring(31).Replace(",$,$,(", "),").Replace("),$);", "")
                        PntSet = PntSet.Replace("),(", "|").Replace("(", "").Replace(")", "")
                        IfcLst = New List(Of String)(PntSet.Split("|", System.StringSplitOptions.None))

                        NxtInd = GenStrings.ToInteger(IfcLst(0).Replace("#", ""))
                        ' When the referenced point list exists, it replaces the point list and a
                        ' new triangle list is built; StrFnd then stops any later face set from
                        ' being read.
                        If LstPnt.ContainsKey(NxtInd) Then
                            _PntLst = LstPnt(NxtInd)
                            _TriLst = New List(Of TinTriangle)
                            Dim TriFac As New TinTriangle
                            Dim LstSet As List(Of String)
                            For F = 1 To IfcLst.Count - 1
                                PntSet = IfcLst(F)
                                LstSet = New List(Of String)(PntSet.Split(",", System.StringSplitOptions.None))
                                ' IFC face indices are 1-based positions in the point list, hence
                                ' the subtraction of 1.
                                TriFac.Id1 = GenStrings.ToInteger(LstSet(0)) - 1
                                TriFac.Id2 = GenStrings.ToInteger(LstSet(1)) - 1
                                TriFac.Id3 = GenStrings.ToInteger(LstSet(2)) - 1
                                _TriLst.Add(TriFac)
                            Next
                            StrFnd = True
                        End If
                    End If
                Next
                ' The surface is marked valid even when no face set matched a point list, leaving
                ' points without triangles.
                _ValSur = True
            Case ".ITF"
                Using IfcRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                    IfcRdr.BaseStream.Seek(0, SeekOrigin.Begin)
                    ' The first five characters give the type: TIN02 stores extents in the info
                    ' block, TIN01 does not, so the extents are then computed from the points.
                    Dim FilTyp As String = New String(IfcRdr.ReadChars(5))
                    Dim NumPts As Integer = IfcRdr.ReadInt32 '--- POINTS
                    Dim NumTri As Integer = IfcRdr.ReadInt32 '--- TRIANGLES
                    Dim PtrInf As Integer = IfcRdr.ReadInt32 '--- pointer to INFO
                    Dim LenStr As Integer = IfcRdr.ReadInt32
                    ' FitCount with a record length of 1 bounds the project string to the bytes
                    ' left in the stream, so a corrupt length cannot ask for more characters than
                    ' exist.
                    Dim InfStr As String = New String(IfcRdr.ReadChars(FitCount(LenStr, IfcRdr.BaseStream, 1)))
                    ' Strings shorter than 20 characters are taken as a project code as they
                    ' stand; longer ones go through Project.EvaluatePrjString.
                    If InfStr.Length < 20 Then 'if length < 20 then is fixed format
                        _PrjCod = InfStr
                    Else
                        _PrjCod = Project.EvaluatePrjString(InfStr)
                    End If

                    ' PtrInf is an absolute offset; the ITF export writes 21 plus the project
                    ' string length, which places the info block right after the string.
                    IfcRdr.BaseStream.Seek(PtrInf, SeekOrigin.Begin)
                    If FilTyp.ToUpper = "TIN02" Then
                        ' TIN02 extents are stored as minimum easting, maximum northing, maximum
                        ' easting, minimum northing, then two single elevations, the same order
                        ' the export writes.
                        _MinEas = IfcRdr.ReadDouble
                        _MaxNor = IfcRdr.ReadDouble
                        _MaxEas = IfcRdr.ReadDouble
                        _MinNor = IfcRdr.ReadDouble
                        _MinElv = IfcRdr.ReadSingle
                        _MaxElv = IfcRdr.ReadSingle
                    End If
                    If Not HdrOnl Then
                        ' Each point record is 20 bytes (two doubles and a single), which is the
                        ' record length handed to FitCount; the loop still runs for the file's
                        ' full count.
                        _PntLst = New List(Of Point3d)(FitCount(NumPts, IfcRdr.BaseStream, 20))

                        Dim NodX As Double
                        Dim NodY As Double
                        Dim NodZ As Single
                        For F = 0 To NumPts - 1
                            NodX = IfcRdr.ReadDouble
                            NodY = IfcRdr.ReadDouble
                            NodZ = IfcRdr.ReadSingle
                            _PntLst.Add(New Point3d(NodX, NodY, NodZ))
                        Next
                        If FilTyp.ToUpper = "TIN01" Then
                            Dim AbsExt As Extents3d = SupExtPoint3d.Extents(_PntLst)
                            _MinEas = AbsExt.MinPoint.X
                            _MaxNor = AbsExt.MaxPoint.Y
                            _MaxEas = AbsExt.MaxPoint.X
                            _MinNor = AbsExt.MinPoint.Y
                            _MinElv = AbsExt.MinPoint.Z
                            _MaxElv = AbsExt.MaxPoint.Z
                        End If
                        ' Triangle records are three UInt32 values, 12 bytes, stored 0-based, so
                        ' they are used without adjustment.
                        _TriLst = New List(Of TinTriangle)(FitCount(NumTri, IfcRdr.BaseStream, 12))

                        Dim TriFac As New TinTriangle
                        For F = 0 To NumTri - 1
                            TriFac.Id1 = IfcRdr.ReadUInt32
                            TriFac.Id2 = IfcRdr.ReadUInt32
                            TriFac.Id3 = IfcRdr.ReadUInt32
                            _TriLst.Add(TriFac)
                        Next
                    End If
                    IfcRdr.Close()
                    _ValSur = True
                End Using
            Case ".MST"
                Dim BinStr As String
                Dim NumStr As Int16
                Using MSTRdr As New BinaryReader(File.OpenRead(FilNam), Text.Encoding.ASCII)
                    ' MST02 files hold a length-prefixed description, a 14-character date, six
                    ' double extents, then counted point and triangle blocks, matching the MST
                    ' export; any other signature falls through to the legacy layout below.
                    If New String(MSTRdr.ReadChars(5)) = "MST02" Then
                        NumStr = MSTRdr.ReadInt16
                        _DesStr = New String(MSTRdr.ReadChars(NumStr))
                        ' The date is 14 ASCII characters, as written by the export's
                        ' yyyyMMddHHmmss format, and GenStrings.ToDate converts it.
                        BinStr = New String(MSTRdr.ReadChars(14))
                        _DatTim = GenStrings.ToDate(BinStr)
                        _MinEas = MSTRdr.ReadDouble
                        _MinNor = MSTRdr.ReadDouble
                        _MinElv = MSTRdr.ReadDouble
                        _MaxEas = MSTRdr.ReadDouble
                        _MaxNor = MSTRdr.ReadDouble
                        _MaxElv = MSTRdr.ReadDouble
                        Dim NumNod As Integer = MSTRdr.ReadInt32
                        If Not HdrOnl Then
                            ' Points are three doubles, 24 bytes each; the point list is replaced
                            ' here while the triangles below are appended to whatever the triangle
                            ' list already holds.
                            _PntLst = New List(Of Point3d)(FitCount(NumNod, MSTRdr.BaseStream, 24))
                            Dim NodX As Double
                            Dim NodY As Double
                            Dim NodZ As Double
                            For F = 0 To NumNod - 1
                                NodX = MSTRdr.ReadDouble
                                NodY = MSTRdr.ReadDouble
                                NodZ = MSTRdr.ReadDouble
                                _PntLst.Add(New Point3d(NodX, NodY, NodZ))
                            Next

                            Dim NumTri As Integer = MSTRdr.ReadInt32
                            Dim TriFac As New TinTriangle
                            For F = 0 To NumTri - 1
                                TriFac.Id1 = MSTRdr.ReadUInt32
                                TriFac.Id2 = MSTRdr.ReadUInt32
                                TriFac.Id3 = MSTRdr.ReadUInt32
                                _TriLst.Add(TriFac)
                            Next
                        End If
                        MSTRdr.Close()
                        _ValSur = True
                    Else
                        ' The binary reader is closed first so the file is not held open twice
                        ' when it is reopened with the legacy FileOpen functions.
                        MSTRdr.Close()
                        '--- Need to act on old file
                        Dim UseHed As New OldHeader
                        Dim FilNum = FreeFile()
                        FileOpen(FilNum, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                        ' FileGet fills the OldHeader structure field by field from the start of
                        ' the file, following the structure's declared layout.
                        FileGet(FilNum, UseHed)
                        Call SetVarsFromHeader(UseHed)
                        Dim HdrVal As Boolean = True
                        If Not HdrOnl Then
                            Dim NodPnt As New Point3d
                            ' Seek returns the 1-based position of the next byte, so remaining
                            ' bytes are LOF minus Seek plus 1; e.g. LOF 100 and Seek 41 leave 60
                            ' bytes, bytes 41 to 100.
                            Dim RemLen As Long = LOF(FilNum) - Seek(FilNum) + 1
                            ' The header text must match and every count must be non-negative and
                            ' fit in the remaining bytes before any array is allocated; if not,
                            ' HdrVal becomes False and the surface is reported invalid.
                            If UseHed.HdrStr = "MapWorks Surface Tin" _
                                AndAlso UseHed.NumPts >= 0 AndAlso UseHed.NumEdg >= 0 AndAlso UseHed.NumTri >= 0 _
                                AndAlso CLng(UseHed.NumPts) * 24 + CLng(UseHed.NumEdg) + CLng(UseHed.NumTri) <= RemLen Then
                                ' VB array bounds are upper indexes, so a count of N gives N
                                ' elements and a count of 0 gives an empty array; FileGet then
                                ' fills each array in file order.
                                Dim NodArr(UseHed.NumPts - 1) As Point3d
                                Dim EdgArr(UseHed.NumEdg - 1) As OldEdge
                                Dim TriArr(UseHed.NumTri - 1) As OldTriangle
                                FileGet(FilNum, NodArr)
                                FileGet(FilNum, EdgArr)
                                FileGet(FilNum, TriArr)

                                _PntLst = New List(Of Point3d)(UseHed.NumPts)
                                For I = 0 To UseHed.NumPts - 1
                                    NodPnt = New Point3d(NodArr(I).X, NodArr(I).Y, NodArr(I).Z)
                                    _PntLst.Add(NodPnt)
                                Next
                                _EdgLst = New List(Of TinEdge)(UseHed.NumEdg)

                                Dim EdgSeg As TinEdge
                                For I = 0 To UseHed.NumEdg - 1
                                    ' CUInt throws OverflowException for a negative stored index,
                                    ' which stops the import.
                                    EdgSeg.Id1 = CUInt(EdgArr(I).Id1)
                                    EdgSeg.Id2 = CUInt(EdgArr(I).Id2)
                                    _EdgLst.Add(EdgSeg)
                                Next

                                _TriLst = New List(Of TinTriangle)(UseHed.NumTri)

                                Dim TriFac As TinTriangle
                                For I = 0 To UseHed.NumTri - 1
                                    TriFac.Id1 = CUInt(TriArr(I).Id1)
                                    TriFac.Id2 = CUInt(TriArr(I).Id2)
                                    TriFac.Id3 = CUInt(TriArr(I).Id3)
                                    _TriLst.Add(TriFac)
                                Next
                            Else
                                HdrVal = False
                            End If
                        End If
                        FileClose(FilNum)

                        ' In header-only mode HdrVal stays True, so a readable header alone marks
                        ' the surface valid.
                        _ValSur = HdrVal
                    End If
                End Using
            Case ".NET"
                Dim ValTyp As String = ""
                ' Lines reading NODES, EDGES or TRIANGLES switch the section, and every other line
                ' is parsed according to the last marker seen, so edges must come before the
                ' triangles that refer to them.
                Dim ValChk As New List(Of String) From {"NODES", "EDGES", "TRIANGLES"}
                Using PtsRdr As New StreamReader(FilNam, Text.Encoding.Default)
                    Do While PtsRdr.Peek >= 0
                        Dim LinStr As String = PtsRdr.ReadLine.Trim.ToUpper
                        If ValChk.Contains(LinStr) Then
                            ValTyp = LinStr
                        Else
                            ' StripDouble is applied before splitting on single spaces; the first
                            ' column is a record number that is parsed but not used, so records
                            ' are placed by their order in the file.
                            LinStr = GenStrings.StripDouble(LinStr)
                            Dim RelLst As New List(Of String)(LinStr.Split(" ", System.StringSplitOptions.None))
                            Dim LidNod As Integer = CInt(RelLst(0))
                            Select Case ValTyp
                                Case "NODES"
                                    Dim NodX = CDbl(RelLst(1))
                                    Dim NodY = CDbl(RelLst(2))
                                    Dim NodZ = CDbl(RelLst(3))
                                    Dim ConPnt As New Point3d(NodX, NodY, NodZ)
                                    Call UpdateExtents(ConPnt)
                                    _PntLst.Add(ConPnt)
                                Case "EDGES"
                                    Dim EdgSeg As New TinEdge
                                    ' Edge vertex numbers are 1-based and are parsed through CDbl,
                                    ' so a value such as "3.0" is also accepted; the fourth column
                                    ' becomes the Int flag when it is not zero.
                                    EdgSeg.Id1 = CUInt(CDbl(RelLst(1)) - 1)
                                    EdgSeg.Id2 = CUInt(CDbl(RelLst(2)) - 1)
                                    EdgSeg.Int = CDbl(RelLst(3)) <> 0
                                    _EdgLst.Add(EdgSeg)
                                Case "TRIANGLES"
                                    ' A triangle line lists three 1-based edge numbers, with 0
                                    ' meaning no edge; the distinct vertices of those edges are
                                    ' gathered, e.g. edges (0,1), (1,2) and (2,0) give vertices 0,
                                    ' 1 and 2.
                                    Dim TriLnk As New List(Of Integer)
                                    Dim LinLst As TinEdge
                                    For F = 1 To 3
                                        If CDbl(RelLst(F)) = 0 Then Continue For
                                        LinLst = _EdgLst(CInt(CDbl(RelLst(F)) - 1))
                                        If Not TriLnk.Contains(CInt(LinLst.Id1)) Then TriLnk.Add(CInt(LinLst.Id1))
                                        If Not TriLnk.Contains(CInt(LinLst.Id2)) Then TriLnk.Add(CInt(LinLst.Id2))
                                    Next
                                    ' Lines yielding other than exactly three distinct vertices
                                    ' are skipped without error.
                                    If TriLnk.Count = 3 Then
                                        Dim TriIds As New List(Of Point3d) From {_PntLst(TriLnk(0)) _
                                                                        , _PntLst(TriLnk(1)), _PntLst(TriLnk(2))}
                                        ' When SupExtPoint3d.Clockwise reports true for the three
                                        ' points the order is reversed, so every stored triangle
                                        ' has the same winding whatever the edge order.
                                        If SupExtPoint3d.Clockwise(TriIds) Then Call TriLnk.Reverse()
                                        Dim TriFac As New TinTriangle
                                        TriFac.Id1 = CUInt(TriLnk(0))
                                        TriFac.Id2 = CUInt(TriLnk(1))
                                        TriFac.Id3 = CUInt(TriLnk(2))
                                        _TriLst.Add(TriFac)
                                    End If
                            End Select
                        End If
                    Loop
                    PtsRdr.Close()
                    _DesStr = "Imported .NET file " & FilNam
                End Using
                _ValSur = True
            Case ".TIN"
                ' A .PNT file with the same name next to the .TIN selects the point-file layout;
                ' without it the .TIN is read as a tagged binary stream.
                Dim SvrTyp As String = Path.ChangeExtension(FilNam, ".PNT")
                If File.Exists(SvrTyp) Then
                    ' The .PNT file has a 30-byte header and 30-byte records, so e.g. a 3030-byte
                    ' file gives (3030 - 30) / 30 = 100 points; "/" is floating-point division and
                    ' CInt rounds the result.
                    Dim NumPnt As Integer = CInt((FileLen(SvrTyp) - 30) / 30)
                    Dim PntColl As New List(Of SvyPoint)
                    Dim UseNum As Integer = FreeFile()
                    FileOpen(UseNum, SvrTyp, Microsoft.VisualBasic.OpenMode.Binary)
                    ' Reading 30 characters skips the header so the first FileGet starts at the
                    ' first record.
                    InputString(UseNum, 30)
                    Dim SvrEas As Double
                    Dim SvrNor As Double
                    Dim SvrElv As Double
                    Dim SvrPnt As Integer
                    Dim SvrStr As Int16
                    ' Each record is a double easting, double northing, double elevation, Integer
                    ' point number and Int16 field, 8+8+8+4+2 = 30 bytes.
                    For I = 0 To NumPnt - 1
                        FileGet(UseNum, SvrEas)
                        FileGet(UseNum, SvrNor)
                        FileGet(UseNum, SvrElv)
                        FileGet(UseNum, SvrPnt)
                        FileGet(UseNum, SvrStr)
                        Dim SurPnt As New SvyPoint
                        SurPnt.Point = SvrPnt
                        SurPnt.Northing = SvrNor
                        SurPnt.Easting = SvrEas
                        SurPnt.Elevation = SvrElv
                        SurPnt.Description = SvrStr.ToString
                        PntColl.Add(SurPnt)
                    Next
                    FileClose(UseNum)

                    Dim CurPnt As SvyPoint
                    Dim ConPnt3d As Point3d
                    For Idx = 0 To NumPnt - 1
                        ' Records with a point number of 7 or lower are not added to the point
                        ' list.
                        If PntColl(Idx).Point > 7 Then
                            CurPnt = PntColl(Idx)
                            ConPnt3d = New Point3d(CurPnt.Easting, CurPnt.Northing, CurPnt.Elevation)
                            Call UpdateExtents(ConPnt3d)
                            _PntLst.Add(ConPnt3d)
                        End If
                    Next

                    Dim TngHdr As Double
                    Dim NumTri As Integer = 0
                    Dim UseFil As Integer = FreeFile()
                    FileOpen(UseFil, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                    ' The legacy file functions count positions from 1, so Seek to 1 moves to the
                    ' start of the file before the header is read.
                    Seek(UseFil, 1)
                    ' The header starts with a double and a count, followed by the extents in the
                    ' order minimum easting, minimum northing, maximum easting, maximum northing,
                    ' minimum elevation, maximum elevation.
                    FileGet(UseFil, TngHdr)
                    FileGet(UseFil, NumTri)
                    FileGet(UseFil, _MinEas)
                    FileGet(UseFil, _MinNor)
                    FileGet(UseFil, _MaxEas)
                    FileGet(UseFil, _MaxNor)
                    FileGet(UseFil, _MinElv)
                    FileGet(UseFil, _MaxElv)

                    ' Triangle records start at byte position 472 in the file's 1-based numbering.
                    Seek(UseFil, 472)

                    Dim Id01 As Integer
                    Dim Id02 As Integer
                    Dim Id03 As Integer
                    ' The huge upper bound only caps the loop; it ends when the read position
                    ' reaches the file length.
                    For Fac = 1 To 1000000000
                        FileGet(UseFil, Id01)
                        FileGet(UseFil, Id02)
                        FileGet(UseFil, Id03)
                        ' Triangles are kept only when all three ids exceed 7, and 8 is subtracted
                        ' to index the kept points; e.g. ids 8, 9 and 15 become 0, 1 and 7.
                        If Id01 > 7 And Id02 > 7 And Id03 > 7 Then
                            Dim TriFac As New TinTriangle
                            TriFac.Id1 = Id01 - 7 - 1
                            TriFac.Id2 = Id02 - 7 - 1
                            TriFac.Id3 = Id03 - 7 - 1
                            _TriLst.Add(TriFac)
                        End If
                        ' Nineteen bytes follow the three ids, so each triangle record spans 12 +
                        ' 19 = 31 bytes.
                        InputString(UseFil, 19)
                        If Seek(UseFil) >= LOF(UseFil) Then Exit For
                    Next
                    FileClose(UseFil)
                    _ValSur = True
                Else
                    Using TinRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                        Dim IdeTin As Byte() = TinRdr.ReadBytes(4)
                        ' Files starting with "TKPG" are not parsed, and IsValid is not set for
                        ' them.
                        If Not Encoding.ASCII.GetString(IdeTin).Equals("TKPG") Then
                            Dim DatSiz As Integer
                            TinRdr.BaseStream.Seek(0, SeekOrigin.Begin)
                            ' Each record starts with a type byte, a second byte and a size byte;
                            ' the type selects how the rest is read.
                            Do While TinRdr.PeekChar <> -1
                                Dim DatIdx As Integer = TinRdr.ReadByte
                                Dim DatNam As Integer = TinRdr.ReadByte
                                DatSiz = TinRdr.ReadByte
                                Select Case DatIdx
                                    Case 0
                                        Dim TinIdf As Byte() = TinRdr.ReadBytes(254)
                                        ' The type-0 record holds a 254-byte identifier, and
                                        ' parsing stops unless its text, cut to the size byte and
                                        ' stripped of nulls, starts with the expected signature.
                                        If Not Encoding.ASCII.GetString(TinIdf).Substring(0, DatSiz).Replace(vbNullChar, "").StartsWith("Carlson DTM") Then Exit Do
                                    Case 1
                                        ' Stepping back one byte makes the Int32 start at the size
                                        ' byte; that value is read and discarded, and the three
                                        ' doubles that follow are the point.
                                        TinRdr.BaseStream.Seek(-1, SeekOrigin.Current)
                                        Dim PntLen As Long = CLng(TinRdr.ReadInt32)
                                        Dim NodX As Double = TinRdr.ReadDouble
                                        Dim NodY As Double = TinRdr.ReadDouble
                                        Dim NodZ As Double = TinRdr.ReadDouble
                                        Dim NodPnt As New Point3d(NodX, NodY, NodZ)
                                        Call UpdateExtents(NodPnt)
                                        _PntLst.Add(NodPnt)
                                    Case 4
                                        TinRdr.BaseStream.Seek(-1, SeekOrigin.Current)
                                        Dim TriFac As New TinTriangle
                                        ' Triangle vertex numbers are 1-based Int32 values
                                        ' followed by one trailing byte, which is skipped.
                                        TriFac.Id1 = TinRdr.ReadInt32 - 1
                                        TriFac.Id2 = TinRdr.ReadInt32 - 1
                                        TriFac.Id3 = TinRdr.ReadInt32 - 1
                                        Call TinRdr.ReadByte()
                                        _TriLst.Add(TriFac)
                                    Case Else
                                        ' Other record types are skipped by stepping back one byte
                                        ' and reading as many bytes as the second header byte
                                        ' gives.
                                        TinRdr.BaseStream.Seek(-1, SeekOrigin.Current)
                                        Dim DatVal As Byte() = TinRdr.ReadBytes(DatNam)
                                End Select
                            Loop
                            _ValSur = True
                        End If
                        TinRdr.Close()
                    End Using
                End If
            Case ".TN3"
                Dim UseFil As Integer = FreeFile()
                FileOpen(UseFil, FilNam, Microsoft.VisualBasic.OpenMode.Binary, OpenAccess.Read)
                ' The first 256 characters are read only to test the header text, and the file is
                ' closed before being reopened as text.
                Dim HdrStr As String = InputString(UseFil, 256)
                FileClose(UseFil)

                If HdrStr.ToUpper.StartsWith("TIN TRIANGLES") Then
                    Dim NorTyp As String
                    Dim StrTyp As String
                    Dim TriVrt As Point3d
                    Using ASCRdr As New StreamReader(FilNam, Text.Encoding.Default)
                        ' The header line is read and discarded; every later line is one triangle.
                        NorTyp = ASCRdr.ReadLine.Trim.ToUpper
                        Do While ASCRdr.Peek >= 0
                            Dim PntLst As New List(Of Point3d)
                            NorTyp = ASCRdr.ReadLine.Trim.ToUpper
                            ' Spaces after the N, E and Z tags are removed and StripDouble is
                            ' applied, so a line written by the TN3 export such as " N 100',E
                            ' 200',Z 5'    N ..." splits on spaces into three vertex groups.
                            NorTyp = GenStrings.StripDouble(NorTyp.Replace("N ", "N").Replace("E ", "E").Replace("Z ", "Z"))
                            Dim RelStr As New List(Of String)(NorTyp.Split(" ", System.StringSplitOptions.None))
                            ' Lines that do not give exactly three groups add no points and no
                            ' triangle.
                            If RelStr.Count = 3 Then
                                For Each CmpStr In RelStr
                                    Dim CrdNor As Double = 0
                                    Dim CrdEas As Double = 0
                                    Dim CrdElv As Double = 0
                                    Dim CodLst As New List(Of String)(CmpStr.ToUpper.Split(",", System.StringSplitOptions.None))
                                    ' Each comma-separated part is tagged by its first letter
                                    ' after the foot marks are removed; an axis that is missing
                                    ' stays at 0.
                                    For Each ActCrd In CodLst
                                        ActCrd = ActCrd.Replace("'", "")
                                        StrTyp = ActCrd.Substring(0, 1)
                                        Select Case StrTyp
                                            Case "N" : CrdNor = GenStrings.ToDouble(ActCrd.Substring(1))
                                            Case "E" : CrdEas = GenStrings.ToDouble(ActCrd.Substring(1))
                                            Case "Z" : CrdElv = GenStrings.ToDouble(ActCrd.Substring(1))
                                        End Select
                                    Next
                                    ' Northing goes to Y and easting to X, matching the point
                                    ' layout used by all other formats.
                                    TriVrt = New Point3d(CrdEas, CrdNor, CrdElv)
                                    Call UpdateExtents(TriVrt)
                                    PntLst.Add(TriVrt)
                                Next
                            End If
                            ' SupExtPoint3d.CheckAdd is called for each vertex and IndexOf then
                            ' finds the first stored point equal to it, so vertices shared by
                            ' neighbouring triangles resolve to one index; IndexOf is a linear
                            ' search, so reading slows as the point list grows.
                            If PntLst.Count = 3 Then
                                Call SupExtPoint3d.CheckAdd(_PntLst, PntLst(0))
                                Call SupExtPoint3d.CheckAdd(_PntLst, PntLst(1))
                                Call SupExtPoint3d.CheckAdd(_PntLst, PntLst(2))
                                Dim TriFac As New TinTriangle
                                TriFac.Id1 = _PntLst.IndexOf(PntLst(0))
                                TriFac.Id2 = _PntLst.IndexOf(PntLst(1))
                                TriFac.Id3 = _PntLst.IndexOf(PntLst(2))
                                _TriLst.Add(TriFac)
                            End If
                        Loop
                        ASCRdr.Close()
                        _DesStr = "Imported ASCII .TN3 file " & FilNam
                        _DatTim = Now
                    End Using
                    _ValSur = True
                ElseIf HdrStr.ToUpper.StartsWith("TOPCON TN3") Then
                End If
            Case ".TRM" '--- Limit to .TRM-V1.0 header
                ' UniVal scales every TRM coordinate: 1.0 when the system unit value is 6,
                ' otherwise the fixed factor.
                Dim UniVal As Double = IIf(Project.SystemDetails("").UniVal = 6, 1.0, 3.28083333)
                Using TRMRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                    TRMRdr.BaseStream.Seek(0, SeekOrigin.Begin)
                    Dim ValTRM As String = New String(TRMRdr.ReadChars(32))
                    ' Only files whose first 32 characters start with the V1.0 signature are read;
                    ' any other file leaves IsValid unchanged.
                    If ValTRM.StartsWith("GEO_POINT TRMFIL,V1.0") Then
                        ' The point and triangle counts sit at byte offset 80, and the records
                        ' start at offset 100.
                        TRMRdr.BaseStream.Seek(80, SeekOrigin.Begin)
                        Dim NumNod As Integer = TRMRdr.ReadInt32
                        Dim NumTri As Integer = TRMRdr.ReadInt32

                        TRMRdr.BaseStream.Seek(100, SeekOrigin.Begin)
                        ' A node record is one byte, two Int32 values and three doubles, 1+4+4+24
                        ' = 33 bytes; a triangle record is six Int32 values, 24 bytes.
                        _PntLst = New List(Of Point3d)(FitCount(NumNod, TRMRdr.BaseStream, 33))
                        _TriLst = New List(Of TinTriangle)(FitCount(NumTri, TRMRdr.BaseStream, 24))

                        Dim NodY As Double
                        Dim NodX As Double
                        Dim NodZ As Double
                        For I = 0 To NumNod - 1
                            Call TRMRdr.ReadByte()
                            Call TRMRdr.ReadInt32()
                            Call TRMRdr.ReadInt32()
                            ' Nodes store northing before easting, so the first double becomes Y;
                            ' the extents are widened inline from each scaled point.
                            NodY = TRMRdr.ReadDouble * UniVal
                            NodX = TRMRdr.ReadDouble * UniVal
                            NodZ = TRMRdr.ReadDouble * UniVal
                            _PntLst.Add(New Point3d(NodX, NodY, NodZ))
                            _MinEas = Math.Min(_MinEas, NodX)
                            _MinNor = Math.Min(_MinNor, NodY)
                            _MinElv = Math.Min(_MinElv, NodZ)
                            _MaxEas = Math.Max(_MaxEas, NodX)
                            _MaxNor = Math.Max(_MaxNor, NodY)
                            _MaxElv = Math.Max(_MaxElv, NodZ)
                        Next
                        Dim V1, V2, V3 As Integer
                        For I = 0 To NumTri - 1
                            Call TRMRdr.ReadInt32()
                            Call TRMRdr.ReadInt32()
                            Call TRMRdr.ReadInt32()
                            ' The three Int32 values before the vertices are skipped; the vertices
                            ' are 1-based, hence the subtraction.
                            V1 = TRMRdr.ReadInt32 - 1
                            V2 = TRMRdr.ReadInt32 - 1
                            V3 = TRMRdr.ReadInt32 - 1
                            Dim TriFac As New TinTriangle
                            ' When SupExtPoint3d.Clockwise reports true the first and third
                            ' vertices are swapped, so the stored winding does not depend on the
                            ' file.
                            If Not SupExtPoint3d.Clockwise(New List(Of Point3d) From {_PntLst(V1), _PntLst(V2), _PntLst(V3)}) Then
                                TriFac.Id1 = CUInt(V1)
                                TriFac.Id2 = CUInt(V2)
                                TriFac.Id3 = CUInt(V3)
                            Else
                                TriFac.Id1 = CUInt(V3)
                                TriFac.Id2 = CUInt(V2)
                                TriFac.Id3 = CUInt(V1)
                            End If
                            _TriLst.Add(TriFac)
                        Next
                        _ValSur = True
                    End If
                    TRMRdr.Close()
                End Using
            Case ".TS" '--- Gocad arbitrary structure
                Using GoCad As New StreamReader(FilNam, Text.Encoding.Default)
                    GoCad.BaseStream.Seek(0, SeekOrigin.Begin)
                    ' Only files whose first line starts with the TSurf header are read; every
                    ' line is upper-cased before the keyword tests.
                    If GoCad.ReadLine().Trim.ToUpper.StartsWith("GOCAD TSURF") Then
                        Dim RelPnt As New Dictionary(Of Integer, Integer)
                        Do While GoCad.Peek >= 0
                            Dim LinTyp As String = GoCad.ReadLine.Trim.ToUpper
                            If LinTyp.StartsWith("VRTX") Then
                                Dim VrtInf As String = LinTyp.Substring(4).Trim
                                Dim RelInf As New List(Of String)(VrtInf.Split(" ", System.StringSplitOptions.None))
                                Dim ConPnt As New Point3d(CDbl(RelInf(1)) _
                                                        , CDbl(RelInf(2)) _
                                                        , CDbl(RelInf(3)))
                                ' RelPnt maps the file's vertex number to its position in the
                                ' point list, so triangle references resolve even when vertex
                                ' numbers are not consecutive; a repeated vertex number makes
                                ' Dictionary.Add throw.
                                RelPnt.Add(GenStrings.ToInteger(RelInf(0)), _PntLst.Count)
                                _PntLst.Add(ConPnt)
                                Call UpdateExtents(ConPnt)
                            ElseIf LinTyp.StartsWith("TRGL") Then
                                Dim TriInf As String = LinTyp.Substring(4).Trim
                                Dim RelLst As New List(Of String)(TriInf.Split(" ", System.StringSplitOptions.None))
                                Dim TriFac As New TinTriangle
                                ' A triangle naming a vertex number with no earlier VRTX line
                                ' throws KeyNotFoundException from the dictionary lookup.
                                TriFac.Id1 = CUInt(RelPnt(GenStrings.ToInteger(RelLst(0))))
                                TriFac.Id2 = CUInt(RelPnt(GenStrings.ToInteger(RelLst(1))))
                                TriFac.Id3 = CUInt(RelPnt(GenStrings.ToInteger(RelLst(2))))
                                _TriLst.Add(TriFac)
                            End If
                        Loop
                        GoCad.Close()
                        _DesStr = "Imported GoCAD .TS file " & FilNam
                        _DatTim = Now
                        _ValSur = True
                    End If
                End Using
            Case ".TTM" ' Binary triangle file
                Using TTMRdr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                    ' Header layout: two bytes, a 20-character version, a 32-character
                    ' description, three bytes, then the northing and easting datum offsets and
                    ' the extents with northing first, matching the TTM export.
                    Call TTMRdr.ReadByte()
                    Call TTMRdr.ReadByte()
                    Dim TTMVer As String = New String(TTMRdr.ReadChars(20))
                    Dim TTMDsc As String = New String(TTMRdr.ReadChars(32))
                    Call TTMRdr.ReadByte()
                    Call TTMRdr.ReadByte()
                    Call TTMRdr.ReadByte()
                    ' SeqOrd and SeqAbs are added to every point and cross-reference coordinate,
                    ' turning the stored relative values back into absolute northing and easting.
                    Dim SeqOrd As Double = TTMRdr.ReadDouble
                    Dim SeqAbs As Double = TTMRdr.ReadDouble
                    _MinNor = TTMRdr.ReadDouble
                    _MinEas = TTMRdr.ReadDouble
                    _MaxNor = TTMRdr.ReadDouble
                    _MaxEas = TTMRdr.ReadDouble
                    ' These three bytes give the coordinate, elevation and index widths in bytes;
                    ' the readers below handle widths of 4 or 8 for coordinates and elevations,
                    ' and 2 or 4 for indices.
                    Dim CorSiz As Byte = TTMRdr.ReadByte
                    Dim ElvSiz As Byte = TTMRdr.ReadByte
                    Dim IdxSiz As Byte = TTMRdr.ReadByte
                    Call TTMRdr.ReadByte()
                    ' Each section has a file offset, a count and, after it, a 16-bit record
                    ' length; the readers seek to each offset instead of relying on the sections
                    ' being contiguous.
                    Dim PntSec As Integer = TTMRdr.ReadInt32
                    Dim NumPts As Integer = TTMRdr.ReadInt32
                    Call TTMRdr.ReadInt16()
                    Dim TriSec As Integer = TTMRdr.ReadInt32
                    Dim NumTri As Integer = TTMRdr.ReadInt32
                    Call TTMRdr.ReadInt16()
                    Dim SidSec As Integer = TTMRdr.ReadInt32
                    Dim NumSid As Integer = TTMRdr.ReadInt32
                    Dim SidSiz As Int16 = TTMRdr.ReadInt16
                    Dim XrfSec As Integer = TTMRdr.ReadInt32
                    Dim NumXrf As Integer = TTMRdr.ReadInt32
                    Dim XrfSiz As Int16 = TTMRdr.ReadInt16 '--- 16 or 18
                    ' The header has no elevation range, so it is reset here and widened from each
                    ' point read below.
                    _MinElv = Double.MaxValue
                    _MaxElv = Double.MinValue

                    If Not HdrOnl Then
                        Dim Vtx1 As Int32
                        Dim Vtx2 As Int32
                        Dim Vtx3 As Int32
                        Dim NodX As Double
                        Dim NodY As Double
                        Dim NodZ As Double

                        TTMRdr.BaseStream.Seek(PntSec, SeekOrigin.Begin)
                        For I = 1 To NumPts
                            Select Case CorSiz
                                ' Points store northing before easting, so the first value plus
                                ' SeqOrd becomes Y.
                                Case 4 : NodY = SeqOrd + TTMRdr.ReadSingle : NodX = SeqAbs + TTMRdr.ReadSingle
                                Case 8 : NodY = SeqOrd + TTMRdr.ReadDouble : NodX = SeqAbs + TTMRdr.ReadDouble
                            End Select
                            Select Case ElvSiz
                                Case 4 : NodZ = TTMRdr.ReadSingle
                                Case 8 : NodZ = TTMRdr.ReadDouble
                            End Select

                            _PntLst.Add(New Point3d(NodX, NodY, NodZ))
                            _MinElv = Math.Min(_MinElv, NodZ)
                            _MaxElv = Math.Max(_MaxElv, NodZ)
                        Next

                        ' Each face record holds three vertex numbers followed by three neighbour
                        ' values, which are read only to advance the stream.
                        TTMRdr.BaseStream.Seek(TriSec, SeekOrigin.Begin)
                        For I = 1 To NumTri
                            Select Case IdxSiz
                                Case 2
                                    Vtx1 = TTMRdr.ReadInt16
                                    Vtx2 = TTMRdr.ReadInt16
                                    Vtx3 = TTMRdr.ReadInt16
                                    Call TTMRdr.ReadInt16()
                                    Call TTMRdr.ReadInt16()
                                    Call TTMRdr.ReadInt16()
                                Case 4
                                    Vtx1 = TTMRdr.ReadInt32
                                    Vtx2 = TTMRdr.ReadInt32
                                    Vtx3 = TTMRdr.ReadInt32
                                    Call TTMRdr.ReadInt32()
                                    Call TTMRdr.ReadInt32()
                                    Call TTMRdr.ReadInt32()
                            End Select
                            Dim TriFac As New TinTriangle
                            ' Face vertex numbers are 1-based in the file.
                            TriFac.Id1 = Vtx1 - 1
                            TriFac.Id2 = Vtx2 - 1
                            TriFac.Id3 = Vtx3 - 1
                            _TriLst.Add(TriFac)
                        Next

                        TTMRdr.BaseStream.Seek(SidSec, SeekOrigin.Begin)
                        ' With a side record size of 2 each side holds two byte indices; with 4,
                        ' two Int16 indices, as the TTM export writes.
                        For I = 1 To NumSid
                            Select Case SidSiz
                                Case 2
                                    Vtx1 = TTMRdr.ReadByte
                                    Vtx2 = TTMRdr.ReadByte
                                Case 4
                                    Vtx1 = TTMRdr.ReadInt16
                                    Vtx2 = TTMRdr.ReadInt16
                            End Select
                            Dim EdgSeg As New TinEdge

                            EdgSeg.Id1 = CUInt(Vtx1 - 1)
                            EdgSeg.Id2 = CUInt(Vtx2 - 1)
                            _EdgLst.Add(EdgSeg)
                        Next

                        ' Cross-reference records are read only to advance the stream; their
                        ' values are not kept.
                        TTMRdr.BaseStream.Seek(XrfSec, SeekOrigin.Begin)
                        For I = 1 To NumXrf
                            Select Case XrfSiz
                                Case 16
                                    NodY = SeqOrd + TTMRdr.ReadDouble
                                    NodX = SeqAbs + TTMRdr.ReadDouble
                                Case 18
                                    NodY = SeqOrd + TTMRdr.ReadDouble
                                    NodX = SeqAbs + TTMRdr.ReadDouble
                                    Vtx1 = CInt(TTMRdr.ReadInt16)
                            End Select
                        Next
                    End If
                    TTMRdr.Close()
                    _DatTim = Now
                    _ValSur = True
                End Using
            Case ".XML" '--- LandXML geometry file
                Dim LanXML As New XmlDocument()
                LanXML.Load(FilNam)
                LanXML.Normalize()
                Dim RootNode As XmlElement = LanXML.DocumentElement
                ' Only documents whose root element is named LandXML are read; the "lx" prefix is
                ' bound to the root's namespace so the XPath queries also match namespaced
                ' elements.
                If RootNode.Name = "LandXML" Then
                    Dim NspMng As New XmlNamespaceManager(LanXML.NameTable)
                    NspMng.AddNamespace("lx", LanXML.DocumentElement.NamespaceURI)
                    Dim SurLst As XmlNodeList = RootNode.SelectNodes(".//lx:Surfaces", NspMng)
                    ' The branch runs only when exactly one Surfaces element exists; otherwise
                    ' nothing is read and IsValid is unchanged.
                    If SurLst.Count = 1 Then
                        Dim SolNod As XmlNodeList
                        Dim UseTin As Boolean
                        Dim DefNod As XmlElement
                        Dim PntAtt As XmlAttribute
                        Dim PntNod As XmlNode
                        Dim TinNod As XmlNode
                        Dim FacNod As XmlNode
                        Dim LstLoc As New Dictionary(Of UInteger, UInteger)
                        For Each SrcNod As System.Xml.XmlNode In SurLst
                            SolNod = SrcNod.SelectNodes(".//lx:Surface", NspMng)
                            For Each DevNod As System.Xml.XmlNode In SolNod
                                ' A surface counts as a TIN unless its Definition has a surfType
                                ' attribute with another value.
                                UseTin = True
                                DefNod = DevNod.SelectNodes(".//lx:Definition", NspMng)(0)
                                For ItmVal = 0 To DefNod.Attributes.Count - 1
                                    PntAtt = DefNod.Attributes(ItmVal)
                                    If PntAtt.Name = "surfType" Then
                                        UseTin = (PntAtt.Value.ToUpper = "TIN")
                                        Exit For
                                    End If
                                Next
                                If UseTin Then
                                    TinNod = DevNod.SelectSingleNode(".//lx:Pnts", NspMng)
                                    For Each PntNod In TinNod
                                        ' Each P element has an id attribute and text "northing
                                        ' easting elevation", so the second value becomes X and
                                        ' the first becomes Y.
                                        Dim UseEle As UInteger = CUInt(PntNod.Attributes.GetNamedItem("id").Value)
                                        Dim LstPnt As New List(Of String)(PntNod.InnerText.Trim.Split(" ", System.StringSplitOptions.None))
                                        Dim AbsPnt As New Point3d(CDbl(LstPnt(1)) _
                                                                    , CDbl(LstPnt(0)) _
                                                                    , CDbl(LstPnt(2)))
                                        ' LstLoc maps point ids to list positions and is shared by
                                        ' all surfaces in the file, so the same id in two surfaces
                                        ' makes Dictionary.Add throw.
                                        Call LstLoc.Add(UseEle, CUInt(_PntLst.Count))
                                        Call UpdateExtents(AbsPnt)
                                        _PntLst.Add(AbsPnt)
                                    Next
                                    FacNod = DevNod.SelectSingleNode(".//lx:Faces", NspMng)
                                    For Each FndNod As System.Xml.XmlNode In FacNod
                                        ' Faces whose "i" attribute is "1" are skipped; TryFetch
                                        ' returns "" when the attribute is missing, so such faces
                                        ' are kept.
                                        If Not TryFetch(FndNod.Attributes, "i", "").Equals("1") Then
                                            Dim TriInf As String = FndNod.InnerText.Trim()
                                            Dim LstFac As New List(Of String)(TriInf.Split(" ", System.StringSplitOptions.None))
                                            Dim TriFac As New TinTriangle
                                            ' Face values are point ids, looked up through LstLoc;
                                            ' an id with no P element throws KeyNotFoundException.
                                            TriFac.Id1 = LstLoc(CUInt(GenStrings.ToInteger(LstFac(0))))
                                            TriFac.Id2 = LstLoc(CUInt(GenStrings.ToInteger(LstFac(1))))
                                            TriFac.Id3 = LstLoc(CUInt(GenStrings.ToInteger(LstFac(2))))
                                            _TriLst.Add(TriFac)
                                        End If
                                    Next
                                End If
                            Next
                        Next
                        _DatTim = Now
                        _ValSur = True
                    End If
                End If
        End Select

        ' The saved culture is restored so the caller's number formatting is unaffected after
        ' reading.
        Thread.CurrentThread.CurrentCulture = CurCul

        If _ValSur Then
            If _EchRes Then
                EchoString(ActEdt, "DS> Reading TIN File ... " & (Now.Subtract(StrTim).TotalSeconds).ToString("0.000 Seconds"), True)
                GenSystem.DoEvents()
            End If
        Else
            If _EchRes Then
                EchoString(ActEdt, "DS> Reading TIN File ... Error Occurred!")
                GenSystem.DoEvents()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the extension, writes points and triangles in that format and returns True
    ''' when a branch wrote the file; an unknown extension returns False. Files are created or
    ''' overwritten, and the en-US culture is used so numbers get "." decimals.
    ''' </summary>
    Public Function Export(ByVal FilNam As String _
                        , Optional ByVal FilOpt As Integer = 0) As Boolean

        Export = False
        Dim StrTim As Date = Now
        If _EchRes Then
            EchoString(ActEdt, "DS> Writing TIN Surface File ... ", False)
        End If
        Dim CurCul As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

        Select Case Path.GetExtension(FilNam).ToUpper
            Case ".CSV"
                Using TxtWtr As New StreamWriter(FilNam, False, Text.Encoding.Default)
                    ' One point per line as X,Y,Z; triangles and edges are not written.
                    For Each P3d In _PntLst
                        TxtWtr.WriteLine(String.Format("{0},{1},{2}", P3d.X, P3d.Y, P3d.Z))
                    Next
                    TxtWtr.Close()
                    Export = True
                End Using
            Case ".DXF"
                ' Writes a minimal DXF with an empty HEADER section and an ENTITIES section
                ' holding one 3DFACE per triangle.
                Using DXFWtr As New StreamWriter(FilNam, False, Text.Encoding.Default)
                    'HEADER
                    DXFWtr.WriteLine("  0")
                    DXFWtr.WriteLine("SECTION")
                    DXFWtr.WriteLine("  2")
                    DXFWtr.WriteLine("HEADER")
                    DXFWtr.WriteLine("  0")
                    DXFWtr.WriteLine("ENDSEC")

                    'ENTITIES
                    DXFWtr.WriteLine("  0")
                    DXFWtr.WriteLine("SECTION")
                    DXFWtr.WriteLine("  2")
                    DXFWtr.WriteLine("ENTITIES")
                    ' Each triangle becomes a 3DFACE on layer 0 with group codes 10/20/30,
                    ' 11/21/31 and 12/22/32 for its corners; the fourth corner, codes 13/23/33,
                    ' repeats the third, which is how a three-sided face is stored.
                    For Each TriFac In _TriLst
                        DXFWtr.WriteLine("  0")
                        DXFWtr.WriteLine("3DFACE")
                        DXFWtr.WriteLine("  8")
                        DXFWtr.WriteLine("0")
                        DXFWtr.WriteLine(" 10")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id1).X.ToString)
                        DXFWtr.WriteLine(" 20")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id1).Y.ToString)
                        DXFWtr.WriteLine(" 30")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id1).Z.ToString)
                        DXFWtr.WriteLine(" 11")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id2).X.ToString)
                        DXFWtr.WriteLine(" 21")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id2).Y.ToString)
                        DXFWtr.WriteLine(" 31")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id2).Z.ToString)
                        DXFWtr.WriteLine(" 12")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id3).X.ToString)
                        DXFWtr.WriteLine(" 22")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id3).Y.ToString)
                        DXFWtr.WriteLine(" 32")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id3).Z.ToString)
                        DXFWtr.WriteLine(" 13")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id3).X.ToString)
                        DXFWtr.WriteLine(" 23")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id3).Y.ToString)
                        DXFWtr.WriteLine(" 33")
                        DXFWtr.WriteLine(_PntLst(TriFac.Id3).Z.ToString)
                    Next
                    DXFWtr.WriteLine("  0")
                    DXFWtr.WriteLine("ENDSEC")

                    '--- Write EOF
                    DXFWtr.WriteLine("  0")
                    DXFWtr.WriteLine("EOF")
                    DXFWtr.Close()
                    Export = True
                End Using
            Case ".IFC" 'BASIC IFC 4 FORMAT
                ' IfcHnd is the next STEP entity number; each entity's number is saved before it
                ' is written and IfcHnd incremented after, so later entities can reference it with
                ' "#n".
                Dim IfcHnd As Integer = 1

                'CREATE GUIDS FOR ALL ENTITIES
                Dim PrjGuid As String = GenDateTime.GuidKey(False)
                Dim SiteGuid As String = GenDateTime.GuidKey(False)
                Dim RelGuid As String = GenDateTime.GuidKey(False)

                Dim Dtim As Date = Now
                Dim Dtstr As String = Dtim.ToString("yyyy-MM-dd")
                ' The AutoCAD USERNAME system variable fills the IFCPERSON entity of the owner
                ' history.
                Dim Loguser As String = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("USERNAME")
                Dim SchDes As String = "AlreMex MapWorks " & My.Application.Info.Version.Major.ToString _
                                        & "." & My.Application.Info.Version.Minor.ToString _
                                    & " (" & BitDepth(ActEdt).ToString _
                                    & "bit) for MapWorks"
                ' The file name without extension and with spaces removed is used as the file,
                ' project and site name.
                Dim FilDes As String = Path.GetFileNameWithoutExtension(FilNam).Replace(" ", "")

                Using IfcWtr As New StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    IfcWtr.WriteLine("ISO-10303-21;")
                    IfcWtr.WriteLine("HEADER;")
                    IfcWtr.WriteLine("FILE_DESCRIPTION(('" & _DesStr & "'),'2;1');")
                    IfcWtr.WriteLine("FILE_NAME('" & FilDes & "','" & Dtstr & "',('')" _
                                            & ",('')" _
                                            & ",'" & SchDes & "','','');")
                    IfcWtr.WriteLine("FILE_SCHEMA(('IFC4'));")
                    IfcWtr.WriteLine("ENDSEC;")
                    IfcWtr.WriteLine("DATA;")

                    '--- Organization
                    Dim OrgId As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCORGANIZATION($,'AlreMex LLC',$,$,$);")
                    IfcHnd += 1
                    '--- Application
                    Dim AppId As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCAPPLICATION(#" & OrgId _
                                                    & ",'MapWorks','MapWorks','');")
                    IfcHnd += 1
                    '--- Origin points
                    Dim Pt2Id As Integer = IfcHnd
                    ' A 2D and a 3D origin point and their placements are written; the 3D
                    ' placement is reused by the model context and the site's local placement.
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCCARTESIANPOINT((0.,0.));")
                    IfcHnd += 1
                    Dim Pt3Id As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCCARTESIANPOINT((0.,0.,0.));")
                    IfcHnd += 1
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCAXIS2PLACEMENT2D(#" & Pt2Id & ",$);")
                    IfcHnd += 1
                    Dim Ax3Id As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCAXIS2PLACEMENT3D(#" & Pt3Id & ",$,$);")
                    IfcHnd += 1
                    '--- Model Context
                    Dim CtxId As Integer = IfcHnd
                    ' One model context with an Axis and a Body subcontext is written; the shape
                    ' representation below refers to the Body subcontext.
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCGEOMETRICREPRESENTATIONCONTEXT($,'Model',3,1.E-05,#" & Ax3Id & ",$);")
                    IfcHnd += 1
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCGEOMETRICREPRESENTATIONSUBCONTEXT('Axis','Model',*,*,*,*,#" & CtxId & ",$,.MODEL_VIEW.,$);")
                    IfcHnd += 1
                    Dim BodId As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCGEOMETRICREPRESENTATIONSUBCONTEXT('Body','Model',*,*,*,*,#" & CtxId & ",$,.MODEL_VIEW.,$);")
                    IfcHnd += 1
                    '--- Owner history
                    Dim PerId As Integer = IfcHnd
                    ' The owner history links a person and organization with the application
                    ' entity, and every rooted entity below references it.
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCPERSON('" & Loguser & "',$,$,$,$,$,$,$);")
                    IfcHnd += 1
                    Dim UsrOrgId As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCORGANIZATION($,'AlreMex LLC',$,$,$);")
                    IfcHnd += 1
                    Dim PaoId As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCPERSONANDORGANIZATION(#" & PerId _
                                                                    & ",#" & UsrOrgId _
                                                                    & ",$);")
                    IfcHnd += 1
                    Dim OwnId As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCOWNERHISTORY(#" & PaoId _
                                                        & ",#" & AppId _
                                                        & ",$,$,$,$,$,1682076052);")
                    IfcHnd += 1

                    Dim PrjId As Integer
                    ' Insertion units 2 or 21 give a unit set of conversion-based imperial units;
                    ' any other value gives metres and degrees.
                    If InsUnits(ActEdt) = 2 OrElse InsUnits(ActEdt) = 21 Then
                        Dim LenExp As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCDIMENSIONALEXPONENTS(1,0,0,0,0,0,0);")
                        IfcHnd += 1
                        Dim LenSiu As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCSIUNIT(*,.LENGTHUNIT.,.MILLI.,.METRE.);")
                        IfcHnd += 1
                        Dim LenMea As Integer = IfcHnd
                        ' A foot is defined as 304.8 millimetres; the area and volume factors are
                        ' its square and cube, e.g. 304.8 cubed is 28,316,846.592 cubic
                        ' millimetres.
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCMEASUREWITHUNIT(IFCREAL(304.8),#" & LenSiu & ");")
                        IfcHnd += 1
                        Dim LenUni As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCCONVERSIONBASEDUNIT(#" & LenExp _
                                                    & ",.LENGTHUNIT.,'foot',#" & LenMea & ");")
                        IfcHnd += 1
                        Dim AreExp As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCDIMENSIONALEXPONENTS(2,0,0,0,0,0,0);")
                        IfcHnd += 1
                        Dim AreSiu As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCSIUNIT(*,.AREAUNIT.,.MILLI.,.SQUARE_METRE.);")
                        IfcHnd += 1
                        '1ft=0.09290304m^2
                        Dim AreMea As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCMEASUREWITHUNIT(IFCREAL(92903.04000000001),#" & AreSiu & ");")
                        IfcHnd += 1
                        Dim AreUni As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd _
                                          & "=IFCCONVERSIONBASEDUNIT(#" & AreExp _
                                          & ",.AREAUNIT.,'square foot',#" & AreMea & ");")
                        IfcHnd += 1
                        Dim VolExp As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCDIMENSIONALEXPONENTS(3,0,0,0,0,0,0);")
                        IfcHnd += 1
                        Dim VolSiu As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCSIUNIT(*,.VOLUMEUNIT.,.MILLI.,.CUBIC_METRE.);")
                        IfcHnd += 1
                        Dim VolMea As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCMEASUREWITHUNIT(IFCREAL(28316846.592),#" & VolSiu & ");")
                        IfcHnd += 1
                        Dim VolUni As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd _
                                        & "=IFCCONVERSIONBASEDUNIT(#" & VolExp _
                                        & ",.VOLUMEUNIT.,'cubic foot',#" & VolMea & ");")
                        IfcHnd += 1
                        Dim AngExp As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCDIMENSIONALEXPONENTS(0,0,0,0,0,0,0);")
                        IfcHnd += 1
                        Dim AngSiu As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCSIUNIT(*,.PLANEANGLEUNIT.,$,.RADIAN.);")
                        IfcHnd += 1
                        Dim AngMea As Integer = IfcHnd
                        ' The degree is expressed in radians as pi / 180.
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCMEASUREWITHUNIT(IFCREAL(0.0174532925199433),#" & AngSiu & ");")
                        IfcHnd += 1
                        Dim AngUni As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCCONVERSIONBASEDUNIT(#" & AngExp _
                                          & ",.PLANEANGLEUNIT.,'degree',#" & AngMea & ");")
                        IfcHnd += 1
                        Dim TimUni As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCSIUNIT(*,.TIMEUNIT.,$,.SECOND.);")
                        IfcHnd += 1
                        Dim MasExp As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCDIMENSIONALEXPONENTS(0,1,0,0,0,0,0);")
                        IfcHnd += 1
                        Dim MasSiu As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCSIUNIT(*,.MASSUNIT.,$,.GRAM.);")
                        IfcHnd += 1
                        Dim MasMea As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCMEASUREWITHUNIT(IFCREAL(454.),#" & MasSiu & ");")
                        IfcHnd += 1
                        Dim MasUni As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCCONVERSIONBASEDUNIT(#" & MasExp _
                                                  & ",.MASSUNIT.,'pound',#" & MasMea & ");")
                        IfcHnd += 1

                        Dim UniAsn As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCUNITASSIGNMENT((#" & LenUni _
                                                                    & ",#" & AreUni _
                                                                    & ",#" & VolUni _
                                                                    & ",#" & AngUni _
                                                                    & ",#" & TimUni _
                                                                    & ",#" & MasUni & "));")
                        IfcHnd += 1
                        PrjId = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCPROJECT('" & PrjGuid _
                                                        & "',#" & OwnId _
                                                        & ",'" & FilDes _
                                                        & "',$,$,$,$,(#" & CtxId _
                                                        & "),#" & UniAsn & ");")
                        IfcHnd += 1
                    Else
                        ' The metric unit set holds only a degree angle unit and the SI metre
                        ' length unit.
                        Dim AngSiu As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCSIUNIT(*,.PLANEANGLEUNIT.,$,.RADIAN.);")
                        IfcHnd += 1
                        Dim AngExp As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCDIMENSIONALEXPONENTS(0,0,0,0,0,0,0);")
                        IfcHnd += 1
                        Dim AngMea As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCMEASUREWITHUNIT(IFCRATIOMEASURE(0.0174532925199433),#" & AngSiu & ");")
                        IfcHnd += 1
                        Dim AngUni As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCCONVERSIONBASEDUNIT(#" & AngExp & ",.PLANEANGLEUNIT.,'DEGREE',#" & AngMea & ");")
                        IfcHnd += 1
                        Dim LenUni As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCSIUNIT(*,.LENGTHUNIT.,$,.METRE.);")
                        IfcHnd += 1
                        Dim UniAsn As Integer = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCUNITASSIGNMENT((#" & AngUni _
                                                                & ",#" & LenUni & "));")
                        IfcHnd += 1
                        PrjId = IfcHnd
                        IfcWtr.WriteLine("#" & IfcHnd & "=IFCPROJECT('" & PrjGuid _
                                                        & "',#" & OwnId _
                                                        & ",'" & FilDes _
                                                        & "',$,$,$,$,(#" & CtxId _
                                                        & "),#" & UniAsn & ");")
                        IfcHnd += 1
                    End If

                    '--- CARTESIANPOINTLIST3D
                    Dim PntLstId As Integer = IfcHnd
                    ' All points are written in one IFCCARTESIANPOINTLIST3D with absolute
                    ' coordinates, which the IFC import reads back as its first point list.
                    IfcWtr.Write("#" & IfcHnd & "=IFCCARTESIANPOINTLIST3D((")
                    For P = 0 To _PntLst.Count - 1
                        IfcWtr.Write("(")
                        IfcWtr.Write(_PntLst(P).X.ToString)
                        IfcWtr.Write(",")
                        IfcWtr.Write(_PntLst(P).Y.ToString)
                        IfcWtr.Write(",")
                        IfcWtr.Write(_PntLst(P).Z.ToString)
                        IfcWtr.Write(")")
                        If P < _PntLst.Count - 1 Then IfcWtr.Write(",")
                    Next
                    IfcWtr.WriteLine("));")
                    IfcHnd += 1

                    '--- TRIANGULATEDFACESET
                    Dim FacSetId As Integer = IfcHnd
                    ' The face set refers to the point list and writes each triangle with 1-based
                    ' indices, the reverse of the import's subtraction of 1.
                    IfcWtr.Write("#" & IfcHnd & "=IFCTRIANGULATEDFACESET(#" & PntLstId _
                                            & ",$,$,(")
                    For F = 0 To _TriLst.Count - 1
                        IfcWtr.Write("(")
                        IfcWtr.Write(_TriLst(F).Id1 + 1)
                        IfcWtr.Write(",")
                        IfcWtr.Write(_TriLst(F).Id2 + 1)
                        IfcWtr.Write(",")
                        IfcWtr.Write(_TriLst(F).Id3 + 1)
                        IfcWtr.Write(")")
                        If F < _TriLst.Count - 1 Then IfcWtr.Write(",")
                    Next
                    IfcWtr.WriteLine("),$);")
                    IfcHnd += 1

                    'SHAPEREPRESENTATION
                    Dim ShpRepId As Integer = IfcHnd
                    ' The chain face set, shape representation, product definition shape and site
                    ' places the surface on a site; the site's local placement uses the origin
                    ' placement, so no map conversion is written.
                    IfcWtr.WriteLine("#" & IfcHnd _
                                & "=IFCSHAPEREPRESENTATION(#" & BodId _
                                    & ",'Body','Tessellation',(#" & FacSetId & "));")
                    IfcHnd += 1
                    'PRODUCTDEFINITIONSHAPE
                    Dim PrdShpId As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd & "=IFCPRODUCTDEFINITIONSHAPE($,$,(#" & ShpRepId & "));")
                    IfcHnd += 1
                    'LOCALPLACEMENT
                    Dim LocPlcId As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd _
                                    & "=IFCLOCALPLACEMENT($,#" & Ax3Id & ");")
                    IfcHnd += 1
                    'SITE
                    Dim SiteId As Integer = IfcHnd
                    IfcWtr.WriteLine("#" & IfcHnd _
                                    & "=IFCSITE('" & SiteGuid _
                                    & "',#" & OwnId _
                                    & ",'" & FilDes _
                                    & "',$,$,#" & LocPlcId & ",#" & PrdShpId _
                                    & ",$,$,$,$,$,$,$);")
                    IfcHnd += 1

                    ' IFCRELAGGREGATES attaches the site to the project so the file has one
                    ' spatial hierarchy.
                    IfcWtr.WriteLine("#" & IfcHnd _
                                    & "=IFCRELAGGREGATES('" & RelGuid _
                                    & "',#" & OwnId _
                                    & ",$,$,#" & PrjId _
                                    & ",(#" & SiteId & "));")
                    IfcHnd += 1

                    IfcWtr.WriteLine("ENDSEC;")
                    IfcWtr.WriteLine("END-ISO-10303-21;")
                    IfcWtr.Close()
                    Export = True
                End Using
            Case ".ITF"
                Using IfcWtr As New BinaryWriter(File.Open(FilNam, FileMode.Create), Text.Encoding.ASCII)
                    ' The type is written as lowercase "tin02"; the ITF import upper-cases it
                    ' before comparing, so it is read back with stored extents.
                    IfcWtr.WriteString("tin02", 5, False)
                    IfcWtr.WriteInt32(_PntLst.Count, 1)
                    IfcWtr.WriteInt32(_TriLst.Count, 1)
                    ' The info pointer is 5 + 4 × 4 = 21 header bytes plus the project string;
                    ' e.g. "ABC" gives 24, the offset where the extents start.
                    IfcWtr.WriteInt32(21 + _PrjCod.Length, 1)
                    IfcWtr.WriteInt32(_PrjCod.Length, 1)
                    IfcWtr.WriteString(_PrjCod, 0, False)
                    ' Extents go in the order minimum easting, maximum northing, maximum easting,
                    ' minimum northing, with the elevations as singles, as the ITF import expects.
                    IfcWtr.WriteDouble(_MinEas, 1)
                    IfcWtr.WriteDouble(_MaxNor, 1)
                    IfcWtr.WriteDouble(_MaxEas, 1)
                    IfcWtr.WriteDouble(_MinNor, 1)
                    IfcWtr.WriteSingle(CSng(_MinElv), 1)
                    IfcWtr.WriteSingle(CSng(_MaxElv), 1)
                    ' Each point is written as two doubles and a single, 20 bytes, so elevations
                    ' lose precision beyond single range.
                    For Each Nod In _PntLst
                        IfcWtr.WriteDouble(Nod.X, 1)
                        IfcWtr.WriteDouble(Nod.Y, 1)
                        IfcWtr.WriteSingle(CSng(Nod.Z), 1)
                    Next
                    For Each Fac In _TriLst
                        ' Triangle indices are written 0-based, matching the ITF import, which
                        ' uses them without adjustment.
                        IfcWtr.WriteInt32(CInt(Fac.Id1), 1)
                        IfcWtr.WriteInt32(CInt(Fac.Id2), 1)
                        IfcWtr.WriteInt32(CInt(Fac.Id3), 1)
                    Next
                    IfcWtr.Close()
                End Using
                Export = True
            Case ".MST"
                Using MSTWtr As New BinaryWriter(File.Open(FilNam, FileMode.Create), Text.Encoding.ASCII)
                    Call MSTWtr.Write(Encoding.ASCII.GetBytes("MST02"))
                    ' The Int16 length counts characters; with ASCII encoding each character
                    ' becomes one byte, so the count matches the bytes written.
                    Call MSTWtr.Write(CInt16(_DesStr.Length))
                    Call MSTWtr.Write(Encoding.ASCII.GetBytes(_DesStr))
                    ' The date is formatted as 14 characters, the fixed length the MST import
                    ' reads.
                    Call MSTWtr.Write(Encoding.ASCII.GetBytes(_DatTim.ToString("yyyyMMddHHmmss")))
                    Call MSTWtr.Write(_MinEas)
                    Call MSTWtr.Write(_MinNor)
                    Call MSTWtr.Write(_MinElv)
                    Call MSTWtr.Write(_MaxEas)
                    Call MSTWtr.Write(_MaxNor)
                    Call MSTWtr.Write(_MaxElv)
                    ' Counts precede each block, and points are written as three doubles, 24 bytes
                    ' each, matching the MST02 import.
                    Call MSTWtr.Write(CInt32(_PntLst.Count))
                    For Each Nod In _PntLst
                        Call MSTWtr.Write(Nod.X)
                        Call MSTWtr.Write(Nod.Y)
                        Call MSTWtr.Write(Nod.Z)
                    Next
                    Call MSTWtr.Write(CInt32(_TriLst.Count))
                    For Each Fac In _TriLst
                        Call MSTWtr.Write(Fac.Id1)
                        Call MSTWtr.Write(Fac.Id2)
                        Call MSTWtr.Write(Fac.Id3)
                    Next
                    MSTWtr.Close()
                End Using
                Export = True
            Case ".NET"
                Using NETWtr As New StreamWriter(FilNam, False, Text.Encoding.Default)
                    Call NETWtr.WriteLine("NODES")
                    ' Node, edge and triangle numbers are written 1-based.
                    For LidNod = 0 To _PntLst.Count - 1
                        Call NETWtr.WriteLine(String.Format("{0} {1} {2} {3}", LidNod + 1 _
                                            , _PntLst(LidNod).X, _PntLst(LidNod).Y, _PntLst(LidNod).Z))
                    Next
                    Call NETWtr.WriteLine("EDGES")
                    For LidEdg = 0 To _EdgLst.Count - 1
                        Call NETWtr.WriteLine(String.Format("{0} {1} {2} {3}", LidEdg + 1 _
                                        , _EdgLst(LidEdg).Id1 + 1, _EdgLst(LidEdg).Id2 + 1, GenBoolean.ToByte(_EdgLst(LidEdg).Int)))
                    Next
                    Call NETWtr.WriteLine("TRIANGLES")

                    Dim TriEd1 As Integer
                    Dim TriEd2 As Integer
                    Dim TriEd3 As Integer
                    Dim EdgA1 As Integer
                    Dim EdgA2 As Integer
                    Dim EdgA3 As Integer
                    Dim EdgB1 As Integer
                    Dim EdgB2 As Integer
                    Dim EdgB3 As Integer
                    For LidTri = 0 To _TriLst.Count - 1
                        TriEd1 = 0
                        TriEd2 = 0
                        TriEd3 = 0

                        ' Each triangle side is put in low-high order and searched for in the edge
                        ' list; a side with no matching edge is written as 0. E.g. triangle
                        ' (5,2,9) looks for edges (2,5), (2,9) and (5,9). Edges stored with Id1
                        ' greater than Id2 never match.
                        EdgA1 = CInt(_TriLst(LidTri).Id1)
                        EdgB1 = CInt(_TriLst(LidTri).Id2)
                        If EdgA1 > EdgB1 Then GenSystem.SwapWith(EdgA1, EdgB1)
                        EdgA2 = CInt(_TriLst(LidTri).Id2)
                        EdgB2 = CInt(_TriLst(LidTri).Id3)
                        If EdgA2 > EdgB2 Then GenSystem.SwapWith(EdgA2, EdgB2)
                        EdgA3 = CInt(_TriLst(LidTri).Id3)
                        EdgB3 = CInt(_TriLst(LidTri).Id1)
                        If EdgA3 > EdgB3 Then GenSystem.SwapWith(EdgA3, EdgB3)

                        ' The whole edge list is scanned for every triangle, so the cost is
                        ' triangles times edges.
                        For E = 0 To _EdgLst.Count - 1
                            If _EdgLst(E).Id1 = EdgA1 AndAlso _EdgLst(E).Id2 = EdgB1 Then TriEd1 = E + 1
                            If _EdgLst(E).Id1 = EdgA2 AndAlso _EdgLst(E).Id2 = EdgB2 Then TriEd2 = E + 1
                            If _EdgLst(E).Id1 = EdgA3 AndAlso _EdgLst(E).Id2 = EdgB3 Then TriEd3 = E + 1
                        Next
                        Call NETWtr.WriteLine(String.Format("{0} {1} {2} {3}", LidTri + 1 _
                                                            , TriEd1, TriEd2, TriEd3))
                    Next
                    NETWtr.Close()
                End Using
                Export = True
            Case ".TN3"
                Using TN3Wtr As New StreamWriter(FilNam, False, Text.Encoding.Default)
                    Call TN3Wtr.WriteLine("TIN triangles")
                    ' Each line lists three vertices with northing before easting and a foot mark
                    ' after each value, the layout the TN3 import strips and parses.
                    Dim TN3Fmt = " N {0}',E {1}',Z {2}'    " _
                               & "N {3}',E {4}',Z {5}'    " _
                               & "N {6}',E {7}',Z {8}'    "
                    Dim TN3Pnt1 As Point3d
                    Dim TN3Pnt2 As Point3d
                    Dim TN3Pnt3 As Point3d
                    For LidTri As Integer = 0 To _TriLst.Count - 1
                        TN3Pnt1 = _PntLst(_TriLst(LidTri).Id1)
                        TN3Pnt2 = _PntLst(_TriLst(LidTri).Id2)
                        TN3Pnt3 = _PntLst(_TriLst(LidTri).Id3)
                        Call TN3Wtr.WriteLine(String.Format(TN3Fmt, TN3Pnt1.Y, TN3Pnt1.X, TN3Pnt1.Z _
                                                         , TN3Pnt2.Y, TN3Pnt2.X, TN3Pnt2.Z _
                                                         , TN3Pnt3.Y, TN3Pnt3.X, TN3Pnt3.Z))
                    Next
                    Call TN3Wtr.Close()
                    Export = True
                End Using
            Case ".TTM"
                ' The centre of the extents is stored as the northing and easting datum offsets,
                ' and every point and the cross-reference are written relative to it.
                Dim CenExt As Point3d = Extents.Center
                ' TinGetNeighbors gives one entry per triangle, in triangle order; its three ids
                ' become the side fields of each face record.
                Dim RelNbr As List(Of TinNeighbor) = TinGetNeighbors(_TriLst.ToArray)

                ' The version text and the description are padded with spaces and cut to exactly
                ' 20 and 32 characters, the fixed header widths the TTM import reads.
                Dim HdrV01 As String = ("TNL TIN DTM FILE" & StrDup(20, " ")).Substring(0, 20)
                If IsInvalid(_DesStr) Then _DesStr = Path.GetFileNameWithoutExtension(FilNam)
                Dim HdrDsc As String = (_DesStr & StrDup(32, " ")).Substring(0, 32)
                ' Section offsets follow the 152-byte header; e.g. 100 points, 150 triangles and
                ' 240 edges give nodes at 152, faces at 2552, sides at 4352 and the
                ' cross-reference at 5312.
                Dim PntSeg As Integer = 152 + 24 * _PntLst.Count
                Dim TriSeg As Integer = PntSeg + 12 * _TriLst.Count
                Dim EdgSeg As Integer = TriSeg + 4 * _EdgLst.Count
                Using OutTTM As New BinaryWriter(File.Open(FilNam, FileMode.Create), Text.Encoding.ASCII)
                    '--- Header
                    Call OutTTM.WriteByte(1, 1) '--- BYTE
                    Call OutTTM.WriteByte(0, 1) '--- BYTE
                    Call OutTTM.WriteString(HdrV01, 0, False)
                    Call OutTTM.WriteString(HdrDsc, 0, False)
                    Call OutTTM.WriteByte(1, 1) '--- BYTE
                    Call OutTTM.WriteByte(1, 1) '--- BYTE
                    Call OutTTM.WriteByte(1, 1) '--- BYTE

                    Call OutTTM.WriteDouble(CenExt.Y, 1) '--- DBL DATUM ORG DISTANCE NORTHING offset
                    Call OutTTM.WriteDouble(CenExt.X, 1) '--- DBL DATUM ORG DISTANCE EASTING offset
                    Call OutTTM.WriteDouble(_MinNor, 1)
                    Call OutTTM.WriteDouble(_MinEas, 1)
                    Call OutTTM.WriteDouble(_MaxNor, 1)
                    Call OutTTM.WriteDouble(_MaxEas, 1)
                    ' Coordinate and elevation widths of 8 and an index width of 2 tell the reader
                    ' to use doubles and Int16 indices.
                    Call OutTTM.WriteByte(8, 1) '--- BYTE NORTHING / EASTING size
                    Call OutTTM.WriteByte(8, 1) '--- BYTE ELEVATION size
                    Call OutTTM.WriteByte(2, 1) '--- BYTE face index size
                    Call OutTTM.WriteByte(2, 1)

                    Call OutTTM.WriteInt32(152, 1) '--- 1ST FLAG nodes
                    Call OutTTM.WriteInt32(_PntLst.Count, 1) '--- number of nodes
                    Call OutTTM.WriteInt16(24, 1) '--- length of a node record

                    Call OutTTM.WriteInt32(PntSeg, 1) '--- 2ND FLAG faces
                    Call OutTTM.WriteInt32(_TriLst.Count, 1) '--- number of faces
                    Call OutTTM.WriteInt16(12, 1) '--- length of a face record

                    Call OutTTM.WriteInt32(TriSeg, 1) '--- 3RD FLAG segments
                    Call OutTTM.WriteInt32(_EdgLst.Count, 1) '--- number of segments
                    Call OutTTM.WriteInt16(4, 1) '--- length of seg record

                    Call OutTTM.WriteInt32(EdgSeg, 1) '--- 4TH FLAG xrefs
                    Call OutTTM.WriteInt32(1, 1) '--- by default
                    Call OutTTM.WriteInt16(18, 1) '--- length of xyz xref record

                    ' The header fields written so far end at byte 149, so three null bytes pad it
                    ' to the 152-byte offset given for the node section.
                    Dim TPd01 As Integer = CInt(152 - OutTTM.BaseStream.Position)
                    Call OutTTM.WriteString(StrDup(TPd01, ControlChars.NullChar), 0, False)

                    For Each Nod In _PntLst
                        Call OutTTM.WriteDouble(Nod.Y - CenExt.Y, 1) '--- DBL North
                        Call OutTTM.WriteDouble(Nod.X - CenExt.X, 1) '--- DBL East
                        Call OutTTM.WriteDouble(Nod.Z, 1) '--- DBL
                    Next

                    Dim LidFac As Integer = 0
                    For Each Fac In _TriLst
                        ' Face records are three 1-based vertex numbers and three neighbour
                        ' values, all Int16, 12 bytes each as declared; CShort throws
                        ' OverflowException for a value above 32767.
                        Call OutTTM.WriteInt16(CShort(Fac.Id1 + 1), 1) '--- INT16 Vrt1
                        Call OutTTM.WriteInt16(CShort(Fac.Id2 + 1), 1) '--- INT16 Vrt2
                        Call OutTTM.WriteInt16(CShort(Fac.Id3 + 1), 1) '--- INT16 Vrt3
                        Call OutTTM.WriteInt16(CShort(RelNbr(LidFac).Id1), 1) '--- INT16 Sid1
                        Call OutTTM.WriteInt16(CShort(RelNbr(LidFac).Id2), 1) '--- INT16 Sid2
                        Call OutTTM.WriteInt16(CShort(RelNbr(LidFac).Id3), 1) '--- INT16 Sid3
                        LidFac += 1
                    Next

                    ' Each edge is written as two 1-based Int16 vertex numbers, the 4-byte record
                    ' declared in the header.
                    For Each Egl In _EdgLst
                        Call OutTTM.WriteInt16(CShort(Egl.Id1 + 1), 1) '--- INT16 AtVx1
                        Call OutTTM.WriteInt16(CShort(Egl.Id2 + 1), 1) '--- INT16 AtVx2
                    Next

                    ' The single cross-reference record is the centroid of the first triangle,
                    ' relative to the datum, plus an Int16 of 1; reading _TriLst(0) means the
                    ' export needs at least one triangle.
                    Dim TriVtx1 As Point3d = _PntLst(_TriLst(0).Id1)
                    Dim TriVtx2 As Point3d = _PntLst(_TriLst(0).Id2)
                    Dim TriVtx3 As Point3d = _PntLst(_TriLst(0).Id3)
                    Dim TriXrf As Point3d = (New Triangle(TriVtx1, TriVtx2, TriVtx3, 0)).Centroid(-1)
                    Call OutTTM.WriteDouble(TriXrf.Y - CenExt.Y, 1)
                    Call OutTTM.WriteDouble(TriXrf.X - CenExt.X, 1)
                    Call OutTTM.WriteInt16(1, 1)

                    OutTTM.Close()
                End Using
                Export = True
            Case ".TS"
                Using TSOWtr As New StreamWriter(FilNam, False, Text.Encoding.Default)
                    ' Vertices are numbered from 1 and triangles refer to those numbers, which the
                    ' TSurf import maps back through its dictionary.
                    Call TSOWtr.WriteLine("GOCAD TSurf 1")
                    Call TSOWtr.WriteLine("HEADER {")
                    Call TSOWtr.WriteLine("name:" & Path.GetFileNameWithoutExtension(FilNam))
                    Call TSOWtr.WriteLine("}")
                    Call TSOWtr.WriteLine("TFACE")
                    For PntLid As Long = 0 To _PntLst.Count - 1
                        Call TSOWtr.WriteLine(String.Format("VRTX {0} {1} {2} {3}", PntLid + 1 _
                                           , _PntLst(PntLid).X, _PntLst(PntLid).Y, _PntLst(PntLid).Z))
                    Next
                    For TriLid As Long = 0 To _TriLst.Count - 1
                        Call TSOWtr.WriteLine(String.Format("TRGL {0} {1} {2}", _TriLst(TriLid).Id1 + 1 _
                                           , _TriLst(TriLid).Id2 + 1, _TriLst(TriLid).Id3 + 1))
                    Next
                    Call TSOWtr.WriteLine("END")
                    TSOWtr.Close()
                    Export = True
                End Using
            Case ".XML" '--- LandXML 1.2
                Using XMLWrt As New StreamWriter(FilNam, False, Text.Encoding.Default)
                    '--- Header
                    Call XMLWrt.WriteLine("<?xml version='1.0'?>")
                    Call XMLWrt.WriteLine("<LandXML xmlns='http://www.landxml.org/schema/LandXML-1.2' xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' xsi:schemaLocation='http://www.landxml.org/schema/LandXML-1.2 http://www.landxml.org/schema/LandXML-1.2/LandXML-1.2.xsd' date='2020-06-29' time='18:14:22' version='1.2' language='English' readOnly='false'>")

                    '--- Project
                    Call XMLWrt.WriteLine("  <Project name='" & Path.GetFileNameWithoutExtension(FilNam) & "'/>")

                    '--- Units
                    If _InsUni > 0 Then
                        Call XMLWrt.WriteLine("  <Units>")
                        Select Case _InsUni
                            Case 2
                                Call XMLWrt.WriteLine(StrDup(4, " ") & "<Imperial linearUnit='foot' areaUnit='squareFoot' volumeUnit='cubicYard' angularUnit='decimal degrees' directionUnit='decimal degrees' temperatureUnit='fahrenheit' pressureUnit='inHG'/>")
                            Case 6
                                Call XMLWrt.WriteLine(StrDup(4, " ") & "<Metric linearUnit='meter' areaUnit='squareMeter' volumeUnit='cubicMeter' angularUnit='decimal degrees' directionUnit='decimal degrees' temperatureUnit='fahrenheit' pressureUnit='inHG'/>")
                        End Select
                        Call XMLWrt.WriteLine("  </Units>")
                    End If

                    '--- Application
                    Call XMLWrt.WriteLine("  <Application name='MapWorks' version='" & My.Application.Info.Version.ToString & "' manufacturer='AlreMex LLC' manufacturerURL='www.alremex.com'/>")

                    '--- Surfaces
                    Call XMLWrt.WriteLine("  <Surfaces>")
                    ' Name and description are wrapped in double quotes by GenStrings.InQuotes.
                    Call XMLWrt.WriteLine("    <Surface name=" & GenStrings.InQuotes(Path.GetFileNameWithoutExtension(FilNam), """") & " desc=" & GenStrings.InQuotes(_DesStr, """") & ">")
                    Call XMLWrt.WriteLine("      <Definition surfType=" & GenStrings.InQuotes("TIN", """") & ">")
                    Call XMLWrt.WriteLine("        <Pnts>")
                    ' Point ids are the 0-based list positions, and each point is written as
                    ' northing, easting, elevation, the order the LandXML import reads.
                    For PntLid As Long = 0 To _PntLst.Count - 1
                        Call XMLWrt.WriteLine(String.Format("          <P id='{0}'>{1} {2} {3}</P>".Replace("'", """"), PntLid _
                                                            , _PntLst(PntLid).Y, _PntLst(PntLid).X, _PntLst(PntLid).Z))
                    Next
                    Call XMLWrt.WriteLine("        </Pnts>")
                    Call XMLWrt.WriteLine("        <Faces>")
                    For TriLid As Long = 0 To _TriLst.Count - 1
                        ' Face values are the 0-based triangle indices, which equal the P ids
                        ' written above, so the import's id map rebuilds the same triangles.
                        Call XMLWrt.WriteLine(String.Format("          <F>{0} {1} {2}</F>", _TriLst(CInt(TriLid)).Id1 _
                                           , _TriLst(CInt(TriLid)).Id2, _TriLst(CInt(TriLid)).Id3))
                    Next
                    Call XMLWrt.WriteLine("        </Faces>")
                    Call XMLWrt.WriteLine("      </Definition>")
                    Call XMLWrt.WriteLine("    </Surface>")
                    Call XMLWrt.WriteLine("  </Surfaces>")
                    Call XMLWrt.WriteLine("</LandXML>")
                    XMLWrt.Close()
                End Using
                Export = True
        End Select

        If _EchRes Then
            EchoString(ActEdt, "DS> Writing TIN Surface File ... " & (Now.Subtract(StrTim).TotalSeconds).ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()
        End If
        Thread.CurrentThread.CurrentCulture = CurCul
        ' A successful write marks the surface valid; a failed or unknown format leaves IsValid as
        ' it was.
        If Export Then _ValSur = True
    End Function

End Class
