' Converts typed or picked coordinates from a source coordinate system to a target one and
' collects each result as a row in the ResGrd grid. Six entry methods, held in UseEnt, decide
' which box holds northing or latitude and whether degrees are read as plain numbers or DMS text.
' ProcessRow and the point pick both follow that same slot mapping. Source and target text accept
' an alias or a numeric EPSG code, which is swapped for its alias. Choosing a source moves the
' method between the projected range (1, 2) and the geographic range (3 to 6). Systems, method and
' options are saved to the registry on closing and restored on load, and the toolbar buttons
' export the grid.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class PrjCoordEntry

    ''' <summary>
    ''' Current entry method, 0 until a click handler runs or a saved value is restored; ProcessRow
    ''' refuses to convert while it is 0. Methods 1 and 2 are northing/easting and easting/northing,
    ''' 3 and 4 latitude/longitude and longitude/latitude in decimal degrees, and 5 and 6 the same
    ''' two orders as DMS text.
    ''' </summary>
    Private UseEnt As Integer = 0
    Private WasPik As Boolean = False
    ''' <summary>
    ''' Names this form's registry section and its help topic.
    ''' </summary>
    Private ObjKey As String = "PrjCrdEnt"

    Private Sub Cancel_Click() Handles Cancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Each entry handler sets the label order and UseEnt together; ProcessRow and PikPnt_Click
    ''' switch on these numbers, so the labels here must stay in step with their slot mapping.
    ''' </summary>
    Private Sub Entry1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry1.Click

        LabOne.Text = "Northing:"
        LabTwo.Text = "Easting:"
        UseEnt = 1

    End Sub

    Private Sub Entry2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry2.Click

        LabOne.Text = "Easting:"
        LabTwo.Text = "Northing:"
        UseEnt = 2

    End Sub

    Private Sub Entry3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry3.Click

        LabOne.Text = "Latitude:"
        LabTwo.Text = "Longitude:"
        UseEnt = 3

    End Sub

    Private Sub Entry4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry4.Click

        LabOne.Text = "Longitude:"
        LabTwo.Text = "Latitude:"
        UseEnt = 4

    End Sub

    ''' <summary>
    ''' Same labels as method 3, but ProcessRow reads both boxes as DMS text through Dms2DD instead
    ''' of plain numbers.
    ''' </summary>
    Private Sub Entry5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry5.Click

        LabOne.Text = "Latitude:"
        LabTwo.Text = "Longitude:"
        UseEnt = 5

    End Sub

    Private Sub Entry6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry6.Click

        LabOne.Text = "Longitude:"
        LabTwo.Text = "Latitude:"
        UseEnt = 6

    End Sub

    ''' <summary>
    ''' Selects the whole text on entry so that typing replaces the previous value.
    ''' </summary>
    Private Sub EntOne_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntOne.GotFocus

        If DotNetSupp.GenStrings.IsValid(EntOne.Text) Then

            EntOne.SelectionStart = 0
            EntOne.SelectionLength = Len(EntOne.Text)

        End If

    End Sub

    Private Sub EntTwo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntTwo.GotFocus

        If DotNetSupp.GenStrings.IsValid(EntTwo.Text) Then

            EntTwo.SelectionStart = 0
            EntTwo.SelectionLength = Len(EntTwo.Text)

        End If

    End Sub

    Private Sub EntTwo_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EntTwo.KeyDown

        ' Enter in the second box converts the pair without pressing PrcEnt.
        If e.KeyCode = Keys.Enter Then ProcessRow()

    End Sub

    Private Sub Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Help.Click, ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The system names go to the PrjGenCfg section rather than ObjKey's, and they are stored
        ' exactly as the boxes show them.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PrjGenCfg", "LstSrc", SrcTxt.Text)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PrjGenCfg", "LstTar", TarTxt.Text)

        ' UseEnt is written as text; MainForm_Load reads it back as a string and only applies it
        ' when valid, e.g. "4" restores Entry4 with the Longitude/Latitude labels.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "LstEnt", Format(UseEnt))
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ResFmt", ResFmt.Checked)

        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "Entry1", Entry1.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "Entry2", Entry2.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "Entry3", Entry3.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "Entry4", Entry4.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "Entry5", Entry5.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "Entry6", Entry6.Checked)


    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' The title gets the MapWorks prefix only outside a debugger.
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        Dim LstSrc As String = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PrjGenCfg", "LstSrc", "")
        Dim LstTar As String = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PrjGenCfg", "LstTar", "")
        Dim LstEnt As String = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "LstEnt", "")
        ResFmt.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ResFmt", False)

        ' The defaults leave Entry1 checked when nothing has been saved yet; setting Checked here
        ' does not run the click handlers, so UseEnt comes only from LstEnt below.
        Entry1.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "Entry1", True)
        Entry2.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "Entry2", False)
        Entry3.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "Entry3", False)
        Entry4.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "Entry4", False)
        Entry5.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "Entry5", False)
        Entry6.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "Entry6", False)

        ' A saved numeric value is treated as an EPSG code and replaced by its alias before
        ' display.
        If DotNetSupp.GenStrings.IsValid(LstSrc) Then
            If IsNumeric(LstSrc) Then LstSrc = Project.FindAliasFromEpsg(LstSrc)
        End If
        If DotNetSupp.GenStrings.IsValid(LstTar) Then
            If IsNumeric(LstTar) Then LstTar = Project.FindAliasFromEpsg(LstTar)
        End If

        ' Both systems are restored only as a pair; if either is missing, neither box is filled.
        ' Validating here fills descriptions and units, but UseEnt is still 0, so no method switch
        ' happens yet.
        If DotNetSupp.GenStrings.IsValid(LstSrc) And DotNetSupp.GenStrings.IsValid(LstTar) Then

            SrcTxt.Text = LstSrc
            SrcTxt_Validated(Nothing, Nothing)
            TarTxt.Text = LstTar
            TarTxt_Validated(Nothing, Nothing)

        End If

        If DotNetSupp.GenStrings.IsValid(LstEnt) Then

            ' Implicit conversion of the saved text to Integer; a value outside 1 to 6 sets UseEnt
            ' but changes no radio button or labels.
            UseEnt = LstEnt

            Select Case UseEnt

                Case 1
                    Entry1.Checked = True
                    ' Calling the click handler sets the labels that match the restored method.
                    Entry1_Click(Nothing, Nothing)
                Case 2
                    Entry2.Checked = True
                    Entry2_Click(Nothing, Nothing)
                Case 3
                    Entry3.Checked = True
                    Entry3_Click(Nothing, Nothing)
                Case 4
                    Entry4.Checked = True
                    Entry4_Click(Nothing, Nothing)
                Case 5
                    Entry5.Checked = True
                    Entry5_Click(Nothing, Nothing)
                Case 6
                    Entry6.Checked = True
                    Entry6_Click(Nothing, Nothing)

            End Select

        End If

        ResGrd.ColumnHeadersHeight = 36

        ' Runs again now that UseEnt is restored, so a saved method that does not fit the source
        ' system's type is switched to 1 or 3.
        SrcTxt_Validated(Nothing, Nothing)

        ' When run from a path containing .bundle, the systems can only be changed through SrcSel
        ' and TarSel, which set the text directly.
        If My.Application.Info.DirectoryPath.Contains(".bundle") Then
            SrcTxt.ReadOnly = True
            TarTxt.ReadOnly = True
        End If

        Cancel.Focus()

    End Sub

    Private Sub PikPnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PikPnt.Click

        ' The form is hidden while the editor waits for a point and shown again afterwards,
        ' whether or not a point was picked.
        Me.Hide()

        Dim Prompt As New PromptPointOptions(vbCrLf & "DS> Pick Point:")
        Dim PtRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(Prompt)

        If PtRes.Status = PromptStatus.OK Then

            ' Y is the northing and X the easting. They fill the boxes in the same slots, and for
            ' methods 5 and 6 in the DMS text, that ProcessRow reads for the current method.
            Select Case UseEnt
                Case 1, 3
                    EntOne.Text = PtRes.Value.Y.ToString ' nor
                    EntTwo.Text = PtRes.Value.X.ToString ' eas
                Case 2, 4
                    EntOne.Text = PtRes.Value.X.ToString ' eas
                    EntTwo.Text = PtRes.Value.Y.ToString ' nor
                Case 5
                    EntOne.Text = DotNetSupp.GenConvert.Dd2Dms(PtRes.Value.Y, 4) ' nor
                    EntTwo.Text = DotNetSupp.GenConvert.Dd2Dms(PtRes.Value.X, 4) ' eas
                Case 6
                    EntOne.Text = DotNetSupp.GenConvert.Dd2Dms(PtRes.Value.X, 4) ' eas
                    EntTwo.Text = DotNetSupp.GenConvert.Dd2Dms(PtRes.Value.Y, 4) ' nor
            End Select

            WasPik = True

            EntTwo.Focus()

            ' The picked point is converted straight away, as if PrcEnt had been pressed.
            ProcessRow()

        End If

        Me.Show()

    End Sub

    Private Sub PrcEnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrcEnt.Click

        ProcessRow()

    End Sub

    Private Sub SrcSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SrcSel.Click

        ' An empty string from SelectSystem leaves the current system untouched.
        Dim SrcTxtTxt As String = Project.SelectSystem(SrcTxt.Text)

        If SrcTxtTxt.Length > 0 Then

            SrcTxt.Text = SrcTxtTxt
            SrcTxt_Validated(Nothing, Nothing)

        End If

    End Sub

    Private Sub SrcTxt_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SrcTxt.Validated

        If SrcTxt.TextLength > 0 Then

            ' Numeric text is taken as an EPSG code and replaced by the matching alias before the
            ' details are looked up.
            If IsNumeric(SrcTxt.Text) Then SrcTxt.Text = Project.FindAliasFromEpsg(SrcTxt.Text)

            Dim Src = Project.SystemDetails(SrcTxt.Text)
            SrcDes.Text = Project.DisplayDescription(Src)

            ' Both unit labels take the source system's unit.
            UniOne.Text = SupExtUnits.UnitName(Src.UniVal).ToCase(DotNetSupp.GenStrings.CaseMethod.PROPER)
            UniTwo.Text = SupExtUnits.UnitName(Src.UniVal).ToCase(DotNetSupp.GenStrings.CaseMethod.PROPER)

            ' Keeps the method within the system type. A projected source ("P") forces method 1
            ' when a degree method (3 to 6) was active, and a geographic one ("G") forces method 3
            ' when method 1 or 2 was active. Other types and UseEnt 0 are left alone; e.g. UseEnt
            ' 5 with a "P" source becomes 1 with Northing/Easting labels.
            If UseEnt > 0 Then

                If Src.SysTyp = "P" Then

                    If UseEnt > 2 Then Entry1_Click(Nothing, Nothing)

                ElseIf Src.SysTyp = "G" Then

                    If UseEnt < 3 Then Entry3_Click(Nothing, Nothing)

                End If

            End If

        End If

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    Private Sub TarSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TarSel.Click

        Dim TarTxtTxt As String = Project.SelectSystem(TarTxt.Text)

        If TarTxtTxt.Length > 0 Then

            TarTxt.Text = TarTxtTxt
            TarTxt_Validated(Nothing, Nothing)

        End If

    End Sub

    Private Sub TarTxt_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TarTxt.Validated

        ' Works like the source check but only fills the description; entry method and units
        ' follow the source alone.
        If TarTxt.TextLength > 0 Then

            If IsNumeric(TarTxt.Text) Then TarTxt.Text = Project.FindAliasFromEpsg(TarTxt.Text)

            Dim Tar = Project.SystemDetails(TarTxt.Text)
            TarDes.Text = Project.DisplayDescription(Tar)

        End If

    End Sub

    Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
        ' The toolbar handlers pass the whole ResGrd to export helpers; TbrNew only clears the
        ' rows.
        DotNetSupp.GenDataGrid.SendToClipboard(ResGrd)
    End Sub

    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click

        DotNetSupp.GenDataGrid.SendToExcel(ResGrd, False)

    End Sub

    Private Sub TbrNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrNew.Click

        ResGrd.Rows.Clear()

    End Sub

    Private Sub TbrPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPrt.Click

        DotNetSupp.GenDataGrid.SendToBrowser(ResGrd, "")

    End Sub

    Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click

        DotNetSupp.GenDataGrid.SendToFile(ResGrd)

    End Sub

    Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click

        SupExtDataGrid.SendToTable(ResGrd)

    End Sub

    Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click

        DotNetSupp.GenDataGrid.SendToWord(ResGrd, False)

    End Sub

    ''' <summary>
    ''' For a geographic type ("G") only the degree methods 3 to 6 are enabled, and a checked method
    ''' 1 or 2 moves to Entry3. Any other type enables only methods 1 and 2 and moves a checked
    ''' degree method to Entry1. Only Checked and Enabled change here, not UseEnt or the labels.
    ''' </summary>
    Private Sub DoGraySet(ByVal SrcTyp As String)

        If SrcTyp = "G" Then

            Entry1.Enabled = False
            Entry2.Enabled = False

            Entry3.Enabled = True
            Entry4.Enabled = True
            Entry5.Enabled = True
            Entry6.Enabled = True

            If Entry1.Checked Or Entry2.Checked Then Entry3.Checked = True

        Else

            Entry1.Enabled = True
            Entry2.Enabled = True

            Entry3.Enabled = False
            Entry4.Enabled = False
            Entry5.Enabled = False
            Entry6.Enabled = False

            If Entry3.Checked Or Entry4.Checked Or Entry5.Checked Or Entry6.Checked Then Entry1.Checked = True

        End If

    End Sub

    Private Sub ProcessRow()

        ' Nothing happens unless both boxes pass IsValid.
        If DotNetSupp.GenStrings.IsValid(EntOne.Text) And DotNetSupp.GenStrings.IsValid(EntTwo.Text) Then

            Dim Valid As Boolean = True
            Dim No1 As Double
            Dim No2 As Double

            ' No1 always ends up as northing or latitude and No2 as easting or longitude, whatever
            ' box order the method uses. E.g. method 2 with EntOne "500000" and EntTwo "4200000"
            ' gives No1 = 4200000 and No2 = 500000. Text that is not a number makes the implicit
            ' conversion throw.
            Select Case UseEnt

                Case 1, 3
                    No1 = EntOne.Text ' nor
                    No2 = EntTwo.Text ' eas
                Case 2, 4
                    No1 = EntTwo.Text ' nor
                    No2 = EntOne.Text ' eas
                Case 5
                    No1 = DotNetSupp.GenConvert.Dms2DD(EntOne.Text) ' nor
                    No2 = DotNetSupp.GenConvert.Dms2DD(EntTwo.Text) ' eas
                Case 6
                    No1 = DotNetSupp.GenConvert.Dms2DD(EntTwo.Text) ' nor
                    No2 = DotNetSupp.GenConvert.Dms2DD(EntOne.Text) ' eas
                Case Else
                    MsgBox("No Entry Method Selected", MsgBoxStyle.Exclamation, Me.Text)
                    Valid = False
            End Select

            If Valid = True Then

                ' Point3d takes X first, so easting or longitude goes in X and northing or
                ' latitude in Y, e.g. (500000, 4200000, 0) from the example above.
                Dim Pt As New Point3d(No2, No1, 0)

                Dim Res = Project.TransformPoint(SrcTxt.Text, TarTxt.Text, Pt)

                ' Each result row holds the source name, input north and east, the target name,
                ' and output north (Res.Y) and east (Res.X), all to four decimals, so 45.5 becomes
                ' 45.5000. The new row is selected and scrolled into view.
                If SupExtPoint3d.IsValid(Res) Then

                    ResGrd.Rows.Add(SrcTxt.Text, No1.ToString("0.0000"), No2.ToString("0.0000"), TarTxt.Text, Res.Y.ToString("0.0000"), Res.X.ToString("0.0000"))

                    ResGrd.Rows(ResGrd.Rows.Count - 1).Selected = True
                    ResGrd.FirstDisplayedScrollingRowIndex = ResGrd.Rows.Count - 1

                Else

                    MsgBox("Error Projecting Coordinates", MsgBoxStyle.Exclamation, Me.Text)

                End If

                ' Focus returns to the first box for the next entry, after success or error.
                EntOne.Focus()

            End If

        End If

    End Sub

End Class
