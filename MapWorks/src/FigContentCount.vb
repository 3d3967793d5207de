' Builds a grid that counts, for each figure name, how many content objects with each value of a
' chosen field lie inside the figures. The figure and content id lists are filled by whichever ran
' last: a layer choice (SelectAll), an on-screen pick, or a table choice (GetObjectIds).
' GenRep_Click reads attribute rows for both lists, tests each content object's first point
' against each figure's points, and groups the counts in a nested sorted dictionary. It then
' rebuilds the grid columns from the distinct keys. IsInit keeps the layer handlers idle until
' Load has filled the controls.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenDataGrid

Public Class FigContentCount
    ''' <summary>
    ''' Stays True until the end of MainForm_Load, so setting the layer boxes during Load does not
    ''' start a drawing-wide SelectAll.
    ''' </summary>
    Dim IsInit As Boolean = True
    ''' <summary>
    ''' Figure ids read by GenRep. Each layer change, pick or table change replaces the list
    ''' outright, so an earlier choice is discarded rather than merged.
    ''' </summary>
    Dim FigCol As New List(Of ObjectId)
    ''' <summary>
    ''' Content ids, filled and replaced by the content controls in the same way as FigCol.
    ''' </summary>
    Dim ConCol As New List(Of ObjectId)
    ''' <summary>
    ''' Key passed to ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "FigConCnt"

    ''' <summary>
    ''' Choosing a layer takes every entity on it at once, with no prompt.
    ''' </summary>
    Private Sub ConLay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ConLay.SelectedIndexChanged
        If Not IsInit Then
            Dim Dxf As New List(Of TypedValue)
            ' Group code 0 with "*" allows any entity type, so only the layer code 8 narrows the
            ' set. The "*" entry added in Load matches all layers.
            Dxf.Add(New TypedValue(0, "*"))
            Dxf.Add(New TypedValue(8, ConLay.Text))

            Dim Flt As New SelectionFilter(Dxf.ToArray)
            Dim Res As PromptSelectionResult = ActEdt.SelectAll(Flt)

            ' When nothing matches, the status is not OK, and ConCol and its label keep their
            ' previous values.
            If Res.Status = PromptStatus.OK Then
                ConCol = New List(Of ObjectId)(Res.Value.GetObjectIds)
                ConLab.Text = "(" & ConCol.Count & ") " & "Selected"
            End If
        End If
    End Sub

    Private Sub ConSel_Click(sender As Object, e As EventArgs) Handles ConSel.Click
        ' The form is hidden so the user can pick in the drawing. It is shown again at the end
        ' whatever the prompt returns, including a cancel.
        ActEdt.FormHide(Me, False)

        Dim Dxf As New List(Of TypedValue)
        Dxf.Add(New TypedValue(0, "*"))
        Dxf.Add(New TypedValue(8, ConLay.Text))

        EchoString(ActEdt, "DS> Select Content Objects ...", True)

        Dim Flt As New SelectionFilter(Dxf.ToArray)
        ' The pick uses the same layer filter, so picked objects on other layers are dropped.
        Dim Res As PromptSelectionResult = ActEdt.GetSelection(Flt)

        If Res.Status = PromptStatus.OK Then
            ConCol = New List(Of ObjectId)(Res.Value.GetObjectIds)
            ConLab.Text = "(" & ConCol.Count & ") " & "Selected"
        End If

        ActEdt.FormShow(Me, False)
    End Sub

    ''' <summary>
    ''' Switching the content table refills the field box with that table's column names in upper
    ''' case. It also replaces ConCol with the table's ids, overriding any earlier layer choice or
    ''' pick.
    ''' </summary>
    Private Sub ConTbl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ConLst.SelectedIndexChanged
        Using Tx As Transaction = ActDbs.TransactionManager.StartTransaction
            ConFld.Items.Clear()

            Dim FldLst As List(Of System.Data.DataColumn) = EntityData.FieldList(ConLst.Text)
            For Each Col As System.Data.DataColumn In FldLst
                ConFld.Items.Add(Col.ColumnName.ToUpper)
            Next

            ' Start time for the elapsed message; for example, 1.5 seconds prints as "1.5000
            ' Seconds".
            Dim n1 As DateTime = Now

            EchoString(ActEdt, "DS> Obtaining Relative ObjectIds ... ", False)
            GenSystem.DoEvents()
            ConCol = GetObjectIds(ConLst.Text)
            EchoString(ActEdt, "DS> Obtaining Relative ObjectIds ... " & Now.Subtract(n1).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()

            Tx.Commit()
        End Using
    End Sub

    Private Sub FigLay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FigLay.SelectedIndexChanged
        If Not IsInit Then
            Dim Dxf As New List(Of TypedValue)
            Dxf.Add(New TypedValue(0, "*"))
            Dxf.Add(New TypedValue(8, FigLay.Text))

            Dim Flt As New SelectionFilter(Dxf.ToArray)
            Dim Res As PromptSelectionResult = ActEdt.SelectAll(Flt)

            If Res.Status = PromptStatus.OK Then
                FigCol = New List(Of ObjectId)(Res.Value.GetObjectIds)
                FigLab.Text = "(" & FigCol.Count & ") " & "Selected"
            End If
        End If
    End Sub

    Private Sub FigSel_Click(sender As Object, e As EventArgs) Handles FigSel.Click
        ActEdt.FormHide(Me, False)

        Dim Dxf As New List(Of TypedValue)
        Dxf.Add(New TypedValue(0, "*"))
        Dxf.Add(New TypedValue(8, FigLay.Text))

        EchoString(ActEdt, "DS> Select Figures ...", True)

        Dim Flt As New SelectionFilter(Dxf.ToArray)
        Dim Res As PromptSelectionResult = ActEdt.GetSelection(Flt)

        If Res.Status = PromptStatus.OK Then
            FigCol = New List(Of ObjectId)(Res.Value.GetObjectIds)
            FigLab.Text = "(" & FigCol.Count & ") " & "Selected"
        End If

        ActEdt.FormShow(Me, False)
    End Sub

    ''' <summary>
    ''' Works like the content-table handler, but for figures. The FigFld column chosen here
    ''' supplies each grid row's label.
    ''' </summary>
    Private Sub FigTbl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FigLst.SelectedIndexChanged
        Using Tx As Transaction = ActDbs.TransactionManager.StartTransaction
            FigFld.Items.Clear()

            Dim FldLst As List(Of System.Data.DataColumn) = EntityData.FieldList(FigLst.Text)
            For Each Col As System.Data.DataColumn In FldLst
                FigFld.Items.Add(Col.ColumnName.ToUpper)
            Next

            Dim n1 As DateTime = Now

            EchoString(ActEdt, "DS> Obtaining Relative ObjectIds ... ", False)
            GenSystem.DoEvents()
            FigCol = GetObjectIds(FigLst.Text)
            EchoString(ActEdt, "DS> Obtaining Relative ObjectIds ... " & Now.Subtract(n1).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()

            Tx.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Runs only when both lists are nonempty. Every content object is tested against every figure,
    ''' so the work grows with figures times contents. A content object inside two figures counts
    ''' toward both.
    ''' </summary>
    Private Sub GenRep_Click(sender As Object, e As EventArgs) Handles GenRep.Click

        If FigCol.Count > 0 AndAlso ConCol.Count > 0 Then
            Dim n1 As DateTime = Now

            EchoString(ActEdt, "DS> Collecting & Grouping Results ... ", False)
            GenSystem.DoEvents()

            Using Tx As Transaction = ActDbs.TransactionManager.StartTransaction
                ' Rows cover just the listed ids and are matched back to objects through their
                ' Handle column.
                Dim FigDat As System.Data.DataTable = GetDataTable(FigLst.Text, FigCol, False)
                Dim ConDat As System.Data.DataTable = GetDataTable(ConLst.Text, ConCol, False)

                Dim CntLst As New List(Of String)
                ' Maps figure name to (key to count). Sorting it puts the grid rows in figure-name
                ' order.
                Dim CntRes As New SortedDictionary(Of String, SortedDictionary(Of String, Integer))

                ProgressInit(ActEdt, "Evaluating:", FigCol.Count)

                For Each Fig As ObjectId In FigCol
                    ' Handle as uppercase hex, the text the Handle filter below compares against.
                    Dim FHnd As String = Fig.Handle.Value.ToString("X")
                    ' The figure's full point list (PointParms(-1)) is the boundary passed to
                    ' Encloses.
                    Dim FPts As List(Of Point3d) = SupExtEntity.Points(Fig.GetObject(OpenMode.ForRead), New PointParms(-1))
                    ' Figures with no row in the figure table are skipped. Figures that share a
                    ' name are merged into one result row.
                    Dim FigRow() As System.Data.DataRow = FigDat.Select("Handle = '" & FHnd & "'")
                    If FigRow.Length = 0 Then
                        ProgressBump(ActEdt)
                        Continue For
                    End If
                    Dim FNam As String = CStr(FigRow(0).Item(FigFld.Text))

                    For Each Con As ObjectId In ConCol
                        Dim CHnd As String = Con.Handle.Value.ToString("X")
                        ' Only the content object's first point (PointParms(0)) decides
                        ' containment. A content object crossing the figure edge is therefore
                        ' counted by where that one point lies.
                        Dim CPts As Point3d = SupExtEntity.Points(Con.GetObject(OpenMode.ForRead), New PointParms(0))(0)

                        If SupExtPoint3d.Encloses(FPts, CPts, True) Then
                            Dim CNam As String = ""

                            Dim ConRow() As System.Data.DataRow = ConDat.Select("Handle = '" & CHnd & "'")
                            ' Content is counted only when exactly one row matches its handle.
                            ' Objects with no row, or with several, are skipped.
                            If ConRow.Length = 1 Then
                                CNam = CStr(ConRow(0).Item(ConFld.Text))

                                ' Field and value are joined into the key. For example, field TYPE
                                ' with value TREE gives TYPE_TREE, and two such objects inside
                                ' figure A leave CntRes(A)(TYPE_TREE) = 2.
                                Dim DatKey As String = ConFld.Text & "_" & CNam

                                ' A figure gets an entry only when it encloses counted content, so
                                ' figures with none produce no grid row.
                                If Not CntRes.ContainsKey(FNam) Then
                                    Dim nDat As New SortedDictionary(Of String, Integer)
                                    nDat.Add(DatKey, 1)
                                    CntRes.Add(FNam, nDat)

                                Else
                                    Dim uDat As SortedDictionary(Of String, Integer) = CntRes.Item(FNam)
                                    If Not uDat.ContainsKey(DatKey) Then
                                        uDat.Add(DatKey, 1)
                                    Else
                                        uDat(DatKey) += 1
                                    End If
                                End If

                                ' Collects the distinct keys across all figures; they become the
                                ' grid's count columns.
                                If Not CntLst.Contains(DatKey) Then
                                    CntLst.Add(DatKey)
                                End If
                            End If
                        End If
                    Next

                    ProgressBump(ActEdt)
                Next

                ProgressStop(ActEdt)

                ' Sorted so the count columns follow FigNam in alphabetical order.
                CntLst.Sort()

                WrkGrd.Rows.Clear()

                ' Walks backwards so RemoveAt does not shift indexes still to be visited. Only
                ' FigNam survives from a previous run.
                For ColIdx As Integer = WrkGrd.Columns.Count - 1 To 0 Step -1
                    If WrkGrd.Columns(ColIdx).Name <> "FigNam" Then
                        WrkGrd.Columns.RemoveAt(ColIdx)
                    End If
                Next

                For Each DatKey As String In CntLst
                    WrkGrd.Columns.Add(DatKey, DatKey)
                Next

                ProgressInit(ActEdt, "Evaluating:", FigCol.Count)

                For Each Key As KeyValuePair(Of String, SortedDictionary(Of String, Integer)) In CntRes
                    ' Cells for keys that a figure lacks are left empty rather than set to zero.
                    Dim Idx As Integer = WrkGrd.Rows.Add
                    WrkGrd.Item("FigNam", Idx).Value = Key.Key

                    For Each CntDat As KeyValuePair(Of String, Integer) In Key.Value
                        WrkGrd.Item(CntDat.Key, Idx).Value = CntDat.Value
                    Next

                    ProgressBump(ActEdt)
                Next

                ProgressStop(ActEdt)

                ' Clearing the current cell leaves no cell highlighted before the columns are
                ' sized to their content.
                WrkGrd.CurrentCell = Nothing
                WrkGrd.AutoResizeColumns()

                Tx.Commit()
            End Using

            EchoString(ActEdt, "DS> Collecting & Grouping Results ... " & Now.Subtract(n1).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()

        Else
            ' Raised when either list is empty, including before any selection has been made.
            MsgBox("No Objects Selected", MsgBoxStyle.ApplicationModal)
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape also works while a child control has focus, because Load sets KeyPreview.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then
            Dim Ctl As Control = Me
            GenForms.SetDark(Ctl, AppUseBlu)
        End If

        ' The title gets its prefix only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' "*" goes first and is preselected, so the filter matches every layer until the user
        ' picks one. IsInit is still True here, so no selection runs.
        FigLay.Items.Add("*")
        FigLay.Text = "*"

        ConLay.Items.Add("*")
        ConLay.Text = "*"

        Using Tx As Transaction = ActDbs.TransactionManager.StartTransaction
            ' The figure and content boxes receive the same layer list and the same table list.
            Dim LayLst As List(Of String) = LayerList(ActDbs, False)
            FigLay.Items.AddRange(LayLst.ToArray)
            ConLay.Items.AddRange(LayLst.ToArray)

            Dim TblLst As List(Of String) = TableList(ObjectId.Null)
            FigLst.Items.AddRange(TblLst.ToArray)
            ConLst.Items.AddRange(TblLst.ToArray)

            Tx.Commit()
        End Using

        Me.KeyPreview = True
        ' From here on, every layer change triggers an immediate SelectAll.
        IsInit = False
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        ' The toolbar exports send WrkGrd as it stands, so they reflect only the last GenRep run.
        SendToClipboard(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        SendToFile(WrkGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        SendToWord(WrkGrd, False)
    End Sub
End Class
