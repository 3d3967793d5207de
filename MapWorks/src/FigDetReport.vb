' A report window for the drawing's line figures: the load step fills the field grid from saved
' and default entries, lists every figure by name and reads the survey points once. Selecting a
' figure, or reordering or toggling fields, calls GenReport, which rebuilds the header, table and
' footer from the drawing and renders them in WebWin. The style controls change a browser setting
' and then re-render the stored report parts without reading the drawing again. IsInit keeps those
' controls quiet until loading ends, and closing the form writes the layout back under ObjKey for
' the next load.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' Report window for one line figure at a time: a row per vertex and a row per segment leaving it,
''' with chosen fields, and the figure's totals below. It remembers its layout in the registry.
''' </summary>
Public Class FigDetReport

    ''' <summary>
    ''' True while the form loads, so that filling the style controls does not re-render a report
    ''' that does not exist yet; the load step clears it as its last step.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' The last report's parts, kept between calls so that the style handlers can render them
    ''' again; they stay empty until GenReport first runs.
    ''' </summary>
    Private RepTit As String = ""
    Private RepHdr As Dictionary(Of String, String)
    Private RepTbl As DataTable
    Private RepFtr As Dictionary(Of String, String)

    ''' <summary>
    ''' Maps each name shown in FigLst, with a handle suffix when the name repeats, to its figure;
    ''' GenReport looks the selected text up here.
    ''' </summary>
    Private NamDic As New Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' Read once at load; GenReport searches it for the survey point lying at each vertex.
    ''' </summary>
    Private SvyLst As New List(Of SurveyPoint)

    ''' <summary>
    ''' Registry key for the layout and the help topic name.
    ''' </summary>
    Private ObjKey As String = "FigDetRep"

    ''' <summary>
    ''' Columns follow grid order, so moving rows rebuilds the report, but only once a figure is
    ''' selected.
    ''' </summary>
    Private Sub FldBot_Click(sender As Object, e As EventArgs) Handles FldBot.Click
        GenDataGrid.MoveRowsToBottom(FldGrd)
        If FigLst.SelectedIndex > -1 Then GenReport()
    End Sub

    Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click
        GenDataGrid.MoveRowsDown(FldGrd)
        If FigLst.SelectedIndex > -1 Then GenReport()
    End Sub

    Private Sub FldTop_Click(sender As Object, e As EventArgs) Handles FldTop.Click
        GenDataGrid.MoveRowsToTop(FldGrd)
        If FigLst.SelectedIndex > -1 Then GenReport()
    End Sub

    Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click
        GenDataGrid.MoveRowsUp(FldGrd)
        If FigLst.SelectedIndex > -1 Then GenReport()
    End Sub

    ''' <summary>
    ''' The edit is committed at once so that a checkbox toggle is already in the cell's Value when
    ''' GenReport reads it; without the commit, the change would only show after the cell loses
    ''' focus.
    ''' </summary>
    Private Sub FldGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged
        If FldGrd.IsCurrentCellDirty Then
            FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
            If FigLst.SelectedIndex > -1 Then GenReport()
        End If
    End Sub

    ''' <summary>
    ''' Builds the header, table and footer for the figure selected in FigLst and renders them in
    ''' WebWin. Columns follow the enabled grid rows in grid order, each named by its header text.
    ''' </summary>
    Private Sub GenReport()

        Dim FigNam As String = FigLst.Text
        ' Text that is not a listed figure leaves the previous report on screen.
        If Not NamDic.ContainsKey(FigNam) Then Exit Sub

        RepHdr = New Dictionary(Of String, String)
        RepHdr.Add("Figure:", FigNam)
        RepHdr.Add("Drawing:", SupExtEditor.DwgFull(SupExtEditor.ActEdt()))
        RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))

        RepTbl = New DataTable
        RepFtr = New Dictionary(Of String, String)

        ' Fields listed here hold formatted text; every other enabled field gets a Double column.
        Dim StrLst As New List(Of String) From {"PntFndNum:", "PntFndDes:", "SegAziVal:", "SegBrgVal:"}
        ' Grid columns hold the field key with a trailing colon, the enabled flag and the header
        ' text; because headers name the table columns, enabled headers must be unique.
        For LopFld As Integer = 0 To FldGrd.RowCount - 1
            If FldGrd.Item(1, LopFld).Value = True Then
                If StrLst.Contains(CStr(FldGrd.Item(0, LopFld).Value)) Then
                    RepTbl.Columns.Add(CStr(FldGrd.Item(2, LopFld).Value), GetType(String))
                Else
                    RepTbl.Columns.Add(CStr(FldGrd.Item(2, LopFld).Value), GetType(Double))
                End If
            End If
        Next

        ' The figure is only read; the transaction spans every drawing access of the build.
        Using WrkTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction

            Dim FigEnt As Entity = CType(NamDic(FigNam).GetObject(OpenMode.ForRead), Entity)
            Dim FigPrp As Dictionary(Of String, Object) = GenFigures.GetProperties(FigEnt)
            Dim VtxLst As List(Of Vertex3d) = GenFigures.GetData(FigEnt)

            RepHdr.Add("Description:", CStr(FigPrp("FigDes")))
            RepFtr.Add("Length2D:", CStr(FigPrp("LenFlt")))
            RepFtr.Add("Length3D:", CStr(FigPrp("LenSlp")))
            If CBool(FigPrp("FigCls")) Then RepFtr.Add("Area:", CStr(FigPrp("AreFlt")))
            RepFtr.Add("Vertices:", CStr(FigPrp("VtxCnt")))
            RepFtr.Add("Direction:", IIf(CBool(FigPrp("VtxClk")), "Clockwise", "CounterClockwise"))

            ' A closed figure repeats its first vertex, so the segment back to the start is listed
            ' too; its bulge is the one stored on the last vertex.
            If CBool(FigPrp("FigCls")) AndAlso VtxLst.Count > 2 Then VtxLst.Add(New Vertex3d(VtxLst(0).Point))

            ' Each vertex gets a row, and each vertex but the last is followed by a row for the
            ' segment leaving it. Three open vertices give 5 rows; a closed triangle lists 4
            ' vertices and gives 7 rows.
            For VtxIdx As Integer = 0 To VtxLst.Count - 1

                Dim VtxPnt As Point3d = VtxLst(VtxIdx).Point
                Dim VtxRow As DataRow = RepTbl.Rows.Add()

                For LopFld As Integer = 0 To FldGrd.RowCount - 1
                    If FldGrd.Item(1, LopFld).Value = True Then
                        Dim ColNam As String = CStr(FldGrd.Item(2, LopFld).Value)
                        Select Case CStr(FldGrd.Item(0, LopFld).Value)
                            Case "PntFndNum:", "PntFndDes:"
                                ' The first survey point at the vertex location names it.
                                For Each SvyPnt As SurveyPoint In SvyLst
                                    ' When no survey point matches the vertex, the cell stays
                                    ' empty.
                                    If SupExtPoint3d.FuzzEquals(SvyPnt.Location, VtxPnt, False) Then
                                        If CStr(FldGrd.Item(0, LopFld).Value) = "PntFndNum:" Then
                                            VtxRow.Item(ColNam) = SvyPnt.Point
                                        Else
                                            VtxRow.Item(ColNam) = SvyPnt.RawDescription
                                        End If
                                        Exit For
                                    End If
                                Next
                            ' Northing is the Y coordinate and easting the X.
                            Case "FigPntNor:"
                                VtxRow.Item(ColNam) = VtxPnt.Y
                            Case "FigPntEas:"
                                VtxRow.Item(ColNam) = VtxPnt.X
                            Case "FigPntElv:"
                                VtxRow.Item(ColNam) = VtxPnt.Z
                        End Select
                    End If
                Next

                If VtxIdx < VtxLst.Count - 1 Then

                    Dim NxtPnt As Point3d = VtxLst(VtxIdx + 1).Point
                    ' The bulge stored on the starting vertex shapes the segment to the next one.
                    Dim SegBul As Double = VtxLst(VtxIdx).Bulge
                    Dim SegAzi As Double = ExtMath.Azimuth(VtxPnt, NxtPnt)
                    Dim SegChd As Double = ExtMath.Distance(VtxPnt, NxtPnt)
                    ' A bulge b over chord c gives radius c (1 + b²) / (4 |b|) and a swept angle of
                    ' 4 atan |b|; a straight segment keeps its chord as its length.
                    Dim SegRad As Double = 0
                    Dim SegLen As Double = SegChd
                    If SegBul <> 0 Then
                        ' A chord of 10 with a bulge of 1, a half circle, gives a radius of 10 × 2
                        ' / 4 = 5 and a length of 5 × 4 × atan 1 = 5π ≈ 15.708.
                        SegRad = SegChd * (1 + SegBul * SegBul) / (4 * Math.Abs(SegBul))
                        SegLen = SegRad * 4 * Math.Atan(Math.Abs(SegBul))
                    End If
                    ' Positive when the segment climbs.
                    Dim SegOvr As Double = NxtPnt.Z - VtxPnt.Z

                    Dim SegRow As DataRow = RepTbl.Rows.Add()

                    For LopFld As Integer = 0 To FldGrd.RowCount - 1
                        If FldGrd.Item(1, LopFld).Value = True Then
                            Dim ColNam As String = CStr(FldGrd.Item(2, LopFld).Value)
                            Select Case CStr(FldGrd.Item(0, LopFld).Value)
                                Case "SegAziVal:"
                                    ' The azimuth comes from ExtMath in degrees, clockwise from
                                    ' north.
                                    SegRow.Item(ColNam) = GenFormat.FmtDmsAng(SegAzi, 0)
                                Case "SegBrgVal:"
                                    SegRow.Item(ColNam) = GenFormat.FmtBearing(SegAzi, 0, 0)
                                Case "SegHorDis:"
                                    SegRow.Item(ColNam) = SegLen
                                Case "SegSlpDis:"
                                    ' A horizontal length of 30 with a rise of 4 gives √916 ≈
                                    ' 30.265.
                                    SegRow.Item(ColNam) = Math.Sqrt(SegLen * SegLen + SegOvr * SegOvr)
                                Case "SegElvDif:"
                                    SegRow.Item(ColNam) = SegOvr
                                Case "SegGrdVal:"
                                    ' Rise over horizontal length in percent; a zero length gives 0.
                                    SegRow.Item(ColNam) = GenDouble.DivideBy(SegOvr * 100, SegLen)
                                Case "CrvRadVal:"
                                    ' Radius and bulge are filled only for arcs; straight segments
                                    ' leave these cells empty.
                                    If SegBul <> 0 Then SegRow.Item(ColNam) = SegRad
                                Case "CrvBulFac:"
                                    If SegBul <> 0 Then SegRow.Item(ColNam) = SegBul
                            End Select
                        End If
                    Next

                End If

            Next

            WrkTrn.Commit()
        End Using

        ' Kept with the other parts so that the style handlers can render the same title.
        RepTit = "Figure: " & FigNam
        GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    Private Sub FigLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FigLst.SelectedIndexChanged
        GenReport()
    End Sub

    ''' <summary>
    ''' Saves splitter positions and the field grid under ObjKey, so the next load restores them.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The first panel's width is restored as the splitter distance at load.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "HorSpl", HorSpl.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FldCnt", FldGrd.RowCount)
        For LopRow As Integer = 0 To FldGrd.RowCount - 1
            ' Stored as key without colon, flag and header, e.g. "SegBrgVal¦1¦Bearing".
            Dim FldVal As String = FldGrd.Item(0, LopRow).Value.ToString.Replace(":", "") & "¦" & Math.Abs(CInt(FldGrd.Item(1, LopRow).Value)) & "¦" & FldGrd.Item(2, LopRow).Value
            GenRegistry.RegPutValue("MapWorks", ObjKey, "Fld" & Format(LopRow, "000"), FldVal)
        Next
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the field layout from the registry, lists the line figures and survey points of the
    ''' drawing and restores the report display settings.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Dark styling follows the editor's theme.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        For Each FamNam As FontFamily In FontFamily.Families
            HtmFnt.Items.Add(FamNam.Name)
        Next

        ' With nothing saved, the designer's current widths are the defaults.
        HorSpl.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "HorSpl", HorSpl.Panel1.Width))
        VerSpl.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width))

        ' Saved fields come first, so the user's order, toggles and headers win over the defaults.
        Dim FldSet As New Dictionary(Of String, String)
        ' With no saved count the loop is skipped and only the defaults fill the grid. An entry
        ' that does not split into three parts, or that repeats a key already met, is ignored.
        For LopRow As Integer = 0 To CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "FldCnt", 0)) - 1
            Dim FldLst As New List(Of String)(CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "Fld" & Format(LopRow, "000"), "")).Split("¦"c))
            If FldLst.Count = 3 AndAlso Not FldSet.ContainsKey(FldLst(0)) Then FldSet.Add(FldLst(0), FldLst(1) & "¦" & FldLst(2))
        Next

        ' Each default reads key¦flag¦header; this list also decides which keys the grid may show.
        Dim ValLst As New List(Of String) From {"PntFndNum¦0¦Point", "FigPntNor¦1¦Northing", "FigPntEas¦1¦Easting", "FigPntElv¦1¦Elevation",
            "SegAziVal¦0¦Azimuth", "SegBrgVal¦1¦Bearing", "SegHorDis¦1¦Distance", "SegSlpDis¦0¦Slope Dis", "SegElvDif¦0¦Elev Diff",
            "SegGrdVal¦1¦Grade", "CrvRadVal¦0¦Radius", "CrvBulFac¦0¦Bulge", "PntFndDes¦0¦Description"}
        Dim KeyLst As New List(Of String)
        For Each ValStr As String In ValLst
            Dim ValVal As New List(Of String)(ValStr.Split("¦"c))
            KeyLst.Add(ValVal(0))
            ' Defaults are added only for keys that were not saved, so a field not in the saved
            ' layout joins it after the saved ones.
            If Not FldSet.ContainsKey(ValVal(0)) Then FldSet.Add(ValVal(0), ValVal(1) & "¦" & ValVal(2))
        Next

        For Each FldAdd As KeyValuePair(Of String, String) In FldSet
            ' Saved entries for fields no longer offered are dropped.
            If KeyLst.Contains(FldAdd.Key) Then
                Dim FldVal As New List(Of String)(FldAdd.Value.Split("¦"c))
                ' The colon is added back because GenReport matches keys that end in one.
                FldGrd.Rows.Add(FldAdd.Key & ":", GenStrings.ToBoolean(FldVal(0)), FldVal(1))
            End If
        Next

        Using WrkTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
            ' Group code 0 filters the selection by entity type.
            Dim ObjFlt As New SelectionFilter({New TypedValue(0, GenFigures.FigSupObj)})
            Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt().SelectAll(ObjFlt)
            If SelRes.Status = PromptStatus.OK Then
                For Each FigOid As ObjectId In SelRes.Value.GetObjectIds
                    Dim FigNam As String = GenFigures.GetNameDesc(CType(FigOid.GetObject(OpenMode.ForRead), Entity)).Item1
                    ' A name met twice is listed once more with its handle, so every entry stays
                    ' unique.
                    If NamDic.ContainsKey(FigNam) Then FigNam &= " [" & FigOid.Handle.Value.ToString("X") & "]"
                    NamDic.Add(FigNam, FigOid)
                    FigLst.Items.Add(FigNam)
                Next
            End If
            SvyLst = Points.GetAll
            WrkTrn.Commit()
        End Using
        ' Sorting after filling reorders only the list; NamDic is keyed by text and is unaffected.
        FigLst.Sorted = True

        HtmBdr.Checked = GenBrowser.ReportBorder(WebWin)
        HtmFnt.Text = GenBrowser.ReportFont(WebWin)
        ' The size and padding lists hold values from 1 at index 0, while the decimals list's
        ' index equals its value.
        HtmSiz.SelectedIndex = GenBrowser.ReportSize(WebWin) - 1
        HtmPad.SelectedIndex = GenBrowser.ReportPadding(WebWin) - 1
        NumDec.SelectedIndex = GenBrowser.ReportDecimals(WebWin)
        UseCom.Checked = GenBrowser.ReportCommas(WebWin)

        ' Cleared last so that setting the style controls above does not rebuild the report.
        IsInit = False

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Pending window messages are handled so the form is drawn before the first report is
        ' built.
        GenSystem.DoEvents()
        ' Selecting the first figure raises SelectedIndexChanged, which builds the first report.
        If FigLst.Items.Count > 0 Then FigLst.SelectedIndex = 0
        ' No cell starts selected in the field grid.
        FldGrd.CurrentCell = Nothing
        ' Lets the form's KeyDown see Escape before the focused control does.
        Me.KeyPreview = True

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub

    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        GenBrowser.SendToBrowser(WebWin)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenBrowser.SendToClipboard(WebWin)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenBrowser.SendToExcel(WebWin)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        WebWin.ShowSaveAsDialog()
    End Sub

    Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click
        ExtBrowser.SendToMtext(WebWin)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenBrowser.SendToWord(WebWin)
    End Sub

    ''' <summary>
    ''' Each style handler stores its setting in the browser and then renders the last report parts
    ''' again; the drawing is not read.
    ''' </summary>
    Private Sub HtmBdr_CheckedChanged(sender As Object, e As EventArgs) Handles HtmBdr.CheckedChanged
        If Not IsInit Then
            GenBrowser.SetReportBorder(WebWin, HtmBdr.Checked)
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmFnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmFnt.SelectedIndexChanged
        If Not IsInit Then
            GenBrowser.SetReportFont(WebWin, HtmFnt.Text)
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmPad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmPad.SelectedIndexChanged
        If Not IsInit Then
            ' The padding list's text is the padding value itself.
            GenBrowser.SetReportPadding(WebWin, CInt(HtmPad.Text))
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged
        If Not IsInit Then
            ' Only the first character of the size text is parsed, so sizes are limited to a
            ' single digit.
            GenBrowser.SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged
        If Not IsInit Then
            ' The decimals list's text is the number of decimals shown.
            GenBrowser.SetReportDecimals(WebWin, CInt(NumDec.Text))
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub UseCom_CheckedChanged(sender As Object, e As EventArgs) Handles UseCom.CheckedChanged
        If Not IsInit Then
            GenBrowser.SetReportCommas(WebWin, UseCom.Checked)
            GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

End Class
