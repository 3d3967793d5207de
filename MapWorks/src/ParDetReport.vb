' Builds a parcel detail report in a form: the user picks a parcel and optionally an alignment,
' chooses and orders report fields in FldGrd, and GenReport walks the parcel's vertices to fill a
' header dictionary, a DataTable of alternating vertex and segment rows, and a footer dictionary.
' ReportGenerate then renders these into the WebWin browser control. The last report pieces are
' cached in fields so that the formatting controls can re-render without reading the drawing
' again. The field layout, splitter widths and tolerance are restored from the registry on load
' and written back on close. IsInit keeps the formatting handlers idle until loading has finished.
Imports Autodesk.AutoCAD.ApplicationServices.Core

Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp

Public Class ParDetReport

    ''' <summary>
    ''' Stays True until the end of MainForm_Load, so the formatting handlers do nothing while Load
    ''' assigns their controls from stored report settings.
    ''' </summary>
    Private IsInit As Boolean = True

    Private AliDic As New Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' RepTit, RepHdr, RepTbl and RepFtr hold the last report built by GenReport and are passed
    ''' unchanged to ReportGenerate by every formatting handler.
    ''' </summary>
    Private RepTit As String = ""
    Private RepHdr As Dictionary(Of String, String)
    Private RepTbl As DataTable
    Private RepFtr As Dictionary(Of String, String)
    ''' <summary>
    ''' Filled once in MainForm_Load and searched in GenReport to attach a point number or
    ''' description to each parcel vertex.
    ''' </summary>
    Private SvyLst As New List(Of SurveyPoint)
    ''' <summary>
    ''' When True, GenReport appends the parcel's extended values to the report header.
    ''' </summary>
    Private IncExt As Boolean = MapDefault.ParIncExt
    ''' <summary>
    ''' Serves as the registry subkey for all saved settings of this form and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "ParDetRep"

    ''' <summary>
    ''' Each of the four move buttons reorders the selected grid rows. Because report columns follow
    ''' grid row order, the report is rebuilt whenever a parcel is selected.
    ''' </summary>
    Private Sub FldBot_Click(sender As Object, e As EventArgs) Handles FldBot.Click
        GenDataGrid.MoveRowsToBottom(FldGrd)
        If ParLst.SelectedIndex > -1 Then GenReport()
    End Sub

    Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click
        GenDataGrid.MoveRowsDown(FldGrd)
        If ParLst.SelectedIndex > -1 Then GenReport()
    End Sub

    Private Sub FldTop_Click(sender As Object, e As EventArgs) Handles FldTop.Click
        GenDataGrid.MoveRowsToTop(FldGrd)
        If ParLst.SelectedIndex > -1 Then GenReport()
    End Sub

    Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click
        GenDataGrid.MoveRowsUp(FldGrd)
        If ParLst.SelectedIndex > -1 Then GenReport()
    End Sub

    ''' <summary>
    ''' Commits the edit at once so that a toggled include checkbox is already in the cell Value
    ''' when GenReport reads column 1. Without this, the change would stay pending until the cell
    ''' loses focus.
    ''' </summary>
    Private Sub FldGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged
        If FldGrd.IsCurrentCellDirty = True Then
            FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
            If ParLst.SelectedIndex > -1 Then GenReport()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds all report pieces for the parcel named in ParLst. For each vertex it adds a row of
    ''' point data, then a row for the segment to the next vertex; arc data goes into that same
    ''' segment row. For example, a four-vertex parcel gives five vertex rows and four segment rows.
    ''' </summary>
    Private Sub GenReport()

        Dim ParKey As String = ParLst.Text

        Dim ParVal As Parcels.ParcelInfo
        Dim AlnInf As New Alignments.AlignInfo

        ' The transaction is only used for reading and is disposed without a commit.
        Using ActDbs.TransactionManager.StartTransaction

            RepHdr = New Dictionary(Of String, String)
            RepHdr.Add("Parcel:", ParLst.Text)
            If AliLst.SelectedIndex > -1 Then
                ' Strips the "<None> | " prefix so the header shows only the alignment name.
                RepHdr.Add("Alignment:", AliLst.Text.Replace("<None> | ", ""))
                AlnInf = Alignments.GetInfo(AliLst.Text)
            End If
            RepHdr.Add("Drawing:", ActEdt.DwgFull)
            RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))

            ' Extended keys get a colon to match the other header labels. A key that matches an
            ' existing label would make Dictionary.Add throw.
            If IncExt Then
                Dim ExtHdr = Parcels.GetExtended(ParKey)
                For Each Ext In ExtHdr
                    RepHdr.Add(Ext.Key & ":", Ext.Value)
                Next
            End If

            RepTbl = New DataTable
            RepFtr = New Dictionary(Of String, String)

            ' Fields whose cells hold formatted text get String columns; every other checked field
            ' gets a Double column.
            Dim VerNam As New List(Of String) From {"SegBrgVal:", "AliFndSta:", "AliSelNam:", "PntFndNum:", "PntFndDes:",
                "CrvArcClk:", "CrvBegCen:", "CrvCenEnd:", "CrvChdBrg:", "SegAziVal:", "CrvIntAng:", "CrvDirBrg:"}

            ' Grid column 0 holds the field key with a trailing colon, column 1 holds the include
            ' flag, and column 2 holds the header text, which becomes the DataTable column name.
            ' Two checked rows with the same header would make Columns.Add throw.
            For Fld = 0 To FldGrd.RowCount - 1
                If FldGrd.Item(1, Fld).Value = True Then
                    If VerNam.Contains(FldGrd.Item(0, Fld).Value) Then
                        RepTbl.Columns.Add(FldGrd.Item(2, Fld).Value, GetType(String))
                    Else
                        RepTbl.Columns.Add(FldGrd.Item(2, Fld).Value, GetType(Double))
                    End If
                End If
            Next

            ParVal = Parcels.GetData(ParKey, False)

            If ParVal.ValPar Then

                With ParVal.PlnObj

                    RepFtr.Add("Area:", ParVal.AreVal)
                    ' Converts area only for INSUNITS 2 and 21 (feet: 43560 square feet per acre)
                    ' and 6 (meters: 10000 square meters per hectare). For example, 87120 gives 2
                    ' acres. Any other unit adds no converted line.
                    Select Case SupExtUnits.InsUniVal()
                        Case 2, 21
                            RepFtr.Add("Acres:", GenDouble.DivideBy(ParVal.AreVal, 43560))
                        Case 6
                            RepFtr.Add("Hectares:", GenDouble.DivideBy(ParVal.AreVal, 10000))
                    End Select
                    RepFtr.Add("Perimeter:", ParVal.PerVal)
                    RepFtr.Add("Direction:", IIf(ParVal.ClkWis, "Clockwise", "CounterClockwise"))

                    ' Arc midpoints indexed by vertex. They are used below to build each arc from
                    ' three points.
                    Dim ArcMid = .MidPoints

                    Dim VerPts As List(Of Point3d) = Nothing
                    Dim VerBul As List(Of Double) = Nothing

                    ' Fills the vertex and bulge lists through ByRef arguments.
                    .GetData(VerPts, VerBul)

                    ' Repeats the first vertex at the end so that the closing edge back to the
                    ' start gets a segment row.
                    VerPts.Add(VerPts(0))

                    For VerIdr = 0 To VerPts.Count - 1
                        Dim VerPt As Point3d = VerPts(VerIdr)
                        Dim SegAli As Boolean = False
                        Dim AliSta As Double
                        Dim AliOff As Double

                        ' Alignment fields are filled only when the vertex lies within TolVal of
                        ' the alignment. With the default of 250, an offset of -12.3 fills them,
                        ' while an offset of 300 leaves those cells DBNull.
                        If AliLst.SelectedIndex > -1 Then
                            If Alignments.StationOffset(AlnInf.HorOid, VerPt.Y, VerPt.X, AliSta, AliOff) Then
                                If Math.Abs(AliOff) <= TolVal.Value Then SegAli = True
                            End If
                        End If
                        ' Any column not set below stays DBNull in this row, including all segment
                        ' and curve columns.
                        Dim VerRow = RepTbl.Rows.Add()

                        For Hdr = 0 To FldGrd.RowCount - 1
                            If FldGrd.Item(1, Hdr).Value = True Then
                                Select Case FldGrd.Item(0, Hdr).Value
                                    Case "PntFndNum:", "PntFndDes:"
                                        ' Linear scan that keeps the first survey point fuzz-equal
                                        ' to the vertex. If none matches, the cell stays empty.
                                        For Each SvyPnt In SvyLst
                                            If SvyPnt.Location.FuzzEquals(VerPt, False) Then
                                                If FldGrd.Item(0, Hdr).Value = "PntFndNum:" Then
                                                    VerRow.Item(FldGrd.Item(2, Hdr).Value) = SvyPnt.Point
                                                Else
                                                    VerRow.Item(FldGrd.Item(2, Hdr).Value) = SvyPnt.RawDescription
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Case "ParPntNor:"
                                        VerRow.Item(FldGrd.Item(2, Hdr).Value) = VerPt.Y
                                    Case "ParPntEas:"
                                        VerRow.Item(FldGrd.Item(2, Hdr).Value) = VerPt.X
                                    Case "ParPntElv:"
                                        VerRow.Item(FldGrd.Item(2, Hdr).Value) = VerPt.Z
                                    Case "AliFndSta:"
                                        If SegAli Then
                                            VerRow.Item(FldGrd.Item(2, Hdr).Value) = AliSta.ToString(MapDefault.AliStaFmt)
                                        End If
                                    Case "AliFndOfs:"
                                        If SegAli Then
                                            VerRow.Item(FldGrd.Item(2, Hdr).Value) = AliOff
                                        End If
                                    Case "AliSelNam:"
                                        If SegAli Then
                                            VerRow.Item(FldGrd.Item(2, Hdr).Value) = AliLst.Text.Replace("<None> | ", "")
                                        End If
                                End Select
                            End If
                        Next

                        ' The repeated closing vertex has no following segment, so no segment row
                        ' is added after it.
                        If VerIdr < VerPts.Count - 1 Then

                            Dim VerNxt As Point3d = VerPts(VerIdr + 1)
                            ' The bulge list is indexed by the original vertices, and VerIdr never
                            ' passes Count - 2 of the extended list here.
                            Dim VerBul_Val As Double = VerBul(VerIdr)

                            Dim SegRow = RepTbl.Rows.Add()

                            For Hdr = 0 To FldGrd.RowCount - 1
                                If FldGrd.Item(1, Hdr).Value = True Then
                                    Dim SegAzi As Double = VerPt.Azimuth(VerNxt)
                                    Dim SegDis As Double = VerPt.Distance(VerNxt, False)
                                    Select Case FldGrd.Item(0, Hdr).Value
                                        Case "SegAziVal:"
                                            SegRow.Item(FldGrd.Item(2, Hdr).Value) = FmtDmsAng(SegAzi, 0)
                                        Case "SegBrgVal:"
                                            SegRow.Item(FldGrd.Item(2, Hdr).Value) = FmtBearing(SegAzi, 0, 0)
                                        Case "SegHorDis:"
                                            SegRow.Item(FldGrd.Item(2, Hdr).Value) = SegDis
                                    End Select
                                End If
                            Next

                            ' A nonzero bulge marks an arc segment. Its curve fields share the row
                            ' with the chord azimuth and distance written above.
                            If VerBul_Val <> 0 Then

                                ' The arc is defined by its start point, midpoint and end point,
                                ' all flattened to 2D.
                                Using MapCrv As New CircularArc2d(VerPt.To2D, ArcMid(VerIdr).To2D, VerNxt.To2D)

                                    For Hdr = 0 To FldGrd.RowCount - 1
                                        If FldGrd.Item(1, Hdr).Value = True Then
                                            Select Case FldGrd.Item(0, Hdr).Value
                                                Case "CrvArcClk:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.IsClockWise.ToString
                                                Case "CrvArcLen:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.ArcLength
                                                Case "CrvBegCen:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = FmtBearing(VerPt.Azimuth(MapCrv.Center.To3d), 0, 0)
                                                Case "CrvBulFac:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.BulgeFactor
                                                Case "CrvCenEas:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.Center.X
                                                Case "CrvCenNor:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.Center.Y
                                                Case "CrvChdBrg:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = FmtBearing(MapCrv.ChordAzimuth, 0, 0)
                                                Case "CrvDirBrg:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = FmtBearing(MapCrv.CurveDirection, 0, 0)
                                                Case "CrvChdDis:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.ChordDistance
                                                Case "CrvExtVal:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.ExternalDistance
                                                Case "CrvIntAng:"
                                                    ' InteriorAngle is in radians, so it is converted to
                                                    ' degrees before DMS formatting.
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = FmtDmsAng(Rad2Deg(MapCrv.InteriorAngle), 0)
                                                Case "CrvMidOrd:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.MiddleOrdinate
                                                Case "CrvRadVal:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.Radius
                                                Case "CrvTanVal:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = MapCrv.TangentLength
                                                Case "CrvCenEnd:"
                                                    SegRow.Item(FldGrd.Item(2, Hdr).Value) = FmtBearing(MapCrv.Center.To3d.Azimuth(VerNxt), 0, 0)
                                            End Select
                                        End If
                                    Next

                                End Using

                            End If

                            .Dispose()

                        End If
                    Next

                End With

            Else

                ' Clears the browser so the previous parcel's report is no longer shown.
                WebWin.Navigate("about:blank")
                MsgBox("Parcel Data Error", 48, Text)

            End If

        End Using

        RepTit = "Parcel: " & ParLst.Text
        ' Renders the cached pieces into WebWin. The formatting handlers reuse these same pieces
        ' later.
        ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    ''' <summary>
    ''' Saves each grid row, in its current order, as "Key¦flag¦header" under Fld000, Fld001 and so
    ''' on, with FldCnt telling Load how many to read. CInt(True) is -1 in VB, so Math.Abs stores 1.
    ''' For example, a checked "ParPntNor:" row with header "Northing" is stored as
    ''' "ParPntNor¦1¦Northing".
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "HorSpl", HorSpl.Panel1.Width)
        RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        RegPutValue("MapWorks", ObjKey, "TolVal", TolVal.Value)
        RegPutValue("MapWorks", ObjKey, "FldCnt", FldGrd.RowCount)
        For FldIdr = 0 To FldGrd.RowCount - 1
            Dim FldReg As String = "Fld" & Format(FldIdr, "000")
            Dim FldVal As String = FldGrd.Item(0, FldIdr).Value.ToString.Replace(":", "") & "¦" & Math.Abs(CInt(FldGrd.Item(1, FldIdr).Value)) & "¦" & FldGrd.Item(2, FldIdr).Value
            RegPutValue("MapWorks", ObjKey, FldReg, FldVal)
        Next
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Closing here also runs FormClosing, so Escape saves the settings too.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Outside the debugger, the window title is prefixed with the product name.
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        For Each Fmly In FontFamily.Families
            HtmFnt.Items.Add(Fmly.Name)
        Next

        Me.HorSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "HorSpl", Me.HorSpl.Panel1.Width)
        Me.VerSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "VerSpl", Me.VerSpl.Panel1.Width)
        Me.TolVal.Value = RegGetValue("MapWorks", ObjKey, "TolVal", 250.0#)

        Dim FldSet As New Dictionary(Of String, String)

        ' Saved fields are loaded first so the user's order, flags and headers take precedence.
        ' Each entry must split into three parts, and a repeated key would make Add throw.
        For Fld = 0 To CInt(RegGetValue("MapWorks", ObjKey, "FldCnt", 0)) - 1
            Dim FldReg As String = RegGetValue("MapWorks", ObjKey, "Fld" & Format(Fld, "000"), "")
            Dim FldVal As New List(Of String)(FldReg.Split("¦"))
            FldSet.Add(FldVal(0), FldVal(1) & "¦" & FldVal(2))
        Next

        ' Default field set as key, include flag and header text. Only Northing, Easting, Bearing
        ' and Distance are on by default.
        Dim FldLst As New List(Of String) From {"PntFndNum¦0¦Point", "ParPntNor¦1¦Northing", "ParPntEas¦1¦Easting", "ParPntElv¦0¦Elevation",
            "AliFndSta¦0¦Station", "AliFndOfs¦0¦Offset", "AliSelNam¦0¦Alignment",
            "SegAziVal¦0¦Azimuth", "SegBrgVal¦1¦Bearing", "SegHorDis¦1¦Distance",
            "CrvBegCen¦0¦Bearing In", "CrvCenEnd¦0¦Bearing Out", "CrvCenEas¦0¦CenterX", "CrvCenNor¦0¦CenterY",
            "CrvChdBrg¦0¦Chord Dir", "CrvChdDis¦0¦Chord Dis", "CrvDirBrg¦0¦Curve Dir", "CrvBulFac¦0¦Bulge",
            "CrvExtVal¦0¦External", "CrvIntAng¦0¦IntAngle", "CrvArcClk¦0¦Clock", "CrvArcLen¦0¦Length",
            "CrvMidOrd¦0¦MidOrd", "CrvRadVal¦0¦Radius", "CrvTanVal¦0¦Tangent", "PntFndDes¦0¦Description"}

        ' Defaults are added only for keys that were not saved, so fields missing from older saved
        ' layouts appear at the end of the grid.
        For Each Fld In FldLst
            Dim FldVal As New List(Of String)(Fld.Split("¦"))
            If Not FldSet.ContainsKey(FldVal(0)) Then FldSet.Add(FldVal(0), FldVal(1) & "¦" & FldVal(2))
        Next

        For Each FldAdd In FldSet
            Dim FldVal As New List(Of String)(FldAdd.Value.Split("¦"))
            ' CBool converts the stored "0" or "1" text to a Boolean. The colon is added back
            ' because GenReport matches keys that include it.
            FldGrd.Rows.Add(FldAdd.Key & ":", CBool(FldVal(0)), FldVal(1))
        Next

        ' Reads the alignment, parcel and survey point lists inside one read transaction.
        Using Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction

            Dim AliKey = Alignments.GetList
            If AliKey.Count > 0 Then AliLst.Items.AddRange(AliKey.ToArray)

            Dim ParKey = Parcels.List
            If ParKey.Count > 0 Then ParLst.Items.AddRange(ParKey.ToArray)

            SvyLst = Points.GetAll

        End Using

        ' These assignments run while IsInit is still True, so their change handlers neither store
        ' a setting nor re-render. Size and padding are stored 1-based and converted here to
        ' 0-based indexes.
        Me.HtmBdr.Checked = ReportBorder(WebWin)
        Me.HtmFnt.Text = ReportFont(WebWin)
        Me.HtmSiz.SelectedIndex = ReportSize(WebWin) - 1
        Me.HtmPad.SelectedIndex = ReportPadding(WebWin) - 1
        Me.NumDec.SelectedIndex = ReportDecimals(WebWin)
        Me.UseCom.Checked = ReportCommas(WebWin)

        IsInit = False

    End Sub

    ''' <summary>
    ''' DoEvents lets the form paint first. Selecting the first parcel then raises
    ''' SelectedIndexChanged, which builds the first report.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        DoEvents()

        If ParLst.Items.Count > 0 Then ParLst.SelectedIndex = 0

        ' Clearing the current cell removes the grid's default selection highlight.
        FldGrd.CurrentCell = Nothing

        ' Lets the form see key presses before child controls do, which MainForm_KeyDown needs to
        ' catch Escape.
        Me.KeyPreview = True

    End Sub

    Private Sub ParLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ParLst.SelectedIndexChanged
        GenReport()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ActEdt.ShowHelp(ObjKey)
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
        Me.WebWin.ShowSaveAsDialog()
    End Sub

    Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click
        ExtBrowser.SendToMtext(WebWin)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenBrowser.SendToWord(WebWin)
    End Sub

    ''' <summary>
    ''' Each formatting handler stores its setting and re-renders the cached report, without
    ''' rebuilding the table from the drawing.
    ''' </summary>
    Private Sub HtmBdr_CheckedChanged(sender As Object, e As EventArgs) Handles HtmBdr.CheckedChanged
        If Not IsInit Then
            SetReportBorder(WebWin, Me.HtmBdr.Checked)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmFnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmFnt.SelectedIndexChanged
        If Not IsInit Then
            SetReportFont(WebWin, Me.HtmFnt.Text)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmPad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmPad.SelectedIndexChanged
        If Not IsInit Then
            SetReportPadding(WebWin, Me.HtmPad.Text)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged
        If Not IsInit Then
            ' Only the first character of the selected size text is passed as the size.
            SetReportSize(WebWin, Me.HtmSiz.Text.Substring(0, 1))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged
        If Not IsInit Then
            SetReportDecimals(WebWin, Me.NumDec.Text)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub UseCom_CheckedChanged(sender As Object, e As EventArgs) Handles UseCom.CheckedChanged
        If Not IsInit Then
            SetReportCommas(WebWin, Me.UseCom.Checked)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

End Class
