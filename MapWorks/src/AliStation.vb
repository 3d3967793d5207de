' Dialog that labels a chosen alignment curve in model space with station tick blocks and,
' optionally, point labels and PI offset markers. Loading restores the saved settings from the
' registry and fills the alignment list. Selecting from that list, or picking on screen, sets the
' shared AliInf that Accept_Click reads. Accept_Click works in one transaction: it optionally
' erases earlier labels found by their extended data, inserts ticks at each minor-interval
' station, inserts point labels, and tags every new entity with the application name and the
' alignment curve's handle so a later run can find them. Closing the form writes all settings back
' to the registry.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
#If AC2025 Then
Imports Autodesk.AutoCAD.Internal
#End If

Public Class AliStation
    ''' <summary>
    ''' Alignment that every action works on; it is replaced when the list selection changes or an
    ''' alignment is picked, and Accept_Click reads its name, curve id, stations and length.
    ''' </summary>
    Dim AliInf As New Alignments.AlignInfo

    ''' <summary>
    ''' Registered application name written into the extended data of every label created here, and
    ''' also the filter used to find those labels again for deletion.
    ''' </summary>
    Const AppNam As String = "DSMW_CENLABEL"
    ''' <summary>
    ''' Registry key for this dialog's settings, also passed as the help topic.
    ''' </summary>
    Const ObjKey As String = "AliStaCen"

    ''' <summary>
    ''' Builds all labels in one transaction and closes the dialog. Nothing is written if it returns
    ''' early on a zero minor interval.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Block names: the major tick depends on centered or offset style, and the others are
        ' fixed. Each one is loaded from the data folder before use.
        Dim Dtl As String = IIf(CenAli.Checked, "AliMajCen", "AliMajOfs")
        Dim Ord As String = "AliMinMrk"
        Dim Lin As String = "AliStaLin"
        Dim Ofs As String = "AliStaOfs"

        ' A zero step would make the station loop below never advance, so it is rejected here.
        Dim MinInvl As Double = GenStrings.ToDouble(MinInt.Text)
        If (MinInvl = 0) Then
            MsgBox("Minor Interval Must Be Greater Than Zero", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Dim MajInvl As Double = GenStrings.ToDouble(MajInt.Text)
        Dim DrwSc1 As Double = GenStrings.ToDouble(DrwScl.Text)
        ' Begin and end stations are rounded by the minor interval, with the interval negated for
        ' the end, to give the loop's bounds. The exact ends are added separately below.
        Dim BegSta As Double = GenDouble.RoundBy(AliInf.BegSta, MinInvl)
        Dim EndSta As Double = GenDouble.RoundBy(AliInf.EndSta, -MinInvl)

        Using Tx1 As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim BlkTbl As BlockTable = CType(ActDbs.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
            ' Model space is opened for write because all new labels are appended there.
            Dim Space As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            'DELETE OLD DATA
            If (DelOld.Checked) Then
                Dim OldIds As New List(Of ObjectId)

                ' Selects every entity that carries extended data for AppNam. An entity counts as
                ' old if any 1000 string equals the upper-cased alignment name or HandleEquals
                ' matches its 1005 entry to this alignment's curve, so labels of other alignments
                ' are kept.
                Dim TypVal As New List(Of TypedValue)
                TypVal.Add(New TypedValue(1001, AppNam))
                Dim Filter As New SelectionFilter(TypVal.ToArray)
                Dim PrmRes As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(TypVal.ToArray))
                ' Value is Nothing when nothing matched, and then there is nothing to erase.
                If (PrmRes.Value IsNot Nothing) Then
                    For Each PrmId As ObjectId In PrmRes.Value.GetObjectIds
                        Dim EntPts As Entity = CType(PrmId.GetObject(OpenMode.ForRead), Entity)
                        Dim EntXDt As ResultBuffer = EntPts.GetXDataForApplication(AppNam)

                        For Each Filter1 As TypedValue In EntXDt
                            If (Filter1.TypeCode = 1000) Then
                                If (Filter1.Value = AliInf.AliNam.ToUpper) Then
                                    SupExtObjectId.CheckAdd(OldIds, PrmId)
                                End If
                            ElseIf (Filter1.TypeCode = 1005) Then
                                If (SupExtResultBuffer.HandleEquals(Filter1, AliInf.HorOid)) Then
                                    SupExtObjectId.CheckAdd(OldIds, PrmId)
                                End If
                            End If
                        Next
                    Next
                    ' Old labels are erased before any new ones exist, so the entities tagged at
                    ' the end are never caught by this pass.
                    ObjectErase(ActDbs, OldIds)
                End If
            End If

            'LABEL ALIGNMENT
            Dim NewIds As New List(Of ObjectId)
            ' Horizontal curve of the alignment. Every label position is a distance along it, with
            ' station = BegSta + distance.
            Dim ParCrv As Curve = CType(AliInf.HorOid.GetObject(OpenMode.ForRead), Curve)
            ' Vertex list with bulges, used later to find arcs and vertices.
            Dim PolDat As List(Of Vertex3d) = GenFigures.GetData(ParCrv)

            'LABEL MAJOR/MINOR INTERVAL
            If (SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, Dtl) And (SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, Ord))) Then
                ' Builds the stations: the exact start, each minor-interval station between the
                ' rounded ends, then the exact end. Example: BegSta 12.3, EndSta 260.7 and
                ' interval 50, with rounded ends 50 and 250, give 12.3, 50, 100, 150, 200, 250,
                ' 260.7. Contains skips exact repeats, such as a start that already lies on an
                ' interval.
                Dim StaLst As New List(Of Double)
                StaLst.Add(AliInf.BegSta)
                Dim IntVal As Double = BegSta
                Dim EndVal As Double = EndSta
                Dim StpVal As Double = MinInvl
                For Itr As Double = IntVal To EndVal Step StpVal
                    If (Not StaLst.Contains(Itr)) Then StaLst.Add(Itr)
                Next
                If (Not StaLst.Contains(AliInf.EndSta)) Then StaLst.Add(AliInf.EndSta)

                'CREATE BLOCK REFERENCES
                For Each StaNum As Double In StaLst
                    ' Only the last station is remapped to BegSta + TotLen, so its distance is
                    ' exactly the curve length and the end tick sits on the curve end. The list
                    ' holds no repeats, so no earlier entry can equal it.
                    If (StaNum = StaLst(StaLst.Count - 1)) Then StaNum = AliInf.TotLen + AliInf.BegSta
                    Dim ArgLen As Double = StaNum - AliInf.BegSta
                    Dim ArgPnt As Point3d = ParCrv.GetPointAtDist(ArgLen)
                    ' Direction comes from a 0.1-unit chord: forward from the start point, where
                    ' nothing lies behind it, and backward elsewhere. In both cases the point
                    ' further along is passed first, so the angle follows the direction of travel.
                    Dim AngPnt As Double = 0.0
                    If (ArgLen = 0) Then
                        AngPnt = ExtMath.AngleMath(SupExtCurve.PointAtDist(ParCrv, ArgLen + 0.1, True), ArgPnt)
                    Else
                        AngPnt = ExtMath.AngleMath(ArgPnt, SupExtCurve.PointAtDist(ParCrv, ArgLen - 0.1, True))
                    End If

                    Dim BlkNam As String = ""
                    Dim AttLst As New Dictionary(Of String, String)
                    ' Stations that are whole multiples of the major interval get the major block;
                    ' with 100, station 200 is major and 250 is minor. With a zero major interval
                    ' Mod yields NaN, so every tick is minor.
                    If (StaNum Mod MajInvl = 0) Then
                        BlkNam = Dtl
                        ' Centered style turns the block a quarter turn and splits the station
                        ' text. "0+00" puts a literal plus before the last two digits, so 1250
                        ' becomes "12+50", giving MAJOR "12" and MINOR "50".
                        If (CenAli.Checked) Then
                            AngPnt += (0.5 * Math.PI)
                            Dim StaSpl() As String = StaNum.ToString("0+00").Split("+")
                            AttLst.Add("MAJOR", StaSpl(0))
                            AttLst.Add("MINOR", StaSpl(1))
                        Else
                            ' Offset style turns the label half a turn and shows the whole
                            ' station, for example "12+50".
                            AngPnt += Math.PI
                            AttLst.Add("STATION", StaNum.ToString("0+00"))
                        End If
                    Else
                        ' Minor ticks get no attribute values, so their attributes keep the
                        ' definition defaults.
                        BlkNam = Ord
                    End If
                    ' When this option is on, a label whose azimuth exceeds 180 degrees is turned
                    ' a further half turn.
                    If (MapDefault.LblTxtOri) Then
                        If (GenMath.Math2Azimuth(AngPnt) > 180.0) Then AngPnt += Math.PI
                    End If

                    ' The definition is read so its attribute definitions can be copied onto the
                    ' new reference.
                    Dim BtrEnty As BlockTableRecord = CType(BlkTbl(BlkNam).GetObject(OpenMode.ForRead, False), BlockTableRecord)
                    Using BlkRef As New BlockReference(ArgPnt, BlkTbl(BlkNam))
                        BlkRef.SetDatabaseDefaults()
                        ' Uniform scale from the drawing-scale field, which defaults to TEXTSIZE.
                        BlkRef.ScaleFactors = New Scale3d(DrwSc1, DrwSc1, DrwSc1)
                        ' LayerAdd gives the id of the layer named in the dialog; ColorIndex 0 is
                        ' ByBlock.
                        BlkRef.LayerId = SupExtDatabase.LayerAdd(ActDbs, DrwLay.Text, -1)
                        BlkRef.ColorIndex = 0
                        BlkRef.Rotation = AngPnt
                        ' The reference must be in model space and in the transaction before
                        ' attributes can be appended to it.
                        Space.AppendEntity(BlkRef)
                        Tx1.AddNewlyCreatedDBObject(BlkRef, True)

                        'APPEND ATTRIBUTES
                        If (BtrEnty.HasAttributeDefinitions = True) Then
                            ' Each attribute definition becomes an attribute reference placed
                            ' through the block transform, so it follows the insertion point,
                            ' scale and rotation set above. Its text is overridden only when its
                            ' tag is a key in AttLst.
                            For Each ObjOid As ObjectId In BtrEnty
                                Dim BlkEnt As Entity = CType(Tx1.GetObject(ObjOid, OpenMode.ForWrite), Entity)
                                If (TypeOf (BlkEnt) Is AttributeDefinition) Then
                                    Using BlkAtt As AttributeDefinition = CType(BlkEnt, AttributeDefinition)
                                        Using AttRef As New AttributeReference
                                            AttRef.SetDatabaseDefaults()
                                            AttRef.SetAttributeFromBlock(BlkAtt, BlkRef.BlockTransform)
                                            If (AttLst.ContainsKey(AttRef.Tag)) Then AttRef.TextString = AttLst.Item(AttRef.Tag)
                                            BlkRef.AttributeCollection.AppendAttribute(AttRef)
                                            Tx1.AddNewlyCreatedDBObject(AttRef, True)
                                        End Using
                                    End Using
                                End If
                            Next
                        End If
                        ' Collected so the extended-data tag at the end marks this label.
                        NewIds.Add(BlkRef.ObjectId)
                    End Using


                Next
            End If

            'LABEL VERTICES
            If (SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, Lin)) Then
                Dim OfsLoad As Boolean = SupExtBlockRec.LoadFromPath(MapDefault.GenDatFol, Ofs)

                ' Pairs of distance along the curve and a point code (BP, EP, PC, PT, PI or PP).
                ' The code picks the text template below.
                Dim OtpLst As New List(Of KeyValuePair(Of Double, String))
                If (LabBen.Checked) Then
                    OtpLst.Add(New KeyValuePair(Of Double, String)(0.0, "BP"))
                    ' Begin and end sit at distance 0 and at the full length.
                    OtpLst.Add(New KeyValuePair(Of Double, String)(AliInf.TotLen, "EP"))
                End If

                If (LabPct.Checked) Then
                    ' CurveInfo gives distance and code pairs. "BC" entries become PC and all
                    ' others become PT.
                    Dim CrvLst As List(Of KeyValuePair(Of Double, String)) = SupExtCurve.CurveInfo(ParCrv)
                    For Each CrvDat As KeyValuePair(Of Double, String) In CrvLst
                        OtpLst.Add(New KeyValuePair(Of Double, String)(CrvDat.Key, IIf(CrvDat.Value = "BC", "PC", "PT")))
                    Next
                End If

                If (LabPis.Checked Or LabPip.Checked Or LabVtx.Checked) Then
                    ' Each vertex with a nonzero bulge starts an arc that ends at the next vertex.
                    ' Only arcs for which CrvSol is true are used.
                    For VerInd As Integer = 0 To PolDat.Count - 1
                        If (PolDat(VerInd).Bulge <> 0.0) Then
                            Using Arc As New ExtCurveX(PolDat(VerInd).Point, PolDat(VerInd + 1).Point, PolDat(VerInd).Bulge)
                                If (Arc.CrvSol) Then
                                    ' The PI is labeled at the distance of the arc midpoint. It is
                                    ' skipped if any existing entry lies within 1e-8 of that
                                    ' distance.
                                    Dim StpLen As Double = ParCrv.GetDistAtPoint(Arc.ArcMid)
                                    If (LabPis.Checked) Then
                                        Dim ChkFlg As Boolean = False
                                        For Each RsiLst As KeyValuePair(Of Double, String) In OtpLst
                                            If (GenDouble.FuzzEqual(RsiLst.Key, StpLen, 0.00000001)) Then
                                                ChkFlg = True
                                                Exit For
                                            End If
                                        Next
                                        If (ChkFlg = False) Then OtpLst.Add(New KeyValuePair(Of Double, String)(StpLen, "PI"))
                                    End If

                                    ' Offset marker: the offset block at IntPnt, with STATION
                                    ' taken from the midpoint distance and OFFSET from ExtDis,
                                    ' plus two lines from the arc ends to that point.
                                    If (LabPip.Checked And OfsLoad) Then
                                        Dim BtrEnty As BlockTableRecord = CType(BlkTbl(Ofs).GetObject(OpenMode.ForRead, False), BlockTableRecord)
                                        Using BlkRef As New BlockReference(Arc.IntPnt, BlkTbl(Ofs))
                                            BlkRef.SetDatabaseDefaults()
                                            BlkRef.ScaleFactors = New Scale3d(DrwSc1, DrwSc1, DrwSc1)
                                            BlkRef.LayerId = SupExtDatabase.LayerAdd(ActDbs, DrwLay.Text, -1)
                                            BlkRef.ColorIndex = 0
                                            Space.AppendEntity(BlkRef)
                                            Tx1.AddNewlyCreatedDBObject(BlkRef, True)

                                            'APPEND ATTRIBUTES
                                            If (BtrEnty.HasAttributeDefinitions = True) Then
                                                For Each ObjOid As ObjectId In BtrEnty
                                                    Dim BlkEnt As Entity = CType(Tx1.GetObject(ObjOid, OpenMode.ForWrite), Entity)
                                                    If (TypeOf (BlkEnt) Is AttributeDefinition) Then
                                                        Using BlkAtt As AttributeDefinition = CType(BlkEnt, AttributeDefinition)
                                                            Using AttRef As New AttributeReference
                                                                AttRef.SetDatabaseDefaults()
                                                                AttRef.SetAttributeFromBlock(BlkAtt, BlkRef.BlockTransform)
                                                                If (AttRef.Tag.ToUpper = "STATION") Then
                                                                    ' AliStaFmt is the same station format used in the
                                                                    ' info grid.
                                                                    AttRef.TextString = Format(StpLen + AliInf.BegSta, MapDefault.AliStaFmt)
                                                                ElseIf (AttRef.Tag.ToUpper = "OFFSET") Then
                                                                    AttRef.TextString = Arc.ExtDis.ToString("0.00")
                                                                End If
                                                                BlkRef.AttributeCollection.AppendAttribute(AttRef)
                                                                Tx1.AddNewlyCreatedDBObject(AttRef, True)
                                                            End Using
                                                        End Using
                                                    End If
                                                Next
                                            End If
                                            NewIds.Add(BlkRef.ObjectId)
                                        End Using

                                        ' These lines are added to NewIds, so they get the same
                                        ' tag and a later run erases them too.
                                        Dim Line1 As New Line(Arc.BegPnt, Arc.IntPnt)
                                        Line1.SetDatabaseDefaults()
                                        Line1.LayerId = SupExtDatabase.LayerAdd(ActDbs, DrwLay.Text, -1)
                                        Line1.ColorIndex = 0
                                        Space.AppendEntity(Line1)
                                        Tx1.AddNewlyCreatedDBObject(Line1, True)
                                        NewIds.Add(Line1.ObjectId)

                                        Dim Line2 As New Line(Arc.EndPnt, Arc.IntPnt)
                                        Line2.SetDatabaseDefaults()
                                        Line2.LayerId = SupExtDatabase.LayerAdd(ActDbs, DrwLay.Text, -1)
                                        Line2.ColorIndex = 0
                                        Space.AppendEntity(Line2)
                                        Tx1.AddNewlyCreatedDBObject(Line2, True)
                                        NewIds.Add(Line2.ObjectId)

                                    End If
                                End If
                            End Using
                        End If
                        ' Vertex labels cover every vertex, arc or not. They use the same 1e-8
                        ' check against earlier entries, so a vertex already labeled BP, PC, PT or
                        ' PI is not labeled again.
                        If (LabVtx.Checked) Then
                            Dim StaTmp As Double = ParCrv.GetDistAtPoint(PolDat(VerInd).Point)
                            Dim ChkFlg As Boolean = False
                            For Each RsiLst As KeyValuePair(Of Double, String) In OtpLst
                                If (GenDouble.FuzzEqual(RsiLst.Key, StaTmp, 0.00000001)) Then
                                    ChkFlg = True
                                    Exit For
                                End If
                            Next
                            If (ChkFlg = False) Then OtpLst.Add(New KeyValuePair(Of Double, String)(StaTmp, "PP"))
                        End If
                    Next
                End If

                For Each RsiPnt As KeyValuePair(Of Double, String) In OtpLst
                    Dim LenPnt As Double = RsiPnt.Key
                    ' Negative distances are skipped.
                    If (LenPnt >= 0.0) Then
                        ' The template defaults to the bare station, which PI and PP use; the
                        ' other codes take theirs from the dialog fields. Each "<Sta>" is replaced
                        ' by BegSta + distance in the station format.
                        Dim Templt As String = "<Sta>"
                        Select Case RsiPnt.Value
                            Case "BP" : Templt = TplBeg.Text
                            Case "EP" : Templt = TplEnd.Text
                            Case "PC" : Templt = TplCub.Text
                            Case "PT" : Templt = TplCue.Text
                        End Select
                        Dim AliPnt As Point3d = SupExtCurve.PointAtDist(ParCrv, LenPnt, True)

                        Dim BtrEnty As BlockTableRecord = CType(BlkTbl(Lin).GetObject(OpenMode.ForRead, False), BlockTableRecord)
                        Using BlkRef As New BlockReference(AliPnt, BlkTbl(Lin))
                            BlkRef.SetDatabaseDefaults()
                            BlkRef.ScaleFactors = New Scale3d(DrwSc1, DrwSc1, DrwSc1)
                            BlkRef.LayerId = SupExtDatabase.LayerAdd(ActDbs, DrwLay.Text, -1)
                            BlkRef.ColorIndex = 0
                            ' This uses the same 0.1-unit chord as the ticks, but here the current
                            ' point is always passed first. At distance 0 the chord looks forward,
                            ' so a half turn restores the direction of travel, and the final
                            ' quarter turn sets the label square to the alignment.
                            Dim StaTmp As Double = IIf(LenPnt = 0.0, LenPnt + 0.1, LenPnt - 0.1)
                            BlkRef.Rotation = ExtMath.AngleMath(AliPnt, SupExtCurve.PointAtDist(ParCrv, StaTmp, True))
                            If (LenPnt = 0) Then
                                BlkRef.Rotation += Math.PI
                            End If
                            BlkRef.Rotation += (0.5 * Math.PI)
                            Space.AppendEntity(BlkRef)
                            Tx1.AddNewlyCreatedDBObject(BlkRef, True)

                            'APPEND ATTRIBUTES
                            If (BtrEnty.HasAttributeDefinitions = True) Then
                                For Each ObjOid As ObjectId In BtrEnty
                                    Dim BlkEnt As Entity = CType(Tx1.GetObject(ObjOid, OpenMode.ForWrite), Entity)
                                    If (TypeOf (BlkEnt) Is AttributeDefinition) Then
                                        Using BlkAtt As AttributeDefinition = CType(BlkEnt, AttributeDefinition)
                                            Using AttRef As New AttributeReference
                                                AttRef.SetDatabaseDefaults()
                                                AttRef.SetAttributeFromBlock(BlkAtt, BlkRef.BlockTransform)
                                                ' Every attribute in the label block gets the same
                                                ' text, whatever its tag.
                                                AttRef.TextString = Templt.Replace("<Sta>", Format(LenPnt + AliInf.BegSta, MapDefault.AliStaFmt))
                                                BlkRef.AttributeCollection.AppendAttribute(AttRef)
                                                Tx1.AddNewlyCreatedDBObject(AttRef, True)
                                            End Using
                                        End Using
                                    End If
                                Next
                            End If
                            NewIds.Add(BlkRef.ObjectId)
                        End Using
                    End If
                Next
            End If

            'COMPLETE
            SupExtDatabase.RegAppAdd(ActDbs, AppNam)
            ' One buffer holding the app name and the curve's handle is assigned to each new
            ' entity. The deletion pass matches its 1005 entry on a later run.
            Using XDt1 As New ResultBuffer
                XDt1.Add(New TypedValue(1001, AppNam))
                XDt1.Add(New TypedValue(1005, AliInf.HorOid.Handle))
                For Each NewId As ObjectId In NewIds
                    CType(NewId.GetObject(OpenMode.ForWrite), Entity).XData = XDt1
                Next
            End Using
            ' Without the commit, disposing the transaction would undo every erase and insertion.
            Tx1.Commit()
        End Using

        ' Closing raises FormClosing, which saves the settings.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Loads the alignment named in the list into AliInf and shows its stations, point count,
    ''' length and extents in the grid. It only reads, so the transaction is left uncommitted.
    ''' Enabling Accept here makes a list selection the step that allows labeling.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        Using Tx1 As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
            Dim HorEnt As Entity = CType(AliInf.HorOid.GetObject(OpenMode.ForRead), Entity)
            BegSta.Text = Format(AliInf.BegSta, "0.00")
            EndSta.Text = Format(AliInf.EndSta, "0.00")

            WrkGrd.Rows.Clear()
            WrkGrd.Rows.Add("Name:", AliInf.AliNam)
            WrkGrd.Rows.Add("BegSta:", AliInf.BegSta.ToString(MapDefault.AliStaFmt))
            WrkGrd.Rows.Add("EndSta:", AliInf.EndSta.ToString(MapDefault.AliStaFmt))
            WrkGrd.Rows.Add("Points:", AliInf.NumPts)
            WrkGrd.Rows.Add("Length:", AliInf.TotLen.ToString("0.00"))
            WrkGrd.Rows.Add("ElvMin:", AliInf.ExtBox.MinPoint.Z.ToString("0.00"))
            WrkGrd.Rows.Add("ElvMax:", AliInf.ExtBox.MaxPoint.Z.ToString("0.00"))
            WrkGrd.Rows.Add("NorMin:", AliInf.ExtBox.MinPoint.Y.ToString("0.00"))
            WrkGrd.Rows.Add("NorMax:", AliInf.ExtBox.MaxPoint.Y.ToString("0.00"))
            WrkGrd.Rows.Add("EasMin:", AliInf.ExtBox.MinPoint.X.ToString("0.00"))
            WrkGrd.Rows.Add("EasMax:", AliInf.ExtBox.MaxPoint.X.ToString("0.00"))
            ' Clearing the current cell leaves no grid cell selected.
            WrkGrd.CurrentCell = Nothing
            Accept.Enabled = True
        End Using
    End Sub

    ''' <summary>
    ''' Lets the user pick an alignment on screen. AliInf is replaced only if the pick gives a valid
    ''' curve id; otherwise the previous alignment stays.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        Dim AliOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        AliOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim AliRes As PromptEntityResult = ActEdt.GetEntity(AliOpt)
        If (AliRes.Status = PromptStatus.OK) Then
            Dim AliOid As ObjectId = AliRes.ObjectId
            Using Tx1 As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim NewInf As Alignments.AlignInfo = Alignments.GetInfo(AliOid)
                If (NewInf.HorOid.IsValid) Then
                    AliInf = NewInf
                    AliLst.Text = AliInf.AliNam
                    ' The command line echoes the picked name with its begin and end stations.
                    EchoString(ActEdt, "DS> Alignment: " & _
                               AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") _
                               & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes every setting back under ObjKey so the next load restores it. This runs after both
    ''' Accept and Cancel, since each closes the form.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MajInt", MajInt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MinInt", MinInt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)

        GenRegistry.RegPutValue("MapWorks", ObjKey, "CenAli", CenAli.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OfsPar", OfsPar.Checked)

        GenRegistry.RegPutValue("MapWorks", ObjKey, "LabBen", LabBen.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LabPct", LabPct.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LabPis", LabPis.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LabPip", LabPip.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LabVtx", LabVtx.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)

        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwScl", DrwScl.Text)

        GenRegistry.RegPutValue("MapWorks", ObjKey, "TplBeg", TplBeg.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TplEnd", TplEnd.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TplCub", TplCub.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TplCue", TplCue.Text)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Applies the dark theme when the editor uses one, then restores settings, using the given
        ' defaults when nothing is stored.
        If (DarkTheme(ActEdt)) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If (System.Diagnostics.Debugger.IsAttached = False) Then
            Me.Text = "MapWorks " & Me.Text
        End If

        MajInt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "MajInt", "100.0")
        MinInt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "MinInt", "50.0")
        DrwLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLay", "Alignment")
        ' The default drawing scale is the current TEXTSIZE, formatted to two decimals.
        DrwScl.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwScl", Format(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("TEXTSIZE"), "0.00"))
        CenAli.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "CenAli", True)
        OfsPar.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OfsPar", False)
        LabBen.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabBen", True)
        LabPct.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabPct", True)
        LabPis.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabPis", False)
        LabPip.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabPip", False)
        LabVtx.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabVtx", False)
        DelOld.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True)

        TplBeg.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TplBeg", "BP:<Sta>")
        TplEnd.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TplEnd", "EP:<Sta>")
        TplCub.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TplCub", "PC:<Sta>")
        TplCue.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TplCue", "PT:<Sta>")

        Using Tx1 As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AliLst As List(Of String) = Alignments.GetList()
            If (AliLst.Count > 0) Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                ' Setting the index raises SelectedIndexChanged, which loads the first alignment
                ' into AliInf before Accept can be pressed.
                Me.AliLst.SelectedIndex = 0
            Else
                ' With no alignments there is nothing to label, so Accept stays off; Shown also
                ' shows a warning.
                Accept.Enabled = False
            End If
            ' The layer list offers existing layers, and LayerAdd handles the typed name when
            ' labels are made.
            DrwLay.Items.AddRange(LayerList(ActDbs, False).ToArray)
        End Using
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' This runs once the form is visible, so the warning appears over it.
        If (AliLst.Items.Count = 0) Then
            MsgBox("No Alignments Defined!", MsgBoxStyle.Exclamation, Me.Text)
            Accept.Enabled = False
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' The toolbar handlers send the alignment info grid to the clipboard, a spreadsheet, a
    ''' browser, a drawing table or a word processor.
    ''' </summary>
    Private Sub TblCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(WrkGrd)
    End Sub

    Private Sub TblExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TblPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub

    Private Sub TblWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub
End Class
