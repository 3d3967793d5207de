' Loads every drawing point into a grid, lets the user edit cells directly or apply bulk actions
' to selected rows, and on Accept writes the results back to the drawing. Row and cell state is
' carried by cell colors rather than separate flags: a red forecolor marks an edited cell, a light
' pink backcolor marks a row for deletion, and a row whose first cell has the BakNew background is
' always sent back as a change. CellValueChanged paints the red marks, but only while PrcChg is
' True, so Load turns it off while filling the grid. Accept reads those colors inside one
' transaction to build the erase and update lists. The toolbar buttons export the grid or the
' selected rows.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices

Imports System.IO
Imports System.Windows.Forms
Imports System.Windows.Forms.DataGridViewAutoSizeColumnMode
Imports System.Drawing

Imports DotNetSupp

Public Class PntEditSpread

    ''' <summary>
    ''' Gate for CellValueChanged. While False, value changes are not painted as edits, so the
    ''' initial fill does not look like user changes.
    ''' </summary>
    Private PrcChg As Boolean = True
    ''' <summary>
    ''' These three colors are state markers, not just styling. Accept and TbrDel compare cell
    ''' colors to them by equality, so changing a value changes what gets treated as new, edited or
    ''' deleted.
    ''' </summary>
    Private BakNew As Color = Color.WhiteSmoke
    Private ForChg As Color = Color.Red
    Private BakDel As Color = Color.LightPink

    ''' <summary>
    ''' Column indexes must match the grid's column order. Several places also use a literal 0 for
    ''' the point column (row colors, selection tests, validation, sorting), so reordering columns
    ''' means updating those too.
    ''' </summary>
    Private PntCol As Integer = 0
    Private NorCol As Integer = 1
    Private EasCol As Integer = 2
    Private ElvCol As Integer = 3
    Private DesCol As Integer = 4

    ''' <summary>
    ''' Key passed to ShowHelp to pick this form's help topic.
    ''' </summary>
    Private ObjKey As String = "PntEdtSpr"

    ''' <summary>
    ''' Each row falls into one case: deleted rows are only erased, even if edited. Rows with the
    ''' BakNew background are always resent. Any other row is resent if at least one cell is red.
    ''' For example, a pink row is erased, a row with only a red description is rebuilt as a
    ''' SurveyPoint, and an untouched row is skipped.
    ''' </summary>
    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click

        Dim PntDel As New List(Of ObjectId)
        Dim PntAlt As New List(Of SurveyPoint)

        EchoString(ActEdt(), "DS> Applying Additions, Changes and Deletions ... ", False) : GenSystem.DoEvents()

        Using TraDbs = ActDbs.TransactionManager.StartTransaction

            For I = 0 To WrkGrd.RowCount - 1

                Dim ChkChg As Boolean = False

                ' Only the first cell is checked, because TbrDel colors every cell of a row at
                ' once.
                If WrkGrd.Item(0, I).Style.BackColor = BakDel Then
                    PntDel.Add(WrkGrd.Rows(I).Tag)
                ElseIf WrkGrd.Item(0, I).Style.BackColor = BakNew Then
                    ChkChg = True
                Else
                    ' One red cell anywhere in the row is enough to resend the whole point with
                    ' all five values.
                    For J = 0 To WrkGrd.ColumnCount - 1
                        If WrkGrd.Item(J, I).Style.ForeColor = ForChg Then
                            ChkChg = True : Exit For
                        End If
                    Next
                End If

                If ChkChg Then

                    Dim AltPnt As New SurveyPoint
                    With AltPnt
                        .Point = WrkGrd.Item(PntCol, I).Value
                        .Northing = WrkGrd.Item(NorCol, I).Value
                        .Easting = WrkGrd.Item(EasCol, I).Value
                        .Elevation = WrkGrd.Item(ElvCol, I).Value
                        .RawDescription = WrkGrd.Item(DesCol, I).Value
                        ' The row Tag carries the point's ObjectId, so the update targets the
                        ' existing drawing object.
                        .ObjectId = WrkGrd.Rows(I).Tag
                    End With
                    PntAlt.Add(AltPnt)

                End If

            Next

            ' Erasing happens before the updates, and both run inside the same transaction.
            If PntDel.Count > 0 Then ObjectErase(ActDbs, PntDel)

            If PntAlt.Count > 0 Then Points.Add(PntAlt, False, "")

            ' Nothing is committed until both lists are applied. If an exception escapes first,
            ' disposing the uncommitted transaction discards the work.
            TraDbs.Commit()

        End Using

        EchoString(ActEdt(), "DS> Applying Additions, Changes and Deletions ... Done.", True) : GenSystem.DoEvents()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Enables and relabels the two input boxes to suit the chosen action. The tests run in order,
    ''' so "Select Number Range" and "Clear Number Range" match the "Range" branch. Actions needing
    ''' no input (delete, invert, case changes, swap) fall to Else, which also clears both boxes.
    ''' </summary>
    Private Sub ActLst_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ActLst.SelectedIndexChanged

        If ActLst.Text.StartsWith("Add to") Then
            LabOne.Enabled = True : ValOne.Enabled = True
            LabOne.Text = "Value:"
            LabTwo.Enabled = False : ValTwo.Enabled = False
            LabTwo.Text = "Value:"
        ElseIf ActLst.Text.EndsWith("Set String") Then
            LabOne.Enabled = True : ValOne.Enabled = True
            LabOne.Text = "Value:"
            LabTwo.Enabled = False : ValTwo.Enabled = False
            LabTwo.Text = "Value:"
        ElseIf ActLst.Text.EndsWith("Range") Then
            LabOne.Enabled = True : ValOne.Enabled = True
            LabOne.Text = "Begin:"
            LabTwo.Enabled = True : ValTwo.Enabled = True
            LabTwo.Text = "End:"
        ElseIf ActLst.Text = "Desc Prefix/Suffix" Then
            LabOne.Enabled = True : ValOne.Enabled = True
            LabOne.Text = "Prefix:"
            LabTwo.Enabled = True : ValTwo.Enabled = True
            LabTwo.Text = "Suffix:"
        ElseIf ActLst.Text = "Desc Replace" Then
            LabOne.Enabled = True : ValOne.Enabled = True
            LabOne.Text = "Find:"
            LabTwo.Enabled = True : ValTwo.Enabled = True
            LabTwo.Text = "Replace:"
        ElseIf ActLst.Text = "Desc Remove" Then
            LabOne.Enabled = True : ValOne.Enabled = True
            LabOne.Text = "Begin:"
            LabTwo.Enabled = True : ValTwo.Enabled = True
            LabTwo.Text = "Count:"
        ElseIf ActLst.Text = "Point Prefix/Suffix" Then
            LabOne.Enabled = True : ValOne.Enabled = True
            LabOne.Text = "Prefix:"
            LabTwo.Enabled = True : ValTwo.Enabled = True
            LabTwo.Text = "Suffix:"
        ElseIf ActLst.Text.StartsWith("Scale") Then
            LabOne.Enabled = True : ValOne.Enabled = True
            LabOne.Text = "Value:"
            LabTwo.Enabled = False : ValTwo.Enabled = False
            LabTwo.Text = "Value:"
        Else
            LabOne.Enabled = False : ValOne.Enabled = False : ValOne.Text = ""
            LabTwo.Enabled = False : ValTwo.Enabled = False : ValTwo.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Closes without writing anything, since only Accept applies grid edits to the drawing.
    ''' </summary>
    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Dispatches on the exact action text. CmdSel is True only for "Select Number Range" and tells
    ''' the range case whether to select or unselect.
    ''' </summary>
    Private Sub CmdBeg_Click(sender As System.Object, e As System.EventArgs) Handles CmdBeg.Click

        Dim CmdSel As Boolean = ActLst.Text.StartsWith("Select")

        Select Case ActLst.Text
            ' Point values are converted with CInt, so this action expects numeric point names.
            ' Each selected number is shifted only if the result does not already exist in any
            ' other row.
            Case "Add to Point"

                'Add Value To Selected Point Numbers
                'All Point Numbers Incremented, If Possible
                If GenStrings.IsValid(ValOne.Text) Then
                    If IsNumeric(ValOne.Text) Then
                        For I = 0 To WrkGrd.RowCount - 1
                            If WrkGrd.Rows(I).Selected Then
                                Dim OrgTxt As Integer = CInt(WrkGrd.Item(PntCol, I).Value)
                                Dim AdjTxt As Integer = OrgTxt + GenStrings.ToInteger(ValOne.Text)
                                Dim ChkTst As Boolean = False
                                ' Collisions are checked against current grid values, including
                                ' rows already shifted earlier in this loop. For example, 100 plus
                                ' 5 gives 105; if any other row already shows 105, the row stays
                                ' 100 and a message is echoed.
                                For J = 0 To WrkGrd.RowCount - 1
                                    If J = I Then Continue For
                                    Dim CurTxt As Integer = WrkGrd.Item(PntCol, J).Value
                                    If AdjTxt.Equals(CurTxt) Then ChkTst = True : Exit For
                                Next
                                If ChkTst = False Then
                                    WrkGrd.Item(PntCol, I).Value = AdjTxt
                                Else
                                    EchoString(ActEdt(), "DS> Can't Assign Number (" & AdjTxt & "), Already Exists", True)
                                End If
                            End If
                        Next
                    Else
                        MsgBox("Input Value Error",
                               MsgBoxStyle.ApplicationModal)
                    End If
                End If

            ' The case labels expect the last word of the action text ("Northing", "Easting",
            ' "Elevation") to choose the target column.
            Case "Add to Northing", "Add to Easting", "Add to Elevation"

                'Add Value To Selected Northings, Eastings or Elevations
                'Decimal Formatting Will Cause These Values To Be Adjusted
                If GenStrings.IsValid(ValOne.Text) Then
                    If IsNumeric(ValOne.Text) Then
                        Dim AdjPnt As Integer = 0
                        Dim WrkStr As String = GenStrings.SplitLast(ActLst.Text, "") '"Add to Northing"
                        Select Case WrkStr
                            Case "Northing" : AdjPnt = NorCol
                            Case "Easting" : AdjPnt = EasCol
                            Case "Elevation" : AdjPnt = ElvCol
                        End Select
                        For I = 0 To WrkGrd.RowCount - 1
                            ' This tests the first cell's selection rather than Rows(I).Selected,
                            ' unlike most other actions.
                            If WrkGrd.Item(0, I).Selected Then
                                ' The offset is added to the stored value, not the displayed text.
                                ' For example, 5000.0 plus 2.5 stores 5002.5 and then shows it
                                ' with the grid's decimal formatting.
                                WrkGrd.Item(AdjPnt, I).Value += GenStrings.ToDouble(ValOne.Text)
                            End If
                        Next
                    Else
                        MsgBox("Input Value Error",
                               MsgBoxStyle.ApplicationModal)
                    End If
                End If

            ' Reuses the toolbar delete, so running it again on marked rows removes their marks.
            Case "Delete Selected"

                'Delete Selected Points
                TbrDel.PerformClick()

            ' Runs only when ValOne passes IsValid. ValTwo is appended as typed. For example,
            ' prefix "TR", description "OAK" and suffix "-1" give "TROAK-1".
            Case "Desc Prefix/Suffix"

                'Values Will Be Added As Prefix and Suffix To Description Of All Selected Points
                If GenStrings.IsValid(ValOne.Text) Then
                    For I = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(I).Selected Then
                            Dim WrkDes As String = WrkGrd.Item(DesCol, I).Value
                            WrkGrd.Item(DesCol, I).Value = ValOne.Text & WrkDes & ValTwo.Text
                        End If
                    Next
                End If

            Case "Desc Replace"

                'Values Will Be Used To Replace Found Values In Description Of All Selected Points
                If GenStrings.IsValid(ValOne.Text) Then
                    For I = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(I).Selected Then
                            ' The case-insensitive Contains test matches the Replace call. That
                            ' call starts at 1 with count -1 and CompareMethod.Text, so it
                            ' replaces every occurrence regardless of case: "Oak oak" with find
                            ' "OAK" and replace "PINE" becomes "PINE PINE".
                            If WrkGrd.Item(DesCol, I).Value.ToString.ToUpper.Contains(ValOne.Text.ToUpper) Then
                                WrkGrd.Item(DesCol, I).Value = Microsoft.VisualBasic.Strings.Replace(WrkGrd.Item(DesCol, I).Value.ToString, ValOne.Text, ValTwo.Text, 1, -1, CompareMethod.Text)
                            End If
                        End If
                    Next
                End If

            Case "Desc Remove"

                'Values Will Be Used To Trim Description Of All Selected Points
                If GenStrings.IsValid(ValOne.Text) AndAlso GenStrings.IsValid(ValTwo.Text) Then
                    For I = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(I).Selected Then
                            ' Begin is 1-based, and the description is replaced by the Count
                            ' characters starting there. It is only touched when its length is at
                            ' least Begin plus Count. For example, "ABCDEFG" with Begin 2 and
                            ' Count 3 passes (7 >= 5) and becomes Substring(1, 3) = "BCD".
                            If WrkGrd.Item(DesCol, I).Value.ToString.Length >= GenStrings.ToInteger(ValOne.Text) + GenStrings.ToInteger(ValTwo.Text) Then
                                WrkGrd.Item(DesCol, I).Value = WrkGrd.Item(DesCol, I).Value.ToString.Substring(GenStrings.ToInteger(ValOne.Text) - 1, GenStrings.ToInteger(ValTwo.Text))
                            End If
                        End If
                    Next
                End If

            Case "Desc Set String"

                'Values Will Be Used To Replace Everything In Description Of All Selected Points
                If GenStrings.IsValid(ValOne.Text) Then
                    For I = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(I).Selected Then
                            WrkGrd.Item(DesCol, I).Value = ValOne.Text
                        End If
                    Next
                End If

            Case "Desc Upper Case", "Desc Lower Case", "Desc Sentence Case", "Desc Title Case"

                'Selected Description Case Handled By GenStrings ToCase
                For I = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I).Selected Then
                        Dim ChgDes As String = WrkGrd.Item(DesCol, I).Value
                        ' The case labels match the second word of the action text, so "Desc Title
                        ' Case" selects TitleCase.
                        Select Case GenStrings.SplitIndex(ActLst.Text, 1, "")
                            Case "Upper" : ChgDes = GenStrings.ToCase(ChgDes, GenStrings.CaseMethod.UpperCase)
                            Case "Lower" : ChgDes = GenStrings.ToCase(ChgDes, GenStrings.CaseMethod.LowerCase)
                            Case "Sentence" : ChgDes = GenStrings.ToCase(ChgDes, GenStrings.CaseMethod.SentenceCase)
                            Case "Title" : ChgDes = GenStrings.ToCase(ChgDes, GenStrings.CaseMethod.TitleCase)
                        End Select
                        WrkGrd.Item(DesCol, I).Value = ChgDes
                    End If
                Next

            Case "Invert Elevations"

                'Invert Elevations Of Selected Points
                For I = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I).Selected Then
                        Dim WrkElv As Double = WrkGrd.Item(ElvCol, I).Value
                        ' Each selected row's elevation is replaced by whatever GenDouble.Inverted
                        ' returns for it.
                        WrkGrd.Item(ElvCol, I).Value = GenDouble.Inverted(WrkElv)
                    End If
                Next

            ' Point names become strings such as "A" & "12" & "B" = "A12B". The numeric sort in
            ' WrkGrd_SortCompare and the CInt conversions in other actions then no longer apply to
            ' those rows.
            Case "Point Prefix/Suffix"

                'Values Will Be Added As Prefix and Suffix To Point Number Of All Selected Points
                For I = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I).Selected Then
                        Dim WrkPnt As String = WrkGrd.Item(PntCol, I).Value
                        WrkPnt = ValOne.Text & WrkPnt & ValTwo.Text
                        WrkGrd.Item(PntCol, I).Value = WrkPnt
                    End If
                Next

            Case "Scale Northing", "Scale Easting", "Scale Elevation"

                'Multiply Value Into Selected Northings, Eastings or Elevations
                'Decimal Formatting Will Cause These Values To Be Adjusted
                If GenStrings.IsValid(ValOne.Text) Then
                    If IsNumeric(ValOne.Text) Then
                        Dim AdjPnt As Integer = 0
                        Dim WrkStr As String = GenStrings.SplitLast(ActLst.Text, "") '"Scale Northing"
                        Select Case WrkStr
                            Case "Northing" : AdjPnt = NorCol
                            Case "Easting" : AdjPnt = EasCol
                            Case "Elevation" : AdjPnt = ElvCol
                        End Select
                        For I = 0 To WrkGrd.RowCount - 1
                            If WrkGrd.Item(0, I).Selected Then
                                ' Multiplies the stored value. For example, 1000 times 0.3048
                                ' stores 304.8.
                                WrkGrd.Item(AdjPnt, I).Value *= GenStrings.ToDouble(ValOne.Text)
                            End If
                        Next
                    Else
                        MsgBox("Input Value Error",
                               MsgBoxStyle.ApplicationModal)
                    End If
                End If

            ' Both bounds must be numeric. Only rows whose selection differs from the target are
            ' examined, and those whose point number passes GenInteger.Between are set to CmdSel.
            ' For example, "Select Number Range" 10 to 20 selects an unselected row numbered 15
            ' and leaves the others alone.
            Case "Select Number Range", "Clear Number Range"

                'Select/Unselect Rows Between The Begin And End Values
                If GenStrings.IsValid(ValOne.Text) AndAlso
                    GenStrings.IsValid(ValTwo.Text) AndAlso
                    IsNumeric(ValOne.Text) AndAlso
                    IsNumeric(ValTwo.Text) Then
                    Dim StpIdx As Integer = GenStrings.ToInteger(ValOne.Text)
                    Dim StpEnd As Integer = GenStrings.ToInteger(ValTwo.Text)
                    For I = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(I).Selected <> CmdSel Then
                            Dim ChkPnt As Integer = WrkGrd.Item(PntCol, I).Value
                            If GenInteger.Between(ChkPnt, StpIdx, StpEnd) Then
                                WrkGrd.Rows(I).Selected = CmdSel
                            End If
                        End If
                    Next
                End If

            ' Asks for confirmation first. Both values are read into locals before either cell is
            ' written, so neither is lost in the swap.
            Case "Swap North/East"

                'Handle N/E Value Swapping
                Dim DoSwap As MsgBoxResult = MsgBox("Continue to Swap North/East Values?", MsgBoxStyle.OkCancel, Me.Text)
                If DoSwap = Microsoft.VisualBasic.MsgBoxResult.Ok Then
                    For I = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(I).Selected Then
                            Dim SupNor As Double = WrkGrd.Item(NorCol, I).Value
                            Dim SupEas As Double = WrkGrd.Item(EasCol, I).Value
                            WrkGrd.Item(EasCol, I).Value = SupNor
                            WrkGrd.Item(NorCol, I).Value = SupEas
                        End If
                    Next
                End If

        End Select

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Escape closes without applying changes. This works from any control because Load sets
    ''' KeyPreview.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'Handle Keyboard Entries
        If e.KeyCode = Keys.Escape Then
            Me.Close() : Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Applies the dark theme if the editor uses one, and prefixes the title outside a debugger. It
    ''' then fills the grid inside a transaction with change tracking suspended.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        'Format Theme
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        'Handle Naming Of Form For DEBUG Situation
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        'Fill Work Grid
        Using TraDbs = ActDbs.TransactionManager.StartTransaction

            ' Turned off so values written by FillGrid are not painted red. Otherwise Accept would
            ' resend every point.
            PrcChg = False

            EchoString(ActEdt(), "DS> Obtaining, Sorting & Displaying Points ... ", False) : GenSystem.DoEvents()

            AddHandler WrkGrd.SortCompare, AddressOf WrkGrd_SortCompare

            Points.FillGrid(WrkGrd, Points.GetAll)

            EchoString(ActEdt(), "DS> Obtaining, Sorting & Displaying Points ... Done.", True) : GenSystem.DoEvents()

            PrcChg = True

        End Using

        Me.KeyPreview = True

    End Sub

    ''' <summary>
    ''' Selecting rows raises SelectionChanged, which enables the action controls.
    ''' </summary>
    Private Sub SelAll_Click(sender As System.Object, e As System.EventArgs) Handles SelAll.Click
        For I = 0 To WrkGrd.RowCount - 1
            WrkGrd.Rows(I).Selected = True
        Next
    End Sub

    Private Sub SelNon_Click(sender As System.Object, e As System.EventArgs) Handles SelNon.Click
        For I = 0 To WrkGrd.RowCount - 1
            WrkGrd.Rows(I).Selected = False
        Next
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click

        'Call The Associated Help
        ShowHelp(ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' While any cell is in edit mode, formatting returns the raw value as a string. Editing then
    ''' starts from the stored value, not the rounded display text.
    ''' </summary>
    Private Sub WrkGrd_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles WrkGrd.CellFormatting
        If WrkGrd.IsCurrentCellInEditMode Then
            e.Value = WrkGrd.Item(e.ColumnIndex, e.RowIndex).Value.ToString
        End If
    End Sub

    ''' <summary>
    ''' Only dirty point-column cells are checked. The new text is compared case-insensitively
    ''' against every row's point value, so typing "a10" when "A10" exists is rejected. Cancelling
    ''' keeps the user in the cell until the value is changed.
    ''' </summary>
    Private Sub WrkGrd_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles WrkGrd.CellValidating
        If WrkGrd.IsCurrentCellDirty Then
            Dim IvkMsg As String = ""
            Dim NewVal As String = e.FormattedValue.ToString.ToUpper
            If e.ColumnIndex = 0 Then
                For I = 0 To WrkGrd.RowCount - 1
                    Dim OldVal As String = WrkGrd.Item(PntCol, I).Value
                    If OldVal.ToUpper.Equals(NewVal) Then
                        IvkMsg = "Point Name Exists" : Exit For
                    End If
                Next
            End If
            If GenStrings.IsValid(IvkMsg) Then
                MsgBox(IvkMsg, MsgBoxStyle.Exclamation, Me.Text)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' After Load, every value change is marked red. This includes values written by the bulk
    ''' actions, not just typed ones, and these marks are what Accept looks for.
    ''' </summary>
    Private Sub WrkGrd_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles WrkGrd.CellValueChanged
        If PrcChg Then
            WrkGrd.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = ForChg
        End If
    End Sub

    ''' <summary>
    ''' The actions and the Save button are usable only while at least one row is selected.
    ''' </summary>
    Private Sub WrkGrd_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles WrkGrd.SelectionChanged
        Dim SetBtn As Boolean = WrkGrd.SelectedRows.Count > 0
        ActLbl.Enabled = SetBtn : ActLst.Enabled = SetBtn
        LabOne.Enabled = SetBtn : ValOne.Enabled = SetBtn
        LabTwo.Enabled = SetBtn : ValTwo.Enabled = SetBtn
        CmdBeg.Enabled = SetBtn
        TbrSav.Enabled = SetBtn
    End Sub

    ''' <summary>
    ''' The point column compares as integers, so 9 sorts before 10. Other columns keep the grid's
    ''' default comparison.
    ''' </summary>
    Private Sub WrkGrd_SortCompare(sender As Object, e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles WrkGrd.SortCompare
        If e.Column.Index = 0 Then
            Try
                ' Equal numbers give 0. If a value cannot convert, Handled stays False
                ' and the grid's own comparison is used.
                e.SortResult = CInt(e.CellValue1).CompareTo(CInt(e.CellValue2))
                e.Handled = True
            Catch
            End Try
        End If
    End Sub

    Private Sub TbrCpy_Click(sender As System.Object, e As System.EventArgs) Handles TbrCpy.Click
        DotNetSupp.GenDataGrid.SendToClipboard(WrkGrd)
    End Sub

    ''' <summary>
    ''' Toggles the delete mark on every selected row. Pink rows turn white and all others turn
    ''' pink, with every cell colored so Accept's first-cell test holds.
    ''' </summary>
    Private Sub TbrDel_Click(sender As System.Object, e As System.EventArgs) Handles TbrDel.Click

        WrkGrd.SuspendLayout()

        For I = 0 To WrkGrd.RowCount - 1
            If WrkGrd.Rows(I).Selected Then
                Dim SetClr As Color = Color.Transparent
                If WrkGrd.Item(0, I).Style.BackColor = BakDel Then
                    ' Unmarking sets white, not the row's earlier color. A BakNew row toggled
                    ' twice loses that background, and Accept then resends it only if a cell is
                    ' red.
                    SetClr = Color.White
                Else
                    SetClr = BakDel
                End If
                For J = 0 To WrkGrd.ColumnCount - 1
                    WrkGrd.Item(J, I).Style.BackColor = SetClr
                Next
            End If
        Next
        WrkGrd.ResumeLayout()
        ' Clearing the current cell removes the selection highlight, so the new row colors are
        ' visible.
        WrkGrd.CurrentCell = Nothing

    End Sub

    Private Sub TbrExl_Click(sender As System.Object, e As System.EventArgs) Handles TbrExl.Click
        DotNetSupp.GenDataGrid.SendToExcel(WrkGrd, True)
    End Sub

    Private Sub TbrPrt_Click(sender As System.Object, e As System.EventArgs) Handles TbrBro.Click
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    ''' <summary>
    ''' Exports only the selected rows, in their current grid values, to the chosen file. No
    ''' ObjectId is set because the drawing is not touched. The message shows the extension without
    ''' its dot, so "out.csv" reports "CSV".
    ''' </summary>
    Private Sub TbrSav_Click(sender As System.Object, e As System.EventArgs) Handles TbrSav.Click

        Using SavDlg As New SaveFileDialog
            SavDlg.Filter = GenSystem.ExtFilters(PntExportFilters())
            SavDlg.Title = "Specify Output File"
            If SavDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                GenSystem.DoEvents()
                Dim ExpFle As String = SavDlg.FileName
                Dim ExpPnt As New List(Of SurveyPoint)
                For I = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I).Selected Then
                        Dim NewPnt As New SurveyPoint
                        With NewPnt
                            .Point = WrkGrd.Item(PntCol, I).Value
                            .Northing = WrkGrd.Item(NorCol, I).Value
                            .Easting = WrkGrd.Item(EasCol, I).Value
                            .Elevation = WrkGrd.Item(ElvCol, I).Value
                            .RawDescription = WrkGrd.Item(DesCol, I).Value
                        End With
                        ExpPnt.Add(NewPnt)
                    End If
                Next
                If PntFileWrite(ExpFle, ExpPnt) Then
                    EchoString(ActEdt(), "DS> (" & ExpPnt.Count & ") points written to " & Path.GetExtension(ExpFle).ToUpper.Replace(".", "") & " file.", True)
                End If
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Passes the whole grid to SendToTable.
    ''' </summary>
    Private Sub TbrTbl_Click(sender As System.Object, e As System.EventArgs) Handles TbrTbl.Click
        SendToTable(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As System.Object, e As System.EventArgs) Handles TbrWrd.Click
        DotNetSupp.GenDataGrid.SendToWord(WrkGrd, True)
    End Sub

End Class
