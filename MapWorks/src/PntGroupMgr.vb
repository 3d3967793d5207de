' A form for editing the drawing's point groups. On load it starts one database transaction, fills
' a grid with every survey point sorted by number, and lists the existing groups. Picking a group
' selects its member rows and shows its range text. Selecting rows in the grid changes the current
' group's members through Points, and so does typing a range or running a batch command. The
' GrdRea and TxtRea flags stop grid and text updates from writing back into each other. Accept
' commits and Cancel or Escape aborts the transaction started on load, and closing the form
' disposes it.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.ApplicationServices
Imports MapWorks.EditorInput

Public Class PntGroupMgr
    ''' <summary>
    ''' While False, row-selection events neither add or remove group members nor rewrite the range
    ''' text. Bulk code clears it before selecting many rows at once and sets it again afterwards.
    ''' </summary>
    Private GrdRea As Boolean = False
    ''' <summary>
    ''' Starts False, so GrpPts_Validating does nothing until WrkGrd_SelectionChanged has rewritten
    ''' the range text once with GrdRea set.
    ''' </summary>
    Private TxtRea As Boolean = False
    ''' <summary>
    ''' Started in MainForm_Load, ended by Accept or Cancel, and disposed in FormClosing. Accept and
    ''' Cancel both depend on Load having assigned it.
    ''' </summary>
    Private TrnAct As Transaction = Nothing
    ''' <summary>
    ''' Used as the registry key for the saved layout and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "PntGrpMgr"
    ''' <summary>
    ''' Commits, then closes. FormClosing disposes the committed transaction.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        TrnAct.Commit()
        Me.Close()
    End Sub
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        TrnAct.Abort()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Command names beginning with "Add" select the matching rows, and all others deselect them.
    ''' GrdRea is off while rows change, so membership is not written row by row; the calls at the
    ''' end store the whole selection once. Column 0 holds the point number, 3 the elevation and 4
    ''' the description. Column 2 is used as X and column 1 as Y.
    ''' </summary>
    Private Sub CmdBeg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdBeg.Click
        GrdRea = False
        Dim PntSel As Boolean = CmdLst.Text.StartsWith("Add")
        Select Case CmdLst.Text
            Case "Add All", "Remove All"
                For G As Integer = 0 To WrkGrd.RowCount - 1
                    WrkGrd.Rows(G).Selected = PntSel
                Next
            Case "Add Description Match", "Remove Description Match"
                For G As Integer = 0 To WrkGrd.RowCount - 1
                    Dim Des = WrkGrd.Item(4, G).Value.ToString()
                    ' A row matches if it contains the text literally or fits it as a VB Like
                    ' pattern. With the default "*" every row matches; "OAK" matches "TREE OAK"
                    ' through Contains.
                    If Des.Contains(FldOne.Text) OrElse Des Like FldOne.Text Then
                        WrkGrd.Rows(G).Selected = PntSel
                    End If
                Next
            Case "Add Elevation Range", "Remove Elevation Range"
                ' If either field is blank or non-numeric, nothing happens and no message is
                ' shown.
                If GenStrings.IsValid(FldOne.Text) Then
                    If GenStrings.IsValid(FldTwo.Text) Then
                        If IsNumeric(FldOne.Text) Then
                            If IsNumeric(FldTwo.Text) Then
                                Dim ValO As Double = GenStrings.ToDouble(FldOne.Text)
                                Dim ValT As Double = GenStrings.ToDouble(FldTwo.Text)
                                For G As Integer = 0 To WrkGrd.RowCount - 1
                                    If GenDouble.Between(CDbl(WrkGrd.Item(3, G).Value), ValO, ValT) Then
                                        WrkGrd.Rows(G).Selected = PntSel
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            Case "Add Inside Object", "Remove Inside Object"
                ' The form is disabled while the editor prompt is active so its controls can't be
                ' clicked, then re-enabled below.
                Enabled = False
                Dim EntPnt As New PromptEntityOptions(vbLf & "DS> Boundary Object: ")
                EntPnt.SetRejectMessage(vbLf & "DS> Selection Error !")
                Dim EntTyp As PromptEntityResult = ActEdt.GetEntity(EntPnt)
                If EntTyp.Status = PromptStatus.OK Then
                    Dim ObjLst As ObjectId = EntTyp.ObjectId
                    ' Fewer than three points can't enclose an area, so such objects are rejected
                    ' with a message.
                    Dim PntLst As List(Of Point3d) = CType(ObjLst.GetObject(OpenMode.ForRead), Entity).Points(New PointParms(-1))
                    If PntLst.Count > 2 Then
                        For G As Integer = 0 To WrkGrd.RowCount - 1
                            ' The test runs in plan at Z 0, with the list's own extents passed
                            ' alongside its points.
                            If ExtMath.PntInPoly(New Point3d(CDbl(WrkGrd.Item(2, G).Value), CDbl(WrkGrd.Item(1, G).Value), 0), PntLst.Extents, PntLst, False) Then
                                WrkGrd.Rows(G).Selected = PntSel
                            End If
                        Next
                    Else
                        MsgBox("Invalid Linear Object!", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                End If
                Enabled = True
            Case "Add Inside Window", "Remove Inside Window"
                Enabled = False
                Dim EntPnt As New PromptPointOptions(vbCrLf & "DS> Lower Left Corner:")
                Dim EntRes As PromptPointResult = ActEdt.GetPoint(EntPnt)
                If EntRes.Status = PromptStatus.OK Then
                    ' The second pick is a rubber-band corner anchored at the first. A row is
                    ' selected when its X lies from the first pick's X up to the second's, and its
                    ' Y likewise, so the first pick acts as the minimum.
                    Dim EntCor As New PromptCornerOptions(vbCrLf & "DS> Upper Right Corner:", EntRes.Value)
                    Dim EntCot As PromptPointResult = ActEdt.GetCorner(EntCor)
                    If EntCot.Status = PromptStatus.OK Then
                        For G As Integer = 0 To WrkGrd.RowCount - 1
                            If WrkGrd.Item(2, G).Value >= EntRes.Value.X AndAlso WrkGrd.Item(2, G).Value <= EntCot.Value.X Then
                                If WrkGrd.Item(1, G).Value >= EntRes.Value.Y AndAlso WrkGrd.Item(1, G).Value <= EntCot.Value.Y Then
                                    WrkGrd.Rows(G).Selected = PntSel
                                End If
                            End If
                        Next
                    End If
                End If
                Enabled = True
            Case "Add Selected", "Remove Selected"
                ' The form is hidden while points are picked in the drawing. Each row's number is
                ' then looked up in the picked list by its column 0 text.
                FormHide(ActEdt, Me, False)
                Dim PntFil As List(Of SurveyPoint) = Points.SelectPoints("")
                For G As Integer = 0 To WrkGrd.RowCount - 1
                    Dim BolPnt As Boolean = False
                    For Each PntBse As SurveyPoint In PntFil
                        If PntBse.Point = WrkGrd.Item(0, G).Value.ToString() Then
                            BolPnt = True
                            Exit For
                        End If
                    Next
                    If BolPnt Then
                        WrkGrd.Rows(G).Selected = PntSel
                    End If
                Next
                FormShow(ActEdt, Me, False)
            Case "Add Number Range", "Remove Number Range"
                If GenStrings.IsValid(FldOne.Text) Then
                    If GenStrings.IsValid(FldTwo.Text) Then
                        If IsNumeric(FldOne.Text) Then
                            If IsNumeric(FldTwo.Text) Then
                                ' Bounds are integers here, and column 0 is converted with the
                                ' ToInteger extension for comparison.
                                Dim ValO As Integer = GenStrings.ToInteger(FldOne.Text)
                                Dim ValT As Integer = GenStrings.ToInteger(FldTwo.Text)
                                For G As Integer = 0 To WrkGrd.RowCount - 1
                                    If GenInteger.Between(WrkGrd.Item(0, G).Value.ToString().ToInteger, ValO, ValT) Then
                                        WrkGrd.Rows(G).Selected = PntSel
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
        End Select
        ' Turning GrdRea back on and calling WrkGrd_SelectionChanged rebuilds the range text,
        ' which also sets TxtRea. Calling GrpPts_Validating then stores that list as the group's
        ' full point set.
        GrdRea = True
        WrkGrd_SelectionChanged(Nothing, Nothing)
        GrpPts_Validating(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Shows only the inputs the chosen command reads and seeds defaults: elevations -32000 to
    ''' 32000, numbers 1 to 32000, and description "*", which matches every row.
    ''' </summary>
    Private Sub CmdLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdLst.SelectedIndexChanged
        Select Case CmdLst.Text
            Case "Add Elevation Range", "Remove Elevation Range"
                LabOne.Visible = True
                LabOne.Text = "Min:"
                FldOne.Visible = True
                FldOne.Text = "-32000"
                LabTwo.Visible = True
                LabTwo.Text = "Max:"
                FldTwo.Visible = True
                FldTwo.Text = "32000"
            Case "Add Number Range", "Remove Number Range"
                LabOne.Visible = True
                LabOne.Text = "Min:"
                FldOne.Visible = True
                FldOne.Text = "1"
                LabTwo.Visible = True
                LabTwo.Text = "Max:"
                FldTwo.Visible = True
                FldTwo.Text = "32000"
            Case "Add Description Match", "Remove Description Match"
                LabOne.Visible = True
                LabOne.Text = "Like:"
                FldOne.Visible = True
                FldOne.Text = "*"
                LabTwo.Visible = False
                FldTwo.Visible = False
            Case Else
                LabOne.Visible = False
                FldOne.Visible = False
                LabTwo.Visible = False
                FldTwo.Visible = False
        End Select
    End Sub
    ''' <summary>
    ''' Writes an HTML table of every group's name, description and range text to a fixed file in
    ''' the temp folder, overwriting it each time, then opens that file. Nothing happens when there
    ''' are no groups.
    ''' </summary>
    Private Sub GrpBro_Click(sender As Object, e As EventArgs) Handles GrpBro.Click
        Dim GrpNam As List(Of String) = Points.GroupNames
        If GrpNam.Count > 0 Then
            Dim SinHtm As String = ""
            SinHtm &= "<html><body>"
            SinHtm &= "<font face='Arial' size='2'>"
            SinHtm &= "<b>Drawing: " & DwgFull(ActEdt) & "</b>" & "<hr><br>"
            SinHtm &= "<table style='font-family: Arial; font-size: 10pt; border-collapse: collapse' border='1' bordercolor='#000000' cellpadding='5'>"
            SinHtm &= "<tr><td><b>Name</b></td>"
            SinHtm &= "<td><b>Description</b></td>"
            SinHtm &= "<td><b>Points</b></td></tr>"
            For Each GrpStr As String In GrpNam
                Dim GrpTxt As String = Points.GroupRange(GrpStr)
                Dim GrpDes As String = Points.GroupDescGet(GrpStr)
                SinHtm &= "<tr>"
                SinHtm &= "<td>" & GrpStr & "</td>"
                SinHtm &= "<td>" & GrpDes & "</td>"
                SinHtm &= "<td>" & GrpTxt & "</td>"
                SinHtm &= "</tr>"
            Next
            SinHtm &= "</table></font>"
            SinHtm &= "</body></html>"
            Dim TmpFil As String = IO.Path.GetTempPath & "tempfile.htm"
            IO.File.WriteAllText(TmpFil, SinHtm)
            GenSystem.FileLaunch(TmpFil)
        End If
    End Sub
    Private Sub GrpCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpCpy.Click
        Dim OldNam As String = GrpLst.Text
        ' A cancelled or blank InputBox gives an empty string, which IsValid rejects, so nothing
        ' is copied.
        Dim GrpNam As String = InputBox("New Name:", "Group Copy", OldNam & "-COPY").Trim
        If GenStrings.IsValid(GrpNam) Then
            If Points.GroupCopy(OldNam, GrpNam) = False Then
                MsgBox("Error Copying Group", MsgBoxStyle.Exclamation, Me.Text)
            Else
                GrpLst.Items.Add(GrpNam)
                ' Switching Sorted off and on re-sorts the list so the new name takes its ordered
                ' place.
                GrpLst.Sorted = False
                GrpLst.Sorted = True
            End If
        End If
    End Sub
    Private Sub GrpDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpDel.Click
        Dim GrpNam As String = GrpLst.Text
        If Points.GroupDelete(GrpNam) = False Then
            MsgBox("Error Deleting Group", MsgBoxStyle.Exclamation, Me.Text)
        Else
            GrpLst.Items.Remove(GrpNam)
            ' Selecting the first remaining group fires GrpLst_SelectedIndexChanged, which reloads
            ' the grid selection and text fields.
            If GrpLst.Items.Count > 0 Then GrpLst.SelectedIndex = 0
        End If
    End Sub
    Private Sub GrpDes_TextChanged(sender As Object, e As EventArgs) Handles GrpDes.TextChanged
        ' Runs on every keystroke. It also runs when a group is loaded, writing the same
        ' description back.
        Points.GroupDescSet(GrpLst.Text, GrpDes.Text)
    End Sub
    ''' <summary>
    ''' Expands the stored range text into point numbers and selects exactly those rows. With RowHid
    ''' checked, non-members are hidden. GrdRea stays off throughout, so loading a group never
    ''' changes its membership.
    ''' </summary>
    Private Sub GrpLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpLst.SelectedIndexChanged
        GrdRea = False
        If GrpLst.SelectedIndex > -1 Then
            GrpPts.Text = Points.GroupRange(GrpLst.Text)
            GrpDes.Text = Points.GroupDescGet(GrpLst.Text)
            Dim RngLst As List(Of String) = Points.RangeList(GrpPts.Text)
            For G As Integer = 0 To WrkGrd.RowCount - 1
                Dim BasVal As String = WrkGrd.Item(0, G).Value
                WrkGrd.Rows(G).Selected = RngLst.Contains(BasVal)
                If RowHid.Checked Then WrkGrd.Rows(G).Visible = WrkGrd.Rows(G).Selected
            Next
            WrkGrd.CurrentCell = Nothing
        End If
        GrdRea = True
    End Sub
    Private Sub GrpNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpNew.Click
        Dim GrpNam As String = InputBox("Group Name:", "Group New", "").Trim
        If GenStrings.IsValid(GrpNam) Then
            If Points.GroupAdd(GrpNam) Then
                GrpLst.Items.Add(GrpNam)
                ' Setting Text selects the new item, which fires GrpLst_SelectedIndexChanged and
                ' loads the empty group.
                GrpLst.Text = GrpNam
                Exit Sub
            End If
            MsgBox("Error Adding Group", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub
    Private Sub GrpPts_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GrpPts.KeyPress
        ' Enter applies the range text without leaving the box. Marking the key handled stops it
        ' reaching the text box.
        If e.KeyChar = vbCr Then
            GrpPts_Validating(Nothing, Nothing)
            e.Handled = True
        End If
    End Sub
    Private Sub GrpPts_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpPts.TextChanged
        ' Measures the text wrapped at the box width and shows a vertical scrollbar only when that
        ' height exceeds the box.
        If TextRenderer.MeasureText(GrpPts.Text, GrpPts.Font, New Size(GrpPts.Width, Integer.MaxValue), TextFormatFlags.TextBoxControl Or TextFormatFlags.WordBreak).Height > GrpPts.Height Then
            GrpPts.ScrollBars = Windows.Forms.ScrollBars.Vertical
        Else
            GrpPts.ScrollBars = Windows.Forms.ScrollBars.None
        End If
    End Sub
    ''' <summary>
    ''' Expands the typed range text with RangeList, selects only the matching rows, and replaces
    ''' the group's point list with the expanded list. GrdRea is off so the row events don't also
    ''' add or delete members one by one.
    ''' </summary>
    Private Sub GrpPts_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GrpPts.Validating
        If TxtRea Then
            GrdRea = False
            Dim RngLst As List(Of String) = Points.RangeList(GrpPts.Text)
            For G As Integer = 0 To WrkGrd.RowCount - 1
                Dim BasVal As String = WrkGrd.Item(0, G).Value
                WrkGrd.Rows(G).Selected = RngLst.Contains(BasVal)
            Next
            Points.GroupPointsSet(GrpLst.Text, RngLst)
            GrdRea = True
        End If
    End Sub
    Private Sub GrpRen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpRen.Click
        Dim OldNam As String = GrpLst.Text
        Dim GrpNam As String = InputBox("New Name:", "Group Rename", OldNam).Trim
        If GenStrings.IsValid(GrpNam) Then
            If Points.GroupRename(OldNam, GrpNam) = False Then
                MsgBox("Error Renaming Group", MsgBoxStyle.Exclamation, Me.Text)
            Else
                ' The renamed item replaces the old one in place and is then re-sorted, as in
                ' GrpCpy_Click.
                GrpLst.Items(GrpLst.SelectedIndex) = GrpNam
                GrpLst.Sorted = False
                GrpLst.Sorted = True
            End If
        End If
    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saves the splitter width and the hide-rows choice for the next MainForm_Load.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RowHid", RowHid.Checked)
        ' If the form was closed without Accept or Cancel, the transaction is still open here, and
        ' disposing an uncommitted AutoCAD transaction aborts it.
        TrnAct.Dispose()
    End Sub
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview, enabled in MainForm_Load, lets the form see Escape before the focused
        ' control does.
        If e.KeyCode = Keys.Escape Then
            Cancel_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' The transaction starts before any group is read or changed, so every later Points call
        ' happens while it is open.
        TrnAct = ActDbs.TransactionManager.StartTransaction()
        SplCon.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width))
        RowHid.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "RowHid", False))
        EchoString(ActEdt, "DS> Obtaining, Sorting & Displaying Points ... ", False)
        GenSystem.DoEvents()
        AddHandler WrkGrd.SortCompare, AddressOf WrkGrd_SortCompare
        ' Rows are loaded first and then sorted by point number through WrkGrd_SortCompare.
        Points.FillGrid(WrkGrd, Points.GetAll())
        If WrkGrd.RowCount > 0 Then
            WrkGrd.Sort(WrkGrd.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        End If
        EchoString(ActEdt, "DS> Obtaining, Sorting & Displaying Points ... Done.", True)
        GenSystem.DoEvents()
        If WrkGrd.RowCount > 0 Then
            Dim StrLst As List(Of String) = Points.GroupNames
            If StrLst.Count > 0 Then
                GrpLst.Items.AddRange(StrLst.ToArray())
                ' Selecting index 0 fires GrpLst_SelectedIndexChanged, which loads the first group
                ' before GrdRea is set below.
                GrpLst.SelectedIndex = 0
            End If
            Me.KeyPreview = True
            GrdRea = True
        Else
            ' With no points, the form is made invisible and closed before it shows, and a message
            ' is shown instead.
            Me.Opacity = 0
            Me.Close()
            MsgBox("No Points in Drawing", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub
    Private Sub RowHid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowHid.Click
        ' Unchecking shows every row again. Checking hides nothing until a group is next selected.
        If RowHid.Checked = False Then
            For X As Integer = 0 To Me.WrkGrd.RowCount - 1
                Me.WrkGrd.Rows(X).Visible = True
            Next
        End If
    End Sub
    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' While GrdRea is on, each row selected or deselected by the user adds or removes that point
    ''' number in the current group immediately.
    ''' </summary>
    Private Sub WrkGrd_RowStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowStateChangedEventArgs) Handles WrkGrd.RowStateChanged
        If GrdRea Then
            If e.StateChanged = DataGridViewElementStates.Selected Then
                Dim BasRow As Integer = e.Row.Index
                Dim BasVal As String = WrkGrd.Item(0, BasRow).Value
                If WrkGrd.Rows(BasRow).Selected Then
                    Points.GroupPointsAdd(GrpLst.Text, New List(Of String)({BasVal}))
                Else
                    Points.GroupPointsDelete(GrpLst.Text, New List(Of String)({BasVal}))
                End If
            End If
        End If
    End Sub
    Private Sub WrkGrd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WrkGrd.SelectionChanged
        If GrdRea Then
            Dim SelStr As New List(Of String)
            ' Collects the numbers of the selected rows, sorts them numerically, then
            ' alphabetically, and compresses them into range text with RangeString.
            For Each rowSelected As DataGridViewRow In WrkGrd.SelectedRows
                SelStr.Add(rowSelected.Cells(0).Value)
            Next
            ' TxtRea goes False while the text is rewritten and True afterwards, which enables
            ' GrpPts_Validating from then on.
            TxtRea = False
            GenStrings.SortNumericAlpha(SelStr)
            GrpPts.Text = Points.RangeString(SelStr)
            TxtRea = True
        End If
    End Sub
    Private Sub WrkGrd_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles WrkGrd.SortCompare
        ' Point numbers compare as integers, so 2 sorts before 10. If either value isn't an
        ' integer, CInt throws, Handled stays False, and the grid's default comparison is used.
        If e.Column.Index = 0 Then
            Try
                e.SortResult = CInt(e.CellValue1).CompareTo(CInt(e.CellValue2))
                e.Handled = True
            Catch
            End Try
        End If
    End Sub
End Class
