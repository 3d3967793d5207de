' Builds cross sections from the sample lines of a chosen alignment. On load, the form fills the
' alignment and layer lists and restores its options from the registry. Choosing an alignment
' refreshes the list of sample series. Accept crosses each sample line in plan with the curves on
' the checked layers and writes the hits as tagged 3D polylines. IsInit keeps the selection
' handler idle until Load has filled the lists, and closing the form stores the options back to
' the registry.
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp

Public Class SecSampleObjects

#Region "Variables"
    ''' <summary>
    ''' Stays True while Load fills AliLst, so setting SelectedIndex there does not run the refresh
    ''' early; Load clears it and then calls the handler once itself.
    ''' </summary>
    Private IsInit As Boolean = True
    Private AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Used both as the registry subkey for this form's options and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SecIntObj"
    Private StaFmt As String = MapDefault.AliStaFmt
#End Region

#Region "Private"

    ''' <summary>
    ''' Looks up the alignment by the name in AliLst, proposes "&lt;name&gt;-Sections" as the series
    ''' name and refills SmpLst with that alignment's series. Accept is enabled even when SmpLst
    ''' stays empty.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged

        If IsInit = False Then
            Using Trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                Dim Inf As MapWorks.Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)
                SerNam.Text = AliLst.Text & "-Sections"
                SmpLst.Items.Clear()
                SmpLst.Items.AddRange(ComSections.GetSeriesNames(Inf.HorOid).ToArray)
                If SmpLst.Items.Count > 0 Then SmpLst.SelectedIndex = 0
                Trans.Commit()
            End Using

            Accept.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The form is hidden so the user can pick in the drawing, and it is shown again whether or not
    ''' the pick succeeded.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click

        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)

        Dim PtPo As New Editorinput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PtPo.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PtRe As Editorinput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(PtPo)

        If PtRe.Status = Editorinput.PromptStatus.OK Then
            Dim HorObj As ObjectId = PtRe.ObjectId
            ' Only reads happen here, so the transaction is disposed without a commit.
            Using SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                Dim Inf As MapWorks.Alignments.AlignInfo = Alignments.GetInfo(HorObj)

                If Inf.HorOid.IsValid Then
                    AliLst.Text = Inf.AliNam
                    ' Echoes the name and the range, for example "DS> Alignment: A1 (0.00 >
                    ' 1250.50)".
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Alignment: " & Inf.AliNam &
                                     " (" & Inf.BegSta.ToString("0.00") & " > " & Inf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)

    End Sub

    ''' <summary>
    ''' Makes a section of each sample line of the chosen sample series: the points where the line
    ''' crosses, in plan, the curves on the checked layers, each at the crossed curve's elevation,
    ''' in order along the line. The sections (3D polylines on DrwLay) carry the series SerNam.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' Both checks run before any transaction is opened, so a rejected run changes nothing.
        If SecLay.CheckedItems.Count = 0 Then
            MsgBox("No Layer Selected", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If SerNam.Text.Length = 0 Then
            MsgBox("Series Name is Blank", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            ' Model space is opened for write because new polylines are appended to it, and it is
            ' also scanned for curves.
            Dim TbsDrw As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            Dim Info As Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)

            If Info.HorOid.IsValid Then

                ' Each entry pairs a Double key with a sample line id; the entry count sets the
                ' progress length.
                Dim Dict As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(Info.HorOid, SmpLst.Text, False)
                ' The same application name is read back by SerPik_Click when it takes a series
                ' from a picked object.
                SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_SECSRC")
                Dim LayOid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, DrwLay.Text, -1)

                ' Earlier sections of this alignment and series are replaced.
                If DelOld.Checked Then
                    For Each Oid As ObjectId In ComSections.GetAllSectionIds(Info.HorOid)
                        Dim SecObj As Entity = Oid.GetObject(OpenMode.ForRead)
                        ' Both the alignment id and the series name must match, and the name is
                        ' compared upper-cased, so "Road-Sections" and "ROAD-SECTIONS" count as
                        ' the same series.
                        If TypeOf SecObj Is Polyline3d AndAlso ComSections.GetSectionInfo(SecObj, False).AliOid = Info.HorOid AndAlso
                           ComSections.GetSectionInfo(SecObj, False).SerNam.ToUpper = SerNam.Text.ToUpper Then
                            SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, Oid)
                        End If
                    Next
                End If

                ' The plan vertices of every curve on the checked layers.
                Dim LayChk As New List(Of String)
                ' Names are upper-cased so that the layer test below ignores case.
                For Each LayNam As String In SecLay.CheckedItems
                    LayChk.Add(LayNam.ToUpper)
                Next
                Dim CrvLst As New List(Of List(Of Geometry.Point3d))
                For Each EntOid As ObjectId In TbsDrw
                    Dim Ent As Entity = EntOid.GetObject(OpenMode.ForRead)
                    If TypeOf Ent Is Curve AndAlso LayChk.Contains(Ent.Layer.ToUpper) Then
                        Dim CrvPts As List(Of Geometry.Point3d) = SupExtEntity.Points(Ent, New PointParms)
                        ' For a closed curve the first point is repeated, so the closing segment
                        ' is tested too.
                        If CType(Ent, Curve).Closed AndAlso CrvPts.Count > 2 Then CrvPts.Add(CrvPts(0))
                        CrvLst.Add(CrvPts)
                    End If
                Next

                ' Progress advances once per sample line, including lines that yield no section.
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing:", Dict.Count)

                For Each KvP As KeyValuePair(Of Double, ObjectId) In Dict

                    ' A sample line with fewer than two points gives no segments, so nothing is
                    ' found for it.
                    Dim SmpPts As List(Of Geometry.Point3d) = ComSections.GetSamplePoints(KvP.Value, False)
                    ' Keyed by distance along the sample line, so Values come out in order from
                    ' its start; at equal distances the first hit is kept.
                    Dim Found As New SortedDictionary(Of Double, Geometry.Point3d)
                    ' Running plan length of the segments already passed.
                    Dim SmpDis As Double = 0

                    For S As Integer = 0 To SmpPts.Count - 2
                        Dim P1 As Geometry.Point3d = SmpPts(S), P2 As Geometry.Point3d = SmpPts(S + 1)
                        ' Plan length only; Z is ignored.
                        Dim SegLen As Double = Math.Sqrt((P2.X - P1.X) ^ 2 + (P2.Y - P1.Y) ^ 2)
                        For Each CrvPts As List(Of Geometry.Point3d) In CrvLst
                            For C As Integer = 0 To CrvPts.Count - 2
                                Dim Q1 As Geometry.Point3d = CrvPts(C), Q2 As Geometry.Point3d = CrvPts(C + 1)
                                ' Den is the 2D cross product of the two segment directions; near
                                ' zero means parallel or overlapping, and such pairs give no
                                ' point.
                                Dim Den As Double = (P2.X - P1.X) * (Q2.Y - Q1.Y) - (P2.Y - P1.Y) * (Q2.X - Q1.X)
                                If Math.Abs(Den) < 0.000000001 Then Continue For
                                ' T is the fraction along the sample segment and U the fraction
                                ' along the curve segment. For P1=(0,0), P2=(10,0), Q1=(4,-2),
                                ' Q2=(4,2): Den=40, T=16/40=0.4, U=20/40=0.5.
                                Dim T As Double = ((Q1.X - P1.X) * (Q2.Y - Q1.Y) - (Q1.Y - P1.Y) * (Q2.X - Q1.X)) / Den
                                Dim U As Double = ((Q1.X - P1.X) * (P2.Y - P1.Y) - (Q1.Y - P1.Y) * (P2.X - P1.X)) / Den
                                ' The bounds are inclusive, so a hit at a shared vertex can come
                                ' from two segments; the rounded key below merges those hits.
                                If T < 0 OrElse T > 1 OrElse U < 0 OrElse U > 1 Then Continue For
                                ' X and Y lie on the sample line and Z is interpolated along the
                                ' curve; in the example above, with Q1.Z=100 and Q2.Z=104, the
                                ' point is (4,0,102).
                                Dim IntPnt As New Geometry.Point3d(P1.X + T * (P2.X - P1.X), P1.Y + T * (P2.Y - P1.Y), Q1.Z + U * (Q2.Z - Q1.Z))
                                ' Objects at zero elevation are left out when IgnZer is checked.
                                If IgnZer.Checked AndAlso IntPnt.Z = 0 Then Continue For
                                ' Rounded to six decimals so that near-equal distances share one
                                ' key. For example, SmpDis=10, T=0.4 and SegLen=5 give 12.
                                Dim IntDis As Double = Math.Round(SmpDis + T * SegLen, 6)
                                If Not Found.ContainsKey(IntDis) Then Found.Add(IntDis, IntPnt)
                            Next
                        Next
                        SmpDis += SegLen
                    Next

                    ' A polyline needs at least two vertices, so lines with zero or one hit are
                    ' skipped.
                    If Found.Count >= 2 Then
                        Dim Poly3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(Found.Values.ToList), False)
                        Poly3d.SetDatabaseDefaults()
                        Poly3d.LayerId = LayOid
                        ' 256 means ByLayer, so the colour follows the layer set just above.
                        Poly3d.ColorIndex = 256
                        ' This info ties the polyline to the alignment and series, which is how a
                        ' later run with DelOld finds and replaces it.
                        Dim SecInf As New ComSections.SectionInfo With {.AliOid = Info.HorOid, .SerNam = SerNam.Text}
                        ComSections.SetSectionInfo(Poly3d, SecInf)
                        TbsDrw.AppendEntity(Poly3d)
                        Trans.AddNewlyCreatedDBObject(Poly3d, True)
                    End If

                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

                Next

                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

            End If

            ' The commit runs even when the alignment was not found; in that case nothing has
            ' changed.
            Trans.Commit()

        End Using

        Me.Close()

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

    End Sub

    ''' <summary>
    ''' Does the same as SurAll_Click; both act on SecLay.
    ''' </summary>
    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click

        For Ind As Int32 = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Ind, True)
        Next

    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click

        For Ind As Int32 = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Ind, False)
        Next

    End Sub

    ''' <summary>
    ''' Written under the same names that MainForm_Load reads, so the options carry over to the next
    ''' session.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' This works because Load sets KeyPreview, so the form sees Escape before the focused
        ' control does.
        If e.KeyCode = Keys.Escape Then Close()

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then
            Dim Frm As Control = Me
            GenForms.SetDark(Frm, AppSupport.AppUseBlu)
        End If

        If System.Diagnostics.Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text

        ' The defaults "Sections", True and True apply when nothing has been stored yet.
        DrwLay.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLay", "Sections"))

        IgnZer.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "IgnZer", True))
        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))

        Using Trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
            Dim LstAli As List(Of String) = Alignments.GetList()
            If LstAli.Count > 0 Then
                AliLst.Items.AddRange(LstAli.ToArray)
                AliLst.SelectedIndex = 0
            End If

            Dim LstLay As List(Of String) = SupExtDatabase.LayerList(SupExtDatabase.ActDbs(), False)
            DrwLay.Items.AddRange(LstLay.ToArray)
            SecLay.Items.AddRange(LstLay.ToArray)

            Trans.Commit()
        End Using

        KeyPreview = True
        IsInit = False

        ' Called directly because selection events raised while IsInit was True were ignored.
        AliLst_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    Private Sub SerPik_Click(sender As Object, e As EventArgs) Handles SmpPik.Click

        Dim PtPo As New Editorinput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PtPo.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PtRe As Editorinput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(PtPo)

        If PtRe.Status = Editorinput.PromptStatus.OK Then
            Dim SerObj As ObjectId = PtRe.ObjectId
            Using SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                Dim Obj As Entity = SerObj.GetObject(OpenMode.ForRead)

                ' Only objects that carry DSMW_SECSRC xdata are used; the fourth value of that
                ' xdata is put into SmpLst as text.
                If SupExtEntity.XdataNames(Obj).Contains("DSMW_SECSRC") Then
                    Dim Dat As Array = Obj.GetXDataForApplication("DSMW_SECSRC").AsArray
                    SmpLst.Text = CType(Dat(3), TypedValue).Value.ToString
                End If
            End Using
        End If

    End Sub

    Private Sub SurAll_Click(sender As Object, e As EventArgs) Handles SurAll.Click

        For Ind As Int32 = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Ind, True)
        Next

    End Sub

    ''' <summary>
    ''' Does the same as SelNon_Click on the same list.
    ''' </summary>
    Private Sub SurNon_Click(sender As Object, e As EventArgs) Handles SurNon.Click

        For Ind As Int32 = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Ind, False)
        Next

    End Sub

#End Region

End Class
