' Turns comma-separated latitude/longitude text into survey points, optionally reprojecting them
' between two coordinate systems, and saves them as drawing points or to a point file. DatSel
' loads a file into RawTxt, PrcDat parses RawTxt into the ResGrd grid and, when the source and
' target systems differ, overwrites the grid's latitude and longitude with transformed values.
' Accept then reads the grid back, so edits made in the grid are what get saved. Load restores the
' systems, angle format and output choice from the registry and FormClosing writes them back,
' under the same "PrjGenCfg" keys.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp

Imports System.Math
Imports System.Runtime.InteropServices

Public Class PrjCnvLatLon
    ''' <summary>
    ''' Help topic key passed to ShowHelp by the help button.
    ''' </summary>
    Dim ObjKey As String = "PrjCnvLlc"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' An empty grid means PrcDat has not run or produced nothing, so the user is warned
        ' instead of getting an empty output.
        If ResGrd.Rows.Count > 0 Then
            Dim Pnts As New List(Of SurveyPoint)
            For Row As Integer = 0 To ResGrd.Rows.Count - 1
                Dim Rec As New SurveyPoint
                ' Column 1 holds latitude and column 2 longitude, stored here as Northing and
                ' Easting respectively.
                Rec.Point = ResGrd(0, Row).Value
                Rec.Northing = ResGrd(1, Row).Value
                Rec.Easting = ResGrd(2, Row).Value
                Rec.Elevation = ResGrd(3, Row).Value
                Rec.RawDescription = ResGrd(4, Row).Value
                Rec.FullDescription = Rec.RawDescription
                Pnts.Add(Rec)
            Next

            Dim Msg As String = ""
            ' DoEvents lets the wait cursor repaint before the point creation or file write
            ' starts.
            Cursor = Cursors.WaitCursor
            GenSystem.DoEvents()
            If OutDwg.Checked Then
                Using Trans = ActDbs.TransactionManager.StartTransaction
                    ' Points.Add returns the points it created, so a shorter result than the input
                    ' list flags a partial failure; the transaction is committed either way,
                    ' keeping the points that were made.
                    If Points.Add(Pnts, True, PntGrp.Text).Count < Pnts.Count Then
                        Msg = "Error Creating One or More Points"
                    End If
                    Trans.Commit()
                End Using
            ElseIf OutFil.Checked Then
                If Not PntFileWrite(PntFil.Text, Pnts) Then
                    Msg = "Error Creating File:" & vbCrLf & PntFil.Text
                End If
            End If
            Cursor = Cursors.Default
            GenSystem.DoEvents()
            ' An empty Msg means success and the form closes; any error leaves it open so the user
            ' can change the output and retry.
            If GenStrings.IsValid(Msg) Then
                MsgBox(Msg, , Text)
            Else
                Close()
            End If
        Else
            MsgBox("Nothing in Grid to Save", vbExclamation, Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles DatSel.Click

        ' The whole file is read into RawTxt with the system default encoding, so the text can
        ' still be edited before PrcDat parses it.
        Dim OfdSrc As New OpenFileDialog
        OfdSrc.Filter = "All Supported Formats|*.csv;*.txt" & _
                        "|Comma Separated Values File (*.csv)|*.csv" & _
                        "|Ascii Text Files (*.txt)|*.txt"
        OfdSrc.Title = "Select Input File"

        If OfdSrc.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            DatFil.Text = OfdSrc.FileName
            RawTxt.Text = My.Computer.FileSystem.ReadAllText(DatFil.Text, System.Text.Encoding.Default)
        End If

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' These keys are read back in MainForm_Load, so each name here must match the one used
        ' there.
        GenRegistry.RegPutValue("MapWorks", "PrjGenCfg", "LstSrc", SrcTxt.Text)
        GenRegistry.RegPutValue("MapWorks", "PrjGenCfg", "LstTar", TarTxt.Text)
        GenRegistry.RegPutValue("MapWorks", "PrjGenCfg", "UseDpd", UseDPD.Checked)
        GenRegistry.RegPutValue("MapWorks", "PrjGenCfg", "UseDmx", UseDMX.Checked)
        GenRegistry.RegPutValue("MapWorks", "PrjGenCfg", "UseDms", UseDMS.Checked)
        GenRegistry.RegPutValue("MapWorks", "PrjGenCfg", "OutDwg", OutDwg.Checked)
        GenRegistry.RegPutValue("MapWorks", "PrjGenCfg", "OutFil", OutFil.Checked)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Debugger.IsAttached = False Then Text = "MapWorks " & Text
        Dim LstSrc As String = GenRegistry.RegGetValue("MapWorks", "PrjGenCfg", "LstSrc", "")
        Dim LstTar As String = GenRegistry.RegGetValue("MapWorks", "PrjGenCfg", "LstTar", "")
        OutDwg.Checked = GenRegistry.RegGetValue("MapWorks", "PrjGenCfg", "OutDwg", False)
        ' Defaults on first run are file output and the UseDPD angle format.
        OutFil.Checked = GenRegistry.RegGetValue("MapWorks", "PrjGenCfg", "OutFil", True)
        UseDPD.Checked = GenRegistry.RegGetValue("MapWorks", "PrjGenCfg", "UseDpd", True)
        UseDMX.Checked = GenRegistry.RegGetValue("MapWorks", "PrjGenCfg", "UseDmx", False)
        UseDMS.Checked = GenRegistry.RegGetValue("MapWorks", "PrjGenCfg", "UseDms", False)

        ' Both systems must be present to restore either, and each goes through its Validated
        ' handler so the description labels are filled in.
        If GenStrings.IsValid(LstSrc) And GenStrings.IsValid(LstTar) Then
            SrcTxt.Text = LstSrc
            SrcTxt_Validated(Nothing, Nothing)
            TarTxt.Text = LstTar
            TarTxt_Validated(Nothing, Nothing)
        End If

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            PntGrp.Items.AddRange(Points.GroupNames.ToArray)
            ' The first point group is preselected only when the drawing has any groups.
            If PntGrp.Items.Count > 0 Then PntGrp.SelectedIndex = 0
        End Using

        ExpFmt.Items.AddRange(PntExportFilters.ToArray)
        ' Presets the export format to the first filter; PntFil_TextChanged later changes it to
        ' match the chosen file's extension.
        ExpFmt.Text = ExpFmt.Items.Item(0)

        ' When running from a ".bundle" folder the system boxes cannot be typed into, so systems
        ' are set only through the select buttons or the saved settings.
        If My.Application.Info.DirectoryPath.Contains(".bundle") Then
            SrcTxt.ReadOnly = True
            TarTxt.ReadOnly = True
        End If

        Cancel.Focus()

    End Sub

    ''' <summary>
    ''' Only the controls belonging to the selected output (drawing point group or file name and
    ''' format) stay enabled.
    ''' </summary>
    Private Sub OutOpt_CheckedChanged(sender As Object, e As EventArgs) Handles OutDwg.CheckedChanged,
                                                                                OutFil.CheckedChanged
        PntLbl.Enabled = OutDwg.Checked
        PntGrp.Enabled = OutDwg.Checked

        NamLbl.Enabled = OutFil.Checked
        FmtLbl.Enabled = OutFil.Checked
        PntFil.Enabled = OutFil.Checked
        PntSel.Enabled = OutFil.Checked
        ExpFmt.Enabled = OutFil.Checked

    End Sub

    Private Sub PntFil_TextChanged(sender As Object, e As EventArgs) Handles PntFil.TextChanged

        ' Picks the first format whose filter text contains the extension, for example "pts.csv"
        ' gives ".CSV"; a name with no extension gives an empty string, which every item contains,
        ' so the first format is chosen.
        Dim FilExt As String = IO.Path.GetExtension(PntFil.Text).ToUpper
        For I As Integer = 0 To ExpFmt.Items.Count - 1
            If ExpFmt.Items.Item(I).ToString.ToUpper.Contains(FilExt) Then
                ExpFmt.SelectedIndex = I
                Exit For
            End If
        Next

    End Sub


    Private Sub PntSel_Click(sender As Object, e As EventArgs) Handles PntSel.Click

        Dim SfdTar As New SaveFileDialog
        SfdTar.Filter = GenSystem.ExtFilters(PntExportFilters)
        SfdTar.Title = "Select Output File"
        ' No overwrite prompt here, so choosing an existing file only sets the name; the write
        ' happens in Accept.
        SfdTar.OverwritePrompt = False
        If SfdTar.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            PntFil.Text = SfdTar.FileName
        End If

    End Sub

    Private Sub PrcDat_Click(sender As Object, e As EventArgs) Handles PrcDat.Click

        ' no need to do any work if the Source data hasn't be created
        If String.IsNullOrWhiteSpace(RawTxt.Text) Then Exit Sub

        ResGrd.Rows.Clear()
        ResGrd.SuspendLayout()
        Dim Cnt As Integer = 0
        Dim Txt As String = RawTxt.Text
        ' A trailing line break is dropped so it does not produce an empty final line.
        If Txt.EndsWith(vbCrLf) Then Txt = Txt.Substring(0, Txt.Length - 2)
        Dim PosSrc As New List(Of Point3d)
        Dim NeedCnv As Boolean = (SrcTxt.Text <> TarTxt.Text)
        Dim Lines As New List(Of String)(Txt.Split(vbCrLf))
        ' Blank lines are removed before rows are added, so the grid row count equals the number
        ' of lines parsed and Cnt stays in step with it.
        Lines.RemoveAll(Function(L) L.Trim.Length = 0)
        ResGrd.Rows.Add(Lines.Count)
        For Each Line As String In Lines
            Line = Line.Trim

            Dim Desc As String = ""
            ' Fields are point name, latitude, longitude, then optional elevation and description.
            Dim Parts As New List(Of String)(Line.Split(","))
            Dim Ltd As Double
            Dim Lng As Double
            Dim Elv As Double
            If UseDMS.Checked Then
                Lng = Dms2DD(Parts(2))
                Ltd = Dms2DD(Parts(1))
                ' With four fields the fourth is elevation if numeric, otherwise a description;
                ' for "P1,lat,lon,Fence" the elevation stays 0 and the description is "Fence".
                If Parts.Count = 4 Then
                    If IsNumeric(Parts(3)) Then
                        Elv = GenStrings.ToDouble(Parts(3))
                    Else
                        Desc = Parts(3)
                    End If
                ElseIf Parts.Count = 5 Then
                    Elv = GenStrings.ToDouble(Parts(3))
                    Desc = Parts(4)
                End If
            ElseIf UseDPD.Checked Then
                ' With three fields elevation is 0; any other count reads elevation from the
                ' fourth field, and only five fields also give a description.
                If Parts.Count = 3 Then
                    Lng = GenStrings.ToDouble(Parts(2))
                    Ltd = GenStrings.ToDouble(Parts(1))
                    Elv = 0
                Else
                    Lng = GenStrings.ToDouble(Parts(2))
                    Ltd = GenStrings.ToDouble(Parts(1))
                    Elv = GenStrings.ToDouble(Parts(3))
                End If
                If Parts.Count = 5 Then Desc = Parts(4)
            ElseIf UseDMX.Checked Then
                Lng = Dm2DD(Parts(2))
                Ltd = Dm2DD(Parts(1))
                If Parts.Count = 4 Then
                    If IsNumeric(Parts(3)) Then
                        Elv = GenStrings.ToDouble(Parts(3))
                    Else
                        Desc = Parts(3)
                    End If
                ElseIf Parts.Count = 5 Then
                    Elv = GenStrings.ToDouble(Parts(3))
                    Desc = Parts(4)
                End If
            End If
            Desc = GenStrings.StripTerminator(Desc)
            ResGrd(0, Cnt).Value = Parts(0)
            ResGrd(1, Cnt).Value = Ltd
            ResGrd(2, Cnt).Value = Lng
            ResGrd(3, Cnt).Value = Elv
            ResGrd(4, Cnt).Value = Desc
            ' Points are stored as X = longitude and Y = latitude, in the same order as the grid
            ' rows.
            If NeedCnv Then PosSrc.Add(New Point3d(Lng, Ltd, Elv))
            Cnt += 1
        Next

        ' Only convert locations if source and target are different
        If NeedCnv Then
            ' convert all entry points at once. Mush quicker
            PosSrc = Project.TransformPoints(SrcTxt.Text, TarTxt.Text, PosSrc)

            ' Results are read back by row index, so the loop relies on TransformPoints returning
            ' one point per row in input order; Y goes back to the latitude column and X to
            ' longitude.
            ProgressInit(ActEdt, "Populating: ", PosSrc.Count)
            For Row As Integer = 0 To ResGrd.RowCount - 1
                Dim Pos As Point3d = PosSrc(Row)
                ResGrd(1, Row).Value = Pos.Y ' Latitude
                ResGrd(2, Row).Value = Pos.X  ' Longitude
                ProgressBump(ActEdt)
            Next
            ProgressStop(ActEdt)
        End If

        ' Clearing the current cell and resizing after ResumeLayout presents the finished grid
        ' without a selected cell.
        ResGrd.CurrentCell = Nothing
        ResGrd.AutoResizeColumns()
        ResGrd.ResumeLayout()

    End Sub

    Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click

        ' An empty result means the selection was cancelled and the current system is kept.
        Dim NewTar As String = Project.SelectSystem(SrcTxt.Text)
        If NewTar.Length > 0 Then
            SrcTxt.Text = NewTar
            SrcTxt_Validated(Nothing, Nothing)
        End If

    End Sub

    Private Sub SrcTxt_Validated(sender As Object, e As EventArgs) Handles SrcTxt.Validated

        If GenStrings.IsValid(SrcTxt.Text) Then
            ' A numeric entry is taken as an EPSG code and replaced by the matching system alias
            ' before its details are looked up.
            If IsNumeric(SrcTxt.Text) Then SrcTxt.Text = Project.FindAliasFromEpsg(CInt(SrcTxt.Text))
            Dim SrcRec As Project.PrjDatRec = Project.SystemDetails(SrcTxt.Text)
            SrcDes.Text = Project.DisplayDescription(SrcRec)
        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt(), ObjKey)

    End Sub


    Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click

        Dim NewTar As String = Project.SelectSystem(TarTxt.Text)
        If NewTar.Length > 0 Then
            TarTxt.Text = NewTar
            TarTxt_Validated(Nothing, Nothing)
        End If

    End Sub

    Private Sub TarTxt_Validated(sender As Object, e As EventArgs) Handles TarTxt.Validated

        If GenStrings.IsValid(TarTxt.Text) Then
            ' As with the source, a numeric entry is turned into an alias first, so the
            ' description always comes from an alias.
            If IsNumeric(TarTxt.Text) Then TarTxt.Text = Project.FindAliasFromEpsg(CInt(TarTxt.Text))
            Dim TarRec As Project.PrjDatRec = Project.SystemDetails(TarTxt.Text)
            TarDes.Text = Project.DisplayDescription(TarRec)
        End If

    End Sub

    ''' <summary>
    ''' The toolbar buttons each pass the whole result grid to a GenDataGrid helper (or SendToTable)
    ''' for clipboard, Excel, browser, file, table or Word output.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click

        GenDataGrid.SendToClipboard(ResGrd)

    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click

        GenDataGrid.SendToExcel(ResGrd, False)

    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click

        GenDataGrid.SendToBrowser(ResGrd, "")

    End Sub
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        GenDataGrid.SendToFile(ResGrd)

    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click

        SendToTable(ResGrd)

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

        GenDataGrid.SendToWord(ResGrd, False)

    End Sub


End Class
