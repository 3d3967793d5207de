' Reads triangle meshes from several file formats into one shared point list and one triangle
' list, keeps running bounding extents, and writes the mesh back out as CSV, DXF or STL. Import
' first loads an optional companion material file into the material dictionary, then dispatches on
' the file extension. Each reader appends vertices to _PntLst and triangles whose Id1..Id3 index
' into that list, mostly passing new points through UpdateExtents so Extents covers them, and then
' sets IsValid. Export dispatches on the extension and reads the same two lists, so every triangle
' index must address an existing point. Progress and elapsed time are echoed to the active editor,
' with DoEvents after each message.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports System.IO
Imports System.Text
Imports System.Xml

''' <summary>
''' Holds one mesh as parallel state: points, index triangles, a material-name-to-colour-string map,
''' six extent fields and a validity flag, all filled by Import and read by Export.
''' </summary>
Public Class MeshFile

    Public Property Creator As String
        Get
            Return _CreNam
        End Get
        Set(value As String)
            _CreNam = value
        End Set
    End Property
    ''' <summary>
    ''' Import resets this to the time of reading in the 3DS and STL branches; otherwise it keeps
    ''' the value from construction or the setter.
    ''' </summary>
    Public Property DateTime As Date
        Get
            Return _DatTim
        End Get
        Set(value As Date)
            _DatTim = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _DesStr
        End Get
        Set(value As String)
            _DesStr = value
        End Set
    End Property
    ''' <summary>
    ''' Built on demand from the six running min/max fields, so it reflects every point passed to
    ''' UpdateExtents. Before any point is added the minimums are Double.MaxValue and the maximums
    ''' Double.MinValue, so the corners are inverted.
    ''' </summary>
    Public ReadOnly Property Extents As Extents3d
        Get
            Dim MinPnt As New Point3d(_MinEas, _MinNor, _MinElv)
            Dim MaxPnt As New Point3d(_MaxEas, _MaxNor, _MaxElv)
            Return New Extents3d(MinPnt, MaxPnt)
        End Get
    End Property
    ''' <summary>
    ''' Keys are material names, upper-cased by the readers, and values are four comma-separated
    ''' numbers whose last three are red, green and blue. The dictionary itself is returned, so
    ''' changes made by a caller affect this instance.
    ''' </summary>
    Public ReadOnly Property Materials As Dictionary(Of String, String)
        Get
            Return _MatDic
        End Get
    End Property
    ''' <summary>
    ''' Setting a new list does not touch the extent fields, so Extents keeps describing the points
    ''' that went through UpdateExtents.
    ''' </summary>
    Public Property Points As List(Of Point3d)
        Get
            Return _PntLst
        End Get
        Set(value As List(Of Point3d))
            _PntLst = value
        End Set
    End Property
    ''' <summary>
    ''' Triangle Id1..Id3 values are zero-based positions in Points; Export indexes Points with them
    ''' directly.
    ''' </summary>
    Public Property Triangles As List(Of MeshSupport.MesTriangle)
        Get
            Return _TriLst
        End Get
        Set(value As List(Of MeshSupport.MesTriangle))
            _TriLst = value
        End Set
    End Property
    ''' <summary>
    ''' Set only by Import. The DAE, OBJ, PLY and STEP branches require at least one point and one
    ''' triangle; both STL branches set it to True outright.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Return _ValMes
        End Get
    End Property

    Private _CreNam As String = ""
    Private _DesStr As String = ""
    ''' <summary>
    ''' Defaults to the moment the instance is created.
    ''' </summary>
    Private _DatTim As Date = Now
    Private _TriLst As New List(Of MeshSupport.MesTriangle)
    Private _PntLst As New List(Of Point3d)
    Private _MatDic As New Dictionary(Of String, String)
    Private _ValMes As Boolean = False
    Private _HorUni As Integer = 0
    ''' <summary>
    ''' Minimums start at the largest Double and maximums at the smallest, so the first point
    ''' through UpdateExtents replaces all six values.
    ''' </summary>
    Private _MinEas As Double = Double.MaxValue
    Private _MinNor As Double = Double.MaxValue
    Private _MinElv As Double = Double.MaxValue
    Private _MaxEas As Double = Double.MinValue
    Private _MaxNor As Double = Double.MinValue
    Private _MaxElv As Double = Double.MinValue

    ''' <summary>
    ''' The extension is compared upper-cased, so ".obj" and ".OBJ" take the same branch; an
    ''' extension with no branch reads nothing and ends on the error message because IsValid stays
    ''' False.
    ''' </summary>
    Public Sub Import(FilNam As String)

        Dim ActTim As Date = Now

        ' "EMPTY" is registered first so that triangles from every reader have a material key; the
        ' DAE, PLY and ASCII STL readers use CurMat as it stands, and only the OBJ reader changes
        ' it. The colour string is the same one NameToString returns for unknown names.
        Dim CurMat As String = "EMPTY"
        _MatDic.Add(CurMat, "255,128,128,128")
        ' The material file is looked for beside the mesh file with the extension swapped, for
        ' example "site.obj" becomes "site.mtl", and is skipped when absent.
        Dim CurFil As String = IO.Path.ChangeExtension(FilNam, ".mtl")
        If IO.File.Exists(CurFil) Then
            EchoString(ActEdt, "DS> Reading Material File ... ", False)
            GenSystem.DoEvents()
            Dim CurKey As String = ""
            Using SR As New StreamReader(CurFil)
                Do While SR.Peek >= 0
                    'read all the lines in the file 
                    Dim StrLin As String = GenStrings.StripDouble(SR.ReadLine.Trim).ToUpper
                    Dim StrLst As New List(Of String)(StrLin.Split(" "))
                    Select Case StrLst(0)
                        Case "NEWMTL"
                            ' The name is remembered so that the KD line that follows is stored
                            ' under it.
                            CurKey = StrLst(1)
                        Case "KD"
                            ' Diffuse components in 0..1 are scaled to a byte; for example 0.5
                            ' gives 127.5, which the implicit Byte conversion rounds to 128.
                            Dim RedVal As Byte = CDbl(StrLst(1)) * 255
                            Dim GrnVal As Byte = CDbl(StrLst(2)) * 255
                            Dim BluVal As Byte = CDbl(StrLst(3)) * 255
                            ' Dictionary.Add throws on a key that is already present, so a second
                            ' KD under one material name, or a material called EMPTY, stops the
                            ' import.
                            _MatDic.Add(CurKey, "255," & RedVal & "," & GrnVal & "," & BluVal)
                    End Select
                Loop
                SR.Close()
            End Using
            EchoString(ActEdt, "DS> Reading Material File, Done.", True)
            GenSystem.DoEvents()
        End If

        EchoString(ActEdt, "DS> Reading MESH File ... ", False)
        GenSystem.DoEvents()

        Select Case IO.Path.GetExtension(FilNam).ToUpper
            Case ".3DS"
                ' 3DS data is a sequence of chunks, each with a 2-byte id and a 4-byte length; the
                ' first six bytes read here are the header of the outermost chunk.
                Using BR As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                    'skip over 6 byte header
                    BR.BaseStream.Seek(0, SeekOrigin.Begin)
                    BR.ReadUInt16()
                    BR.ReadUInt32()

                    'start the main loop
                    Do While BR.BaseStream.Position < BR.BaseStream.Length

                        Dim CurBlkId As UInt16 = BR.ReadUInt16
                        Dim CurBlkLen As UInt32 = BR.ReadUInt32

                        Hex(CurBlkId)

                        ' The chunk length counts its own 6 header bytes, which have already been
                        ' read, so only the rest is skipped; a chunk of length 20 moves the stream
                        ' on by 14 bytes to the next header.
                        BR.BaseStream.Seek(CurBlkLen - 6, SeekOrigin.Current)

                    Loop
                    BR.Close()
                End Using
                _DesStr = "Imported Binary 3DS file " & FilNam
                _DatTim = Now

            Case ".DAE"
                'https://en.wikipedia.org/wiki/COLLAborative_Design_Activity
                Dim XDoc As New XmlDocument
                XDoc.Load(FilNam)
                XDoc.Normalize()
                ' Position of the current mesh's first point in _PntLst; it is added to every
                ' triangle index so that indices local to one mesh address the combined list. With
                ' a first mesh of 8 points, index 0 of the second mesh becomes 8.
                Dim OffSet As Integer = 0
                'load meshes for all Geometries
                Dim NodLst As XmlNodeList = XDoc.DocumentElement.GetElementsByTagName("mesh")
                For Each Node As XmlNode In NodLst
                    ' Rebuilt for each mesh because source ids only need to be unique within their
                    ' mesh here.
                    Dim ArrDic As New Dictionary(Of String, List(Of Point3d))
                    'collect vertex data indexed by source id[vert pos, vert norm, vert tang, [tex]] or [mesh pos]
                    For Each ChlNod As XmlNode In Node.ChildNodes
                        If ChlNod.Name = "source" Then
                            If ChlNod.HasChildNodes AndAlso ChlNod.FirstChild.Name = "float_array" Then
                                Dim NodNam As String = ""
                                Dim ArrId As String = ChlNod.Attributes.GetNamedItem("id").Value
                                ' The names of the accessor's param elements are concatenated, so
                                ' params X, Y and Z give "XYZ"; arrays with other param names,
                                ' such as two-component texture coordinates, are not converted.
                                If ChlNod.LastChild.Name = "technique_common" AndAlso ChlNod.LastChild.FirstChild.Name = "accessor" Then
                                    Dim AccNod As XmlNode = ChlNod.LastChild.FirstChild
                                    For Each NodPar As XmlNode In AccNod
                                        NodNam += NodPar.Attributes("name").Value
                                    Next
                                End If
                                'if its an XYZ array then convert it to a list of points
                                If NodNam = "XYZ" Then
                                    ' Three-component arrays are turned into points; a normal
                                    ' array whose params are also named X, Y and Z is converted
                                    ' too, but only the array named by the POSITION input is
                                    ' copied into _PntLst.
                                    Dim StrLst As New List(Of String)(GenStrings.StripDouble(ChlNod.InnerText).Trim.Split(" "))

                                    Dim i As Integer = 0
                                    Dim PntLst As New List(Of Point3d)
                                    ' The For Each only bounds the loop: i steps by three and the
                                    ' loop exits once it reaches the token count, so six values
                                    ' make two points and the loop stops after the second.
                                    For Each StrVal As String In StrLst
                                        Dim DisVal As Double = GenStrings.ToDouble(StrLst(i + 0))
                                        Dim NorVal As Double = GenStrings.ToDouble(StrLst(i + 1))
                                        Dim ElvVal As Double = GenStrings.ToDouble(StrLst(i + 2))
                                        PntLst.Add(New Point3d(DisVal, NorVal, ElvVal))
                                        i += 3
                                        If i = StrLst.Count Then Exit For
                                    Next
                                    ArrDic.Add(ArrId, PntLst)
                                End If
                            End If
                        ElseIf ChlNod.Name = "vertices" Then
                            For Each SubNod As XmlNode In ChlNod.ChildNodes
                                ' The source attribute is a reference such as "#mesh-positions",
                                ' which is why the leading character is dropped before the lookup.
                                Dim SemStr As String = SubNod.Attributes.GetNamedItem("semantic").Value
                                Dim SauStr As String = SubNod.Attributes.GetNamedItem("source").Value
                                If SemStr = "POSITION" Then
                                    OffSet = _PntLst.Count
                                    ' Substring(1) drops the leading "#" of the source reference.
                                    ' Sources must come before the vertices element, because the
                                    ' lookup only sees arrays already read. Each point added is
                                    ' also passed to UpdateExtents, so Extents covers it.
                                    _PntLst.AddRange(ArrDic(SauStr.Substring(1)))
                                    For Each DaePnt As Point3d In ArrDic(SauStr.Substring(1))
                                        UpdateExtents(DaePnt)
                                    Next
                                End If
                            Next
                        ElseIf ChlNod.Name = "triangles" Then
                            If ChlNod.HasChildNodes Then

                                ' Counts the input elements whose semantic is not VERTEX; the
                                ' index list interleaves one value per input, so the stride
                                ' between vertex indices is that count plus one.
                                Dim Evnt As Integer = 0
                                For Each SubNod As XmlNode In ChlNod.ChildNodes
                                    If SubNod.Attributes.Count > 0 Then
                                        If SubNod.Attributes.GetNamedItem("semantic").Value <> "VERTEX" Then
                                            Evnt += 1
                                        End If
                                    End If
                                Next

                                ' The input elements carry no text, so InnerText of the triangles
                                ' element is the index list from its p child.
                                Dim TriStr As New List(Of String)(ChlNod.InnerText.Trim.Split(" "))
                                Dim i As Integer = 0
                                ' The stride works out to the number of inputs when there is
                                ' exactly one VERTEX input; the vertex index is taken as the first
                                ' value of each group. With inputs VERTEX and NORMAL and text "0 5
                                ' 1 6 2 7", the stride is 2 and the triangle is 0, 1, 2 plus
                                ' OffSet.
                                Evnt = IIf(Evnt = 0, 1, Evnt + 1)

                                For Each StrVal As String In TriStr
                                    Dim CurTri As New MeshSupport.MesTriangle
                                    CurTri.Id1 = CType(GenStrings.ToInteger(TriStr(i)) + OffSet, UInt32) : i += Evnt
                                    CurTri.Id2 = CType(GenStrings.ToInteger(TriStr(i)) + OffSet, UInt32) : i += Evnt
                                    CurTri.Id3 = CType(GenStrings.ToInteger(TriStr(i)) + OffSet, UInt32)
                                    CurTri.Mat = CurMat
                                    ' Each triangle uses three groups, so i moves on by one more
                                    ' stride here before the end test.
                                    _TriLst.Add(CurTri) : i += Evnt

                                    If i = TriStr.Count Then Exit For
                                Next
                            End If
                        End If
                    Next
                    ' Evaluated after each mesh, so the final value reflects the combined lists
                    ' after the last mesh.
                    _ValMes = _PntLst.Count > 0 AndAlso _TriLst.Count > 0
                Next
            Case ".OBJ"
                ' Lines are upper-cased, so the keywords compare as V, F and USEMTL, and material
                ' names match the upper-cased keys from the material file.
                Using SR As New StreamReader(FilNam)
                    Do While SR.Peek >= 0
                        Dim StrLin As String = GenStrings.StripDouble(SR.ReadLine.Trim).ToUpper
                        Dim StrLst As New List(Of String)(StrLin.Split(" "))
                        Select Case StrLst(0)
                            Case "V"
                                ' Only the first three numbers after V are read; any further
                                ' tokens on the line are ignored.
                                Dim DisVal As Double = GenStrings.ToDouble(StrLst(1))
                                Dim NorVal As Double = GenStrings.ToDouble(StrLst(2))
                                Dim ElvVal As Double = GenStrings.ToDouble(StrLst(3))
                                Dim CurPnt As New Point3d(DisVal, NorVal, ElvVal)
                                UpdateExtents(CurPnt)
                                _PntLst.Add(CurPnt)
                            Case "F"
                                For i As Integer = 1 To StrLst.Count - 1
                                    ' Each face token is passed through StripAfter with "/" before
                                    ' it is read as a vertex index.
                                    StrLst(i) = GenStrings.StripAfter(StrLst(i), "/")
                                Next
                                Dim CurTri As New MeshSupport.MesTriangle
                                ' OBJ vertex numbers are 1-based, so one is subtracted to get a
                                ' position in _PntLst; for example "F 1 2 3" gives 0, 1, 2.
                                CurTri.Id1 = CType(GenStrings.ToInteger(StrLst(1)) - 1, UInt32)
                                CurTri.Id2 = CType(GenStrings.ToInteger(StrLst(2)) - 1, UInt32)
                                CurTri.Id3 = CType(GenStrings.ToInteger(StrLst(3)) - 1, UInt32)
                                CurTri.Mat = CurMat
                                _TriLst.Add(CurTri)
                                ' Faces with more than three vertices are split into a fan: after
                                ' the first triangle (v1, v2, v3), each further step i adds
                                ' (v[2+i], v[3+i], v1). A quad "F 1 2 3 4" gives (0,1,2) and then
                                ' (2,3,0).
                                If StrLst.Count > 4 Then
                                    For i As Integer = 1 To StrLst.Count - 4
                                        CurTri.Id1 = CType(GenStrings.ToInteger(StrLst(2 + i)) - 1, UInt32)
                                        CurTri.Id2 = CType(GenStrings.ToInteger(StrLst(3 + i)) - 1, UInt32)
                                        CurTri.Id3 = CType(GenStrings.ToInteger(StrLst(1)) - 1, UInt32)
                                        _TriLst.Add(CurTri)
                                    Next
                                End If
                            Case "USEMTL"
                                CurMat = StrLst(1)
                                ' Names without a KD entry get a colour from NameToString, so
                                ' every material used by a face has a dictionary entry.
                                If Not _MatDic.ContainsKey(CurMat) Then
                                    _MatDic.Add(CurMat, NameToString(CurMat))
                                End If
                        End Select
                    Loop
                    SR.Close()
                End Using
                _ValMes = _PntLst.Count > 0 AndAlso _TriLst.Count > 0
            Case ".PLY"
                Using SR As New StreamReader(FilNam)
                    SR.BaseStream.Seek(0, SeekOrigin.Begin)
                    ' The first line must read "ply" in any case; otherwise nothing is read and
                    ' IsValid stays False because both lists are empty.
                    If SR.ReadLine.ToUpper = "PLY" Then
                        ' One triangle value is reused for every face, so all PLY triangles carry
                        ' the material that CurMat held here.
                        Dim CurTri As New MeshSupport.MesTriangle
                        CurTri.Mat = CurMat

                        Dim ElmHed As Boolean = False
                        Dim ClrStr As String = ""
                        Dim VrtCnt As Integer = 0
                        Dim VrtTtl As Integer = 0
                        Dim FacCnt As Integer = 0
                        Dim FacTtl As Integer = 0

                        ' Two phases: header lines are read until END_HEADER sets ElmHed, then the
                        ' body is read as VrtTtl vertex lines followed by FacTtl face lines, using
                        ' the counts from the header.
                        Do While SR.Peek >= 0
                            'read all the strings and convert them to uppercase
                            Dim StrLin As String = GenStrings.StripDouble(SR.ReadLine.Trim).ToUpper
                            Dim StrLst As New List(Of String)(StrLin.Split(" "))

                            'after the begin header marker
                            If ElmHed Then
                                'process the list of vertices
                                If VrtCnt < VrtTtl Then
                                    ' Only the first three values on a vertex line are used as
                                    ' coordinates; any colour or other values after them are
                                    ' ignored.
                                    Dim DisVal As Double = GenStrings.ToDouble(StrLst(0))
                                    Dim NorVal As Double = GenStrings.ToDouble(StrLst(1))
                                    Dim ElvVal As Double = GenStrings.ToDouble(StrLst(2))
                                    Dim CurPnt As New Point3d(DisVal, NorVal, ElvVal)
                                    UpdateExtents(CurPnt)
                                    _PntLst.Add(CurPnt)
                                    VrtCnt += 1
                                    'else process the list of faces
                                ElseIf FacCnt < FacTtl Then
                                    ' The first value on a face line is its vertex count; only 3
                                    ' and 4 add triangles, but any other count still uses up one
                                    ' of the FacTtl lines.
                                    Select Case StrLst(0)
                                        Case "3"
                                            ' PLY indices are zero-based, so they are used without
                                            ' the minus one the OBJ reader applies.
                                            CurTri.Id1 = GenStrings.ToInteger(StrLst(1))
                                            CurTri.Id2 = GenStrings.ToInteger(StrLst(2))
                                            CurTri.Id3 = GenStrings.ToInteger(StrLst(3))
                                            _TriLst.Add(CurTri)
                                        Case "4"
                                            CurTri.Id1 = GenStrings.ToInteger(StrLst(1))
                                            CurTri.Id2 = GenStrings.ToInteger(StrLst(2))
                                            CurTri.Id3 = GenStrings.ToInteger(StrLst(3))
                                            _TriLst.Add(CurTri)
                                            ' A quad with indices a b c d becomes the two
                                            ' triangles (a,b,c) and (c,d,a).
                                            CurTri.Id1 = GenStrings.ToInteger(StrLst(3))
                                            CurTri.Id2 = GenStrings.ToInteger(StrLst(4))
                                            CurTri.Id3 = GenStrings.ToInteger(StrLst(1))
                                            _TriLst.Add(CurTri)
                                    End Select
                                    FacCnt += 1
                                End If
                            Else
                                'before the END_HEADER marker
                                If StrLin.StartsWith("ELEMENT FACE") Then
                                    ' A header line such as "element face 12" splits into ELEMENT,
                                    ' FACE, 12, so the count is the third token; the vertex line
                                    ' below works the same way.
                                    FacTtl = GenStrings.ToInteger(StrLst(2))
                                ElseIf StrLin.StartsWith("ELEMENT VERTEX") Then
                                    VrtTtl = GenStrings.ToInteger(StrLst(2))
                                ElseIf StrLin.EndsWith("RED") Then
                                    ClrStr &= "R"
                                ElseIf StrLin.EndsWith("GREEN") Then
                                    ClrStr &= "G"
                                ElseIf StrLin.EndsWith("BLUE") Then
                                    ClrStr &= "B"
                                ElseIf StrLin = "END_HEADER" Then
                                    ElmHed = True
                                End If
                            End If
                        Loop
                    End If
                    SR.Close()
                End Using
                _ValMes = _PntLst.Count > 0 AndAlso _TriLst.Count > 0
            Case ".STEP"
                ' Entity number of the last "#n=" line seen; lines that do not start a new entity
                ' are appended to that entity's text.
                Dim EntNam As Integer = 0
                Dim LinDic As New Dictionary(Of Integer, String)
                Dim AllLin As String() = File.ReadAllLines(FilNam, Encoding.Default)
                Dim DatSec As Boolean = False
                For i As Integer = 0 To AllLin.Length - 1
                    Dim StrLin As String = AllLin(i).Trim.ToUpper
                    If StrLin.StartsWith("'") Then
                        'skip comments
                    ElseIf StrLin = "DATA;" Then
                        ' Lines before "DATA;" are ignored, so only entities in the data section
                        ' are collected.
                        DatSec = True
                    Else
                        If DatSec Then
                            If StrLin.StartsWith("#") And StrLin.Contains("=") Then
                                ' For "#12=CARTESIAN_POINT(...)" the text between "#" and "=" is
                                ' trimmed and read as 12 and the rest becomes the value; a
                                ' repeated number makes Dictionary.Add throw.
                                Dim strId As Integer = GenStrings.ToInteger(StrLin.Substring(1, StrLin.IndexOf("=") - 1).Trim)
                                Dim strVl As String = StrLin.Substring(StrLin.IndexOf("=") + 1).Trim
                                LinDic.Add(strId, strVl)
                                EntNam = strId
                            Else
                                LinDic(EntNam) &= StrLin
                            End If
                        End If
                    End If
                Next

                'get a list of all cartesian points
                Dim PntDic As New Dictionary(Of Integer, Point3d)
                For Each LinEnt As KeyValuePair(Of Integer, String) In LinDic
                    Dim LinVal As String = LinEnt.Value
                    If LinVal.ToUpper.StartsWith("CARTESIAN_POINT") Then
                        ' The 15 characters of "CARTESIAN_POINT" are cut off and brackets are
                        ' removed, so "CARTESIAN_POINT('',(1.0,2.0,3.0));" becomes
                        ' "'',1.0,2.0,3.0" and then "1.0,2.0,3.0". A point with a non-empty name
                        ' keeps that name as an extra value, gives four values and is skipped.
                        LinVal = LinVal.Substring(15).Replace("(", "").Replace("));", "")
                        LinVal = LinVal.Replace("'',", "")
                        Dim AllVal As New List(Of String)(LinVal.Split(","))
                        If AllVal.Count = 2 Then
                            ' The coordinate strings are passed straight to the Point3d
                            ' constructor and converted implicitly to Double; two values give a
                            ' point with zero Z.
                            PntDic.Add(LinEnt.Key, New Point3d(AllVal.Item(0), AllVal.Item(1), 0))
                        ElseIf AllVal.Count = 3 Then
                            PntDic.Add(LinEnt.Key, New Point3d(AllVal.Item(0), AllVal.Item(1), AllVal.Item(2)))
                        End If
                    End If
                Next

                'draw all the points
                Using Ta As Transaction = ActDbs.TransactionManager.StartTransaction()
                    ' The points are written into model space of the active drawing inside one
                    ' transaction, not into _PntLst or _TriLst; they are kept only after Commit.
                    Dim Btr As BlockTableRecord = ModelSpace(ActDbs, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                    For Each Pnt As KeyValuePair(Of Integer, Point3d) In PntDic
                        If SupExtPoint3d.IsValid(Pnt.Value) Then
                            SupExtBlockRec.AddPoint(Btr, Pnt.Value)
                        End If
                    Next
                    Ta.Commit()
                End Using

                _ValMes = _PntLst.Count > 0 AndAlso _TriLst.Count > 0
            Case ".STL"
                ' The first six characters are read through a separate file handle, which is
                ' closed before the file is opened again for the real read.
                Dim FilHnd As Integer = FreeFile()
                FileOpen(FilHnd, FilNam, Microsoft.VisualBasic.OpenMode.Binary, OpenAccess.Read)
                Dim FilTxt As String = InputString(FilHnd, 6)
                FileClose(FilHnd)

                ' A file whose first word is "solid" is read as ASCII STL; anything else is read
                ' as binary.
                If FilTxt.Trim.ToUpper = "SOLID" Then
                    _DesStr = "Imported Ascii STL file " & FilNam
                    Using SR As New StreamReader(FilNam, Encoding.Default)
                        Do While SR.Peek >= 0
                            'read a line of text , trim and convert to uppercase
                            Dim StrTxt As String = GenStrings.StripDouble(SR.ReadLine.Trim).ToUpper
                            If StrTxt.StartsWith("SOLID") Then
                                ' The text after "SOLID" becomes the description, replacing the
                                ' default set above.
                                _DesStr = StrTxt.Substring(5).Trim
                            ElseIf StrTxt.StartsWith("ENDSOLID") Then
                                Exit Do
                            ElseIf StrTxt.StartsWith("OUTER LOOP") Then
                                Dim CurTri As New MeshSupport.MesTriangle
                                For i As Short = 1 To 3
                                    Dim CurLin As String = GenStrings.StripDouble(SR.ReadLine.Trim).ToUpper
                                    Dim StrLst As New List(Of String)(CurLin.Split(" "))
                                    Dim CurPnt As New Point3d(GenStrings.ToDouble(StrLst(1)), GenStrings.ToDouble(StrLst(2)), GenStrings.ToDouble(StrLst(3)))
                                    ' Vertices shared by several facets are merged by searching
                                    ' the existing list for an equal point, so each distinct point
                                    ' is stored and added to the extents once. The search is
                                    ' linear, so reading time grows with the square of the point
                                    ' count.
                                    Dim PntNdx As Integer = _PntLst.IndexOf(CurPnt)
                                    If PntNdx = -1 Then
                                        PntNdx = _PntLst.Count
                                        UpdateExtents(CurPnt)
                                        _PntLst.Add(CurPnt)
                                    End If
                                    Select Case i
                                        Case 1
                                            CurTri.Id1 = CType(PntNdx, UInt32)
                                        Case 2
                                            CurTri.Id2 = CType(PntNdx, UInt32)
                                        Case 3
                                            CurTri.Id3 = CType(PntNdx, UInt32)
                                    End Select
                                Next
                                CurTri.Mat = CurMat
                                _TriLst.Add(CurTri)
                            End If
                        Loop
                        SR.Close()
                    End Using
                    _DatTim = Now
                    _ValMes = True
                Else
                    _DesStr = "Imported Binary STL file " & FilNam
                    Dim CurPnt1, CurPnt2, CurPnt3 As Single
                    Using BR As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                        ' Binary STL layout: an 80-byte header, a 4-byte facet count, then 50
                        ' bytes per facet made of a 12-byte normal, three 12-byte vertices and a
                        ' 2-byte attribute. The normal is skipped, and the file's normals are not
                        ' used.
                        BR.BaseStream.Seek(80, SeekOrigin.Begin)
                        ' One is subtracted because the For loop bound is inclusive; a count of 4
                        ' runs i from 0 to 3.
                        Dim FacCnt As UInt32 = BR.ReadInt32 - 1
                        For i As UInt32 = 0 To FacCnt
                            BR.BaseStream.Seek(12, SeekOrigin.Current)
                            Dim CurTri As New MeshSupport.MesTriangle
                            For j As Short = 1 To 3
                                CurPnt1 = BR.ReadSingle
                                CurPnt2 = BR.ReadSingle
                                CurPnt3 = BR.ReadSingle
                                Dim CurPnt As New Point3d(GenSingle.ToDouble(CurPnt1), GenSingle.ToDouble(CurPnt2), GenSingle.ToDouble(CurPnt3))
                                Dim PntNdx As Integer = _PntLst.IndexOf(CurPnt)
                                If PntNdx = -1 Then
                                    PntNdx = _PntLst.Count
                                    UpdateExtents(CurPnt)
                                    _PntLst.Add(CurPnt)
                                End If
                                Select Case j
                                    Case 1
                                        CurTri.Id1 = CType(PntNdx, UInt32)
                                    Case 2
                                        CurTri.Id2 = CType(PntNdx, UInt32)
                                    Case 3
                                        CurTri.Id3 = CType(PntNdx, UInt32)
                                End Select
                            Next
                            ' Binary STL carries no material name, so every triangle gets the
                            ' default material.
                            CurTri.Mat = "EMPTY"
                            _TriLst.Add(CurTri)
                            ' Skips the 2-byte attribute so the stream is at the start of the next
                            ' facet.
                            BR.BaseStream.Seek(2, SeekOrigin.Current)
                        Next
                        BR.Close()
                    End Using

                    _DesStr = "Imported Binary STL file " & FilNam
                    _DatTim = Now
                    _ValMes = True
                End If
        End Select
        If _ValMes Then
            EchoString(ActEdt, "DS> Reading MESH File ... " & Now.Subtract(ActTim).TotalSeconds.ToString("0.000 Seconds"), True)
            GenSystem.DoEvents()
        Else
            EchoString(ActEdt, "DS> Reading MESH File ... Error Occurred!", True)
            GenSystem.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' FilOpt only matters for STL: 0 or 1 write ASCII and 2 writes binary. The result is True once
    ''' a file has been written and False for an extension with no writer, and the echoed message
    ''' follows the same flag.
    ''' </summary>
    Public Function Export(FilNam As String, Optional FilOpt As Integer = 0) As Boolean

        Dim ActTim As Date = Now
        Dim GotErr As Boolean = False

        EchoString(ActEdt, "DS> Writing MESH File ... ", False)
        GenSystem.DoEvents()

        Select Case IO.Path.GetExtension(FilNam).ToUpper
            Case ".CSV"
                Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                    For Each Pnt As Point3d In _PntLst
                        ' Invariant culture keeps a period as the decimal separator and the comma
                        ' free as the field separator whatever the system locale.
                        SW.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2}", Pnt.X, Pnt.Y, Pnt.Z))
                    Next
                    SW.Close()
                    GotErr = True
                End Using
            Case ".DXF"
                ' Writes a minimal DXF with an empty HEADER section and one ENTITIES section
                ' holding a 3DFACE per triangle on layer "0" (group code 8).
                Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                    SW.WriteLine("  0")
                    SW.WriteLine("SECTION")
                    SW.WriteLine("  2")
                    SW.WriteLine("HEADER")
                    SW.WriteLine("  0")
                    SW.WriteLine("ENDSEC")
                    SW.WriteLine("  0")
                    SW.WriteLine("SECTION")
                    SW.WriteLine("  2")
                    SW.WriteLine("ENTITIES")
                    For Each Tri As MeshSupport.MesTriangle In _TriLst
                        SW.WriteLine("  0")
                        SW.WriteLine("3DFACE")
                        SW.WriteLine("  8")
                        SW.WriteLine("0")
                        SW.WriteLine(" 10")
                        SW.WriteLine(_PntLst(Tri.Id1).X.ToString)
                        SW.WriteLine(" 20")
                        SW.WriteLine(_PntLst(Tri.Id1).Y.ToString)
                        SW.WriteLine(" 30")
                        SW.WriteLine(_PntLst(Tri.Id1).Z.ToString)
                        SW.WriteLine(" 11")
                        SW.WriteLine(_PntLst(Tri.Id2).X.ToString)
                        SW.WriteLine(" 21")
                        SW.WriteLine(_PntLst(Tri.Id2).Y.ToString)
                        SW.WriteLine(" 31")
                        SW.WriteLine(_PntLst(Tri.Id2).Z.ToString)
                        SW.WriteLine(" 12")
                        SW.WriteLine(_PntLst(Tri.Id3).X.ToString)
                        SW.WriteLine(" 22")
                        SW.WriteLine(_PntLst(Tri.Id3).Y.ToString)
                        SW.WriteLine(" 32")
                        SW.WriteLine(_PntLst(Tri.Id3).Z.ToString)
                        ' A 3DFACE always has four corners; repeating the third corner as the
                        ' fourth is how it stores a triangle.
                        SW.WriteLine(" 13")
                        SW.WriteLine(_PntLst(Tri.Id3).X.ToString)
                        SW.WriteLine(" 23")
                        SW.WriteLine(_PntLst(Tri.Id3).Y.ToString)
                        SW.WriteLine(" 33")
                        SW.WriteLine(_PntLst(Tri.Id3).Z.ToString)
                    Next
                    SW.WriteLine("  0")
                    SW.WriteLine("ENDSEC")
                    SW.WriteLine("  0")
                    SW.WriteLine("EOF")
                    SW.Close()
                    GotErr = True
                End Using
            Case ".OBJ"

            Case ".STL"
                Select Case FilOpt
                    Case 0, 1
                        ' The file name without its extension, lower-cased, names the solid in the
                        ' first and last lines.
                        Dim FilNex As String = IO.Path.GetFileNameWithoutExtension(FilNam).ToLower
                        Using SW As New StreamWriter(FilNam, False, Encoding.Default)
                            SW.WriteLine("solid " & FilNex)
                            For i As Integer = 0 To _TriLst.Count - 1
                                Dim P1 As Point3d = _PntLst(_TriLst(i).Id1)
                                Dim P2 As Point3d = _PntLst(_TriLst(i).Id2)
                                Dim P3 As Point3d = _PntLst(_TriLst(i).Id3)
                                ' The facet normal is the cross product (P2-P1)x(P3-P1), not
                                ' scaled to unit length. For P1=(0,0,0), P2=(1,0,0), P3=(0,1,0) it
                                ' gives (0,0,1); its length is twice the triangle area, and its
                                ' direction follows the winding of Id1, Id2, Id3.
                                Dim X = (P2.Y - P1.Y) * (P3.Z - P1.Z) - (P3.Y - P1.Y) * (P2.Z - P1.Z)
                                Dim Y = (P2.Z - P1.Z) * (P3.X - P1.X) - (P3.Z - P1.Z) * (P2.X - P1.X)
                                Dim Z = (P2.X - P1.X) * (P3.Y - P1.Y) - (P3.X - P1.X) * (P2.Y - P1.Y)
                                Dim trinor As New Point3d(X, Y, Z)
                                SW.WriteLine(String.Format("  facet normal {0} {1} {2}", trinor.X, trinor.Y, trinor.Z))
                                SW.WriteLine("    outer loop")
                                SW.WriteLine(String.Format("      vertex {0} {1} {2}", P1.X, P1.Y, P1.Z))
                                SW.WriteLine(String.Format("      vertex {0} {1} {2}", P2.X, P2.Y, P2.Z))
                                SW.WriteLine(String.Format("      vertex {0} {1} {2}", P3.X, P3.Y, P3.Z))
                                SW.WriteLine("    endloop")
                                SW.WriteLine("  endfacet")
                            Next
                            SW.WriteLine("endsolid " & FilNex)
                            SW.Close()
                        End Using
                        GotErr = True
                    Case 2
                        'delete the file if it already exists
                        File.Delete(FilNam)

                        'construct buffer of 80 characters ... truncated or padded to exactly 80 characters
                        Dim HedBuf As String = Mid(_DesStr & StrDup(80, " "), 1, 80)

                        'number of triangles
                        Dim NumTri As Integer = _TriLst.Count

                        'write the stl file
                        Dim STLHnd As Integer = FreeFile()
                        ' The existing file is deleted first because a binary FileOpen on an
                        ' existing file does not truncate it, so a shorter new mesh would leave
                        ' old bytes at the end.
                        FileOpen(STLHnd, FilNam, Microsoft.VisualBasic.OpenMode.Binary, OpenAccess.Default)
                        Try

                        'write the 80 byte header
                        FilePut(STLHnd, HedBuf)

                        'write the number of triangles
                        FilePut(STLHnd, NumTri)

                        'write all the triangles
                        For i As Integer = 0 To _TriLst.Count - 1

                            ' Each facet is written as a normal of three Singles, three vertices
                            ' of three Singles each and a 2-byte zero attribute, so 50 bytes per
                            ' triangle after the 84-byte header and count.
                            Dim P1 As Point3d = _PntLst(_TriLst(i).Id1)
                            Dim P2 As Point3d = _PntLst(_TriLst(i).Id2)
                            Dim P3 As Point3d = _PntLst(_TriLst(i).Id3)
                            Dim X As Double = (P2.Y - P1.Y) * (P3.Z - P1.Z) - (P3.Y - P1.Y) * (P2.Z - P1.Z)
                            Dim Y As Double = (P2.Z - P1.Z) * (P3.X - P1.X) - (P3.Z - P1.Z) * (P2.X - P1.X)
                            Dim Z As Double = (P2.X - P1.X) * (P3.Y - P1.Y) - (P3.X - P1.X) * (P2.Y - P1.Y)
                            Dim trinor As New Point3d(X, Y, Z)

                            'write the three numbers representing the triangle normal vector
                            FilePut(STLHnd, CType(trinor.X, Single))
                            FilePut(STLHnd, CType(trinor.Y, Single))
                            FilePut(STLHnd, CType(trinor.Z, Single))

                            Dim CurPnt As Point3d = CType(Nothing, Point3d)
                            For j As Byte = 0 To 2
                                Select Case j
                                    Case 0 : CurPnt = _PntLst(_TriLst(i).Id1)
                                    Case 1 : CurPnt = _PntLst(_TriLst(i).Id2)
                                    Case 2 : CurPnt = _PntLst(_TriLst(i).Id3)
                                End Select
                                FilePut(STLHnd, CType(CurPnt.X, Single))
                                FilePut(STLHnd, CType(CurPnt.Y, Single))
                                FilePut(STLHnd, CType(CurPnt.Z, Single))
                            Next
                            ' The Int16 cast makes FilePut write exactly the 2-byte attribute
                            ' field rather than a 4-byte Integer.
                            FilePut(STLHnd, CType(0, Int16))

                        Next
                        Finally
                            ' The handle is closed even when a write throws, so the file number is
                            ' released.
                            FileClose(STLHnd)
                        End Try
                        GotErr = True
                End Select

        End Select
        If GotErr Then
            EchoString(ActEdt, "DS> Writing MESH File ... " & Now.Subtract(ActTim).TotalSeconds.ToString("0.000 Seconds"), True)
            GenSystem.DoEvents()
        Else
            EchoString(ActEdt, "DS> Writing MESH File ... Error Occurred!", True)
            GenSystem.DoEvents()
        End If
        Return GotErr
    End Function

    ''' <summary>
    ''' Converts a material name, compared case-insensitively, to the same four-value colour string
    ''' form as the material file entries; any name not listed keeps the default that "EMPTY" also
    ''' uses.
    ''' </summary>
    Private Function NameToString(ColNam As String) As String
        Dim ColStr As String = "255,128,128,128"
        Select Case ColNam.ToUpper
            Case "BLACK" : ColStr = "255,0,0,0"
            Case "BLUE" : ColStr = "255,0,0,255"
            Case "DKGREY" : ColStr = "255,64,64,64"
            Case "GLASS" : ColStr = "128,201,219,220"
            Case "GOLD" : ColStr = "255,255,215,0"
            Case "GREEN" : ColStr = "255,0,128,0"
            Case "ORANGE" : ColStr = "255,255,165,0"
            Case "PURPLE" : ColStr = "255,128,0,128"
            Case "RED" : ColStr = "255,255,0,0"
            Case "WHITE" : ColStr = "255,255,255,255"
            Case "YELLOW" : ColStr = "255,255,255,0"
        End Select
        Return ColStr
    End Function
    ''' <summary>
    ''' Widens each axis independently, so the extents form the axis-aligned box around every point
    ''' passed in; X feeds _MinEas and _MaxEas, Y feeds _MinNor and _MaxNor, and Z feeds _MinElv and
    ''' _MaxElv.
    ''' </summary>
    Private Sub UpdateExtents(AddPnt As Point3d)
        _MinNor = Math.Min(_MinNor, AddPnt.Y)
        _MaxNor = Math.Max(_MaxNor, AddPnt.Y)
        _MinEas = Math.Min(_MinEas, AddPnt.X)
        _MaxEas = Math.Max(_MaxEas, AddPnt.X)
        _MinElv = Math.Min(_MinElv, AddPnt.Z)
        _MaxElv = Math.Max(_MaxElv, AddPnt.Z)
    End Sub

End Class
