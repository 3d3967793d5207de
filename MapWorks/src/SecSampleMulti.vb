' Samples elevations from one or more surfaces across the sample lines of an alignment's section
' series, and tabulates them. Picking an alignment fills the series list. Picking a series fills
' the section grid, with each sample line's id in its row Tag, and the surface grid, with the
' series' own surfaces checked first. The process button turns the checked sections, checked
' surfaces and offset settings into dictionaries keyed by station/offset and by rounded point,
' then lays RepDic out in a portrait or landscape grid that the toolbar buttons export. On
' closing, the settings go to the registry and the sampled points may be plotted as survey points.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp

Public Class SecSampleMulti
    Private AliInf As Alignments.AlignInfo
    Private LinLst As New List(Of Segment)
    ''' <summary>
    ''' Registry subkey for this form's settings, and the help key passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "SecSmpMul"
    ''' <summary>
    ''' Station of each sample line in the chosen series, mapped to its sample line id; replaced
    ''' whenever the series changes.
    ''' </summary>
    Private SmpDic As New Dictionary(Of Double, ObjectId)
    ''' <summary>
    ''' Every surface in the drawing by name, filled once at load; used to list the surfaces that do
    ''' not belong to the chosen series.
    ''' </summary>
    Private SurDic As New Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' Acts as the extraction cache: ResPrc only re-samples when it is empty, so handlers that
    ''' change the alignment, offsets or grid rows clear it.
    ''' </summary>
    Private RepDic As New Dictionary(Of GenDouble.DoublePair, List(Of GenStrings.StringPair))   'Rember Sta/Ofs is primary key
    ''' <summary>
    ''' Neither this nor RefDic is cleared by any handler here, so points accumulate over every
    ''' extraction in the session, and all of them are offered for plotting at close.
    ''' </summary>
    Private PntDic As New Dictionary(Of Point3d, List(Of GenStrings.StringPair))                'Name/Elevation is the ordered list
    ''' <summary>
    ''' Only the first Sta/Ofs seen for a point is kept; later hits on the same rounded point are
    ''' ignored.
    ''' </summary>
    Private RefDic As New Dictionary(Of Point3d, GenDouble.DoublePair)                          'Point has Sta/Ofs connection for export
    ''' <summary>
    ''' Background for the station header rows of the landscape layout; switched to dark gray under
    ''' the dark theme at load.
    ''' </summary>
    Private HdrBak As Color = Color.Gainsboro

    ''' <summary>
    ''' Lets the user pick an alignment in the drawing instead of from the list; an entity that
    ''' yields no valid horizontal alignment id leaves the previous AliInf untouched.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        Dim PeoPtr As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PeoPtr.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PerRes As PromptEntityResult = ActEdt.GetEntity(PeoPtr)
        If PerRes.Status <> PromptStatus.OK Then Exit Sub
        Dim SelOid As ObjectId = PerRes.ObjectId

        Using ActDbs.TransactionManager.StartTransaction

            Dim NewInf As Alignments.AlignInfo = Alignments.GetInfo(SelOid)
            If NewInf.HorOid.IsValid = False Then Exit Sub
            AliInf = NewInf
            AliLst.Text = AliInf.AliNam
            EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)

        End Using

    End Sub

    ''' <summary>
    ''' Loads the series names of the chosen alignment and selects the first, which raises SerLst's
    ''' change event and so fills the section and surface grids; with no series the list stays
    ''' empty. The cache is cleared because the sections change with the alignment.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        Using ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
            Dim SerNam As List(Of String) = ComSections.GetSeriesNames(AliInf.HorOid)
            SerLst.Items.Clear()
            If SerNam.Count > 0 Then
                SerLst.Items.AddRange(SerNam.ToArray)
                SerLst.SelectedIndex = 0
            End If
        End Using
        RepDic.Clear()
    End Sub

    ''' <summary>
    ''' Saves the four settings, then, if plotting is on and any points were sampled, offers to
    ''' create survey points from PntDic. Answering No only skips plotting; the form still closes
    ''' because the close is never cancelled.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwPnt", DrwPnt.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntVal", IntVal.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PagPor", PagPor.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PagLan", PagLan.Checked)
        If DrwPnt.Checked = True And PntDic.Count > 0 Then
            Dim Msg As String = ""
            Msg = Msg & "The plot points toggle is on and points were" & vbCrLf
            Msg = Msg & "calculated in this session.  Would you like" & vbCrLf
            Msg = Msg & "to plot the survey points at this time?"
            If MsgBox(Msg, vbYesNo, "Plot Section Points") <> vbYes Then Exit Sub

            Dim StrDTS As Date = Now
            EchoString(ActEdt, "DS> Plotting Section Points ... ", False)
            GenSystem.DoEvents()
            Dim PntLst As New List(Of SurveyPoint)

            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                ' One survey point per unique rounded sample point. The elevation is left at zero,
                ' and the sampled elevations ride along in Extended, keyed by surface name, after
                ' Station and Offset.
                For Each P As KeyValuePair(Of Point3d, List(Of GenStrings.StringPair)) In PntDic
                    Dim SurPnt As New SurveyPoint
                    SurPnt.Point = "<Auto>"
                    SurPnt.Northing = P.Key.Y
                    SurPnt.Easting = P.Key.X
                    SurPnt.Elevation = 0
                    SurPnt.Layer = CType(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("CLAYER"), String)
                    Dim NewDic As New Dictionary(Of String, String)
                    If RefDic.ContainsKey(P.Key) = True Then
                        Dim StaOfs As GenDouble.DoublePair = RefDic(P.Key)
                        NewDic.Add("Station", StaOfs.Item1)
                        NewDic.Add("Offset", StaOfs.Item2)
                        ' The offset is rounded to a whole number in the description, e.g. -30.4
                        ' shows as -30; Extended keeps the unrounded value.
                        SurPnt.RawDescription = "Sta:" & FmtStation(StaOfs.Item1, 0) & " Ofs:" & StaOfs.Item2.ToString("0")
                    End If
                    For Each S As GenStrings.StringPair In P.Value
                        NewDic.Add(S.Item1, S.Item2)
                    Next
                    SurPnt.Extended = NewDic        'extra info for points....
                    PntLst.Add(SurPnt)
                Next
                Points.Add(PntLst, False, GenDateTime.DateTimeKey(Nothing))
                Trans.Commit()
                Redraw(ActEdt, Nothing, 1)
            End Using
            EchoString(ActEdt, "DS> Plotting Section Points ... " & Now.Subtract(StrDTS).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()
        End If
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    ''' <summary>
    ''' Applies the theme and saved settings, then fills the alignment list and an unchecked surface
    ''' grid. Selecting the first alignment starts the chain of AliLst and SerLst change handlers,
    ''' which replaces the surface grid with the series' surfaces.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) = True Then
            HdrBak = Color.FromArgb(64, 64, 64)
            GenForms.SetDark(Me, AppUseBlu)
        End If

        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text

        ' Clips the pick button to a region 4 pixels inside its edges on every side.
        Dim PikBnd As New Rectangle(4, 4, AliPik.Width - 8, AliPik.Height - 8)
        AliPik.Region = New System.Drawing.Region(PikBnd)


        DrwPnt.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwPnt", False), Boolean)
        PagPor.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PagPor", False), Boolean)
        PagLan.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PagLan", True), Boolean)
        ' Defaults apply on first use: landscape layout, no plotting, interval 20.0.
        IntVal.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "IntVal", "20.0"), String)

        Using ActDbs.TransactionManager.StartTransaction
            ' The local AliLst and SurDic shadow the control and field of the same name, hence the
            ' Me. qualifiers below.
            Dim AliLst As List(Of String) = Alignments.GetList
            If AliLst.Count > 0 Then Me.AliLst.Items.AddRange(AliLst.ToArray)
            Dim SurDic As Dictionary(Of String, String) = Surfaces.GetNameDict
            For Each S As KeyValuePair(Of String, String) In SurDic
                SurGrd.Rows.Add(False, S.Key)
                Me.SurDic.Add(S.Key, Surfaces.GetObjectId(S.Key))
            Next

            If AliLst.Count > 0 Then
                Me.AliLst.SelectedIndex = 0
                ' Processing is enabled only when the drawing has at least one alignment.
                ResPrc.Enabled = True
            End If
        End Using

        ' Lets the form see Escape before the focused control does, so KeyDown can close it.
        KeyPreview = True

    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Exit Sub
    End Sub

    ''' <summary>
    ''' These three lists hold the last extraction's offsets, surfaces and stations. They live as
    ''' fields because the grid build in ResPrc reuses them when RepDic is still cached and
    ''' extraction is skipped.
    ''' </summary>
    Private StaLst As New List(Of Double)
    Private OfsLst As New List(Of Double)
    Private SurLst As New List(Of String)
    ''' <summary>
    ''' Extracts elevations only when RepDic is empty, then rebuilds the result grid from RepDic in
    ''' the chosen layout, so switching layouts re-renders without sampling again.
    ''' </summary>
    Private Sub ResPrc_Click(sender As Object, e As EventArgs) Handles ResPrc.Click

        If RepDic.Count = 0 Then

            Dim StrDTS As Date = Now
            EchoString(ActEdt, "DS> Extracting Sta/Elev Data ... ", False)
            GenSystem.DoEvents()

            OfsLst.Clear()
            SurLst.Clear()
            StaLst.Clear()

            '-------------------------
            'step 1: Determine which surfaces are selected and get a master elevation list
            '-------------------------
            Dim StrInt As Double = GenStrings.ToDouble(IntVal.Text)
            ' Offsets run outward from the centerline: left ones count down from LftMax by the
            ' interval, and right ones count up from the interval. Example: LftMax 50, RgtMax 50
            ' and interval 20 give -50, -30, 0, 20, 40. An interval of 0 yields only the
            ' centerline.
            Dim StrLft As Double = GenStrings.ToDouble(LftMax.Text)
            If StrInt <> 0 Then
                For Ofs As Double = StrLft To StrInt Step -StrInt
                    OfsLst.Add(-Ofs)
                Next
            End If
            OfsLst.Add(0)
            Dim StrRgt As Double = GenStrings.ToDouble(RgtMax.Text)
            If StrInt <> 0 Then
                For Ofs As Double = StrInt To StrRgt Step StrInt
                    OfsLst.Add(Ofs)
                Next
            End If

            ' Column 0 is the check box and column 1 the surface name.
            For C As Integer = 0 To SurGrd.Rows.Count - 1
                If SurGrd(0, C).Value = True Then SurLst.Add(SurGrd(1, C).Value)
            Next

            '--------------------------
            'Step 2: Extract elevations
            '--------------------------

            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                ' ElevAtPoint takes no surface argument, so each surface is activated for its own
                ' pass and deactivated after it.
                For Each S As String In SurLst
                    Surfaces.Activate(S)
                    For R As Integer = 0 To SecGrd.Rows.Count - 1
                        If SecGrd(0, R).Value = True Then
                            'Point3d list of a transverse line to a section
                            'Index=0 Left edge of section
                            'Index=1 At centerline of alignment
                            'Index=2 Right edge of section
                            Dim TraLin As List(Of Point3d) = ComSections.GetSamplePoints(SecGrd.Rows(R).Tag, False)
                            ' The station is read back from the grid's formatted text and becomes
                            ' part of every key for this section.
                            Dim CurSta As Double = GenStrings.ToDouble(SecGrd(1, R).Value.ToString)
                            For Each Ofs As Double In OfsLst
                                Dim P As Point3d     'point
                                If Ofs = 0 Then
                                    'is the center of an alignment
                                    P = TraLin(1)
                                ElseIf Ofs < 0 Then
                                    'in the left part of a section
                                    P = ExtMath.PntOnLine(TraLin(1), TraLin(0), Math.Abs(Ofs))
                                ElseIf Ofs > 0 Then
                                    'in the right part of a section
                                    P = ExtMath.PntOnLine(TraLin(1), TraLin(2), Math.Abs(Ofs))
                                End If

                                ' Rounding to 3 decimals makes the same offset on the same section
                                ' give an identical Point3d on every surface pass, so PntDic and
                                ' RefDic gather all surfaces under one key.
                                P = SupExtPoint3d.Rounded(P, 3)

                                Dim StrElv As Double = Surfaces.ElevAtPoint(P)
                                Dim StrPnt As New GenStrings.StringPair(S, StrElv.ToString("0.000"))

                                Dim ReaSta As Double = CurSta
                                Dim ReaOfs As Double = Ofs

                                ' When neither key exists yet, this same list instance goes into
                                ' both PntDic and RepDic, so an add through one shows in the
                                ' other; the Contains checks keep a surface from being listed
                                ' twice.
                                Dim NewLst As New List(Of GenStrings.StringPair)
                                NewLst.Add(StrPnt)

                                Dim StaOfs As New GenDouble.DoublePair(ReaSta, ReaOfs)

                                If PntDic.ContainsKey(P) = False Then
                                    PntDic.Add(P, NewLst)
                                Else
                                    If PntDic(P).Contains(StrPnt) = False Then PntDic(P).Add(StrPnt)
                                End If

                                If RefDic.ContainsKey(P) = False Then
                                    RefDic.Add(P, StaOfs)
                                End If

                                ' StaOfs is a new pair each time, so matching an existing key
                                ' relies on DoublePair comparing by value.
                                If RepDic.ContainsKey(StaOfs) = False Then
                                    RepDic.Add(StaOfs, NewLst)
                                Else
                                    If RepDic(StaOfs).Contains(StrPnt) = False Then RepDic(StaOfs).Add(StrPnt)
                                End If

                            Next
                            ' Stations are recorded once each, in section grid order, for the
                            ' landscape layout.
                            If StaLst.Contains(CurSta) = False Then StaLst.Add(CurSta)
                        End If
                    Next
                    Surfaces.Deactivate()
                Next
            End Using

            EchoString(ActEdt, "DS> Extracting Sta/Elev Data ... " & Now.Subtract(StrDTS).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()
        End If

        '---------------------------
        'Step 3: Build and the grid
        '---------------------------

        If RepDic.Count > 0 Then

            Dim strDTS As Date = Now
            EchoString(ActEdt, "DS> Populating Data Grid ... ", False)
            GenSystem.DoEvents()

            ResGrd.SuspendLayout()

            ResGrd.Rows.Clear()
            ResGrd.Columns.Clear()

            ' Portrait: one row per Sta/Ofs key, with a column per surface, found by using the
            ' surface name as the column name.
            If PagPor.Checked = True Then
                ResGrd.Columns.Add("StaCol", "Station")
                ResGrd.Columns.Add("OfsCol", "Offset")
                For Each S As String In SurLst
                    ResGrd.Columns.Add(S, S)
                Next
                For Each Itm As KeyValuePair(Of GenDouble.DoublePair, List(Of GenStrings.StringPair)) In RepDic
                    Dim Rix As Integer = ResGrd.Rows.Add()
                    Dim Lst As List(Of GenStrings.StringPair) = Itm.Value
                    ResGrd("StaCol", Rix).Value = FmtStation(Itm.Key.Item1, FmtCode.NoLabel)
                    ResGrd("OfsCol", Rix).Value = Itm.Key.Item2.ToString("0.000")
                    For Each Val As GenStrings.StringPair In Lst
                        ResGrd(Val.Item1, Rix).Value = GenStrings.ToDouble(Val.Item2).ToString("0.000")
                    Next
                Next
                For C As Integer = 0 To ResGrd.Columns.Count - 1
                    ResGrd.Columns(C).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ResGrd.Columns(C).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Next
            ElseIf PagLan.Checked = True Then

                ' Landscape: each station gets a shaded header row, one row per surface and, with
                ' exactly two surfaces, a Difference row. Columns 0 and 1 hold labels, and each
                ' later column is one offset.
                ResGrd.Columns.Add("ColOne", "")
                ResGrd.Columns.Add("ColTwo", "")
                For Each F As Double In OfsLst
                    ' Columns are named by the offset rounded to a whole number. The lookup below
                    ' takes the exact offset from OfsLst, in column order, as the RepDic key.
                    ResGrd.Columns.Add(F.ToString("0"), F.ToString("0"))
                Next
                Dim ResRow As Integer
                For Each S As Double In StaLst          'StaLst is already sorted
                    ResRow = ResGrd.Rows.Add
                    ResGrd(0, ResRow).Value = "Station:"
                    ResGrd(1, ResRow).Value = FmtStation(S, FmtCode.NoLabel)
                    For C As Integer = 0 To ResGrd.Columns.Count - 1
                        ResGrd(C, ResRow).Style.BackColor = HdrBak
                    Next
                    Dim DifRow As Integer = -1
                    ' Maps each surface name to its row within this station's block, so values
                    ' land on the right row.
                    Dim SurRix As New Dictionary(Of String, Integer)
                    For Each SurNam As String In SurLst
                        ResRow = ResGrd.Rows.Add
                        ResGrd(0, ResRow).Value = SurNam
                        SurRix.Add(SurNam, ResRow)
                    Next
                    If SurLst.Count = 2 Then
                        ResRow = ResGrd.Rows.Add
                        ResGrd(0, ResRow).Value = "Difference:"
                        DifRow = ResRow
                    End If
                    For C As Integer = 2 To ResGrd.Columns.Count - 1
                        Dim OffRea As Double = OfsLst(C - 2)
                        Dim StaOfs As New GenDouble.DoublePair(S, OffRea)
                        ' A station/offset with no sample leaves its cells blank.
                        If RepDic.ContainsKey(StaOfs) = True Then
                            Dim Lst As List(Of GenStrings.StringPair) = RepDic(StaOfs)
                            For Each Sur As GenStrings.StringPair In Lst
                                Dim ResCol As Integer = SurRix(Sur.Item1)           'Surface name
                                ResGrd(C, ResCol).Value = GenStrings.ToDouble(Sur.Item2).ToString("0.000")      'Value
                            Next
                            If DifRow > -1 Then
                                ' The difference is computed by GenDouble.Subtract from the first
                                ' and second surface rows, which are the two rows added just above
                                ' the Difference row.
                                Dim ValOne As Double = ResGrd(C, DifRow - 2).Value         'both value rows come before
                                Dim ValTwo As Double = ResGrd(C, DifRow - 1).Value
                                ResGrd(C, DifRow).Value = GenDouble.Subtract(ValOne, ValTwo).ToString("0.000")
                            End If
                        End If

                    Next
                Next
                For C As Integer = 0 To ResGrd.Columns.Count - 1
                    ResGrd.Columns(C).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ResGrd.Columns(C).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ResGrd.Columns(C).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Next
            End If

            ResGrd.ResumeLayout()

            EchoString(ActEdt, "DS> Populating Data Grid ... " & Now.Subtract(strDTS).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the section grid from the series' sample lines and sets the offset limits to the
    ''' widest left and right sample widths found; both start at 0, so the limits are never
    ''' negative.
    ''' </summary>
    Private Sub SerLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SerLst.SelectedIndexChanged

        Using ActDbs.TransactionManager.StartTransaction
            '-----------------------------------------------------
            'Get sample ids and setup the section grid column
            '-----------------------------------------------------
            SmpDic = ComSections.GetSampleIds(AliInf.HorOid, SerLst.Text, False)
            SecGrd.SuspendLayout()
            SecGrd.Rows.Clear()
            Dim MaxLft As Double
            Dim MaxRgt As Double
            For Each S As KeyValuePair(Of Double, ObjectId) In SmpDic
                ' Each row starts checked; column 1 holds the formatted station that ResPrc parses
                ' back.
                Dim NewRow As Integer = SecGrd.Rows.Add(New Object() {True, FmtStation(S.Key, FmtCode.NoLabel)})
                Dim OfsTup As GenDouble.DoublePair = ComSections.GetSampleOffsets(S.Value)
                ' The row Tag carries the sample line id that ResPrc passes to GetSamplePoints.
                SecGrd.Rows(NewRow).Tag = S.Value
                MaxLft = Math.Max(MaxLft, OfsTup.Item1)
                MaxRgt = Math.Max(MaxRgt, OfsTup.Item2)
            Next
            SecGrd.CurrentCell = Nothing        'Deselects first row before turning grid back on
            SecGrd.ResumeLayout()
            '------------------
            'Setup the Offsets
            '------------------
            LftMax.Text = MaxLft.ToString("0.00")
            RgtMax.Text = MaxRgt.ToString("0.00")
            '------------------------
            'Setup the surface grid
            '------------------------
            Dim SurLst As New List(Of String)
            Dim SurDic As Dictionary(Of String, ObjectId) = ComSections.GetSampleSurfaces(AliInf.HorOid, SerLst.Text)
            SurGrd.SuspendLayout()
            SurGrd.Rows.Clear()
            For Each S As KeyValuePair(Of String, ObjectId) In SurDic
                SurGrd.Rows.Add(True, S.Key)
                SurLst.Add(S.Key)
            Next
            For Each S As KeyValuePair(Of String, ObjectId) In Me.SurDic
                If SurLst.Contains(S.Key) = True Then Continue For
                SurGrd.Rows.Add(False, S.Key)
            Next
            SurGrd.CurrentCell = Nothing        'Deselects first row before turning grid back on
            SurGrd.ResumeLayout()
        End Using
    End Sub

    ''' <summary>
    ''' Commits a check box click at once, so the cell Value is current before the grid is read
    ''' rather than waiting for the cell to lose focus.
    ''' </summary>
    Private Sub SurGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles SurGrd.CurrentCellDirtyStateChanged
        If SurGrd.IsCurrentCellDirty Then
            SurGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Each export button hands over the grid as currently built, so it reflects the last layout
    ''' shown.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(ResGrd)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        GenDataGrid.SendToBrowser(ResGrd, "")
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(ResGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(ResGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(ResGrd, False)
    End Sub

    ''' <summary>
    ''' Any change to the offset limits or interval invalidates the cached samples.
    ''' </summary>
    Private Sub AllFld_Changed(sender As Object, e As EventArgs) Handles LftMax.TextChanged, RgtMax.TextChanged, IntVal.TextChanged
        RepDic.Clear()
    End Sub

    ''' <summary>
    ''' PagLan and PagPor act as a pair of exclusive options; when both are somehow checked, ResPrc
    ''' favours PagPor.
    ''' </summary>
    Private Sub PagLan_Click(sender As Object, e As EventArgs) Handles PagLan.Click
        PagPor.Checked = False
        PagLan.Checked = True
    End Sub

    Private Sub PagPor_Click(sender As Object, e As EventArgs) Handles PagPor.Click
        PagPor.Checked = True
        PagLan.Checked = False
    End Sub

    ''' <summary>
    ''' Leaving any row clears the cache, which covers changes to the check boxes.
    ''' </summary>
    Private Sub SecGrd_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles SecGrd.RowValidating
        RepDic.Clear()      'force a reload
    End Sub
    Private Sub SurGrd_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles SurGrd.RowValidating
        RepDic.Clear()      'forces a reload
    End Sub

End Class
