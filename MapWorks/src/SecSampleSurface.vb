' Builds 3D section polylines by sampling one or more surfaces along the sample lines of a chosen
' alignment and sample series. The load handler restores saved settings and fills the alignment,
' layer and surface lists. Choosing an alignment fills the series list and proposes a series name,
' and the pick buttons fill the alignment or series name from an entity picked in the drawing.
' Accept then works through each checked surface inside one transaction: it can erase earlier
' output tagged with the same alignment and series, then densifies each sample line, drapes it on
' the surface and appends a polyline to model space. Settings are written to the registry when the
' form closes.
Imports System.Collections.Generic
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Windows
Imports DotNetSupp

Public Class SecSampleSurface
    ''' <summary>
    ''' Registry subkey for this form's saved settings, and the help key passed to ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "SecSmpSur"

#Region "Accept - Button"

    ''' <summary>
    ''' Both checks must pass before any database work; otherwise a message box is shown and the
    ''' form stays open. Once past them, the transaction is committed and the form closes even when
    ''' the alignment is not valid or has no samples, in which case nothing is drawn.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        If SurLst.CheckedItems.Count > 0 Then

            If SerNam.Text.Length > 0 Then

                Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                    Dim TbsDrw As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                    Dim Info As Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)

                    If Info.HorOid.IsValid Then

                        ' Sample line ids keyed by a Double, for this alignment and the series
                        ' chosen in SmpLst; an empty result skips all drawing.
                        Dim Dict As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(Info.HorOid, SmpLst.Text, False)

                        If Dict.Count > 0 Then

                            ' The application name is registered before any entity is filtered or
                            ' tagged with it.
                            SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_SECSRC")

                            For Each Nam As String In SurLst.CheckedItems

                                ' The [SurNam] token in the layer and series templates is replaced
                                ' for each surface, so each surface can get its own layer and
                                ' series; without the token, every surface shares one.
                                Dim LayOid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, SecLay.Text.Replace("[SurNam]", Nam), -1)

                                Dim SerTxt As String = SerNam.Text.Replace("[SurNam]", Nam)

                                ' Old output is found by selecting every entity in the drawing
                                ' that carries DSMW_SECSRC xdata, then narrowed to this alignment
                                ' and to this surface's series text.
                                If DelOld.Checked Then

                                    Dim FltLst As New List(Of TypedValue)

                                    FltLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_SECSRC"))

                                    Dim FltSet As New SelectionFilter(FltLst.ToArray)

                                    Dim Res As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(FltSet)

                                    ' Value is Nothing when the selection finds nothing, so the
                                    ' loop is skipped.
                                    If Not Res.Value Is Nothing Then

                                        For Each Oid As ObjectId In Res.Value.GetObjectIds

                                            Dim Arr As Array = DirectCast(Oid.GetObject(OpenMode.ForRead), Entity).GetXDataForApplication("DSMW_SECSRC").AsArray

                                            ' Xdata slot 2 holds the alignment handle and slot 3 the
                                            ' series text. Both must match, ignoring case, before
                                            ' an entity is erased.
                                            If Info.HorOid.Handle.ToString.ToUpper = CType(Arr(2), TypedValue).Value.ToString.ToUpper Then

                                                If SerTxt.ToUpper = CType(Arr(3), TypedValue).Value.ToString.ToUpper Then

                                                    SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, Oid)

                                                End If

                                            End If

                                        Next

                                    End If

                                End If

                                ' - Activate Surface
                                Surfaces.Activate(Nam)
                                ' The progress bar counts one step per sample line and is
                                ' restarted for each surface.
                                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, Nam & ":", Dict.Count)

                                For Each KvP As KeyValuePair(Of Double, ObjectId) In Dict

                                    ' Only the first three points are used, as segments 0-1 and
                                    ' 1-2, so each sample line must yield at least three.
                                    Dim SmpLst As List(Of Point3d) = ComSections.GetSamplePoints(KvP.Value, False)

                                    '-----------------------------------------------------------
                                    Dim PtsLst As New List(Of Point3d)

                                    PtsLst.Add(SmpLst(0))

                                    Dim CrvAzi As Double = ExtMath.Azimuth(SmpLst(0), SmpLst(1))
                                    Dim IntLen As Double = ExtMath.Distance(SmpLst(0), SmpLst(1), False)

                                    ' Intermediate points are placed every SmpDis along the
                                    ' segment. CInt rounds half to even, so a segment 25 long at
                                    ' spacing 10 gives CInt(2.5)=2 and one point at 10, while a
                                    ' segment 35 long gives CInt(3.5)=4 and points at 10, 20 and
                                    ' 30. A segment shorter than 1.5 times the spacing gets no
                                    ' intermediate points.
                                    For I1 As Integer = 1 To CInt(IntLen / SmpDis.Value) - 1

                                        PtsLst.Add(SupExtPoint3d.PointPolar(SmpLst(0), CrvAzi, SmpDis.Value * I1))

                                    Next

                                    ' The segment end is added exactly, so the last interval can
                                    ' be shorter or longer than SmpDis; vertex 1 ends the first
                                    ' segment, starts the second and is added only once.
                                    PtsLst.Add(SmpLst(1))

                                    CrvAzi = ExtMath.Azimuth(SmpLst(1), SmpLst(2))
                                    IntLen = ExtMath.Distance(SmpLst(1), SmpLst(2), False)

                                    For I1 As Integer = 1 To CInt(IntLen / SmpDis.Value) - 1

                                        PtsLst.Add(SupExtPoint3d.PointPolar(SmpLst(1), CrvAzi, SmpDis.Value * I1))

                                    Next

                                    PtsLst.Add(SmpLst(2))

                                    ' Elevates the list against the named surface, which was
                                    ' activated above for this pass.
                                    Surfaces.ElevatePoints(PtsLst, Nam)

                                    Dim NewLst As New List(Of Point3d)

                                    For Each Pt3D As Point3d In PtsLst

                                        ' Points whose Z is at or below -32000 after elevation are
                                        ' left out of the polyline.
                                        If Pt3D.Z > -32000.0 Then NewLst.Add(Pt3D)

                                    Next

                                    PtsLst.Clear()

                                    ' A polyline needs at least two vertices; a sample line with
                                    ' fewer surviving points draws nothing but still bumps the
                                    ' progress bar.
                                    If NewLst.Count >= 2 Then

                                        Dim Poly3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(NewLst), False)

                                        Poly3d.SetDatabaseDefaults()
                                        Poly3d.LayerId = LayOid
                                        ' Color 256 is ByLayer, so the polyline takes the color of
                                        ' the surface's section layer.
                                        Poly3d.ColorIndex = 256

                                        Dim SecInf As ComSections.SectionInfo = New ComSections.SectionInfo
                                        SecInf.AliOid = Info.HorOid
                                        SecInf.SerNam = SerTxt
                                        ' Records the alignment id and this surface's series text
                                        ' on the polyline.
                                        ComSections.SetSectionInfo(Poly3d, SecInf)

                                        TbsDrw.AppendEntity(Poly3d)
                                        ' The new entity is added to the transaction after
                                        ' appending so it is committed together with Trans.
                                        Trans.AddNewlyCreatedDBObject(Poly3d, True)

                                    End If

                                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

                                Next

                                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

                            Next

                        End If

                    End If

                    ' Erasures and new polylines for all surfaces belong to this single
                    ' transaction and are kept together by this commit.
                    Trans.Commit()

                End Using

                Me.Close()

            Else

                MsgBox("Series Name is Blank", MsgBoxStyle.Exclamation, Me.Text)

            End If

        Else

            MsgBox("No Surface Selected", MsgBoxStyle.Exclamation, Me.Text)

        End If

    End Sub

