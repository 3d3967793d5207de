' Builds survey points from picked drawing markers. Each point's number, elevation and description
' are read from labels that sit at a fixed azimuth/distance offset from the marker. Accept_Click
' collects marker positions and label texts inside one transaction. For each marker it checks up
' to three offsets against every label within the gap tolerance, then audits the points and adds
' them to the chosen group. GetAziDis fills one offset pair from two picks while OSMODE is
' temporarily changed. Form settings are read from the registry under ObjKey on load and written
' back on close.
Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenForms

Public Class PntConvRelative
    ''' <summary>
    ''' Starts True; MainForm_Load sets it False as its last step.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Used as the registry subkey for saved settings, the form Tag for FormLoad/FormSave, and the
    ''' help key.
    ''' </summary>
    Private ObjKey As String = "PntCnvRel"
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim IsCheck As Boolean = True
        ' An enabled row must have both azimuth and distance numeric. A disabled row is not
        ' checked, even if blank. Any failing row stops the whole run with the message below.
        If NumTog.Checked AndAlso (Not IsNumeric(NumAzi.Text) Or Not IsNumeric(NumDis.Text)) Then
            IsCheck = False
        End If
        If ElvTog.Checked AndAlso (Not IsNumeric(ElvAzi.Text) Or Not IsNumeric(ElvDis.Text)) Then
            IsCheck = False
        End If
        If DesTog.Checked AndAlso (Not IsNumeric(DesAzi.Text) Or Not IsNumeric(DesDis.Text)) Then
            IsCheck = False
        End If
        If IsCheck Then
            FormHide(ActEdt, Me)
            '       Pick Points for Processing
            Dim SS_Fltr As New List(Of TypedValue)
            ' Group code 0 filters by entity type, so only these five kinds reach the loop. INSERT
            ' entities arrive as AcDbBlockReference.
            SS_Fltr.Add(New TypedValue(0, "CIRCLE,INSERT,POINT,TEXT,MTEXT"))
            Dim SS_FltrObj As New SelectionFilter(SS_Fltr.ToArray)
            Dim SS_Rslt As PromptSelectionResult = ActEdt.GetSelection(SS_FltrObj)
            If SS_Rslt.Status = PromptStatus.OK Then
                Dim SS As New List(Of ObjectId)(SS_Rslt.Value.GetObjectIds)
                ' Start a transaction
                Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                    ProgressInit(ActEdt, "Processing:", SS.Count)
                    Dim AllPnt As New List(Of Point3d)
                    ' Labels are keyed by insertion point. When two labels share an identical
                    ' location, the first one read is kept and later ones are skipped by the
                    ' ContainsKey test, so Add never throws.
                    Dim AllDes As New Dictionary(Of Point3d, String)
                    For Each ID As ObjectId In SS
                        ' Dispatches on the runtime class name. Blocks, circles and points become
                        ' markers in AllPnt; text and mtext become labels in AllDes.
                        Dim Obj As String = ID.ObjectClass.Name
                        Select Case Obj
                            Case "AcDbBlockReference"
                                Dim Pnt As BlockReference = ID.GetObject(OpenMode.ForRead)
                                AllPnt.Add(Pnt.Position)

                            Case "AcDbCircle"
                                Dim Pnt As Circle = ID.GetObject(OpenMode.ForRead)
                                AllPnt.Add(Pnt.Center)

                            Case "AcDbMText"
                                Dim Pnt As MText = ID.GetObject(OpenMode.ForRead)
                                If AllDes.ContainsKey(Pnt.Location) Then
                                Else
                                    AllDes.Add(Pnt.Location, Pnt.Text)
                                End If

                            Case "AcDbPoint"
                                Dim Pnt As DBPoint = ID.GetObject(OpenMode.ForRead)
                                AllPnt.Add(Pnt.Position)

                            Case "AcDbText"
                                Dim Pnt As DBText = ID.GetObject(OpenMode.ForRead)
                                If AllDes.ContainsKey(Pnt.Position) Then
                                Else
                                    AllDes.Add(Pnt.Position, Pnt.TextString)
                                End If

                        End Select
                    Next
                    Dim NewPnt As New List(Of SurveyPoint)
                    ' Tolerance for matching an offset to a label; the test below is strictly less
                    ' than. With gap 1.00, a label 0.6 away matches and one exactly 1.0 away does
                    ' not.
                    Dim GapSiz As Double = GenStrings.ToDouble(GapVal.Text)
                    For Each Pnt As Point3d In AllPnt
                        Dim CndPnt As Boolean = False
                        ' Defaults kept when a row is disabled or no label matches: number
                        ' "<Auto>", elevation "0.00", empty description.
                        Dim CndNum As String = "<Auto>"
                        Dim CndFnd As Boolean = False
                        Dim CndElv As String = "0.00"
                        Dim CndDes As Boolean = False
                        Dim CndVal As String = ""
                        ' Each pair is rebuilt from the text boxes for every marker, so all
                        ' markers use the same offsets.
                        Dim RelNum As New GenDouble.DoublePair(GenStrings.ToDouble(NumAzi.Text), GenStrings.ToDouble(NumDis.Text))
                        Dim RelElv As New GenDouble.DoublePair(GenStrings.ToDouble(ElvAzi.Text), GenStrings.ToDouble(ElvDis.Text))
                        Dim RelDes As New GenDouble.DoublePair(GenStrings.ToDouble(DesAzi.Text), GenStrings.ToDouble(DesDis.Text))
                        ' Each role takes the first label in the loop that lies within GapSiz, not
                        ' the nearest one. Its flag then stops later labels from overriding it.
                        ' One label may serve several markers or several roles.
                        For Each Des As KeyValuePair(Of Point3d, String) In AllDes
                            If NumTog.Checked And Not CndPnt Then
                                If Distance(PntPolar(Pnt, RelNum.Item1, RelNum.Item2), Des.Key) < GapSiz Then
                                    CndNum = Des.Value
                                    CndPnt = True
                                End If
                            End If
                            If ElvTog.Checked And Not CndFnd Then
                                If Distance(PntPolar(Pnt, RelElv.Item1, RelElv.Item2), Des.Key) < GapSiz Then
                                    CndElv = Des.Value
                                    CndFnd = True
                                End If
                            End If
                            If DesTog.Checked And Not CndDes Then
                                If Distance(PntPolar(Pnt, RelDes.Item1, RelDes.Item2), Des.Key) < GapSiz Then
                                    CndVal = Des.Value
                                    CndDes = True
                                End If
                            End If
                        Next
                        ' X and Y come from the marker. Z comes from the elevation label's text,
                        ' or 0 when none matched.
                        Dim NewPnt3d As New Point3d(Pnt.X, Pnt.Y, GenStrings.ToDouble(CndElv))
                        Dim NewObj As New SurveyPoint With {
                            .Point = CndNum,
                            .Location = NewPnt3d,
                            .RawDescription = CndVal
                        }
                        NewPnt.Add(NewObj)
                    Next
                    EchoString(ActEdt, "DS> Posting Points to Drawing ... ", False)
                    GenSystem.DoEvents()
                    ' Points are audited as a list and then added in one call to the group named
                    ' in PntGrp, all before the transaction commits.
                    PointList.Audit(NewPnt)
                    Points.Add(NewPnt, False, PntGrp.Text)
                    EchoString(ActEdt, "DS> Posting Points to Drawing ... Done.", True)
                    GenSystem.DoEvents()
                    ActTrn.Commit()
                End Using
                ' The form closes only after a successful selection. A cancelled selection shows
                ' the form again instead.
                Me.Close()
            Else
                FormShow(ActEdt, Me)
            End If
        Else
            MsgBox("Missing Azimuth/Distance Information !!!", 0 + 0, Nothing)
        End If
    End Sub
    Private Sub NumPik_Click(sender As Object, e As EventArgs) Handles NumPik.Click
        GetAziDis("Num")
    End Sub
    Private Sub ElvPik_Click(sender As Object, e As EventArgs) Handles ElvPik.Click
        GetAziDis("Elv")
    End Sub
    Private Sub DesPik_Click(sender As Object, e As EventArgs) Handles DesPik.Click
        GetAziDis("Des")
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Form position is saved only when the running product is not plain AutoCAD, matching the
        ' condition in MainForm_Load.
        If ProductType(ActEdt) <> ProductEnum.AutoCAD Then
            Me.Tag = ObjKey
            FormSave(ActEdt, Me)
        End If
        ' Settings are written on every close, including Cancel and after Accept, under the same
        ' names MainForm_Load reads.
        RegPutValue("MapWorks", ObjKey, "NumTog", NumTog.Checked)
        RegPutValue("MapWorks", ObjKey, "NumAzi", NumAzi.Text)
        RegPutValue("MapWorks", ObjKey, "NumDis", NumDis.Text)
        RegPutValue("MapWorks", ObjKey, "ElvTog", ElvTog.Checked)
        RegPutValue("MapWorks", ObjKey, "ElvAzi", ElvAzi.Text)
        RegPutValue("MapWorks", ObjKey, "ElvDis", ElvDis.Text)
        RegPutValue("MapWorks", ObjKey, "DesTog", DesTog.Checked)
        RegPutValue("MapWorks", ObjKey, "DesAzi", DesAzi.Text)
        RegPutValue("MapWorks", ObjKey, "DesDis", DesDis.Text)
        RegPutValue("MapWorks", ObjKey, "GapVal", GapVal.Text)
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If ProductType(ActEdt) <> ProductEnum.AutoCAD Then
            Me.Tag = ObjKey
            FormLoad(ActEdt, Me)
        End If
        If Not System.Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Text '   Change Title
        '       Load Checkboxes
        NumTog.Checked = RegGetValue("MapWorks", ObjKey, "NumTog", True)
        NumAzi.Text = RegGetValue("MapWorks", ObjKey, "NumAzi", "")
        NumDis.Text = RegGetValue("MapWorks", ObjKey, "NumDis", "")
        ElvTog.Checked = RegGetValue("MapWorks", ObjKey, "ElvTog", True)
        ElvAzi.Text = RegGetValue("MapWorks", ObjKey, "ElvAzi", "")
        ElvDis.Text = RegGetValue("MapWorks", ObjKey, "ElvDis", "")
        DesTog.Checked = RegGetValue("MapWorks", ObjKey, "DesTog", True)
        DesAzi.Text = RegGetValue("MapWorks", ObjKey, "DesAzi", "")
        DesDis.Text = RegGetValue("MapWorks", ObjKey, "DesDis", "")
        GapVal.Text = RegGetValue("MapWorks", ObjKey, "GapVal", "1.00")
        ' Group names are read inside a transaction. The first name is preselected; with no
        ' groups, PntGrp stays empty.
        Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim PntGrps As List(Of String) = Points.GroupNames()
            If PntGrps.Count > 0 Then
                PntGrp.Items.AddRange(PntGrps.ToArray) : PntGrp.Text = PntGrp.Items(0)
            End If
            ActTrn.Commit()
        End Using
        IsInit = False
    End Sub
    ''' <summary>
    ''' Shared by all three toggles; its body is empty, so toggling has no immediate effect.
    ''' </summary>
    Private Sub NumTog_Change(sender As Object, e As EventArgs) Handles NumTog.CheckedChanged, ElvTog.CheckedChanged, DesTog.CheckedChanged
    End Sub
    Private Sub GetAziDis(FldTyp As String)
        FormHide(ActEdt, Me)
        ' The user's snap mode is saved here and restored at the end whether or not the picks
        ' succeed.
        Dim OldMod As Short = GetSystemVariable("OSMODE")
        EchoString(ActEdt, "DS> Osnap set to Center, Node, Insertion ...")
        ' 4 + 8 + 64 combines the Center, Node and Insertion snaps, so the base pick can land on a
        ' circle centre, a point node or a block insertion.
        SetSystemVariable("OSMODE", 4 + 8 + 64)
        '                                         Pick Base Node Point
        Dim PtOptn As New PromptPointOptions(vbCrLf & "DS> Pick Base Node Point:")
        Dim PtRslt As PromptPointResult = ActEdt.GetPoint(PtOptn) : If PtRslt.Status = PromptStatus.OK Then
            EchoString(ActEdt, "DS> Osnap set to Insertion ...")
            ' Only Insertion snap remains for the second pick, so it lands on a text or mtext
            ' insertion point, the same location Accept_Click uses as the label key.
            SetSystemVariable("OSMODE", 64)
            '                                             Pick Point ID
            Dim PtOptn1 As New PromptPointOptions(vbCrLf & "DS> Pick Annotation Point:")
            Dim PtRslt1 As PromptPointResult = ActEdt.GetPoint(PtOptn1) : If PtRslt1.Status = PromptStatus.OK Then
                ' Azimuth and distance run from the base to the annotation, the same direction
                ' Accept_Click later applies from each marker. They are stored to four decimals,
                ' so a pick 2 units away becomes "2.0000".
                Dim NewAzi As Double = Azimuth(PtRslt.Value, PtRslt1.Value)
                Dim NewDis As Double = Distance(PtRslt.Value, PtRslt1.Value)
                ' FldTyp chooses which pair of boxes receives the values. Any other value leaves
                ' every box unchanged.
                Select Case FldTyp
                    Case "Num" : NumAzi.Text = NewAzi.ToString("0.0000") : NumDis.Text = NewDis.ToString("0.0000")
                    Case "Elv" : ElvAzi.Text = NewAzi.ToString("0.0000") : ElvDis.Text = NewDis.ToString("0.0000")
                    Case "Des" : DesAzi.Text = NewAzi.ToString("0.0000") : DesDis.Text = NewDis.ToString("0.0000")
                End Select
            End If
        End If
        ' Runs on both success and cancellation, so the user's snap setting is always restored
        ' before the form reappears.
        SetSystemVariable("OSMODE", OldMod)
        FormShow(ActEdt, Me)
    End Sub
End Class
