' Provides four figure commands that work on curve entities: Offsets makes offset copies, Origin
' hands a closed figure and a picked endpoint to GenFigures.FigOrigin, Output lists vertices in a
' grid, and Overrules switches the label overrule on or off. The prompt defaults and overrule
' settings are read from and written back to the registry under "MapWorks", so each run starts
' from the values the last successful run left. Offsets, Origin and Output open a transaction,
' read the picked entities, hand them to helpers in other modules and then commit. Overrules keeps
' its state in AppSupport.AppOvrObj, whose PrcActTog flag decides whether a run shows the dialog
' or turns labels off.
Imports System.Windows.Forms
Imports AcApp = Autodesk.AutoCAD.ApplicationServices.Application
Imports AcCore = Autodesk.AutoCAD.ApplicationServices.Core
Imports AcDbMgd = Autodesk.AutoCAD.DatabaseServices
Imports AcEdMgd = Autodesk.AutoCAD.EditorInput
Imports AcGMgd = Autodesk.AutoCAD.Geometry
Imports AcRxMgd = Autodesk.AutoCAD.Runtime
Partial Module FigCmdUtils

    Public Sub Offsets()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")

        ' The filter matches the DXF type names, so only these entity types can be selected. MLINE
        ' is admitted even though it is not a Curve, and the loop below skips it.
        Dim tyvLst As New List(Of AcDbMgd.TypedValue) From {New AcDbMgd.TypedValue(AcDbMgd.DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE")}
        Dim slcFlt As AcEdMgd.SelectionFilter = New AcEdMgd.SelectionFilter(tyvLst.ToArray) : Dim slcRes As AcEdMgd.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(slcFlt)

        If slcRes.Status <> AcEdMgd.PromptStatus.OK Then

            Exit Sub

        End If

        ' The default comes from the registry, or 10.0 when nothing is stored. The new value is
        ' only written back after all three prompts succeed, so cancelling any prompt keeps the
        ' old defaults.
        Dim WrkOpt As New AcEdMgd.PromptDoubleOptions(vbCrLf & "DS> Horizontal Distance:") With {
            .DefaultValue = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigDrwOfs", "HorDis", 10.0), Double)}

        Dim HorDis As AcEdMgd.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(WrkOpt)

        ' Cancelling here leaves the command before anything is stored or drawn.
        If HorDis.Status <> AcEdMgd.PromptStatus.OK Then Exit Sub

        WrkOpt = New AcEdMgd.PromptDoubleOptions(vbCrLf & "DS> Vertical Distance:") With {
            .DefaultValue = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigDrwOfs", "VerDis", 0.0), Double)}

        Dim VerDis As AcEdMgd.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(WrkOpt)

        If VerDis.Status <> AcEdMgd.PromptStatus.OK Then Exit Sub

        Dim KwdOpt As New AcEdMgd.PromptKeywordOptions(vbCrLf & "DS> Flow Direction:")

        KwdOpt.Keywords.Add("Both") : KwdOpt.Keywords.Add("Normal") : KwdOpt.Keywords.Add("Reversed")

        ' The stored keyword becomes the Enter default, with "Normal" as the fallback.
        KwdOpt.Keywords.Default = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigDrwOfs", "FloDir", "Normal"), String)

        Dim FloDir As AcEdMgd.PromptResult = SupExtEditor.ActEdt.GetKeywords(KwdOpt)

        ' The command goes on if the status is OK or Keyword and exits on any other status, such
        ' as Cancel.
        If FloDir.Status <> AcEdMgd.PromptStatus.OK And FloDir.Status <> AcEdMgd.PromptStatus.Keyword Then Exit Sub

        Dim objIds As New List(Of AcDbMgd.ObjectId)

        ' The three answers are saved only once every prompt has succeeded.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDrwOfs", "FloDir", FloDir.StringResult)

        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDrwOfs", "HorDis", HorDis.Value)

        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDrwOfs", "VerDis", VerDis.Value)

        Using actTrn As AcDbMgd.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            For Each ObjId As AcDbMgd.ObjectId In slcRes.Value.GetObjectIds

                ' The selection filter also admits multilines, which are not curves, so those
                ' are skipped. GetObject needs the transaction opened above.
                Dim curObj As AcDbMgd.Curve = TryCast(ObjId.GetObject(AcDbMgd.OpenMode.ForRead), AcDbMgd.Curve)

                If curObj Is Nothing Then Continue For

                ' "Both" calls SupExtCurve.Offsets twice, once with the code "N" and once with
                ' "R". Any other answer passes the keyword string, "Normal" or "Reversed",
                ' unchanged.
                If FloDir.StringResult = "Both" Then

                    objIds.AddRange(SupExtCurve.Offsets(curObj, "N", HorDis.Value, VerDis.Value))

                    objIds.AddRange(SupExtCurve.Offsets(curObj, "R", HorDis.Value, VerDis.Value))

                Else

                    objIds.AddRange(SupExtCurve.Offsets(curObj, FloDir.StringResult, HorDis.Value, VerDis.Value))

                End If

            Next

            ' Without Commit, disposing the transaction would abort it, and whatever it opened or
            ' changed would be rolled back.
            actTrn.Commit()

        End Using

    End Sub

    Public Sub Origin()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' No filter is passed to GetEntity, so any entity can be picked. Only the closed-figure
        ' test below limits which ones are processed.
        Dim EntOpt As New AcEdMgd.PromptEntityOptions(vbLf & "DS> Select Figure: ")

        Dim tyvLst As New List(Of AcDbMgd.TypedValue) From {New AcDbMgd.TypedValue(AcDbMgd.DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE")}

        Dim slcRes As AcEdMgd.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOpt)

        If slcRes.Status <> AcEdMgd.PromptStatus.OK Then Exit Sub

        ' This opens the transaction on the active document's database, and GetObject below needs
        ' it.
        Using actTrn As AcDbMgd.Transaction = AcCore.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction

            ' The figure is opened for write, and SupExtEntity.IsClosed decides between prompting
            ' for a point and reporting an open figure.
            If SupExtEntity.IsClosed(slcRes.ObjectId.GetObject(AcDbMgd.OpenMode.ForWrite)) Then

                ' The user's object snap mode is saved here so it can be restored after the pick.
                Dim OsnVal As Short = AcCore.Application.GetSystemVariable("OSMODE")

                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap set to EndPoint ...", True)

                ' OSMODE 1 is the Endpoint snap, so the picked point snaps to a figure endpoint.
                AcCore.Application.SetSystemVariable("OSMODE", 1)

                Dim PntOpt As New AcEdMgd.PromptPointOptions(vbCrLf & "DS> Pick New Origin Point:")

                Dim PntRes As AcEdMgd.PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)

                ' GenFigures.FigOrigin runs only on an accepted pick. A cancelled pick still
                ' reaches the OSMODE restore below.
                If PntRes.Status = AcEdMgd.PromptStatus.OK Then

                    GenFigures.FigOrigin(slcRes.ObjectId, PntRes.Value)

                End If

                ' The saved snap mode is restored whether or not a point was picked.
                AcCore.Application.SetSystemVariable("OSMODE", OsnVal)

            Else

                ' For an open figure only a message is shown, and the transaction is still
                ' committed with nothing changed.
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Selected Figure is Not Closed !!!", True)

            End If

            actTrn.Commit()

        End Using

    End Sub

    Public Sub Output()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")

        Dim tyvLst As New List(Of AcDbMgd.TypedValue) From {New AcDbMgd.TypedValue(AcDbMgd.DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE")}
        Dim slcFlt As AcEdMgd.SelectionFilter = New AcEdMgd.SelectionFilter(tyvLst.ToArray)

        Dim slcRes As AcEdMgd.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(slcFlt)

        If slcRes.Status <> AcEdMgd.PromptStatus.OK Then
            Exit Sub
        End If

        Using actTrn As AcDbMgd.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            ' The grid is built in memory and handed to SupExtDataGrid.PromptOutput. The Using
            ' block disposes it after that call returns.
            Using objTab As DataGridView = New DataGridView

                ' With this off, the grid has no trailing blank new-row, so every row is a figure
                ' header, a vertex or a radius row.
                objTab.AllowUserToAddRows = False

                objTab.RowHeadersVisible = False

                objTab.Columns.Add("COL000", "Name")

                objTab.Columns.Add("COL001", "Station")

                ' The Northing column gets the point's Y and the Easting column gets its X, as the
                ' row added below shows.
                objTab.Columns.Add("COL002", "Northing")

                objTab.Columns.Add("COL003", "Easting")

                objTab.Columns.Add("COL004", "Elevation")

                objTab.Columns.Add("COL005", "Radius")

                For Each ObjId As AcDbMgd.ObjectId In slcRes.Value.GetObjectIds

                    Dim curObj As AcDbMgd.Entity = actTrn.GetObject(ObjId, AcDbMgd.OpenMode.ForRead)

                    ' GenFigures.GetData and GetNameDesc run before the Curve check, so they also
                    ' receive entities that are then skipped.
                    Dim vrtLst As List(Of Vertex3d) = GenFigures.GetData(curObj)

                    Dim curNme As String = GenFigures.GetNameDesc(curObj).Item1

                    Dim curCur As AcDbMgd.Curve = TryCast(curObj, AcDbMgd.Curve)

                    ' Entities that are not curves, such as multilines, add no rows at all, not
                    ' even a name row.
                    If curCur Is Nothing Then Continue For

                    ' Each figure starts with one row that holds only its name.
                    objTab.Rows.Add({curNme, "", "", "", "", ""})

                    ' These carry the previous vertex's point and bulge into the next pass. They
                    ' are reset for each figure, so the first vertex never produces a radius row.
                    Dim PntBul As Double = 0

                    Dim PntPnt As New AcGMgd.Point3d()

                    For curVrt As Integer = 0 To vrtLst.Count - 1

                        Dim actVtx As Vertex3d = vrtLst.Item(curVrt)

                        ' The station is the distance along the curve from its start to this
                        ' vertex, as found by GetDistAtPoint.
                        Dim PntDis As Double = curCur.GetDistAtPoint(actVtx.Point)

                        If curVrt > 0 Then

                            ' A radius row is placed between two vertex rows only when the segment
                            ' leaving the previous vertex has a non-zero bulge, which marks it as
                            ' an arc.
                            If PntBul <> 0 Then

                                ' The bulge is the tangent of a quarter of the included angle, so
                                ' Atan(|bulge|)*2 gives half that angle, and radius =
                                ' (chord/2)/sin(half angle). For a chord of 10 and a bulge of 1 (a
                                ' half circle), Atan(1)*2 = π/2, sin(π/2) = 1, and the radius is
                                ' 5.
                                Dim PntRad As Double = Math.Abs((ExtMath.Distance(PntPnt, actVtx.Point, False) / 2) / Math.Sin(Math.Atan(Math.Abs(PntBul)) * 2))

                                objTab.Rows.Add({"", "", "", "", "", PntRad})

                            End If

                        End If

                        ' The cells are filled in column order: station, Y, X and Z, with the name
                        ' and radius cells left blank.
                        objTab.Rows.Add({"", PntDis, actVtx.Point.Y, actVtx.Point.X, actVtx.Point.Z, ""})

                        ' The point and bulge are stored after the row is added, so the next
                        ' vertex measures its chord from this one.
                        PntPnt = actVtx.Point : PntBul = actVtx.Bulge

                    Next

                Next

                SupExtDataGrid.PromptOutput(objTab)

            End Using

            ' Nothing was changed, so committing only closes the read-only transaction.
            actTrn.Commit()

        End Using

    End Sub

    Public Sub Overrules()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' The same section name, "FigLabInf", is used for every setting this command reads and
        ' writes.
        Dim RegApp As String = "FigLabInf"

        ' When labels are off, the settings dialog is shown. When they are already on, the command
        ' turns them off.
        If AppSupport.AppOvrObj.PrcActTog = False Then

            Using Dialog As New FigLabelOpt

                ' The color list offers indices 1 to 255. The chosen text is later converted to
                ' the integer label color.
                For GrdCol As Integer = 1 To 255

                    Dialog.ColVal.Items.Add(GrdCol.ToString)

                Next

                Dialog.ColVal.Text = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "ColVal", "1"), String)

                Dialog.LabArc.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "LabArc", False), Boolean)

                Dialog.LabLin.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "LabLin", False), Boolean)

                Dialog.LabFac.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "LabFac", False), Boolean)

                Dialog.LabFea.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "LabFea", True), Boolean)

                Dialog.LabPln.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "LabPln", False), Boolean)

                Dialog.LabPl3.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "LabPl3", True), Boolean)

                Dialog.DrwCol.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "DrwCol", False), Boolean)

                Dialog.DrwSeg.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "DrwSeg", True), Boolean)

                Dialog.DrwVtx.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "DrwVtx", True), Boolean)

                Dialog.MinLen.Value = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "MinLen", 0.0), Decimal)

                Dialog.RefObj.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "RefObj", True), Boolean)

                Dialog.SegArr.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "SegArr", True), Boolean)

                Dialog.SegGrd.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "SegGrd", True), Boolean)

                Dialog.SegDis.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "SegDis", True), Boolean)

                Dialog.VtxTic.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "VtxTic", True), Boolean)

                Dialog.VtxSta.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "VtxSta", True), Boolean)

                Dialog.VtxElv.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "VtxElv", True), Boolean)

                Dialog.VtxLhl.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "VtxLhl", False), Boolean)

                Dialog.VtxOhl.Checked = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "VtxOhl", False), Boolean)

                ' ColCnt is the number of stored slope-color rows, kept under the keys Col000,
                ' Col001 and so on.
                Dim ColCnt As Integer = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "ColCnt", 0), Integer)

                If ColCnt > 0 Then

                    For Index As Integer = 0 To ColCnt - 1

                        Dim ColIfo As String = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", RegApp, "Col" & Format(Index, "000"), ""), String)

                        ' Each stored row is four fields joined by "¦". A value with fewer than
                        ' four fields makes Item(3) throw.
                        Dim ColArr As New List(Of String)(ColIfo.Split(CType("¦", Char)))

                        Dialog.WrkGrd.Rows.Add(ColArr.Item(0), ColArr.Item(1), ColArr.Item(2), ColArr.Item(3))

                    Next

                    ' After the saved rows are loaded, the dialog's GenSmp button handler is run
                    ' through code.
                    Dialog.GenSmp.PerformClick()

                Else

                    ' With no saved rows, the range is seeded from 0.0 to 1.0 in steps of 0.1,
                    ' between a dark gray and a light gray, and RngBld's handler builds the rows
                    ' from it.
                    Dialog.MinVal.Text = "0.0" : Dialog.MaxVal.Text = "1.0" : Dialog.IntVal.Text = "0.1"

                    Dialog.RngMin.BackColor = Drawing.Color.FromArgb(96, 96, 96)

                    Dialog.RngMax.BackColor = Drawing.Color.FromArgb(192, 192, 192)

                    Dialog.RngBld.PerformClick()

                End If

                AcApp.ShowModalDialog(Dialog)

                ' On any result other than OK, nothing is saved and the overrule stays inactive.
                If Dialog.DialogResult = DialogResult.OK Then

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "ColVal", Dialog.ColVal.Text)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "LabArc", Dialog.LabArc.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "LabLin", Dialog.LabLin.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "LabFac", Dialog.LabFac.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "LabFea", Dialog.LabFea.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "LabPln", Dialog.LabPln.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "LabPl3", Dialog.LabPl3.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "DrwCol", Dialog.DrwCol.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "DrwSeg", Dialog.DrwSeg.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "DrwVtx", Dialog.DrwVtx.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "MinLen", Dialog.MinLen.Value)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "RefObj", Dialog.RefObj.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "SegArr", Dialog.SegArr.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "SegGrd", Dialog.SegGrd.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "SegDis", Dialog.SegDis.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "VtxTic", Dialog.VtxTic.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "VtxSta", Dialog.VtxSta.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "VtxElv", Dialog.VtxElv.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "VtxLhl", Dialog.VtxLhl.Checked)

                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "VtxOhl", Dialog.VtxOhl.Checked)

                    ' The count and the loop below both leave out the grid's last row. With three
                    ' data rows plus that row, RowCount is 4, ColCnt is 3 and the keys are Col000
                    ' to Col002.
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, "ColCnt", Dialog.WrkGrd.RowCount - 1)

                    For Index As Integer = 0 To Dialog.WrkGrd.RowCount - 2

                        Dim RegKey As String = "Col" & Format(Index, "000")

                        ' The fields are joined with the same "¦" separator that the split above
                        ' expects when the rows are loaded again.
                        Dim RegVal As String = CType(Dialog.WrkGrd.Item(0, Index).Value & "¦" & Dialog.WrkGrd.Item(1, Index).Value & "¦" & Dialog.WrkGrd.Item(2, Index).Value & "¦" & Dialog.WrkGrd.Item(3, Index).Value, String)

                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", RegApp, RegKey, RegVal)

                    Next

                    ' The overrule is added or removed for a class only when the checkbox differs
                    ' from the current Prc flag, so it is never registered twice or removed when
                    ' absent. The Prc flags are updated further down, so these checks must come
                    ' first.
                    If Dialog.LabArc.Checked And AppSupport.AppOvrObj.PrcArcObj = False Then

                        AcRxMgd.Overrule.AddOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Arc)), AppSupport.AppOvrObj, True)

                    ElseIf Dialog.LabArc.Checked = False And AppSupport.AppOvrObj.PrcArcObj = True Then

                        AcRxMgd.Overrule.RemoveOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Arc)), AppSupport.AppOvrObj)

                    End If

                    If Dialog.LabLin.Checked And AppSupport.AppOvrObj.PrcLinObj = False Then

                        AcRxMgd.Overrule.AddOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Line)), AppSupport.AppOvrObj, True)

                    ElseIf Dialog.LabLin.Checked = False And AppSupport.AppOvrObj.PrcLinObj = True Then

                        AcRxMgd.Overrule.RemoveOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Line)), AppSupport.AppOvrObj)

                    End If

                    If Dialog.LabFac.Checked And AppSupport.AppOvrObj.PrcFacObj = False Then

                        AcRxMgd.Overrule.AddOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Face)), AppSupport.AppOvrObj, True)

                    ElseIf Dialog.LabFac.Checked = False And AppSupport.AppOvrObj.PrcFacObj = True Then

                        AcRxMgd.Overrule.RemoveOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Face)), AppSupport.AppOvrObj)

                    End If

                    If Dialog.LabPln.Checked And AppSupport.AppOvrObj.PrcPlnObj = False Then

                        AcRxMgd.Overrule.AddOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Polyline)), AppSupport.AppOvrObj, True)

                    ElseIf Dialog.LabPln.Checked = False And AppSupport.AppOvrObj.PrcPlnObj = True Then

                        AcRxMgd.Overrule.RemoveOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Polyline)), AppSupport.AppOvrObj)

                    End If

                    If Dialog.LabPl3.Checked And AppSupport.AppOvrObj.PrcPl3Obj = False Then

                        AcRxMgd.Overrule.AddOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Polyline3d)), AppSupport.AppOvrObj, True)

                    ElseIf Dialog.LabPl3.Checked = False And AppSupport.AppOvrObj.PrcPl3Obj = True Then

                        AcRxMgd.Overrule.RemoveOverrule(AcRxMgd.RXObject.GetClass(GetType(AcDbMgd.Polyline3d)), AppSupport.AppOvrObj)

                    End If

                    ' A color text that is not a number makes this conversion throw.
                    AppSupport.AppOvrObj.DrwLabCol = CType(Dialog.ColVal.Text, Integer)

                    AppSupport.AppOvrObj.DrwSegCol = Dialog.DrwCol.Checked

                    AppSupport.AppOvrObj.DrwSegLbl = Dialog.DrwSeg.Checked

                    AppSupport.AppOvrObj.DrwSegArr = Dialog.SegArr.Checked

                    AppSupport.AppOvrObj.DrwSegGrd = Dialog.SegGrd.Checked

                    AppSupport.AppOvrObj.DrwSegDis = Dialog.SegDis.Checked

                    AppSupport.AppOvrObj.DrwVtxLbl = Dialog.DrwVtx.Checked

                    AppSupport.AppOvrObj.DrwVtxTic = Dialog.VtxTic.Checked

                    AppSupport.AppOvrObj.DrwVtxSta = Dialog.VtxSta.Checked

                    AppSupport.AppOvrObj.DrwVtxElv = Dialog.VtxElv.Checked

                    AppSupport.AppOvrObj.DrwVtxLhl = Dialog.VtxLhl.Checked

                    AppSupport.AppOvrObj.PrmMinLen = CType(Dialog.MinLen.Value, Double)

                    AppSupport.AppOvrObj.PrcRefObj = Dialog.RefObj.Checked

                    AppSupport.AppOvrObj.PrcArcObj = Dialog.LabArc.Checked

                    AppSupport.AppOvrObj.PrcFacObj = Dialog.LabFac.Checked

                    AppSupport.AppOvrObj.PrcLinObj = Dialog.LabLin.Checked

                    AppSupport.AppOvrObj.PrcPlnObj = Dialog.LabPln.Checked

                    AppSupport.AppOvrObj.PrcPl3Obj = Dialog.LabPl3.Checked

                    AppSupport.AppOvrObj.PrcFeaObj = Dialog.LabFea.Checked

                    ' The slope value is the dictionary key, so two grid rows with the same value
                    ' make Add throw, and a color value outside 0 to 255 fails the Byte
                    ' conversion.
                    Dim clrDic As New Dictionary(Of Double, Drawing.Color)

                    If Dialog.WrkGrd.RowCount > 1 Then

                        For Index As Integer = 0 To Dialog.WrkGrd.RowCount - 2

                            Dim ValSlp As Double = CType(Dialog.WrkGrd.Item(0, Index).Value, Double)

                            Dim ValRed As Byte = CType(Dialog.WrkGrd.Item(1, Index).Value, Byte)

                            Dim ValGrn As Byte = CType(Dialog.WrkGrd.Item(2, Index).Value, Byte)

                            Dim ValBlu As Byte = CType(Dialog.WrkGrd.Item(3, Index).Value, Byte)

                            clrDic.Add(ValSlp, Drawing.Color.FromArgb(ValRed, ValGrn, ValBlu))

                        Next

                    End If

                    AppSupport.AppOvrObj.DrwSlpDic = clrDic

                    ' Setting the flag sends the next run of this command to the turn-off branch.
                    AppSupport.AppOvrObj.PrcActTog = True

                    ' Overruling is the global switch. The overrules registered above take no
                    ' effect until it is on.
                    AcRxMgd.Overrule.Overruling = True

                    ' Regen redraws the drawing so the new label settings are shown.
                    SupExtEditor.ActEdt.Regen()

                End If

            End Using

        Else

            ' This branch only clears PrcActTog and regenerates. It removes no registered overrule
            ' and leaves Overruling on.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Overrule Labels Turned Off", True)

            AppSupport.AppOvrObj.PrcActTog = False

            SupExtEditor.ActEdt.Regen()

        End If

    End Sub

End Module
