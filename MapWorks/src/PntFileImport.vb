' Imports survey points from one or more text files into the active drawing. The user lists files
' in a grid, orders them, picks a column format, a target group and layer, and optional match
' criteria. On Accept, each file is read in grid order, its points are filtered and adjusted, the
' kept points are passed to Points.Add per file, and all files share one transaction that is
' committed at the end. Dialog options are saved to the registry on close and read back on load.
' IsInit stops the checkbox handlers from rewriting list text while the load is still in progress.
Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput.Editor
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Internal

Imports DotNetSupp.GenDataGrid
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports DotNetSupp.SupExtDatabase
Imports DotNetSupp.SupExtEditor
Imports DotNetSupp.SupExtExtents3d

Imports System.Windows.Forms

Public Class PntFileImport
    ''' <summary>
    ''' Serves as the registry subkey for the saved options and as the help topic passed to
    ''' ShowHelp.
    ''' </summary>
    Private ReadOnly ObjKey As String = "PntFilImp" 'Registry Key Name
    ''' <summary>
    ''' Stays True until MainForm_Load finishes. Checkbox handlers that fire while saved settings
    ''' are restored then leave the list text alone.
    ''' </summary>
    Private IsInit As Boolean = True 'Form Initialization Flag

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        If PrcGrd.RowCount > 0 Then

            Dim ImpCnt As Integer = 0
            Dim PntEnv As New Extents3d
            Dim CriEnv As New Extents3d

            Dim NewGrp As String = GrpLst.Text
            Dim NewLay As String = LayLst.Text

            ' Only bounds with text are set on CriEnv. Northing fields map to Y, easting fields to
            ' X and elevation fields to Z.
            If NorMin.Text.Length > 0 Then SetMinY(CriEnv, ToDouble(NorMin.Text))
            If NorMax.Text.Length > 0 Then SetMaxY(CriEnv, ToDouble(NorMax.Text))
            If EasMin.Text.Length > 0 Then SetMinX(CriEnv, ToDouble(EasMin.Text))
            If EasMax.Text.Length > 0 Then SetMaxX(CriEnv, ToDouble(EasMax.Text))
            If ElvMin.Text.Length > 0 Then SetMinZ(CriEnv, ToDouble(ElvMin.Text))
            If ElvMax.Text.Length > 0 Then SetMaxZ(CriEnv, ToDouble(ElvMax.Text))
            EchoString(ActEdt, "DS> " & "Posting Points to Drawing ... ", False)
            DoEvents()

            Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                ' Rows are processed top to bottom, so the toolbar reordering decides import
                ' order. Column 1 holds the folder with a trailing backslash and column 0 the file
                ' name. For example, "Data\" & "site.txt" gives the path, and "site" becomes the
                ' per-file group or layer name.
                For I As Integer = 0 To PrcGrd.Rows.Count - 1 Step 1
                    Dim NewPnts As New List(Of SurveyPoint)
                    SetStatus(ActEdt, PrcGrd.Item(0, I).Value)
                    DoEvents()
                    Dim FilNam As String = PrcGrd.Item(1, I).Value & PrcGrd.Item(0, I).Value
                    Dim GrpNam As String = IO.Path.GetFileNameWithoutExtension(FilNam)
                    Dim Pnts As List(Of SurveyPoint) = PntFileRead(FilNam, FilFormatComBox.Text)
                    ' With per-file grouping or layering, the file's base name replaces the list
                    ' choice for this file.
                    If GrpFil.Checked = True Then NewGrp = GrpNam
                    If LayFil.Checked = True Then NewLay = GrpNam
                    If Pnts.Count > 0 Then
                        For Each Pnt As SurveyPoint In Pnts
                            Dim Include As Boolean = True
                            If MatApp.Checked = True Then

                                'Check Enclosure
                                Include = SupExtExtents3d.Encloses(CriEnv, Pnt.Location, False)

                                'Check Numbers
                                If NumRng.Text.Length > 0 Then
                                    ' Point names are compared case-insensitively and as whole
                                    ' strings against every entry of the expanded range.
                                    Dim RngNums As List(Of String) = Points.RangeList(NumRng.Text)
                                    Dim NumMat As Boolean = False
                                    For I1 As Integer = 0 To RngNums.Count - 1 Step 1
                                        If RngNums.Item(I1).ToUpper = Pnt.Point.ToUpper Then
                                            NumMat = True
                                            Exit For
                                        End If
                                    Next I1
                                    Include = NumMat
                                End If

                                'Check Description
                                If DesLik.Text.Length > 0 Then
                                    ' Uses the VB Like operator, so "TREE*" matches "TREE OAK". A
                                    ' point with an empty description skips this test and keeps
                                    ' the result of the earlier tests.
                                    If Pnt.RawDescription.ToString.Length > 0 Then Include = Pnt.RawDescription Like DesLik.Text
                                End If
                            End If
                            If Include = True Then
                                Pnt.Layer = NewLay
                                ' Renumbering applies only to numeric point names, for example
                                ' "105" with an offset of "1000" becomes "1105". Non-numeric names
                                ' pass through unchanged.
                                If AddNum.Text.Length > 0 Then If IsNumeric(Pnt.Point) Then Pnt.Point = GenStrings.ToInteger(Pnt.Point) + GenStrings.ToInteger(AddNum.Text)
                                ' A numeric value here replaces the elevation of every kept point.
                                ' A blank or non-numeric entry leaves the file elevations as read.
                                If IsNumeric(FltElv.Text) Then Pnt.Elevation = ToDouble(FltElv.Text)
                                NewPnts.Add(Pnt)
                            End If
                        Next Pnt
                    Else
                        ' Any file that yields no points is reported this way, whether it failed
                        ' to parse or simply held nothing.
                        EchoString(ActEdt, "DS> " & "Error Reading [" & FilNam & "]", True)
                    End If
                    If NewPnts.Count > 0 Then
                        ' ExiIgn and the group name resolved for this file are passed with the
                        ' kept points.
                        Points.Add(NewPnts, ExiIgn.Checked, NewGrp)
                        For Each Pnt As SurveyPoint In NewPnts
                            ' PntEnv gathers the locations of kept points across all files and
                            ' later sets the zoom window.
                            PntEnv.AddPoint(Pnt.Location)
                        Next Pnt
                        ImpCnt = ImpCnt + NewPnts.Count
                    End If
                Next I
                SetStatus(ActEdt, "")
                DoEvents()
                ' A single commit covers every file, after the status line has been cleared.
                DbsTrn.Commit()
            End Using

            If ImpCnt > 0 Then
                EchoString(ActEdt, "DS> Posting Points to Drawing ... Done.", True)
                DoEvents()
                ' The form closes only when at least one point was added. Otherwise it stays open
                ' so the criteria can be changed and Accept tried again.
                If ZomRes.Checked = True Then ZoomWindow(ActEdt, PntEnv.MinPoint, PntEnv.MaxPoint, 0.05)
                Me.Close()
            Else
                EchoString(ActEdt, "DS> Posting ... No Qualifying Points Found !!!", True)
                DoEvents()
            End If
        Else
            MsgBox("No Files To Process", vbOKOnly + vbExclamation, Text)
        End If
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub GrpFil_CheckedChanged(sender As Object, e As EventArgs) Handles GrpFil.CheckedChanged
        ' Per-file grouping disables the group list and clears its selection. When unchecked, the
        ' first existing group is selected if there is one.
        GrpLst.Enabled = Not GrpFil.Checked
        GrpLst.BackColor = IIf(GrpFil.Checked, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Window)
        GrpLst.SelectedIndex = IIf(GrpFil.Checked OrElse GrpLst.Items.Count = 0, -1, 0)
        ' Skipped during load so that initial values set in MainForm_Load are not overwritten.
        If IsInit = False Then GrpLst.Text = If(GrpFil.Checked OrElse GrpLst.Items.Count = 0, "", GrpLst.Items.Item(0))
    End Sub
    Private Sub LayFil_CheckedChanged(sender As Object, e As EventArgs) Handles LayFil.CheckedChanged
        LayLst.Enabled = Not LayFil.Checked
        LayLst.BackColor = IIf(LayFil.Checked, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Window)
        LayLst.SelectedIndex = IIf(LayFil.Checked, -1, 0)
        ' The IsInit guard has the same purpose as in the group handler: during load the layer
        ' text is not rewritten.
        If IsInit = False Then LayLst.Text = IIf(LayFil.Checked, "", LayLst.Items.Item(0))
    End Sub
    ''' <summary>
    ''' Persists the checkboxes and the chosen layer name under ObjKey. The group choice, format and
    ''' match fields are not written here.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        RegPutValue("MapWorks", ObjKey, "MatApp", MatApp.Checked)
        RegPutValue("MapWorks", ObjKey, "GrpFil", GrpFil.Checked)
        RegPutValue("MapWorks", ObjKey, "LayLst", LayLst.Text)
        RegPutValue("MapWorks", ObjKey, "LayFil", LayFil.Checked)
        RegPutValue("MapWorks", ObjKey, "ExiUpd", ExiUpd.Checked)
        RegPutValue("MapWorks", ObjKey, "ExiIgn", ExiIgn.Checked)
        RegPutValue("MapWorks", ObjKey, "ZomRes", ZomRes.Checked)

    End Sub
    ''' <summary>
    ''' Restores saved options before the lists are filled, then clears IsInit so that later
    ''' checkbox changes reset the list text.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Form Theme And Text
        If SupExtEditor.DarkTheme(ActEdt) = True Then GenForms.SetDark(Me, AppUseBlu)
        ' The product prefix is added to the title only when no debugger is attached.
        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text

        'Form Values
        MatApp.Checked = RegGetValue("MapWorks", ObjKey, "MatApp", False)
        GrpFil.Checked = RegGetValue("MapWorks", ObjKey, "GrpFil", False)
        LayFil.Checked = RegGetValue("MapWorks", ObjKey, "LayFil", False)
        LayLst.Text = RegGetValue("MapWorks", ObjKey, "LayLst", "POINTS")
        ExiUpd.Checked = RegGetValue("MapWorks", ObjKey, "ExiUpd", True)
        ExiIgn.Checked = RegGetValue("MapWorks", ObjKey, "ExiIgn", False)
        ZomRes.Checked = RegGetValue("MapWorks", ObjKey, "ZomRes", True)
        With FilFormatComBox
            .Items.Clear()
            .Items.Add("P,N,E,Z,D")
            .Items.Add("P,E,N,Z,D")
            .Items.Add("P,N,E,Z")
            .Items.Add("N,E,Z,D")
            .Items.Add("N,E,Z")
            .Items.Add("X,Y,Z")
            ' The format box starts from the MapDefault setting, and that text is passed unchanged
            ' to PntFileRead.
            .Text = MapDefault.PntTxtFmt
        End With

        'Form Logic
        MatApp_CheckedChanged(Nothing, Nothing)

        'Groups
        Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim GrpNam As List(Of String) = Points.GroupNames()
            If GrpNam.Count > 0 Then
                GrpLst.Items.AddRange(GrpNam.ToArray())
                ' The first existing group is preselected only when per-file grouping is off.
                If GrpFil.Checked = False Then GrpLst.Text = GrpLst.Items.Item(0)
            End If
            Dim LayLst1 As List(Of String) = LayerList(ActDbs, False)
            LayLst.Items.AddRange(LayLst1.ToArray())
        End Using
        IsInit = False
        Cancel.Focus()

    End Sub
    ''' <summary>
    ''' Every match-criteria label, field and the window-pick button follow the MatApp checkbox
    ''' together.
    ''' </summary>
    Private Sub MatApp_CheckedChanged(sender As Object, e As EventArgs) Handles MatApp.CheckedChanged
        LblNum.Enabled = MatApp.Checked
        NumRng.Enabled = MatApp.Checked
        LblNmi.Enabled = MatApp.Checked
        NorMin.Enabled = MatApp.Checked
        LblNma.Enabled = MatApp.Checked
        NorMax.Enabled = MatApp.Checked
        LblEmi.Enabled = MatApp.Checked
        EasMin.Enabled = MatApp.Checked
        LblEma.Enabled = MatApp.Checked
        EasMax.Enabled = MatApp.Checked
        LblZmi.Enabled = MatApp.Checked
        ElvMin.Enabled = MatApp.Checked
        LblZma.Enabled = MatApp.Checked
        ElvMax.Enabled = MatApp.Checked
        LblDes.Enabled = MatApp.Checked
        DesLik.Enabled = MatApp.Checked
        WinPik.Enabled = MatApp.Checked
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' Selected files are appended to the existing rows rather than replacing them. Each path is
    ''' split into name and folder with a trailing backslash, which Accept_Click joins back
    ''' together.
    ''' </summary>
    Private Sub TbrOpn_Click(sender As Object, e As EventArgs) Handles TbrOpn.Click
        Dim ImpFil As New OpenFileDialog
        With ImpFil
            .Filter = DotNetSupp.GenSystem.ExtFilters(PointSupport.PntImportFilters)
            .Title = "Select Data Files"
            .Multiselect = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim Pth, Fil As String
                For Each FilNam As String In .FileNames
                    Pth = IO.Path.GetDirectoryName(FilNam) & "\"
                    Fil = IO.Path.GetFileName(FilNam)
                    PrcGrd.Rows.Add(Fil, Pth)
                Next FilNam
                Accept.Enabled = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Clearing the list also disables Accept, which TbrOpn_Click enables again once files are
    ''' added.
    ''' </summary>
    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click
        PrcGrd.Rows.Clear()
        Accept.Enabled = False
    End Sub
    Private Sub TbrMdn_Click(sender As Object, e As EventArgs) Handles TbrMdn.Click
        MoveRowsDown(PrcGrd)
    End Sub
    Private Sub TbrMup_Click(sender As Object, e As EventArgs) Handles TbrMup.Click
        MoveRowsUp(PrcGrd)
    End Sub
    Private Sub TbrTop_Click(sender As Object, e As EventArgs) Handles TbrTop.Click
        MoveRowsToTop(PrcGrd)
    End Sub
    ''' <summary>
    ''' Hides the form so two corners can be picked in the drawing. Only the northing and easting
    ''' bounds are filled, and the elevation bounds are left as they were.
    ''' </summary>
    Private Sub WinPik_Click(sender As Object, e As EventArgs) Handles WinPik.Click
        FormHide(ActEdt, Me, False)

        Dim PmpPnt As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Lower Left Corner:")
        Dim PntRes As Autodesk.AutoCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(PmpPnt)

        If PntRes.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

            ' The corner prompt rubber-bands from the first point. Each value is written to the
            ' field for its prompt without reordering, so the picks must truly be lower-left then
            ' upper-right.
            Dim PmtCnr As New Autodesk.AutoCAD.EditorInput.PromptCornerOptions(vbCrLf & "DS> Upper Right Corner:", PntRes.Value) With {
            .BasePoint = PntRes.Value}
            Dim CnrRes As Autodesk.AutoCAD.EditorInput.PromptPointResult = ActEdt.GetCorner(PmtCnr)

            If CnrRes.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

                NorMin.Text = Format(PntRes.Value.Y, "0.0000")
                EasMin.Text = Format(PntRes.Value.X, "0.0000")
                NorMax.Text = Format(CnrRes.Value.Y, "0.0000")
                EasMax.Text = Format(CnrRes.Value.X, "0.0000")

            End If
        End If
        ' The form is shown again whether or not either prompt was cancelled.
        FormShow(ActEdt, Me, False)
    End Sub
End Class
