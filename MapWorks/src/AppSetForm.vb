' Edits the application settings and two point tables in one dialog, and applies them only when
' Accept is pressed. On load, the current MapDefault values are copied into a separate settings
' object shown in a property grid. The description replacement and auto format dictionaries from
' Points are copied into two grids. Accept validates the numeric auto format cells first, then
' copies everything back, rebuilds both dictionaries and writes them to the data folder. The
' expanded state of each top-level property grid category is read from the registry on load and
' written back on every close, whether by Accept or Cancel.
Imports DotNetSupp

Public Class AppSetForm

    '==========================================================================================
    '
    '   Main Form Class
    '
    '==========================================================================================

    ' Settings object shown in the property grid

    Dim SetObj As New AppSetClass
    ''' <summary>
    ''' Root item of the property grid, found in MainForm_Load by walking up from the selected item.
    ''' Its children are the top-level categories whose expanded state is saved. It stays Nothing
    ''' until Load has run, and FormClosing relies on Load having set it.
    ''' </summary>
    Dim PrpTop As GridItem = Nothing
    ''' <summary>
    ''' Used both as the registry subkey that holds the category expansion flags and as the help
    ''' topic passed to ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "AppSetDia"

    '==========================================================================================
    '
    '   Local routines
    '
    '==========================================================================================

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' Validation runs before anything is copied. A bad scale or rotation cell therefore leaves
        ' MapDefault, the registry, the dictionaries and the files untouched, and the dialog stays
        ' open for correction.
        If Not AutNumOk() Then

            MsgBox("Scale and rotation must be numbers", vbExclamation, Me.Text)

            Exit Sub

        End If

        ' Set the application equal to the form contents

        MapDefault.AliStaFmt = SetObj.AliStaFmt
        MapDefault.AliLeaFmt = SetObj.AliLeaFmt
        MapDefault.DisDwgWrn = SetObj.DisDwgWrn
        MapDefault.DisGlyTog = SetObj.DisGlyTog
        MapDefault.DisFldOff = SetObj.DisFldOff
        MapDefault.DisPlnLtp = SetObj.DisPlnLtp
        ' GenDatFol is copied here, before the tables are saved below. As a result, default.drt
        ' and default.aft are written into the newly chosen data folder rather than the previous
        ' one.
        MapDefault.GenDatFol = SetObj.GenDatFol
        MapDefault.GenPntFol = SetObj.GenPntFol
        MapDefault.GenSymFol = SetObj.GenSymFol
        MapDefault.GenWebFol = SetObj.GenWebFol
        MapDefault.GenBrgSpc = SetObj.GenBrgSpc
        MapDefault.GenDynTbl = SetObj.GenDynTbl
        MapDefault.GenDynUpd = SetObj.GenDynUpd
        MapDefault.GenMakMpo = SetObj.GenMakMpo
        MapDefault.GenMidOrd = SetObj.GenMidOrd
        MapDefault.GenTrnCmd = SetObj.GenTrnCmd
        MapDefault.GenUseAzi = SetObj.GenUseAzi
        MapDefault.GeoBorBlk = SetObj.GeoBorBlk
        MapDefault.GeoBorLay = SetObj.GeoBorLay
        MapDefault.GeoBorScl = SetObj.GeoBorScl
        MapDefault.GeoBorTag = SetObj.GeoBorTag
        MapDefault.GeoCstFil = SetObj.GeoCstFil
        MapDefault.HtmBakCol = SetObj.HtmBakCol
        MapDefault.HtmBdrCol = SetObj.HtmBdrCol
        MapDefault.HtmForCol = SetObj.HtmForCol
        MapDefault.HtmFntNam = SetObj.HtmFntNam
        MapDefault.HtmFntSiz = SetObj.HtmFntSiz
        MapDefault.LblAreTpl = SetObj.LblAreTpl

        MapDefault.LblCrvTop = SetObj.LblCrvTop
        MapDefault.LblCrvBot = SetObj.LblCrvBot
        MapDefault.LblCrvSpc = SetObj.LblCrvSpc
        MapDefault.LblCrvMin = SetObj.LblCrvMin

        MapDefault.LblLinBlk = SetObj.LblLinBlk
        MapDefault.LblLinVis = SetObj.LblLinVis
        MapDefault.LblLinTop = SetObj.LblLinTop
        MapDefault.LblLinBot = SetObj.LblLinBot
        MapDefault.LblLinMin = SetObj.LblLinMin

        MapDefault.LblLeaCrd = SetObj.LblLeaCrd
        MapDefault.LblLeaCrv = SetObj.LblLeaCrv
        MapDefault.LblLeaLin = SetObj.LblLeaLin
        MapDefault.LblSlpTpl = SetObj.LblSlpTpl
        MapDefault.LblSizUpd = SetObj.LblSizUpd
        MapDefault.LblTxtOri = SetObj.LblTxtOri
        MapDefault.ParIncExt = SetObj.ParIncExt
        MapDefault.PntAttNam = SetObj.PntAttNam
        MapDefault.PntAttDes = SetObj.PntAttDes
        MapDefault.PntAttElv = SetObj.PntAttElv
        MapDefault.PntDecTol = SetObj.PntDecTol
        MapDefault.PntPmtDes = SetObj.PntPmtDes
        MapDefault.PntPmtElv = SetObj.PntPmtElv
        MapDefault.PntSymNam = SetObj.PntSymNam
        MapDefault.PntSizUpd = SetObj.PntSizUpd
        MapDefault.PntTxtFmt = SetObj.PntTxtFmt
        MapDefault.SurColMaj = SetObj.SurColMaj
        MapDefault.SurColMin = SetObj.SurColMin
        MapDefault.SurDrwCon = SetObj.SurDrwCon
        MapDefault.SurDrwInt = SetObj.SurDrwInt
        MapDefault.SurDrwMax = SetObj.SurDrwMax
        MapDefault.SurDrwBnd = SetObj.SurDrwBnd
        MapDefault.SurDrwTin = SetObj.SurDrwTin
        MapDefault.SurSptFmt = SetObj.SurSptFmt
        MapDefault.SurTinMth = SetObj.SurTinMth

        ' The update settings are copied only when AppSupport.AppDllUpd is set, the same condition
        ' under which Load fills them. Otherwise MapDefault keeps its update values whatever the
        ' grid shows.
        If AppSupport.AppDllUpd

            MapDefault.UpdDatSrc = SetObj.UpdDatSrc
            MapDefault.UpdLstDat = SetObj.UpdLstDat
            MapDefault.UpdNumDay = SetObj.UpdNumDay
            MapDefault.UpdChkNow = SetObj.UpdChkNow

            AppSupport.AppChkNow = SetObj.UpdChkNow

        End If

        ' Write descriptions flag to registry

        GenRegistry.RegPutValue("MapWorks", "AppPntSet", "DesReg", DesReg.Checked)
        ' Both checkbox states are stored under the AppPntSet key: the description checkbox as
        ' DesReg and the auto format toggle as PntFmt. Cancel skips this, so the registry keeps
        ' its earlier values.
        GenRegistry.RegPutValue("MapWorks", "AppPntSet", "PntFmt", AutTog.Checked)

        ' Save the full descriptions to file with setting the dictionary first

        If DrtGrd.RowCount > 1

            ' The dictionary is rebuilt from scratch, so rows deleted in the grid vanish from it.
            ' When the grid holds no data row, the whole block is skipped and the dictionary and
            ' file keep their earlier contents.
            Points.DesDic.Clear()

            ' The loop stops one short of the final row, which no grid loop in this form reads as
            ' data. RowCount > 1 above therefore means at least one row will be read.
            For i As Integer = 0 To DrtGrd.RowCount - 2

                ' Convert.ToString turns an empty cell (Nothing) into an empty string, so blank
                ' cells become empty keys or values instead of failing. Keys are trimmed, so " BM"
                ' and "BM" are treated as the same entry.
                Dim FndRaw As String = Convert.ToString(DrtGrd(0, i).Value).Trim
                Dim RepFul As String = Convert.ToString(DrtGrd(1, i).Value).Trim

                ' When keys repeat, the first row wins and later ones are dropped without notice.
                ' For example, rows BM→Benchmark followed by BM→Bench mark store only Benchmark.
                If Not Points.DesDic.ContainsKey(FndRaw)

                    Points.DesDic.Add(FndRaw, RepFul)

                End If

            Next

            ' The rebuilt dictionary is written to default.drt in the data folder that was just
            ' set from the settings object.
            Points.FullDescWrite(Points.DesDic, MapDefault.GenDatFol & "\" & "default.drt")

        End If

        ' Save the auto format to file with setting the dictionary first

        If AutGrd.RowCount > 1

            ' Uses the same rebuild rule as the description table: Points.AutDic is cleared and
            ' refilled only when the grid holds at least one data row.
            Points.AutDic.Clear()

            For i As Integer = 0 To AutGrd.RowCount - 2

                ' Keys are trimmed and cells are looked up by column name here, while the
                ' description grid is read by column index.
                Dim FndRaw As String = Convert.ToString(AutGrd("AutFnd", i).Value).Trim

                ' The first row per key wins, the same rule AutNumOk uses. Every row that reaches
                ' the CDbl calls below has therefore already passed that check.
                If Not Points.AutDic.ContainsKey(FndRaw)

                    Dim AutRec As New Points.PointFormat

                    AutRec.VisSta = Convert.ToString(AutGrd("AutVis", i).Value).Trim
                    AutRec.InsLay = Convert.ToString(AutGrd("AutIns", i).Value).Trim
                    AutRec.InsCol = Convert.ToString(AutGrd("AutCol", i).Value).Trim
                    AutRec.PntLay = Convert.ToString(AutGrd("AutPnt", i).Value).Trim
                    AutRec.ElvLay = Convert.ToString(AutGrd("AutElv", i).Value).Trim
                    AutRec.DesLay = Convert.ToString(AutGrd("AutDes", i).Value).Trim
                    ' CDbl parses with the current culture. AutNumOk has already checked these
                    ' cells before anything was changed.
                    AutRec.SclFac = CDbl(AutGrd("AutScl", i).Value.ToString.Trim)
                    AutRec.RotAng = CDbl(AutGrd("AutRot", i).Value.ToString.Trim)

                    Points.AutDic.Add(FndRaw, AutRec)

                End If

            Next

            Points.AutoFormatWrite(Points.AutDic, MapDefault.GenDatFol & "\" & "default.aft")

        End If

        '' Trigger settings immediately

        AppSupport.AppMidOrd = SetObj.GenMidOrd
        AppSupport.AppDynUpd = SetObj.GenDynUpd

        ' Closing raises FormClosing, which saves the category expansion state, so Accept and
        ' Cancel both persist it.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns False as soon as one scale or rotation cell fails CDbl, and checks only the first
    ''' row for each trimmed key, which are the rows Accept keeps. For example, a second TREE row
    ''' with scale "x" is ignored because Accept would drop it. A single TREE row with rotation "x",
    ''' or with an empty rotation cell, makes the result False.
    ''' </summary>
    Private Function AutNumOk() As Boolean

        Dim Seen As New HashSet(Of String)

        For i As Integer = 0 To AutGrd.RowCount - 2

            ' HashSet.Add returns False for a key already seen, so duplicate rows skip the numeric
            ' test.
            If Seen.Add(Convert.ToString(AutGrd("AutFnd", i).Value).Trim) Then

                Try
                    ' The sum itself is unused; the line only forces both strings through CDbl.
                    ' CDbl throws InvalidCastException for text that is not a number, including an
                    ' empty cell turned into "" by Convert.ToString.
                    Dim Tst As Double = CDbl(Convert.ToString(AutGrd("AutScl", i).Value).Trim) + CDbl(Convert.ToString(AutGrd("AutRot", i).Value).Trim)
                Catch ex As InvalidCastException
                    Return False
                End Try

            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' Closes without copying anything back, so MapDefault, the dictionaries and the files keep
    ''' their values. Only the category expansion state is saved, by FormClosing.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes one registry value per top-level category, named Exp plus a three-digit index; for
    ''' example, the third category is stored as Exp002. The names depend only on position, so the
    ''' flags line up with MainForm_Load only while the category order stays the same.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        For hdr As Integer = 0 To PrpTop.GridItems.Count - 1

            GenRegistry.RegPutValue("MapWorks", ObjKey, "Exp" & (hdr).ToString("000"), PrpTop.GridItems(hdr).Expanded)

        Next

    End Sub

    ''' <summary>
    ''' Copies MapDefault into SetObj, binds it to the property grid, loads both tables from the
    ''' Points dictionaries, then restores category expansion. The grids hold their own copies of
    ''' the values, so nothing reaches Points until Accept rebuilds its dictionaries.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' The MapWorks prefix is added only when no debugger is attached, so a debug run shows the
        ' bare title.
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' The unit description is appended in parentheses after the optional prefix, in every
        ' case.
        Text &= "  (Units: " & SupExtUnits.InsUniDes() & ")"

        ' Fill default table with current setup

        SetObj.AliStaFmt = MapDefault.AliStaFmt
        SetObj.AliLeaFmt = MapDefault.AliLeaFmt
        SetObj.DisDwgWrn = MapDefault.DisDwgWrn
        SetObj.DisFldOff = MapDefault.DisFldOff
        SetObj.DisGlyTog = MapDefault.DisGlyTog
        SetObj.DisPlnLtp = MapDefault.DisPlnLtp
        SetObj.GenDatFol = MapDefault.GenDatFol
        SetObj.GenPntFol = MapDefault.GenPntFol
        SetObj.GenSymFol = MapDefault.GenSymFol
        SetObj.GenWebFol = MapDefault.GenWebFol
        SetObj.GenBrgSpc = MapDefault.GenBrgSpc
        SetObj.GenDynTbl = MapDefault.GenDynTbl
        SetObj.GenDynUpd = MapDefault.GenDynUpd
        SetObj.GenMakMpo = MapDefault.GenMakMpo
        SetObj.GenMidOrd = MapDefault.GenMidOrd
        SetObj.GenTrnCmd = MapDefault.GenTrnCmd
        SetObj.GenUseAzi = MapDefault.GenUseAzi
        SetObj.GeoBorBlk = MapDefault.GeoBorBlk
        SetObj.GeoBorLay = MapDefault.GeoBorLay
        SetObj.GeoBorScl = MapDefault.GeoBorScl
        SetObj.GeoBorTag = MapDefault.GeoBorTag
        SetObj.GeoCstFil = MapDefault.GeoCstFil
        SetObj.HtmBakCol = MapDefault.HtmBakCol
        SetObj.HtmBdrCol = MapDefault.HtmBdrCol
        SetObj.HtmForCol = MapDefault.HtmForCol
        SetObj.HtmFntNam = MapDefault.HtmFntNam
        SetObj.HtmFntSiz = MapDefault.HtmFntSiz
        SetObj.LblAreTpl = MapDefault.LblAreTpl

        SetObj.LblCrvTop = MapDefault.LblCrvTop
        SetObj.LblCrvBot = MapDefault.LblCrvBot
        SetObj.LblCrvSpc = MapDefault.LblCrvSpc
        SetObj.LblCrvMin = MapDefault.LblCrvMin

        SetObj.LblLinBlk = MapDefault.LblLinBlk
        SetObj.LblLinVis = MapDefault.LblLinVis
        SetObj.LblLinTop = MapDefault.LblLinTop
        SetObj.LblLinBot = MapDefault.LblLinBot
        SetObj.LblLinMin = MapDefault.LblLinMin

        SetObj.LblLeaCrd = MapDefault.LblLeaCrd
        SetObj.LblLeaCrv = MapDefault.LblLeaCrv
        SetObj.LblLeaLin = MapDefault.LblLeaLin
        SetObj.LblSlpTpl = MapDefault.LblSlpTpl
        SetObj.LblSizUpd = MapDefault.LblSizUpd
        SetObj.LblTxtOri = MapDefault.LblTxtOri
        SetObj.ParIncExt = MapDefault.ParIncExt
        SetObj.PntAttNam = MapDefault.PntAttNam
        SetObj.PntAttDes = MapDefault.PntAttDes
        SetObj.PntAttElv = MapDefault.PntAttElv
        SetObj.PntDecTol = MapDefault.PntDecTol
        SetObj.PntPmtDes = MapDefault.PntPmtDes
        SetObj.PntPmtElv = MapDefault.PntPmtElv
        SetObj.PntSymNam = MapDefault.PntSymNam
        SetObj.PntSizUpd = MapDefault.PntSizUpd
        SetObj.PntTxtFmt = MapDefault.PntTxtFmt
        SetObj.SurColMaj = MapDefault.SurColMaj
        SetObj.SurColMin = MapDefault.SurColMin
        SetObj.SurDrwCon = MapDefault.SurDrwCon
        SetObj.SurDrwInt = MapDefault.SurDrwInt
        SetObj.SurDrwMax = MapDefault.SurDrwMax
        SetObj.SurDrwBnd = MapDefault.SurDrwBnd
        SetObj.SurDrwTin = MapDefault.SurDrwTin
        SetObj.SurSptFmt = MapDefault.SurSptFmt
        SetObj.SurTinMth = MapDefault.SurTinMth

        ' Update settings are loaded only when AppSupport.AppDllUpd is set. Otherwise SetObj keeps
        ' its own initial values for them, and Accept does not copy them back either.
        If AppSupport.AppDllUpd

            SetObj.UpdDatSrc = MapDefault.UpdDatSrc
            SetObj.UpdLstDat = MapDefault.UpdLstDat
            SetObj.UpdNumDay = MapDefault.UpdNumDay
            SetObj.UpdChkNow = MapDefault.UpdChkNow

        End If

        ' SetObj is bound only after all its values are set, so the grid shows the loaded values
        ' from the start.
        PrpGrd.SelectedObject = SetObj

        '' Load the full description format

        If Points.DesDic.Count > 0

            For Each Rec In Points.DesDic

                DrtGrd.Rows.Add(Rec.Key, Rec.Value)

            Next

        End If

        '' Load the auto format

        If Points.AutDic.Count > 0

            For Each Rec In Points.AutDic

                ' Values are passed by position, so the grid's column order must be: key, the six
                ' text fields, scale, then rotation. Accept and the exports read these cells back
                ' by column name.
                AutGrd.Rows.Add(Rec.Key, Rec.Value.VisSta, Rec.Value.InsLay, Rec.Value.InsCol,
                                Rec.Value.PntLay, Rec.Value.ElvLay, Rec.Value.DesLay,
                                Rec.Value.SclFac, Rec.Value.RotAng)

            Next

        End If

        ' The root item is found by climbing Parent links from the selected item until an item has
        ' no parent. Its GridItems are the top-level categories.
        PrpTop = PrpGrd.SelectedGridItem

        While Not PrpTop.Parent Is Nothing

            PrpTop = PrpTop.Parent

        End While

        If PrpTop IsNot Nothing

            For hdr As Integer = 0 To PrpTop.GridItems.Count - 1

                ' A category with no stored value gets the default True and opens expanded. Stored
                ' values are converted with CBool.
                PrpTop.GridItems(hdr).Expanded = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "Exp" & (hdr).ToString("000"), True))

            Next

            GenForms.MoveSplitter(PrpGrd, 175)

        End If

        ' This must follow the restore loop. When AppDllUpd is not set, the Updates category is
        ' collapsed regardless of its stored flag, which the loop would otherwise apply.
        If AppSupport.AppDllUpd Then Exit Sub

        PrpTop.GridItems("Updates").Expanded = False

    End Sub

    ''' <summary>
    ''' When the form becomes visible, it is centred on its parent unless its whole rectangle fits
    ''' inside a single screen's working area. Contains requires full containment, so a window
    ''' straddling two monitors, or partly off screen, is also recentred.
    ''' </summary>
    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged

        If Visible Then

            Dim MapVis As Boolean = False

            For Each Scr As Screen In Screen.AllScreens

                If Scr.WorkingArea.Contains(New Rectangle(Left, Top, Width, Height)) Then

                    MapVis = True

                    Exit For

                End If

            Next

            If Not MapVis Then

                Me.CenterToParent()

            End If

        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ' Show the help topic for this dialog

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

    End Sub

    Private Sub AutCpy_Click(sender As Object, e As EventArgs) Handles AutCpy.Click

        ' Send grid to the clipboard

        GenDataGrid.SendToClipboard(AutGrd)

    End Sub

    Private Sub AutExl_Click(sender As Object, e As EventArgs) Handles AutExl.Click

        ' Send grid to Excel

        GenDataGrid.SendToExcel(AutGrd, False)

    End Sub

    ''' <summary>
    ''' Writes the grid to a chosen .aft file using the same trim and first-key-wins rules as
    ''' Accept. It leaves Points.AutDic and default.aft unchanged.
    ''' </summary>
    Private Sub AutExp_Click(sender As Object, e As EventArgs) Handles AutExp.Click

        ' RowCount > 1 means at least one data row besides the final one. Otherwise a message is
        ' shown and no file dialog opens.
        If AutGrd.RowCount > 1

            ' Select the file name

            Using ExpDia As New SaveFileDialog

                ExpDia.Filter = "Auto Format Tables (*.aft)|*.aft"
                ExpDia.Title = "Export File"

                If ExpDia.ShowDialog = DialogResult.OK

                    Dim AutDic As New Dictionary(Of String, Points.PointFormat)

                    ' Add each row to the dictionary

                    For i As Integer = 0 To AutGrd.RowCount - 2

                        Dim FndRaw As String = AutGrd("AutFnd", i).Value.ToString.Trim

                        If Not AutDic.ContainsKey(FndRaw)

                            Dim AutRec As New Points.PointFormat

                            AutRec.VisSta = AutGrd("AutVis", i).Value.ToString.Trim
                            AutRec.InsLay = AutGrd("AutIns", i).Value.ToString.Trim
                            AutRec.InsCol = AutGrd("AutCol", i).Value.ToString.Trim
                            AutRec.PntLay = AutGrd("AutPnt", i).Value.ToString.Trim
                            AutRec.ElvLay = AutGrd("AutElv", i).Value.ToString.Trim
                            AutRec.DesLay = AutGrd("AutDes", i).Value.ToString.Trim
                            AutRec.SclFac = CDbl(AutGrd("AutScl", i).Value.ToString.Trim)
                            AutRec.RotAng = CDbl(AutGrd("AutRot", i).Value.ToString.Trim)

                            AutDic.Add(FndRaw, AutRec)

                        End If

                    Next

                    ' Write the dictionary to the file

                    Points.AutoFormatWrite(AutDic, ExpDia.FileName)

                End If

            End Using

        Else

            MsgBox("Nothing to Write", vbExclamation, Me.Text)

        End If

    End Sub

    ''' <summary>
    ''' Reads an .aft file into a fresh dictionary and replaces the grid's rows only when something
    ''' was read; an empty result leaves the grid as it was. The loaded rows reach Points and
    ''' default.aft only when Accept is pressed.
    ''' </summary>
    Private Sub AutImp_Click(sender As Object, e As EventArgs) Handles AutImp.Click

        ' Read the flat file into the dictionary

        Using ImpDia As New OpenFileDialog

            ImpDia.Filter = "Auto Format Tables (*.aft)|*.aft"
            ImpDia.Title = "Import File"

            If ImpDia.ShowDialog = DialogResult.OK

                Dim AutDic As New Dictionary(Of String, Points.PointFormat)

                Points.AutoFormatRead(AutDic, ImpDia.FileName)

                If AutDic.Count > 0

                    ' Clear out the grid

                    AutGrd.Rows.Clear()

                    ' Store the dictionary in the array

                    For Each Rec In AutDic

                        ' Each new row is filled by column name, so this load does not depend on
                        ' column order, unlike the positional Rows.Add in MainForm_Load.
                        Dim Idx As Integer = AutGrd.Rows.Add()

                        AutGrd.Rows(Idx).Cells("AutFnd").Value = Rec.Key
                        AutGrd.Rows(Idx).Cells("AutVis").Value = Rec.Value.VisSta
                        AutGrd.Rows(Idx).Cells("AutIns").Value = Rec.Value.InsLay
                        AutGrd.Rows(Idx).Cells("AutCol").Value = Rec.Value.InsCol
                        AutGrd.Rows(Idx).Cells("AutPnt").Value = Rec.Value.PntLay
                        AutGrd.Rows(Idx).Cells("AutElv").Value = Rec.Value.ElvLay
                        AutGrd.Rows(Idx).Cells("AutDes").Value = Rec.Value.DesLay
                        AutGrd.Rows(Idx).Cells("AutScl").Value = Rec.Value.SclFac
                        AutGrd.Rows(Idx).Cells("AutRot").Value = Rec.Value.RotAng

                    Next

                End If

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Committing on every dirty change puts the edit into the cell's Value at once, rather than
    ''' only when the cell is left. The values read by Accept and the export buttons then include
    ''' the cell being edited.
    ''' </summary>
    Private Sub AutGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles AutGrd.CurrentCellDirtyStateChanged

        ' Commit cell change instantly

        If AutGrd.IsCurrentCellDirty Then

            AutGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)

        End If

    End Sub

    Private Sub AutPrt_Click(sender As Object, e As EventArgs) Handles AutPrt.Click

        'Send the Grid to the default browser

        GenDataGrid.SendToBrowser(AutGrd, "")

    End Sub

    Private Sub AutSrt_Click(sender As Object, e As EventArgs) Handles AutSrt.Click

        ' Sort grid in ascending order

        GenDataGrid.Sort(AutGrd, 0, "A")

    End Sub

    Private Sub AutWrd_Click(sender As Object, e As EventArgs) Handles AutWrd.Click

        'Send the Grid to a Word Table

        GenDataGrid.SendToWord(AutGrd, False)

    End Sub

    Private Sub DrtCpy_Click(sender As Object, e As EventArgs) Handles DrtCpy.Click

        GenDataGrid.SendToClipboard(DrtGrd)

    End Sub

    Private Sub DrtExl_Click(sender As Object, e As EventArgs) Handles DrtExl.Click

        GenDataGrid.SendToExcel(DrtGrd, False)

    End Sub

    ''' <summary>
    ''' Works like the auto format export: later rows for a repeated key are dropped and blank cells
    ''' become empty strings. The file is written without changing Points.DesDic or default.drt.
    ''' </summary>
    Private Sub DrtExp_Click(sender As Object, e As EventArgs) Handles DrtExp.Click

        If DrtGrd.RowCount > 1

            ' Select the file name

            Using ExpDia As New SaveFileDialog

                ExpDia.Filter = "Description Replacement Tables (*.drt)|*.drt"
                ExpDia.Title = "Export File"

                If ExpDia.ShowDialog = DialogResult.OK

                    Dim DesDic As New Dictionary(Of String, String)

                    ' Add each row to the dictionary

                    For i As Integer = 0 To DrtGrd.RowCount - 2

                        Dim FndRaw As String = Convert.ToString(DrtGrd(0, i).Value).Trim
                        Dim RepFul As String = Convert.ToString(DrtGrd(1, i).Value).Trim

                        If Not DesDic.ContainsKey(FndRaw)

                            DesDic.Add(FndRaw, RepFul)

                        End If

                    Next

                    ' Write the dictionary to the file

                    Points.FullDescWrite(DesDic, ExpDia.FileName)

                End If

            End Using

        Else

            MsgBox("Nothing to Write", vbExclamation, Me.Text)

        End If

    End Sub

    ''' <summary>
    ''' Replaces the grid only when the file yielded at least one entry. The change is saved to
    ''' Points and default.drt only by Accept.
    ''' </summary>
    Private Sub DrtImp_Click(sender As Object, e As EventArgs) Handles DrtImp.Click

        ' Read the flat file into the dictionary

        Using ImpDia As New OpenFileDialog

            ImpDia.Filter = "Description Replacement Tables (*.drt)|*.drt"
            ImpDia.Title = "Import File"

            If ImpDia.ShowDialog = DialogResult.OK

                Dim DesDic As New Dictionary(Of String, String)

                Points.FullDescRead(DesDic, ImpDia.FileName)

                If DesDic.Count > 0

                    ' Clear out the grid

                    DrtGrd.Rows.Clear()

                    ' Store the dictionary in the array

                    For Each Rec In DesDic

                        DrtGrd.Rows.Add(Rec.Key, Rec.Value)

                    Next

                End If

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Uses the same commit-on-change as the auto format grid, so DrtGrd cell values are current
    ''' when Accept or an export reads them.
    ''' </summary>
    Private Sub DrtGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DrtGrd.CurrentCellDirtyStateChanged

        ' Commit cell change instantly

        If DrtGrd.IsCurrentCellDirty Then

            DrtGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)

        End If

    End Sub

    Private Sub DrtPrt_Click(sender As Object, e As EventArgs) Handles DrtPrt.Click

        'Send the Grid to the default browser

        GenDataGrid.SendToBrowser(DrtGrd, "")

    End Sub

    Private Sub DrtSrt_Click(sender As Object, e As EventArgs) Handles DrtSrt.Click

        ' Sort grid in ascending order

        GenDataGrid.Sort(DrtGrd, 0, "A")

    End Sub

    Private Sub DrtWrd_Click(sender As Object, e As EventArgs) Handles DrtWrd.Click

        'Send the Grid to a Word Table

        GenDataGrid.SendToWord(DrtGrd, False)

    End Sub

End Class
