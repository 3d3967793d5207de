' Builds section-view blocks and labels the polylines inside them. DrawSetParms sets the layers
' and text height. DrawInit creates or empties the named block and writes a key and the vertical
' scale into its Comments. DrawGrid sets the block origin and draws the stretched grid, and
' DrawView adds stretched polylines tagged with their source's handle; DrawGrid, DrawView and
' DrawLabel use the caller's top transaction. AddLabels and LabelView later parse that Comments
' string to recover the scale and fill the module fields, then hand vertices or segments to
' GenVertexLabel and GenSlopeLabel, which add template-driven MText in their own transactions.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports System.Runtime.InteropServices
Imports AcadApplication = Autodesk.AutoCAD.ApplicationServices.Core.Application

Module ComDrawing
    ''' <summary>
    ''' Registry key under "MapWorks" that holds the slope and vertex templates and the last keyword
    ''' picked in AddLabels.
    ''' </summary>
    Const ObjKey As String = "ProLabSlp"
    ''' <summary>
    ''' Origin of the block being labelled; vertex elevations are un-stretched about its Y.
    ''' </summary>
    Dim BasPnt As Point3d = New Point3d
    ''' <summary>
    ''' Polyline picked in AddLabels; GenSlopeLabel matches segment ends against its vertices when
    ''' SrcAct is set.
    ''' </summary>
    Dim ProPln As Polyline = Nothing
    ''' <summary>
    ''' Points of the Polyline3d linked through DSMW_HANDREF xdata; GenSlopeLabel indexes them with
    ''' ProPln's vertex indices, so they rely on matching vertex order.
    ''' </summary>
    Dim SrcPts As List(Of Point3d)
    ''' <summary>
    ''' True only after AddLabels finds the linked source; it switches GenSlopeLabel from drawn
    ''' geometry to source Z values.
    ''' </summary>
    Dim SrcAct As Boolean = False
    ''' <summary>
    ''' Block record that receives new labels; RefOid is the reference whose display is updated
    ''' afterwards.
    ''' </summary>
    Dim BlkOid As ObjectId = ObjectId.Null
    Dim RefOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' Inverse of the picked reference's BlockTransform; it maps world picks into block coordinates
    ''' so they can be matched against ProPln's vertices.
    ''' </summary>
    Dim UseMat As Matrix3d = New Matrix3d
    ''' <summary>
    ''' Taken from the database's Textsize once, when the module's fields are first initialised, and
    ''' used as the height of every label.
    ''' </summary>
    Dim UseSiz As Double = ActDbs.Textsize
    ''' <summary>
    ''' Vertical exaggeration read back from the block's Comments; drawn heights are divided by it
    ''' to get real rises and elevations.
    ''' </summary>
    Dim ExaFac As Double = 1.0
    Dim SlpTpl As String = ""
    Dim VtxTpl As String = ""
    ''' <summary>
    ''' Set by DrawInit and read by DrawGrid and DrawView, which stretch Y about the block origin by
    ''' this factor.
    ''' </summary>
    Dim VerScl As Double = 1.0
    ''' <summary>
    ''' Layer names and grid text height stay at these values until DrawSetParms changes them.
    ''' </summary>
    Dim _GrdLay As String = "0"
    Dim _TxtLay As String = "0"
    Dim _TxtHgt As Double = 1.0

    ''' <summary>
    ''' Interactive labelling: the picked polyline must sit directly in one block reference whose
    ''' definition has a comma in its Comments; it then loops over keywords until eXit or Cancel.
    ''' </summary>
    Public Sub AddLabels()

        SetCommandHelp(ActEdt, "")

        ' Templates are reloaded from the registry on each run, so edits made with the Templates
        ' keyword last only for this command.
        SlpTpl = RegGetValue("MapWorks", ObjKey, "SlpTpl", "[PerGrd,1]%")
        VtxTpl = RegGetValue("MapWorks", ObjKey, "VtxTpl", "[PntElv,2]")

        Dim PneOpt As PromptNestedEntityOptions = New PromptNestedEntityOptions(vbCrLf + "DS> Select Nested Polyline to Label:")
        Dim PneRes As PromptNestedEntityResult = ActEdt.GetNestedEntity(PneOpt)
        If (PneRes.Status = PromptStatus.OK) Then
            ProPln = Nothing
            SrcAct = False
            Using ActTrn As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
                Dim ActEnt As Entity = PneRes.ObjectId.GetObject(OpenMode.ForRead)
                If (TypeOf ActEnt Is Polyline) Then
                    Dim ConIds As New ObjectIdCollection(PneRes.GetContainers)
                    ' A count other than one container leaves ProPln Nothing, so the option loop
                    ' below is skipped.
                    If (ConIds.Count = 1) Then
                        Dim ConBlkRef As BlockReference = ConIds(0).GetObject(OpenMode.ForRead)
                        Dim ConBlkRec As BlockTableRecord = ConBlkRef.BlockTableRecord.GetObject(OpenMode.ForRead, False)
                        Dim ConBlkCom As String = ConBlkRec.Comments
                        UseMat = ConBlkRef.BlockTransform.Inverse
                        If (ConBlkCom.Contains(",")) Then
                            ' Comments hold a date key and the scale separated by a comma, as
                            ' written by DrawInit.
                            Dim ConBlkAry As New List(Of String)(ConBlkCom.Split(","))
                            BasPnt = ConBlkRec.Origin
                            ExaFac = ConBlkAry(1).ToDouble
                            BlkOid = ConBlkRec.ObjectId
                            RefOid = ConBlkRef.ObjectId
                            EchoString(ActEdt, $"DS> Block Name:[{ConBlkRec.Name}]  Date:[{ConBlkAry(0).Substring(0, 8)}]  VScale:[{ExaFac.ToString("0.00")}]", True)
                            If (BlkOid.IsValid AndAlso RefOid.IsValid) Then
                                ProPln = ActEnt
                                Dim AceStr() As Short = Nothing
                                Dim HanVal() As Object = Nothing
                                If (XdataGet(ProPln, "DSMW_HANDREF", AceStr, HanVal)) Then
                                    Dim HanOid As ObjectId = ObjectId.Null
                                    ' On AutoCAD the stored handle is turned into a number with
                                    ' ObjHnd2Dec before building a Handle; other products pass the
                                    ' stored value to GetObjectId as it is.
                                    If (ProductType(ActEdt) = SupExtEditor.ProductEnum.AutoCAD) Then
                                        Dim CodNum As Long = ObjHnd2Dec(HanVal(1))
                                        HanOid = ActDbs.GetObjectId(False, New Handle(CodNum), 0)
                                    Else
                                        HanOid = ActDbs.GetObjectId(False, HanVal(1), 0)
                                    End If
                                    SrcPts = GetPoints(CType(HanOid.GetObject(OpenMode.ForRead), Polyline3d).ObjectId)
                                    SrcAct = True
                                End If
                            End If
                        Else
                            EchoString(ActEdt, "DS> Does Not Appear To Be A MapWorks Section !!!", True)
                        End If
                    End If
                End If
                ' Committed even when nothing was found, since this transaction only reads.
                ActTrn.Commit()
            End Using
            If (ProPln IsNot Nothing) Then
                Dim ContFlg As Boolean = False
                Do Until (ContFlg = True)
                    Dim PrmOpt As PromptKeywordOptions
                    PrmOpt = New PromptKeywordOptions(vbLf + "DS> Option")
                    PrmOpt.Keywords.Add("Slopes")
                    PrmOpt.Keywords.Add("Templates")
                    PrmOpt.Keywords.Add("Vertices")
                    PrmOpt.Keywords.Add("eXit")
                    PrmOpt.AllowNone = True
                    ' The keyword saved on the previous pass becomes the default, so Enter repeats
                    ' the last option.
                    PrmOpt.Keywords.Default = RegGetValue("MapWorks", ObjKey, "LabOpt", "Slopes")
                    Dim PrmRes As PromptResult = ActEdt.GetKeywords(PrmOpt)
                    If (PrmRes.Status = PromptStatus.OK Or PrmRes.Status = PromptStatus.Keyword) Then
                        RegPutValue("MapWorks", ObjKey, "LabOpt", PrmRes.StringResult)
                        Select Case PrmRes.StringResult
                            Case "Slopes"
                                ' Previous OSMODE is kept and restored after the picks, whether or
                                ' not they succeed; value 1 limits snapping to endpoints.
                                Dim OsmMod As Int16 = AcadApplication.GetSystemVariable("OSMODE")
                                EchoString(ActEdt, "DS> Osnap Temporarily Set to EndPoint ...", True)
                                AcadApplication.SetSystemVariable("OSMODE", 1)
                                Dim PpoBeg As PromptPointOptions = New PromptPointOptions(vbCrLf + "DS> Beginning Point:")
                                Dim PprBeg As PromptPointResult = ActEdt.GetPoint(PpoBeg)
                                If (PprBeg.Status = PromptStatus.OK) Then
                                    Dim PpoEnd As PromptPointOptions = New PromptPointOptions(vbCrLf + "DS> Ending Point:")
                                    PpoEnd.UseBasePoint = True
                                    PpoEnd.BasePoint = PprBeg.Value
                                    Dim PprEnd As PromptPointResult = ActEdt.GetPoint(PpoEnd)
                                    If (PprEnd.Status = PromptStatus.OK) Then
                                        ' Picks are world points; transforming them by UseMat puts
                                        ' them in the block space that ProPln's vertices use.
                                        Dim SrcBeg As Point3d = PprBeg.Value.TransformBy(UseMat)
                                        Dim SrcEnd As Point3d = PprEnd.Value.TransformBy(UseMat)
                                        ' Double.MaxValue is passed as the tolerance argument of
                                        ' IndexOf for each pick.
                                        Dim BegIdx As Int32 = ProPln.IndexOf(SrcBeg, Double.MaxValue)
                                        Dim EndIdx As Int32 = ProPln.IndexOf(SrcEnd, Double.MaxValue)
                                        ' Swapping lets the user pick the ends in either order.
                                        If (BegIdx > EndIdx) Then
                                            Dim SwpIdx As Int32 = EndIdx
                                            EndIdx = BegIdx
                                            BegIdx = SwpIdx
                                        End If
                                        ' One label per segment between the two vertices; picking
                                        ' the same vertex twice gives none.
                                        For SegIdx As Int32 = BegIdx To EndIdx - 1
                                            GenSlopeLabel(ProPln.GetPoint3dAt(SegIdx), ProPln.GetPoint3dAt(SegIdx + 1))
                                        Next SegIdx
                                    End If
                                End If
                                AcadApplication.SetSystemVariable("OSMODE", OsmMod)
                            Case "Templates"
                                Dim CurStr As String = ""
                                CurStr = InputBox("Enter Slope Template String", "Slope Template", SlpTpl)
                                ' A value that fails GenStrings.IsValid leaves the current
                                ' template unchanged.
                                If (GenStrings.IsValid(CurStr)) Then
                                    SlpTpl = CurStr
                                End If
                                CurStr = InputBox("Enter Vertex Template String", "Vertex Template", VtxTpl)
                                If (GenStrings.IsValid(CurStr)) Then
                                    VtxTpl = CurStr
                                End If
                            Case "Vertices"
                                ' Same pick-and-restore handling of OSMODE as the Slopes branch.
                                Dim OsmMod As Int16 = AcadApplication.GetSystemVariable("OSMODE")
                                EchoString(ActEdt, "DS> Osnap Temporarily Set to EndPoint ...", True)
                                AcadApplication.SetSystemVariable("OSMODE", 1)
                                Dim PpoBeg As PromptPointOptions = New PromptPointOptions(vbCrLf + "DS> Beginning Point:")
                                Dim PprBeg As PromptPointResult = ActEdt.GetPoint(PpoBeg)
                                If (PprBeg.Status = PromptStatus.OK) Then
                                    Dim PpoEnd As PromptPointOptions = New PromptPointOptions(vbCrLf + "DS> Ending Point:")
                                    PpoEnd.UseBasePoint = True
                                    PpoEnd.BasePoint = PprBeg.Value
                                    Dim PprEnd As PromptPointResult = ActEdt.GetPoint(PpoEnd)
                                    If (PprEnd.Status = PromptStatus.OK) Then
                                        Dim SrcBeg As Point3d = PprBeg.Value.TransformBy(UseMat)
                                        Dim SrcEnd As Point3d = PprEnd.Value.TransformBy(UseMat)
                                        Dim BegIdx As Int32 = ProPln.IndexOf(SrcBeg, Double.MaxValue)
                                        Dim EndIdx As Int32 = ProPln.IndexOf(SrcEnd, Double.MaxValue)
                                        If (BegIdx > EndIdx) Then
                                            Dim SwpIdx As Int32 = EndIdx
                                            EndIdx = BegIdx
                                            BegIdx = SwpIdx
                                        End If
                                        ' The loop includes EndIdx, so both picked vertices get a
                                        ' label.
                                        For VtxIdx As Int32 = BegIdx To EndIdx
                                            GenVertexLabel(ProPln.GetPoint3dAt(VtxIdx))
                                        Next VtxIdx
                                    End If
                                End If
                                AcadApplication.SetSystemVariable("OSMODE", OsmMod)
                            Case "eXit"
                                ContFlg = True
                        End Select
                    ElseIf (PrmRes.Status = PromptStatus.Cancel) Then
                        ContFlg = True
                    End If
                Loop
            End If
        End If

    End Sub

    ''' <summary>
    ''' Labels the section polylines of a section view as SecLabOpt's option asks, with the templates
    ''' of ProLabSlp: All their vertices, the miNimum or maXimum vertex of each, or the Slopes of its
    ''' segments. A block that is not a MapWorks section is passed over. Needs an open transaction.
    ''' </summary>
    Public Sub LabelView(VueOid As ObjectId, LabOpt As String)
        ' Needs the caller's transaction: GetObject here runs outside any transaction this method
        ' starts.
        Dim VueRef As BlockReference = VueOid.GetObject(OpenMode.ForRead)
        Dim VueRec As BlockTableRecord = VueRef.BlockTableRecord.GetObject(OpenMode.ForRead)
        If Not VueRec.Comments.Contains(",") Then Exit Sub
        SlpTpl = RegGetValue("MapWorks", ObjKey, "SlpTpl", "[PerGrd,1]%")
        VtxTpl = RegGetValue("MapWorks", ObjKey, "VtxTpl", "[PntElv,2]")
        BasPnt = VueRec.Origin
        ' SplitLast takes the last comma-separated item, so the scale is found even if the key
        ' part contained commas.
        ExaFac = GenStrings.ToDouble(GenStrings.SplitLast(VueRec.Comments, ","))
        BlkOid = VueRec.ObjectId
        RefOid = VueOid
        ' Slopes here come only from the drawn points, since no source link is looked up for a
        ' view.
        SrcAct = False
        For Each VtxLst As List(Of Point2d) In ComSections.ViewGetPoints(VueOid)
            ' ViewGetPoints gives 2D block points; Z 0 matches what the label methods expect.
            Dim PntLst As List(Of Point3d) = VtxLst.Select(Function(VtxPnt) New Point3d(VtxPnt.X, VtxPnt.Y, 0.0)).ToList
            Select Case LabOpt
                Case "All"
                    For Each VtxPnt As Point3d In PntLst : GenVertexLabel(VtxPnt) : Next
                Case "miNimum"
                    ' OrderBy on Y puts the lowest vertex first; maXimum takes the last of the
                    ' same ordering.
                    GenVertexLabel(PntLst.OrderBy(Function(VtxPnt) VtxPnt.Y).First)
                Case "maXimum"
                    GenVertexLabel(PntLst.OrderBy(Function(VtxPnt) VtxPnt.Y).Last)
                Case "Slopes"
                    ' Count-2 as the upper bound gives one label per segment; a single-point list
                    ' gives none.
                    For SegIdx As Int32 = 0 To PntLst.Count - 2 : GenSlopeLabel(PntLst(SegIdx), PntLst(SegIdx + 1)) : Next
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Adds one elevation label at a vertex, using the module fields set by AddLabels or LabelView.
    ''' </summary>
    Private Sub GenVertexLabel(VtxPnt As Point3d)

        Dim PntSta As Double = VtxPnt.X
        ' Undoes the vertical stretch about the block origin: with BasPnt.Y 100, Y 120 and ExaFac
        ' 2, the elevation is 100 + 20 / 2 = 110.
        Dim PntElv As Double = BasPnt.Y + (VtxPnt.Y - BasPnt.Y) / ExaFac
        Dim BegPnt As Point3d = VtxPnt
        ' Moves the insertion point with PntPolar by half the label height at angle 180 before
        ' placing the TopCenter-attached text.
        BegPnt = ExtMath.PntPolar(BegPnt, 180, UseSiz * 0.5, Double.MinValue)
        ' Each label gets its own transaction and commit, which nests inside any transaction the
        ' caller holds.
        Using ActTrn As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim ConBlkRec As BlockTableRecord = BlkOid.GetObject(OpenMode.ForWrite)
            Dim ConBlkRef As BlockReference = RefOid.GetObject(OpenMode.ForWrite)
            Dim TxtMtx As New MText
            TxtMtx.SetDatabaseDefaults()
            TxtMtx.Location = BegPnt
            TxtMtx.TextHeight = UseSiz
            TxtMtx.Attachment = AttachmentPoint.TopCenter
            TxtMtx.Contents = VtxTpl
            ' Replaces tokens like [PntElv,2] with the value in fixed-point form to that many
            ' decimals (110.456 becomes "110.46"); only 0 to 8 decimals are recognised and other
            ' tokens stay as typed.
            For LndIdx As Int32 = 0 To 8
                TxtMtx.Contents = TxtMtx.Contents.Replace("[PntSta," + LndIdx.ToString + "]", PntSta.ToString("f" + LndIdx.ToString))
                TxtMtx.Contents = TxtMtx.Contents.Replace("[PntElv," + LndIdx.ToString + "]", PntElv.ToString("f" + LndIdx.ToString))
            Next LndIdx
            ConBlkRec.AppendEntity(TxtMtx)
            ActTrn.AddNewlyCreatedDBObject(TxtMtx, True)
            ' The reference is passed to SupExtEntity.Update after the block record has gained the
            ' new text.
            SupExtEntity.Update(ConBlkRef)
            ActTrn.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Adds one slope label for the segment BegPnt to EndPnt, filling the six slope tokens of
    ''' SlpTpl.
    ''' </summary>
    Private Sub GenSlopeLabel(BegPnt As Point3d, EndPnt As Point3d)

        Dim RelRis As Double
        Dim RelRun As Double
        Dim SloDis As Double
        If (SrcAct) Then
            Dim BegIdx As Int32
            Dim EndIdx As Int32
            For PntIdx As Int32 = 0 To ProPln.NumberOfVertices - 1
                ' An exact match within 1e-8 is needed because the points come from ProPln's own
                ' vertices.
                If (ExtMath.PntEqual(ProPln.GetPoint3dAt(PntIdx), BegPnt, False, 0.00000001)) Then
                    BegIdx = PntIdx
                End If
                If (ExtMath.PntEqual(ProPln.GetPoint3dAt(PntIdx), EndPnt, False, 0.00000001)) Then
                    EndIdx = PntIdx
                End If
            Next PntIdx
            ' Both indices default to 0, so a sum of 0 means neither end was matched and run and
            ' rise stay 0.
            If (BegIdx + EndIdx > 0) Then
                RelRun = 0.0
                ' Run is the summed ExtMath.Distance along the source points between the two
                ' indices; rise is the Z change of the source.
                For PntIdx As Int32 = BegIdx To EndIdx - 1
                    RelRun += ExtMath.Distance(SrcPts(PntIdx + 0), SrcPts(PntIdx + 1), False)
                Next PntIdx
                RelRis = SrcPts(EndIdx).Z - SrcPts(BegIdx).Z
            End If
        Else
            ' Without a source, run is the horizontal change in the section and rise is the drawn
            ' height change divided by the exaggeration.
            RelRun = EndPnt.X - BegPnt.X
            RelRis = EndPnt.Y - BegPnt.Y
            If (ExaFac <> 1) Then
                RelRis = RelRis / ExaFac
            End If
        End If
        ' Slope distance is the hypotenuse of run and rise; run 10 and rise 2 give about 10.198.
        SloDis = Math.Sqrt((RelRun ^ 2.0) + (RelRis ^ 2.0))
        Dim BasPnt As Point3d = SupExtPoint3d.HalfWayTo(BegPnt, EndPnt)
        ' Label base is the segment midpoint moved perpendicular to the segment by a third of the
        ' text height.
        BasPnt = ExtMath.PntPolar(BasPnt, ExtMath.Azimuth(EndPnt, BegPnt) + 90.0, UseSiz / 3.0, Double.MinValue)

        ' A run of zero or less yields 0 for degrees and percent grade, and a rise of 0 yields a
        ' ratio of 0. With run 10 and rise 2: about 11.31 degrees, 20 percent ("[PerGrd,1]%" gives
        ' "20.0%"), and ratio 5.
        Dim DegSlp As Double = Math.Abs(IIf(RelRun > 0.0, Rad2Deg(Math.Atan(RelRis / RelRun)), 0))
        Dim PerGrd As Double = Math.Abs(IIf(RelRun > 0.0, (RelRis / RelRun) * 100.0, 0))
        Dim SloRat As Double = Math.Abs(IIf(RelRis <> 0.0, Math.Abs(RelRun) / Math.Abs(RelRis), 0))
        Using ActTrn As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim ConBlkRec As BlockTableRecord = BlkOid.GetObject(OpenMode.ForWrite)
            Dim ConBlkRef As BlockReference = RefOid.GetObject(OpenMode.ForWrite)
            Dim TxtMtx As New MText
            TxtMtx.SetDatabaseDefaults()
            TxtMtx.Location = BasPnt
            TxtMtx.TextHeight = UseSiz
            TxtMtx.Attachment = AttachmentPoint.BottomCenter
            ' Rotation follows the segment so the BottomCenter-attached text sits along it.
            TxtMtx.Rotation = ExtMath.AngleMath(BegPnt, EndPnt)
            TxtMtx.Contents = SlpTpl
            ' HorDis and VerDis keep their sign, unlike the three slope values, which are made
            ' absolute.
            For LndIdx As Int32 = 0 To 8
                TxtMtx.Contents = TxtMtx.Contents.Replace("[DegSlp," + LndIdx.ToString + "]", DegSlp.ToString("f" + LndIdx.ToString))
                TxtMtx.Contents = TxtMtx.Contents.Replace("[PerGrd," + LndIdx.ToString + "]", PerGrd.ToString("f" + LndIdx.ToString))
                TxtMtx.Contents = TxtMtx.Contents.Replace("[SlpRat," + LndIdx.ToString + "]", SloRat.ToString("f" + LndIdx.ToString))
                TxtMtx.Contents = TxtMtx.Contents.Replace("[SlpDis," + LndIdx.ToString + "]", SloDis.ToString("f" + LndIdx.ToString))
                TxtMtx.Contents = TxtMtx.Contents.Replace("[HorDis," + LndIdx.ToString + "]", RelRun.ToString("f" + LndIdx.ToString))
                TxtMtx.Contents = TxtMtx.Contents.Replace("[VerDis," + LndIdx.ToString + "]", RelRis.ToString("f" + LndIdx.ToString))
            Next LndIdx
            ConBlkRec.AppendEntity(TxtMtx)
            ActTrn.AddNewlyCreatedDBObject(TxtMtx, True)
            SupExtEntity.Update(ConBlkRef)
            ActTrn.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Needs an open top transaction and an existing block; a missing block name draws nothing.
    ''' GrdInt X and Y are the spacings of the vertical and horizontal lines and are expected to be
    ''' positive.
    ''' </summary>
    Public Sub DrawGrid(BlkNam As String, GrdMin As Point3d, GrdMax As Point3d, GrdInt As Point3d)

        Dim ActBdb As Database = ActDbs()
        LayerAdd(ActBdb, _GrdLay, -1)
        ActBdb = ActDbs()
        LayerAdd(ActBdb, _TxtLay, -1)

        Dim BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
        If (BlkTbl.Has(BlkNam)) Then
            Dim BasPnt As Point3d = New Point3d(GrdMin.X, GrdMin.Y, 0.0)
            Dim ActTrn As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.TopTransaction
            Dim ActBlk As BlockTableRecord = BlkTbl(BlkNam).GetObject(OpenMode.ForWrite)
            ' The block origin becomes the grid's lower-left corner, the base that DrawView
            ' stretches Y about.
            ActBlk.Origin = New Point3d(GrdMin.X, GrdMin.Y, 0.0)
            ' At GrdMin.Y the stretch term is zero, so vertical lines start half a text height
            ' below the grid bottom. HorEnd with GrdMin.Y 100, GrdMax.Y 150 and VerScl 2 is 200.
            Dim HorBeg As Double = BasPnt.Y + (GrdMin.Y - BasPnt.Y) * VerScl - (_TxtHgt / 2.0)
            Dim HorEnd As Double = BasPnt.Y + (GrdMax.Y - BasPnt.Y) * VerScl
            Dim VerMin As Double = GrdMin.X
            Dim HorMin As Double
            Dim HorMax As Double
            Dim VerMax As Double = GrdMax.X
            Dim VerInc As Double = GrdInt.X
            For VerPos As Double = VerMin To VerMax Step VerInc

                Dim BegPnt As New Point3d(VerPos, HorBeg, 0.0)
                Dim EndPnt As New Point3d(VerPos, HorEnd, 0.0)
                Dim NewLin As Line = New Line(BegPnt, EndPnt)
                NewLin.SetDatabaseDefaults()
                NewLin.Layer = _GrdLay
                ' Colour 0 is ByBlock on layer "0" and 256 is ByLayer on any other layer.
                NewLin.ColorIndex = IIf(_GrdLay = "0", 0, 256)
                ActBlk.AppendEntity(NewLin)
                ActTrn.AddNewlyCreatedDBObject(NewLin, True)

                Dim NewMtx As New MText
                NewMtx.SetDatabaseDefaults()
                NewMtx.Attachment = AttachmentPoint.TopCenter
                NewMtx.TextHeight = _TxtHgt
                ' Station text hangs just below the grid bottom, rounded to a whole number.
                NewMtx.Location = New Point3d(VerPos, GrdMin.Y - (_TxtHgt * 0.95), 0.0)
                NewMtx.Contents = VerPos.ToString("0")
                NewMtx.Layer = _TxtLay
                NewMtx.ColorIndex = IIf(_TxtLay = "0", 0, 256)
                ActBlk.AppendEntity(NewMtx)
                ActTrn.AddNewlyCreatedDBObject(NewMtx, True)

            Next VerPos

            HorMin = GrdMin.X - (_TxtHgt * 0.5)
            HorMax = GrdMax.X
            ' Lines are placed at the stretched height, but their labels show the unstretched
            ' elevation HorPos.
            For HorPos As Double = GrdMin.Y To GrdMax.Y Step GrdInt.Y

                Dim VerPos As Double = HorPos
                If (VerScl <> 1.0) Then
                    VerPos = BasPnt.Y + (HorPos - BasPnt.Y) * VerScl
                End If
                Dim BegPnt As New Point3d(HorMin, VerPos, 0.0)
                Dim EndPnt As New Point3d(HorMax, VerPos, 0.0)
                Dim NewLin As Line = New Line(BegPnt, EndPnt)
                NewLin.SetDatabaseDefaults()
                NewLin.Layer = _GrdLay
                NewLin.ColorIndex = IIf(_GrdLay = "0", 0, 256)
                ActBlk.AppendEntity(NewLin)
                ActTrn.AddNewlyCreatedDBObject(NewLin, True)

                Dim NewMtx As New MText
                NewMtx.SetDatabaseDefaults()
                NewMtx.Attachment = AttachmentPoint.MiddleRight
                NewMtx.TextHeight = _TxtHgt
                ' MiddleRight attachment puts the elevation text left of where the horizontal line
                ' starts.
                NewMtx.Location = New Point3d(BegPnt.X - (_TxtHgt * 0.5), BegPnt.Y, 0.0)
                NewMtx.Contents = HorPos.ToString("0")
                NewMtx.Layer = _TxtLay
                NewMtx.ColorIndex = IIf(_TxtLay = "0", 0, 256)
                ActBlk.AppendEntity(NewMtx)
                ActTrn.AddNewlyCreatedDBObject(NewMtx, True)

            Next HorPos

        End If

    End Sub

    ''' <summary>
    ''' Reuses a block of the same name by emptying it, so a redraw replaces the old contents.
    ''' </summary>
    Public Sub DrawInit(BlkNam As String, UseScl As Double)

        Dim BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)
        Dim BlkRec As BlockTableRecord = Nothing
        If (Not BlkTbl.Has(BlkNam)) Then
            BlockAdd(ActDbs, BlkNam)
            BlkRec = BlkTbl(BlkNam).GetObject(OpenMode.ForWrite)
        Else
            BlkRec = BlkTbl(BlkNam).GetObject(OpenMode.ForWrite)
            EmptyContents(BlkRec, Nothing, False)
        End If
        VerScl = UseScl
        ' The "key,scale" string (scale as "0.00", e.g. "2.00") is what AddLabels and LabelView
        ' parse; the comma marks the block as a section.
        BlkRec.Comments = DateTimeKey(Nothing) + "," + Format(UseScl, "0.00")

    End Sub
    ''' <summary>
    ''' Needs an open top transaction and a block of that name. LabAtt is taken as an
    ''' AttachmentPoint value, and text goes on the current text layer.
    ''' </summary>
    Public Sub DrawLabel(BlkNam As String, LabTxt As String, LabPos As Point3d, LabHgt As Double, LabAtt As Integer, Optional LabRot As Double = 0.0)

        Dim ActBdb As Database = ActDbs()
        LayerAdd(ActBdb, _TxtLay, -1)
        Dim ActTrn As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.TopTransaction
        Dim ActBlk As BlockTableRecord = BlockRecByName(ActDbs, BlkNam, OpenMode.ForWrite)
        Dim NewMtx As New MText
        NewMtx.Attachment = LabAtt
        NewMtx.Layer = _TxtLay
        NewMtx.ColorIndex = IIf(_TxtLay = "0", 0, 256)
        NewMtx.TextHeight = LabHgt
        NewMtx.Location = LabPos
        NewMtx.Rotation = LabRot
        NewMtx.Contents = LabTxt
        ActBlk.AppendEntity(NewMtx)
        ActTrn.AddNewlyCreatedDBObject(NewMtx, True)

    End Sub
    ''' <summary>
    ''' Sets the grid and text layers and the grid text height used by the following DrawGrid and
    ''' DrawLabel calls.
    ''' </summary>
    Public Sub DrawSetParms(GrdLay As String, TxtLay As String, TxtHgt As Double)

        _GrdLay = GrdLay
        _TxtLay = TxtLay
        _TxtHgt = TxtHgt

    End Sub
    ''' <summary>
    ''' Needs an open top transaction; a missing block name adds nothing. Y values are stretched
    ''' about the block origin, which DrawGrid sets.
    ''' </summary>
    Public Sub DrawView(BlkNam As String, PntLst As List(Of Point2d), UseCol As Long, SrcOid As ObjectId, Optional UseLtp As String = "Continuous")

        Dim BlkTbl As BlockTable = CType(ActDbs.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
        If (BlkTbl.Has(BlkNam)) Then
            Dim ActTrn As Autodesk.AutoCAD.DatabaseServices.Transaction = ActDbs.TransactionManager.TopTransaction
            Dim ActBlk As BlockTableRecord = BlkTbl(BlkNam).GetObject(OpenMode.ForWrite)
            Dim BasPnt As Point3d = ActBlk.Origin
            If (VerScl <> 1.0) Then
                For PntIdx As Int32 = 0 To PntLst.Count - 1
                    Dim ActX As Double = PntLst(PntIdx).X
                    Dim ActY As Double = PntLst(PntIdx).Y
                    If (VerScl <> 1.0) Then
                        ActY = BasPnt.Y + (ActY - BasPnt.Y) * VerScl
                    End If
                    ' The stretched point is written back into PntLst itself, so the caller's list
                    ' holds the drawn coordinates afterwards.
                    PntLst(PntIdx) = New Point2d(ActX, ActY)
                Next PntIdx
            End If
            Dim NewPly As Polyline = New Polyline(PntLst.Count)
            NewPly.SetDatabaseDefaults()
            NewPly.ColorIndex = UseCol
            NewPly.LinetypeId = LtypeAdd(ActDbs, UseLtp)
            For Each VrtPnt As Point2d In PntLst
                NewPly.AddVertexAt(NewPly.NumberOfVertices, VrtPnt, 0.0, 0.0, 0.0)
            Next
            ActBlk.AppendEntity(NewPly)
            ActTrn.AddNewlyCreatedDBObject(NewPly, True)
            If (SrcOid.IsValid) Then
                ' Group 1001 names the app and 1005 stores the source handle. AddLabels reads this
                ' DSMW_HANDREF back to find the source points for slope labels.
                XdataSet(NewPly, New Integer() {1001, 1005}, New Object() {"DSMW_HANDREF", SrcOid.Handle})
            End If
        End If

    End Sub

End Module
