' Builds a point stakeout report from an occupy point and a backsight point, listing each point of
' a chosen group within a maximum horizontal distance of the occupy point. Each row can show
' angles, distances, coordinates and, when an alignment is picked, station and offset.
' GenRep_Click fills RepHdr and RepTbl, with columns chosen and ordered by the rows of FldGrd, and
' hands them to ReportGenerate to render into WebWin. Settings and field order are written to the
' registry on closing and read back on load. IsInit keeps change events from rebuilding the report
' while the load is still setting controls.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports System.Windows
Imports DotNetSupp
Imports DotNetSupp.GenBrowser

Public Class PntInqStakeout

  'Declarations
  Private IsInit As Boolean = True
  ''' <summary>
  ''' Title, header, table and footer of the last report passed to ReportGenerate; the HTML toolbar
  ''' handlers re-render from these fields without recomputing anything.
  ''' </summary>
  Private RepTit As String = ""
  Private RepHdr As Dictionary(Of String, String)
  Private RepTbl As DataTable
  Private RepFtr As Dictionary(Of String, String)
  ''' <summary>
  ''' Used both as the registry subkey for this form's settings and as the help topic key.
  ''' </summary>
  Private ObjKey As String = "PntInqStk"

#Region "Occupy/Backsight Events"

  ''' <summary>
  ''' Hides the form so a point can be picked in the drawing, and keeps BakNam unchanged if the pick
  ''' is not valid. The report is not rebuilt here.
  ''' </summary>
  Private Sub BakPik_Click(sender As Object, e As EventArgs) Handles BakPik.Click
    SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
    Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim PicPnt As Points.PickPoint = Points.SelectPoint("DS> Point:", Nothing)
      If PicPnt.PntOid.IsValid Then BakNam.Text = PicPnt.PntNam
      Trans.Commit()
    End Using
    SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
  End Sub

#End Region

#Region "Array Reorder Events"

  ''' <summary>
  ''' Report columns follow FldGrd row order, so each reorder button moves the selected rows and
  ''' then rebuilds the report.
  ''' </summary>
  Private Sub FldBot_Click(sender As Object, e As EventArgs) Handles FldBot.Click
    GenDataGrid.MoveRowsToBottom(FldGrd)
    GenRep_Click(Nothing, Nothing)
  End Sub

  Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click
    GenDataGrid.MoveRowsDown(FldGrd)
    GenRep_Click(Nothing, Nothing)
  End Sub

  Private Sub FldTop_Click(sender As Object, e As EventArgs) Handles FldTop.Click
    GenDataGrid.MoveRowsToTop(FldGrd)
    GenRep_Click(Nothing, Nothing)
  End Sub

  Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click
    GenDataGrid.MoveRowsUp(FldGrd)
    GenRep_Click(Nothing, Nothing)
  End Sub

#End Region

#Region "Radial Array Events"

  ''' <summary>
  ''' Commits the edit at once so a checkbox toggle or label edit takes effect immediately, rather
  ''' than only when the cell loses focus, and then rebuilds the report.
  ''' </summary>
  Private Sub FldGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged
    If FldGrd.IsCurrentCellDirty Then '-Check Is Modified
      FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit) '-Force Check Mod Contents
      GenRep_Click(Nothing, Nothing)
    End If
  End Sub

#End Region

#Region "Generate Report Routine"

  ''' <summary>
  ''' Runs when either name is filled, but both must resolve to valid points or a message is shown
  ''' and nothing is drawn.
  ''' </summary>
  Private Sub GenRep_Click(sender As Object, e As EventArgs) Handles GenRep.Click

    'Exit if No Input
    If GenStrings.IsValid(OccNam.Text) Or GenStrings.IsValid(BakNam.Text) Then
      Using Trans = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

        'Exit if No Occupy/Backsight
        Dim OccPnt As SurveyPoint = Points.GetPoint(OccNam.Text)
        Dim BakPnt As SurveyPoint = Points.GetPoint(BakNam.Text)
        If OccPnt.IsValid AndAlso BakPnt.IsValid Then

          'Exit if Group Empty
          Dim GrpPnt As List(Of SurveyPoint) = Points.GetGroup(GrpLst.Text)
          If GrpPnt.Count > 0 Then

            'Define Intersect Settings
            Dim AliDef As Alignments.AlignInfo = Nothing
            Dim AliBrg As Double = ExtMath.Azimuth(OccPnt.Location, BakPnt.Location)
            Dim AliSta As Double, AliOff As Double

            'Establish Sorted Dictionary
            Dim PntInd As SortedDictionary(Of String, Integer) = Points.NameIndex(GrpPnt)

            'Define Report Header
            RepHdr = New Dictionary(Of String, String)
            ' The header is rebuilt from scratch each run, so the date and time reflect the latest
            ' regeneration.
            RepHdr.Add("Drawing:", SupExtEditor.DwgFull(SupExtEditor.ActEdt))
            RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))
            RepHdr.Add("Group:", GrpLst.Text)
            RepHdr.Add("Occupy:", String.Format("P:{0} N:{1} E:{2}", OccNam.Text, OccPnt.Northing.ToString("0.0000"), OccPnt.Easting.ToString("0.0000")))
            RepHdr.Add("Backsight:", String.Format("P:{0} N:{1} E:{2}", BakNam.Text, BakPnt.Northing.ToString("0.0000"), BakPnt.Easting.ToString("0.0000")))
            ' AliDef is set only when an alignment is selected, and the later station/offset
            ' lookup is guarded by the same test.
            If AliLst.SelectedIndex > -1 Then
              RepHdr.Add("Alignment:", AliLst.Text.Replace("<none> | ", ""))
              AliDef = Alignments.GetInfo(AliLst.Text)
            End If

            'Define Report Table
            Dim ParFld As New List(Of String)({"AliSta:", "AliNam:", "AngRgt:", "AngAzi:", "AngBrg:", "PntNum:", "PntDes:", "PntRaw:", "PntLat:", "PntLon:"})
            ' One column per checked FldGrd row (column 1), named by its label (column 2). Keys in
            ' ParFld get String columns because they hold formatted text; all others, AliOfs
            ' included, are Double. Checked labels must be unique, since a DataTable rejects
            ' duplicate column names.
            RepTbl = New DataTable
            For Row As Integer = 0 To FldGrd.RowCount - 1
              If FldGrd(1, Row).Value = True Then
                If ParFld.Contains(FldGrd(0, Row).Value) Then
                  RepTbl.Columns.Add(FldGrd(2, Row).Value, GetType(String))
                Else
                  RepTbl.Columns.Add(FldGrd(2, Row).Value, GetType(Double))
                End If
              End If
            Next

            'Add Radial Rows
            For Each PntItm In PntInd
              ' Rows come out in PntInd's string key order, so a key "10" sorts ahead of "9".
              Dim RefPnt As SurveyPoint = GrpPnt(PntItm.Value)
              ' Leaves out the occupy and backsight points themselves. The limit is inclusive:
              ' with MaxDis 1000, a point exactly 1000.0 away is kept. It is measured with the
              ' same distance call the HorDis column uses.
              If RefPnt.Point <> OccNam.Text AndAlso RefPnt.Point <> BakNam.Text _
               AndAlso ExtMath.Distance(OccPnt.Location, RefPnt.Location, False) <= MaxDis.Value Then

                'Condition Angle to Alignment
                Dim IsRow As Boolean = False
                ' Alignment columns are filled only when an alignment is selected, StationOffset
                ' succeeds and the offset is within tolerance. With AliTol 250, an offset of -260
                ' leaves Station, Offset and Alignment blank, but the row is still added.
                If AliLst.SelectedIndex > -1 _
                 AndAlso Alignments.StationOffset(AliDef.HorOid, RefPnt.Northing, RefPnt.Easting, AliSta, AliOff) _
                 AndAlso Math.Abs(AliOff) <= AliTol.Value Then
                  IsRow = True
                End If

                'Define Report Row
                Dim AliRow As DataRow = RepTbl.Rows.Add()
                For AliFld As Integer = 0 To FldGrd.RowCount - 1
                  If FldGrd(1, AliFld).Value = True Then
                    Select Case FldGrd(0, AliFld).Value
                      Case "AliSta:"
                        ' Station is stored as text formatted with MapDefault.AliStaFmt, matching
                        ' its String column.
                        If IsRow Then AliRow.Item(FldGrd(2, AliFld).Value) = AliSta.ToString(MapDefault.AliStaFmt)
                      Case "AliOfs:"
                          If IsRow Then AliRow.Item(FldGrd(2, AliFld).Value) = AliOff
                      Case "AliNam:"
                          If IsRow Then AliRow.Item(FldGrd(2, AliFld).Value) =
                           AliLst.Text.Replace("<none> | ", "")
                      ' Angle right and bearing are formatted strings, while azimuth is stored as
                      ' a raw Double, which is why only AngAzi is missing from ParFld.
                      Case "AngRgt:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       FmtDmsAng(ExtMath.Angle3P(OccPnt.Location, BakPnt.Location, RefPnt.Location, True), 0)
                      Case "AngAzi:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       ExtMath.Azimuth(OccPnt.Location, RefPnt.Location)
                      Case "AngBrg:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       FmtBearing(ExtMath.Azimuth(OccPnt.Location, RefPnt.Location), 0, 0)
                      Case "HorDis:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       ExtMath.Distance(OccPnt.Location, RefPnt.Location, False)
                      Case "SlpDis:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       ExtMath.Distance(OccPnt.Location, RefPnt.Location, True)
                      Case "PntNum:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       RefPnt.Point
                      Case "PntNor:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       RefPnt.Northing
                      Case "PntEas:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       RefPnt.Easting
                      Case "PntElv:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       RefPnt.Elevation
                      Case "PntRaw:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       RefPnt.RawDescription
                      Case "PntDes:" : AliRow.Item(FldGrd(2, AliFld).Value) =
                       RefPnt.FullDescription
                      Case "PntLat:" '-GpsLatitude
                      Case "PntLon:" '-GpsLongitude
                    End Select
                  End If
                Next
              End If
            Next PntItm

            'Update Browser
            RepTit = "Point Stakeout"
            ' Renders the table into the embedded browser; the same fields are reused by the HTML
            ' toolbar handlers.
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

          Else
            ' Clears the browser so no earlier report stays on view for an empty group.
            WebWin.Navigate("about:blank")
            MsgBox("Group Contain No Points", MsgBoxStyle.Exclamation, Text)
          End If
        Else
          MsgBox("Error Obtaining Occupy/Backsight Points", MsgBoxStyle.Exclamation, Text)
        End If
      End Using
    End If

  End Sub

  ''' <summary>
  ''' Skipped during load, and when neither point name is filled, so picking a group alone does not
  ''' raise the missing-points message.
  ''' </summary>
  Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged
    If Not IsInit AndAlso (GenStrings.IsValid(OccNam.Text) Or GenStrings.IsValid(BakNam.Text)) Then GenRep_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Creates the temporary group from the drawing with the form hidden, adds its name to GrpLst
  ''' only if it is not already listed, and selects it.
  ''' </summary>
  Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click
    SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
    Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      If Points.GroupMakeTemp() Then
        GenForms.CheckAdd(GrpLst, "TempPointGroup")
        GrpLst.Text = "TempPointGroup"
      End If
      Trans.Commit()
    End Using
    SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
  End Sub

#End Region

#Region "Main Form Events"

  Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

    Select Case e.KeyCode
      Case Keys.Escape : Close()
    End Select

  End Sub

  ''' <summary>
  ''' Each FldGrd row is saved as "Key¦Flag¦Label" under Fld000, Fld001 and so on. A checked
  ''' "AngRgt:" row labelled AngleRight becomes "AngRgt¦1¦AngleRight", because CInt(True) is -1 in
  ''' VB and Math.Abs turns it into 1.
  ''' </summary>
  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    'Save Control Positions
    GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)

    'Save Control Values
    GenRegistry.RegPutValue("MapWorks", ObjKey, "MaxDis", MaxDis.Value)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "TolVal", AliTol.Value)

    'Save Field Order
    GenRegistry.RegPutValue("MapWorks", ObjKey, "FldCnt", FldGrd.RowCount)
    For Row As Integer = 0 To FldGrd.RowCount - 1
      Dim RegKey As String = "Fld" & Format(Row, "000")
      Dim RegVal As String = FldGrd(0, Row).Value.ToString.Replace(":", "") &
         "¦" & Math.Abs(CInt(FldGrd(1, Row).Value)) & "¦" & FldGrd(2, Row).Value
      GenRegistry.RegPutValue("MapWorks", ObjKey, RegKey, RegVal)
    Next

    'Remove Temp Group
    If GrpLst.Items.Contains("TempPointGroup") Then
      Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
        Points.GroupDelete("TempPointGroup")
        Trans.Commit()
      End Using
    End If

  End Sub

  ''' <summary>
  ''' Order matters: saved fields are read before the defaults are merged, and IsInit is cleared
  ''' only at the end, once every control has its restored value.
  ''' </summary>
  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    'Set Dark Theme
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

    'Set Form Title
    If Not Debugger.IsAttached Then Text = "MapWorks " & Text

    'Populate Font Names
    For Each FntFam As FontFamily In FontFamily.Families
      HtmFnt.Items.Add(FntFam.Name)
    Next

    'Restore Form Dividers
    VerSpl.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)

    'Restore Parameter Values
    MaxDis.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "MaxDis", 1000.0)
    ' Default values of 1000 for maximum distance and 250 for alignment tolerance apply when
    ' nothing is saved yet.
    AliTol.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "TolVal", 250.0)

    'Restore Field Order
    Dim FldCnt As Integer = GenRegistry.RegGetValue("MapWorks", ObjKey, "FldCnt", 0)
    Using Trans = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

      'Restore Field Order
      Dim FldReg As New Dictionary(Of String, String)
      ' Each saved value must split into three "¦" parts, and the keys must be unique, or indexing
      ' or Dictionary.Add fails. Saved entries go into FldReg first, so the user's order comes
      ' before any defaults added below.
      For Row As Integer = 0 To FldCnt - 1
        Dim RegKey As String = "Fld" & Format(Row, "000")
        Dim RegVal As String = GenRegistry.RegGetValue("MapWorks", ObjKey, RegKey, "")
        Dim RegSpl As New List(Of String)(RegVal.Split("¦"))
        FldReg.Add(RegSpl(0), RegSpl(1) & "¦" & RegSpl(2))
      Next

      'Search for Alignments
      Dim AliNms As List(Of String) = Alignments.GetList()
      ' With no alignments in the drawing, the alignment controls are disabled, so SelectedIndex
      ' stays -1 and no alignment columns are ever filled.
      If AliNms.Count > 0 Then
        AliLst.Items.AddRange(AliNms.ToArray)
      Else
        AliPri.Enabled = False
        AliLst.Enabled = False
        AliSec.Enabled = False
        AliTol.Enabled = False
      End If

      'Add Missing Registry Fields
      Dim FldLst As New List(Of String)
      ' Each default is "Key¦Checked¦Label"; it is added only when the registry has no entry for
      ' that key, so saved choices and labels win.
      FldLst.Add("PntNum¦1¦Point")
      FldLst.Add("AngRgt¦1¦AngleRight")
      FldLst.Add("AngAzi¦0¦Azimuth")
      FldLst.Add("AngBrg¦0¦Bearing")
      FldLst.Add("HorDis¦1¦HorzDist")
      FldLst.Add("SlpDis¦0¦SlopeDist")
      FldLst.Add("PntNor¦1¦Northing")
      FldLst.Add("PntEas¦1¦Easting")
      FldLst.Add("PntElv¦1¦Elevation")
      FldLst.Add("PntDes¦1¦Description")
      FldLst.Add("PntLat¦0¦Latitude")
      FldLst.Add("PntLon¦0¦Longitude")
      FldLst.Add("AliSta¦0¦Station")
      FldLst.Add("AliOfs¦0¦Offset")
      FldLst.Add("AliNam¦0¦Alignment")
      For Each FldItm As String In FldLst
        Dim FldSpl As New List(Of String)(FldItm.Split("¦"))
        If Not FldReg.ContainsKey(FldSpl(0)) Then FldReg.Add(FldSpl(0), FldSpl(1) & "¦" & FldSpl(2))
      Next

      'Add Field Rows
      For Each FldItm In FldReg
        Dim FldSpl As New List(Of String)(FldItm.Value.Split("¦"))
        ' Puts back the trailing colon that the save removed and turns "1" or "0" into the
        ' checkbox value with CBool.
        FldGrd.Rows.Add(FldItm.Key & ":", CBool(FldSpl(0)), FldSpl(1))
      Next

      'Search for Point Groups
      GrpLst.Items.AddRange(Points.GroupNames.ToArray)

    End Using

    'Restore HTML Settings
    HtmBdr.Checked = ReportBorder(WebWin)
    HtmFnt.Text = ReportFont(WebWin)
    ' Size and padding lists are zero-based while the stored values start at 1, hence the -1;
    ' NumDec's index is the decimal count itself.
    HtmSiz.SelectedIndex = ReportSize(WebWin) - 1
    HtmPad.SelectedIndex = ReportPadding(WebWin) - 1
    NumDec.SelectedIndex = ReportDecimals(WebWin)
    UseCom.Checked = ReportCommas(WebWin)

    'Initialize Dialog Values
    FldGrd.CurrentCell = Nothing
    GrpLst.Text = "_All Points"
    KeyPreview = True

    'Complete Initialization
    IsInit = False

  End Sub

  ''' <summary>
  ''' DoEvents lets the form finish painting before the first, possibly slow, report build.
  ''' </summary>
  Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    GenSystem.DoEvents()
    GenRep_Click(Nothing, Nothing)
  End Sub

  Private Sub OccPik_Click(sender As Object, e As EventArgs) Handles OccPik.Click
    SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
    Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim PicPnt As Points.PickPoint = Points.SelectPoint("DS> Point:", Nothing)
      If PicPnt.PntOid.IsValid Then OccNam.Text = PicPnt.PntNam
      Trans.Commit()
    End Using
    SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
  End Sub

#End Region

#Region "Main Toolbar Events"

  ''' <summary>
  ''' The toolbar export buttons each pass the rendered browser content to a shared helper; none of
  ''' them rebuilds the report.
  ''' </summary>
  Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
    SendToBrowser(WebWin)
  End Sub

  Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
    SendToClipboard(WebWin)
  End Sub

  Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
    SendToExcel(WebWin)
  End Sub

  Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
    WebWin.ShowSaveAsDialog()
  End Sub

  Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click
    ExtBrowser.SendToMtext(WebWin)
  End Sub

  Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
    SendToWord(WebWin)
  End Sub

#End Region

#Region "HTML Toolbar Events"

  ''' <summary>
  ''' The HTML setting handlers store the new setting first and then re-render the stored report
  ''' with it. They are skipped during load, where the controls are only being set to the saved
  ''' values.
  ''' </summary>
  Private Sub HtmBdr_CheckedChanged(sender As Object, e As EventArgs) Handles HtmBdr.CheckedChanged
    If Not IsInit Then
      SetReportBorder(WebWin, HtmBdr.Checked)
      ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
    End If
  End Sub

  Private Sub HtmFnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmFnt.SelectedIndexChanged
    If Not IsInit Then
      SetReportFont(WebWin, HtmFnt.Text)
      ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
    End If
  End Sub

  Private Sub HtmPad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmPad.SelectedIndexChanged
    If Not IsInit Then
      SetReportPadding(WebWin, HtmPad.Text)
      ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
    End If
  End Sub

  Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged
    If Not IsInit Then
      ' Only the first character of the size text is passed on as the size setting.
      SetReportSize(WebWin, HtmSiz.Text.Substring(0, 1))
      ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
    End If
  End Sub

  Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged
    If Not IsInit Then
      SetReportDecimals(WebWin, NumDec.Text)
      ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
    End If
  End Sub

  Private Sub UseCom_CheckedChanged(sender As Object, e As EventArgs) Handles UseCom.CheckedChanged
    If Not IsInit Then
      SetReportCommas(WebWin, UseCom.Checked)
      ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
    End If
  End Sub

#End Region

End Class
