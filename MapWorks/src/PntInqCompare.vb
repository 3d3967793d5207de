' Compares two survey point groups and reports, for each primary point, the secondary points lying
' within a search radius, then lets the results be exported or marked in the drawing. GenRep_Click
' loads every point into SvyLst, matches the groups into PrcDic, and fills WrkGrd through AddRow.
' TbrLab_Click reads the same PrcDic and SvyLst to place blocks or aligned dimensions, so a report
' must be generated first. An alignment chosen in AliLst or by AliPik sets AliInf, which switches
' the grid from northing/easting to station/offset whenever AliLst has a selection. Form settings
' are stored in the registry under ObjKey on close and restored on load.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports Autodesk.AutoCAD.EditorInput

Public Class PntInqCompare

    '---------------------------------------------------DECLARATIONS

    Dim AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Serves as the registry subkey for saved settings, the help topic passed to ShowHelp, and the
    ''' name of the marker block definition.
    ''' </summary>
    Dim ObjKey As String = "PntInqCmp"
    ''' <summary>
    ''' Every survey point, refilled on each report run; report rows and markers look points up in
    ''' it by point number through PointList.IndexOf.
    ''' </summary>
    Dim SvyLst As New List(Of SurveyPoint)
    ''' <summary>
    ''' Maps each primary point number to the sorted numbers of its matching secondary points;
    ''' filled by GenRep_Click and read by TbrLab_Click, so labels follow the last report run.
    ''' </summary>
    Dim PrcDic As New Dictionary(Of String, List(Of String))

    '---------------------------------------------------GENERATES THE REPORT

    Private Sub GenRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenRep.Click

        '---------------------------------------------------VARIABLES

        Dim SelGrp As List(Of SurveyPoint)
        Dim MthGrp As List(Of SurveyPoint)

        '---------------------------------------------------CHECK GROUP NAME

        If GenStrings.IsValid(PriLst.Text) = True Then
            If GenStrings.IsValid(SecLst.Text) = True Then

                '---------------------------------------------------CHECK FOR POINTS

                SelGrp = New List(Of SurveyPoint)
                MthGrp = New List(Of SurveyPoint)
                ' All three reads run inside one transaction, which is committed afterward without
                ' any changes made.
                Using ST As Transaction = ActDbs.TransactionManager.StartTransaction
                    SvyLst = Points.GetAll
                    SelGrp = Points.GetGroup(PriLst.Text)
                    MthGrp = Points.GetGroup(SecLst.Text)
                    ST.Commit()
                End Using
                If SelGrp.Count > 0 Then
                    ' Earlier results are cleared only past this point, so an empty group leaves
                    ' the previous PrcDic, and thus the labels, unchanged.
                    If MthGrp.Count > 0 Then

                        '---------------------------------------------------COMPARE POINT GROUPS

                        PrcDic.Clear()
                        Dim StaTime As Date = Now
                        ' The first echo shows only the prefix; the second, after matching,
                        ' repeats it with the elapsed seconds to four decimals. DoEvents lets the
                        ' editor repaint in between.
                        EchoString(ActEdt, "DS> Comparing (" & SelGrp.Count & ") Primary to (" & MthGrp.Count & ") Secondary Points ... ", False)
                        GenSystem.DoEvents()

                        Dim ChkDec As Boolean = GenStrings.IsValid(MthDes.Text)
                        Dim ChkInc As Boolean = GenStrings.IsValid(PriDes.Text)
                        Dim FndRad As Double = GenStrings.ToDouble(Me.FndRad.Text)
                        ' Every primary point is tested against every secondary point, so the work
                        ' grows with the product of the counts, e.g. 200 by 300 points makes
                        ' 60,000 tests.
                        For Each _A As SurveyPoint In SelGrp
                            Dim KepPnt As New List(Of String)
                            For Each _B As SurveyPoint In MthGrp
                                ' A point present in both groups is never matched with itself.
                                If _A.ObjectId.Equals(_B.ObjectId) = False Then

                                    'CHECK DESC
                                    Dim AddIt As Boolean = True
                                    ' The pattern test applies only when the primary point has a
                                    ' description; the secondary description must then match
                                    ' MthDes under VB Like wildcards, e.g. "IP*" keeps "IP 5/8"
                                    ' and drops "MON".
                                    If ChkDec = True Then
                                        If GenStrings.IsValid(_A.RawDescription) = True Then
                                            AddIt = _B.RawDescription Like MthDes.Text
                                        End If
                                    End If
                                    ' When PriDes has text, the secondary description must also
                                    ' contain it literally; String.Contains compares
                                    ' case-sensitively.
                                    If AddIt = True Then

                                        'CHECK INCLUDE
                                        If ChkInc = True Then AddIt = _B.RawDescription.Contains(PriDes.Text)
                                        If AddIt = True Then

                                            'CHECK DISTANCE OF POINTS XY
                                            Dim GetHor As Double = ExtMath.Distance(_A.Location, _B.Location, False)
                                            ' The comparison is inclusive: with a radius of 1.0, a
                                            ' point exactly 1.0 away is kept and one 1.2 away is
                                            ' not.
                                            If GetHor <= FndRad Then
                                                KepPnt.Add(_B.Point)
                                            End If

                                        End If

                                    End If

                                End If
                            Next
                            ' Primary points with no match are left out of PrcDic. Matches are
                            ' sorted by SortNumericAlpha before storing, and Dictionary.Add raises
                            ' an error on a repeated primary point number.
                            If KepPnt.Count > 0 Then
                                GenStrings.SortNumericAlpha(KepPnt)
                                PrcDic.Add(_A.Point, KepPnt)
                            End If
                        Next

                        EchoString(ActEdt, "DS> Comparing (" & SelGrp.Count & ") Primary to (" & MthGrp.Count & ") Secondary Points ... " & Now.Subtract(StaTime).TotalSeconds.ToString("0.0000 Seconds"), True)
                        GenSystem.DoEvents()

                        '---------------------------------------------------CREATE REPORT DICTIONARY

                        If PrcDic.Count > 0 Then

                            Dim StaTim As Date = Date.Now
                            EchoString(ActEdt, "DS> Generating Report, Please Wait ... ", False)
                            GenSystem.DoEvents()

                            ' With nothing selected in AliLst, the coordinate and delta columns
                            ' are labeled northing/easting, otherwise station/offset. AddRow and
                            ' the delta code make the same test, so the headers agree with the
                            ' values.
                            If AliLst.SelectedIndex = -1 Then
                                WrkGrd.Columns(1).HeaderText = "Northing"
                                WrkGrd.Columns(2).HeaderText = "Easting"
                                WrkGrd.Columns(5).HeaderText = "DeltaX"
                                WrkGrd.Columns(6).HeaderText = "DeltaY"
                            Else
                                WrkGrd.Columns(1).HeaderText = "Station"
                                WrkGrd.Columns(2).HeaderText = "Offset"
                                WrkGrd.Columns(5).HeaderText = "StaDiff"
                                WrkGrd.Columns(6).HeaderText = "OfsDiff"
                            End If
                            ' Layout is suspended while rows are added and resumed once the
                            ' columns are sized.
                            WrkGrd.SuspendLayout()

                            'CLEAR GRID VIEW
                            WrkGrd.Rows.Clear()
                            ' The shading flag flips after each primary point, so alternate groups
                            ' of rows (base plus matches) get the GraBak background; the first
                            ' group keeps the default.
                            Dim UseGra As Boolean = False

                            'ADD ROWS TO GRID VIEW

                            For Each kvp As KeyValuePair(Of String, List(Of String)) In PrcDic

                                'ADD BASE POINT
                                Dim BasPnt As SurveyPoint = SvyLst(PointList.IndexOf(SvyLst, kvp.Key))
                                ' The base row shows the primary point itself with columns 0 to 4
                                ' only; its delta, azimuth and distance cells stay empty.
                                AddRow(WrkGrd.Rows.Add, BasPnt.Point, BasPnt, UseGra)

                                'ADD MATCH POINTS

                                For Each MthPnt As String In kvp.Value
                                    ' Each match gets its own row, whose column 0 tag still holds
                                    ' the base point number.
                                    Dim CmpPnt As SurveyPoint = SvyLst(PointList.IndexOf(SvyLst, MthPnt))

                                    AddRow(WrkGrd.Rows.Add, BasPnt.Point, CmpPnt, UseGra)

                                    'DELTA NORTHING/EASTING
                                    If AliLst.SelectedIndex = -1 Then
                                        ' Column 5 receives the easting difference and column 6
                                        ' the northing difference, each secondary minus primary;
                                        ' e.g. easting 1000.250 against 1000.000 gives 0.250.
                                        WrkGrd.Item(5, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(CmpPnt.Easting, BasPnt.Easting).ToString("0.000")
                                        WrkGrd.Item(6, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(CmpPnt.Northing, BasPnt.Northing).ToString("0.000")
                                    Else
                                        Dim Sta0 As Double = 0
                                        Dim Sta1 As Double = 0
                                        Dim Ofs0 As Double = 0
                                        Dim Ofs1 As Double = 0
                                        ' Both points are projected onto the alignment, and if
                                        ' either projection fails the two delta cells stay blank;
                                        ' e.g. stations 1025.500 and 1024.000 give 1.500.
                                        If Alignments.StationOffset(AliInf.HorOid, BasPnt.Northing, BasPnt.Easting, Sta0, Ofs0) = True Then
                                            If Alignments.StationOffset(AliInf.HorOid, CmpPnt.Northing, CmpPnt.Easting, Sta1, Ofs1) = True Then
                                                WrkGrd.Item(5, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(Sta1, Sta0).ToString("0.000")
                                                WrkGrd.Item(6, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(Ofs1, Ofs0).ToString("0.000")
                                            End If
                                        End If
                                    End If

                                    'DELTA ELEV
                                    WrkGrd.Item(7, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(CmpPnt.Elevation, BasPnt.Elevation).ToString("0.000")

                                    'DISTANCE AND DIRECTION
                                    Dim Dir As Double = ExtMath.Azimuth(BasPnt.Location, CmpPnt.Location)
                                    ' Azimuth runs from the primary to the secondary point and is
                                    ' formatted by FmtDmsAng; the distance comes from the same
                                    ' ExtMath.Distance call with False that the radius test uses.
                                    Dim Dis As Double = ExtMath.Distance(BasPnt.Location, CmpPnt.Location, False)
                                    WrkGrd.Item(8, WrkGrd.RowCount - 1).Value = GenFormat.FmtDmsAng(Dir, 0)
                                    WrkGrd.Item(9, WrkGrd.RowCount - 1).Value = Format(Dis, "0.000")

                                Next

                                UseGra = Not UseGra
                            Next

                            ' Columns are sized to their content only after all rows exist, and
                            ' clearing CurrentCell leaves no cell selected.
                            WrkGrd.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                            WrkGrd.CurrentCell = Nothing
                            WrkGrd.ResumeLayout()
                            EchoString(ActEdt, "DS> Generating Report, Please Wait ... " & Now.Subtract(StaTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                            GenSystem.DoEvents()

                        End If

                    Else
                        ' The same message serves an empty primary group and an empty secondary
                        ' group.
                        EchoString(ActEdt, "DS> Zero Points Found in Primary or Secondary Group !!!", True)
                        GenSystem.DoEvents()
                    End If
                Else
                    EchoString(ActEdt, "DS> Zero Points Found in Primary or Secondary Group !!!", True)
                    GenSystem.DoEvents()
                End If

            End If
        End If

    End Sub

    Private Sub PriTmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PriTmp.Click

        ' The form is hidden while Points.GroupMakeTemp runs and shown again afterward; on success
        ' the name "TempPointGroup" goes into the primary list through CheckAdd and is chosen.
        FormHide(ActEdt, Me, False)
        Using ST As Transaction = ActDbs.TransactionManager.StartTransaction
            If Points.GroupMakeTemp = True Then
                GenForms.CheckAdd(PriLst, "TempPointGroup")
                PriLst.Text = "TempPointGroup"
            End If
            ST.Commit()
        End Using
        FormShow(ActEdt, Me, False)

    End Sub

    '---------------------------------------------------SAVE PARAMETERS

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Four settings are written under the MapWorks key and the ObjKey subkey; MainForm_Load
        ' reads them back with defaults.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FndRad", Me.FndRad.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ShoNom", Me.ShoNom.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TbrOld", Me.TbrOld.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TbrGap", Me.TbrGap.Text)
    End Sub

    '---------------------------------------------------ESC TO CLOSE

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Key code 27 is Escape. KeyPreview, set at the end of MainForm_Load, lets the form
        ' receive it before the focused control does.
        If e.KeyCode = 27 Then
            Me.Close()
        End If
    End Sub

    '---------------------------------------------------LOAD PARAMETERS

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'DETERMINE FORM COLORS

        NorBak = Drawing.Color.White
        GraBak = Drawing.Color.Gainsboro
        ' Row colors default to white and gainsboro and change when the editor uses a dark theme.
        If ActEdt.DarkTheme = True Then
            NorBak = Drawing.Color.FromArgb(50, 50, 50)
            GraBak = Drawing.Color.Black
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        'FORM TEXT

        If Debugger.IsAttached() = False Then
            ' The product prefix is added to the title only when no debugger is attached.
            Me.Text = "MapWorks " & Me.Text
        End If

        'FILL DEFAULTS

        Me.FndRad.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "FndRad", "1.0")
        ' When no saved value exists, the radius and gap default to "1.0" and both checkboxes
        ' default to checked.
        Me.ShoNom.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ShoNom", True)
        Me.TbrOld.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "TbrOld", True)
        Me.TbrGap.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TbrGap", "1.0")

        'FILL VALUES

        Using ST As Transaction = ActDbs.TransactionManager.StartTransaction

            'ALIGNMENTS

            Dim AliLst As List(Of String) = Alignments.GetList
            ' With no alignments in the drawing, the label, list and pick button are disabled, so
            ' the report stays in northing/easting.
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
            Else
                AliLbl.Enabled = False
                Me.AliLst.Enabled = False
                AliPik.Enabled = False
            End If

            'POINT GROUPS

            Dim PntLst As List(Of String) = Points.GroupNames
            ' Both lists get the same names, so a group may be compared with itself; identical
            ' object ids are skipped in the match loop.
            If PntLst.Count > 0 Then
                Me.PriLst.Items.AddRange(PntLst.ToArray)
                Me.SecLst.Items.AddRange(PntLst.ToArray)
            End If

            ST.Commit()

        End Using

        'ENABLE KEY STROKES

        Me.KeyPreview = True

    End Sub

    ''' <summary>
    ''' Does the same as PriTmp_Click, but fills and selects the secondary list.
    ''' </summary>
    Private Sub SecTmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecTmp.Click

        FormHide(ActEdt, Me, False)
        Using ST As Transaction = ActDbs.TransactionManager.StartTransaction
            If Points.GroupMakeTemp = True Then
                GenForms.CheckAdd(SecLst, "TempPointGroup")
                SecLst.Text = "TempPointGroup"
            End If
            ST.Commit()
        End Using
        FormShow(ActEdt, Me, False)

    End Sub

    '---------------------------------------------------SHOW HELP

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ActEdt.ShowHelp(ObjKey)
    End Sub

    '---------------------------------------------------COPY TO CLIPBOARD

    Private Sub TbrCpy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
        ' The output buttons pass the grid as displayed, so they export the last generated report.
        GenDataGrid.SendToClipboard(WrkGrd)
    End Sub

    '---------------------------------------------------EXPORT TO EXCEL

    Private Sub TbrExl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    '---------------------------------------------------LABEL RESULTS

    Private Sub TbrLab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrLab.Click

        ' Labels need a prior report; with PrcDic empty, a message box appears instead.
        If PrcDic.Count > 0 Then
            Dim StaTim As Date = Date.Now
            Dim NewEnts As New List(Of ObjectId)
            Dim XDTag As String = "DSCS_PNTINQCMP"
            ' The TbrGap value is the horizontal distance at or below which a pair gets a block
            ' label instead of a dimension.
            Dim XDLen As Double = GenStrings.ToDouble(Me.TbrGap.Text)

            '---------------------------------------------------GENERATE MARKERS

            EchoString(ActEdt, "DS> Generating Markers, Please Wait ... ", False)
            GenSystem.DoEvents()

            Using ST As Transaction = ActDbs.TransactionManager.StartTransaction

                '---------------------------------------------------CREATE BLOCK

                Dim BlkTab As BlockTable = CType(ActDbs.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)
                Dim BlkWrk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                If BlkTab.Has(ObjKey) = False Then
                    Using BlkTmp As New BlockTableRecord
                        BlkTmp.Name = ObjKey
                        BlkTab.Add(BlkTmp)
                        ST.AddNewlyCreatedDBObject(BlkTmp, True)

                        'CREATE LINES
                        Dim BlkCol As New List(Of String)
                        ' The VERT, HORZ and ELEV tags in these entries match the attribute keys
                        ' filled for each insert below.
                        BlkCol.Add("LL,0,-0.5,0.0,0.5,0.0")
                        BlkCol.Add("LL,0,0.0,-0.5,0.0,0.5")
                        BlkCol.Add("TA,0,0.75,0.25,VERT,1.0,BL")
                        BlkCol.Add("TA,0,0.75,-1.00,HORZ,1.0,BL")
                        BlkCol.Add("TA,0,0.75,-2.25,ELEV,1.0,BL")
                        BlkTmp.AddStrings(BlkCol)
                    End Using
                End If

                ' With TbrOld checked, every entity carrying xdata under the XDTag application
                ' name (group code 1001) is erased first, so repeated runs replace earlier
                ' markers.
                If Me.TbrOld.Checked = True Then
                    Dim SetLst As New List(Of TypedValue)
                    SetLst.Add(New TypedValue(1001, XDTag))
                    Dim SetFil As New SelectionFilter(SetLst.ToArray)
                    Dim SetOut As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(SetLst.ToArray))
                    If SetOut.Value IsNot Nothing Then
                        Dim WrkSet As SelectionSet = SetOut.Value
                        ObjectErase(ActDbs, WrkSet.GetObjectIds)
                    End If
                End If

                '---------------------------------------------------PROCESS THE DICTIONARY

                For Each kvp As KeyValuePair(Of String, List(Of String)) In PrcDic
                    Dim BasPnt As SurveyPoint = SvyLst(PointList.IndexOf(SvyLst, kvp.Key))
                    ' The block definition is fetched by name once per primary point and used for
                    ' all of its matches.
                    Dim BlkDef As BlockTableRecord = BlockRecByName(ActDbs, ObjKey, OpenMode.ForWrite)

                    For Each MthPnt As String In kvp.Value
                        Dim CmpPnt As SurveyPoint = SvyLst(PointList.IndexOf(SvyLst, MthPnt))

                        'DISTANCE OF POINTS XYZ
                        Dim HorDis As Double = ExtMath.Distance(BasPnt.Location, CmpPnt.Location, False)
                        Dim PtsElv As Double = CmpPnt.Location.Z
                        Dim BasElv As Double = BasPnt.Location.Z
                        ' Deltas are secondary minus primary. The direction letters use a strict
                        ' greater-than test, so a zero difference gets W, S or "-"; a zero
                        ' difference leaves its attribute text empty anyway.
                        Dim DelXyz As Double = GenDouble.Subtract(CmpPnt.Location.X, BasPnt.Location.X)
                        Dim DelXys As Double = GenDouble.Subtract(CmpPnt.Location.Y, BasPnt.Location.Y)
                        Dim DelElv As Double = GenDouble.Subtract(CmpPnt.Location.Z, BasPnt.Location.Z)
                        Dim EncDir As String = IIf(DelXyz > 0, "E", "W")
                        Dim NrtDir As String = IIf(DelXys > 0, "N", "S")
                        Dim ElvUpD As String = IIf(DelElv > 0, "+", "-")

                        ' Example with a gap of 1.0: a pair 0.8 apart gets a block at the
                        ' midpoint, and a pair 2.5 apart gets an aligned dimension between the two
                        ' points.
                        If HorDis <= XDLen Then

                            '---------------------------------------------------HALF WAY POINT

                            Dim MidPnt As Point3d = HalfWayTo(BasPnt.Location, CmpPnt.Location)
                            ' The insertion Z is replaced by the elevation difference.
                            MidPnt = New Point3d(MidPnt.X, MidPnt.Y, DelElv)

                            '---------------------------------------------------CREATE BLOCK

                            Dim BlkAtt As New Dictionary(Of String, String)
                            ' Each attribute shows the absolute difference followed by its
                            ' direction, e.g. a northing change of -0.250 becomes "0.250 S".
                            BlkAtt.Add("VERT", IIf(Math.Abs(DelXys) > 0, Math.Abs(DelXys).ToString("0.000") & " " & NrtDir, ""))
                            BlkAtt.Add("HORZ", IIf(Math.Abs(DelXyz) > 0, Math.Abs(DelXyz).ToString("0.000") & " " & EncDir, ""))
                            BlkAtt.Add("ELEV", IIf(Math.Abs(DelElv) > 0, Math.Abs(DelElv).ToString("0.000") & " " & ElvUpD, ""))

                            ' Each new insert's id is collected so that xdata can be attached to
                            ' it after the loop.
                            Dim NewIns As BlockReference = BlkWrk.AddInsert(BlkDef, MidPnt, ActDbs.Textsize, 0, Nothing)
                            SupExtBlockRef.SetAttributes(NewIns, BlkAtt)
                            NewEnts.Add(NewIns.ObjectId)
                            SupExtEntity.Update(NewIns)

                        Else

                            '---------------------------------------------------CREATE DIMENSION

                            Dim DimTxt As String = ""
                            Dim Dir As Double = ExtMath.Azimuth(BasPnt.Location, CmpPnt.Location)
                            Dim Dis As Double = ExtMath.Distance(BasPnt.Location, CmpPnt.Location, False)

                            ' "\P" is an MText paragraph break, so the azimuth sits on the first
                            ' line and the horizontal and vertical distances on the second.
                            DimTxt &= "AZ:" & GenFormat.FmtDmsAng(Dir, 0) & "\P"
                            DimTxt &= "HD:" & Format(Dis, "0.000") & "  VD:" & Format(DelElv, "0.000")

                            Dim NewDim As AlignedDimension = BlkWrk.AddDimAli(BasPnt.Location, CmpPnt.Location, DimTxt)
                            ' Dimse1 and Dimse2 suppress both extension lines; turning off Dimtih
                            ' and Dimtoh aligns the text with the dimension line.
                            NewDim.Dimse1 = True
                            NewDim.Dimse2 = True
                            NewDim.Dimtih = False
                            NewDim.Dimtoh = False
                            NewEnts.Add(NewDim.ObjectId)

                        End If
                    Next
                Next

                ' The application name must be registered before xdata under that name is
                ' assigned.
                RegAppAdd(ActDbs, XDTag)

                ' One buffer, holding the application name plus an empty string, is applied to
                ' every new block and dimension; this is the tag that the TbrOld erase selects.
                Using NewBuf As New ResultBuffer
                    NewBuf.Add(New TypedValue(1001, XDTag))
                    NewBuf.Add(New TypedValue(1000, ""))
                    For Each ID As ObjectId In NewEnts
                        Dim NewEnt As Entity = ID.GetObject(OpenMode.ForWrite)
                        NewEnt.XData = NewBuf
                    Next
                End Using

                ST.Commit()

            End Using

            EchoString(ActEdt, "DS> Generating Markers, Please Wait ... " & Now.Subtract(StaTim).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()

        Else
            MsgBox("No calculated points to label !!!", MsgBoxStyle.Information)
        End If

    End Sub

    '---------------------------------------------------DISPLAY IN BROWSER

    Private Sub TbrPrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrPrt.Click
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    '---------------------------------------------------SAVE TO FILE

    Private Sub TbrSav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(WrkGrd)
    End Sub

    '---------------------------------------------------SEND TO CAD

    Private Sub TbrTbl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrTbl.Click
        SendToTable(WrkGrd)
    End Sub

    '---------------------------------------------------EXPORT TO WORD

    Private Sub TbrWrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

    '---------------------------------------------------PICK ALIGNMENT

    Private Sub AliPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliPik.Click
        Dim Msg As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        Msg.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' Only an OK pick is used, and the info is kept only if its HorOid is valid, so picking
        ' the wrong entity leaves AliInf unchanged.
        Dim Res As PromptEntityResult = ActEdt.GetEntity(Msg)
        If Res.Status = PromptStatus.OK Then
            Dim Oid As ObjectId = Res.ObjectId
            Using ST As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim NewInf As Alignments.AlignInfo = Alignments.GetInfo(Oid)
                If NewInf.HorOid.IsValid Then
                    AliInf = NewInf
                    AliLst.Text = AliInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
    End Sub

    '---------------------------------------------------PROCEDURES

    Private Sub AliLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliLst.SelectedIndexChanged
        ' Reloads AliInf from the chosen name, then regenerates the report so the headers and
        ' station columns follow the selection.
        Using ST As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
        End Using
        GenRep.PerformClick()
    End Sub
    Private NorBak As Drawing.Color
    Private GraBak As Drawing.Color

    ''' <summary>
    ''' Fills columns 0 to 4 of one row: the point number with the base point number in its Tag,
    ''' then coordinates, elevation and raw description. When UseGra is set, the whole row is
    ''' shaded.
    ''' </summary>
    Public Sub AddRow(ByVal RowInd As Integer, ByVal BasPnt As String, ByVal SvyPnt As SurveyPoint, ByVal UseGra As Boolean)

        WrkGrd.Item(0, RowInd).Tag = BasPnt
        WrkGrd.Item(0, RowInd).Value = SvyPnt.Point
        If AliLst.SelectedIndex = -1 Then
            WrkGrd.Item(1, RowInd).Value = SvyPnt.Northing.ToString("0.000")
            WrkGrd.Item(2, RowInd).Value = SvyPnt.Easting.ToString("0.000")
        Else
            Dim Sta As Double = 0
            Dim Ofs As Double = 0
            ' In station mode the station and offset are written to the grid's last row; if the
            ' projection fails, those cells stay blank.
            If Alignments.StationOffset(AliInf.HorOid, SvyPnt.Northing, SvyPnt.Easting, Sta, Ofs) = True Then
                WrkGrd.Item(1, WrkGrd.RowCount - 1).Value = Sta.ToString("0.000")
                WrkGrd.Item(2, WrkGrd.RowCount - 1).Value = Ofs.ToString("0.000")
            End If
        End If
        WrkGrd.Item(3, RowInd).Value = SvyPnt.Elevation.ToString("0.000")
        WrkGrd.Item(4, RowInd).Value = SvyPnt.RawDescription

        If UseGra = True Then
            For N As Integer = 0 To WrkGrd.Columns.Count - 1
                WrkGrd.Item(N, RowInd).Style.BackColor = GraBak
            Next
        End If

    End Sub

End Class
