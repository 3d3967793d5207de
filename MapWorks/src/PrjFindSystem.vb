' A search form for coordinate systems. It looks for systems that enclose a drawing point, lists
' them in a grid, and can assign the selected one to the drawing. The search starts from
' Project.FindEnclosed and can be narrowed by a name pattern. It can also be narrowed by distance
' to a latitude/longitude, which can be filled from clipboard text with latitude and longitude
' tags. Grid rows can be sent as a KML file, a table or other outputs. IsInit stops RowEnter from
' launching KML while the form loads or the grid refills, and DwgUni is read once at load for all
' searches.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp

Imports System.IO

Public Class PrjFindSystem
    ''' <summary>
    ''' Starts True so that RowEnter does nothing until MainForm_Load has finished; PrcDat_Click
    ''' also sets it while it refills the grid.
    ''' </summary>
    Private IsInit As Boolean = True
    Private ObjKey As String = "PrjFndSys"
    Private DwgUni As Integer = 0
    ''' <summary>
    ''' Single temporary KML file that ResGrd_RowEnter overwrites for each row it shows; it is
    ''' deleted when the form closes.
    ''' </summary>
    Private FilNam As String = Path.GetTempPath() & "\TEMPFILE.KML"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' Runs only when exactly one row is selected; with none or several, nothing is assigned.
        ' Column 0 holds the system name that PrcDat_Click put there.
        If ResGrd.SelectedRows.Count = 1 Then
            Dim SlcSys = CType(ResGrd.Item(0, ResGrd.SelectedRows(0).Index).Value, String)
            Using PrjTrx As Transaction = ActDbs.TransactionManager.StartTransaction
                Project.DwgCodeSet(SlcSys)
                PrjTrx.Commit()
            End Using
            EchoString(ActEdt, "DS> [" & SlcSys & "] Current System Assigned", True)
        End If
    End Sub

    ''' <summary>
    ''' Runs every time the form gets focus, so a coordinate copied elsewhere is picked up on
    ''' return. A line must be exactly "&lt;latitude&gt;40.5&lt;/latitude&gt;" after trimming to
    ''' give "40.5"; tags sharing one line with other text are not matched.
    ''' </summary>
    Private Sub MainForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Clipboard.ContainsText Then
            Dim ClpStr = Clipboard.GetText
            Dim FndLatBol = False
            Dim FndLonBol = False
            Dim BegLat = "<latitude>"
            Dim EndLat = BegLat.Replace("<", "</")
            Dim BegLon = "<longitude>"
            Dim EndLon = BegLon.Replace("<", "</")
            If ClpStr.Contains(BegLat) AndAlso ClpStr.Contains(BegLon) Then
                Dim ClpLst = New List(Of String)(ClpStr.Split(vbCrLf))
                For Each ClpTxt In ClpLst
                    ' Trimming removes indentation and any line-break character left by the split,
                    ' which would otherwise stop StartsWith and EndsWith from matching.
                    ClpTxt = ClpTxt.Trim
                    If ClpTxt.StartsWith(BegLat) AndAlso ClpTxt.EndsWith(EndLat) Then
                        FndLat.Text = ClpTxt.Replace(BegLat, "").Replace(EndLat, "")
                        FndLatBol = True
                    ElseIf ClpTxt.StartsWith(BegLon) AndAlso ClpTxt.EndsWith(EndLon) Then
                        FndLon.Text = ClpTxt.Replace(BegLon, "").Replace(EndLon, "")
                        FndLonBol = True
                    End If
                    ' Once both values are found, TogLlc is switched off and then on. This raises
                    ' CheckedChanged even when the box was already checked, so the lat/long fields
                    ' are shown. If only one tag is found, that field is still updated but the
                    ' toggle is left alone.
                    If FndLatBol AndAlso FndLonBol Then
                        TogLlc.Checked = False
                        TogLlc.Checked = True
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Window layout is saved only when the product is not plain AutoCAD, matching the FormLoad
        ' call in MainForm_Load.
        If ProductType(ActEdt) <> SupExtEditor.ProductEnum.AutoCAD Then
            Tag = ObjKey
            FormSave(ActEdt, Me)
        End If
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FndDis", FndDis.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RowSho", RowSho.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TogFlt", TogFlt.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TogLlc", TogLlc.Checked)
        ' Removes the KML that RowEnter may have written; File.Delete does not fail when the file
        ' is already gone.
        File.Delete(FilNam)
        DrawClear(ActEdt)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Close if Escape Key
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If
        If SupExtEditor.ProductType(ActEdt) <> SupExtEditor.ProductEnum.AutoCAD Then
            Tag = ObjKey
            FormLoad(ActEdt, Me)
        End If
        ' The "MapWorks" prefix is added to the title only when no debugger is attached.
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If
        ' Restore Previous Settings
        FndDis.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "FndDis", "25.0"))
        RowSho.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "RowSho", False))
        TogFlt.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "TogFlt", False))
        TogLlc.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "TogLlc", False))

        Using PrjTrx As Transaction = ActDbs.TransactionManager.StartTransaction
            ' The unit value is cached here, so every later search uses the units that were
            ' current when the form opened.
            DwgUni = Project.SystemDetails("").UniVal
            PrjTrx.Commit()
        End Using
        ' Setting Checked raises CheckedChanged only when the value changes, so both handlers are
        ' called directly to make the field visibility match the restored settings.
        TogFlt_CheckedChanged(Nothing, Nothing)
        TogLlc_CheckedChanged(Nothing, Nothing)
        ' KeyPreview sends Escape to MainForm_KeyDown even when a child control has focus.
        KeyPreview = True
        ' Cleared last so that RowEnter stays inactive while the form is being set up.
        IsInit = False
    End Sub

    ''' <summary>
    ''' Below 500 pixels of form width, the four extent columns are hidden to leave room for the
    ''' name and description.
    ''' </summary>
    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim DisLarge As Boolean = Me.Width > 500
        ResGrd.Columns.Item("MinEas").Visible = DisLarge
        ResGrd.Columns.Item("MinNor").Visible = DisLarge
        ResGrd.Columns.Item("MaxEas").Visible = DisLarge
        ResGrd.Columns.Item("MaxNor").Visible = DisLarge
    End Sub

    Private Sub PrcDat_Click(sender As Object, e As EventArgs) Handles PrcDat.Click

        ' Both drawing coordinates must be valid before searching; they come from PikPnt_Click or
        ' typed text.
        If GenStrings.IsValid(HorTxt.Text) AndAlso GenStrings.IsValid(VerTxt.Text) Then
            Dim TstPnt = New Point3d(GenStrings.ToDouble(HorTxt.Text), GenStrings.ToDouble(VerTxt.Text), 0)
            Using PrjTrx As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim PntDia = New Dictionary(Of String, Double)
                Dim EncLst = Project.FindEnclosed(TstPnt, CType(DwgUni, UnitsValue))
                ' Determine Filter
                If TogFlt.Checked AndAlso GenStrings.IsValid(FltTxt.Text) Then
                    Dim RemLst = New List(Of String)
                    For Each SysNam In EncLst
                        If Not SysNam Like FltTxt.Text Then
                            RemLst.Add(SysNam)
                        End If
                    Next
                    For Each FlrNam In RemLst
                        EncLst.Remove(FlrNam)
                    Next
                End If
                If TogLlc.Checked Then
                    ResGrd.Columns.Item("PntDia").Visible = True
                    ' Proces Lat Long Settings
                    If GenStrings.IsValid(FndLat.Text) AndAlso GenStrings.IsValid(FndLon.Text) Then
                        Dim FndDia As Double = GenStrings.ToDouble(FndDis.Text)
                        Dim TstPnt2 As Point3d
                        ' The DMS parser is used only when both fields contain an apostrophe;
                        ' otherwise both are read as decimal degrees. The point is built with
                        ' longitude as X and latitude as Y.
                        If FndLat.Text.Contains("'") AndAlso FndLon.Text.Contains("'") Then
                            TstPnt2 = New Point3d(GenConvert.Dms2DD(FndLon.Text),
                                                  GenConvert.Dms2DD(FndLat.Text), 0)
                        Else
                            TstPnt2 = New Point3d(GenStrings.ToDouble(FndLon.Text),
                                                  GenStrings.ToDouble(FndLat.Text), 0)
                        End If
                        Dim RemLst = New List(Of String)
                        For Each SysNam In EncLst
                            ' Each remaining system gets the lat/long transformed from LL84 into
                            ' that system. It is kept only if the distance to the drawing point is
                            ' at most FndDis, in that system's units. For example, with FndDis 25,
                            ' 30.0 drops the system and 12.3 keeps it, recording 12.3 for the
                            ' grid. Systems that are not projected are always dropped.
                            If Project.IsProjected(SysNam) Then
                                Dim TmpPnt = Project.TransformPoint("LL84", SysNam, TstPnt2)
                                Dim PntLen = TstPnt.Distance(TmpPnt, False)
                                If PntLen > FndDia Then
                                    RemLst.Add(SysNam)
                                Else
                                    PntDia.Add(SysNam, PntLen)
                                End If
                            Else
                                RemLst.Add(SysNam)
                            End If
                        Next
                        For Each FlrNam In RemLst
                            EncLst.Remove(FlrNam)
                        Next
                    End If
                Else
                    ResGrd.Columns.Item("PntDia").Visible = False
                End If
                If EncLst.Count > 0 Then
                    ' IsInit is set while rows are added, so each added row does not trigger
                    ' RowEnter and launch a KML file.
                    IsInit = True
                    ResGrd.Rows.Clear()
                    Dim PjRc = New Project.PrjDatRec

                    For Each SysNam In EncLst
                        PjRc = Project.SystemDetails(SysNam)
                        Dim StrLen As String = ""
                        ' Only systems that passed the distance test have a distance; the rest get
                        ' an empty string before conversion.
                        If PntDia.ContainsKey(SysNam) Then
                            StrLen = CStr(PntDia.Item(SysNam))
                        End If
                        ResGrd.Rows.Add(New Object() {SysNam,
                                                      PjRc.EpsCod,
                                                      GenStrings.ToDouble(StrLen),
                                                      PjRc.CrdMin.X,
                                                      PjRc.CrdMin.Y,
                                                      PjRc.CrdMax.X,
                                                      PjRc.CrdMax.Y,
                                                      PjRc.DesStr})
                    Next
                    ResGrd.CurrentCell = Nothing 'Ensure No Cell is Selected
                    StaLab.Text = "Total of (" & EncLst.Count & ") Systems Found"
                    IsInit = False
                Else
                    MsgBox("No Qualifying Systems Found", MsgBoxStyle.Exclamation, Me.Text)
                End If
                ' The transaction is committed whether or not any systems were found.
                PrjTrx.Commit()
            End Using
        Else
            MsgBox("No Drawing Coordinate Designated", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub PikPnt_Click(sender As Object, e As EventArgs) Handles PikPnt.Click

        ' The form is hidden so the user can pick in the drawing, and it is shown again whatever
        ' the prompt result.
        SupExtEditor.FormHide(ActEdt, Me, False)

        Dim PntOpr As New PromptPointOptions(vbCrLf & "DS> Pick Search Point:")
        Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntOpr)
        If PntRes.Status = PromptStatus.OK Then
            ' Coordinates are stored as text rounded to two decimals, so the later searches use
            ' the rounded values.
            VerTxt.Text = PntRes.Value.Y.ToString("F2")
            HorTxt.Text = PntRes.Value.X.ToString("F2")

            SupExtEditor.DrawDot(ActEdt, PntRes.Value, 8)
            ActEdt.UpdateScreen
        End If

        SupExtEditor.FormShow(ActEdt, Me, False)

    End Sub

    Private Sub ResGrd_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles ResGrd.RowEnter
        ' Acts only after loading or grid filling has finished and only when RowSho is checked. It
        ' shows where the drawing point falls in the entered row's system by writing a one-point
        ' KML and opening it.
        If Not IsInit AndAlso RowSho.Checked Then
            Dim LocLst = New List(Of SurveyPoint)
            Dim ZerPnt = New Point3d(GenStrings.ToDouble(HorTxt.Text), GenStrings.ToDouble(VerTxt.Text), 0)
            Dim KeyVal = CType(ResGrd.Item("NamCol", e.RowIndex).Value, String)
            Dim EpsCod = CType(ResGrd.Item(0, e.RowIndex).Value, String)
            Dim AsmEas = CType(ResGrd.Item("MinEas", e.RowIndex).Value, Double)
            Dim AsmNor = CType(ResGrd.Item("MinNor", e.RowIndex).Value, Double)
            Dim ExtEas = CType(ResGrd.Item("MaxEas", e.RowIndex).Value, Double)
            Dim ExtNor = CType(ResGrd.Item("MaxNor", e.RowIndex).Value, Double)
            ' A row is skipped if any extent bound is exactly zero.
            If AsmEas <> 0.0 AndAlso AsmNor <> 0.0 AndAlso ExtEas <> 0.0 AndAlso ExtNor <> 0.0 Then
                ' Transforms from the row's system into LL84, the reverse of the distance check in
                ' PrcDat_Click.
                Dim LatLon84 = Project.TransformPoint(EpsCod, "LL84", ZerPnt)
                If LatLon84.IsValid Then
                    Dim RecLoc = New SurveyPoint
                    RecLoc.Point = EpsCod
                    RecLoc.Northing = LatLon84.Y
                    RecLoc.Easting = LatLon84.X
                    LocLst.Add(RecLoc)
                    ' The old temporary file is deleted before export so a leftover file is not
                    ' opened if the export writes nothing.
                    File.Delete(FilNam)
                    Dim RecFle = New PointFile
                    RecFle.SurveyPoints = LocLst
                    RecFle.Export(FilNam)
                    If File.Exists(FilNam) Then
                        GenSystem.FileLaunch(FilNam)
                    End If
                    ' Focus returns to the form after the external viewer is launched.
                    Focus()
                End If
            End If
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ' ObjKey also serves as the help topic key.
        SupExtEditor.ShowHelp(ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' The toolbar handlers below pass the whole result grid to shared output helpers.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click

        GenDataGrid.SendToClipboard(ResGrd)

    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click

        GenDataGrid.SendToExcel(ResGrd, False)

    End Sub

    ''' <summary>
    ''' Writes one point per grid row. Each point is the same drawing point read in that row's
    ''' system and converted to LL84, so the file shows where the coordinate would lie under each
    ''' candidate system. Rows with a zero extent bound or an invalid transform are left out.
    ''' </summary>
    Private Sub TbrKml_Click(sender As Object, e As EventArgs) Handles TbrKml.Click

        Using SavDlg = New SaveFileDialog
            SavDlg.Filter = "Keyhole Markup Language (*.kml)|*.kml"
            SavDlg.Title = "Designate Output File"
            If SavDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim LocLst = New List(Of SurveyPoint)
                Dim ZerPnt = New Point3d(GenStrings.ToDouble(HorTxt.Text), GenStrings.ToDouble(VerTxt.Text), 0)
                For RowIdx = 0 To ResGrd.RowCount - 1
                    Dim EpsCod = CType(ResGrd.Item(0, RowIdx).Value, String)
                    Dim AsmEas = CType(ResGrd.Item("MinEas", RowIdx).Value, Double)
                    Dim AsmNor = CType(ResGrd.Item("MinNor", RowIdx).Value, Double)
                    Dim ExtEas = CType(ResGrd.Item("MaxEas", RowIdx).Value, Double)
                    Dim ExtNor = CType(ResGrd.Item("MaxNor", RowIdx).Value, Double)
                    If AsmEas <> 0.0 AndAlso AsmNor <> 0.0 AndAlso ExtEas <> 0.0 AndAlso ExtNor <> 0.0 Then
                        Dim LatLon84 = Project.TransformPoint(EpsCod, "LL84", ZerPnt)
                        If LatLon84.IsValid Then
                            Dim RecLoc = New SurveyPoint
                            RecLoc.Point = EpsCod
                            RecLoc.Northing = LatLon84.Y
                            RecLoc.Easting = LatLon84.X
                            LocLst.Add(RecLoc)
                        End If
                    End If
                Next
                ' No file is written or launched when no row gave a valid point.
                If LocLst.Count > 0 Then
                    ' Delete the File if Existing to Avoid Overwrite
                    File.Delete(SavDlg.FileName)
                    Dim RecFle = New PointFile
                    RecFle.SurveyPoints = LocLst
                    RecFle.Export(SavDlg.FileName)
                    If File.Exists(SavDlg.FileName) Then
                        GenSystem.FileLaunch(SavDlg.FileName)
                    End If
                End If
            End If
        End Using
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click

        GenDataGrid.SendToBrowser(ResGrd, "")

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        GenDataGrid.SendToFile(ResGrd)

    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click

        SupExtDataGrid.SendToTable(ResGrd)

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

        GenDataGrid.SendToWord(ResGrd, False)

    End Sub

    ''' <summary>
    ''' Shows the latitude, longitude and distance fields only while lat/long filtering is on.
    ''' </summary>
    Private Sub TogLlc_CheckedChanged(sender As Object, e As EventArgs) Handles TogLlc.CheckedChanged

        LatLbl.Visible = TogLlc.Checked
        FndLat.Visible = TogLlc.Checked
        LonLbl.Visible = TogLlc.Checked
        FndLon.Visible = TogLlc.Checked
        DisLbl.Visible = TogLlc.Checked
        FndDis.Visible = TogLlc.Checked

    End Sub

    ''' <summary>
    ''' Shows the name-pattern field only while the filter toggle is on.
    ''' </summary>
    Private Sub TogFlt_CheckedChanged(sender As Object, e As EventArgs) Handles TogFlt.CheckedChanged

        FltLbl.Visible = TogFlt.Checked
        FltTxt.Visible = TogFlt.Checked

    End Sub

End Class
