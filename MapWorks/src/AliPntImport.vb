' Imports survey points given by station and offset along a chosen alignment from a CSV or text
' file and adds them to the drawing. The user loads the file into the raw text box and describes
' its fields, either by a delimiter and 1-based field numbers or by fixed start columns and
' widths. Calc parses each line into the work grid, computing northing and easting from the
' alignment held in AliInf. Accept creates points from the checked grid rows. The layout settings
' are read from the registry on load and written back on close under ObjKey.
Imports DotNetSupp.GenStrings
Imports System.Text
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.IO
Imports DotNetSupp

Public Class AliPntImport
  ''' <summary>
  ''' Current alignment. It is replaced when an alignment is chosen in the list, picked in the
  ''' drawing, or when Calc runs, and Calc takes the horizontal alignment id from it.
  ''' </summary>
  Private AliInf As AlignInfo = New AlignInfo
  ''' <summary>
  ''' Registry subkey for the saved layout settings, also passed as the help topic key.
  ''' </summary>
  Private ObjKey As String = "AliPntImp"

  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
    If WrkGrd.RowCount > 0 Then
      ' Only rows whose first column (the checkbox) is ticked become points; the column positions
      ' and names must match the row layout built in TbrCal_Click.
      Dim ThiLst As List(Of SurveyPoint) = New List(Of SurveyPoint)
      For RowInd As Integer = 0 To WrkGrd.Rows.Count - 1
        If WrkGrd(0, RowInd).Value = True Then
          Dim ThiPnt As SurveyPoint = New SurveyPoint
          ThiPnt.Point = WrkGrd(1, RowInd).Value
          ThiPnt.Northing = WrkGrd("PntNor", RowInd).Value
          ThiPnt.Easting = WrkGrd("PntEas", RowInd).Value
          ThiPnt.Elevation = WrkGrd("PntElv", RowInd).Value
          ThiPnt.RawDescription = WrkGrd("PntDes", RowInd).Value
          ThiLst.Add(ThiPnt)
        End If
      Next
      Using ThiTrn As Transaction = ActDbs.TransactionManager.StartTransaction
        ' Points.Add returns what it created, so a count lower than the input list means some
        ' points failed; the user is warned but the transaction still commits and the form closes.
        If Points.Add(ThiLst, False, PntGrp.Text).Count < ThiLst.Count Then MsgBox("Error Creating One or More Points", MsgBoxStyle.Exclamation, Me.Text)
        ThiTrn.Commit()
      End Using
      Close()
    Else
      MsgBox("Nothing to Process", vbOKOnly + vbExclamation, Me.Text)
    End If
  End Sub

  Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
    ' GetInfo runs inside an open transaction, and nothing here is committed.
    Using ThiTrn As Transaction = ActDbs.TransactionManager.StartTransaction
      AliInf = GetInfo(AliLst.Text)
    End Using
  End Sub

  Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
    Dim ePtOpt As PromptEntityOptions = New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
    ePtOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    Dim ePtRes As PromptEntityResult = ActEdt.GetEntity(ePtOpt)
    If ePtRes.Status = PromptStatus.OK Then
      Dim AliId As ObjectId = ePtRes.ObjectId
      Using ThiTrn As Transaction = ActDbs.TransactionManager.StartTransaction
        ' Picking by entity replaces AliInf, and the list text and echoed station range are
        ' updated only when the pick yields a valid horizontal alignment id.
        AliInf = GetInfo(AliId)
        If AliInf.HorOid.IsValid Then
          AliLst.Text = AliInf.AliNam
          EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
        End If
      End Using
    End If
  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
    Me.Close()
  End Sub

  Private Sub DoGray()
    ' An empty delimiter means fixed-width mode, so the ruler and all start and width boxes are
    ' enabled. With a delimiter only the field-number boxes stay usable.
    If GenStrings.IsInvalid(FldDel.Text) Then
      RulTop.Enabled = True
      RulBot.Enabled = True
      RulBar.Enabled = True
      PntFld.Enabled = True
      PntBeg.Enabled = True
      PntWid.Enabled = True
      StaFld.Enabled = True
      StaBeg.Enabled = True
      StaWid.Enabled = True
      OfsFld.Enabled = True
      OfsBeg.Enabled = True
      OfsWid.Enabled = True
      ElvFld.Enabled = True
      ElvBeg.Enabled = True
      ElvWid.Enabled = True
      DesFld.Enabled = True
      DesBeg.Enabled = True
      DesWid.Enabled = True
    Else
      RulTop.Enabled = False
      RulBot.Enabled = False
      RulBar.Enabled = False
      PntFld.Enabled = True
      PntBeg.Enabled = False
      PntWid.Enabled = False
      StaFld.Enabled = True
      StaBeg.Enabled = False
      StaWid.Enabled = False
      OfsFld.Enabled = True
      OfsBeg.Enabled = False
      OfsWid.Enabled = False
      ElvFld.Enabled = True
      ElvBeg.Enabled = False
      ElvWid.Enabled = False
      DesFld.Enabled = True
      DesBeg.Enabled = False
      DesWid.Enabled = False
    End If
  End Sub

  Private Sub FilLod_Click(sender As Object, e As EventArgs) Handles FilLod.Click
    Dim ThiDlg As OpenFileDialog = New OpenFileDialog
    ThiDlg.Filter = "All Supported Formats|*.csv;*.txt|Comma Separated Values File (*.csv)|*.csv|" & _
                    "Ascii Text Files (*.txt)|*.txt"
    If ThiDlg.ShowDialog() = DialogResult.OK Then
      Dim WrkTxt As String = My.Computer.FileSystem.ReadAllText(ThiDlg.FileName)
      ' Each pass replaces non-overlapping pairs of line breaks, so runs need repeating: three
      ' breaks become two on the first pass and one on the second. Blank lines are removed this
      ' way so they do not appear in the raw text box.
      Do Until WrkTxt.Contains(Environment.NewLine & Environment.NewLine) = False
        WrkTxt = WrkTxt.Replace(Environment.NewLine & Environment.NewLine, Environment.NewLine)
      Loop
      ' Dropping one trailing line break keeps RawTxt.Lines from ending with an empty entry.
      If WrkTxt.EndsWith(Environment.NewLine) Then WrkTxt = WrkTxt.Substring(0, WrkTxt.Length - Environment.NewLine.Length)
      RawTxt.SuspendLayout()
      RawTxt.Text = WrkTxt
      RawTxt.ResumeLayout()
      RawFrm.Text = "Raw File [" & ThiDlg.FileName & "]"
    End If
  End Sub

  Private Sub FldDel_Validated(sender As Object, e As EventArgs) Handles FldDel.Validated
    ' The ruler is redrawn before regraying because it is blank whenever a delimiter is set.
    RangeEvent(Nothing, Nothing)
    DoGray()
  End Sub

  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Saves the same seventeen layout boxes that MainForm_Load restores, so the two lists must
    ' stay in step.
    RegPutValue("MapWorks", ObjKey, "PntFld", PntFld.Text)
    RegPutValue("MapWorks", ObjKey, "PntBeg", PntBeg.Text)
    RegPutValue("MapWorks", ObjKey, "PntWid", PntWid.Text)
    RegPutValue("MapWorks", ObjKey, "StaFld", StaFld.Text)
    RegPutValue("MapWorks", ObjKey, "StaBeg", StaBeg.Text)
    RegPutValue("MapWorks", ObjKey, "StaWid", StaWid.Text)
    RegPutValue("MapWorks", ObjKey, "OfsFld", OfsFld.Text)
    RegPutValue("MapWorks", ObjKey, "OfsBeg", OfsBeg.Text)
    RegPutValue("MapWorks", ObjKey, "OfsWid", OfsWid.Text)
    RegPutValue("MapWorks", ObjKey, "ElvFld", ElvFld.Text)
    RegPutValue("MapWorks", ObjKey, "ElvBeg", ElvBeg.Text)
    RegPutValue("MapWorks", ObjKey, "ElvWid", ElvWid.Text)
    RegPutValue("MapWorks", ObjKey, "DesFld", DesFld.Text)
    RegPutValue("MapWorks", ObjKey, "DesBeg", DesBeg.Text)
    RegPutValue("MapWorks", ObjKey, "DesWid", DesWid.Text)
    RegPutValue("MapWorks", ObjKey, "FldDel", FldDel.Text)
    RegPutValue("MapWorks", ObjKey, "HdrIgn", HdrIgn.Text)
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
    If System.Diagnostics.Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text
    PntFld.Text = RegGetValue("MapWorks", ObjKey, "PntFld", "")
    PntBeg.Text = RegGetValue("MapWorks", ObjKey, "PntBeg", "")
    PntWid.Text = RegGetValue("MapWorks", ObjKey, "PntWid", "")
    ' Defaults describe a fixed-width layout: station in columns 1-10, offset from 20, elevation
    ' from 30, each 10 wide. The field-number defaults 1, 2, 3 cover delimited files. Point and
    ' description default to empty, which leaves them unused until set.
    StaFld.Text = RegGetValue("MapWorks", ObjKey, "StaFld", "1")
    StaBeg.Text = RegGetValue("MapWorks", ObjKey, "StaBeg", "1")
    StaWid.Text = RegGetValue("MapWorks", ObjKey, "StaWid", "10")
    OfsFld.Text = RegGetValue("MapWorks", ObjKey, "OfsFld", "2")
    OfsBeg.Text = RegGetValue("MapWorks", ObjKey, "OfsBeg", "20")
    OfsWid.Text = RegGetValue("MapWorks", ObjKey, "OfsWid", "10")
    ElvFld.Text = RegGetValue("MapWorks", ObjKey, "ElvFld", "3")
    ElvBeg.Text = RegGetValue("MapWorks", ObjKey, "ElvBeg", "30")
    ElvWid.Text = RegGetValue("MapWorks", ObjKey, "ElvWid", "10")
    DesFld.Text = RegGetValue("MapWorks", ObjKey, "DesFld", "")
    DesBeg.Text = RegGetValue("MapWorks", ObjKey, "DesBeg", "")
    DesWid.Text = RegGetValue("MapWorks", ObjKey, "DesWid", "")
    FldDel.Text = RegGetValue("MapWorks", ObjKey, "FldDel", "")
    HdrIgn.Text = RegGetValue("MapWorks", ObjKey, "HdrIgn", "0")
    Using ThiTrn As Transaction = ActDbs.TransactionManager.StartTransaction
      Dim AliLst As List(Of String) = GetList()
      If AliLst.Count > 0 Then
        Me.AliLst.Items.AddRange(AliLst.ToArray)
        ' Selecting the first alignment raises SelectedIndexChanged, which loads AliInf before any
        ' Calc.
        Me.AliLst.SelectedIndex = 0
      Else
        ' With no alignments, neither Calc nor Accept can do anything, so both are disabled;
        ' MainForm_Shown tells the user.
        TbrCal.Enabled = False
        Accept.Enabled = False
      End If
      Dim PntGrp As List(Of String) = Points.GroupNames
      If PntGrp.Count > 0 Then
        Me.PntGrp.Items.AddRange(PntGrp.ToArray)
        Me.PntGrp.SelectedIndex = 0
      End If
    End Using
    ' Draws the initial ruler from the loaded settings.
    RangeEvent(Nothing, Nothing)
  End Sub

  Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    If AliLst.Items.Count = 0 Then
      MsgBox("No Alignments Found!", vbOKOnly + vbExclamation, Me.Text)
    End If
  End Sub

  Private Sub RangeEvent(sender As Object, e As EventArgs) Handles PntBeg.Enter, PntBeg.Leave,
                                                                   PntWid.Enter, PntWid.Leave,
                                                                   StaBeg.Enter, StaBeg.Leave,
                                                                   StaWid.Enter, StaWid.Leave,
                                                                   OfsBeg.Enter, OfsBeg.Leave,
                                                                   OfsWid.Enter, OfsWid.Leave,
                                                                   ElvBeg.Enter, ElvBeg.Leave,
                                                                   ElvWid.Enter, ElvWid.Leave,
                                                                   DesBeg.Enter, DesBeg.Leave,
                                                                   DesWid.Enter, DesWid.Leave
    ' Builds a 99-character ruler for fixed-width mode. Each field whose field-number box is
    ' numeric is drawn as its letter repeated width times at its start column. For example,
    ' station start 1 and width 10 gives ten S characters. The ruler stays blank when a delimiter
    ' is set.
    Dim RulBut As String = StrDup(99, " ")
    If GenStrings.IsInvalid(FldDel.Text) Then
      If IsNumeric(PntFld.Text) Then SetMiddle(RulBut, GenStrings.ToInteger(PntBeg.Text), GenStrings.ToInteger(PntWid.Text), StrDup(GenStrings.ToInteger(PntWid.Text), "P"))
      If IsNumeric(StaFld.Text) Then SetMiddle(RulBut, GenStrings.ToInteger(StaBeg.Text), GenStrings.ToInteger(StaWid.Text), StrDup(GenStrings.ToInteger(StaWid.Text), "S"))
      If IsNumeric(OfsFld.Text) Then SetMiddle(RulBut, GenStrings.ToInteger(OfsBeg.Text), GenStrings.ToInteger(OfsWid.Text), StrDup(GenStrings.ToInteger(OfsWid.Text), "O"))
      If IsNumeric(ElvFld.Text) Then SetMiddle(RulBut, GenStrings.ToInteger(ElvBeg.Text), GenStrings.ToInteger(ElvWid.Text), StrDup(GenStrings.ToInteger(ElvWid.Text), "E"))
      If IsNumeric(DesFld.Text) Then SetMiddle(RulBut, GenStrings.ToInteger(DesBeg.Text), GenStrings.ToInteger(DesWid.Text), StrDup(GenStrings.ToInteger(DesWid.Text), "D"))
    End If
    RulBar.Text = RulBut
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt, ObjKey)
  End Sub

  Private Sub TbrCal_Click(sender As Object, e As EventArgs) Handles TbrCal.Click
    ' Calc rebuilds the grid from the raw text using the alignment currently named in the list.
    If GenStrings.IsValid(RawTxt.Text) Then
      Using ThiTrn As Transaction = ActDbs.TransactionManager.StartTransaction
        WrkGrd.Rows.Clear()
        WrkGrd.SuspendLayout()
        AliInf = GetInfo(AliLst.Text)
        Me.Cursor = Cursors.WaitCursor
        GenSystem.DoEvents()
        ' RowCnt counts only non-blank lines, so a header count of 2 skips the first two non-blank
        ' lines.
        Dim RowCnt As Integer = 0
        ' StaNum is declared outside the loop so a station carries over between lines, as handled
        ' below.
        Dim StaNum As String = ""
        Dim PrvNum As String = ""
        Dim RawLst As List(Of String) = New List(Of String)(RawTxt.Lines)
        ' The progress total is every raw line, and ProgressBump runs once per line, including
        ' blank and skipped ones.
        ProgressInit(ActEdt, "Evaluating: ", RawLst.Count)
        For Each RawTxd As String In RawLst
          If GenStrings.IsValid(RawTxd) Then
            RowCnt = RowCnt + 1
            If RowCnt > GenStrings.ToInteger(HdrIgn.Text) Then
              Dim PntNum As String = "<Auto>"
              Dim OffNbr As String = "0.00"
              Dim ElvNbr As String = "0.00"
              Dim DesNam As String = ""
              If GenStrings.IsValid(FldDel.Text) Then
                Dim PntArr As List(Of String) = New List(Of String)(RawTxd.Split(FldDel.Text))
                ' Field numbers are 1-based. A field is read only when its field-number box holds
                ' a number.
                If IsNumeric(PntFld.Text) Then PntNum = PntArr(GenStrings.ToInteger(PntFld.Text) - 1).Trim
                If IsNumeric(StaFld.Text) Then StaNum = PntArr(GenStrings.ToInteger(StaFld.Text) - 1).Trim
                If IsNumeric(OfsFld.Text) Then OffNbr = PntArr(GenStrings.ToInteger(OfsFld.Text) - 1).Trim
                If IsNumeric(ElvFld.Text) Then ElvNbr = PntArr(GenStrings.ToInteger(ElvFld.Text) - 1).Trim
                If IsNumeric(DesFld.Text) Then DesNam = PntArr(GenStrings.ToInteger(DesFld.Text) - 1).Trim
              Else
                ' The line is padded to the 99-column ruler width before the fixed column slices
                ' are taken.
                Dim StrTxt As String = RawTxd & StrDup(Math.Max(99 - Len(RawTxd), 0), " ")
                If IsNumeric(PntFld.Text) = True Then PntNum = Trim(Mid(StrTxt, PntBeg.Text, PntWid.Text))
                ' In fixed-width mode station and offset are always read, regardless of their
                ' field-number boxes; the station goes to PrvNum first.
                PrvNum = Trim(Mid(StrTxt, StaBeg.Text, StaWid.Text))
                OffNbr = Trim(Mid(StrTxt, OfsBeg.Text, OfsWid.Text))
                If IsNumeric(ElvFld.Text) Then ElvNbr = Trim(Mid(StrTxt, ElvBeg.Text, ElvWid.Text))
                If IsNumeric(DesFld.Text) Then DesNam = Trim(Mid(StrTxt, DesBeg.Text, DesWid.Text))
              End If
              ' A fixed-width station replaces StaNum only when it is numeric; otherwise the
              ' previous line's station is reused. For example, a line with station 100.00
              ' followed by one with a blank station column puts both points at station 100.00,
              ' each with its own offset. In delimited mode PrvNum stays empty, so this has no
              ' effect.
              If PrvNum.Length > 0 Then If IsNumeric(PrvNum) Then StaNum = PrvNum
              ' A grid row is added only when both station and offset text are present.
              If (StaNum.Length > 0) AndAlso (OffNbr.Length > 0) Then
                Dim PntTxt As String = IIf(IsInvalid(PntNum), "<Auto>", PntNum)
                Dim StaBas As Double = ToDouble(StaNum)
                Dim OffDst As Double = ToDouble(OffNbr)
                Dim ElvDst As Double = ToDouble(ElvNbr)
                ' Northing and easting start as NaN and are filled by PointLocation from the
                ' alignment, station and offset.
                Dim NorTxt As Double = Double.NaN
                Dim EasTxt As Double = Double.NaN
                PointLocation(AliInf.HorOid, StaBas, OffDst, NorTxt, EasTxt)
                ' Column order: checkbox, point, station, offset, northing, easting, elevation,
                ' description. Accept_Click reads by these positions and names.
                WrkGrd.Rows.Add(New Object() {True, PntTxt, StaBas, OffDst, NorTxt, EasTxt, ElvDst, DesNam})
              End If
            End If
          End If
          ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
        WrkGrd.CurrentCell = Nothing   '  This action fixes dataGridView1 Shrinking with Columns could also use .clear and rebuild but then loose headers
        WrkGrd.ResumeLayout()
        Me.Cursor = Cursors.Default
        GenSystem.DoEvents()
      End Using
    Else
      MsgBox("Nothing to Process", vbOKOnly + vbExclamation, Me.Text)
    End If
  End Sub

  Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
    ' Each of these toolbar handlers passes the whole work grid to a shared export routine.
    GenDataGrid.Copy(WrkGrd)
  End Sub

  Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
    GenDataGrid.SendToExcel(WrkGrd, False)
  End Sub

  Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
    GenDataGrid.SendToBrowser(WrkGrd, "")
  End Sub

  Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles TbrSav.Click
    GenDataGrid.SendToFile(WrkGrd)
  End Sub

  Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
    SendToTable(WrkGrd)
  End Sub

  Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
    GenDataGrid.SendToWord(WrkGrd, False)
  End Sub
End Class
