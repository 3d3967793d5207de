' Compares the elevations of the points in a chosen point group against a chosen surface, lists
' each vertical difference in a grid, and writes the results out. CalGrd_Click fills the grid and
' records each point's surface elevation in RefDic by point name. Accept_Click then either
' attaches the difference and surface elevation to each source point as extended data, or creates
' new points whose elevation is the difference. Accept_Click therefore acts only on rows produced
' by a prior calculation. An optional alignment adds station and offset columns, and the form's
' settings are saved to the registry on closing and read back on loading.
Imports System.ComponentModel
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.GenDataGrid

Public Class PntAddDiff

    ' *************************************************************************************************************
    '    Imports
    ' *************************************************************************************************************

    ' *************************************************************************************************************
    '    Delegates
    ' *************************************************************************************************************

    ' *************************************************************************************************************
    '    Properties
    ' *************************************************************************************************************

    Private IsInit As Boolean = True
    ''' <summary>
    ''' Alignment used for station and offset. It is replaced by a list selection or a pick, and
    ''' CalGrd_Click computes stations only while its HorOid is valid.
    ''' </summary>
    Private AliInf As New Alignments.AlignInfo
    ''' <summary>
    ''' Key for this form's registry values, also passed to ShowHelp as the help topic.
    ''' </summary>
    Private ObjKey As String = "PntAddDif"

    ' *************************************************************************************************************
    '    Public Data
    ' *************************************************************************************************************

    ' *************************************************************************************************************
    '    Custom Events
    ' *************************************************************************************************************

    ' *************************************************************************************************************
    '    Constructors
    ' *************************************************************************************************************

    ' *************************************************************************************************************
    '    Destructors
    ' *************************************************************************************************************

    ' *************************************************************************************************************
    '    Public Subroutine
    ' *************************************************************************************************************

    ' *************************************************************************************************************
    '    Public Function
    ' *************************************************************************************************************

    ' *************************************************************************************************************
    '    Private Data
    ' *************************************************************************************************************

    Private WrkPts As New List(Of SurveyPoint)
    ''' <summary>
    ''' Maps point name to the surface elevation found in the last calculation; Accept_Click reads
    ''' it when writing extended data. Only the first point with a given name is stored.
    ''' </summary>
    Private RefDic As New Dictionary(Of String, Double)

    ' *************************************************************************************************************
    '    Private Subroutine
    ' *************************************************************************************************************

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' An empty grid means no calculation has run or no point lay on the surface; the form
        ' closes after the message either way.
        If WrkGrd.Rows.Count > 0 Then

            ' The two option buttons choose the output; if neither is checked, nothing is written
            ' but the form still closes.
            If OutPrp.Checked = True Then

                ' Save Change as X-Data to points

                Using Trans = ActDbs.TransactionManager.StartTransaction

                    ' One transaction spans all rows, so the extended data for every point is
                    ' committed together.
                    For CurRow As Integer = 0 To WrkGrd.Rows.Count - 1

                        ' The row Tag holds the source point's ObjectId, set in CalGrd_Click; the
                        ' name cell is the RefDic key.
                        Dim PntOid As ObjectId = WrkGrd.Rows(CurRow).Tag
                        Dim PntNam As String = WrkGrd("ColPnt", CurRow).Value
                        Dim PntDif As Double = WrkGrd("ColDif", CurRow).Value
                        ' Each row's name is present here because CalGrd_Click adds the name to
                        ' RefDic for every row it adds.
                        Dim PntRef As Double = RefDic(PntNam)

                        ' Keys are the label "Surface" plus the two user-editable names from
                        ' DifFld and ElvFld; numbers are written with four decimals, e.g. 1.23456
                        ' becomes "1.2346".
                        Dim WrkDic As New Dictionary(Of String, String)
                        WrkDic.Add("Surface", SurNam.Text)
                        WrkDic.Add(DifFld.Text, PntDif.ToString("F4"))
                        WrkDic.Add(ElvFld.Text, PntRef.ToString("F4"))
                        ' Opened for write inside the transaction so the values can be stored
                        ' under the DSMW_XDATA application name.
                        Dim WrkEnt = DirectCast(PntOid.GetObject(OpenMode.ForWrite), Entity)
                        SupExtEntity.SetExtended(WrkEnt, WrkDic, "DSMW_XDATA")

                    Next

                    Trans.Commit()

                End Using


            ElseIf OutPts.Checked = True Then

                ' Store results for insertion as points

                Dim PntSrc As New List(Of SurveyPoint)

                ' One new point per row, at the source point's northing and easting but with the
                ' difference as its elevation.
                For CurRow As Integer = 0 To WrkGrd.Rows.Count - 1

                    Dim WrkPnt As New SurveyPoint
                    WrkPnt.Point = "<Auto>"
                    WrkPnt.Northing = WrkGrd("ColNor", CurRow).Value
                    WrkPnt.Easting = WrkGrd("ColEas", CurRow).Value
                    WrkPnt.Elevation = WrkGrd("ColDif", CurRow).Value

                    ' The literal "<PntDes>", set as the default on load, keeps each source
                    ' point's description; any other text is used for every new point.
                    If DesFld.Text = "<PntDes>" Then
                        WrkPnt.RawDescription = WrkGrd("ColDes", CurRow).Value
                    Else
                        WrkPnt.RawDescription = DesFld.Text
                    End If

                    ' New points go on the current layer, read from the CLAYER system variable.
                    WrkPnt.Layer = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("CLAYER")
                    PntSrc.Add(WrkPnt)

                Next

                Using Trans = ActDbs.TransactionManager.StartTransaction
                    ' Points go to the group named in GrpFld, which a calculation defaults to the
                    ' source group name plus " (DIFF)"; a result shorter than the input means some
                    ' points were not created.
                    Dim PntResult = Points.Add(PntSrc, True, GrpFld.Text)
                    If PntResult.Count < PntSrc.Count Then MsgBox("Error Creating One or More Points", vbExclamation + vbOKOnly, Text)
                    Trans.Commit()
                End Using

            End If
        Else
            MsgBox("Nothing to Process", vbExclamation + vbOKOnly, Text)
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Does nothing while IsInit is true, so filling the list during MainForm_Load does not trigger
    ''' lookups; MainForm_Load calls it once after clearing the flag.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged

        If Not IsInit Then
            ' Station and offset columns are shown only for a valid alignment name other than
            ' "(none)".
            If GenStrings.IsValid(AliLst.Text) And AliLst.Text <> "(none)" Then
                Using ActDbs.TransactionManager.StartTransaction
                    AliInf = Alignments.GetInfo(AliLst.Text)
                    ' The station column takes the alignment's own station format, replacing the
                    ' default set on load.
                    WrkGrd.Columns("ColSta").DefaultCellStyle.Format = Alignments.StationFormat(AliInf.HorOid)
                End Using
                ColSta.Visible = True
                ColOfs.Visible = True
            Else
                ColSta.Visible = False
                ColOfs.Visible = False
            End If
        End If

    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click

        Dim Opt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        Opt.SetRejectMessage(vbLf & "DS> Selection Error !")

        ' Prompts on the command line; the pick is used only if GetInfo returns a valid horizontal
        ' alignment id, otherwise it is ignored without a message.
        Dim Res As PromptEntityResult = ActEdt.GetEntity(Opt)

        If Res.Status = PromptStatus.OK Then
            Dim Oid As ObjectId = Res.ObjectId
            Using ActDbs.TransactionManager.StartTransaction
                Dim NewInf As Alignments.AlignInfo = Alignments.GetInfo(Oid)
                If NewInf.HorOid.IsValid Then
                    AliInf = NewInf
                    ' When the name matches a list item, setting the text can also raise
                    ' SelectedIndexChanged, which reloads the same info and updates the columns.
                    AliLst.Text = AliInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds everything: clears RefDic and the grid, reads the group's points, samples the
    ''' surface for all locations in one call, then adds one row per point that lies on the surface.
    ''' </summary>
    Private Sub CalGrd_Click(sender As Object, e As EventArgs) Handles CalGrd.Click

        RefDic.Clear()

        Using Trans = ActDbs.TransactionManager.StartTransaction

            WrkGrd.Rows.Clear()
            WrkGrd.SuspendLayout()
            Dim PntFail As Boolean = False
            Me.Cursor = Cursors.WaitCursor

            Dim ThsPts = Points.GetGroup(GrpLst.Text)
            ' Locations are copied to their own list because ElevatePoints sets each Z to the
            ' surface elevation, and list indices match ThsPts for the loop below.
            Dim ThsLoc As New List(Of Point3d)(ThsPts.Count)

            For Each CurPnt In ThsPts
                ThsLoc.Add(CurPnt.Location)
            Next

            ' Calculate Elevations

            If Debugger.IsAttached Then
                ' Only under the debugger is the sampling timed and echoed; the work done is the
                ' same in both branches.
                Dim Tim As Date = Now
                EchoString(ActEdt, "DS> Obtaining Elevations ... ", False)
                DoEvents()
                Surfaces.ElevatePoints(ThsLoc, SurNam.Text)
                EchoString(ActEdt, "DS> Obtaining Elevations ... " & Now.Subtract(Tim).TotalSeconds.ToString("0.0000 Seconds"), True)
                DoEvents()
            Else
                Surfaces.ElevatePoints(ThsLoc, SurNam.Text)
            End If

            ' Add Points To DataGrid

            For CurPnt As Integer = 0 To ThsPts.Count - 1

                Dim ThsDif As Double = 0
                Dim ThsSur As Double = ThsLoc(CurPnt).Z
                Dim ThsPnt As SurveyPoint = ThsPts(CurPnt)

                ' A sampled Z of -9999 or lower is reported as outside the surface; such points
                ' get no row and no RefDic entry.
                If ThsSur > -9999 Then

                    ' OptSmp sets the sign: surface minus point when checked, point minus surface
                    ' otherwise. E.g. point 100.50 and surface 101.25 give +0.75 or -0.75.
                    If OptSmp.Checked Then
                        ThsDif = ThsSur - ThsPnt.Elevation
                    Else
                        ThsDif = ThsPnt.Elevation - ThsSur
                    End If

                    Dim RowIdx As Integer = WrkGrd.Rows.Add

                    WrkGrd("ColPnt", RowIdx).Value = ThsPnt.Point
                    WrkGrd("ColNor", RowIdx).Value = ThsPnt.Northing
                    WrkGrd("ColEas", RowIdx).Value = ThsPnt.Easting
                    WrkGrd("ColDif", RowIdx).Value = ThsDif

                    ' Both elevations are filled even while PntTog or SurTog hides their columns.
                    WrkGrd("ColPel", RowIdx).Value = ThsPnt.Elevation
                    WrkGrd("ColSel", RowIdx).Value = ThsSur

                    WrkGrd("ColDes", RowIdx).Value = ThsPnt.RawDescription

                    Dim StaLoc As Double
                    Dim OffLoc As Double

                    ' Station and offset stay blank when no alignment is set or StationOffset
                    ' returns False for this point.
                    If AliInf.HorOid.IsValid Then
                        If Alignments.StationOffset(AliInf.HorOid, ThsPnt.Northing, ThsPnt.Easting, StaLoc, OffLoc) Then
                            WrkGrd("ColSta", RowIdx).Value = StaLoc
                            WrkGrd("ColOfs", RowIdx).Value = OffLoc
                        End If
                    End If

                    ' Accept_Click opens the source point through this ObjectId.
                    WrkGrd.Rows(RowIdx).Tag = ThsPnt.ObjectId

                    ' Add Surface Elevation for Later Use

                    If Not RefDic.ContainsKey(ThsPnt.Point) Then
                        RefDic.Add(ThsPnt.Point, ThsSur)
                    End If

                Else
                    EchoString(ActEdt, "DS> Error: " & ThsPnt.Point & " Point Outside Surface !!!", True)
                    PntFail = True
                End If

            Next

            If PntFail Then
                MsgBox("One or more points outside surface.", vbExclamation + vbOKOnly, Text)
            End If

            ' Set Default Values

            GrpFld.Text = GrpLst.Text & " (DIFF)"

            ' Fix Screen

            WrkGrd.CurrentCell = Nothing
            ' Columns are sized after all rows exist, before layout resumes.
            WrkGrd.AutoResizeColumns()
            WrkGrd.ResumeLayout()
            Trans.Commit()

            ' Lets the grid repaint before the cursor is restored.
            DoEvents()
            Me.Cursor = Cursors.Default

        End Using

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The form is hidden while GroupMakeTemp runs; on success TempPointGroup is added to the list
    ''' and selected.
    ''' </summary>
    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click

        FormHide(ActEdt, Me, False)

        Using Trans = ActDbs.TransactionManager.StartTransaction

            If Points.GroupMakeTemp() Then
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                GrpLst.Text = "TempPointGroup"
            End If

            Trans.Commit()

        End Using

        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Saves the output choice, column toggles and field names; MainForm_Load reads the same keys.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", ObjKey, "OutPrp", OutPrp.Checked)
        RegPutValue("MapWorks", ObjKey, "OutPts", OutPts.Checked)
        RegPutValue("MapWorks", ObjKey, "PntTog", PntTog.Checked)
        RegPutValue("MapWorks", ObjKey, "SurTog", SurTog.Checked)
        RegPutValue("MapWorks", ObjKey, "DifFld", DifFld.Text)
        RegPutValue("MapWorks", ObjKey, "ElvFld", ElvFld.Text)

    End Sub

    ''' <summary>
    ''' Loads saved settings, fills the alignment, surface and group lists in one transaction, then
    ''' enables the alignment handler.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Set Form Colors

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        ' Set Form Version

        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' Load Last Saved Settings

        OutPrp.Checked = RegGetValue("MapWorks", ObjKey, "OutPrp", False)
        ' Defaults on first use: point output, both elevation columns hidden, field names VertDiff
        ' and SurfElev.
        OutPts.Checked = RegGetValue("MapWorks", ObjKey, "OutPts", True)

        PntTog.Checked = RegGetValue("MapWorks", ObjKey, "PntTog", False)
        SurTog.Checked = RegGetValue("MapWorks", ObjKey, "SurTog", False)

        DifFld.Text = RegGetValue("MapWorks", ObjKey, "DifFld", "VertDiff")
        ElvFld.Text = RegGetValue("MapWorks", ObjKey, "ElvFld", "SurfElev")

        ' Set Station Format

        ColSta.DefaultCellStyle.Format = MapDefault.AliStaFmt

        Using Trans = ActDbs.TransactionManager.StartTransaction

            ' Load Alignment List

            Dim AliLoc As List(Of String) = Alignments.GetList
            ' "(none)" is appended last, so index 0 selects the first real alignment whenever one
            ' exists.
            AliLoc.Add("(none)")

            If AliLoc.Count > 0 Then
                AliLst.Items.AddRange(AliLoc.ToArray)
                AliLst.SelectedIndex = 0
            Else
                Accept.Enabled = False
            End If

            ' Load Surface List

            SurNam.Items.AddRange(SupGenDictionary.KeyArray(Surfaces.GetNameDict))
            ' The first surface is preselected.
            If SurNam.Items.Count > 0 Then SurNam.Text = SurNam.Items(0)

            ' Load Point Groups

            Dim GrpLoc As List(Of String) = Points.GroupNames

            If GrpLoc.Count > 0 Then
                GrpLst.Items.AddRange(GrpLoc.ToArray)
                GrpFld.Items.AddRange(GrpLoc.ToArray)
                ' The last group name is preselected; GrpFld gets the same names so results can go
                ' to an existing group.
                GrpLst.Text = GrpLoc(GrpLoc.Count - 1)
            End If

            ' Set Add Option

            OutOpt_CheckedChanged(Nothing, Nothing)

            ' Set Description Option

            DesFld.Text = "<PntDes>"

            Trans.Commit()

        End Using

        ' Cleared only after every list is filled, then the alignment handler runs once to set the
        ' columns for the initial selection.
        IsInit = False

        AliLst_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Checked on Shown so the message appears over the visible form; with no surface, Accept
        ' stays disabled.
        If SurNam.Items.Count = 0 Then
            MsgBox("No Surfaces Defined", vbExclamation + vbOKOnly, Text)
            Accept.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the point elevation column; its values are kept either way.
    ''' </summary>
    Private Sub PntTog_CheckedChanged(sender As Object, e As EventArgs) Handles PntTog.CheckedChanged
        WrkGrd.Columns("ColPel").Visible = PntTog.Checked
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Shows or hides the surface elevation column; its values are kept either way.
    ''' </summary>
    Private Sub SurTog_CheckedChanged(sender As Object, e As EventArgs) Handles SurTog.CheckedChanged
        WrkGrd.Columns("ColSel").Visible = SurTog.Checked
    End Sub

    ''' <summary>
    ''' These toolbar handlers each send the grid to a different destination through the shared
    ''' support routines.
    ''' </summary>
    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        SendToClipboard(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        SendToExcel(WrkGrd, False)
    End Sub

    ''' <summary>
    ''' Writes a coordinate file in which each point keeps its name, position and description but
    ''' carries the difference as its elevation.
    ''' </summary>
    Private Sub TbrExp_Click(sender As Object, e As EventArgs) Handles TbrExp.Click

        If WrkGrd.Rows.Count > 0 Then

            Dim DlgBox As New SaveFileDialog
            DlgBox.Filter = ExtFilters(PntExportFilters)
            DlgBox.Title = "Save Coordinate File"
            If DlgBox.ShowDialog = DialogResult.OK Then

                ' The progress counter advances once per row.
                ProgressInit(ActEdt, "Processing: ", WrkGrd.Rows.Count)

                Dim PntLst As New List(Of SurveyPoint)

                For CurRow As Integer = 0 To WrkGrd.Rows.Count - 1
                    Dim PntInf As New SurveyPoint
                    PntInf.Point = WrkGrd("ColPnt", CurRow).Value
                    PntInf.Northing = WrkGrd("ColNor", CurRow).Value
                    PntInf.Easting = WrkGrd("ColEas", CurRow).Value
                    PntInf.Elevation = WrkGrd("ColDif", CurRow).Value
                    PntInf.RawDescription = WrkGrd("ColDes", CurRow).Value
                    PntInf.FullDescription = PntInf.RawDescription
                    PntLst.Add(PntInf)
                    ProgressBump(ActEdt)
                Next

                ProgressStop(ActEdt)

                ' A False return from PntFileWrite is reported with the chosen file name.
                If Not PntFileWrite(DlgBox.FileName, PntLst) Then
                    MsgBox("Error Creating File:" & ControlChars.CrLf & DlgBox.FileName, vbExclamation + vbOKOnly, Text)
                End If

            End If

        Else
            MsgBox("Nothing in Grid to Save", vbExclamation + vbOKOnly, Text)
        End If

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        SendToFile(WrkGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        SendToWord(WrkGrd, False)
    End Sub

    ''' <summary>
    ''' Enables the extended-data field inputs only for property output and the description and
    ''' group inputs only for point output; MainForm_Load calls it directly to set the starting
    ''' state.
    ''' </summary>
    Private Sub OutOpt_CheckedChanged(sender As Object, e As EventArgs) Handles OutPrp.CheckedChanged, OutPrp.CheckedChanged

        DifLbl.Enabled = OutPrp.Checked
        DifFld.Enabled = OutPrp.Checked
        ElvLbl.Enabled = OutPrp.Checked
        ElvFld.Enabled = OutPrp.Checked

        DesLbl.Enabled = OutPts.Checked
        DesFld.Enabled = OutPts.Checked
        GrpLbl.Enabled = OutPts.Checked
        GrpFld.Enabled = OutPts.Checked

    End Sub

End Class
