Imports MapWorks
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.IO
Imports DotNetSupp

Namespace Global.MapWorks
''' <summary>
''' Dialog that colours selected 3D faces by value bands kept in WrkGrd, where column 0 holds a
''' band's lower threshold, columns 1 to 3 its red, green and blue, and column 4 a sample swatch.
''' Bands are built from a min/max ramp, edited by hand, or loaded from and saved to .clr text
''' files.
''' </summary>
Public Class SurColorRange
    '
    ' Local Storage
    '
    Private LstFil As String = ""
    ''' <summary>
    ''' Object ids of the 3D faces picked in SelObj_Click; Accept_Click colours these and does
    ''' nothing when the list is empty.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Registry subkey for the saved option buttons and also the help topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "SurColRng"
    '
    ' Range Comparer Utility
    '
    Private Class RangeCompare
        Implements IComparer
        ''' <summary>
        ''' Orders grid rows by the numeric value of column 0 so that TbrSrt_Click sorts bands by
        ''' threshold rather than as text, where "10.00" would sort before "9.00".
        ''' </summary>
        Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim Row1 As DataGridViewRow
            Dim Row2 As DataGridViewRow
            Row1 = CType(x, DataGridViewRow)
            Row2 = CType(y, DataGridViewRow)
            If CDbl(Row1.Cells(0).Value) > CDbl(Row2.Cells(0).Value) Then
                Compare = 1
            ElseIf CDbl(Row1.Cells(0).Value) < CDbl(Row2.Cells(0).Value) Then
                Compare = -1
            Else
                Compare = 0
            End If
        End Function
    End Class

    '
    ' Handles Dialog Events ...
    '
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' Keyed by threshold, so iteration runs in ascending order whatever the grid order; a
        ' repeated threshold keeps the colour of the later row because the indexer overwrites.
        Dim RngDis As SortedDictionary(Of Double, Color)
        Dim FncCol As Integer
        Dim PrvPct As Integer
        Dim CurPct As Integer
        Dim RngVal As Double
        Dim RedVal As Integer
        Dim GrnVal As Integer
        Dim BluVal As Integer
        Dim Extent As Double
        If OidLst.Count > 0 Then
            '
            ' Build Range Values
            '
            RngDis = New SortedDictionary(Of Double, Color)
            ' Stops before the last row, the grid's blank new-entry row, as the other row loops
            ' here do.
            For FncCol = 0 To WrkGrd.RowCount - 2
                RngVal = CDbl(WrkGrd.Item(0, FncCol).Value)
                RedVal = CInt(WrkGrd.Item(1, FncCol).Value)
                GrnVal = CInt(WrkGrd.Item(2, FncCol).Value)
                BluVal = CInt(WrkGrd.Item(3, FncCol).Value)
                RngDis(RngVal) = Color.FromArgb(255, RedVal, GrnVal, BluVal)
            Next
            '
            ' Process Faces
            '
            Using MyTrn As Transaction = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                ProgressInit(ActEdt, "Processing: ", 100)
                Dim ObjCnt As Integer = 0
                For Each MyOid As ObjectId In OidLst
                    Dim MyFce As Face = CType(MyTrn.GetObject(MyOid, OpenMode.ForWrite), Face)
                    ' Reset for each face; if none of the three options is checked the value stays
                    ' 0.
                    Extent = 0
                    If ElvAvg.Checked = True Then
                        Extent = SupExtFace.Average(MyFce)
                    ElseIf NorAzi.Checked = True Then
                        Extent = Direction(MyFce)
                    ElseIf PerSlp.Checked = True Then
                        Extent = SupExtFace.Slope(MyFce)
                    End If
                    ' Every band whose threshold is at or below Extent overwrites the colour, and
                    ' bands come in ascending order, so the highest such band wins; with bands 0,
                    ' 10 and 20 and Extent 15, band 0 then band 10 match and band 10's colour
                    ' stays. A face below all thresholds keeps its colour.
                    For Each RngDef As KeyValuePair(Of Double, Color) In RngDis
                        If Extent >= RngDef.Key Then MyFce.Color = System2Color(RngDef.Value)
                    Next
                    '
                    ' Use progress Bar
                    '
                    CurPct = CInt((ObjCnt / OidLst.Count) * 100)
                    If CurPct > PrvPct Then
                        ProgressBump(ActEdt)
                        PrvPct = CurPct
                    End If
                    ObjCnt += 1
                Next
                ProgressStop(ActEdt)
                ' Commit writes the colour changes; leaving the Using block without it would abort
                ' them.
                MyTrn.Commit()
            End Using
        End If
        ' The dialog closes after Accept even when no faces were selected.
        Close()

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub ColSel_Click(sender As Object, e As EventArgs) Handles ColSel.Click

        ' CurrentCell is cleared on load, so this does nothing until the user has clicked a cell.
        If WrkGrd.RowCount > 0 AndAlso WrkGrd.CurrentCell IsNot Nothing Then
            Dim ColRed As String = WrkGrd.Item(1, WrkGrd.CurrentCell.RowIndex).Value
            Dim ColGrn As String = WrkGrd.Item(2, WrkGrd.CurrentCell.RowIndex).Value
            Dim ColBlu As String = WrkGrd.Item(3, WrkGrd.CurrentCell.RowIndex).Value
            ' The cell text is converted to integers implicitly, seeding the colour dialog with
            ' the row's current colour.
            Dim DefCol As Color = Color.FromArgb(255, ColRed, ColGrn, ColBlu)
            Using ColSet As New ColorDialog
                '
                ' Set Properties
                '
                ColSet.AllowFullOpen = True
                ColSet.AnyColor = True
                ColSet.Color = DefCol
                ColSet.FullOpen = True
                '
                ' Process Dialog Return Values
                '
                If ColSet.ShowDialog = DialogResult.OK Then
                    Dim SelCol As Color = ColSet.Color
                    WrkGrd.Item(1, WrkGrd.CurrentCell.RowIndex).Value = SelCol.R
                    WrkGrd.Item(2, WrkGrd.CurrentCell.RowIndex).Value = SelCol.G
                    WrkGrd.Item(3, WrkGrd.CurrentCell.RowIndex).Value = SelCol.B
                    ' Repaints the swatch so it matches the new RGB values.
                    GenerateSample(WrkGrd.CurrentCell.RowIndex)
                End If
            End Using

        End If

    End Sub

    Private Sub GenSmp_Click(sender As Object, e As EventArgs) Handles GenSmp.Click

        For FncCol As Integer = 0 To WrkGrd.RowCount - 2
            GenerateSample(FncCol)
        Next

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Saves the chosen measure so MainForm_Load can restore it next time; slope is the default
        ' when nothing is saved.
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "ElvAvg", ElvAvg.Checked)
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "NorAzi", NorAzi.Checked)
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "PerSlp", PerSlp.Checked)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If ActEdt.DarkTheme = True Then
            Dim FrmCtl As Control = Me
            GenForms.SetDark(FrmCtl, AppUseBlu)
        End If
        ' The title gets the "TaltaZa" prefix only when no debugger is attached.
        If System.Diagnostics.Debugger.IsAttached = False Then Me.Text = "TaltaZa " & Me.Text
        ElvAvg.Checked = CBool(GenRegistry.RegGetValue("TaltaZa", ObjKey, "ElvAvg", False))
        NorAzi.Checked = CBool(GenRegistry.RegGetValue("TaltaZa", ObjKey, "NorAzi", False))
        PerSlp.Checked = CBool(GenRegistry.RegGetValue("TaltaZa", ObjKey, "PerSlp", True))
        WrkGrd.CurrentCell = Nothing
        ' Accept stays disabled until SelObj_Click gets a successful selection.
        Accept.Enabled = False

    End Sub

    Private Sub RngBld_Click(sender As Object, e As EventArgs) Handles RngBld.Click

        ' Only blank min or max values get a message; non-numeric input or a zero interval leaves
        ' the grid untouched.
        If MinVal.Text.Length > 0 AndAlso MaxVal.Text.Length > 0 Then
            ' A zero interval is rejected because the For loop below would never advance with Step
            ' 0.
            If IsNumeric(MinVal.Text) AndAlso IsNumeric(MaxVal.Text) AndAlso IsNumeric(IntVal.Text) AndAlso CDbl(IntVal.Text) <> 0 Then
                '
                ' Process Rows
                '
                Dim MyMin As Double
                Dim MyMax As Double
                Dim MyInc As Double
                Dim VolInc As Integer
                Dim MinClr As Color
                Dim MaxClr As Color
                Dim DifR As Integer
                Dim DifG As Integer
                Dim DifB As Integer
                WrkGrd.Rows.Clear()
                MyMin = CDbl(MinVal.Text)
                MyMax = CDbl(MaxVal.Text)
                MyInc = CDbl(IntVal.Text)
                MinClr = RngMin.BackColor
                MaxClr = RngMax.BackColor
                ' Differences may be negative, so a ramp can run from a brighter to a darker
                ' colour.
                DifR = CInt(MaxClr.R) - CInt(MinClr.R)
                DifG = CInt(MaxClr.G) - CInt(MinClr.G)
                DifB = CInt(MaxClr.B) - CInt(MinClr.B)
                VolInc = CInt(((MyMax - MyMin) / MyInc) + 1)
                '
                ' get Color Values
                '
                For ValInc As Double = MyMin To MyMax Step MyInc
                    Dim RowInc As Integer = WrkGrd.Rows.Add()
                    ' When min equals max the loop runs once, and the fraction is forced to 0 to
                    ' avoid dividing by zero, giving the min colour.
                    Dim CurPct As Double = If(MyMax = MyMin, 0.0, (ValInc - MyMin) / (MyMax - MyMin))
                    ' The threshold is stored as two-decimal text; Accept, sort and save read it
                    ' back with CDbl.
                    WrkGrd.Item(0, RowInc).Value = ValInc.ToString("f2")
                    WrkGrd.Item(1, RowInc).Value = CInt(MinClr.R + (DifR * CurPct))
                    WrkGrd.Item(2, RowInc).Value = CInt(MinClr.G + (DifG * CurPct))
                    WrkGrd.Item(3, RowInc).Value = CInt(MinClr.B + (DifB * CurPct))
                    GenerateSample(RowInc)
                Next
            End If
        Else
            MsgBox("Min/Max Values Cannot Be Blank", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    ''' <summary>
    ''' Shared by both range swatches; sender is late-bound, so the clicked swatch's BackColor is
    ''' read and set, and RngBld_Click later reads both swatches as ramp endpoints.
    ''' </summary>
    Private Sub RngPik_Click(sender As Object, e As EventArgs) Handles RngMin.Click, RngMax.Click

        Using ColSet As New ColorDialog
            '
            ' Set Properties
            '
            ColSet.AllowFullOpen = True
            ColSet.AnyColor = True
            ColSet.FullOpen = True
            ColSet.Color = sender.BackColor
            '
            ' Process Dialog Return Values
            '
            If ColSet.ShowDialog() = DialogResult.OK Then
                sender.BackColor = ColSet.Color
            End If
        End Using

    End Sub

    Private Sub SelObj_Click(sender As Object, e As EventArgs) Handles SelObj.Click

        Dim OptLst As New List(Of TypedValue)
        ' Only 3DFACE entities can be picked, which matches the cast to Face in Accept_Click.
        OptLst.Add(New TypedValue(DxfCode.Start, "3DFACE"))
        Dim Filter As SelectionFilter = New SelectionFilter(OptLst.ToArray)
        Dim Result As PromptSelectionResult = ActEdt.GetSelection(Filter)
        If Result.Status = PromptStatus.OK Then
            ' A new selection replaces the previous one rather than adding to it.
            OidLst = New List(Of ObjectId)(Result.Value.GetObjectIds)
            ResLbl.Text = "(" & OidLst.Count.ToString & ") Objects Selected"
            Accept.Enabled = True
        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click

        GenDataGrid.SendToExcel(WrkGrd, False)

    End Sub

    Private Sub TbrLod_Click(sender As Object, e As EventArgs) Handles TbrLod.Click

        Using OpnFil As New OpenFileDialog
            OpnFil.Filter = "Color Tables (*.clr)|*.clr"
            OpnFil.Title = "Select Text File"
            If OpnFil.ShowDialog() = DialogResult.OK Then
                LoadColorTable(OpnFil.FileName)
            End If
        End Using

    End Sub

    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click

        ' Clears bands only; the face selection and the last file path are kept.
        WrkGrd.Rows.Clear()

    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click

        GenDataGrid.SendToBrowser(WrkGrd, "")

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        Using SavFil As New SaveFileDialog
            SavFil.Filter = "Color Tables (*.clr)|*.clr"
            SavFil.Title = "Select Text File"
            If LstFil.Length > 0 Then SavFil.FileName = LstFil
            If SavFil.ShowDialog() = DialogResult.OK Then
                LstFil = SavFil.FileName
                ' Overwrites the file in the system default encoding, the same encoding
                ' LoadColorTable reads with.
                Using Writer As StreamWriter = New StreamWriter(LstFil, False, System.Text.Encoding.Default)
                    ' LoadColorTable accepts a file only when this exact header is its first line.
                    Writer.WriteLine("ColorMap 1 1")
                    For FncCol = 0 To WrkGrd.RowCount - 2
                        Dim RngVal As Double = CDbl(WrkGrd.Item(0, FncCol).Value)
                        Dim ColRed As String = CStr(WrkGrd.Item(1, FncCol).Value)
                        Dim ColGrn As String = CStr(WrkGrd.Item(2, FncCol).Value)
                        Dim ColBlu As String = CStr(WrkGrd.Item(3, FncCol).Value)
                        Dim RGBVal As Integer = RGB(ColRed, ColGrn, ColBlu)
                        ' Each band becomes one line "value red green blue" separated by single
                        ' spaces, the layout LoadColorTable splits apart.
                        Writer.WriteLine(String.Format("{0} {1} {2} {3}", RngVal, ColRed, ColGrn, ColBlu))
                    Next
                    Writer.Close()
                End Using
            End If
        End Using

    End Sub

    Private Sub TbrSrt_Click(sender As Object, e As EventArgs) Handles TbrSrt.Click

        WrkGrd.Sort(New RangeCompare)

    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click

        ' Works on a copy so that dropping the RGB columns for the legend leaves the edit grid
        ' intact; the copy is disposed once the table is sent.
        Dim GrdTbl As DataGridView = GenDataGrid.Clone(WrkGrd)
        GrdTbl.Columns.Remove("ColRed")
        GrdTbl.Columns.Remove("ColBlu")
        GrdTbl.Columns.Remove("ColGrn")
        GrdTbl.Tag = "Color Legend"
        SendToTable(GrdTbl)
        GrdTbl.Dispose()

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

        GenDataGrid.SendToWord(WrkGrd, False)

    End Sub
    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged

        ' Commits each change at once instead of waiting for the cell to lose focus, so edits to
        ' the grid take effect immediately.
        If WrkGrd.IsCurrentCellDirty Then WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)

    End Sub
    Private Sub WrkGrd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit

        ' Any edited cell, including the threshold, triggers a swatch refresh for its row.
        GenerateSample(e.RowIndex)

    End Sub
    ''' <summary>
    ''' Builds an opaque colour from the row's RGB text and paints it in column 4; out-of-range or
    ''' non-numeric values raise one of the caught exceptions and leave the old swatch as it was.
    ''' </summary>
    Private Sub GenerateSample(GrdRow As Integer)

        Dim ColRed As String = CStr(WrkGrd.Item(1, GrdRow).Value)
        Dim ColGrn As String = CStr(WrkGrd.Item(2, GrdRow).Value)
        Dim ColBlu As String = CStr(WrkGrd.Item(3, GrdRow).Value)
        Dim ColDef As Color
        Try
            ColDef = Color.FromArgb(255, ColRed, ColGrn, ColBlu)
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            Exit Sub
        End Try
        WrkGrd.Item(4, GrdRow).Style.BackColor = ColDef

    End Sub
    ''' <summary>
    ''' Replaces the grid with the bands in a .clr file; if the header does not match, the grid is
    ''' left alone, but the path is still remembered for the next save.
    ''' </summary>
    Private Sub LoadColorTable(FilNam As String)

        If File.Exists(FilNam) = True Then
            Using Reader As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)
                If Reader.ReadLine = "ColorMap 1 1" Then
                    ' Layout is suspended while rows are added in bulk and resumed after the last
                    ' one.
                    WrkGrd.SuspendLayout()
                    WrkGrd.Rows.Clear()
                    While Reader.Peek >= 0
                        Dim LinDat As String = Reader.ReadLine
                        ' Expects exactly four fields per line; the threshold is parsed as a
                        ' number and the colours stay text for GenerateSample to convert.
                        Dim GrpStr As New List(Of String)(LinDat.Split(" "))
                        WrkGrd.Rows.Add(CDbl(GrpStr(0)), GrpStr(1), GrpStr(2), GrpStr(3))
                        ' After Add, RowCount - 2 is the row just added, because the blank
                        ' new-entry row stays last.
                        GenerateSample(WrkGrd.RowCount - 2)
                    End While
                    WrkGrd.ResumeLayout()
                End If
                LstFil = FilNam
                Reader.Close()
            End Using
        End If

    End Sub
End Class
End Namespace
