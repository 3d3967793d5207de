' Drives a dialog that designs, stores and redraws a grid laid out in an alternate coordinate
' system over an AutoCAD drawing. CrdPik_Click turns two picked drawing corners into rounded
' alternate-system limits. TbrSav_Click then has BuildGrids transform each grid node and draw
' lines, tics and labels into a block definition. Settings travel with the block reference as
' XData, which TbrOpn_Click reads back by position, and as registry values written on close and
' read on load and by TbrNew_Click. SysNam_Validated sets LatLon, which decides how interval text
' is scaled, so the system must be validated before the interval.
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class PrjAltGrid

    '------------------------------------------------------------------------------------
    'Class: PrjAltGrid
    'Desc: Project dialog to get, set and graph alternate grid settings
    '------------------------------------------------------------------------------------

    '- Member variables
    Private AidNam As String = "DSCS_ALTGRID"
    ''' <summary>
    ''' Settings object edited through the property grid PrpGrd; its values are persisted both in
    ''' the registry and in the block reference's XData.
    ''' </summary>
    Private AltSet As New AltSetClass
    ''' <summary>
    ''' Default system name used when the registry holds no saved SysNam.
    ''' </summary>
    Private AltSys As String = AppSupport.AppAltSys
    ''' <summary>
    ''' Block definition holding the grid geometry; Null means the next save creates a new anonymous
    ''' block, otherwise that block's contents are emptied and redrawn.
    ''' </summary>
    Private BlkOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' Block reference placed in model space; Null means the next save inserts a new one at the
    ''' origin, otherwise the existing reference is reused and its XData replaced.
    ''' </summary>
    Private RefOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' The drawing's coordinate system code, read once when the form is created and used as the
    ''' other system of every ProjectX built here.
    ''' </summary>
    Private DwgSys As String = Project.DwgCodeGet
    ''' <summary>
    ''' True for geographic systems: interval text is then divided by 3600, spin controls show 8
    ''' decimals, and labels are formatted as latitude and longitude.
    ''' </summary>
    Private LatLon As Boolean = True
    ''' <summary>
    ''' Registry section name under MapWorks and the help topic key.
    ''' </summary>
    Private ObjKey As String = "PrjAltGrd"
    ''' <summary>
    ''' Set once a window is picked or an existing grid is opened; TbrSav_Click refuses to save
    ''' while it is False.
    ''' </summary>
    Private WinPik As Boolean = False
    Private IsInit As Boolean = True

    ''' <summary>
    ''' Refreshes IntVal.Tag from the interval text first, since the picked limits are rounded by
    ''' that interval and a zero interval stops the pick. The form is hidden while the user picks
    ''' two corners and is shown again whether or not the pick is cancelled.
    ''' </summary>
    Private Sub CrdPik_Click(sender As System.Object, e As System.EventArgs) Handles CrdPik.Click

        '-Get specifications and pick window interactively 
        IntVal_Validating(Nothing, Nothing)
        If IntVal.Tag > 0.0 Then
            SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
            Dim PntOpt As New PromptPointOptions(vbCrLf & "DS> Target Lower Left:")
            Dim PntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
            If PntRes.Status = PromptStatus.OK Then
                Dim ChrOpt As New PromptCornerOptions(vbCrLf & "DS> Target Upper Right:", PntRes.Value)
                ChrOpt.BasePoint = PntRes.Value
                Dim ChrRes As PromptPointResult = SupExtEditor.ActEdt.GetCorner(ChrOpt)
                If ChrRes.Status = PromptStatus.OK Then
                    Using PrjCor As New ProjectX(DwgSys, SysNam.Text)
                        ' The two corners go through an Extents3d, so MinPoint and MaxPoint are
                        ' right whichever corner was picked first; the extents then go to
                        ' TransformExtents of a ProjectX built with DwgSys first and the chosen
                        ' system second, the reverse of BuildGrids.
                        Dim AltExt As New Extents3d
                        AltExt.AddPoint(PntRes.Value)
                        AltExt.AddPoint(ChrRes.Value)
                        PrjCor.TransformExtents(AltExt)
                        ' Minimum values are rounded with the interval negated and maximum values
                        ' with it positive; X results go to the east controls and Y results to the
                        ' north controls, so SouVal holds the lower X and WesVal the upper Y.
                        Dim SouVal As Double = GenDouble.RoundBy(AltExt.MinPoint.X, 0.0 - IntVal.Tag)
                        Dim NorVal As Double = GenDouble.RoundBy(AltExt.MinPoint.Y, 0.0 - IntVal.Tag)
                        Dim EasVal As Double = GenDouble.RoundBy(AltExt.MaxPoint.X, 0.0 + IntVal.Tag)
                        Dim WesVal As Double = GenDouble.RoundBy(AltExt.MaxPoint.Y, 0.0 + IntVal.Tag)
                        ' Two decimals for projected systems and eight for geographic ones,
                        ' matching the DecimalPlaces set in SysNam_Validated.
                        Dim NumFmt As String = IIf(LatLon = False, "0.00", "0.00000000")
                        LowEas.Text = Format(SouVal, NumFmt)
                        LowNor.Text = Format(NorVal, NumFmt)
                        HghEas.Text = Format(EasVal, NumFmt)
                        HghNor.Text = Format(WesVal, NumFmt)
                    End Using
                    ' Only reached when both corners were accepted, so a cancelled pick leaves an
                    ' earlier window and WinPik untouched.
                    WinPik = True
                End If
            End If
            SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
        Else
            MsgBox(Prompt:="Interval Not Set", Buttons:=vbExclamation, Title:=Me.Text)
        End If

    End Sub

    ''' <summary>
    ''' Keeps the right label in step with the upper east value as formatted longitude; in projected
    ''' systems the label is hidden rather than updated.
    ''' </summary>
    Private Sub HghEas_ValueChanged(sender As Object, e As System.EventArgs) Handles HghEas.ValueChanged

        '-Update label
        If LatLon = True Then LabRgt.Text = GenFormat.FmtLongitude(HghEas.Value, 0)
        LabRgt.Visible = LatLon

    End Sub

    ''' <summary>
    ''' Same as the right label, for the top label and the upper north value as latitude.
    ''' </summary>
    Private Sub HghNor_ValueChanged(sender As Object, e As System.EventArgs) Handles HghNor.ValueChanged

        '-Update label 
        If LatLon = True Then LabTop.Text = GenFormat.FmtLatitude(HghNor.Value, 0)
        LabTop.Visible = LatLon

    End Sub

    ''' <summary>
    ''' Choosing a list entry re-derives the interval at once instead of waiting for validation on
    ''' focus loss.
    ''' </summary>
    Private Sub IntVal_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles IntVal.SelectedIndexChanged

        '-Update data control
        IntVal_Validating(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Converts IntVal's text into the numeric interval kept in IntVal.Tag and makes it the step of
    ''' all four coordinate spin controls. Tag is reset to zero first, so blank or invalid text
    ''' leaves a zero interval that CrdPik_Click and TbrSav_Click reject. The result depends on
    ''' LatLon being current.
    ''' </summary>
    Private Sub IntVal_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles IntVal.Validating

        '-Set interval
        IntVal.Tag = 0.0
        If GenStrings.IsValid(IntVal.Text) = True Then
            If LatLon = False Then
                IntVal.Tag = GenStrings.ToDouble(IntVal.Text)
            Else
                ' Geographic intervals may carry an "s" suffix, which is stripped: "30s" or "30"
                ' gives 30 / 3600 = 0.00833333.
                IntVal.Tag = GenStrings.ToDouble(IntVal.Text.Replace("s", "")) / 3600.0
            End If
        End If

        '-Set other interval stuff
        LowNor.Increment = IntVal.Tag
        HghNor.Increment = IntVal.Tag
        LowEas.Increment = IntVal.Tag
        HghEas.Increment = IntVal.Tag

    End Sub

    Private Sub LowEas_ValueChanged(sender As Object, e As System.EventArgs) Handles LowEas.ValueChanged

        '-Update label
        If LatLon = True Then LabLft.Text = GenFormat.FmtLongitude(System.Convert.ToDouble(LowEas.Value), 0)
        LabLft.Visible = LatLon

    End Sub

    Private Sub LowNor_ValueChanged(sender As Object, e As System.EventArgs) Handles LowNor.ValueChanged

        '-Update label 
        If LatLon = True Then LabBot.Text = GenFormat.FmtLatitude(LowNor.Value, 0)
        LabBot.Visible = LatLon

    End Sub

    ''' <summary>
    ''' Persists the system, the interval text (with any suffix, not Tag) and every AltSet property
    ''' under MapWorks and ObjKey; MainForm_Load and TbrNew_Click read the same keys back, so a key
    ''' added here must be added there too.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '-Save registry values
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "SysNam", SysNam.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "IntVal", IntVal.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdLft", AltSet.CrdLft)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdRgt", AltSet.CrdRgt)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdTop", AltSet.CrdTop)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdBot", AltSet.CrdBot)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdRot", AltSet.CrdRot)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwCol", AltSet.DrwCol)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwTic", AltSet.DrwTic)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LayNam", AltSet.LayNam)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LayLok", AltSet.LayLok)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "TicSiz", AltSet.TicSiz)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "TxtSiz", AltSet.TxtSiz)

    End Sub

    ''' <summary>
    ''' KeyPreview, set in MainForm_Load, lets the form see Escape before the focused control does.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        '-Close form if escape was pressed
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ''' <summary>
    ''' Restores the last session's settings, validates the restored system and interval, binds
    ''' AltSet to the property grid and clears the block and reference ids so the first save creates
    ''' a new grid.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        '-Set dark mode
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        '-Get registry settings
        SysNam.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "SysNam", AltSys)
        IntVal.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "IntVal", "")
        AltSet.CrdLft = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdLft", True)
        AltSet.CrdRgt = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdRgt", True)
        AltSet.CrdTop = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdTop", True)
        AltSet.CrdBot = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdBot", True)
        AltSet.CrdRot = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdRot", False)
        AltSet.DrwCol = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwCol", 0)
        AltSet.DrwTic = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwTic", False)
        AltSet.LayNam = GenRegistry.RegGetValue("MapWorks", ObjKey, "LayNam", "ALTPROJGRIDS")
        AltSet.LayLok = GenRegistry.RegGetValue("MapWorks", ObjKey, "LayLok", True)
        ' Tic and text sizes default to the editor's current text size, tics at 1.5 times it: a
        ' text size of 2.0 gives a tic size of 3.0 and a label height of 2.0.
        AltSet.TicSiz = GenRegistry.RegGetValue("MapWorks", ObjKey, "TicSiz", SupExtEditor.TextSize(SupExtEditor.ActEdt) * 1.5)
        AltSet.TxtSiz = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtSiz", SupExtEditor.TextSize(SupExtEditor.ActEdt))

        '-Set defaults
        If GenStrings.IsValid(SysNam.Text) = True Then
            SysNam_Validated(Nothing, Nothing)
            IntVal_Validating(Nothing, Nothing)
        End If

        '-Load property grid
        PrpGrd.SelectedObject = AltSet

        '-Set form properties
        KeyPreview = True
        ' Tag is reset after the validation above; CrdPik_Click and TbrSav_Click re-run
        ' IntVal_Validating before reading it, so the reset does not carry into a pick or save.
        IntVal.Tag = 0.0
        ' When the program runs from a path containing ".bundle" the system name cannot be typed,
        ' leaving SysSel as the way to change it.
        If My.Application.Info.DirectoryPath.Contains(".bundle") = True Then SysNam.ReadOnly = True

        '-Set defaults
        BlkOid = ObjectId.Null
        RefOid = ObjectId.Null
        IsInit = False

    End Sub

    ''' <summary>
    ''' Under the dark theme only, the property grid is focused and F4 then Escape are sent to it
    ''' once the form is visible.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        '-Workaround type stuff
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then
            PrpGrd.Focus()
            SendKeys.SendWait("{F4}{Esc}")
        End If

    End Sub

    ''' <summary>
    ''' Opens the project's system picker seeded with the current name; a blank result leaves the
    ''' name unchanged, otherwise the new name is validated at once so LatLon and the interval list
    ''' follow it.
    ''' </summary>
    Private Sub SrcSel_Click(sender As System.Object, e As System.EventArgs) Handles SysSel.Click

        '-Pick system interactively
        Dim SysPik As String = Project.SelectSystem(SysNam.Text)
        If GenStrings.IsValid(SysPik) = True Then
            SysNam.Text = SysPik
            SysNam_Validated(Nothing, Nothing)
        End If

    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click

        '-Show help file
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' Resolves the typed system, fills the description, type and unit fields, and switches the
    ''' dialog between projected and geographic modes. A record with ValRes False leaves every field
    ''' and LatLon as they were; only a blank name clears them and disables the coordinate frame.
    ''' </summary>
    Private Sub SysNam_Validated(sender As Object, e As EventArgs) Handles SysNam.Validated

        '-Get system and set other fields appropriately
        If GenStrings.IsValid(Me.SysNam.Text) = True Then

            '-Try to get validated record
            If IsNumeric(Me.SysNam.Text) = True Then SysNam.Text = Project.FindAliasFromEpsg(SysNam.Text)
            ' A purely numeric entry has just been replaced by the alias Project.FindAliasFromEpsg
            ' returns for that EPSG code; after lookup the text becomes the record's AutCod.
            Dim PrjRec As Project.PrjDatRec = Project.SystemDetails(Me.SysNam.Text)
            If PrjRec.ValRes = True Then

                '-Assign record values
                Me.SysNam.Text = PrjRec.AutCod
                Me.SysDes.Text = PrjRec.DesStr

                '-Assign units to description
                Dim UniStr As String = If(PrjRec.SysTyp = "P", SupExtUnits.UnitName(PrjRec.UniVal), "Seconds")
                ' The description gains the unit name in title case, "Seconds" for geographic
                ' systems, and the record's SysRef after a slash when it is present.
                If GenStrings.IsValid(UniStr) = True Then Me.SysDes.Text &= " " & GenStrings.ToCase(UniStr, GenStrings.CaseMethod.TitleCase)
                If GenStrings.IsValid(PrjRec.SysRef) = True Then Me.SysDes.Text &= " / " & PrjRec.SysRef

                '-Assign units and increment type
                IntVal.Items.Clear()
                ' Only SysTyp "P" counts as projected; any other type is handled as geographic.
                ' The interval list is rebuilt to match the mode.
                If PrjRec.SysTyp = "P" Then

                    '-Assign units and increment type for plane system
                    Me.SysTyp.Text = "Projected (Plane)"
                    IntVal.Items.AddRange(New String() {"10.0", "25.0", "50.0", "100.0", "200.0", "500.0", "1000.0"})
                    ' Projected coordinates are shown as whole numbers, in line with the N0 labels
                    ' BuildGrids draws for them.
                    LowNor.DecimalPlaces = 0
                    HghNor.DecimalPlaces = 0
                    LowEas.DecimalPlaces = 0
                    HghEas.DecimalPlaces = 0
                    SysUni.Text = SupExtUnits.UnitName(PrjRec.UniVal)
                    LatLon = False

                Else

                    '-Assign units and increment type for lat/long system
                    Me.SysTyp.Text = "GeoGraphic (Lat/Long)"
                    IntVal.Items.AddRange(New String() {"5", "10", "15", "20", "30", "60"})
                    ' Eight decimals keep small geographic steps visible: one step of "5" is 5 /
                    ' 3600 = 0.00138889.
                    LowNor.DecimalPlaces = 8
                    HghNor.DecimalPlaces = 8
                    LowEas.DecimalPlaces = 8
                    HghEas.DecimalPlaces = 8
                    SysUni.Text = "Seconds"
                    LatLon = True

                End If

                '-Enable coordinate window frame
                CrdFrm.Enabled = True

            End If

        Else

            '-Set blanks
            SysDes.Text = ""
            SysTyp.Text = ""
            SysUni.Text = ""

            '-Disable coordinate window frame
            CrdFrm.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Starts a new grid: reloads the saved settings, forgets the opened block and reference so the
    ''' next save creates fresh ones, and clears WinPik so a window must be picked again. It
    ''' validates the system before restoring the interval text and does not re-run
    ''' IntVal_Validating, leaving Tag at zero until the next pick or save.
    ''' </summary>
    Private Sub TbrNew_Click(sender As System.Object, e As System.EventArgs) Handles TbrNew.Click

        '-Get registry settings
        SysNam.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "SysNam", AltSys)
        SysNam_Validated(Nothing, Nothing)
        IntVal.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "IntVal", "")
        AltSet.CrdLft = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdLft", True)
        AltSet.CrdRgt = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdRgt", True)
        AltSet.CrdTop = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdTop", True)
        AltSet.CrdBot = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdBot", True)
        AltSet.CrdRot = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdRot", False)
        AltSet.DrwCol = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwCol", 0)
        AltSet.DrwTic = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwTic", False)
        AltSet.LayNam = GenRegistry.RegGetValue("MapWorks", ObjKey, "LayNam", "ALTPROJGRIDS")
        AltSet.LayLok = GenRegistry.RegGetValue("MapWorks", ObjKey, "LayLok", True)
        AltSet.TicSiz = GenRegistry.RegGetValue("MapWorks", ObjKey, "TicSiz", SupExtEditor.TextSize(SupExtEditor.ActEdt) * 1.5)
        AltSet.TxtSiz = GenRegistry.RegGetValue("MapWorks", ObjKey, "TxtSiz", SupExtEditor.TextSize(SupExtEditor.ActEdt))

        '-Set defaults
        IntVal.Tag = 0.0
        BlkOid = ObjectId.Null
        RefOid = ObjectId.Null
        WinPik = False

    End Sub

    ''' <summary>
    ''' Loads an existing grid for editing: the user picks a block reference, and if it carries
    ''' XData under AidNam the stored system, window, interval and AltSet values are copied back
    ''' into the dialog. BlkOid and RefOid then point at that block, so a later save rebuilds it in
    ''' place.
    ''' </summary>
    Private Sub TbrOpn_Click(sender As System.Object, e As System.EventArgs) Handles TbrOpn.Click

        '-Search for existing alternate grid
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim EntOpt As New PromptEntityOptions(vbLf & "DS> Select Alternate Grid:")
        EntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' The grid's layer may be locked through LayLok, so picks on locked layers are allowed and
        ' the entity is opened with forceOpenOnLockedLayer set.
        EntOpt.AllowObjectOnLockedLayer = True
        ' The exact-match filter accepts only block references, which is why the entity can be
        ' assigned straight to AltBrf below.
        EntOpt.AddAllowedClass(GetType(BlockReference), True)
        Dim EntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOpt)

        If EntRes.Status = PromptStatus.OK Then

            '-Search for alternate grid
            Using DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim BasEnt As Entity = EntRes.ObjectId.GetObject(OpenMode.ForWrite, False, True)
                If BasEnt.XData Is Nothing = False Then

                    '-Inspect XData for required values
                    Dim AltBrf As BlockReference = BasEnt
                    Dim XdtRes As ResultBuffer = AltBrf.GetXDataForApplication(AidNam)
                    ' A reference with no XData for AidNam yields Nothing here and is treated as
                    ' an empty array, so nothing is loaded.
                    Dim ResBuf As Array = If(XdtRes Is Nothing, New TypedValue() {}, XdtRes.AsArray)
                    If ResBuf.Length > 0 Then

                        '-Get stored values from xdata
                        SysNam.Text = CType(ResBuf(2), TypedValue).Value
                        SysNam_Validated(Nothing, Nothing)
                        LowNor.Text = CType(ResBuf(3), TypedValue).Value
                        LowEas.Text = CType(ResBuf(4), TypedValue).Value
                        HghNor.Text = CType(ResBuf(5), TypedValue).Value
                        HghEas.Text = CType(ResBuf(6), TypedValue).Value
                        IntVal.Text = CType(ResBuf(7), TypedValue).Value
                        ' Booleans are stored as 16-bit integers and convert back through the
                        ' Boolean properties, any nonzero value reading as True.
                        AltSet.CrdLft = CType(ResBuf(8), TypedValue).Value
                        AltSet.CrdRgt = CType(ResBuf(9), TypedValue).Value
                        AltSet.CrdTop = CType(ResBuf(10), TypedValue).Value
                        AltSet.CrdBot = CType(ResBuf(11), TypedValue).Value
                        AltSet.CrdRot = CType(ResBuf(12), TypedValue).Value
                        AltSet.DrwCol = CType(ResBuf(13), TypedValue).Value
                        AltSet.DrwTic = CType(ResBuf(14), TypedValue).Value
                        AltSet.LayNam = CType(ResBuf(15), TypedValue).Value
                        AltSet.LayLok = CType(ResBuf(16), TypedValue).Value
                        AltSet.TicSiz = CType(ResBuf(17), TypedValue).Value
                        AltSet.TxtSiz = CType(ResBuf(18), TypedValue).Value

                        '-Adjust interval
                        Call IntVal_Validating(Nothing, Nothing)

                        '-Load block reference with geometry for editing
                        BlkOid = AltBrf.BlockTableRecord
                        ' Keeping both ids makes the next save empty and refill this same block
                        ' definition and reuse this reference instead of adding new ones; WinPik
                        ' is set because the stored window counts as picked.
                        RefOid = AltBrf.ObjectId
                        WinPik = True
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, vbLf & "DS> Block (" & AltBrf.Name & ") Opened.", True)

                    End If

                End If
                DbsTrn.Commit()
            End Using
        End If
        ' The form is shown again on every path, including a cancelled pick or a block without
        ' grid XData.
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Writes the grid: checks system, window and interval, prepares the layer, block definition
    ''' and reference, draws through BuildGrids and attaches all settings as XData, all inside one
    ''' transaction that commits only after the XData is set.
    ''' </summary>
    Private Sub TbrSav_Click(sender As System.Object, e As System.EventArgs) Handles TbrSav.Click
        If GenStrings.IsValid(SysNam.Text) = True Then

            If WinPik = True Then

                '-Save alternate grid
                IntVal_Validating(Nothing, Nothing)
                ' For geographic systems the interval must also survive the snapping in
                ' BuildGrids: CInt(Tag / 0.001388888888888889) must not round to zero, or GrdInt
                ' there would become 0 and its stepping loops could not advance. For "30":
                ' 0.00833333 / 0.00138889 = 6.
                If IntVal.Tag <= 0.0 OrElse (LatLon = True AndAlso CInt(IntVal.Tag / 0.001388888888888889) = 0) Then
                    MsgBox(Prompt:="Interval Not Set", Buttons:=vbExclamation, Title:=Me.Text)
                    Exit Sub
                End If
                ' Window values come from the spin controls' text, X from the east controls and Y
                ' from the north ones; BuildGrids orders them itself, so a reversed window still
                ' works.
                Dim LlcPnt As New Point3d(GenStrings.ToDouble(LowEas.Text), GenStrings.ToDouble(LowNor.Text), 0.0)
                Dim UrcPnt As New Point3d(GenStrings.ToDouble(HghEas.Text), GenStrings.ToDouble(HghNor.Text), 0.0)
                Using DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                    '-Get modelspace to add entities
                    Dim MdlSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                    '-Ensure alt layer exists and get object id
                    Dim AltLyr As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, AltSet.LayNam, -1)
                    ' The lock flag is reapplied from LayLok on every save, so changing it in the
                    ' property grid takes effect on the next save.
                    CType(AltLyr.GetObject(OpenMode.ForWrite), LayerTableRecord).IsLocked = AltSet.LayLok

                    '-Check for existing alt block reference
                    Dim BlkDef As BlockTableRecord = Nothing
                    ' A new grid gets a fresh anonymous block; an opened one has its definition
                    ' emptied so BuildGrids redraws it from scratch rather than adding to the old
                    ' geometry.
                    If BlkOid.IsNull = True Then
                        BlkOid = SupExtDatabase.BlockAddAnon(SupExtDatabase.ActDbs).ObjectId
                        BlkDef = BlkOid.GetObject(OpenMode.ForWrite, False, True)
                    Else
                        BlkDef = BlkOid.GetObject(OpenMode.ForWrite, False, True)
                        SupExtBlockRec.EmptyContents(BlkDef, Nothing, False)
                    End If
                    BuildGrids(BlkDef, LlcPnt, UrcPnt, IntVal.Tag)

                    '-Add block reference
                    Dim AltBrf As BlockReference = Nothing
                    ' A new reference is inserted at the origin with default scale and rotation,
                    ' so the block's coordinates coincide with model space; an existing reference
                    ' keeps its position and layer.
                    If RefOid.IsNull = True Then
                        AltBrf = New BlockReference(New Point3d, BlkOid)
                        AltBrf.SetDatabaseDefaults()
                        AltBrf.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, AltSet.LayNam, -1)
                        MdlSpc.AppendEntity(AltBrf)
                        DbsTrn.AddNewlyCreatedDBObject(AltBrf, True)
                        RefOid = AltBrf.ObjectId
                    Else
                        AltBrf = RefOid.GetObject(OpenMode.ForWrite, False, True)
                    End If

                    '-Add project xdata
                    SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, AidNam)
                    ' XData needs a registered application, hence RegAppAdd just above. Entry
                    ' order is the layout TbrOpn_Click reads by index, so new entries may only be
                    ' appended.
                    Dim AltRes As New ResultBuffer
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AidNam))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "1.0"))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, SysNam.Text))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, LowNor.Text))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, LowEas.Text))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, HghNor.Text))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, HghEas.Text))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, IntVal.Text))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, GenBoolean.ToInteger(AltSet.CrdLft)))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, GenBoolean.ToInteger(AltSet.CrdRgt)))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, GenBoolean.ToInteger(AltSet.CrdTop)))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, GenBoolean.ToInteger(AltSet.CrdBot)))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, GenBoolean.ToInteger(AltSet.CrdRot)))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, AltSet.DrwCol))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, GenBoolean.ToInteger(AltSet.DrwTic)))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, AltSet.LayNam))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataInteger16, GenBoolean.ToInteger(AltSet.LayLok)))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataReal, AltSet.TicSiz))
                    AltRes.Add(New TypedValue(DxfCode.ExtendedDataReal, AltSet.TxtSiz))
                    ' Assigning XData replaces this application's earlier entries on a reused
                    ' reference.
                    AltBrf.XData = AltRes

                    '-Save the database
                    DbsTrn.Commit()
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, vbLf & "DS> Block (" & AltBrf.Name & ") Saved.", True)

                End Using

                '-Update display
                SupExtEditor.ActEdt.Regen()

            Else
                MsgBox(Prompt:="No Coordinate Window Picked", Buttons:=vbExclamation, Title:=Me.Text)
            End If
        Else
            MsgBox(Prompt:="No Alternate System Assigned", Buttons:=vbExclamation, Title:=Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Draws the grid into BlkDef. It lists the north and east values from the window and interval,
    ''' then turns each (east, north) node into a point through ProjectX. For each north value it
    ''' draws the line across all east values, then for each east value the line across all north
    ''' values, each with optional tics and end labels. The caller must pass GrdInt above zero, and
    ''' for geographic systems one that stays nonzero after snapping, or the stepping loops cannot
    ''' advance.
    ''' </summary>
    Public Sub BuildGrids(ByRef BlkDef As BlockTableRecord, LlcPnt As Point3d, UrcPnt As Point3d, GrdInt As Double)

        '-Initialize temp string
        Dim TmpStr As String = ""

        '-Center extents to increments if LatLon
        Dim SouLim As Double = Math.Min(LlcPnt.Y, UrcPnt.Y)
        ' Min and max make the corners order-free: LlcPnt (500, 900) and UrcPnt (100, 300) give
        ' west 100, south 300, east 500 and north 900.
        Dim WesLim As Double = Math.Min(LlcPnt.X, UrcPnt.X)
        Dim NorLim As Double = Math.Max(LlcPnt.Y, UrcPnt.Y)
        Dim EasLim As Double = Math.Max(LlcPnt.X, UrcPnt.X)
        ' Geographic limits and the interval are snapped to the nearest whole multiple of SecVal
        ' with CInt, which rounds halves to even; projected values are used as given.
        If LatLon = True Then
            Dim SecVal As Double = 0.001388888888888889
            SouLim = CInt(SouLim / SecVal) * SecVal
            WesLim = CInt(WesLim / SecVal) * SecVal
            NorLim = CInt(NorLim / SecVal) * SecVal
            EasLim = CInt(EasLim / SecVal) * SecVal
            GrdInt = CInt(GrdInt / SecVal) * SecVal
        End If

        '-Make north lines list
        Dim NorLst As List(Of Double) = New List(Of Double)
        ' Lines start exactly on the lower limit and step by GrdInt while not past the upper one:
        ' south 100, north 350 and interval 100 give 100, 200 and 300, after which the upper limit
        ' 350 is offered to GenDouble.CheckAdd.
        For NorVal As Double = SouLim To NorLim Step GrdInt
            NorLst.Add(NorVal)
        Next
        GenDouble.CheckAdd(NorLst, NorLim)

        '-Make east lines list
        Dim EasLst As List(Of Double) = New List(Of Double)
        ' East values are built the same way, from the west limit to the east limit.
        For EasVal As Double = WesLim To EasLim Step GrdInt
            EasLst.Add(EasVal)
        Next
        GenDouble.CheckAdd(EasLst, EasLim)

        '-Get project coordinates transform
        Using PrjCor As New ProjectX(SysNam.Text, DwgSys)

            '-Make east lines
            Dim PthNorNor As List(Of Point3d)
            ' ProjectX is built with the chosen system first and DwgSys second, the reverse of
            ' CrdPik_Click; the value of CooPnt after TransformPoint is what each path receives.
            Dim NorCrd As Double
            Dim EasCrd As Double
            Dim EasNor As Point3d
            Dim CooPnt As Point3d
            ' Each north value yields one line through every east value, so its path has one point
            ' per east value.
            For Each NorVar As Double In NorLst

                '-Refresh list for each line
                PthNorNor = New List(Of Point3d)

                '-Set text and create points
                TmpStr = IIf(LatLon = True, GenFormat.FmtLatitude(NorVar, 0), NorVar.ToString("N0"))
                ' The label is formatted once per line: latitude text for geographic systems,
                ' otherwise N0, so 4500123.6 becomes "4,500,124" with the current culture's group
                ' separator.
                For Each EasVar As Double In EasLst

                    '-Set current coordinates
                    NorCrd = EasVar
                    ' Despite the names, the point built below takes X from the east value and Y
                    ' from the north value.
                    EasCrd = NorVar

                    '-Set current point
                    CooPnt = New Point3d(NorCrd, EasCrd, 0.0)
                    Call PrjCor.TransformPoint(CooPnt)

                    '-Add to list
                    PthNorNor.Add(CooPnt)
                Next

                '-Draw east line, if tics the segment ends, else just draw
                If AltSet.DrwTic = True And NorVar > SouLim And NorVar < NorLim Then
                    ' Tics replace the line only for interior lines; the southmost and northmost
                    ' lines always get a full polyline. Each node gets a segment TicSiz to each
                    ' side, rotated about the node; the first node draws only its east half and
                    ' the last only its west half.
                    Dim TicCtr As Integer = 0
                    ' One angle, from ExtMath.AngleMath of the line's first and last points, is
                    ' shared by every tic on the line.
                    Dim TicAng As Double = ExtMath.AngleMath(PthNorNor(0), PthNorNor(PthNorNor.Count - 1))
                    For Each TicNor As Point3d In PthNorNor
                        If TicCtr = 0 Then
                            CooPnt = TicNor
                            EasNor = SupExtPoint3d.East(TicNor, AltSet.TicSiz)
                        ElseIf TicCtr = PthNorNor.Count - 1 Then
                            CooPnt = SupExtPoint3d.West(TicNor, AltSet.TicSiz)
                            EasNor = TicNor
                        Else
                            CooPnt = SupExtPoint3d.West(TicNor, AltSet.TicSiz)
                            EasNor = SupExtPoint3d.East(TicNor, AltSet.TicSiz)
                        End If
                        Dim LinOid = SupExtBlockRec.AddLine(BlkDef, CooPnt, EasNor)
                        Dim LinEnt As Line = LinOid.GetObject(OpenMode.ForWrite)
                        ' The rotation turns about the Z axis through the tic's own node, so the
                        ' node stays fixed.
                        LinEnt.TransformBy(Matrix3d.Rotation(TicAng, New Vector3d(0.0, 0.0, 1.0), TicNor))
                        LinEnt.ColorIndex = AltSet.DrwCol
                        TicCtr += 1
                    Next
                Else
                    ' Without tics, or on an edge line, the whole path becomes one lightweight
                    ' polyline in DrwCol.
                    Dim DrwPly = SupExtBlockRec.AddLwPolyline(BlkDef, PthNorNor, Nothing)
                    DrwPly.ColorIndex = AltSet.DrwCol
                End If

                '-Set line text
                If AltSet.CrdLft = True Then
                    ' Left labels hang off the line's first point: a leader TxtSiz long to the
                    ' west, and text anchored MiddleRight at twice TxtSiz west, leaving one text
                    ' size of gap; with TxtSiz 2.0 the leader ends 2.0 west and the text ends 4.0
                    ' west.
                    Dim LinOid = SupExtBlockRec.AddLine(BlkDef, PthNorNor(0), SupExtPoint3d.West(PthNorNor(0), AltSet.TxtSiz))
                    Dim LinEnt As Line = LinOid.GetObject(OpenMode.ForWrite)
                    LinEnt.ColorIndex = AltSet.DrwCol
                    Dim TxtOid = SupExtBlockRec.AddMtext(BlkDef, SupExtPoint3d.West(PthNorNor(0), AltSet.TxtSiz * 2.0), 0.0, AttachmentPoint.MiddleRight, TmpStr)
                    Dim TxtEnt As MText = TxtOid.GetObject(OpenMode.ForWrite)
                    TxtEnt.ColorIndex = AltSet.DrwCol
                    TxtEnt.TextHeight = AltSet.TxtSiz
                End If
                If AltSet.CrdRgt = True Then
                    ' Right labels mirror the left ones at the line's last point, with the text
                    ' anchored MiddleLeft so it reads away from the grid.
                    Dim LinOid = SupExtBlockRec.AddLine(BlkDef, PthNorNor(PthNorNor.Count - 1), SupExtPoint3d.East(PthNorNor(PthNorNor.Count - 1), AltSet.TxtSiz))
                    Dim LinEnt As Line = LinOid.GetObject(OpenMode.ForWrite)
                    LinEnt.ColorIndex = AltSet.DrwCol
                    Dim TxtOid = SupExtBlockRec.AddMtext(BlkDef, SupExtPoint3d.East(PthNorNor(PthNorNor.Count - 1), AltSet.TxtSiz * 2.0), 0.0, AttachmentPoint.MiddleLeft, TmpStr)
                    Dim TxtEnt As MText = TxtOid.GetObject(OpenMode.ForWrite)
                    TxtEnt.ColorIndex = AltSet.DrwCol
                    TxtEnt.TextHeight = AltSet.TxtSiz
                End If
            Next

            '-Make north lines
            Dim PthEasEas As List(Of Point3d)
            ' Each east value yields one line through every north value, built the same way; its
            ' first point is the southmost node and its last the northmost.
            For Each EasVar As Double In EasLst

                '-Refresh list for each line
                PthEasEas = New List(Of Point3d)

                '-Set text and create points
                TmpStr = IIf(LatLon = True, GenFormat.FmtLongitude(EasVar, 0), EasVar.ToString("N0"))
                For Each NorVar As Double In NorLst

                    '-Set current coordinates
                    NorCrd = EasVar
                    EasCrd = NorVar

                    '-Set current point
                    CooPnt = New Point3d(NorCrd, EasCrd, 0.0)
                    Call PrjCor.TransformPoint(CooPnt)

                    '-Add to list
                    PthEasEas.Add(CooPnt)
                Next

                '-Draw north line
                If AltSet.DrwTic = True And EasVar > WesLim And EasVar < EasLim Then
                    ' Tics again skip the westmost and eastmost lines, which stay full polylines;
                    ' the tic segments are still built east to west around each node and then
                    ' turned by this line's angle.
                    Dim TicCtr As Integer = 0
                    Dim TicAng As Double = ExtMath.AngleMath(PthEasEas(0), PthEasEas(PthEasEas.Count - 1))
                    For Each TicEas As Point3d In PthEasEas
                        If TicCtr = 0 Then
                            CooPnt = TicEas
                            EasNor = SupExtPoint3d.East(TicEas, AltSet.TicSiz)
                        ElseIf TicCtr = PthEasEas.Count - 1 Then
                            CooPnt = SupExtPoint3d.West(TicEas, AltSet.TicSiz)
                            EasNor = TicEas
                        Else
                            CooPnt = SupExtPoint3d.West(TicEas, AltSet.TicSiz)
                            EasNor = SupExtPoint3d.East(TicEas, AltSet.TicSiz)
                        End If
                        Dim LinOid = SupExtBlockRec.AddLine(BlkDef, CooPnt, EasNor)
                        Dim LinEnt As Line = LinOid.GetObject(OpenMode.ForWrite)
                        LinEnt.TransformBy(Matrix3d.Rotation(TicAng, New Vector3d(0.0, 0.0, 1.0), TicEas))
                        LinEnt.ColorIndex = AltSet.DrwCol
                        TicCtr += 1
                    Next
                Else
                    Dim DrwPly = SupExtBlockRec.AddLwPolyline(BlkDef, PthEasEas, Nothing)
                    DrwPly.ColorIndex = AltSet.DrwCol
                End If

                '-Set line text
                If AltSet.CrdBot = True Then
                    ' Bottom labels hang south of the first point: a leader TxtSiz long, text at
                    ' twice TxtSiz. Unrotated text is anchored TopCenter below the leader; with
                    ' CrdRot it is turned by pi / 2 and anchored MiddleRight, so its end faces the
                    ' leader.
                    Dim LinOid = SupExtBlockRec.AddLine(BlkDef, PthEasEas(0), SupExtPoint3d.South(PthEasEas(0), AltSet.TxtSiz))
                    Dim LinEnt As Line = LinOid.GetObject(OpenMode.ForWrite)
                    LinEnt.ColorIndex = AltSet.DrwCol
                    Dim TxtEnt As MText = Nothing
                    If AltSet.CrdRot = False Then
                        Dim TxtOid = SupExtBlockRec.AddMtext(BlkDef, SupExtPoint3d.South(PthEasEas(0), AltSet.TxtSiz * 2.0), 0.0, AttachmentPoint.TopCenter, TmpStr)
                        TxtEnt = TxtOid.GetObject(OpenMode.ForWrite)
                    Else
                        Dim TxtOid = SupExtBlockRec.AddMtext(BlkDef, SupExtPoint3d.South(PthEasEas(0), AltSet.TxtSiz * 2.0), GenDouble.DivideBy(Math.PI, 2.0), AttachmentPoint.MiddleRight, TmpStr)
                        TxtEnt = TxtOid.GetObject(OpenMode.ForWrite)
                    End If
                    TxtEnt.ColorIndex = AltSet.DrwCol
                    TxtEnt.TextHeight = AltSet.TxtSiz
                End If
                If AltSet.CrdTop = True Then
                    ' Top labels mirror this at the last point, anchored BottomCenter, or
                    ' MiddleLeft when rotated so the text begins just above the leader.
                    Dim LinOid = SupExtBlockRec.AddLine(BlkDef, PthEasEas(PthEasEas.Count - 1), SupExtPoint3d.North(PthEasEas(PthEasEas.Count - 1), AltSet.TxtSiz))
                    Dim LinEnt As Line = LinOid.GetObject(OpenMode.ForWrite)
                    LinEnt.ColorIndex = AltSet.DrwCol
                    Dim TxtEnt As MText = Nothing
                    If AltSet.CrdRot = False Then
                        Dim TxtOid = SupExtBlockRec.AddMtext(BlkDef, SupExtPoint3d.North(PthEasEas(PthEasEas.Count - 1), AltSet.TxtSiz * 2.0), 0.0, AttachmentPoint.BottomCenter, TmpStr)
                        TxtEnt = TxtOid.GetObject(OpenMode.ForWrite)
                    Else
                        Dim TxtOid = SupExtBlockRec.AddMtext(BlkDef, SupExtPoint3d.North(PthEasEas(PthEasEas.Count - 1), AltSet.TxtSiz * 2.0), GenDouble.DivideBy(Math.PI, 2.0), AttachmentPoint.MiddleLeft, TmpStr)
                        TxtEnt = TxtOid.GetObject(OpenMode.ForWrite)
                    End If
                    TxtEnt.ColorIndex = AltSet.DrwCol
                    TxtEnt.TextHeight = AltSet.TxtSiz
                End If
            Next

        End Using

    End Sub

End Class
