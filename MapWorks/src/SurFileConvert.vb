' Windows form that converts surface files between grid, triangulation and CSV point formats,
' either one file at a time or as a batch. The radio-button handlers keep SrcFmt and TarFmt in
' step with the chosen formats, and the file dialogs fill in the source and target paths.
' Accept_Click loads the source into a GridSurface or TinSurface, converts it when the formats
' differ, and saves the result. The batch tab works out each input's type from its extension and
' the output type from the filter picked in ExpFmt. The output folder and checkbox states are
' written to the registry on closing and read back on load.
Imports MapWorks
Imports System.IO
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Namespace Global.MapWorks
Public Class SurFileConvert
#Region " Declarations "
  ''' <summary>
  ''' Passed to GridSurface.SaveFile; it is set only in TarSel_Click, from the filter the user
  ''' picked for a .GRD target.
  ''' </summary>
  Private GrdOpt% ' grid save option
  Private TinOpt% ' tin save option
  ''' <summary>
  ''' Holds "GRD" or "TIN"; Accept_Click's single-file branch has no case for any other value.
  ''' </summary>
  Private SrcFmt As String = "GRD" ' source file format
  ''' <summary>
  ''' Holds "GRD", "TIN" or "CSV", and picks both the save dialog filter and the conversion path.
  ''' </summary>
  Private TarFmt As String = "GRD" ' target file format
  Private GrdHed As GridSupport.GridHeader
  Private GrdDat(,) As Double
  Private TinHed As TinSupport.OldHeader
  Private TinLnk() As TinSupport.TinTriangle
  Private TinEdg() As TinSupport.TinEdge
  Private TinPts() As Autodesk.AutoCAD.Geometry.Point3d
  ''' <summary>
  ''' Serves as the registry section for saved settings and as the help topic key.
  ''' </summary>
  Private ObjKey As String = "SurFilCvt"
#End Region

#Region " Event Procedures "
  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
    ' Used only when a triangulation is turned into a grid, where it goes to the GridSurface
    ' constructor with the triangulation's extents.
    Dim Siz As Double = GenStrings.ToDouble(TarSiz.Text)
    Select Case TabCon.SelectedTab.Name
      Case "CnvSng"
        If GenStrings.IsValid(SrcFil.Text) Then
          If GenStrings.IsValid(TarFil.Text) Then
            Select Case SrcFmt
              Case "GRD"
                ' DoEvents lets the status label repaint before the blocking load starts; the same
                ' pattern is used before each long step below.
                StaLbl.Text = "Reading the specified grid file into memory." : GenSystem.DoEvents()
                Dim xGrd As New GridSurface : xGrd.LoadFile(SrcFil.Text)
                Select Case TarFmt
                  Case "GRD"
                    StaLbl.Text = "Writing the data to the export file." : GenSystem.DoEvents()
                    xGrd.SaveFile(TarFil.Text, GrdOpt)
                  Case "TIN"
                    StaLbl.Text = "Converting the grid to a triangulation." : GenSystem.DoEvents()
                    Dim xtin As New TinSurface : xtin.ConvertGrid(xGrd)
                    StaLbl.Text = "Writing the data to the export file." : GenSystem.DoEvents()
                    xtin.SaveFile(TarFil.Text, TinOpt)
                  Case "CSV"
                    StaLbl.Text = "Extracting grid points to export file." : GenSystem.DoEvents()
                    Dim GrdPnt As List(Of Point3d) = xGrd.GetPoints()
                    SupExtPoint3d.Save(GrdPnt, TarFil.Text) : GrdPnt.Clear()
                End Select
                xGrd = Nothing
                ' The form closes only after a conversion has run; the message boxes for missing
                ' paths leave it open.
                Me.Close()
              Case "TIN"
                StaLbl.Text = "Reading the specified triangulation file into memory." : GenSystem.DoEvents()
                Dim xTin As New TinSurface : xTin.LoadFile(SrcFil.Text)
                Select Case TarFmt
                  Case "GRD"
                    StaLbl.Text = "Converting the triangulation to grid." : GenSystem.DoEvents()
                    ' The grid is built over the triangulation's bounding extents and then filled
                    ' from the triangles by ApplyTriangulation.
                    Dim xgrd As New GridSurface(GenDateTime.DateTimeKey(Nothing), xTin.Extents, Siz)
                    xgrd.ApplyTriangulation(xTin)
                    StaLbl.Text = "Writing the data to the export file." : GenSystem.DoEvents()
                    xgrd.SaveFile(TarFil.Text, GrdOpt)
                  Case "TIN"
                    StaLbl.Text = "Writing the data to the export file." : GenSystem.DoEvents()
                    xTin.SaveFile(TarFil.Text, TinOpt)
                  Case "CSV"
                    StaLbl.Text = "Writing the data to the export file." : GenSystem.DoEvents()
                    SupExtPoint3d.Save(xTin.Points, TarFil.Text)
                End Select
                xTin = Nothing
                Me.Close()
            End Select
          Else
            MsgBox("Target File Not Specified", MsgBoxStyle.Exclamation, Me.Text)
          End If
        Else
          MsgBox("Source File Not Specified", MsgBoxStyle.Exclamation, Me.Text)
        End If

      Case "CnvMul"
        If ExpFmt.Text.Length > 0 Then
          If MulGrd.RowCount > 0 Then
            ' Expects the filter text to end in "(*.xxx)" with a three-letter extension. For
            ' "Comma Separated Values X,Y,Z (*.csv)", the last five characters are ".csv)", and
            ' the four taken from there give ".csv".
            Dim ChkStr As String = ExpFmt.Text.Substring(ExpFmt.Text.Length - 5, 4).ToLower
            ' Gives "GRD", "TIN" or "PNT", or an empty string when no export filter matches, in
            ' which case no row produces output.
            Dim BatFmt As String = SurExpType(ChkStr)
            For I As Integer = 0 To MulGrd.Rows.Count - 1
              ' Scrolling to the row and selecting it shows the user which file is being
              ' converted.
              MulGrd.FirstDisplayedScrollingRowIndex = I
              MulGrd.Rows(I).Selected = True
              ' Column 1 holds the folder with a trailing backslash and column 0 the file name, as
              ' MulAdd_Click stores them, so joining them gives the full path.
              Dim InpWrk As String = MulGrd.Item(1, I).Value & MulGrd.Item(0, I).Value
              ' The output path keeps the input's name and swaps the extension, and uses the output
              ' folder when one is set. For example, "C:\s\a.tin" with ".csv" gives "C:\s\a.csv".
              Dim TarWrk As String = System.IO.Path.ChangeExtension(InpWrk, ChkStr)
              If OutFol.Text.Length > 0 Then TarWrk = Path.Combine(OutFol.Text, Path.ChangeExtension(MulGrd.Item(0, I).Value, ChkStr))

              ' A three-letter extension such as "TIN" goes into SurImpType as is. A .csv input
              ' maps to "PNT", which has no case below, so that row is skipped.
              Dim tmp As String = Path.GetExtension(InpWrk).Replace(".", "").ToUpper
              Select Case SurImpType(tmp)
                Case "GRD"
                  Dim xGrd As New GridSurface : xGrd.LoadFile(InpWrk)
                  Select Case BatFmt
                    Case "GRD"
                      xGrd.SaveFile(TarWrk, GrdOpt)
                    Case "TIN"
                      Dim xtin As New TinSurface : xtin.ConvertGrid(xGrd)
                      xtin.SaveFile(TarWrk, TinOpt)
                    Case "PNT"
                      Dim GrdPnt As List(Of Point3d) = xGrd.GetPoints()
                      SupExtPoint3d.Save(GrdPnt, TarWrk) : GrdPnt.Clear()
                  End Select
                  xGrd = Nothing
                Case "TIN"
                  Dim xTin As New TinSurface : xTin.LoadFile(InpWrk)
                  Select Case BatFmt
                    Case "GRD"
                      Dim xgrd As New GridSurface(GenDateTime.DateTimeKey(Nothing), xTin.Extents, Siz)
                      xgrd.ApplyTriangulation(xTin)
                      xgrd.SaveFile(TarWrk, GrdOpt)
                    ' Triangulation output and point output both go through the triangulation's
                    ' own SaveFile, and only the target path's extension differs.
                    Case "TIN", "PNT"
                      xTin.SaveFile(TarWrk, TinOpt)
                  End Select
                  xTin = Nothing
              End Select
              ' The percentage uses the zero-based index before the row is counted, so four rows
              ' report 0, 25, 50 and 75.
              SupExtEditor.SetStatus(SupExtEditor.ActEdt(), Format((I / MulGrd.Rows.Count) * 100, "") & "%")
              GenSystem.DoEvents()
            Next
            SupExtEditor.SetStatus(SupExtEditor.ActEdt(), "")
            GenSystem.DoEvents()
            Me.Close()
          Else
            MsgBox("No Files Selected", MsgBoxStyle.Exclamation, Me.Text)
          End If
        Else
          MsgBox("No Output Format Specified", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Select
  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
    Me.Close()
  End Sub

  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    ' Each value is stored under the same application key and ObjKey section that MainForm_Load
    ' reads back.
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "OutFol", OutFol.Text)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "SrcGrd", SrcGrd.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "SrcTin", SrcTin.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "TarGrd", TarGrd.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "TarTin", TarTin.Checked)
    GenRegistry.RegPutValue("TaltaZa", ObjKey, "TarCsv", TarCsv.Checked)
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    'Set the darktheme values...
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
    ' The application name is added to the title only when no debugger is attached.
    If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "TaltaZa " & Me.Text
    'Get values from the registry...
    OutFol.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "OutFol", "")
    ' Setting a source box can fire SourceTypeChanged, which overwrites both target boxes. The
    ' target states are therefore restored after the sources so that the saved values win.
    SrcGrd.Checked = GenRegistry.RegGetValue("TaltaZa", ObjKey, "SrcGrd", True)
    SrcTin.Checked = GenRegistry.RegGetValue("TaltaZa", ObjKey, "SrcTin", False)
    TarGrd.Checked = GenRegistry.RegGetValue("TaltaZa", ObjKey, "TarGrd", True)
    TarTin.Checked = GenRegistry.RegGetValue("TaltaZa", ObjKey, "TarTin", False)
    TarCsv.Checked = GenRegistry.RegGetValue("TaltaZa", ObjKey, "TarCsv", False)
    ' CSV takes priority over TIN, and TIN over GRD, when more than one saved box reads as
    ' checked.
    TarFmt = IIf(TarCsv.Checked, "CSV", IIf(TarTin.Checked, "TIN", "GRD"))
    Call MulFillOpts()
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
  End Sub

  Private Sub SrcGrd_Click(sender As Object, e As EventArgs) Handles SrcGrd.Click
    SrcFmt = "GRD"
  End Sub

  Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click
    Dim dlg As New OpenFileDialog
    Select Case SrcFmt
      ' Any SrcFmt without a case leaves the dialog with no filter.
      Case "GRD" : dlg.Filter = GenSystem.ExtFilters(GridSupport.GrdImportFilters)
      Case "TIN" : dlg.Filter = GenSystem.ExtFilters(TinSupport.TinImportFilters)
    End Select
    dlg.Title = "Open Source File"
    If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then SrcFil.Text = dlg.FileName
  End Sub

  Private Sub SrcTin_Click(sender As Object, e As EventArgs) Handles SrcTin.Click
    SrcFmt = "TIN"
  End Sub

  Private Sub TarGrd_Click(sender As Object, e As EventArgs) Handles TarGrd.Click
    TarFmt = "GRD"
  End Sub

  ''' <summary>
  ''' Runs on every change to the check, not only when the box becomes checked. TarFmt ends up right
  ''' only because the newly chosen target button's Click handler sets it afterwards.
  ''' </summary>
  Private Sub TarCsv_CheckedChanged(sender As Object, e As EventArgs) Handles TarCsv.CheckedChanged
    TarFmt = "CSV"
  End Sub

  ''' <summary>
  ''' A grid source preselects a grid target and a triangulation source a triangulation target, so
  ''' after a source change TarFmt is never "CSV".
  ''' </summary>
  Private Sub SourceTypeChanged(sender As Object, e As EventArgs) Handles SrcGrd.CheckedChanged, SrcTin.CheckedChanged
    SrcFmt = IIf(SrcTin.Checked, "TIN", "GRD")
    TarGrd.Checked = SrcGrd.Checked
    TarTin.Checked = SrcTin.Checked
    TarFmt = IIf(TarGrd.Checked, "GRD", "TIN")
  End Sub

  Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click
    Dim dlg As New System.Windows.Forms.SaveFileDialog
    Select Case TarFmt
      Case "GRD" : dlg.Filter = GenSystem.ExtFilters(GridSupport.GrdExportFilters)
      Case "TIN" : dlg.Filter = GenSystem.ExtFilters(TinSupport.TinExportFilters)
      Case "CSV" : dlg.Filter = "Comma Separated Values File (*.csv)|*.csv"
    End Select
    ' With OverwritePrompt off, picking an existing file gives no warning before it is replaced.
    dlg.Title = "Specify Target File" : dlg.OverwritePrompt = False
    If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
      TarFil.Text = dlg.FileName
      ' The grid save option is updated only for a grid target with a .GRD extension; any other
      ' target keeps the previous GrdOpt.
      If TarFmt = "GRD" Then
        If Path.GetExtension(TarFil.Text).ToUpper = ".GRD" Then
          Dim str As String = GenForms.FilterString(dlg)
          GrdOpt = GridSupport.GrdOutputOption(str)
        End If
      End If
    End If
  End Sub

  Private Sub TarTin_Click(sender As Object, e As EventArgs) Handles TarTin.Click
    TarFmt = "TIN"
  End Sub
  ''' <summary>
  ''' Fills the batch format list with all grid and triangulation export filters plus a CSV entry,
  ''' and makes CSV the default. It is called once, from MainForm_Load; calling it again would add
  ''' every entry twice.
  ''' </summary>
  Private Sub MulFillOpts()
    Dim tmp As String = "Comma Separated Values X,Y,Z (*.csv)"
    ExpFmt.Items.AddRange(GridSupport.GrdExportFilters().ToArray)
    ExpFmt.Items.AddRange(TinSupport.TinExportFilters().ToArray)
    ExpFmt.Items.Add(tmp)
    ExpFmt.Sorted = True : ExpFmt.Text = tmp
  End Sub
  Private Sub MulAdd_Click(sender As Object, e As EventArgs) Handles MulAdd.Click
    Dim dlg As New OpenFileDialog
    dlg.Title = "Select Data Files"
    ' Joining the two filter strings with "|" lets the dialog offer the grid and triangulation
    ' groups as separate choices.
    dlg.Filter = GenSystem.ExtFilters(GridSupport.GrdImportFilters) & "|" & GenSystem.ExtFilters(TinSupport.TinImportFilters)
    dlg.Multiselect = True
    If dlg.ShowDialog = DialogResult.OK Then
      Dim PthNam As String, FilNam As String
      For Each FilPth As String In dlg.FileNames
        PthNam = System.IO.Path.GetDirectoryName(FilPth) & "\"
        FilNam = Path.GetFileName(FilPth)
        ' Rows are added without checking for duplicates, so picking a file twice converts it
        ' twice.
        MulGrd.Rows.Add(FilNam, PthNam)
      Next
    End If
  End Sub

  Private Sub MulClr_Click(sender As Object, e As EventArgs) Handles MulClr.Click
    MulGrd.Rows.Clear()
  End Sub

  Private Sub MulSel_Click(sender As Object, e As EventArgs) Handles MulSel.Click
    Dim dlg As New FolderBrowserDialog
    dlg.Description = "Select Folder"
    dlg.ShowNewFolderButton = False
    If OutFol.Text.Length > 0 Then dlg.SelectedPath = OutFol.Text
    If dlg.ShowDialog = DialogResult.OK Then OutFol.Text = dlg.SelectedPath
  End Sub
  ''' <summary>
  ''' Maps an extension to the kind of surface it exports. A three-character input is just
  ''' uppercased; anything else is read as a path or dotted extension, so ".csv" becomes "CSV" and
  ''' maps to "PNT". Grid export filters are searched before triangulation ones, so an extension
  ''' listed in both maps to "GRD". InStrRev returns the match position, and any nonzero position
  ''' counts as found.
  ''' </summary>
  Private Function SurExpType(ByVal ChkStr As String) As String
    Dim ExpFmt As String = ""
    If ChkStr.Length = 3 Then
      ChkStr = ChkStr.ToUpper
    Else
      ChkStr = System.IO.Path.GetExtension(ChkStr).Replace(".", "").ToUpper
    End If

    If ChkStr = "CSV" Then
      ExpFmt = "PNT"
    Else
      For Each str As String In GridSupport.GrdExportFilters
        If InStrRev(str.ToUpper, "*." & ChkStr) Then ExpFmt = "GRD" : Exit For
      Next
      If ExpFmt = "" Then
        For Each str As String In TinSupport.TinExportFilters
          If InStrRev(str.ToUpper, "*." & ChkStr) Then ExpFmt = "TIN" : Exit For
        Next
      End If
    End If
    Return ExpFmt
  End Function
  ''' <summary>
  ''' Works like SurExpType but searches the import filter lists, so an input whose extension
  ''' appears in no import filter returns an empty string and is skipped in the batch loop.
  ''' </summary>
  Private Function SurImpType(ByVal ChkStr As String) As String
    Dim ImpFmt As String = ""
    If ChkStr.Length = 3 Then
      ChkStr = ChkStr.ToUpper
    Else
      ChkStr = System.IO.Path.GetExtension(ChkStr).Replace(".", "").ToUpper
    End If

    If ChkStr = "CSV" Then
      ImpFmt = "PNT"
    Else
      For Each str As String In GridSupport.GrdImportFilters
        If InStrRev(str.ToUpper, "*." & ChkStr) Then ImpFmt = "GRD" : Exit For
      Next
      If ImpFmt = "" Then
        For Each str As String In TinSupport.TinImportFilters
          If InStrRev(str.ToUpper, "*." & ChkStr) Then ImpFmt = "TIN" : Exit For
        Next
      End If
    End If
    Return ImpFmt
  End Function
#End Region

End Class

End Namespace