#End Region

#Region "AliLst_SelectedIndexChanged"

    ''' <summary>
    ''' Proposes a series name made of the alignment name plus the [SurNam] token, and reloads the
    ''' series list for that alignment, selecting the first entry when there is one.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged

        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            Dim AliINfo As Alignments.AlignInfo = Alignments.GetInfo(Me.AliLst.Text)

            SerNam.Text = AliLst.Text & "-[SurNam]"

            SmpLst.Items.Clear()
            SmpLst.Items.AddRange(ComSections.GetSeriesNames(AliINfo.HorOid).ToArray)

            If SmpLst.Items.Count > 0 Then SmpLst.SelectedIndex = 0

            Trans.Commit()

        End Using

    End Sub

#End Region

#Region "AliPik_Click"

    ''' <summary>
    ''' Hides the form while the user picks in the drawing and shows it again whatever the prompt
    ''' result; only a pick that resolves to a valid alignment changes AliLst.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click

        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

        Dim EntOpt As New PromptEntityOptions(ControlChars.Lf & "DS> Select Alignment: ")

        EntOpt.SetRejectMessage(ControlChars.Lf & "DS> Selection Error !")

        Dim EntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOpt)

        If EntRes.Status = PromptStatus.OK Then

            Dim Oid As ObjectId = EntRes.ObjectId

            Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                Dim Info As Alignments.AlignInfo = Alignments.GetInfo(Oid)

                If Info.HorOid.IsValid Then

                    AliLst.Text = Info.AliNam

                    ' Echoes the name with its start and end stations to two decimals, e.g. "DS>
                    ' Alignment: Main (0.00 > 1250.50)".
                    Dim Str As String = "DS> Alignment: " & Info.AliNam & " (" & Info.BegSta.ToString("0.00") & " > " & Info.EndSta.ToString("0.00") & ")"

                    SupExtEditor.EchoString(SupExtEditor.ActEdt, Str, True)

                End If

            End Using

        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

