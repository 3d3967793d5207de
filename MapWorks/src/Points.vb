Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' The drawing's survey points. A survey point is a reference of the point symbol block
''' (MapDefault.PntSymNam) inserted at the point's location, with attributes POINT (number), DESC
''' (raw description) and ELEV (elevation); any other attribute is an extended field. The symbol a
''' point shows is its block's "Visibility" state, or the block name when it has none.
''' </summary>
Public NotInheritable Class Points

    Public Const TagPnt As String = "POINT"
    Public Const TagDes As String = "DESC"
    Public Const TagElv As String = "ELEV"

    ''' <summary>
    ''' What a point prompt gave: the location, whether the input was valid, and, when a survey
    ''' point was picked or named, its object and number.
    ''' </summary>
    Public Structure PickPoint
        Public PntLoc As Point3d
        Public ValPik As Boolean
        Public PntOid As ObjectId
        Public PntNam As String
    End Structure

    ''' <summary>
    ''' How points whose raw description starts with a key are drawn: symbol visibility state, insert
    ''' layer and colour, layers of the number, elevation and description, symbol scale and rotation.
    ''' </summary>
    Public Class PointFormat
        Public VisSta As String = ""
        Public InsLay As String = ""
        Public InsCol As String = ""
        Public PntLay As String = ""
        Public ElvLay As String = ""
        Public DesLay As String = ""
        Public SclFac As Double = 1.0
        Public RotAng As Double = 0.0
    End Class

    Private Shared _DesDic As Dictionary(Of String, String) = Nothing
    Private Shared _AutDic As Dictionary(Of String, PointFormat) = Nothing

    ''' <summary>
    ''' The description keys (raw text -> full description), read from default.drt in the data
    ''' folder on first use.
    ''' </summary>
    Public Shared ReadOnly Property DesDic As Dictionary(Of String, String)
        Get
            If _DesDic Is Nothing Then
                _DesDic = New Dictionary(Of String, String)
                FullDescRead(_DesDic, MapDefault.GenDatFol & "\" & "default.drt")
            End If
            Return _DesDic
        End Get
    End Property

    ''' <summary>
    ''' The point formats by description key, read from default.aft in the data folder on first use.
    ''' </summary>
    Public Shared ReadOnly Property AutDic As Dictionary(Of String, PointFormat)
        Get
            If _AutDic Is Nothing Then
                _AutDic = New Dictionary(Of String, PointFormat)
                AutoFormatRead(_AutDic, MapDefault.GenDatFol & "\" & "default.aft")
            End If
            Return _AutDic
        End Get
    End Property

    ''' <summary>
    ''' Adds the description keys of a table file (one "raw TAB full" a line); a missing file adds none.
    ''' </summary>
    Public Shared Sub FullDescRead(DesTbl As Dictionary(Of String, String), FilNam As String)
        If Not IO.File.Exists(FilNam) Then Exit Sub
        For Each FilLin As String In IO.File.ReadAllLines(FilNam)
            Dim LinPrt() As String = FilLin.Split(ControlChars.Tab)
            If LinPrt.Length >= 2 AndAlso LinPrt(0).Trim <> "" AndAlso Not DesTbl.ContainsKey(LinPrt(0).Trim) Then DesTbl.Add(LinPrt(0).Trim, LinPrt(1).Trim)
        Next
    End Sub

    Public Shared Sub FullDescWrite(DesTbl As Dictionary(Of String, String), FilNam As String)
        IO.File.WriteAllLines(FilNam, DesTbl.Select(Function(d) d.Key & ControlChars.Tab & d.Value))
    End Sub

    ''' <summary>
    ''' Adds the point formats of a table file (key, then the PointFormat fields in declaration
    ''' order, apart by tabs; numbers in invariant form); a missing file adds none.
    ''' </summary>
    Public Shared Sub AutoFormatRead(FmtTbl As Dictionary(Of String, PointFormat), FilNam As String)
        If Not IO.File.Exists(FilNam) Then Exit Sub
        Dim InvCul As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        For Each FilLin As String In IO.File.ReadAllLines(FilNam)
            Dim LinPrt() As String = FilLin.Split(ControlChars.Tab)
            If LinPrt.Length < 9 OrElse LinPrt(0).Trim = "" OrElse FmtTbl.ContainsKey(LinPrt(0).Trim) Then Continue For
            FmtTbl.Add(LinPrt(0).Trim, New PointFormat With {.VisSta = LinPrt(1), .InsLay = LinPrt(2), .InsCol = LinPrt(3),
                       .PntLay = LinPrt(4), .ElvLay = LinPrt(5), .DesLay = LinPrt(6),
                       .SclFac = Double.Parse(LinPrt(7), InvCul), .RotAng = Double.Parse(LinPrt(8), InvCul)})
        Next
    End Sub

    Public Shared Sub AutoFormatWrite(FmtTbl As Dictionary(Of String, PointFormat), FilNam As String)
        Dim InvCul As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        IO.File.WriteAllLines(FilNam, FmtTbl.Select(Function(f) String.Join(ControlChars.Tab, {f.Key, f.Value.VisSta, f.Value.InsLay,
                              f.Value.InsCol, f.Value.PntLay, f.Value.ElvLay, f.Value.DesLay,
                              f.Value.SclFac.ToString(InvCul), f.Value.RotAng.ToString(InvCul)})))
    End Sub

    ''' <summary>
    ''' True when the entity is a survey point symbol.
    ''' </summary>
    Public Shared Function IsPoint(ChkEnt As Entity) As Boolean
        Dim ChkBlk As BlockReference = TryCast(ChkEnt, BlockReference)
        Return ChkBlk IsNot Nothing AndAlso ChkBlk.Name.Equals(MapDefault.PntSymNam, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The survey point a point symbol holds. Needs an open transaction.
    ''' </summary>
    Public Shared Function Block2Survey(PntBlk As BlockReference) As SurveyPoint
        Dim AttDic As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(PntBlk)
        Dim NewPnt As New SurveyPoint(PntBlk.Position)
        If AttDic.ContainsKey(TagPnt) Then NewPnt.Point = AttDic(TagPnt)
        If AttDic.ContainsKey(TagDes) Then NewPnt.RawDescription = AttDic(TagDes)
        NewPnt.ObjectId = PntBlk.ObjectId
        NewPnt.Layer = PntBlk.Layer
        NewPnt.IsValid = True
        Dim ExtDic As New Dictionary(Of String, String)
        For Each AttKvp As KeyValuePair(Of String, String) In AttDic
            If AttKvp.Key <> TagPnt AndAlso AttKvp.Key <> TagDes AndAlso AttKvp.Key <> TagElv Then ExtDic.Add(AttKvp.Key, AttKvp.Value)
        Next
        NewPnt.Extended = ExtDic
        Return NewPnt
    End Function

    Private Shared Function PointBlocks() As List(Of BlockReference)
        Dim BlkLst As New List(Of BlockReference)
        Dim SelFil As New SelectionFilter(New TypedValue() {New TypedValue(DxfCode.Start, "INSERT"), New TypedValue(DxfCode.BlockName, MapDefault.PntSymNam)})
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(SelFil)
        If SelRes.Status = PromptStatus.OK AndAlso SelRes.Value IsNot Nothing Then
            For Each SelOid As ObjectId In SelRes.Value.GetObjectIds
                BlkLst.Add(SelOid.GetObject(OpenMode.ForRead))
            Next
        End If
        Return BlkLst
    End Function

    ''' <summary>
    ''' Every survey point of the drawing, in drawing order.
    ''' </summary>
    Public Shared Function GetAll() As List(Of SurveyPoint)
        Dim PntLst As New List(Of SurveyPoint)
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each PntBlk As BlockReference In PointBlocks()
                PntLst.Add(Block2Survey(PntBlk))
            Next
            AcTrn.Commit()
        End Using
        Return PntLst
    End Function

    ''' <summary>
    ''' The survey points of a point group, or whose numbers a range string names, e.g. "1-5,9"
    ''' (numbers and number ranges separated by commas); a name that is not a range picks the
    ''' points of that number.
    ''' </summary>
    Public Shared Function GetGroup(PntInc As String) As List(Of SurveyPoint)
        If GroupRecord(PntInc) IsNot Nothing Then PntInc = GroupRange(PntInc)
        Dim IncLst As List(Of String) = RangeList(PntInc)
        Return GetAll().FindAll(Function(p) IncLst.Contains(p.Point))
    End Function

    ''' <summary>
    ''' How many survey points show each symbol.
    ''' </summary>
    Public Shared Function GetSymbols() As Dictionary(Of String, Integer)
        Dim SymDic As New Dictionary(Of String, Integer)
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each PntBlk As BlockReference In PointBlocks()
                Dim PrpDic As Dictionary(Of String, String) = SupExtBlockRef.GetProperties(PntBlk)
                Dim SymNam As String = If(PrpDic.ContainsKey("Visibility"), PrpDic("Visibility"), PntBlk.Name)
                If SymDic.ContainsKey(SymNam) Then SymDic(SymNam) += 1 Else SymDic.Add(SymNam, 1)
            Next
            AcTrn.Commit()
        End Using
        Return SymDic
    End Function

    ''' <summary>
    ''' Scales the symbols of the points to SymSiz.
    ''' </summary>
    Public Shared Sub SetScale(PntLst As List(Of SurveyPoint), SymSiz As Double)
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each SvyPnt As SurveyPoint In PntLst
                If SvyPnt.ObjectId.IsNull OrElse SvyPnt.ObjectId.IsErased Then Continue For
                Dim PntBlk As BlockReference = SvyPnt.ObjectId.GetObject(OpenMode.ForWrite)
                PntBlk.ScaleFactors = New Scale3d(SymSiz)
            Next
            AcTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Writes a survey point's location, number, description, elevation and extended fields to its
    ''' symbol; False when it has no symbol in the drawing.
    ''' </summary>
    Public Shared Function Update(SvyPnt As SurveyPoint) As Boolean
        If SvyPnt.ObjectId.IsNull OrElse SvyPnt.ObjectId.IsErased Then Return False
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim PntBlk As BlockReference = SvyPnt.ObjectId.GetObject(OpenMode.ForWrite)
            If Not PntBlk.Position.IsEqualTo(SvyPnt.Location) Then SupExtBlockRef.MoveTo(PntBlk, SvyPnt.Location)
            Dim AttDic As New Dictionary(Of String, String)
            If SvyPnt.Extended IsNot Nothing Then
                For Each ExtKvp As KeyValuePair(Of String, String) In SvyPnt.Extended
                    AttDic(ExtKvp.Key) = ExtKvp.Value
                Next
            End If
            AttDic(TagPnt) = SvyPnt.Point
            AttDic(TagDes) = SvyPnt.RawDescription
            AttDic(TagElv) = SvyPnt.Elevation.ToString(GenFormat.FormatStr(AppSupport.AppPntDec, False))
            SupExtBlockRef.SetAttributes(PntBlk, AttDic)
            Dim HasTag As New HashSet(Of String)(SupExtBlockRef.GetAttributes(PntBlk).Keys)
            For Each AttKvp As KeyValuePair(Of String, String) In AttDic
                If HasTag.Contains(AttKvp.Key) OrElse AttKvp.Key.Trim = "" Then Continue For
                ' An extended field the symbol has no attribute for gets one of its own, kept
                ' invisible at the insertion point, so Block2Survey reads it back.
                Dim ExtAtt As New AttributeReference(PntBlk.Position, AttKvp.Value, AttKvp.Key, SupExtDatabase.ActDbs.Textstyle) With {.Invisible = True, .Layer = PntBlk.Layer}
                PntBlk.AttributeCollection.AppendAttribute(ExtAtt)
                AcTrn.AddNewlyCreatedDBObject(ExtAtt, True)
            Next
            AcTrn.Commit()
        End Using
        Return True
    End Function

    Public Shared Function Update(PntLst As List(Of SurveyPoint)) As Boolean
        Dim AllOk As Boolean = True
        For Each SvyPnt As SurveyPoint In PntLst
            If Not Update(SvyPnt) Then AllOk = False
        Next
        Return AllOk
    End Function

    ''' <summary>
    ''' The survey points the user selects (only point symbols are taken).
    ''' </summary>
    Public Shared Function SelectPoints(Optional PmtStr As String = "") As List(Of SurveyPoint)
        Dim PntLst As New List(Of SurveyPoint)
        Dim SelOpt As New PromptSelectionOptions
        If PmtStr <> "" Then SelOpt.MessageForAdding = PmtStr
        Dim SelFil As New SelectionFilter(New TypedValue() {New TypedValue(DxfCode.Start, "INSERT"), New TypedValue(DxfCode.BlockName, MapDefault.PntSymNam)})
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelOpt, SelFil)
        If SelRes.Status = PromptStatus.OK Then
            Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each SelOid As ObjectId In SelRes.Value.GetObjectIds
                    PntLst.Add(Block2Survey(SelOid.GetObject(OpenMode.ForRead)))
                Next
                AcTrn.Commit()
            End Using
        End If
        Return PntLst
    End Function

    ''' <summary>
    ''' The survey points inside the extents, in plan.
    ''' </summary>
    Public Shared Function GetCrossing(ChkExt As Extents3d) As List(Of SurveyPoint)
        Return GetAll().FindAll(Function(p) p.Easting >= ChkExt.MinPoint.X AndAlso p.Easting <= ChkExt.MaxPoint.X AndAlso
                                            p.Northing >= ChkExt.MinPoint.Y AndAlso p.Northing <= ChkExt.MaxPoint.Y)
    End Function

    ''' <summary>
    ''' Point numbers as a range string, the form GetGroup reads: runs of consecutive numbers become
    ''' "first-last", e.g. 1, 2, 3, 5, 7, 8 gives "1-3,5,7-8". Numbers are sorted and repeats dropped.
    ''' </summary>
    Public Shared Function RangeString(NumLst As IEnumerable(Of Integer)) As String
        Dim SrtLst As List(Of Integer) = NumLst.Distinct.OrderBy(Function(n) n).ToList
        Dim PrtLst As New List(Of String)
        Dim Idx As Integer = 0
        Do While Idx < SrtLst.Count
            Dim RunEnd As Integer = Idx
            Do While RunEnd + 1 < SrtLst.Count AndAlso SrtLst(RunEnd + 1) = SrtLst(RunEnd) + 1
                RunEnd += 1
            Loop
            PrtLst.Add(If(RunEnd > Idx, SrtLst(Idx) & "-" & SrtLst(RunEnd), SrtLst(Idx).ToString))
            Idx = RunEnd + 1
        Loop
        Return String.Join(",", PrtLst)
    End Function

    ''' <summary>
    ''' RangeString of point numbers given as text; those that are not whole numbers are added after
    ''' the ranges, in list order.
    ''' </summary>
    Public Shared Function RangeString(NamLst As IEnumerable(Of String)) As String
        Dim NumLst As New List(Of Integer)
        Dim OthLst As New List(Of String)
        For Each PntNam As String In NamLst
            Dim PntNum As Integer
            If Integer.TryParse(PntNam, PntNum) Then NumLst.Add(PntNum) Else If Not OthLst.Contains(PntNam) Then OthLst.Add(PntNam)
        Next
        Dim RngStr As String = RangeString(NumLst)
        If OthLst.Count > 0 Then RngStr = String.Join(",", If(RngStr = "", OthLst, New List(Of String)({RngStr}).Concat(OthLst)))
        Return RngStr
    End Function

    ''' <summary>
    ''' Asks for a point: a location picked or typed, or a survey point number typed. A location on
    ''' a survey point symbol takes that point. With BasPnt other than the origin, a rubber band is
    ''' drawn from it. ValPik is False on Esc or an unknown number.
    ''' </summary>
    Public Shared Function SelectPoint(PmtStr As String) As PickPoint
        Return SelectPoint(PmtStr, Point3d.Origin)
    End Function

    Public Shared Function SelectPoint(PmtStr As String, BasPnt As Point3d) As PickPoint
        Dim PikRes As New PickPoint With {.PntNam = "", .PntOid = ObjectId.Null}
        Dim PntOpt As New PromptPointOptions(vbLf & PmtStr)
        PntOpt.AllowArbitraryInput = True
        PntOpt.AllowNone = True
        If Not BasPnt.IsEqualTo(Point3d.Origin) Then
            PntOpt.UseBasePoint = True
            PntOpt.BasePoint = BasPnt
        End If
        Dim PntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
        Dim AllPnt As List(Of SurveyPoint) = Nothing
        Select Case PntRes.Status
            Case PromptStatus.OK
                PikRes.PntLoc = PntRes.Value
                PikRes.ValPik = True
                AllPnt = GetAll()
                Dim AtPnt As SurveyPoint = AllPnt.Find(Function(p) ExtMath.PntEqual(p.Location, PntRes.Value, False, 0.0001))
                If AtPnt IsNot Nothing Then
                    PikRes.PntLoc = AtPnt.Location
                    PikRes.PntOid = AtPnt.ObjectId
                    PikRes.PntNam = AtPnt.Point
                End If
            Case PromptStatus.Keyword, PromptStatus.Other
                AllPnt = GetAll()
                Dim PntNam As String = PntRes.StringResult.Trim
                Dim NamPnt As SurveyPoint = AllPnt.Find(Function(p) p.Point = PntNam)
                If NamPnt IsNot Nothing Then
                    PikRes.PntLoc = NamPnt.Location
                    PikRes.PntOid = NamPnt.ObjectId
                    PikRes.PntNam = NamPnt.Point
                    PikRes.ValPik = True
                End If
        End Select
        Return PikRes
    End Function

#Region " Creation, numbers and single points "

    ''' <summary>
    ''' The point symbol block, defined when the drawing lacks it: a small circle with the
    ''' attributes POINT, ELEV and DESC beside it. Needs an open transaction.
    ''' </summary>
    Private Shared Function SymbolBlock() As ObjectId
        Dim BlkTbl As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
        If BlkTbl.Has(MapDefault.PntSymNam) Then Return BlkTbl(MapDefault.PntSymNam)
        BlkTbl.UpgradeOpen()
        Dim NewBlk As New BlockTableRecord With {.Name = MapDefault.PntSymNam, .Origin = Point3d.Origin}
        Dim BlkOid As ObjectId = BlkTbl.Add(NewBlk)
        SupExtDatabase.ActDbs.TransactionManager.TopTransaction.AddNewlyCreatedDBObject(NewBlk, True)
        Dim NewEnt As New List(Of Entity) From {New Circle(Point3d.Origin, Vector3d.ZAxis, 0.25)}
        Dim AttRow As Integer = 0
        For Each AttTag As String In {TagPnt, TagElv, TagDes}
            NewEnt.Add(New AttributeDefinition(New Point3d(0.5, 0.5 - AttRow * 0.5, 0), "", AttTag, AttTag, ObjectId.Null) With {.Height = 0.4})
            AttRow += 1
        Next
        For Each BlkEnt As Entity In NewEnt
            NewBlk.AppendEntity(BlkEnt)
            SupExtDatabase.ActDbs.TransactionManager.TopTransaction.AddNewlyCreatedDBObject(BlkEnt, True)
        Next
        Return BlkOid
    End Function

    ''' <summary>
    ''' The drawing's point numbers that are whole numbers.
    ''' </summary>
    Public Shared Function GetNumbers() As List(Of Integer)
        Dim NumLst As New List(Of Integer)
        For Each SvyPnt As SurveyPoint In GetAll()
            Dim PntNum As Integer
            If Integer.TryParse(SvyPnt.Point, PntNum) Then NumLst.Add(PntNum)
        Next
        Return NumLst
    End Function

    ''' <summary>
    ''' The next free point number: the first number from the one SetNext stored (1 when none was
    ''' set) that no point of the drawing uses.
    ''' </summary>
    Public Shared Function GetNext() As Integer
        Dim NexNum As Integer = 1
        Dim SetVal As ResultBuffer = ReadData(NexKey)
        If SetVal IsNot Nothing Then NexNum = CInt(SetVal.AsArray()(0).Value)
        Dim UseLst As New HashSet(Of Integer)(GetNumbers())
        Do While UseLst.Contains(NexNum)
            NexNum += 1
        Loop
        Return NexNum
    End Function

    ''' <summary>
    ''' Sets the number from which GetNext looks for a free one; kept with the drawing.
    ''' </summary>
    Public Shared Sub SetNext(NexNum As Integer)
        WriteData(NexKey, New ResultBuffer(New TypedValue(DxfCode.Int32, NexNum)))
    End Sub

    ''' <summary>
    ''' Adds the survey points to the drawing as point symbols and to the group GrpNam (made when
    ''' missing; none when empty). A point numbered "&lt;Auto&gt;" or with no number takes GetNext.
    ''' A number already in the drawing is skipped when ExiIgn is True, else that point is updated
    ''' with the new data. Returns the objects made or updated, so a shorter list than sent means
    ''' some were not.
    ''' </summary>
    Public Shared Function Add(PntLst As List(Of SurveyPoint), Optional ExiIgn As Boolean = False, Optional GrpNam As String = "") As List(Of ObjectId)
        Dim OidLst As New List(Of ObjectId)
        Dim NamLst As New List(Of String)
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim ExiDic As New Dictionary(Of String, SurveyPoint)(StringComparer.OrdinalIgnoreCase)
            For Each ExiPnt As SurveyPoint In GetAll()
                If Not ExiDic.ContainsKey(ExiPnt.Point) Then ExiDic.Add(ExiPnt.Point, ExiPnt)
            Next
            Dim BlkOid As ObjectId = SymbolBlock()
            Dim MdlSpc As BlockTableRecord = SupExtDatabase.ActDbs.CurrentSpaceId.GetObject(OpenMode.ForWrite)
            Dim NexNum As Integer = 0
            For Each SvyPnt As SurveyPoint In PntLst
                Try
                    If SvyPnt.Point Is Nothing OrElse SvyPnt.Point.Trim = "" OrElse SvyPnt.Point = "<Auto>" Then
                        If NexNum = 0 Then NexNum = GetNext()
                        Do While ExiDic.ContainsKey(NexNum.ToString)
                            NexNum += 1
                        Loop
                        SvyPnt.Point = NexNum.ToString
                        NexNum += 1
                    End If
                    If ExiDic.ContainsKey(SvyPnt.Point) Then
                        If ExiIgn Then Continue For
                        SvyPnt.ObjectId = ExiDic(SvyPnt.Point).ObjectId
                        If Update(SvyPnt) Then OidLst.Add(SvyPnt.ObjectId) : NamLst.Add(SvyPnt.Point)
                        Continue For
                    End If
                    Dim PntBlk As New BlockReference(SvyPnt.Location, BlkOid)
                    Dim PntFmt As PointFormat = Nothing
                    Dim DesKey As String = If(SvyPnt.RawDescription, "").Trim.Split(" "c)(0)
                    If DesKey <> "" Then AutDic.TryGetValue(DesKey, PntFmt)
                    Dim PntLay As String = SvyPnt.Layer
                    If PntFmt IsNot Nothing Then
                        If PntFmt.InsLay <> "" Then PntLay = PntFmt.InsLay
                        PntBlk.ScaleFactors = New Scale3d(If(PntFmt.SclFac > 0, PntFmt.SclFac, 1.0))
                        PntBlk.Rotation = PntFmt.RotAng
                    End If
                    If PntLay IsNot Nothing AndAlso PntLay.Trim <> "" Then
                        SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, PntLay)
                        PntBlk.Layer = PntLay
                    End If
                    Dim NewOid As ObjectId = MdlSpc.AppendEntity(PntBlk)
                    AcTrn.AddNewlyCreatedDBObject(PntBlk, True)
                    Dim BlkRec As BlockTableRecord = BlkOid.GetObject(OpenMode.ForRead)
                    For Each EntOid As ObjectId In BlkRec
                        Dim AttDef As AttributeDefinition = TryCast(EntOid.GetObject(OpenMode.ForRead), AttributeDefinition)
                        If AttDef Is Nothing OrElse AttDef.Constant Then Continue For
                        Dim AttRef As New AttributeReference
                        AttRef.SetAttributeFromBlock(AttDef, PntBlk.BlockTransform)
                        AttRef.Layer = PntBlk.Layer
                        If PntFmt IsNot Nothing Then
                            Dim AttLay As String = If(AttDef.Tag = TagPnt, PntFmt.PntLay, If(AttDef.Tag = TagElv, PntFmt.ElvLay, If(AttDef.Tag = TagDes, PntFmt.DesLay, "")))
                            If AttLay <> "" Then
                                SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, AttLay)
                                AttRef.Layer = AttLay
                            End If
                        End If
                        PntBlk.AttributeCollection.AppendAttribute(AttRef)
                        AcTrn.AddNewlyCreatedDBObject(AttRef, True)
                    Next
                    SvyPnt.ObjectId = NewOid
                    SvyPnt.Layer = PntBlk.Layer
                    Update(SvyPnt)
                    ExiDic.Add(SvyPnt.Point, SvyPnt)
                    OidLst.Add(NewOid)
                    NamLst.Add(SvyPnt.Point)
                Catch ex As Exception
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Point " & SvyPnt.Point & ": " & ex.Message, True)
                End Try
            Next
            If GrpNam IsNot Nothing AndAlso GrpNam.Trim <> "" AndAlso NamLst.Count > 0 Then
                GroupAdd(GrpNam.Trim)
                GroupPointsAdd(GrpNam.Trim, NamLst)
            End If
            AcTrn.Commit()
        End Using
        Return OidLst
    End Function

    ''' <summary>
    ''' The survey point of that number, or Nothing.
    ''' </summary>
    Public Shared Function GetPoint(PntNam As String) As SurveyPoint
        Return GetAll().Find(Function(p) p.Point.Equals(PntNam.Trim, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Point number -> index in the list (the first of repeated numbers).
    ''' </summary>
    Public Shared Function NameIndex(PntLst As List(Of SurveyPoint)) As SortedDictionary(Of String, Integer)
        Dim NamDic As New SortedDictionary(Of String, Integer)
        For Idx As Integer = 0 To PntLst.Count - 1
            If Not NamDic.ContainsKey(PntLst(Idx).Point) Then NamDic.Add(PntLst(Idx).Point, Idx)
        Next
        Return NamDic
    End Function

    ''' <summary>
    ''' Moves each point's symbol to its location and rewrites its fields (Update).
    ''' </summary>
    Public Shared Sub Relocate(SvyPnt As SurveyPoint)
        Update(SvyPnt)
    End Sub

    Public Shared Sub Relocate(PntLst As List(Of SurveyPoint))
        Update(PntLst)
    End Sub

    ''' <summary>
    ''' Puts the point's symbol back to scale 1 and rotation 0 and its attributes back where the
    ''' symbol block places them.
    ''' </summary>
    Public Shared Sub ResetLabel(SvyPnt As SurveyPoint)
        If SvyPnt.ObjectId.IsNull OrElse SvyPnt.ObjectId.IsErased Then Exit Sub
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim PntBlk As BlockReference = SvyPnt.ObjectId.GetObject(OpenMode.ForWrite)
            PntBlk.Rotation = 0
            PntBlk.ScaleFactors = New Scale3d(1)
            Dim BlkRec As BlockTableRecord = PntBlk.BlockTableRecord.GetObject(OpenMode.ForRead)
            Dim DefDic As New Dictionary(Of String, AttributeDefinition)
            For Each EntOid As ObjectId In BlkRec
                Dim AttDef As AttributeDefinition = TryCast(EntOid.GetObject(OpenMode.ForRead), AttributeDefinition)
                If AttDef IsNot Nothing AndAlso Not DefDic.ContainsKey(AttDef.Tag) Then DefDic.Add(AttDef.Tag, AttDef)
            Next
            For Each AttOid As ObjectId In PntBlk.AttributeCollection
                Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForWrite)
                If DefDic.ContainsKey(AttRef.Tag) Then
                    Dim AttTxt As String = AttRef.TextString
                    AttRef.SetAttributeFromBlock(DefDic(AttRef.Tag), PntBlk.BlockTransform)
                    AttRef.TextString = AttTxt
                End If
            Next
            AcTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Erases a point symbol.
    ''' </summary>
    Public Shared Sub Delete(PntOid As ObjectId)
        If PntOid.IsNull OrElse PntOid.IsErased Then Exit Sub
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            PntOid.GetObject(OpenMode.ForWrite).Erase()
            AcTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' The rotation of the point's symbol (radians, counter-clockwise from east).
    ''' </summary>
    Public Shared Function GetRotation(SvyPnt As SurveyPoint) As Double
        If SvyPnt Is Nothing OrElse SvyPnt.ObjectId.IsNull OrElse SvyPnt.ObjectId.IsErased Then Return 0
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim PntBlk As BlockReference = SvyPnt.ObjectId.GetObject(OpenMode.ForRead)
            GetRotation = PntBlk.Rotation
            AcTrn.Commit()
        End Using
    End Function

    ''' <summary>
    ''' Turns the point's symbol, with its labels, to RotAng (radians, counter-clockwise from east).
    ''' </summary>
    Public Shared Sub SetRotation(SvyPnt As SurveyPoint, RotAng As Double)
        If SvyPnt Is Nothing OrElse SvyPnt.ObjectId.IsNull OrElse SvyPnt.ObjectId.IsErased Then Exit Sub
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim PntBlk As BlockReference = SvyPnt.ObjectId.GetObject(OpenMode.ForWrite)
            PntBlk.TransformBy(Matrix3d.Rotation(RotAng - PntBlk.Rotation, Vector3d.ZAxis, PntBlk.Position))
            AcTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Fills a grid with one row a point: number, northing, easting, elevation, description; each
    ''' row's Tag holds the point's ObjectId. Columns are made when the grid has none.
    ''' </summary>
    Public Shared Sub FillGrid(WrkGrd As Windows.Forms.DataGridView, PntLst As List(Of SurveyPoint))
        WrkGrd.Rows.Clear()
        If WrkGrd.ColumnCount = 0 Then
            For Each ColNam As String In {"Point", "Northing", "Easting", "Elevation", "Description"}
                WrkGrd.Columns(WrkGrd.Columns.Add(ColNam, ColNam)).ValueType = If(ColNam = "Point" OrElse ColNam = "Description", GetType(String), GetType(Double))
            Next
        End If
        For Each SvyPnt As SurveyPoint In PntLst
            Dim RowIdx As Integer = WrkGrd.Rows.Add(SvyPnt.Point, SvyPnt.Northing, SvyPnt.Easting, SvyPnt.Elevation, SvyPnt.RawDescription)
            WrkGrd.Rows(RowIdx).Tag = SvyPnt.ObjectId
        Next
    End Sub

    ''' <summary>
    ''' The point numbers a range string names, in order: "1-3,7,CP1" gives 1, 2, 3, 7, CP1 (a
    ''' range runs either way; separators are commas, semicolons, spaces or line ends).
    ''' </summary>
    Public Shared Function RangeList(RngStr As String) As List(Of String)
        Dim NamLst As New List(Of String)
        If RngStr Is Nothing Then Return NamLst
        For Each IncPrt As String In RngStr.Split({","c, " "c, ControlChars.Cr, ControlChars.Lf, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim RngPrt() As String = IncPrt.Trim.Split("-"c)
            Dim RngBeg, RngEnd As Integer
            If RngPrt.Length = 2 AndAlso Integer.TryParse(RngPrt(0), RngBeg) AndAlso Integer.TryParse(RngPrt(1), RngEnd) Then
                For RngVal As Integer = RngBeg To RngEnd Step If(RngEnd >= RngBeg, 1, -1)
                    If Not NamLst.Contains(RngVal.ToString) Then NamLst.Add(RngVal.ToString)
                Next
            ElseIf IncPrt.Trim <> "" AndAlso Not NamLst.Contains(IncPrt.Trim) Then
                NamLst.Add(IncPrt.Trim)
            End If
        Next
        Return NamLst
    End Function

#End Region

#Region " Point groups "

    ' Groups and the next number live in the drawing's named objects dictionary: GrpKey holds one
    ' Xrecord a group (description, then the range string of its point numbers), NexKey the number
    ' SetNext stored.
    Private Const GrpKey As String = "MAPWORKS_POINTGROUPS"
    Private Const NexKey As String = "MAPWORKS_POINTNEXT"
    Public Const TempGroup As String = "TempPointGroup"

    Private Shared Function ReadData(DatKey As String) As ResultBuffer
        ReadData = Nothing
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim NodDic As DBDictionary = SupExtDatabase.ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
            If NodDic.Contains(DatKey) Then
                Dim DatRec As Xrecord = TryCast(NodDic.GetAt(DatKey).GetObject(OpenMode.ForRead), Xrecord)
                If DatRec IsNot Nothing Then ReadData = DatRec.Data
            End If
            AcTrn.Commit()
        End Using
    End Function

    Private Shared Sub WriteData(DatKey As String, DatBuf As ResultBuffer)
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim NodDic As DBDictionary = SupExtDatabase.ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForWrite)
            If NodDic.Contains(DatKey) Then
                Dim DatRec As Xrecord = NodDic.GetAt(DatKey).GetObject(OpenMode.ForWrite)
                DatRec.Data = DatBuf
            Else
                Dim DatRec As New Xrecord With {.Data = DatBuf}
                NodDic.SetAt(DatKey, DatRec)
                AcTrn.AddNewlyCreatedDBObject(DatRec, True)
            End If
            AcTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' The group dictionary, made when missing and ForWrite is asked. Needs an open transaction.
    ''' </summary>
    Private Shared Function GroupDictionary(ForWrite As Boolean) As DBDictionary
        Dim NodDic As DBDictionary = SupExtDatabase.ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
        If NodDic.Contains(GrpKey) Then Return NodDic.GetAt(GrpKey).GetObject(If(ForWrite, OpenMode.ForWrite, OpenMode.ForRead))
        If Not ForWrite Then Return Nothing
        NodDic.UpgradeOpen()
        Dim GrpDic As New DBDictionary
        NodDic.SetAt(GrpKey, GrpDic)
        SupExtDatabase.ActDbs.TransactionManager.TopTransaction.AddNewlyCreatedDBObject(GrpDic, True)
        Return GrpDic
    End Function

    ''' <summary>
    ''' A group's description and range string; Nothing when there is no such group.
    ''' </summary>
    Private Shared Function GroupRecord(GrpNam As String) As String()
        Dim GrpDat As String() = Nothing
        If GrpNam Is Nothing OrElse GrpNam.Trim = "" Then Return Nothing
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim GrpDic As DBDictionary = GroupDictionary(False)
            If GrpDic IsNot Nothing AndAlso GrpDic.Contains(GrpNam) Then
                Dim GrpRec As Xrecord = GrpDic.GetAt(GrpNam).GetObject(OpenMode.ForRead)
                GrpDat = {"", ""}
                If GrpRec.Data IsNot Nothing Then
                    Dim RecVal() As TypedValue = GrpRec.Data.AsArray
                    If RecVal.Length > 0 Then GrpDat(0) = CStr(RecVal(0).Value)
                    If RecVal.Length > 1 Then GrpDat(1) = CStr(RecVal(1).Value)
                End If
            End If
            AcTrn.Commit()
        End Using
        Return GrpDat
    End Function

    Private Shared Sub GroupWrite(GrpNam As String, GrpDes As String, GrpRng As String)
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim GrpDic As DBDictionary = GroupDictionary(True)
            Dim RecBuf As New ResultBuffer(New TypedValue(DxfCode.Text, If(GrpDes, "")), New TypedValue(DxfCode.Text, If(GrpRng, "")))
            If GrpDic.Contains(GrpNam) Then
                Dim GrpRec As Xrecord = GrpDic.GetAt(GrpNam).GetObject(OpenMode.ForWrite)
                GrpRec.Data = RecBuf
            Else
                Dim GrpRec As New Xrecord With {.Data = RecBuf}
                GrpDic.SetAt(GrpNam, GrpRec)
                AcTrn.AddNewlyCreatedDBObject(GrpRec, True)
            End If
            AcTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' The names of the drawing's point groups, sorted.
    ''' </summary>
    Public Shared Function GroupNames() As List(Of String)
        Dim NamLst As New List(Of String)
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim GrpDic As DBDictionary = GroupDictionary(False)
            If GrpDic IsNot Nothing Then
                For Each GrpEnt As DBDictionaryEntry In GrpDic
                    NamLst.Add(GrpEnt.Key)
                Next
            End If
            AcTrn.Commit()
        End Using
        NamLst.Sort(StringComparer.OrdinalIgnoreCase)
        Return NamLst
    End Function

    ''' <summary>
    ''' Makes an empty group; False when the name is empty or taken.
    ''' </summary>
    Public Shared Function GroupAdd(GrpNam As String) As Boolean
        If GrpNam Is Nothing OrElse GrpNam.Trim = "" OrElse GroupRecord(GrpNam) IsNot Nothing Then Return False
        GroupWrite(GrpNam, "", "")
        Return True
    End Function

    Public Shared Function GroupDelete(GrpNam As String) As Boolean
        If GroupRecord(GrpNam) Is Nothing Then Return False
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim GrpDic As DBDictionary = GroupDictionary(True)
            Dim GrpOid As ObjectId = GrpDic.GetAt(GrpNam)
            GrpDic.Remove(GrpNam)
            GrpOid.GetObject(OpenMode.ForWrite).Erase()
            AcTrn.Commit()
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Copies a group under a new name; False when the source is missing or the name taken.
    ''' </summary>
    Public Shared Function GroupCopy(OldNam As String, NewNam As String) As Boolean
        Dim GrpDat As String() = GroupRecord(OldNam)
        If GrpDat Is Nothing OrElse NewNam Is Nothing OrElse NewNam.Trim = "" OrElse GroupRecord(NewNam) IsNot Nothing Then Return False
        GroupWrite(NewNam, GrpDat(0), GrpDat(1))
        Return True
    End Function

    Public Shared Function GroupRename(OldNam As String, NewNam As String) As Boolean
        If Not GroupCopy(OldNam, NewNam) Then Return False
        Return GroupDelete(OldNam)
    End Function

    Public Shared Function GroupDescGet(GrpNam As String) As String
        Dim GrpDat As String() = GroupRecord(GrpNam)
        Return If(GrpDat Is Nothing, "", GrpDat(0))
    End Function

    Public Shared Sub GroupDescSet(GrpNam As String, GrpDes As String)
        Dim GrpDat As String() = GroupRecord(GrpNam)
        If GrpDat IsNot Nothing Then GroupWrite(GrpNam, GrpDes, GrpDat(1))
    End Sub

    ''' <summary>
    ''' The group's point numbers as a range string ("" for a missing group).
    ''' </summary>
    Public Shared Function GroupRange(GrpNam As String) As String
        Dim GrpDat As String() = GroupRecord(GrpNam)
        Return If(GrpDat Is Nothing, "", GrpDat(1))
    End Function

    ''' <summary>
    ''' Sets the group's point numbers (the group is made when missing).
    ''' </summary>
    Public Shared Sub GroupPointsSet(GrpNam As String, NamLst As List(Of String))
        If GrpNam Is Nothing OrElse GrpNam.Trim = "" Then Exit Sub
        GroupWrite(GrpNam, GroupDescGet(GrpNam), RangeString(NamLst))
    End Sub

    Public Shared Sub GroupPointsAdd(GrpNam As String, NamLst As List(Of String))
        Dim CurLst As List(Of String) = RangeList(GroupRange(GrpNam))
        For Each PntNam As String In NamLst
            If Not CurLst.Contains(PntNam) Then CurLst.Add(PntNam)
        Next
        GroupPointsSet(GrpNam, CurLst)
    End Sub

    Public Shared Sub GroupPointsDelete(GrpNam As String, NamLst As List(Of String))
        If GroupRecord(GrpNam) Is Nothing Then Exit Sub
        Dim CurLst As List(Of String) = RangeList(GroupRange(GrpNam))
        CurLst.RemoveAll(Function(n) NamLst.Contains(n))
        GroupPointsSet(GrpNam, CurLst)
    End Sub

    ''' <summary>
    ''' The symbols of the group's points that are in the drawing.
    ''' </summary>
    Public Shared Function GroupObjectIds(GrpNam As String) As List(Of ObjectId)
        Return GetGroup(GrpNam).Select(Function(p) p.ObjectId).ToList
    End Function

    ''' <summary>
    ''' Asks the user to select points and makes the group TempGroup of them (replacing it); False
    ''' when none were selected.
    ''' </summary>
    Public Shared Function GroupMakeTemp() As Boolean
        Dim PntLst As List(Of SurveyPoint) = SelectPoints("DS> Select Points for " & TempGroup & ": ")
        If PntLst.Count = 0 Then Return False
        GroupDelete(TempGroup)
        GroupAdd(TempGroup)
        GroupPointsSet(TempGroup, PntLst.Select(Function(p) p.Point).ToList)
        Return True
    End Function

#End Region

End Class
