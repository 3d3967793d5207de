' Divides four-vertex lightweight polylines into a grid of rows and columns in model space, drawn
' either as dividing lines or as one closed polyline per cell. Figures come either from a
' selection held in OidLst or from interior points picked after Accept, each of which the
' -BOUNDARY command turns into a temporary boundary that is erased once subdivided. Both paths
' send each figure through BndProcess, which reads the row, column and option controls each time
' it is called. Control values are restored from the registry on load and written back only when
' the form closes with an OK result.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.Geometry
Imports System.Windows.Forms
Imports DotNetSupp

Public Class FigSubdivide
#Region "  Main Form Support Routines"

    ''' <summary>
    ''' Ids chosen through SelObj_Click; empty until a selection succeeds, so Accept in polyline
    ''' mode with no selection processes nothing and just closes.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Registry subkey for the saved control values, and also the help topic key passed to
    ''' ShowHelp.
    ''' </summary>
    Private ObjKey As String = "FigSubDiv"

    ''' <summary>
    ''' Runs the chosen mode and records whether any figure was rejected for not having four
    ''' vertices. It reports that once, after all figures, then closes the form.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click
        Dim NonRec As Boolean = False

        If BndPln.Checked Then
            ' The progress counter is sized to the selection and bumped once per figure, rejected
            ' ones included.
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", OidLst.Count)
            For Each Oid As ObjectId In OidLst
                If Not BndProcess(Oid) Then NonRec = True
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
            Next
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
        Else
            Dim Sve As Integer
            ' CMDECHO is saved and set to 0 while the scripted BOUNDARY commands run; the saved
            ' value is restored after the pick loop ends.
            Sve = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("CMDECHO")
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 0)
            ' The form is hidden so points can be picked in the drawing; at the end it is closed,
            ' not shown again.
            Me.Hide()
            Dim Active As Boolean = True
            ' Repeats until the point prompt returns anything but OK, such as Enter or Esc.
            While Active = True
                Dim PntOpt As New PromptPointOptions(vbCrLf & _
                "DS> Interior Point:")
                Dim PntRes As PromptPointResult
                PntRes = SupExtEditor.ActEdt.GetPoint(PntOpt)
                If PntRes.Status = PromptStatus.OK Then
                    Dim PntVal As Point3d
                    PntVal = PntRes.Value
                    Dim EntOidPre As ObjectId
                    ' The last object id is read before and after the command. Only a greater id
                    ' afterwards is taken as a new boundary, so a pick that creates nothing adds
                    ' and erases nothing.
                    EntOidPre = SupExtDatabase.LastObjectId(SupExtDatabase.ActDbs)

                    Dim BndPnt As New Point2d(PntVal.X, PntVal.Y)
                    Using Dsp As New ResultBuffer()
                        ' Type code 5005 marks string arguments and 5002 a 2D point, so only X and
                        ' Y of the pick are passed.
                        Dsp.Add(New TypedValue(5005, "_-BOUNDARY"))
                        Dsp.Add(New TypedValue(5002, BndPnt))
                        Dsp.Add(New TypedValue(5005, ""))
                        SupExtEditor.RunCommand(Dsp)
                    End Using

                    Dim EntOidPst As ObjectId
                    EntOidPst = SupExtDatabase.LastObjectId(SupExtDatabase.ActDbs)
                    If EntOidPst > EntOidPre Then
                        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                            Dim Ent As Entity
                            Ent = EntOidPst.GetObject(OpenMode.ForWrite)
                            If TypeOf (Ent) Is Polyline Then
                                Dim PL As Polyline
                                PL = CType(Ent, Polyline)
                                ' RemoveInline is applied to the new boundary before BndProcess
                                ' checks it for exactly four vertices.
                                SupExtPolyline.RemoveInline(PL)
                                If Not BndProcess(EntOidPst) Then NonRec = True
                            End If
                            Trn.Commit()
                        End Using
                        ' The temporary boundary is erased after its transaction commits, whether
                        ' or not it was a polyline, leaving only the generated subdivision.
                        SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, EntOidPst)
                    End If
                Else
                    Active = False
                End If
            End While
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", Sve)
        End If
        If NonRec = True Then
            MsgBox("One or more polygons contained more or less" & vbCrLf & _
            "than four points and were not processed.")
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' The select button and its count label are enabled only in selected-polyline mode; pick mode
    ''' collects figures after Accept instead.
    ''' </summary>
    Private Sub BndOptChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BndPik.CheckedChanged, BndPln.CheckedChanged
        SelObj.Enabled = BndPln.Checked
        SelInf.Enabled = BndPln.Checked
    End Sub

    ''' <summary>
    ''' Returns False and adds nothing when the polyline does not have exactly four vertices.
    ''' Otherwise it adds the grid to model space inside its own transaction and returns True.
    ''' </summary>
    Private Function BndProcess(ByVal ObjOid As ObjectId) As Boolean

        ' Process Boundary ...

        BndProcess = True

        Dim VerLst As List(Of Point3d)
        Dim BlkTrt As BlockTableRecord
        Dim VerPln As Polyline
        Dim CrnUL As Point3d
        Dim CrnUR As Point3d
        Dim CrnLR As Point3d
        Dim CrnLL As Point3d
        Dim RowNum As Int16
        Dim ColNum As Int16
        Dim RowBeg As Double
        Dim RowEnd As Double
        Dim ColBeg As Double
        Dim ColEnd As Double

        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            BlkTrt = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            VerPln = ObjOid.GetObject(OpenMode.ForRead)

            If VerPln.NumberOfVertices = 4 Then
                ' With NorOri, corners are chosen by position: each is the vertex closest to one
                ' corner of the vertex extents, at Z 0, so vertex order does not matter. For
                ' example, CrnUL is the vertex nearest (MinX, MinY) and CrnLR the one nearest
                ' (MaxX, MaxY).
                If NorOri.Checked Then
                    VerLst = New List(Of Point3d)(SupExtCurve.Points(VerPln, New PointParms()))
                    Dim ExtMin As Point3d
                    Dim ExtMax As Point3d
                    ExtMath.PntExtents(VerLst, ExtMin, ExtMax)
                    CrnUL = SupExtPoint3d.ClosestTo(VerLst, New Point3d(ExtMin.X, ExtMin.Y, 0), 0)
                    CrnLL = SupExtPoint3d.ClosestTo(VerLst, New Point3d(ExtMin.X, ExtMax.Y, 0), 0)
                    CrnLR = SupExtPoint3d.ClosestTo(VerLst, New Point3d(ExtMax.X, ExtMax.Y, 0), 0)
                    CrnUR = SupExtPoint3d.ClosestTo(VerLst, New Point3d(ExtMax.X, ExtMin.Y, 0), 0)

                Else
                    ' Without NorOri, vertices 0 to 3 are taken in drawing order as CrnUL, CrnLL,
                    ' CrnLR and CrnUR.
                    CrnUL = VerPln.GetPoint3dAt(0)
                    CrnLL = VerPln.GetPoint3dAt(1)
                    CrnLR = VerPln.GetPoint3dAt(2)
                    CrnUR = VerPln.GetPoint3dAt(3)
                End If

                ' Counts are converted from the text boxes on every call, so each figure uses the
                ' values shown when Accept ran.
                ColNum = NumCol.Text
                RowNum = NumRow.Text

                ' Each edge gets its own spacing, so the grid follows opposite sides of different
                ' lengths. For example, an LL–LR edge of 100 and a UL–UR edge of 80 with 4 columns
                ' give RowBeg 25 and RowEnd 20, and dividers join the point at 20 to the point at
                ' 25, 40 to 50, and so on.
                RowBeg = ExtMath.Distance(CrnLL, CrnLR, False)
                RowBeg = RowBeg / ColNum
                RowEnd = ExtMath.Distance(CrnUL, CrnUR, False)
                RowEnd = RowEnd / ColNum

                ' Side edges are spaced the same way, each divided by the row count.
                ColBeg = ExtMath.Distance(CrnUL, CrnLL, False)
                ColBeg = ColBeg / RowNum
                ColEnd = ExtMath.Distance(CrnUR, CrnLR, False)
                ColEnd = ColEnd / RowNum

                If GenLin.Checked Then
                    Dim Lin As New Segment
                    Dim Cnt As Integer
                    ' Only interior dividers are drawn, ColNum - 1 of them; the figure's own edges
                    ' are the outer lines, so a single column draws none.
                    For Cnt = 1 To ColNum - 1
                        Lin.BegPnt = ExtMath.PntPolar(CrnUL, ExtMath.Azimuth(CrnUL, CrnUR), RowEnd * Cnt, Double.MinValue)
                        Lin.EndPnt = ExtMath.PntPolar(CrnLL, ExtMath.Azimuth(CrnLL, CrnLR), RowBeg * Cnt, Double.MinValue)
                        SupExtBlockRec.AddLine(BlkTrt, Lin.BegPnt, Lin.EndPnt)
                    Next
                    ' Row dividers run from the UL–LL edge to the UR–LR edge at each edge's own
                    ' row spacing.
                    For Cnt = 1 To RowNum - 1
                        Lin.BegPnt = ExtMath.PntPolar(CrnUL, ExtMath.Azimuth(CrnUL, CrnLL), ColBeg * Cnt, Double.MinValue)
                        Lin.EndPnt = ExtMath.PntPolar(CrnUR, ExtMath.Azimuth(CrnUR, CrnLR), ColEnd * Cnt, Double.MinValue)
                        SupExtBlockRec.AddLine(BlkTrt, Lin.BegPnt, Lin.EndPnt)
                    Next
                Else
                    Dim RLL(1) As Point3d
                    Dim RUL(1) As Point3d
                    Dim CTL(1) As Point3d
                    Dim CTR(1) As Point3d
                    Dim VerLL As New List(Of Point3d)
                    Dim PntInt As New Point3d
                    Dim Cnt As Integer

                    ' Four placeholder points let the loop assign VerLL(0) to VerLL(3) by index;
                    ' the same list is refilled for every cell.
                    For Cnt = 0 To 3
                        VerLL.Add(PntInt)
                    Next

                    Dim ColCnt As Integer
                    Dim RowCnt As Integer
                    ' For each row, RLL and RUL hold the points on the UL–LL and UR–LR edges at
                    ' the row's start and next division. For each column, CTL and CTR hold the
                    ' points on the UL–UR and LL–LR edges. The result is RowNum times ColNum
                    ' polylines, 16 for the default 4 by 4.
                    For RowCnt = 0 To RowNum - 1
                        RLL(0) = ExtMath.PntPolar(CrnUL, ExtMath.Azimuth(CrnUL, CrnLL), (ColBeg * RowCnt), Double.MinValue)
                        RUL(0) = ExtMath.PntPolar(CrnUR, ExtMath.Azimuth(CrnUR, CrnLR), (ColEnd * RowCnt), Double.MinValue)
                        RLL(1) = ExtMath.PntPolar(CrnUL, ExtMath.Azimuth(CrnUL, CrnLL), (ColBeg * (RowCnt + 1)), Double.MinValue)
                        RUL(1) = ExtMath.PntPolar(CrnUR, ExtMath.Azimuth(CrnUR, CrnLR), (ColEnd * (RowCnt + 1)), Double.MinValue)
                        For ColCnt = 0 To ColNum - 1
                            CTL(0) = ExtMath.PntPolar(CrnUL, ExtMath.Azimuth(CrnUL, CrnUR), (RowEnd * ColCnt), Double.MinValue)
                            CTR(0) = ExtMath.PntPolar(CrnLL, ExtMath.Azimuth(CrnLL, CrnLR), (RowBeg * ColCnt), Double.MinValue)
                            CTL(1) = ExtMath.PntPolar(CrnUL, ExtMath.Azimuth(CrnUL, CrnUR), (RowEnd * (ColCnt + 1)), Double.MinValue)
                            CTR(1) = ExtMath.PntPolar(CrnLL, ExtMath.Azimuth(CrnLL, CrnLR), (RowBeg * (ColCnt + 1)), Double.MinValue)
                            ' Corners go row start with column start, row start with column end,
                            ' row end with column end, then row end with column start, so the four
                            ' vertices run around the cell in order.
                            ExtMath.PntIntDirDir(RLL(0), RUL(0), CTL(0), CTR(0), PntInt)
                            VerLL(0) = PntInt
                            ExtMath.PntIntDirDir(RLL(0), RUL(0), CTL(1), CTR(1), PntInt)
                            VerLL(1) = PntInt
                            ExtMath.PntIntDirDir(RLL(1), RUL(1), CTL(1), CTR(1), PntInt)
                            VerLL(2) = PntInt
                            ExtMath.PntIntDirDir(RLL(1), RUL(1), CTL(0), CTR(0), PntInt)
                            VerLL(3) = PntInt
                            SupExtBlockRec.AddLwPolyline(BlkTrt, VerLL, Nothing)
                        Next
                    Next
                End If
            Else
                BndProcess = False
            End If
            ' The transaction is committed even for a rejected figure, which has added nothing.
            Trn.Commit()
        End Using

        Return BndProcess
    End Function

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved only on an OK result; any other closing leaves the stored values
        ' unchanged.
        If Me.DialogResult = DialogResult.OK Then
            GenRegistry.RegPutValue("MapWorks", ObjKey, "NumRow", NumRow.Text)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "NumCol", NumCol.Text)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "BndPln", BndPln.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "BndPik", BndPik.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "GenLin", GenLin.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "GenPln", GenPln.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "NorOri", NorOri.Checked)
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        ' The product prefix is added to the caption only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If
        Dim Str As String
        ' Defaults when nothing is stored are 4 rows, 4 columns, selected-polyline mode, line
        ' output and corners chosen by position.
        Str = GenRegistry.RegGetValue("MapWorks", ObjKey, "NumRow", "4")
        NumRow.Text = Str
        Str = GenRegistry.RegGetValue("MapWorks", ObjKey, "NumCol", "4")
        NumCol.Text = Str
        Dim Bol As Boolean
        Bol = GenRegistry.RegGetValue("MapWorks", ObjKey, "BndPln", True)
        BndPln.Checked = Bol
        Bol = GenRegistry.RegGetValue("MapWorks", ObjKey, "BndPik", False)
        BndPik.Checked = Bol
        Bol = GenRegistry.RegGetValue("MapWorks", ObjKey, "GenLin", True)
        GenLin.Checked = Bol
        Bol = GenRegistry.RegGetValue("MapWorks", ObjKey, "GenPln", False)
        GenPln.Checked = Bol
        Bol = GenRegistry.RegGetValue("MapWorks", ObjKey, "NorOri", True)
        NorOri.Checked = Bol
    End Sub

    Private Sub SelObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelObj.Click
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        Dim Fltr As New List(Of TypedValue)
        ' DXF code 0 filters by entity type, so only lightweight polylines can be selected; their
        ' vertex count is checked later in BndProcess.
        Fltr.Add(New TypedValue(0, "LWPOLYLINE"))
        Dim Filter As New SelectionFilter(Fltr.ToArray)
        Dim SsPrp As PromptSelectionResult
        SsPrp = SupExtEditor.ActEdt.GetSelection(Filter)
        If SsPrp.Status = PromptStatus.OK Then
            ' A successful selection replaces the earlier list rather than adding to it; a
            ' cancelled one leaves it as it was.
            OidLst = New List(Of ObjectId)(SsPrp.Value.GetObjectIds)
            SelInf.Text = "(" & Format(OidLst.Count) & ") Objects Selected"
        End If
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

#End Region

End Class
