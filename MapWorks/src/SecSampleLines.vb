' Builds cross-section sample lines across a horizontal alignment polyline in the active drawing,
' driven from a grid of stations. Load restores settings from the registry and fills the alignment
' and layer lists. Picking an alignment loads its station range into AliInf, which both SmpAdd and
' Accept then read. SmpAdd fills the grid with stations from the ends, a fixed interval and the
' curve points, skipping stations already listed. Accept draws one three-vertex polyline for each
' checked row, tags it with the series, and can first erase that series' earlier samples.
Imports DotNetSupp.GenDataGrid
Imports DotNetSupp.GenStrings
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class SecSampleLines

    ''' <summary>
    ''' Stays True until Load has filled the lists, so the SelectedIndex change made during Load
    ''' does not run the alignment handler early.
    ''' </summary>
    Dim IsInit As Boolean = True           'Form Is Initalizing
    ''' <summary>
    ''' Shared between the alignment handler, SmpAdd and Accept; it holds the selected alignment's
    ''' polyline id and begin and end stations.
    ''' </summary>
    Dim AliInf As New Alignments.AlignInfo

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim PntNor As Double, PntEas As Double
        If SerNam.Text.Length > 0 Then
            If SmpGrd.RowCount > 0 Then
                Using ATrans As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim BlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                    ' Erases the samples already stored for this alignment and series name, so
                    ' rerunning does not stack duplicates. The HasAppId test skips the lookup when
                    ' the drawing has never registered the sample app id.
                    If DelOld.Checked Then
                        If HasAppId(ActDbs, "DSMW_SECSMP") Then
                            Dim SmpCol As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AliInf.HorOid, SerNam.Text, False)
                            For Each Item In SmpCol
                                ObjectErase(ActDbs, Item.Value)
                            Next
                        End If
                    End If
                    'Make Sure Application Identifier Data is Present
                    RegAppAdd(ActDbs, "DSMW_SECSMP")

                    Dim Oid_SecLay As ObjectId = LayerAdd(ActDbs, DrwLay.Text, -1)
                    ' Needs the transaction opened above, since GetObject is called directly on
                    ' the ObjectId.
                    Dim AliPol As Polyline = AliInf.HorOid.GetObject(OpenMode.ForRead)
                    ProgressInit(ActEdt, "Processing:", SmpGrd.RowCount)
                    'Loop Through Rows in the Grid
                    For i = 0 To SmpGrd.RowCount - 1
                        ' Column 0 is the row's include checkbox; columns 1 to 3 hold station,
                        ' left offset and right offset.
                        If SmpGrd(0, i).Value = True Then
                            '--------------------------------------------------------------------------------
                            'Get Left And Right Maximum Offsets and Station Values for Row
                            Dim SmpSta As Double = SmpGrd(1, i).Value
                            Dim NegOff As Double = SmpGrd(2, i).Value
                            Dim PosOff As Double = SmpGrd(3, i).Value
                            '--------------------------------------------------------------------------------
                            'Get Alignment Curve Centerline Point
                            Dim RelDis1 As Double = SmpSta - AliInf.BegSta
                            ' Converts a station to a distance along the polyline; for example
                            ' BegSta 1000 and station 1250 give 250 from the polyline start.
                            Dim Cen1Pnt As Point3d = AliPol.PointAtDist(RelDis1, True)
                            ' The left point uses the negated offset and the right point the
                            ' positive one. PntNor and PntEas come back through the call. If
                            ' either location fails, the row is skipped without a message.
                            If Alignments.PointLocation(AliInf.HorOid, SmpSta, 0 - NegOff, PntNor, PntEas) Then
                                ' X is easting and Y is northing.
                                Dim NegPnt As New Point3d(PntEas, PntNor, 0)
                                If Alignments.PointLocation(AliInf.HorOid, SmpSta, 0 + PosOff, PntNor, PntEas) Then
                                    Dim PosPnt As New Point3d(PntEas, PntNor, 0)
                                    Dim TmpPts As New List(Of Point3d)
                                    ' Vertex order is left, centerline, right, so each line runs
                                    ' from the left side to the right side.
                                    TmpPts.AddRange({NegPnt, Cen1Pnt, PosPnt})
                                    Dim ResPlo As Polyline = BlkRec.AddLwPolyline(TmpPts, Nothing)
                                    ResPlo.LayerId = Oid_SecLay
                                    Dim SmpInf As New ComSections.SampleInfo With {.AliOid = AliInf.HorOid,
                                                                                   .SerNam = SerNam.Text}
                                    ' Attaches the alignment and series data, which later runs use
                                    ' when DelOld is checked.
                                    ComSections.SetSampleInfo(ResPlo, SmpInf)
                                End If
                            End If
                        End If
                        ' Runs for every row, checked or not, so the count matches the total given
                        ' to ProgressInit.
                        ProgressBump(ActEdt)
                    Next
                    ' If anything throws before this point, the Using block disposes the
                    ' transaction uncommitted, so neither the erasures nor the new lines are kept.
                    ATrans.Commit()
                End Using
                ProgressStop(ActEdt)
                Close()
            Else
                MsgBox("No Sample Rows Designated", MsgBoxStyle.Exclamation, Text)
            End If
        Else
            MsgBox("Series Name is Blank", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        If Not IsInit Then
            Using ATrans As Transaction = ActDbs.TransactionManager.StartTransaction
                AliInf = Alignments.GetInfo(AliLst.Text)
                BegSta.Text = AliInf.BegSta.ToString(MapDefault.AliStaFmt)
                EndSta.Text = AliInf.EndSta.ToString(MapDefault.AliStaFmt)
                ' Replaces any typed series name each time the alignment changes; for example
                ' alignment "Main" gives "Main-Samples".
                SerNam.Text = AliLst.Text & "-Samples"
                ATrans.Commit()
            End Using
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Settings are stored under ObjKey, and Load reads them back with the same names.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "StaInt", StaInt.Text)
        RegPutValue("MapWorks", ObjKey, "MaxLft", MaxLft.Text)
        RegPutValue("MapWorks", ObjKey, "MaxRgt", MaxRgt.Text)
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        RegPutValue("MapWorks", ObjKey, "SmpBeg", SmpBeg.Checked)
        RegPutValue("MapWorks", ObjKey, "SmpEnd", SmpEnd.Checked)
        RegPutValue("MapWorks", ObjKey, "SmpPcs", SmpPcs.Checked)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SetFrm As Control = Me
        If DarkTheme(ActEdt()) Then GenForms.SetDark(SetFrm, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ' These defaults apply only when nothing has been saved yet.
        StaInt.Text = RegGetValue("MapWorks", ObjKey, "StaInt", "50.0")
        MaxLft.Text = RegGetValue("MapWorks", ObjKey, "MaxLft", "50.0")
        MaxRgt.Text = RegGetValue("MapWorks", ObjKey, "MaxRgt", "50.0")
        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "Sections")
        SmpBeg.Checked = RegGetValue("MapWorks", ObjKey, "SmpBeg", True)
        SmpEnd.Checked = RegGetValue("MapWorks", ObjKey, "SmpEnd", True)
        SmpPcs.Checked = RegGetValue("MapWorks", ObjKey, "SmpPcs", True)
        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", True)
        Using ATrans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AliLst As List(Of String) = Alignments.GetList
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                ' This fires the change handler, but IsInit is still True, so it returns without
                ' loading anything.
                Me.AliLst.SelectedIndex = 0
            End If
            Dim LayLst As List(Of String) = LayerList(ActDbs, False)
            DrwLay.Items.AddRange(LayLst.ToArray)
            ATrans.Commit()
        End Using
        IsInit = False
        ' Loads the first alignment now that IsInit is False.
        AliLst_SelectedIndexChanged(Nothing, Nothing)
        KeyPreview = True
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown runs after Load, so an empty list here means the drawing has no alignments and
        ' Accept stays disabled.
        If AliLst.Items.Count = 0 Then
            DoEvents()
            MsgBox("No Alignmentns Found", MsgBoxStyle.Exclamation, Text)
            Accept.Enabled = False
        Else
            Accept.Enabled = True
        End If
    End Sub

    Dim ObjKey As String = "SecSmpLin"

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub PikLft_Click(sender As Object, e As EventArgs) Handles PikLft.Click
        Dim DistOpt As New PromptDistanceOptions(vbCrLf & "DS> Pick Left Distance:")
        Dim Dist As PromptDoubleResult = ActEdt.GetDistance(DistOpt)
        If Dist.Status = PromptStatus.OK Then MaxLft.Text = Dist.Value.ToString("0.000")
    End Sub

    Private Sub PikRgt_Click(sender As Object, e As EventArgs) Handles PikRgt.Click
        Dim DistOpt As New PromptDistanceOptions(vbCrLf & "DS> Pick Right Distance:")
        Dim Dist As PromptDoubleResult = ActEdt.GetDistance(DistOpt)
        If Dist.Status = PromptStatus.OK Then MaxRgt.Text = Dist.Value.ToString("0.000")
    End Sub

    Private Sub SmpAdd_Click(sender As Object, e As EventArgs) Handles SmpAdd.Click
        Dim StaLst As New List(Of Double)
        ' The parsed values are cached in the Tags, and new grid rows take their offsets from
        ' them.
        MaxLft.Tag = ToDouble(MaxLft.Text)
        MaxRgt.Tag = ToDouble(MaxRgt.Text)
        StaInt.Tag = ToDouble(StaInt.Text)
        If SmpBeg.Checked Then StaLst.Add(ToDouble(BegSta.Text))
        If SmpEnd.Checked Then StaLst.Add(ToDouble(EndSta.Text))
        ' The begin and end stations are passed to RoundBy with the interval in opposite signs,
        ' and the loop below runs between the two results.
        Dim BegRnd As Double = RoundBy(ToDouble(BegSta.Text), 0.0 + StaInt.Tag)
        Dim EndRnd As Double = RoundBy(ToDouble(EndSta.Text), 0.0 - StaInt.Tag)
        ' A zero interval would make the For loop step by 0 and never end, so the interval loop is
        ' skipped.
        If CDbl(StaInt.Tag) <> 0 Then
            For i = BegRnd To EndRnd Step StaInt.Tag
                StaLst.Add(i)
            Next
        End If
        If SmpPcs.checked Then
            Using ATrans As Transaction = ActDbs.TransactionManager.StartTransaction
                Using AliPol As Polyline = Alignments.GetPolyLine(AliInf.HorOid)
                    ' Keys are distances along the polyline, so adding BegSta turns them into
                    ' stations; for example BegSta 1000 and key 320.5 give 1320.5.
                    Dim StaPcs As List(Of KeyValuePair(Of Double, String)) = CurveInfo(AliPol)
                    For Each Tmp In StaPcs
                        StaLst.Add(AliInf.BegSta + Tmp.Key)
                    Next
                End Using
                ATrans.Commit()
            End Using
        End If
        StaLst.Sort()
        For Each Sta In StaLst
            Dim RowFnd As Boolean = False
            For i = 0 To SmpGrd.RowCount - 1
                ' Exact equality against rows already in the grid, so a station produced twice
                ' (for example, a begin station that also falls on the interval) or left from an
                ' earlier click is added only once.
                If SmpGrd(1, i).Value = Sta Then
                    RowFnd = True
                    Exit For
                End If
            Next
            ' New rows start checked and take the current left and right offsets.
            If RowFnd = False Then SmpGrd.Rows.Add(True, Sta, MaxLft.Tag, MaxRgt.Tag)
        Next
        ' Re-sorts by station because new rows are appended after rows from earlier clicks.
        GenDataGrid.Sort(SmpGrd, 1, "A")
    End Sub
End Class
