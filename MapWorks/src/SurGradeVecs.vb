' Form that casts a grade line from each selected block reference across two TIN surfaces and
' records the result on the block. Load fills the block, surface and drawing-mode lists and
' restores saved settings, Shown picks a starting block, and choosing a block maps its attribute
' tags onto the output fields. Accept then lets the user pick blocks, starts at each block's
' elevation on the primary surface, and slopes a one-unit segment along the block's rotation by
' the slope attribute. Where that segment meets the target surface it can move the block, draw a
' permanent or temporary line, and write the handle, length and coordinates into attributes.
' FormClosing saves the choices that Load and Shown read back.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp
Imports ExtMath
Imports SupExtObjectId

Public Class SurGradeVecs
    ''' <summary>
    ''' Stays True until Load finishes, so the block list's change handler ignores the changes Load
    ''' makes while filling the lists.
    ''' </summary>
    Dim IsInit As Boolean = True
    ''' <summary>
    ''' Registry key for this form's saved settings, also used as the help topic.
    ''' </summary>
    Dim ObjKey As String = "SurGrdVec"
    Dim SurDic As Dictionary(Of String, String)
    ''' <summary>
    ''' Application name used to tag drawn lines with the handle of their anchor block.
    ''' </summary>
    Private Const AppNam As String = "DSCS_GRADEVEC"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        If GenStrings.IsValid(SlpLst.Text) Then

            FormHide(ActEdt, Me, False)

            ' Horizontal length of the probe segment; with a 5 percent slope the far end rises 1.0
            ' * 5 / 100 = 0.05.
            Dim Interval As Double = 1.0

            Dim FltTyp As New List(Of TypedValue)
            EchoString(ActEdt, "DS> Select Anchor Blocks ...", True)
            ' Only block references (INSERT entities) can be selected.
            FltTyp.Add(New TypedValue(DxfCode.Start, "INSERT"))

            Dim PntFlt As SelectionFilter = New SelectionFilter(FltTyp.ToArray)
            Dim PntSet As PromptSelectionResult = ActEdt.GetSelection(PntFlt)

            If PntSet.Status = PromptStatus.OK Then

                Dim Ids As New List(Of ObjectId)(PntSet.Value.GetObjectIds)

                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

                    Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                    ' Runs before any new tags are added, so it acts only on results from earlier
                    ' runs.
                    If DelOld.Checked Then
                        SupExtEditor.XdataDelete(ActEdt, AppNam, Nothing)
                    End If

                    Dim PriKey As String = Surfaces.KeyName(PriLst.Text)
                    Dim TarKey As String = Surfaces.KeyName(TarLst.Text)

                    Dim PriSur As New TinSurface(PriKey)
                    Dim TarSur As New TinSurface(TarKey)

                    ' Both surfaces are built from the keys of the names chosen in the two surface
                    ' lists.
                    If PriSur IsNot Nothing AndAlso TarSur IsNot Nothing Then

                        Dim Pairs As New List(Of ObjectIdPair)

                        ProgressInit(ActEdt, "Processing:", Ids.Count)

                        For Each Id As ObjectId In Ids
                            Dim Ref As BlockReference = Id.GetObject(OpenMode.ForRead)
                            Dim Atts As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(Ref)
                            Dim Ang As Double = Math2Azimuth(Ref.Rotation)
                            ' Blocks without the chosen slope attribute are passed over.
                            If Not Atts.ContainsKey(SlpLst.Text) Then
                                ProgressBump(ActEdt)
                                Continue For
                            End If
                            ' The slope is read as a percentage, as the division by 100 below
                            ' shows.
                            Dim Slu As Double = Atts(SlpLst.Text).ToSlope
                            Dim Elv As Double = PriSur.ElevationAt(Ref.Position)
                            ' Start point keeps the block's X and Y but takes its Z from the
                            ' primary surface.
                            Dim Pnt1 As Point3d = New Point3d(Ref.Position.X, Ref.Position.Y, Elv)
                            ' Second point lies one interval away in the direction taken from the
                            ' block rotation.
                            Dim Pnt2 As Point3d = PntPolar(Pnt1, Ang, Interval, Double.MinValue)
                            Pnt2.SetElevAbsolute(Pnt2.Z + (Interval * (Slu / 100.0)))

                            ' Result is checked with IsValid before use; a segment that yields no
                            ' valid point leaves the block and its attributes unchanged.
                            Dim Point As Point3d = TarSur.Intersection(Pnt1, Pnt2)

                            If Point.IsValid Then
                                Ref.UpgradeOpen()

                                ' Pnt1 shares the block's X and Y, so the displacement only
                                ' changes Z; a block at Z 0 over a surface at 12.5 moves up 12.5.
                                If SetElv.Checked Then
                                    Dim Vec As Vector3d = Ref.Position.GetVectorTo(Pnt1)
                                    Ref.TransformBy(Matrix3d.Displacement(Vec))
                                End If

                                If DrwLst.Text.Equals("Lines") Then
                                    Dim Lin As New Line
                                    Lin.SetDatabaseDefaults()
                                    ' The line takes its layer, color and similar properties from
                                    ' the block.
                                    Lin.SetPropertiesFrom(Ref)
                                    Lin.StartPoint = Pnt1
                                    Lin.EndPoint = Point
                                    ModSpc.AppendEntity(Lin)
                                    Trans.AddNewlyCreatedDBObject(Lin, True)

                                    ' The block and line IDs are stored as a pair so XData can be
                                    ' attached after the loop, once the application name is
                                    ' registered.
                                    Dim Pair As New ObjectIdPair With {.Item1 = Ref.ObjectId,
                                                                       .Item2 = Lin.ObjectId}

                                    Pairs.Add(Pair)

                                ElseIf DrwLst.Text.Equals("Temporary") Then
                                    ' Temporary lines use the ACI color closest to the block's
                                    ' true color.
                                    DrawLine(ActEdt, Pnt1, Point, SupExtColor.ClosestACI(TrueColor(Ref)))
                                End If

                                If GenStrings.IsValid(HndLst.Text) Then
                                    ' Handle is written as hexadecimal text.
                                    Atts(HndLst.Text) = Ref.Handle.Value.ToString("X")
                                End If

                                If GenStrings.IsValid(LenLst.Text) Then
                                    Atts(LenLst.Text) = Pnt1.Distance(Point, True).ToString("0.000")
                                End If

                                If GenStrings.IsValid(NorLst.Text) Then
                                    Atts(NorLst.Text) = Point.Y.ToString("0.000")
                                End If

                                If GenStrings.IsValid(EasLst.Text) Then
                                    Atts(EasLst.Text) = Point.X.ToString("0.000")
                                End If

                                If GenStrings.IsValid(ElvLst.Text) Then
                                    Atts(ElvLst.Text) = Point.Z.ToString("0.000")
                                End If
                            End If

                            ' Runs for every block that has the slope attribute, even when no
                            ' intersection was found; in that case the dictionary is written back
                            ' unchanged.
                            SupExtBlockRef.SetAttributes(Ref, Atts)

                            ProgressBump(ActEdt)
                        Next

                        ProgressStop(ActEdt)

                        If Pairs.Count > 0 Then
                            ' The application name must be registered before XData using it can be
                            ' attached.
                            RegAppAdd(ActDbs, AppNam)

                            For Each Pair As ObjectIdPair In Pairs
                                Using Res As New ResultBuffer
                                    Res.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
                                    ' Each permanent line stores the handle of its anchor block,
                                    ' linking the line back to that block.
                                    Res.Add(New TypedValue(DxfCode.ExtendedDataHandle, Pair.Item1.Handle))
                                    Dim Lin As Entity = Pair.Item2.GetObject(OpenMode.ForWrite)
                                    Lin.XData = Res
                                End Using
                            Next
                        End If
                    End If

                    PriSur = Nothing
                    TarSur = Nothing

                    Trans.Commit()
                End Using

                If DrwLst.Text.Equals("Temporary") Then
                    EchoString(ActEdt, "DS> Use the GMCLEAR command to remove temporary geometry.", True)
                End If
            End If

            ' The form closes even when the selection was cancelled.
            Me.Close()

        Else
            MsgBox("No Source Slope Field Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Fills every attribute field with the chosen block's tags, then guesses each field from parts
    ''' of the tag names.
    ''' </summary>
    Private Sub BlkLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BlkLst.SelectedIndexChanged
        If Not IsInit Then

            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim AttLst As List(Of String) = SupExtBlockRec.TagList(BlockRecByName(ActDbs, BlkLst.Text, OpenMode.ForRead))

                GenForms.SetToList(HndLst, AttLst)
                GenForms.SetToList(SlpLst, AttLst)
                GenForms.SetToList(LenLst, AttLst)
                GenForms.SetToList(NorLst, AttLst)
                GenForms.SetToList(EasLst, AttLst)
                GenForms.SetToList(ElvLst, AttLst)

                ' Each tag is tested in this branch order and fills only the first field it
                ' matches; for example, "SLOPE" sets the slope field. When several tags match the
                ' same field, the last one in the list wins.
                For Each Att As String In AttLst
                    If Att.Contains("HAND") Then
                        HndLst.Text = Att
                    ElseIf Att.Contains("SLO") Then
                        SlpLst.Text = Att
                    ElseIf Att.Contains("LEN") Then
                        LenLst.Text = Att
                    ElseIf Att.Contains("NOR") Then
                        NorLst.Text = Att
                    ElseIf Att.Contains("EAS") Then
                        EasLst.Text = Att
                    ElseIf Att.Contains("ELEV") Then
                        ElvLst.Text = Att
                    End If
                Next
            End Using
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' These values are read back in Load and Shown.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkVal", Me.BlkLst.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLst", Me.DrwLst.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SetElv", Me.SetElv.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", Me.DelOld.Checked)
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Saved values are used when present; otherwise the defaults are Temporary drawing,
        ' elevation setting on and deleting old results on.
        Me.DrwLst.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLst", "Temporary")
        Me.SetElv.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "SetElv", True)
        Me.DelOld.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True)

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            GenForms.SetToList(BlkLst, BlockList(ActDbs, False, True))
            SurDic = Surfaces.GetNameDict

            PriLst.Items.AddRange(SupGenDictionary.KeyArray(SurDic))
            TarLst.Items.AddRange(SupGenDictionary.KeyArray(SurDic))

            ' At least two surfaces are needed; the first two are preselected as primary and
            ' target, and with fewer Accept is disabled.
            If SurDic.Count >= 2 Then
                PriLst.SelectedIndex = 0
                TarLst.SelectedIndex = 1
            Else
                Accept.Enabled = False
            End If
        End Using

        ' Lets the form see Escape before its controls do, so KeyDown can close it.
        Me.KeyPreview = True
        ' Cleared last so the change handler only responds to the user and to Shown.
        IsInit = False
    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Block choice order: the only block listed, else a block named ANCHOR, else the saved
        ' block if it still exists.
        If BlkLst.Items.Count = 1 Then
            BlkLst.SelectedIndex = 0
        ElseIf BlkLst.Items.Contains("ANCHOR") Then
            BlkLst.Text = "ANCHOR"
        Else
            Dim StrTmp As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkVal", "")

            If GenStrings.IsValid(StrTmp) Then
                If BlkLst.Items.Contains(StrTmp) Then
                    BlkLst.Text = StrTmp
                End If
            End If
        End If
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
