' Lists the section polylines tied to a chosen alignment in a grid, lets the user tick which to
' use, and draws one cross-section view (grid, station label and section lines) per distinct
' station. Load restores settings from the registry and fills the alignment and layer lists.
' Selecting an alignment refills the grid and the shared station list StaLst, then CalcRange works
' out the extent of the ticked rows and pushes it into the grid-edge boxes through
' HorInt_Validated. Accept first erases blocks left by an earlier run for that alignment, then
' draws every view inside one transaction. Settings are saved again on closing.
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.AppSupport
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtEditor
Imports MapWorks.SupExtEntity

Public Class SecGenerate
    '' Locals
    Private MaxLft As Double
    Private MaxRgt As Double
    ''' <summary>
    ''' Distinct, sorted station values built when an alignment is selected; Accept draws one view
    ''' per entry.
    ''' </summary>
    Private StaLst As New List(Of Double)
    ''' <summary>
    ''' Info for the selected alignment; HorOid is used to turn section vertices into station and
    ''' offset.
    ''' </summary>
    Private AliInf As New Alignments.AlignInfo
    Private ObjKey As String = "SecGenVue"
    ' --------------------------------------------------------------------------------------------
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        '' Should be okay by now
        If SecGrd.RowCount > 0 Then
            ' All erasing and drawing share this transaction, so nothing is kept unless the loop
            ' reaches Commit.
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                ModelSpace(ActDbs, OpenMode.ForWrite)
                '' Remove previous
                For Each Blk As String In BlockList(ActDbs, False, False)
                    ' A block is erased only if its name starts with the alignment name and a
                    ' space (the AliSta pattern built below), and its Comments has at least 16
                    ' characters, contains a comma and starts with 16 numeric characters. Other
                    ' blocks with the same prefix survive.
                    If Blk.StartsWith(AliLst.Text & " ") Then
                        Dim BtrObj As BlockTableRecord = BlockRecByName(ActDbs, Blk, OpenMode.ForWrite)
                        If Not BtrObj.IsErased AndAlso
                           BtrObj.Comments.Length >= 16 AndAlso
                           BtrObj.Comments.Contains(",") AndAlso
                           IsNumeric(BtrObj.Comments.Substring(0, 16)) Then
                            BtrObj.Erase()
                        End If
                    End If
                Next
                BlockAudit(ActDbs)
                LayerAdd(ActDbs, GrdLay.Text, 8)
                LayerAdd(ActDbs, TxtLay.Text, 8)
                '' Generate views
                ProgressInit(ActEdt, "Processing: ", StaLst.Count)
                ' Get list of stations
                For Each Sta As Double In StaLst
                    ' Collects the ticked rows whose station is within 0.1 of Sta, plus their
                    ' combined elevation range. For example, Sta 120.0 picks up a row at 120.05
                    ' but not one at 120.2.
                    Dim RowLst As New List(Of Integer)
                    ' Find rows with section at this station
                    '' Range calculations
                    Dim MinElv As Double = Double.MaxValue
                    Dim MaxElv As Double = Double.MinValue
                    For Row As Integer = 0 To SecGrd.RowCount - 1
                        If SecGrd(0, Row).Value = True AndAlso FuzzEqual(CDbl(SecGrd(1, Row).Value), Sta, 0.1) Then
                            RowLst.Add(Row)
                            MinElv = Math.Min(MinElv, CDbl(SecGrd(5, Row).Value))
                            MaxElv = Math.Max(MaxElv, CDbl(SecGrd(6, Row).Value))
                        End If
                    Next
                    ' A station with no ticked rows draws nothing but still advances the progress
                    ' bar below.
                    If RowLst.Count > 0 Then
                        '' Draw grid and label                    
                        Dim GrdSta As Double = GenStrings.ToDouble(GrdLft.Text)
                        ' Left and right edges come from the shared GrdLft/GrdRgt boxes, so all
                        ' views have the same width. Bottom and top are rounded from this
                        ' station's own elevations, using the negative and positive vertical
                        ' interval respectively.
                        Dim GrdBeg As Double = GenDouble.RoundBy(MinElv, -GenStrings.ToDouble(VerInt.Text))
                        Dim GrdEnd As Double = GenStrings.ToDouble(GrdRgt.Text)
                        Dim GrdFin As Double = GenDouble.RoundBy(MaxElv, +GenStrings.ToDouble(VerInt.Text))
                        Dim PntBeg As New Point3d(GrdSta, GrdBeg, 0)
                        Dim PntFin As New Point3d(GrdEnd, GrdFin, 0)
                        ' The block name is the alignment name, a space and the formatted station,
                        ' which is what the erase test above looks for on a later run.
                        Dim AliSta As String = AliLst.Text & " " & Format(Sta, MapDefault.AliStaFmt)
                        ' Setting exaggeration sets automatically resets grid to one etc. ? so set grid sort of last
                        ComDrawing.DrawInit(AliSta, GenStrings.ToDouble(VerScl.Text))
                        ComDrawing.DrawSetParms(GrdLay.Text, TxtLay.Text, GenStrings.ToDouble(TxtHgt.Text))
                        ComDrawing.DrawGrid(AliSta, PntBeg, PntFin, New Point3d(GenStrings.ToDouble(HorInt.Text), GenStrings.ToDouble(VerInt.Text), 0))
                        ' The label sits at x = 0, 3.5 text heights below the grid bottom, and is
                        ' drawn at twice the text height.
                        ComDrawing.DrawLabel(AliSta, Format(Sta, MapDefault.AliStaFmt),
                            New Point3d(0, PntBeg.Y - (GenStrings.ToDouble(TxtHgt.Text) * 3.5), 0),
                            GenStrings.ToDouble(TxtHgt.Text) * 2, 2, 0)
                        '' Draw views
                        For Each Row As Integer In RowLst
                            ' Column 0's Tag holds the section's ObjectId, stored when the grid
                            ' was filled.
                            Dim PolyOid As ObjectId = SecGrd(0, Row).Tag
                            Dim Begin As Double = SecGrd(3, Row).Value
                            Dim PolyObj As Polyline3d = PolyOid.GetObject(OpenMode.ForRead)
                            '' Convert to section
                            Dim PntCol As New List(Of Point2d)
                            ' Each vertex is plotted as (offset from the alignment, Z). Vertices
                            ' for which StationOffset returns False are dropped from the view.
                            For Each Vrt As Point3d In PolyObj.Points(New PointParms())
                                Dim EndSta As Double, EndOfs As Double
                                If Alignments.StationOffset(AliInf.HorOid, Vrt.Y, Vrt.X, EndSta, EndOfs) Then
                                    PntCol.Add(New Point2d(EndOfs, Vrt.Z))
                                End If
                            Next
                            ComDrawing.DrawView(AliSta, PntCol,
                                ColorShown(PolyObj), ObjectId.Null, LtypeShown(PolyObj))
                        Next
                    End If
                    ProgressBump(ActEdt)
                Next
                ProgressStop(ActEdt)
                '' END
                Trans.Commit()
            End Using
            ' The form closes only after a commit. With an empty grid the message is shown and the
            ' form stays open.
            Close()
            '' No Sections present
        Else
            MsgBox("No Section Series Defined", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        ' Both the grid and StaLst are cleared first, so no rows or stations from the previous
        ' alignment remain.
        SecGrd.Rows.Clear()
        StaLst.Clear()
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
            If AliInf.HorOid.IsValid Then
                CenBeg.Text = Format(AliInf.BegSta, MapDefault.AliStaFmt)
                ' Sections are searched for only when the drawing has the "DSMW_SECSRC"
                ' application id registered.
                If HasAppId(ActDbs, "DSMW_SECSRC") Then
                    '' Get list
                    Dim SecList As List(Of ObjectId) = ComSections.GetAllSectionIds(AliInf.HorOid)
                    If SecList.Count > 0 Then
                        Dim PrvSta As Double = 0.0
                        ProgressInit(ActEdt, "Evaluating", SecList.Count)
                        For Each SecOid As ObjectId In SecList
                            Dim SecRec As ComSections.SectionInfo = ComSections.GetSectionInfo(SecOid.GetObject(OpenMode.ForRead), True)
                            '' Clean up sta
                            PrvSta = GenDouble.RoundTo(SecRec.StaVal, 1)
                            If StaLst.Count > 0 Then
                                '' Match to near whole number?
                                Dim NearSta As Double = GenDouble.Closest(StaLst, SecRec.StaVal, False)
                                If Math.Abs(NearSta - SecRec.StaVal) < 0.11 Then
                                    PrvSta = NearSta
                                End If
                            End If
                            '' Fill in data
                            SecGrd.Rows.Add(True, PrvSta, SecRec.SerNam, SecRec.BegOfs, SecRec.EndOfs, SecRec.MinElv, SecRec.MaxElv)
                            ' The ObjectId is kept on the row so Accept can reopen the polyline.
                            SecGrd.Item(0, SecGrd.RowCount - 1).Tag = SecOid
                            GenDouble.CheckAdd(StaLst, PrvSta)
                            ProgressBump(ActEdt)
                        Next
                        ProgressStop(ActEdt)
                        ' Sorted so that Accept draws the views in ascending station order.
                        StaLst.Sort()
                    End If
                End If
                ' Accept is enabled for any valid alignment, even one with no sections;
                ' Accept_Click handles the empty grid.
                Accept.Enabled = True
            End If
            Trans.Commit()
            ' Sorted on the station values (a column sort compares the "0+00.00" texts under Mono).
            SecGrd.Sort(New StationOrder)
            ' Recomputes the offset and elevation extent for the newly loaded rows.
            Call CalcRange()
        End Using
    End Sub
    Private Sub HorInt_Validated(sender As Object, e As EventArgs) Handles HorInt.Validated
        ' The left edge rounds MaxLft with the negative horizontal interval and the right edge
        ' rounds MaxRgt with the positive one. CalcRange also calls this directly, with Nothing
        ' arguments.
        GrdLft.Text = GenDouble.RoundBy(MaxLft, -GenStrings.ToDouble(HorInt.Text)).ToString("0.00")
        GrdRgt.Text = GenDouble.RoundBy(MaxRgt, +GenStrings.ToDouble(HorInt.Text)).ToString("0.00")
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '' Save parameters
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "HorInt", HorInt.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "VerInt", VerInt.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "VerScl", VerScl.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "GrdLay", GrdLay.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "TxtLay", TxtLay.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "TxtHgt", TxtHgt.Text)
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        '' Theme Setting
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' The product name is added to the title only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' The given defaults apply when a value has never been saved.
        HorInt.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0"))
        VerInt.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0"))
        VerScl.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "VerScl", "1.0"))
        GrdLay.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "GrdLay", "0"))
        TxtLay.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "TxtLay", "0"))
        TxtHgt.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "TxtHgt", "0.5"))
        '' Get Alignments
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AliList As List(Of String) = Alignments.GetList
            If AliList.Count > 0 Then
                AliLst.Items.AddRange(AliList.ToArray)
                ' Setting the index fires AliLst_SelectedIndexChanged, which fills the grid. With
                ' no alignments the grid stays empty.
                AliLst.SelectedIndex = 0
            End If
            '' Layers
            Dim LayList As List(Of String) = LayerList(ActDbs, False)
            ' The same layer list feeds both the grid-layer and text-layer boxes.
            GrdLay.Items.AddRange(LayList.ToArray)
            TxtLay.Items.AddRange(LayList.ToArray)
            '' END
            Trans.Commit()
        End Using
    End Sub
    Private Sub SecGrd_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles SecGrd.CellContentClick
        ' Ticking or unticking a row changes which rows count toward the range, so it is
        ' recomputed.
        Call CalcRange()
    End Sub
    Private Sub SecGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles SecGrd.CurrentCellDirtyStateChanged
        If SecGrd.IsCurrentCellDirty Then
            ' Commits the checkbox change at once instead of when the cell is left, so the grid
            ' value matches what the user clicked.
            SecGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)  ' Does not recognize combo committed
        End If
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(SecGrd)
    End Sub
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(SecGrd, False)
    End Sub
    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        GenDataGrid.SendToBrowser(SecGrd, "")
    End Sub
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(SecGrd)
    End Sub
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(SecGrd)
    End Sub
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(SecGrd, False)
    End Sub
    ' --------------------------------------------------------------------------------------------
    Private Sub CalcRange()
        ' Only ticked rows contribute. If none is ticked, MaxLft, MaxRgt and the elevation bounds
        ' keep their starting extremes.
        If SecGrd.RowCount > 0 Then
            MaxLft = Double.MaxValue
            MaxRgt = Double.MinValue
            Dim MinElv As Double = Double.MaxValue
            Dim MaxElv As Double = Double.MinValue
            For Row As Integer = 0 To SecGrd.RowCount - 1
                If SecGrd(0, Row).Value = True Then
                    MaxLft = Math.Min(MaxLft, CDbl(SecGrd(3, Row).Value))
                    MaxRgt = Math.Max(MaxRgt, CDbl(SecGrd(4, Row).Value))
                    MinElv = Math.Min(MinElv, CDbl(SecGrd(5, Row).Value))
                    MaxElv = Math.Max(MaxElv, CDbl(SecGrd(6, Row).Value))
                End If
            Next
            ElvRng.Text = Format(MinElv, "0.00") & ">" & Format(MaxElv, "0.00")
            ' Refreshes GrdLft and GrdRgt from the new MaxLft and MaxRgt.
            HorInt_Validated(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Orders section rows by their station (column 1) value.
    ''' </summary>
    Private Class StationOrder
        Implements IComparer
        ''' <summary>
        ''' Compares column 1 as numbers through CDbl, so "10+00" style text order plays no part.
        ''' </summary>
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Return CDbl(CType(x, DataGridViewRow).Cells(1).Value).CompareTo(CDbl(CType(y, DataGridViewRow).Cells(1).Value))
        End Function
    End Class

End Class
