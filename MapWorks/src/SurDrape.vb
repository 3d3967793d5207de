' Drapes the selected drawing objects onto a named surface. Each object's points are sampled
' either at its vertices or at a spacing along its flattened curve. Each point's Z is replaced
' with the surface elevation, and a vertical adjustment can then be applied. SelObj_Click fills
' OidLst, and Accept_Click then processes that list inside one transaction and closes the form.
' Option states are read from the registry on load and written back on closing, under ObjKey,
' which also names the help topic.
Imports DotNetSupp
Imports Acap = Autodesk.AutoCAD.ApplicationServices
Imports Adb = Autodesk.AutoCAD.DatabaseServices
Imports Aed = Autodesk.AutoCAD.EditorInput
Imports Agi = Autodesk.AutoCAD.GraphicsInterface
Imports Ag = Autodesk.AutoCAD.Geometry

Public Class SurDrape

    ''' <summary>
    ''' Replaced as a whole by each successful selection. While it is empty, Accept runs no loop and
    ''' commits an empty transaction.
    ''' </summary>
    Private OidLst As New List(Of Adb.ObjectId)

    Private ObjKey As String = "SurDrpObj"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        Dim Start As DateTime = Now
        Dim OldOid As New List(Of Adb.ObjectId)
        Dim ItmCnt As Integer
        Dim ShoCnt As Integer
        Dim PrvCnt As Integer

        Dim EntCnt As Integer = OidLst.Count
        Dim sp As Double = Math.Abs(Val(IntVal.Text))
        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", 100)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Draping Objects ... ", False)
        GenSystem.DoEvents()
        Using tr As Adb.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each Oid As Adb.ObjectId In OidLst
                ' Cnt is the number of points the object's own geometry yields. It is compared
                ' with the draped point count later to decide between editing in place and
                ' replacing the object.
                Dim Cnt As Integer = 0
                Dim prePts As New List(Of Ag.Point3d)
                Dim Ent As Adb.Entity = Oid.GetObject(Adb.OpenMode.ForWrite)
                ' Vertex mode sets Cnt to the sampled count, so the object is always edited in
                ' place. Spacing mode counts points with default PointParms but samples with the
                ' typed interval, and the two counts can differ.
                If IntVtx.Checked = True Then
                    prePts = SupExtTransform.GetPoints(Ent.ObjectId)
                    Cnt = prePts.Count
                ElseIf IntSpc.Checked = True Then
                    Dim crv As Adb.Curve = SupExtCurve.Flattened(Ent)
                    Cnt = SupExtCurve.Points(crv, New PointParms).Count
                    prePts = SupExtCurve.Points(crv, New PointParms(GenStrings.ToDouble(IntVal.Text)))
                End If
                Dim prePts3d As New List(Of Ag.Point3d)(prePts.Count)
                For Each pt As Ag.Point3d In prePts
                    Dim elev As Double = Surfaces.ElevAtPoint(pt, SurNam.Text)
                    ' When the elevation is at or below -9999, the point keeps its original Z
                    ' rather than being moved.
                    If elev > -9999 Then
                        prePts3d.Add(New Ag.Point3d(pt.X, pt.Y, elev))
                    Else
                        prePts3d.Add(pt)
                    End If
                Next
                Dim postPts As New Ag.Point3d
                ' Point3d is a structure, so each list element is copied out, adjusted by
                ' SetElevRelative and stored back. Existing mode uses the same-index pre-drape Z,
                ' and constant mode uses the typed offset.
                If VerExi.Checked = True Then
                    For i As Integer = 0 To prePts3d.Count - 1
                        postPts = prePts3d(i)
                        SupExtPoint3d.SetElevRelative(postPts, prePts(i).Z)
                        prePts3d(i) = postPts
                    Next
                ElseIf VerCon.Checked = True Then
                    For i As Integer = 0 To prePts3d.Count - 1
                        postPts = prePts3d(i)
                        SupExtPoint3d.SetElevRelative(postPts, GenStrings.ToDouble(VerOfs.Text))
                        prePts3d(i) = postPts
                    Next
                End If

                ' Example: an object with 4 vertices that samples to 9 points is not edited.
                ' Instead, a Polyline3d with the same properties and closed state is appended to
                ' model space, and the original object is erased.
                If prePts3d.Count = Cnt Then
                    SupExtTransform.SetPoints(Ent.ObjectId, prePts3d, 1.0)
                Else
                    Dim ModSpc As Adb.BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, Adb.OpenMode.ForWrite)
                    Using Ply As New Adb.Polyline3d(Adb.Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(prePts3d), SupExtEntity.IsClosed(Ent))
                        Ply.SetDatabaseDefaults()
                        Ply.SetPropertiesFrom(Ent)
                        ModSpc.AppendEntity(Ply)
                        tr.AddNewlyCreatedDBObject(Ply, True)
                        OldOid.Add(Ply.ObjectId)
                    End Using
                    SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, Oid)
                End If

                ItmCnt += 1
                ' Percent done, rounded by CInt. With 200 objects, item 1 gives 0.5, which rounds
                ' to 0, and item 2 gives 1. The screen refresh and progress bump therefore happen
                ' only when the percent changes, at most once per step of the 100-step progress
                ' bar.
                ShoCnt = CInt(ItmCnt / EntCnt * 100)
                If ShoCnt <> PrvCnt Then
                    SupExtEditor.ActEdt.UpdateScreen()
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    PrvCnt = ShoCnt
                    GenSystem.DoEvents()
                End If
            Next
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            ' All edits are committed together after the loop. If an exception leaves the Using
            ' block first, the transaction is disposed uncommitted and none of the edits are kept.
            tr.Commit()
        End Using
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Draping Objects ... " & Now.Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub IntPik_Click(ByVal sender As Object, ByVal e As EventArgs) Handles IntPik.Click
        ' Zero and negative distances are rejected at the prompt. The picked value replaces the
        ' interval text, formatted with two decimals.
        Dim Dis As New Aed.PromptDistanceOptions(vbNewLine & "DS> Interval:")
        Dis.AllowZero = False
        Dis.AllowNegative = False
        Dim Res As Aed.PromptDoubleResult = SupExtEditor.ActEdt().GetDistance(Dis)
        If Res.Status = Aed.PromptStatus.OK Then
            Me.IntVal.Text = Res.Value.ToString("n2")
        End If
    End Sub

    ''' <summary>
    ''' Writes the same keys that MainForm_Load reads, so the next session opens with these choices.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim AppName As String = "MapWorks"
        DotNetSupp.GenRegistry.RegPutValue(AppName, ObjKey, "IntVtx", IntVtx.Checked)
        DotNetSupp.GenRegistry.RegPutValue(AppName, ObjKey, "IntSpc", IntSpc.Checked)
        DotNetSupp.GenRegistry.RegPutValue(AppName, ObjKey, "IntVal", IntVal.Text)
        DotNetSupp.GenRegistry.RegPutValue(AppName, ObjKey, "VerNon", VerNon.Checked)
        DotNetSupp.GenRegistry.RegPutValue(AppName, ObjKey, "VerCon", VerCon.Checked)
        DotNetSupp.GenRegistry.RegPutValue(AppName, ObjKey, "VerExi", VerExi.Checked)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim AppName As String = "MapWorks"
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        If System.Diagnostics.Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If
        ' The defaults apply when nothing is stored: vertex sampling, an interval of 25.0, and no
        ' vertical adjustment.
        IntVtx.Checked = CType(GenRegistry.RegGetValue(AppName, ObjKey, "IntVtx", True), Boolean)
        IntSpc.Checked = CType(GenRegistry.RegGetValue(AppName, ObjKey, "IntSpc", False), Boolean)
        IntVal.Text = CType(GenRegistry.RegGetValue(AppName, ObjKey, "IntVal", "25.0"), String)
        VerNon.Checked = CType(GenRegistry.RegGetValue(AppName, ObjKey, "VerNon", True), Boolean)
        VerCon.Checked = CType(GenRegistry.RegGetValue(AppName, ObjKey, "VerCon", False), Boolean)
        VerExi.Checked = CType(GenRegistry.RegGetValue(AppName, ObjKey, "VerExi", False), Boolean)

        ' The combo box defaults to the first surface name, but a surface named like the drawing
        ' file (without extension) is preferred. With no surfaces, Accept starts disabled.
        Using tr As Adb.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Me.SurNam.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict))
            If Me.SurNam.Items.Count > 0 Then
                Me.SurNam.Text = CType(Me.SurNam.Items.Item(0), String)
                Dim Nam As String = System.IO.Path.GetFileNameWithoutExtension(SupExtDatabase.ActDbs.Filename)
                If Me.SurNam.Items.Contains(Nam) Then Me.SurNam.Text = Nam
            Else
                Me.Accept.Enabled = False
            End If
        End Using
    End Sub

    Private Sub SelObj_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelObj.Click
        ' The form is hidden so the user can pick objects in the drawing. It is shown again
        ' whatever the prompt result.
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        Dim typelst As New List(Of Adb.TypedValue)
        ' Limits the selection to the entity types listed in SupExtTransform.ValidTypes, via the
        ' DXF start code.
        typelst.Add(New Adb.TypedValue(Adb.DxfCode.Start, (SupExtTransform.ValidTypes)))
        Dim Fltr As New Aed.SelectionFilter(typelst.ToArray)
        Dim res As Aed.PromptSelectionResult = SupExtEditor.ActEdt().GetSelection(Fltr)

        If res.Status = Aed.PromptStatus.OK Then
            ' A new selection replaces any earlier one rather than adding to it.
            OidLst = New List(Of Adb.ObjectId)(res.Value.GetObjectIds)
            Me.ResStr.Text = "(" & OidLst.Count.ToString & ") Objects"
            Me.Accept.Enabled = True
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' The interval box and pick button are usable only in spacing mode.
    ''' </summary>
    Private Sub IntOpt_Changed(sender As Object, e As EventArgs) Handles IntSpc.CheckedChanged, IntVtx.CheckedChanged
        Me.IntVal.Enabled = Me.IntSpc.Checked
        Me.IntPik.Enabled = Me.IntSpc.Checked
    End Sub

    Private Sub VerOpt_Changed(sender As Object, e As EventArgs) Handles VerNon.CheckedChanged, VerExi.CheckedChanged, VerCon.CheckedChanged
        Me.VerOfs.Enabled = Me.VerCon.Checked
        ' Choosing the existing-elevation option switches sampling to vertices.
        If Me.VerExi.Checked = True Then Me.IntVtx.Checked = True
    End Sub
End Class