#End Region

#Region "ToolStrip Buttons"

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    Private Sub HelpShow_Click(sender As Object, e As EventArgs) Handles HelpShow.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' Copies the series text from xdata slot 3 of a picked entity that carries DSMW_SECSRC data;
    ''' any other entity leaves SerNam unchanged.
    ''' </summary>
    Private Sub SerPik_Click(sender As Object, e As EventArgs) Handles SmpPik.Click

        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

        Dim EntOpt As New PromptEntityOptions(ControlChars.Lf & "DS> Select Alignment: ")

        EntOpt.SetRejectMessage(ControlChars.Lf & "DS> Selection Error !")

        Dim EntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOpt)

        If EntRes.Status = PromptStatus.OK Then

            Dim Oid As ObjectId = EntRes.ObjectId

            Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                Dim Ent As Entity = DirectCast(Oid.GetObject(OpenMode.ForRead), Entity)

                If SupExtEntity.XdataNames(Ent).Contains("DSMW_SECSRC") Then

                    Dim Arr As Array = Ent.GetXDataForApplication("DSMW_SECSRC").AsArray

                    SerNam.Text = CType(Arr(3), TypedValue).Value.ToString

                End If

            End Using

        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Checks every surface; load also calls this, so all surfaces start checked.
    ''' </summary>
    Private Sub SurAll_Click(sender As Object, e As EventArgs) Handles SurAll.Click

        For I1 As Integer = 0 To SurLst.Items.Count - 1

            SurLst.SetItemChecked(I1, True)

        Next

    End Sub

    Private Sub SurNon_Click(sender As Object, e As EventArgs) Handles SurNon.Click

        For I1 As Integer = 0 To SurLst.Items.Count - 1

            SurLst.SetItemChecked(I1, False)

        Next

    End Sub


#End Region

#Region "MainForm_FormClosing"

    ''' <summary>
    ''' Saves the spacing, layer template and delete option under the same value names MainForm_Load
    ''' reads back, whether the form closes through Accept, Cancel or Escape.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        GenRegistry.RegPutValue("MapWorks", ObjKey, "SmpDis", SmpDis.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLay", SecLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)

    End Sub

#End Region

#Region "MainForm_KeyDown"

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape typed inside child controls reaches this handler because KeyPreview is set on
        ' load.
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

#End Region

#Region "MainForm_Load"

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        If Not Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Me.Text

        ' Restores saved settings, defaulting to a spacing of 10, a "[SurNam]-Sections" layer
        ' template and deletion of old output.
        SmpDis.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, "SmpDis", 10.0))
        SecLay.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLay", "[SurNam]-Sections"))
        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))

        ' The transaction is disposed without a commit; it is used only while reading the lists.
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            AliLst.Items.AddRange(Alignments.GetList.ToArray)
            SecLay.Items.AddRange(SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False).ToArray)
            SurLst.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict))

        End Using

        SurAll_Click(Nothing, Nothing)

        If AliLst.Items.Count > 0 Then

            ' Selecting the first alignment raises SelectedIndexChanged, which fills the series
            ' list; Accept stays disabled when the drawing has no alignments.
            AliLst.SelectedIndex = 0
            Accept.Enabled = True

        End If

        Me.KeyPreview = True

    End Sub

#End Region

End Class
