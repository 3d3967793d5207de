Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

''' <summary>
''' Lists the drawing's survey points (all, or one group's) with their coordinates in the drawing's
''' system and in the alternate system set by PrjAltSys (registry MapWorks/PrjAltCrd), and saves
''' the list as comma-separated text.
''' </summary>
Public Class PrjAltList
    ''' <summary>
    ''' Registry key under MapWorks for this form's own setting, the last group shown. The alternate
    ''' system and its decimals are read from the separate PrjAltCrd key.
    ''' </summary>
    Private ObjKey As String = "PrjAltLst"
    ''' <summary>
    ''' FillList compares the selected text with this value to choose every point (GetAll) over one
    ''' group (GetGroup). It is also the fallback when no group has been saved.
    ''' </summary>
    Private Const AllGrp As String = "<All Points>"

    ''' <summary>
    ''' GrpSel starts with no selection, so setting SelectedIndex at the end raises
    ''' SelectedIndexChanged, and that is what fills the grid the first time.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " + Text
        GrpSel.Items.Add(AllGrp)
        For Each GrpNam As String In Points.GroupNames()
            GrpSel.Items.Add(GrpNam)
        Next
        Dim LstGrp As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "LstGrp", AllGrp)
        ' IndexOf returns -1 when the saved group is no longer in the list. Math.Max turns that
        ' into 0, the all-points entry.
        GrpSel.SelectedIndex = Math.Max(0, GrpSel.Items.IndexOf(LstGrp))
    End Sub

    Private Sub GrpSel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpSel.SelectedIndexChanged
        FillList()
    End Sub

    ''' <summary>
    ''' Fills the grid: one row a point, the alternate coordinates formatted as the alternate labels
    ''' format them (plain numbers for a projected system, latitude and longitude otherwise).
    ''' </summary>
    Private Sub FillList()
        ' Clearing comes before the system check, so an unknown alternate system leaves the grid
        ' empty.
        PntGrd.Rows.Clear()
        Dim DwgCod As String = Project.DwgCodeGet
        Dim AltSys As String = CStr(GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "AltSys", AppSupport.AppAltSys))
        ' A numeric registry value is taken as an EPSG code and replaced by its alias before any
        ' lookup.
        If IsNumeric(AltSys) Then AltSys = Project.FindAliasFromEpsg(CInt(AltSys))
        Dim AltDec As Integer = CInt(GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "AltDec", AppSupport.AppAltDec))
        Dim IsPrj As Boolean = Project.IsProjected(AltSys)
        SysLab.Text = "Drawing: " & DwgCod & "   Alternate: " & AltSys
        ' The headers are set before the validity check, so they match the alternate system even
        ' when no rows follow.
        AltNor.HeaderText = IIf(IsPrj, "Alt. Northing", "Latitude")
        AltEas.HeaderText = IIf(IsPrj, "Alt. Easting", "Longitude")
        If Not Project.SystemDetails(AltSys).ValRes Then
            SysLab.Text &= " (unknown)"
            Exit Sub
        End If
        Dim PntLst As List(Of SurveyPoint)
        If GrpSel.Text = AllGrp Then PntLst = Points.GetAll() Else PntLst = Points.GetGroup(GrpSel.Text)
        ' Drawing coordinates use the application's point decimals, independent of AltDec: 2 gives
        ' "F2", so 1234.5 shows as 1234.50.
        Dim FmtStr As String = "F" & AppSupport.AppPntDec.ToString
        For Each SvyPnt As SurveyPoint In PntLst
            ' Point3d holds easting as X and northing as Y. AltY therefore fills the northing or
            ' latitude column, and AltX fills the easting or longitude column.
            Dim AltPnt As Point3d = Project.TransformPoint(DwgCod, AltSys, SvyPnt.Location)
            Dim AltY As String, AltX As String
            If IsPrj Then
                AltY = AltPnt.Y.ToString("F" & AltDec.ToString)
                AltX = AltPnt.X.ToString("F" & AltDec.ToString)
            Else
                AltY = GenFormat.FmtLatitude(AltPnt.Y, AltDec)
                AltX = GenFormat.FmtLongitude(AltPnt.X, AltDec)
            End If
            ' Cells are added in column order: point, description, northing, easting, then the two
            ' alternate values.
            PntGrd.Rows.Add(SvyPnt.Point, SvyPnt.RawDescription, SvyPnt.Northing.ToString(FmtStr), SvyPnt.Easting.ToString(FmtStr), AltY, AltX)
        Next
        CntLab.Text = PntGrd.Rows.Count.ToString & " Points"
    End Sub

    Private Sub SavLst_Click(sender As Object, e As EventArgs) Handles SavLst.Click
        If PntGrd.Rows.Count = 0 Then
            MsgBox("No points to save.", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Using SavDlg As New SaveFileDialog
            SavDlg.Filter = "Comma Delimited (*.csv)|*.csv"
            SavDlg.DefaultExt = "csv"
            If SavDlg.ShowDialog(Me) = DialogResult.OK Then
                Dim OutLst As New List(Of String)
                Dim HdrLst As New List(Of String)
                ' The header line takes the grid's current header texts, so the file shows
                ' Latitude/Longitude or Alt. Northing/Alt. Easting as FillList chose them.
                For Each GrdCol As DataGridViewColumn In PntGrd.Columns
                    HdrLst.Add(GrdCol.HeaderText)
                Next
                OutLst.Add(String.Join(",", HdrLst))
                For Each GrdRow As DataGridViewRow In PntGrd.Rows
                    Dim CelLst As New List(Of String)
                    For Each GrdCel As DataGridViewCell In GrdRow.Cells
                        Dim CelStr As String = CStr(GrdCel.Value)
                        If CelStr Is Nothing Then CelStr = ""
                        ' A cell holding a comma or a quote is wrapped in quotes, with each inner
                        ' quote doubled: 12"A becomes "12""A".
                        If CelStr.Contains(",") OrElse CelStr.Contains("""") Then CelStr = """" & CelStr.Replace("""", """""") & """"
                        CelLst.Add(CelStr)
                    Next
                    OutLst.Add(String.Join(",", CelLst))
                Next
                GenStrings.SaveFile(OutLst, SavDlg.FileName)
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & PntGrd.Rows.Count.ToString & " Points Saved to " & SavDlg.FileName, True)
            End If
        End Using
    End Sub

    Private Sub CloFrm_Click(sender As Object, e As EventArgs) Handles CloFrm.Click
        ' The group is saved only when the form is closed with this button.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstGrp", GrpSel.Text)
        Me.Close()
    End Sub

End Class
