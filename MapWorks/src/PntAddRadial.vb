' Generates a fan of survey points around a picked hub, one per azimuth step from a begin to an
' end azimuth at a fixed horizontal distance. The hub must be picked first: the azimuth picks and
' Accept_Click all check HubPnt.ValPik, and picking it seeds both ramp elevations with its Z. Each
' point's elevation comes from one fixed value or surface name, or from a linear ramp between a
' begin and end elevation. The increment and distance persist in the registry under ObjKey, and
' DoGray keeps the elevation inputs enabled to match the chosen option.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenMath
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports DotNetSupp.SupGenDictionary
Imports MapWorks.Points
Imports MapWorks.Surfaces

Public Class PntAddRadial
    ''' <summary>
    ''' Result of the last hub pick; HubPik_Click replaces it whole, and its ValPik flag gates the
    ''' azimuth picks and Accept_Click.
    ''' </summary>
    Private HubPnt As New PickPoint
    ''' <summary>
    ''' Registry subkey for the saved inputs and the topic key passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PntAddRad"

    '- (F) Accept_Click
    ' --- Accepts the Parameters selected
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim MinElv As Double
        Dim IncElv As Double
        Dim TrnElv As Double

        ' --- Check Hub Point
        If HubPnt.ValPik Then
            If GenStrings.IsValid(HorDis.Text) Then
                ' A zero increment is rejected here because a For loop with Step 0 would never
                ' advance.
                If ToDouble(IncAng.Text) = 0 Then
                    MsgBox("No Angle Increment Specified", MsgBoxStyle.Exclamation, Text)
                    Exit Sub
                End If
                Using apptrs As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim RadDis As Double = ToDouble(HorDis.Text)
                    Dim AziBeg As Double = ToDouble(BegAzi.Text)
                    Dim AziEnd As Double = ToDouble(EndAzi.Text)
                    ' Lets the fan cross north: begin 350 and end 10 become 350 to 370, so
                    ' azimuths past 360 reach PntPolar unchanged.
                    If AziEnd < AziBeg Then AziEnd += 360.0
                    Dim AziInc As Double = ToDouble(IncAng.Text)
                    If OptTrn.Checked Then
                        MinElv = ToDouble(TrnBeg.Text)
                        ' Elevation change per step is the elevation span over the number of
                        ' steps; begin 100, end 110, azimuths 0 to 90 by 10 gives 9 steps, so 10/9
                        ' ≈ 1.111 per point and the tenth point lands on 110.
                        IncElv = (ToDouble(TrnEnd.Text) - MinElv) / ((AziEnd - AziBeg) / AziInc)
                        TrnElv = MinElv
                    End If
                    Dim PntAry As New List(Of SurveyPoint)
                    ' The end azimuth is included when it falls on a step, so 0 to 90 by 2 yields
                    ' 46 points.
                    For Azi As Double = AziBeg To AziEnd Step AziInc
                        Dim TstNew As New SurveyPoint
                        ' Only the plan position is taken from the hub, azimuth and distance;
                        ' Elevation is set separately below.
                        TstNew.Location = PntPolar(HubPnt.PntLoc, Azi, RadDis, Double.MinValue)
                        TstNew.Point = "<Auto>"
                        If OptTrn.Checked Then
                            ' Assigned before incrementing, so the first point gets the begin
                            ' elevation.
                            TstNew.Elevation = TrnElv
                            TrnElv += IncElv
                            ' --- Single Elevation
                        Else
                            ' Empty text leaves Elevation at whatever SurveyPoint holds by
                            ' default.
                            If PntElv.Text.Length > 0 Then
                                If IsNumeric(PntElv.Text) Then
                                    ' A numeric entry is converted implicitly to the Double
                                    ' property; any other text is treated as a surface name, as
                                    ' listed in PntElv by MainForm_Load.
                                    TstNew.Elevation = PntElv.Text
                                Else
                                    TstNew.Elevation = Surfaces.ElevAtPoint(TstNew.Location, PntElv.Text)
                                End If
                            End If
                        End If
                        TstNew.RawDescription = PntDes.Text
                        PntAry.Add(TstNew)
                    Next
                    If PntAry.Count > 0 Then
                        EchoString(ActEdt, "DS> Posting Points to Drawing ... ", False)
                        Call DoEvents()
                        ' Posts every generated point at once into the group chosen in PntGrp.
                        Points.Add(PntAry, False, PntGrp.Text)
                        EchoString(ActEdt, "DS> Posting Points to Drawing ... Done.", True)
                        Call DoEvents()
                    Else
                        EchoString(ActEdt, "DS> No Qualifying Points Found !!!", True)
                        Call DoEvents()
                    End If
                    ' The form closes only after this path; each validation failure shows a
                    ' message and leaves it open for correction.
                    apptrs.Commit()
                End Using
                Close()
                Exit Sub
            Else
                MsgBox("No Horizontal Distance Specified", MsgBoxStyle.Exclamation, Text)
            End If
        Else
            MsgBox("Hub Point Not Defined", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    '- (F) BegPik_Click
    Private Sub BegPik_Click(sender As Object, e As EventArgs) Handles BegPik.Click
        If HubPnt.ValPik Then
            ' The form is hidden so the user can pick in the drawing, and shown again below
            ' whether or not the prompt was cancelled.
            FormHide(ActEdt, Me, False)
            Dim TstOptCrs As New PromptAngleOptions(vbCrLf & "DS> Begin Azimuth:")
            TstOptCrs.BasePoint = HubPnt.PntLoc
            TstOptCrs.UseBasePoint = True
            TstOptCrs.UseAngleBase = False
            Dim TstResCrs As PromptDoubleResult = ActEdt.GetAngle(TstOptCrs)
            If TstResCrs.Status = PromptStatus.OK Then
                ' GetAngle returns a math angle measured from the hub, which Math2Azimuth turns
                ' into the azimuth shown in the box.
                Dim AcdAzi As Double = Math2Azimuth(TstResCrs.Value)
                BegAzi.Text = Format(AcdAzi, "0.0000")
            End If
            FormShow(ActEdt, Me, False)
        Else
            MsgBox("Hub Point Not Defined", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    '- (F) Cancel_Click
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    '- (F) EndPik_Click
    Private Sub EndPik_Click(sender As Object, e As EventArgs) Handles EndPik.Click
        ' Same as BegPik_Click but fills EndAzi.
        If HubPnt.ValPik Then
            FormHide(ActEdt, Me, False)
            Dim TstOptCrs As New PromptAngleOptions(vbCrLf & "DS> Ending Azimuth:")
            TstOptCrs.BasePoint = HubPnt.PntLoc
            TstOptCrs.UseBasePoint = True
            TstOptCrs.UseAngleBase = False
            Dim TstResCrs As PromptDoubleResult = ActEdt.GetAngle(TstOptCrs)
            If TstResCrs.Status = PromptStatus.OK Then
                Dim AcdAzi As Double = Math2Azimuth(TstResCrs.Value)
                EndAzi.Text = Format(AcdAzi, "0.0000")
            End If
            FormShow(ActEdt, Me, False)
        Else
            MsgBox("Hub Point Not Defined", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    '- (F) HorPik_Click
    Private Sub HorPik_Click(sender As Object, e As EventArgs) Handles HorPik.Click
        ' No ValPik check here, so the rubber-band base is whatever location HubPnt currently
        ' holds.
        FormHide(ActEdt, Me, False)
        Dim TstOptDis As New PromptDistanceOptions(vbCrLf & "DS> Horizontal Distance:")
        TstOptDis.UseBasePoint = True
        TstOptDis.BasePoint = HubPnt.PntLoc
        Dim TstResDis As PromptDoubleResult = ActEdt.GetDistance(TstOptDis)
        If TstResDis.Status = PromptStatus.OK Then
            HorDis.Text = Format(TstResDis.Value, "0.0000")
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    '- (F) HubPik_Click
    Private Sub HubPik_Click(sender As Object, e As EventArgs) Handles HubPik.Click
        FormHide(ActEdt, Me, False)
        Using apptrs As Transaction = ActDbs.TransactionManager.StartTransaction
            ' SelectPoint runs inside a transaction that is committed whether or not a point was
            ' chosen.
            HubPnt = SelectPoint("DS> Hub Point:", New Point3d)
            If HubPnt.ValPik Then
                HubTxt.Text = HubPnt.PntNam
                ' Both ramp ends start at the hub's Z, so the default ramp is flat until edited.
                TrnBeg.Text = Format(HubPnt.PntLoc.Z, "0.0000")
                TrnEnd.Text = Format(HubPnt.PntLoc.Z, "0.0000")
            End If
            apptrs.Commit()
        End Using
        FormShow(ActEdt, Me, False)
    End Sub

    '- (F) HubTxt_Leave
    Private Sub HubTxt_Leave(sender As Object, e As EventArgs) Handles HubTxt.Leave

    End Sub

    '- (F) MainForm_FormClosing
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only the increment and distance are saved; azimuths, elevations and description start
        ' blank each time.
        RegPutValue("MapWorks", ObjKey, "IncAng", IncAng.Text)
        RegPutValue("MapWorks", ObjKey, "HorDis", HorDis.Text)
    End Sub

    '- (F) MainForm_Load
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' --- Set Dark Theme
        If DarkTheme(ActEdt) Then
            Call GenForms.SetDark(Me, AppUseBlu)
        End If
        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If
        ' First use falls back to an increment of 2.0 and a distance of 10.0.
        IncAng.Text = RegGetValue("MapWorks", ObjKey, "IncAng", "2.0")
        HorDis.Text = RegGetValue("MapWorks", ObjKey, "HorDis", "10.0")
        Using apptrs As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Surface names fill the elevation combo, though Accept_Click also accepts a typed
            ' number.
            PntElv.Items.AddRange(KeyArray(GetNameDict))
            Dim GrpAry As List(Of String) = GroupNames()
            If GrpAry.Count > 0 Then
                PntGrp.Items.AddRange(GrpAry.ToArray)
                ' The first group is preselected so posting has a group unless none exist.
                PntGrp.Text = PntGrp.Items(0)
            End If
            apptrs.Commit()
        End Using
        ' Run once after loading so enablement matches the initial option state.
        DoGray()
    End Sub

    '- (F) OptFix_CheckedChanged
    Private Sub OptFix_CheckedChanged(sender As Object, e As EventArgs) Handles OptFix.CheckedChanged
        ' Both option handlers refresh the same enablement.
        DoGray()
    End Sub

    '- (F) OptTrn_CheckedChanged
    Private Sub OptTrn_CheckedChanged(sender As Object, e As EventArgs) Handles OptTrn.CheckedChanged
        DoGray()
    End Sub

    '- (F) ShoHlp_Click
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub


    '- (F) DoGray
    Private Sub DoGray()
        ' --- Fixed/Assigned
        If OptFix.Checked Then
            ' Fixed mode enables the single elevation input and disables the ramp boxes, which
            ' take the form's back color; Accept_Click tests OptTrn while this tests OptFix.
            LabElv.Enabled = True
            PntElv.Enabled = True
            PntElv.BackColor = SystemColors.Window
            LabBeg.Enabled = False
            TrnBeg.Enabled = False
            TrnBeg.BackColor = BackColor
            LabEnd.Enabled = False
            TrnEnd.Enabled = False
            TrnEnd.BackColor = BackColor
            ' --- Transitioning
        Else
            ' Transition mode is the reverse: the ramp boxes are enabled with window color and the
            ' single elevation is greyed.
            LabElv.Enabled = False
            PntElv.Enabled = False
            PntElv.BackColor = BackColor
            LabBeg.Enabled = True
            TrnBeg.Enabled = True
            TrnBeg.BackColor = SystemColors.Window
            LabEnd.Enabled = True
            TrnEnd.Enabled = True
            TrnEnd.BackColor = SystemColors.Window
        End If
    End Sub
End Class
