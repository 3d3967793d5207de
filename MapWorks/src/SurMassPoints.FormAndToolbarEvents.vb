' Wires the mass points form's load, show, toolbar and start/stop events to the AutoCAD drawing
' and to PrcGrd, the grid of source files. On load it restores every option from the registry
' under ObjKey and syncs dependent controls by calling the checkbox handlers directly. It also
' ties the form title and coordinate system controls to the drawing's code. On show it adds data
' files recorded as DSMT groups in the drawing. PrcTog serves as both Start and Stop: it checks
' inputs before calling DoProcess, and PrcAct records which state it is in.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports GenDateTime = DotNetSupp.GenDateTime
Imports GenForms = DotNetSupp.GenForms
Imports GenRegistry = DotNetSupp.GenRegistry
Imports GenStrings = DotNetSupp.GenStrings
Imports GenSystem = DotNetSupp.GenSystem
Imports CldSupport = MapWorks.CloudSupport
Imports GrdSupport = MapWorks.GridSupport
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices
Imports TinSupport = MapWorks.TinSupport

Partial Public Class SurMassPoints
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Single button that starts or stops processing; its caption switches between "Start" and
    ''' "Stop" in PrcTog_Click.
    ''' </summary>
    Public WithEvents PrcTog As System.Windows.Forms.Button
    ''' <summary>
    ''' Enabled together with ExtFil only while the file output option is checked.
    ''' </summary>
    Public WithEvents ExtSel As Windows.Forms.Button

#Region " Form Controls "

    ''' <summary>
    ''' Loads persisted settings first, then derives enabled states from them, so the handler calls
    ''' must stay after the registry reads. IsInit is cleared only at the very end.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        'Get values from registry
        BndApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(BndApp), False))
        ' Each setting is read by its control name with a fallback default, so a new install gets,
        ' for example, a 2.0 distance tolerance and TIN output on.
        BndSeg.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(BndSeg), -1.0))
        DisApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(DisApp), False))
        DisTol.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(DisTol), 2.0))
        DisRel.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(DisRel), "Any"))
        DisMod.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(DisMod), "2D"))
        ElvApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(ElvApp), False))
        ElvMin.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(ElvMin), -9999.0))
        ElvMax.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(ElvMax), 32767.0))
        GrdSiz.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(GrdSiz), 10.0))
        IntApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(IntApp), False))
        IntVal.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(IntVal), 0.25))
        IntTol.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(IntTol), 0.015))
        FacApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(FacApp), False))
        FacOpt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(FacOpt), "None"))
        FacVal.Value = CDec(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(FacVal), 1.0))
        OutFil.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(OutFil), False))
        OutGrd.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(OutGrd), False))
        OutPts.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(OutPts), False))
        OutTin.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(OutTin), True))
        PntLay.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, NameOf(PntLay), "POINTS"))

        'Turn on/off dependent controls based on state of controlling checkbox
        Call BndApp_CheckedChanged(Nothing, Nothing)
        ' Passing Nothing runs each handler outside a real event, so dependent controls match the
        ' restored checkbox values before the form appears.
        Call DisApp_CheckedChanged(Nothing, Nothing)
        Call ElvApp_CheckedChanged(Nothing, Nothing)
        Call FacApp_CheckedChanged(Nothing, Nothing)
        Call IntApp_CheckedChanged(Nothing, Nothing)

        'Populate drawing coordinate system
        Using DwgTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' If the drawing has no valid coordinate code, per-file systems are meaningless. The
            ' CrdSys column is hidden and the toolbar button that assigns systems is disabled.
            DwgCod = Project.DwgCodeGet
            If GenStrings.IsValid(DwgCod) Then
                Dim DwgSys = Project.SystemDetails(DwgCod)
                Me.Text &= " - " & Project.DisplayDescription(DwgSys)
            Else
                Me.PrcGrd.Columns("CrdSys").Visible = False
                Me.TbrSys.Enabled = False
            End If
            DwgTrn.Commit()
        End Using

        'Trigger output method items
        OutMth_CheckedChanged(Nothing, Nothing)

        'Populate defaults
        TinNam.Text = GenDateTime.DateTimeKey(Nothing)
        ' Both surface names default to the same date-time key, so TIN and grid output share a
        ' name unless the user edits one.
        GrdNam.Text = TinNam.Text

        'Set ready status
        StaLab.Text = "Ready"
        Call ClassGridInit()

        'Set form key preview
        Me.KeyPreview = True

        'Reset initialization flag for subsequent program control
        IsInit = False

    End Sub

    ''' <summary>
    ''' Runs after the form is visible and appends one PrcGrd row for each DSMT group whose recorded
    ''' file still exists and is a supported type.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        'Setup group file filter extension, lookup, and type
        Dim FrmLst As New List(Of String)(New String() {"CLD", "GRD", "TIN"})

        'Open drawing database
        Using DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            'Get named object dictionary and open group collection
            Dim GrpDic As DBDictionary = SupExtDatabase.ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead)

            'Look for stored data groups in drawing
            Dim GrpKey As List(Of String) = SupExtGroup.GroupList("DSMT*")

            'Import each group file
            If GrpKey.Count > 0 Then
                ' Group descriptions hold file paths relative to the active drawing. Groups whose
                ' resolved file is missing or whose type is not CLD, GRD or TIN are skipped
                ' without any message.
                For Each ElmKey As String In GrpKey

                    'Get current group key element
                    Dim GrpObj As Group = GrpDic.Item(ElmKey).GetObject(OpenMode.ForRead)
                    'Get group description
                    Dim GrpDsc As String = GrpObj.Description
                    'Resolve relative file reference
                    Dim SrcAbs As String = GenSystem.GetRelativeRev(SupExtEditor.FullName(SupExtEditor.ActEdt), GrpDsc)

                    'Verify file exists
                    If File.Exists(SrcAbs) Then
                        'Get file type identifier
                        Dim FilLab As String = ComSupport.ImportType(SrcAbs)

                        'Verify reference type
                        If FrmLst.Contains(FilLab) Then
                            'Get projection key from 1st polyline object header
                            'stored in collection
                            Dim PrjCod As String = ""
                            'Get object ids stored in group
                            Dim BndIds As List(Of ObjectId) = SupExtGroup.ObjectIds(GrpObj, "*")

                            'Get boundary coordinate system definition from first polyline
                            For Each BndId As ObjectId In BndIds
                                ' Only lightweight polylines (AcDbPolyline) are checked. The first
                                ' one's XData "CrdSys" entry supplies the row's system, and with
                                ' no such polyline the system stays an empty string.
                                If BndId.ObjectClass.Name = "AcDbPolyline" Then
                                    PrjCod = DotNetSupp.SupGenDictionary.TryGetValue(SupExtEntity.GetExtended(BndId.GetObject(OpenMode.ForRead), "DSMW_XDATA"), "CrdSys", "")
                                    'Only 1 polyline required
                                    Exit For
                                End If
                            Next

                            'Add grid to selection table
                            Dim NewRow As Integer = PrcGrd.Rows.Add
                            ' File name and folder go into separate columns; TotPts starts blank.
                            PrcGrd("FilNam", NewRow).Value = IO.Path.GetFileName(SrcAbs)
                            PrcGrd("PthNam", NewRow).Value = IO.Path.GetDirectoryName(SrcAbs)
                            PrcGrd("CrdSys", NewRow).Value = PrjCod
                            PrcGrd("TotPts", NewRow).Value = ""
                        End If
                    End If
                Next
                ' Clearing the current cell leaves no row highlighted after loading.
                PrcGrd.CurrentCell = Nothing
            End If
            DbsTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Each output checkbox enables only its own inputs: TIN name, grid name and size, point layer,
    ''' or export file and its browse button.
    ''' </summary>
    Private Sub OutMth_CheckedChanged(sender As Object, e As EventArgs) Handles OutPts.CheckedChanged, OutFil.CheckedChanged, OutTin.CheckedChanged, OutGrd.CheckedChanged

        'Surface output options
        TinNam.Enabled = Me.OutTin.Checked
        GrdNam.Enabled = Me.OutGrd.Checked
        GrdSiz.Enabled = Me.OutGrd.Checked
        PntLay.Enabled = Me.OutPts.Checked
        ExtFil.Enabled = Me.OutFil.Checked
        ExtSel.Enabled = Me.OutFil.Checked

    End Sub

#End Region

#Region " Processing "

    ''' <summary>
    ''' When idle, checks run in a fixed order and keep the first failure. For example, an empty
    ''' grid reports "No Source Files Selected" even if other inputs are also missing.
    ''' </summary>
    Private Sub PrcTog_Click(sender As Object, e As EventArgs) Handles PrcTog.Click
        If Not PrcAct Then
            Dim GoFlg As Boolean = True
            Dim MsgTxt As String = ""

            'Verify selections
            If PrcGrd.Rows.Count = 0 Then
                MsgTxt = "No Source Files Selected"
                GoFlg = False
            End If

            ' The boundary check applies only when boundary use is checked; with it unchecked, an
            ' empty BndPts is allowed.
            If GoFlg AndAlso BndApp.Checked And BndPts.Count = 0 Then
                MsgTxt = "No Boundary Points Assigned"
                GoFlg = False
            End If

            If GoFlg Then
                'Check surface name
                If (OutTin.Checked And Not GenStrings.IsValid(TinNam.Text)) Then
                    MsgTxt = "No Surface Name Designated"
                    GoFlg = False
                ElseIf (OutFil.Checked And Not GenStrings.IsValid(ExtFil.Text)) Then
                    MsgTxt = "No Output File Name Specified"
                    GoFlg = False
                End If
            End If

            If GoFlg Then
                'Clear progress bars
                GenForms.SetValue(Me.CurPro, 0)
                GenForms.SetValue(Me.OvrPro, 0)
                GenForms.SetValue(Me.OutPro, 0)
                'Update process setting
                Me.PrcTog.Text = "Stop"
                Me.PrcAct = True
                Call Me.DoProcess()
            Else
                MsgBox(MsgTxt, MsgBoxStyle.Exclamation, "Mass Points Processor")
            End If
        Else
            ' Stopping only resets the caption and PrcAct and pumps pending messages; this branch
            ' makes no direct call into processing.
            Me.PrcTog.Text = "Start"
            Me.PrcAct = False
            GenSystem.DoEvents()
        End If
    End Sub

#End Region

#Region " Toolbar "

    ''' <summary>
    ''' Adds every chosen file as a new row, so choosing the same file twice produces two rows.
    ''' </summary>
    Private Sub TbrOpn_Click(sender As Object, e As EventArgs) Handles TbrOpn.Click

        'Select data files to be processed
        Using ShoDlg As New OpenFileDialog

            'Populate dialog setting and show
            Dim ExtLst As New List(Of String)
            ' Cloud, grid and TIN filters are merged and sorted into a single dialog filter.
            ExtLst.AddRange(CldSupport.CldImportFilters().ToArray)
            ExtLst.AddRange(GrdSupport.GrdImportFilters().ToArray)
            ExtLst.AddRange(TinSupport.TinImportFilters().ToArray)
            ExtLst.Sort()
            ShoDlg.Filter = GenSystem.ExtFilters(ExtLst)
            ShoDlg.Title = "Select Data Files"
            ShoDlg.Multiselect = True

            If ShoDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                'Set wait cursor
                Me.Cursor = Cursors.WaitCursor

                For Each FilNam As String In ShoDlg.FileNames

                    'Add file to selection table
                    Dim NewRow As Integer = PrcGrd.Rows.Add
                    PrcGrd("FilNam", NewRow).Value = IO.Path.GetFileName(FilNam)
                    PrcGrd("PthNam", NewRow).Value = IO.Path.GetDirectoryName(FilNam)
                    'Attempt to identify projection
                    PrcGrd("CrdSys", NewRow).Value = Project.FindProjection(FilNam)
                    PrcGrd("TotPts", NewRow).Value = ""

                Next

                'Reset cursor
                Me.Cursor = Cursors.Default

            End If

        End Using

        'Verify if any of the filenames have a cloud file extension
        Dim CldFnd As Boolean = False
        ' Runs even when the dialog is cancelled. Extensions are compared in uppercase against the
        ' cloud filters, and one cloud file anywhere in the grid enables the classification
        ' controls.
        For Cnt As Integer = 0 To PrcGrd.RowCount - 1
            'Get feature class extension from file
            Dim FcxTok As String = Path.GetExtension(PrcGrd("FilNam", Cnt).Value.ToString.ToUpper)
            If GenSystem.ExtContains(CldSupport.CldImportFilters(), FcxTok) Then
                CldFnd = True
                Exit For
            End If
        Next
        'Toggle classification grid
        PrcGrd.CurrentCell = Nothing
        Me.ClaGrd.Enabled = CldFnd
        Me.ClaBar.Enabled = CldFnd

    End Sub

    Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click
        ' Help is opened by the form's ObjKey.
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click
        'Clear datagridview
        PrcGrd.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Requires at least one selected row. An empty result from the system picker is treated as
    ''' cancel and changes nothing.
    ''' </summary>
    Private Sub TbrSys_Click(sender As Object, e As EventArgs) Handles TbrSys.Click
        'Check for record selction
        If PrcGrd.SelectedRows.Count > 0 Then
            'Use system selection control
            Dim CrdSys As String = Project.SelectSystem("")
            'Verify value selcted
            If CrdSys.Length > 0 Then
                ' Only selected rows receive the chosen system; unselected rows keep theirs.
                For Cnt = 0 To PrcGrd.RowCount - 1
                    If PrcGrd.Rows(Cnt).Selected Then
                        'Set record to selected datum
                        PrcGrd("CrdSys", Cnt).Value = CrdSys
                    End If
                Next
            End If
        Else
            'Use message box to show error
            MsgBox("No Records Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

#End Region

#Region " Breakline Selection "

    ''' <summary>
    ''' The form is hidden so the user can pick in the drawing, then shown again whatever the prompt
    ''' result.
    ''' </summary>
    Private Sub TinBrk_Click(sender As Object, e As EventArgs) Handles TinBrk.Click

        'Hide form during breakline selection
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

        'Prompt for breakline features
        Dim PolFlt As New List(Of TypedValue)
        ' DXF type "POLYLINE" matches 2D/3D polylines only, not lightweight LWPOLYLINE entities.
        PolFlt.Add(New TypedValue(CType(DxfCode.Start, Integer), "POLYLINE"))

        Dim FltPol As New SelectionFilter(PolFlt.ToArray)
        Dim PltSet As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(FltPol)

        ' A successful pick replaces BrkLst entirely; cancelling leaves the previous breakline
        ' list in place.
        If PltSet.Status = PromptStatus.OK Then
            'Process selected objects to empty object collection
            BrkLst = New List(Of ObjectId)(PltSet.Value.GetObjectIds)
        End If

        'Reshow form
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

#End Region

End Class
