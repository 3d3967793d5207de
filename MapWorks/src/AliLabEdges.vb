' Labels the points of a point group with their station and offset from a chosen alignment,
' drawing each label as rotated MText or as a multileader beside the alignment. Load restores the
' form settings from the registry and fills the alignment and group lists. The pick buttons fill
' distance fields from the drawing. Accept does all drawing inside one transaction and then closes
' the form, and FormClosing stores the settings back. Each new label carries extended data with
' the alignment's handle under one application name, which a later run with the delete option
' matches to remove earlier labels.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.ApplicationServices
Imports MapWorks.ApplicationServices.MapDefault
Public Class AliLabEdges

    ''' <summary>
    ''' Alignment info shared by the handlers; Accept reloads it from the list text rather than
    ''' trusting an earlier selection, so labelling always uses the alignment shown in AliLst.
    ''' </summary>
    Dim AliInf As Alignments.AlignInfo = Nothing

    ''' <summary>
    ''' Registry subkey for this form's settings under MapWorks, and also the topic passed to
    ''' ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "AliLabEdg"

    ''' <summary>
    ''' Runs the labelling in one transaction. It can first erase this alignment's earlier labels.
    ''' Then, for each group point, it gets station and offset, filters by the side limit, places
    ''' the label at the fixed side offset, fills that side's template, draws it, and finally tags
    ''' the new entities. The form closes afterwards even when nothing was drawn.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        ' Application name under which labels are tagged; the delete filter uses the same name, so
        ' changing it leaves earlier labels unmatched.
        Const RegCode As String = "DSCS_ALILABEDG"

        ' A limit of zero means no limit: the tag becomes Double.MaxValue so every point on that
        ' side passes, e.g. MaxLft 0 with a point 500 to the left is still labelled.
        MaxLft.Tag = IIf(System.Convert.ToDouble(MaxLft.Value) > 0, Val(MaxLft.Text), Double.MaxValue) 'user setting.
        MaxRgt.Tag = IIf(System.Convert.ToDouble(MaxRgt.Value) > 0, Val(MaxRgt.Text), Double.MaxValue) 'use user setting since alignment edges are not reliable as the left edge form changes to no form at end.
        ' The left placement offset is stored negative and the right positive, so one signed value
        ' goes to PointLocation; e.g. OfsLft 175 gives -175.
        OfsLft.Tag = -GenStrings.ToDouble(OfsLft.Text)
        OfsRgt.Tag = +GenStrings.ToDouble(OfsRgt.Text)

        Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim BlkTblRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            'delete old labels
            Dim PtsGrp As List(Of SurveyPoint) = Points.GetGroup(GrpLst.Text)

            ' Loaded before deleting so the name and handle to match belong to the alignment named
            ' in the list.
            AliInf = Alignments.GetInfo(AliLst.Text)
            If DelOld.Checked Then

                Dim DelLst As New List(Of ObjectId)
                Dim Flts As New List(Of TypedValue)
                Flts.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, RegCode))
                Dim StFlt As New SelectionFilter(Flts.ToArray)

                ' Finds every entity carrying extended data for RegCode, whichever alignment it
                ' belongs to; the loop below narrows them to this alignment.
                Dim ObjRes As PromptSelectionResult = ActEdt.SelectAll(StFlt)

                If ObjRes.Value IsNot Nothing Then
                    For Each ObjId As ObjectId In ObjRes.Value.GetObjectIds
                        For Each Rbf As TypedValue In CType(ObjId.GetObject(OpenMode.ForRead), Entity).GetXDataForApplication(RegCode)
                            ' A label matches by upper-cased alignment name in an ASCII string or
                            ' by alignment handle. AliInf here comes from the alignment named in
                            ' the list.
                            If Rbf.TypeCode = DxfCode.ExtendedDataAsciiString AndAlso Rbf.Value = AliInf.AliNam.ToUpper Then
                                SupExtObjectId.CheckAdd(DelLst, ObjId)
                            ElseIf Rbf.TypeCode = DxfCode.ExtendedDataHandle AndAlso HandleEquals(Rbf, AliInf.HorOid) Then
                                SupExtObjectId.CheckAdd(DelLst, ObjId)
                            End If
                        Next
                    Next
                    ' The erase happens inside this transaction, so it is kept only if the commit
                    ' below is reached.
                    ObjectErase(ActDbs, DelLst)
                End If

            End If

            ' Collects the entities created in this run so extended data can be attached once
            ' drawing is done.
            Dim NewLst As New List(Of ObjectId)

            AliInf = Alignments.GetInfo(AliLst.Text)
            ' With an invalid alignment nothing is drawn, but any deletions above are still
            ' committed.
            If AliInf.HorOid.IsValid Then
                ProgressInit(ActEdt, "Processing: ", PtsGrp.Count)
                For Each SurPnt As SurveyPoint In PtsGrp
                    Dim Nor As Double
                    Dim Ofs As Double
                    ' Nor receives the station and Ofs the signed offset; a positive offset counts
                    ' as right of the alignment, zero or negative as left. Points the call rejects
                    ' get no label and only bump the progress.
                    If Alignments.StationOffset(AliInf.HorOid, SurPnt.Northing, SurPnt.Easting, Nor, Ofs) Then 'ok since only single station per alignment
                        ' True when the point lies within its side's maximum distance; e.g. Ofs
                        ' -12 with a left limit of 10 fails, so that point gets no label.
                        Dim LLeft As Boolean = IIf(Ofs > 0, Ofs <= MaxRgt.Tag, Math.Abs(Ofs) <= MaxLft.Tag)
                        ' Fixed placement distance for the point's side, already signed by the tag
                        ' setup above.
                        Dim Offst As Double = IIf(Ofs > 0, OfsRgt.Tag, OfsLft.Tag)
                        Dim StaStr As String = Nor.ToString(MapDefault.AliStaFmt)

                        ' Numeric format string built from the drawing's linear precision, used
                        ' for the offset and the coordinates.
                        Dim OfsStr As String = CStr(GenFormat.FormatStr(ActDbs.Luprec, False))

                        ' Keeps the station text from the first plus sign onward, e.g. 12+34.56
                        ' becomes +34.56.
                        If StrSta.Checked Then StaStr = StaStr.Substring(StaStr.IndexOf("+"))

                        If LLeft Then
                            Dim NorBeg As Double
                            Dim EstBeg As Double
                            ' Label position is the same station at the fixed side offset, so
                            ' labels line up along each side however far the surveyed point lies.
                            If Alignments.PointLocation(AliInf.HorOid, Nor, Offst, NorBeg, EstBeg) Then
                                Dim NorOfs As Double
                                Dim EstOfs As Double
                                ' Point on the alignment itself at that station; with the label
                                ' position it gives the direction from the alignment out to the
                                ' label.
                                If Alignments.PointLocation(AliInf.HorOid, Nor, 0, NorOfs, EstOfs) Then
                                    ' Each token is replaced wherever it occurs; text that matches
                                    ' no token stays as typed.
                                    Dim PntStr As String = If(Ofs > 0, TplRgt.Text, TplLft.Text)
                                    PntStr = PntStr.Replace("<Station>", StaStr)
                                    PntStr = PntStr.Replace("<Offset>", Math.Abs(Ofs).ToString(OfsStr))
                                    PntStr = PntStr.Replace("<Point>", SurPnt.Point)
                                    PntStr = PntStr.Replace("<Northing>", SurPnt.Northing.ToString(OfsStr))
                                    PntStr = PntStr.Replace("<Easting>", SurPnt.Easting.ToString(OfsStr))
                                    PntStr = PntStr.Replace("<Elevation>", SurPnt.Elevation.ToString(OfsStr))
                                    PntStr = PntStr.Replace("<Description>", SurPnt.FullDescription)
                                    ' Point3d takes X then Y, so easting goes first and northing
                                    ' second.
                                    Dim BegNor As New Point3d(EstOfs, NorOfs, 0)
                                    Dim EndNor As New Point3d(EstBeg, NorBeg, 0)
                                    ' Angle from the alignment out to the label position. On the
                                    ' left this points the opposite way, so π is added and both
                                    ' sides get the same text direction.
                                    Dim Ang As Double = AngleMath(BegNor, EndNor)
                                    Ang = IIf(Ofs > 0, Ang, Ang + Math.PI)
                                    If DrwLea.Checked Then
                                        ' The leader runs from the surveyed point to the label
                                        ' position.
                                        Dim MltId As ObjectId = AddMleader(BlkTblRec, SurPnt.Location, EndNor, PntStr)
                                        Dim Mlt As MLeader = MltId.GetObject(OpenMode.ForWrite)
                                        ' The MText taken from the leader must be assigned back
                                        ' for the rotation to reach the leader.
                                        Using Mtx As MText = Mlt.MText
                                            Mtx.Rotation = Ang
                                            Mlt.MText = Mtx
                                        End Using

                                        ' The leader's last vertex is then moved with PntOnLine,
                                        ' between its current position and the alignment point, by
                                        ' a distance equal to the rendered text width.
                                        Dim LedLen As Double = Mlt.MText.ActualWidth
                                        EndNor = PntOnLine(Mlt.GetLastVertex(0), BegNor, LedLen)
                                        Mlt.SetLastVertex(0, EndNor)
                                        NewLst.Add(Mlt.ObjectId)
                                    ElseIf DrwMtx.Checked Then
                                        Using NewMtx As New Autodesk.AutoCAD.DatabaseServices.MText
                                            NewMtx.SetDatabaseDefaults()
                                            NewMtx.Location = EndNor
                                            NewMtx.Rotation = Ang
                                            ' On both sides the text runs from the label position
                                            ' back toward the alignment. The reversed option turns
                                            ' the text by π and swaps the attachment so that still
                                            ' holds.
                                            If Not RevLab.Checked Then
                                                NewMtx.Attachment = IIf(Ofs > 0, AttachmentPoint.MiddleRight, AttachmentPoint.MiddleLeft)
                                            Else
                                                NewMtx.Attachment = IIf(Ofs > 0, AttachmentPoint.MiddleLeft, AttachmentPoint.MiddleRight)
                                                NewMtx.Rotation += Math.PI
                                            End If
                                            NewMtx.Contents = PntStr
                                            ' The text is appended to model space and registered
                                            ' with the transaction before its ObjectId is
                                            ' collected.
                                            BlkTblRec.AppendEntity(NewMtx)
                                            AcTrans.AddNewlyCreatedDBObject(NewMtx, True)
                                            NewLst.Add(NewMtx.ObjectId)
                                        End Using
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Bumped once per point, labelled or not, to match the count given to
                    ' ProgressInit.
                    ProgressBump(ActEdt)
                Next
                ProgressStop(ActEdt)
                'add reg data
                RegAppAdd(ActDbs, RegCode)
                ' The application name is registered just before this, since extended data can be
                ' attached only under a registered application. One buffer holding the name and
                ' the alignment handle goes to every new entity; that handle is what the delete
                ' step matches later.
                Using DtaBuf As New ResultBuffer
                    DtaBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, RegCode))
                    DtaBuf.Add(New TypedValue(DxfCode.ExtendedDataHandle, AliInf.HorOid.Handle))
                    For Each EntId As ObjectId In NewLst
                        CType(EntId.GetObject(OpenMode.ForWrite), Entity).XData = DtaBuf
                    Next
                End Using

                ' A temporary group made with the group button is removed once it has been used.
                If GrpLst.Items.Contains("TempPointGroup") Then Points.GroupDelete("TempPointGroup")
            End If

            ' One commit covers deletions, new labels and their extended data; if an exception
            ' escapes before this, the transaction is disposed uncommitted and none of it is kept.
            AcTrans.Commit()
        End Using

        Close()

    End Sub

    ''' <summary>
    ''' Reloads AliInf for the new selection; the transaction is opened only to read and is not
    ''' committed.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AliLst.SelectedIndexChanged
        Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Lets the user pick an alignment in the drawing instead of the list. On a valid pick the list
    ''' text becomes its name and its station range is echoed with two decimals.
    ''' </summary>
    Private Sub AliPik_Click(sender As System.Object, e As System.EventArgs) Handles AliPik.Click

        Dim AliOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        AliOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim AliRes As PromptEntityResult = ActEdt.GetEntity(AliOpt)

        If AliRes.Status <> PromptStatus.OK Then Exit Sub

        Dim AliId As ObjectId = AliRes.ObjectId
        Using Acctm As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliId)
            If AliInf.HorOid.IsValid Then
                AliLst.Text = AliInf.AliNam
                EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
            End If
        End Using

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Selects the whole content when a template or distance field gets focus, so typing replaces
    ''' it; the fields that are not TextBoxes are NumericUpDown controls.
    ''' </summary>
    Private Sub FieldGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TplRgt.GotFocus, TplLft.GotFocus, MaxRgt.GotFocus, MaxLft.GotFocus, OfsRgt.GotFocus, OfsLft.GotFocus
        If TypeOf sender Is TextBox Then
            CType(sender, TextBox).SelectAll()
        Else
            CType(sender, NumericUpDown).Select(0, sender.text.Length)
        End If
    End Sub

    ''' <summary>
    ''' Hides the form while a temporary point group is built, then selects it. Accept is enabled
    ''' only if alignments exist, since the group list now has an entry.
    ''' </summary>
    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click
        FormHide(ActEdt, Me, False)
        Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            If Points.GroupMakeTemp Then
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                GrpLst.Text = "TempPointGroup"
                Accept.Enabled = AliLst.Items.Count > 0
            End If
            AcTrans.Commit()
        End Using
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Settings are written only when the form closes with DialogResult OK; any other close
        ' leaves the stored values untouched.
        If DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub

        RegPutValue("MapWorks", ObjKey, "MaxLft", MaxLft.Text)
        RegPutValue("MapWorks", ObjKey, "MaxRgt", MaxRgt.Text)
        RegPutValue("MapWorks", ObjKey, "OfsLft", OfsLft.Text)
        RegPutValue("MapWorks", ObjKey, "OfsRgt", OfsRgt.Text)
        RegPutValue("MapWorks", ObjKey, "TplLft", TplLft.Text)
        RegPutValue("MapWorks", ObjKey, "TplRgt", TplRgt.Text)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        RegPutValue("MapWorks", ObjKey, "DrwMtx", DrwMtx.Checked)
        RegPutValue("MapWorks", ObjKey, "DrwLea", DrwLea.Checked)
        RegPutValue("MapWorks", ObjKey, "RevLab", RevLab.Checked)
        RegPutValue("MapWorks", ObjKey, "StrSta", StrSta.Checked)

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' A stored limit of 0 is the default and means unlimited in Accept; placement offsets
        ' default to 175.
        MaxLft.Value = RegGetValue("MapWorks", ObjKey, "MaxLft", 0.0)
        MaxRgt.Value = RegGetValue("MapWorks", ObjKey, "MaxRgt", 0.0)
        OfsLft.Value = RegGetValue("MapWorks", ObjKey, "OfsLft", 175.0)
        OfsRgt.Value = RegGetValue("MapWorks", ObjKey, "OfsRgt", 175.0)
        TplLft.Text = RegGetValue("MapWorks", ObjKey, "TplLft", "<Station> <Offset> <Description>")
        TplRgt.Text = RegGetValue("MapWorks", ObjKey, "TplRgt", "<Station> <Offset> <Description>")
        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", False)
        DrwMtx.Checked = RegGetValue("MapWorks", ObjKey, "DrwMtx", True)
        DrwLea.Checked = RegGetValue("MapWorks", ObjKey, "DrwLea", False)
        RevLab.Checked = RegGetValue("MapWorks", ObjKey, "RevLab", False)
        StrSta.Checked = RegGetValue("MapWorks", ObjKey, "StrSta", True)

        ' Accept stays disabled when either list is empty, as labelling needs both an alignment
        ' and a point group.
        Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AliList As List(Of String) = Alignments.GetList
            If AliList.Count > 0 Then
                AliLst.Items.AddRange(AliList.ToArray)
                AliLst.SelectedIndex = 0
            Else
                Accept.Enabled = False
            End If

            Dim GrpLis As List(Of String) = Points.GroupNames
            If GrpLis.Count > 0 Then
                GrpLst.Items.AddRange(GrpLis.ToArray)
                GrpLst.SelectedIndex = 0
            Else
                Accept.Enabled = False
            End If
        End Using

        ' Under a debugger a fixed alignment and group are preselected.
        If Debugger.IsAttached Then
            AliLst.Text = "<None> | Straight"
            GrpLst.Text = "ROW"
        End If

    End Sub

    ''' <summary>
    ''' Warns once the form is visible; Load only disables Accept without a message.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If AliLst.Items.Count = 0 Then
            MsgBox("No Alignments Defined!", MsgBoxStyle.Exclamation, Text)
            Accept.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the left placement offset from a picked distance. PikLmo, PikRlo and PikRmo follow the
    ''' same pattern for the left limit, right offset and right limit. Zero and negative values are
    ''' refused, so the sign comes from Accept, and a picked limit can never be the zero that means
    ''' unlimited.
    ''' </summary>
    Private Sub PikLlo_Click(sender As System.Object, e As System.EventArgs) Handles PikLlo.Click

        FormHide(ActEdt, Me, False)
        Dim OfsOpt As New PromptDistanceOptions(vbCrLf & "DS> Distance:")
        OfsOpt.AllowZero = False
        OfsOpt.AllowNegative = False
        Dim OfsRes As PromptDoubleResult = ActEdt.GetDistance(OfsOpt)
        If OfsRes.Status = PromptStatus.OK Then
            OfsLft.Value = OfsRes.Value
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub PikLmo_Click(sender As System.Object, e As System.EventArgs) Handles PikLmo.Click

        FormHide(ActEdt, Me, False)
        Dim OfsOpt As New PromptDistanceOptions(vbCrLf & "DS> Distance:")
        OfsOpt.AllowZero = False
        OfsOpt.AllowNegative = False
        Dim OfsRes As PromptDoubleResult = ActEdt.GetDistance(OfsOpt)
        If OfsRes.Status = PromptStatus.OK Then
            MaxLft.Value = OfsRes.Value
        End If
        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub PikRlo_Click(sender As System.Object, e As System.EventArgs) Handles PikRlo.Click

        FormHide(ActEdt, Me, False)
        Dim OfsOpt As New PromptDistanceOptions(vbCrLf & "DS> Distance:")
        OfsOpt.AllowZero = False
        OfsOpt.AllowNegative = False
        Dim OfsRes As PromptDoubleResult = ActEdt.GetDistance(OfsOpt)
        If OfsRes.Status = PromptStatus.OK Then
            OfsRgt.Value = OfsRes.Value
        End If
        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub PikRmo_Click(sender As System.Object, e As System.EventArgs) Handles PikRmo.Click

        FormHide(ActEdt, Me, False)
        Dim OfsOpt As New PromptDistanceOptions(vbCrLf & "DS> Distance:")
        OfsOpt.AllowZero = False
        OfsOpt.AllowNegative = False
        Dim OfsRes As PromptDoubleResult = ActEdt.GetDistance(OfsOpt)
        If OfsRes.Status = PromptStatus.OK Then
            MaxRgt.Value = OfsRes.Value
        End If
        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Opens help under the same key used for the registry settings.
    ''' </summary>
    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
