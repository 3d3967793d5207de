' Batch-converts coordinate pairs held in a running Excel instance from one projection system to
' another, row by row, writing the results back into chosen columns. The form's buttons read the
' active Excel selection through ExcelCurrent to fill row limits and column letters. Accept_Click
' then parses each source cell with ValueCheck, transforms the point and reports progress to the
' editor. Chosen systems and column letters are saved to the registry on closing and restored on
' load.
Imports MapWorks
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenForms

Namespace Global.MapWorks
Public Class PrjExcelParse
    ''' <summary>
    ''' Row and column of the last Excel selection read by ExcelCurrent; both are zero after a
    ''' failed read, so callers skip updating their fields.
    ''' </summary>
    Private CurRow As Integer
    Private CurCol As Integer
    ''' <summary>
    ''' Registry section for this form's column letters, also passed as the help topic key.
    ''' </summary>
    Private ObjKey As String = "PrjExlPrc"

    ''' <summary>
    ''' Runs only when both row boxes pass IsValid, and closes the form afterwards whether the
    ''' conversion succeeded or not.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        If GenStrings.IsValid(RowBeg.Text) AndAlso GenStrings.IsValid(RowEnd.Text) Then

            Dim ExcelRef As Object
            Dim PrgRun As Boolean = False

            Try
                Dim LineDat As New List(Of Object)
                ExcelRef = GetObject(, "Excel.Application")
                ' Turns a column letter into a 1-based column number through its character code:
                ' "D" is 68, minus 64 gives 4. An empty box makes Asc throw, which lands in the
                ' outer Catch.
                SrcNor.Tag = Asc(SrcNor.Text.ToUpper) - 64
                SrcEas.Tag = Asc(SrcEas.Text.ToUpper) - 64
                TarNor.Tag = Asc(TarNor.Text.ToUpper) - 64
                TarEas.Tag = Asc(TarEas.Text.ToUpper) - 64
                Dim StrRow As Integer = CType(RowBeg.Text, Integer)
                Dim EndRow As Integer = CType(RowEnd.Text, Integer)
                ' Number of progress steps: rows 5 to 12 give 8, one bump per row whether it
                ' converts or not.
                Dim ExcCnt As Integer = EndRow - StrRow + 1
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Processing: ", ExcCnt)
                PrgRun = True
                For RowIdx As Integer = StrRow To EndRow
                    Dim SouNor As Double
                    Dim SouEas As Double
                    ' A cell that is empty or cannot be parsed throws here, so that row is skipped
                    ' but still bumped, keeping the progress count at ExcCnt.
                    Try
                        SouNor = ValueCheck(ExcelRef.Cells(RowIdx, SrcNor.Tag).Value)
                        SouEas = ValueCheck(ExcelRef.Cells(RowIdx, SrcEas.Tag).Value)
                    Catch
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                        Continue For
                    End Try
                    ' Easting goes into X and northing into Y, so the write-back below puts Y in
                    ' the north column and X in the east column.
                    Dim SouPnt As New Point3d(SouEas, SouNor, 0)
                    Dim TarPnt As Point3d = TransformPoint(SrcTxt.Text, TarTxt.Text, SouPnt)
                    ExcelRef.Cells(RowIdx, TarNor.Tag).Value = TarPnt.Y
                    ExcelRef.Cells(RowIdx, TarEas.Tag).Value = TarPnt.X
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                Next RowIdx
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt())

            Catch exc As Exception
                ' PrgRun ensures the progress display is stopped only if it was started.
                If PrgRun Then SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
                MsgBox("Excel Does Not Appear Ready", MsgBoxStyle.Exclamation, Text)
            Finally
                ExcelRef = Nothing
            End Try
            Close()
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub ExcelCurrent()
        Try
            ' Takes the row and column of the selection's first cell in the running Excel
            ' instance.
            Dim ActRng As Object = GetObject(, "Excel.Application").Selection
            CurRow = ActRng.Row
            CurCol = ActRng.Column
        Catch exc As Exception
            CurRow = 0 : CurCol = 0
            MsgBox("Excel Does Not Appear Ready", MsgBoxStyle.Exclamation, Text)
        Finally
        End Try

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The last source and target systems go under a separate section from the per-form column
        ' letters, and Load reads both back.
        RegPutValue("TaltaZa", "PrjGenSet", "LstSrc", SrcTxt.Text)
        RegPutValue("TaltaZa", "PrjGenSet", "LstTar", TarTxt.Text)
        RegPutValue("TaltaZa", ObjKey, "SrcNor", SrcNor.Text)
        RegPutValue("TaltaZa", ObjKey, "SrcEas", SrcEas.Text)
        RegPutValue("TaltaZa", ObjKey, "TarNor", TarNor.Text)
        RegPutValue("TaltaZa", ObjKey, "TarEas", TarEas.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "TaltaZa " & Text
        Dim SrcStr As String = RegGetValue("TaltaZa", "PrjGenSet", "LstSrc", "")
        Dim TarStr As String = RegGetValue("TaltaZa", "PrjGenSet", "LstTar", "")
        SrcNor.Text = RegGetValue("TaltaZa", ObjKey, "SrcNor", "")
        SrcEas.Text = RegGetValue("TaltaZa", ObjKey, "SrcEas", "")
        TarNor.Text = RegGetValue("TaltaZa", ObjKey, "TarNor", "")
        TarEas.Text = RegGetValue("TaltaZa", ObjKey, "TarEas", "")
        ' Offers only the single letters A to Z (codes 65 to 90) as column choices.
        For Lop As Byte = 65 To 90
            Dim EdtChr As String = Chr(Lop)
            SrcNor.Items.Add(EdtChr)
            SrcEas.Items.Add(EdtChr)
            TarNor.Items.Add(EdtChr)
            TarEas.Items.Add(EdtChr)
        Next Lop
        ' Restores the saved systems only when both are present, so a half-saved pair is ignored.
        If GenStrings.IsValid(SrcStr) And GenStrings.IsValid(TarStr) Then
            SrcTxt.Text = SrcStr
            TarTxt.Text = TarStr
        End If
        ' When running from a path containing ".bundle", the system text boxes can only be changed
        ' through the Sel buttons.
        If My.Application.Info.DirectoryPath.Contains(".bundle") Then _
            SrcTxt.ReadOnly = True : TarTxt.ReadOnly = True

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Calls the Validated handlers directly so systems restored in Load show their
        ' descriptions when the form opens.
        SrcTxt_Validated(Nothing, Nothing)
        TarTxt_Validated(Nothing, Nothing)

    End Sub

    Private Sub RowBge_Click(sender As Object, e As EventArgs) Handles RowBge.Click
        ExcelCurrent()
        If CurRow > 0 Then RowBeg.Text = CurRow.ToString

    End Sub

    Private Sub RowEge_Click(sender As Object, e As EventArgs) Handles RowEge.Click
        ExcelCurrent()
        If CurRow > 0 Then RowEnd.Text = CurRow.ToString

    End Sub

    Private Sub SrcEge_Click(sender As Object, e As EventArgs) Handles SrcEge.Click
        ExcelCurrent()
        ' Turns the column number back into a letter: column 3 gives "C".
        If CurCol > 0 Then SrcEas.Text = Chr(64 + CurCol)

    End Sub

    Private Sub SrcNge_Click(sender As Object, e As EventArgs) Handles SrcNge.Click
        ExcelCurrent()
        If CurCol > 0 Then SrcNor.Text = Chr(64 + CurCol)

    End Sub

    Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click

        Dim PrjSys As String = SelectSystem(SrcTxt.Text)
        ' An empty result from SelectSystem leaves the current system unchanged.
        If PrjSys.Length > 0 Then SrcTxt.Text = PrjSys

    End Sub

    Private Sub SrcTxt_Validated(sender As Object, e As EventArgs) Handles SrcTxt.Validated
        If SrcTxt.TextLength > 0 Then
            ' The description is updated only when the lookup reports a valid result, so an
            ' unknown system keeps the previous text.
            Dim DatRec As PrjDatRec = SystemDetails(SrcTxt.Text)
            If DatRec.ValRes Then
                SrcDes.Text = DisplayDescription(DatRec)
            End If
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

    End Sub

    Private Sub TarEge_Click(sender As Object, e As EventArgs) Handles TarEge.Click
        ExcelCurrent()
        If CurCol > 0 Then TarEas.Text = Chr(64 + CurCol)

    End Sub

    Private Sub TarNge_Click(sender As Object, e As EventArgs) Handles TarNge.Click
        ExcelCurrent()
        If CurCol > 0 Then TarNor.Text = Chr(64 + CurCol)

    End Sub

    Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click
        Dim PrjSys As String = SelectSystem(TarTxt.Text)
        If PrjSys.Length > 0 Then TarTxt.Text = PrjSys

    End Sub

    Private Sub TarTxt_Validated(sender As Object, e As EventArgs) Handles TarTxt.Validated
        If TarTxt.TextLength > 0 Then
            Dim DatRec As PrjDatRec = SystemDetails(TarTxt.Text)
            If DatRec.ValRes Then
                TarDes.Text = DisplayDescription(DatRec)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts a cell value with a hemisphere suffix. "12 345.6 S" becomes "12345.6S", then
    ''' "-12345.6", and returns -12345.6. N and E are simply stripped, while S and W make the value
    ''' negative. Suffixes are matched only in upper case. Text that still fails conversion throws
    ''' to the caller's per-row Try.
    ''' </summary>
    Private Function ValueCheck(InpStr As String) As Double
        InpStr = InpStr.Trim.Replace(" ", "")
        If InpStr.EndsWith("N") Then
            InpStr = InpStr.Substring(0, InpStr.Length - 1)
        ElseIf InpStr.EndsWith("S") Then
            InpStr = "-" & InpStr.Substring(0, InpStr.Length - 1)
        ElseIf InpStr.EndsWith("E") Then
            InpStr = InpStr.Substring(0, InpStr.Length - 1)
        ElseIf InpStr.EndsWith("W") Then
            InpStr = "-" & InpStr.Substring(0, InpStr.Length - 1)
        End If

        Return CType(InpStr, Double)

    End Function

End Class

End Namespace
