' Reads node coordinates from an EPA SWMM input file into a grid, fills their elevations from a
' chosen summary section of a SWMM report, and then builds a TIN surface and/or survey points in
' the active drawing. ReadInputFile fills PntGrd and records each node's grid row in KeyDic.
' ReadReportFile loads the report text into RawTxt and StrLst, and records recognised section
' titles in LinDic and SecLst. Picking a section enables CalElv, which reads a fixed-width column
' after that section into the elevation column by node name. The input file and a report section
' must be loaded before CalElv runs, and Accept converts whatever rows the grid holds at that
' moment.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports DotNetSupp
Public Class EpaSwmmSurface
    Private DatSet As New DataSet
    ''' <summary>
    ''' Serves both as the registry subkey for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "EpaSwmSur"
    ''' <summary>
    ''' Maps a section title to the index in StrLst of the asterisk line above it, so CalElv can
    ''' work out where that section's data starts.
    ''' </summary>
    Private LinDic As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Maps the raw node name from the input file to its PntGrd row, letting report lines be
    ''' matched to grid rows by name.
    ''' </summary>
    Private KeyDic As New Dictionary(Of String, Integer)
    Private StrLst As New List(Of String)
    ''' <summary>
    ''' Holds the form's original caption, captured on load, so the point count can be appended
    ''' without piling up suffixes on repeated loads.
    ''' </summary>
    Private FrmTxt As String = ""
    ''' <summary>
    ''' Only report sections with exactly these trimmed titles are offered in SecLst.
    ''' </summary>
    Private ValLst As New List(Of String) From {"Node Summary", "Node Depth Summary", "Node Inflow Summary", "Node Surcharge Summary"}
#Region "Main Form"
    ''' <summary>
    ''' A TIN needs at least three points, so fewer rows only raise a warning and the form stays
    ''' open.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If PntGrd.RowCount > 2 Then
            Dim PntLst As New List(Of Point3d)
            Dim MpwPnts As New List(Of SurveyPoint)
            Dim UseNam As Boolean = MapDefault.PntUseNam
            For RowNum As Integer = 0 To PntGrd.RowCount - 1
                Dim PntNam = CType(PntGrd.Item(0, RowNum).Value, String)
                ' Grid columns are name, northing, easting and elevation; an elevation cell never
                ' filled by CalElv is Nothing and converts to 0.
                Dim PntNor = CType(PntGrd.Item(1, RowNum).Value, Double)
                Dim PntEas = CType(PntGrd.Item(2, RowNum).Value, Double)
                Dim PntElv = CType(PntGrd.Item(3, RowNum).Value, Double)
                ' Point3d takes X first, so easting becomes X and northing becomes Y.
                PntLst.Add(New Point3d(PntEas, PntNor, PntElv))
                Dim AddPnt As New SurveyPoint
                ' When names are used, the grid name becomes the point number; otherwise numbering
                ' is automatic and the name is kept as the raw description.
                If UseNam = True Then
                    AddPnt.Point = PntNam
                    AddPnt.RawDescription = ""
                ElseIf UseNam = False Then
                    AddPnt.Point = "<Auto>"
                    AddPnt.RawDescription = PntNam
                End If
                AddPnt.Northing = PntNor
                AddPnt.Easting = PntEas
                AddPnt.Elevation = PntElv
                AddPnt.ObjectId = ObjectId.Null
                MpwPnts.Add(AddPnt)
            Next
            ' Surface creation and point posting share one transaction and are committed together
            ' after both optional steps.
            Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                If GenSur.Checked = True Then
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Generating TinSurface ... ", False)
                    ' Lets the editor display the echoed progress text before the longer operation
                    ' starts.
                    GenSystem.DoEvents()
                    Surfaces.QuickMakeTin(PntLst, SurNam.Text)
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Generating TinSurface ... Done.", True)
                    GenSystem.DoEvents()
                End If
                If GenPts.Checked = True Then
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Posting Points to Drawing ... ", False)
                    GenSystem.DoEvents()
                    Points.Add(MpwPnts, False, PntGrp.Text)
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Posting Points to Drawing ... Done.", True)
                    GenSystem.DoEvents()
                End If
                Trans.Commit()
            End Using
            ' * Normal closing
            Close()
        Else
            MsgBox("Insuffient Number of Points to Triangulate", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub
    ''' <summary>
    ''' ElvBeg is the zero-based character position and ElvLen the width of the value in each report
    ''' line; with the defaults 52 and 7, characters 52 to 58 are parsed.
    ''' </summary>
    Private Sub CalElv_Click(sender As Object, e As EventArgs) Handles CalElv.Click
        Dim ElvBeg As Integer = GenStrings.ToInteger(BegTxt.Text)
        Dim ElvLen As Integer = GenStrings.ToInteger(LenTxt.Text)
        ' LinDic holds the asterisk line above the title, so adding 3 skips that line, the title
        ' and the closing asterisk line; for a title at index 40 the scan starts at 42.
        Dim StrStr As Integer = LinDic(SecLst.Text) + 3
        For i As Integer = StrStr To StrLst.Count - 1
            Dim ChkLin As String = StrLst.Item(i)
            If GenStrings.IsValid(ChkLin.Trim) = True Then
                ' Skips separator lines and lines whose first ten characters are blank, which
                ' keeps indented column headings from being read as data.
                If ChkLin.Trim.StartsWith("*****") = False AndAlso ChkLin.Trim.StartsWith("-----") = False AndAlso GenStrings.IsValid(ChkLin.Substring(0, 10).Trim) = True Then
                    Dim CmpStr As String = ChkLin.Trim
                    ' The node name is the trimmed text up to the first space; report nodes absent
                    ' from the input file are ignored.
                    Dim MvpInd As Integer = CmpStr.IndexOf(" ")
                    Dim PntNam As String = CmpStr.Substring(0, MvpInd)
                    If KeyDic.ContainsKey(PntNam) = True Then
                        Dim StrVal As String = ChkLin.Substring(ElvBeg, ElvLen)
                        Dim ElvVal As Double = GenStrings.ToDouble(StrVal)
                        PntGrd.Item(3, KeyDic(PntNam)).Value = ElvVal.ToString("0.000")
                    End If
                End If
            Else
                ' Blank lines within the first eleven lines of the scan are tolerated, but any
                ' blank line after that ends the section.
                If i > StrStr + 10 Then Exit For
            End If
        Next
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub InpSel_Click(sender As Object, e As EventArgs) Handles InpSel.Click
        Using SelFil As New OpenFileDialog
            SelFil.Filter = "EPA SWMM Input File (*.inp)|*.inp"
            SelFil.Title = "Select Input File"
            ' The result is cast to MsgBoxResult but compared with DialogResult.OK; this works
            ' because OK has the value 1 in both enums.
            Select Case CType(SelFil.ShowDialog, MsgBoxResult)
                Case DialogResult.OK
                    ReadInputFile(SelFil.FileName)
                    ' The caption shows the row count that ReadInputFile just loaded.
                    Me.Text = FrmTxt & " (" & PntGrd.RowCount & ") Points"
                    InpFil.Text = SelFil.FileName
            End Select
        End Using
    End Sub
    ''' <summary>
    ''' Runs on every close, including the Close in Accept, so the column settings and checkboxes
    ''' persist to the next session.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' ****************************************************************************************************
        ' * Register Last Value
        ' ****************************************************************************************************
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BegTxt", BegTxt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LenTxt", LenTxt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GenPts", GenPts.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GenSur", GenSur.Checked)
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ****************************************************************************************************
        ' * Use Window Color
        ' ****************************************************************************************************
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then GenForms.SetDark(Me, AppUseBlu)
        ' ****************************************************************************************************
        ' * Get Last Values
        ' ****************************************************************************************************
        BegTxt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BegTxt", "52")
        LenTxt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "LenTxt", "7")
        GenPts.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "GenPts", True)
        GenSur.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "GenSur", True)
        ' ****************************************************************************************************
        ' * Set Column Header Alignment to Right
        ' ****************************************************************************************************
        PntGrd.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Surface and point group start with the same generated name until a report file replaces
        ' them.
        SurNam.Text = GenDateTime.DateTimeKey(Nothing)
        PntGrp.Text = SurNam.Text
        ' Stays disabled until a section is chosen, because CalElv looks up SecLst.Text in LinDic.
        CalElv.Enabled = False
        FrmTxt = Me.Text
    End Sub
    Private Sub RepSel_Click(sender As Object, e As EventArgs) Handles RepSel.Click
        Using SelFil As New OpenFileDialog
            SelFil.Filter = "EPA SWMM Report File (*.rpt)|*.rpt"
            SelFil.Title = "Select Report File"
            Select Case CType(SelFil.ShowDialog, MsgBoxResult)
                Case DialogResult.OK
                    ReadReportFile(SelFil.FileName)
                    RepFil.Text = SelFil.FileName
                    ' Both names are taken from the report file name with special characters
                    ' removed.
                    SurNam.Text = GenStrings.StripSpecial(Path.GetFileNameWithoutExtension(RepFil.Text), "")
                    PntGrp.Text = GenStrings.StripSpecial(Path.GetFileNameWithoutExtension(RepFil.Text), "")
            End Select
        End Using
    End Sub
#End Region
#Region "Report Section"
    Private Sub SecLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SecLst.SelectedIndexChanged
        ' Highlights the first occurrence of the section title in the raw report text.
        RawTxt.SelectionStart = RawTxt.Text.IndexOf(SecLst.Text.Trim)
        RawTxt.SelectionLength = SecLst.Text.Length
        ' Focus must be on RawTxt for the sent Shift+Home to extend the selection back to the
        ' start of the line.
        RawTxt.Focus()
        SendKeys.Send("+{HOME}")
        CalElv.Enabled = True
    End Sub
#End Region
#Region "Toolbar"
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' The toolbar handlers pass the current grid contents to the shared export helpers.
    ''' </summary>
    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        GenDataGrid.SendToBrowser(PntGrd, "")
    End Sub
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(PntGrd)
    End Sub
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(PntGrd, False)
    End Sub
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(PntGrd)
    End Sub
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(PntGrd)
    End Sub
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(PntGrd, False)
    End Sub
#End Region
#Region "Reading File"
    Public Sub ReadInputFile(ByVal FilNam As String)
        ' Clearing KeyDic with the rows keeps names from an earlier file from pointing at rows
        ' that no longer exist.
        KeyDic.Clear()
        PntGrd.SuspendLayout()
        PntGrd.Rows.Clear()
        Dim FilLin As String = " "
        Dim BegTim As Date = Now
        Me.Cursor = Cursors.WaitCursor
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Extracting Coordinates from Input File ... ", False)
        GenSystem.DoEvents()
        Using FilStr As New FileStream(FilNam, FileMode.Open, FileAccess.Read, FileShare.Read)
            Using StrRdr As New StreamReader(FilStr)
                ' Scans for the [COORDINATES] tag, then discards the two lines after it before
                ' reading data.
                While StrRdr.Peek >= 0
                    FilLin = StrRdr.ReadLine.Trim.Replace(Chr(9), " ")
                    If FilLin.StartsWith("[COORDINATES]") = True Then
                        FilLin = StrRdr.ReadLine
                        FilLin = StrRdr.ReadLine
                        Exit While
                    End If
                End While
                ' Each non-blank line becomes one row; the first blank line ends the section.
                While StrRdr.Peek >= 0
                    FilLin = StrRdr.ReadLine.Trim.Replace(Chr(9), " ").Trim
                    If GenStrings.IsValid(FilLin) Then
                        Dim SnpStr As String = GenStrings.StripDouble(FilLin)
                        ' Fields are name, X and Y; for "J1 1000.5 2000.25" the grid gets northing
                        ' 2000.250 and easting 1000.500.
                        Dim Arrey() As String = SnpStr.Split(" ", StringSplitOptions.None)
                        Dim SnpLst As New List(Of String)(Arrey)
                        Dim LinNum As Integer = PntGrd.Rows.Add
                        ' The grid shows the name with special characters stripped, while KeyDic
                        ' keys on the raw name.
                        PntGrd.Item(0, LinNum).Value = GenStrings.StripSpecial(SnpLst.Item(0), "")
                        PntGrd.Item(1, LinNum).Value = GenStrings.ToDouble(SnpLst.Item(2)).ToString("0.000")
                        PntGrd.Item(2, LinNum).Value = GenStrings.ToDouble(SnpLst.Item(1)).ToString("0.000")
                        ' Row headers are numbered from 1.
                        PntGrd.Rows(LinNum).HeaderCell.Value = GenInteger.Add(LinNum, 1).ToString
                        KeyDic.Add(SnpLst.Item(0), LinNum)
                    Else
                        Exit While
                    End If
                End While
                StrRdr.Close()
            End Using
            FilStr.Close()
        End Using
        PntGrd.ResumeLayout()
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Extracting Coordinates from Input File ... " & Now.Subtract(BegTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
        Me.Cursor = Cursors.Default
        ' Accept becomes usable once coordinates have been loaded.
        Accept.Enabled = True
    End Sub
    Public Sub ReadReportFile(ByVal FilNam As String)
        ' A missing file leaves the current report, sections and StrLst unchanged.
        If IO.File.Exists(FilNam) = True Then
            Dim FilLin As String = ""
            Dim FilVar As New StringBuilder
            Me.Cursor = Cursors.WaitCursor
            GenSystem.DoEvents()
            ' Reads with the system's default code page, not UTF-8.
            Using StrRdr As New StreamReader(FilNam, System.Text.Encoding.Default)
                While StrRdr.Peek >= 0
                    FilLin = StrRdr.ReadLine
                    FilVar.AppendLine(FilLin)
                End While
                StrRdr.Close()
            End Using
            RawTxt.SuspendLayout()
            RawTxt.Text = FilVar.ToString
            RawTxt.ResumeLayout()
            LinDic.Clear()
            SecLst.Items.Clear()
            CalElv.Enabled = False
            ' AppendLine wrote Environment.NewLine after every line, so splitting on it recovers
            ' the lines whatever endings the file used.
            StrLst = New List(Of String)(FilVar.ToString.Split(Environment.NewLine, StringSplitOptions.None))
            ' Starts at 1 and stops at Count - 2 so that every candidate line has a neighbour
            ' above and below.
            For i As Integer = 1 To StrLst.Count - 2
                ' A section title is a non-blank line framed by asterisk lines directly above and
                ' below.
                If GenStrings.IsValid(StrLst.Item(i)) = True AndAlso StrLst.Item(i - 1).Trim.Contains("*****") = True AndAlso StrLst.Item(i + 1).Trim.Contains("*****") = True Then
                    If ValLst.Contains(StrLst.Item(i).Trim) Then
                        SecLst.Items.Add(StrLst.Item(i).Trim)
                        LinDic.Add(StrLst.Item(i).Trim, i - 1) 'LinDic holds the index of the line above the section title
                    End If
                End If
            Next
            Me.Cursor = Cursors.Default
            GenSystem.DoEvents()
        End If
    End Sub
#End Region
End Class
