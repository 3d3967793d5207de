' A Windows Forms dialog that lists the surfaces of the active drawing in SurGrd and shows
' statistics for one chosen surface in RepGrd. Load fills the grid from Surfaces.GetInfoList and
' restores the splitter width and the extended-statistics checkbox from the registry, and closing
' writes both back. The attach, import, delete, rename, export and pick handlers each wrap their
' Surfaces calls in a transaction on the active database and commit it. IsInit blocks
' SelectionChanged while rows are being added or reset, so details load only after Shown or
' through explicit calls. The report toolbar sends RepGrd out in several formats, and zoom reads
' the extent rows back out of it.
Imports AcApp = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports AcCmClr = Autodesk.AutoCAD.Colors
Imports AcCmTrans = Autodesk.AutoCAD.DatabaseServices.Transaction
Imports AcEdInput = Autodesk.AutoCAD.EditorInput
Imports AcGePt3d = Autodesk.AutoCAD.Geometry.Point3d
Imports AcWnApp = Autodesk.AutoCAD.Windows.Application
Imports DotNetSupp
Public Class SurManager
    ''' <summary>
    ''' Starts True so SelectionChanged events raised while Load adds rows do nothing. Shown clears
    ''' it, and SurImp raises it again briefly while it adds its row.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Used as the form Tag for FormLoad/FormSave, as the registry section for stored settings, and
    ''' as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurManDia"
    Private SurLst As List(Of Surfaces.SurfaceInfo)

    Private Sub Cancel_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggling extended statistics reruns the selection handler, so the report reloads using the
    ''' new ExtSta.Checked value.
    ''' </summary>
    Private Sub ExtSta_Click(sender As Object, e As EventArgs) Handles ExtSta.Click
        Call SurGrd_SelectionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Form placement is saved only for products other than plain AutoCAD. Splitter width and the
    ''' checkbox are persisted in every case.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If ProductType(ActEdt()) <> ProductEnum.AutoCAD Then
            Me.Tag = ObjKey
            FormSave(ActEdt(), Me)
        End If
        RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        RegPutValue("MapWorks", ObjKey, "ExtSta", ExtSta.Checked)
        AcApp.SetSystemVariable("USERS4", "Surfaces")
    End Sub

    ''' <summary>
    ''' This only reaches the form because Load sets KeyPreview, which lets the form see Escape
    ''' before the focused child control does.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt()) Then GenForms.SetDark(Me, AppUseBlu)
        If ProductType(ActEdt()) <> ProductEnum.AutoCAD Then
            Me.Tag = ObjKey
            FormLoad(ActEdt(), Me)
        End If
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' The current Panel1 width is the fallback when nothing is stored yet.
        SplCon.SplitterDistance = RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        ExtSta.Checked = RegGetValue("MapWorks", ObjKey, "ExtSta", False)
        ' IsInit is still True here, so adding these rows does not trigger a details load.
        Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
            SurLst = Surfaces.GetInfoList
            For Each SurInf In SurLst
                SurGrd.Rows.Add(SurInf.SurNam, SurInf.SurTyp)
            Next
            AcTrn.Commit()
        End Using
        Me.KeyPreview = True
        SurAtt.Enabled = False
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Clearing CurrentCell leaves no row preselected. Clearing IsInit afterwards lets later
        ' user selections load details.
        SurGrd.CurrentCell = Nothing
        IsInit = False
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt(), ObjKey)
    End Sub

    ''' <summary>
    ''' Attaches a file-based surface, adds it as a new row, makes that row current and fills the
    ''' report within the same transaction.
    ''' </summary>
    Private Sub SurAtt_Click(sender As Object, e As EventArgs) Handles SurAtt.Click
        Using SurLod As New OpenFileDialog
            SurLod.Title = "Select Surface File"
            SurLod.Filter = ExtFilters(ComSurFileIO.SurImpFmtList)
            If SurLod.ShowDialog = DialogResult.OK Then
                ' The limit checks the full path, so a 260-character path is rejected before any
                ' transaction is opened.
                If SurLod.FileName.Length < 255 Then
                    Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
                        If Surfaces.Attach(SurLod.FileName) Then
                            Dim SurNam As String = IO.Path.GetFileNameWithoutExtension(SurLod.FileName)
                            Dim SurTyp As String = Surfaces.FileType(SurLod.FileName)
                            ' Rows.Add returns the new row's index, which is used to make that
                            ' row's name cell current. ShowDetails is then called directly to fill
                            ' the report.
                            SurGrd.CurrentCell = SurGrd(0, SurGrd.Rows.Add(SurNam, SurTyp))
                            Call ShowDetails(SurGrd.CurrentCell.RowIndex)
                        Else
                            MsgBox("Error Attaching Surface", MsgBoxStyle.Exclamation, Me.Text)
                        End If
                        AcTrn.Commit()
                    End Using
                Else
                    MsgBox("Excessive Path Length Exceeds 255 Characters", MsgBoxStyle.Critical, Me.Text)
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Only the current row is removed, even when several rows are selected. AppUpdAct stays True
    ''' from before the removal until after the grid row is deleted.
    ''' </summary>
    Private Sub SurDel_Click(sender As Object, e As EventArgs) Handles SurDel.Click
        If SurGrd.CurrentCell Is Nothing Then Exit Sub
        AppUpdAct = True
        Dim SurNam As String = SurGrd(0, SurGrd.CurrentCell.RowIndex).Value
        Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
            Surfaces.Remove(SurNam)
            AcTrn.Commit()
        End Using
        ' The grid row is removed after the commit, whether or not Surfaces.Remove found the name.
        SurGrd.Rows.RemoveAt(SurGrd.CurrentCell.RowIndex)
        AppUpdAct = False
    End Sub

    ''' <summary>
    ''' Each selected row gets its own save dialog, chosen by the type column. GRD/GRID surfaces use
    ''' the grid filters, with the output option taken from the chosen filter. TIN surfaces use the
    ''' TIN filters with option 0. Rows of any other type are passed over silently.
    ''' </summary>
    Private Sub SurExp_Click(sender As Object, e As EventArgs) Handles SurExp.Click
        If SurGrd.CurrentCell IsNot Nothing Then
            For Each SurRow As DataGridViewRow In SurGrd.SelectedRows
                Dim SurNam As String = SurGrd(0, SurRow.Index).Value
                Dim SurTyp As String = SurGrd(1, SurRow.Index).Value
                Select Case SurTyp
                    Case "GRD", "GRID"
                        Using GrdExp As SaveFileDialog = New SaveFileDialog
                            GrdExp.Filter = ExtFilters(GridSupport.GrdExportFilters)
                            GrdExp.Title = "Designate Output File"
                            ' With OverwritePrompt off, an existing file can be chosen without
                            ' confirmation.
                            GrdExp.OverwritePrompt = False
                            GrdExp.InitialDirectory = DwgPath(ActEdt())
                            If GrdExp.ShowDialog = DialogResult.OK Then
                                Dim FilNam As String = GrdExp.FileName
                                Dim FilOpt As Integer = GridSupport.GrdOutputOption(GrdExp.FilterString)
                                Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
                                    If Surfaces.Export(SurNam, FilNam, FilOpt) = False Then
                                        MsgBox("Error Creating File", MsgBoxStyle.Exclamation)
                                    End If
                                    AcTrn.Commit()
                                End Using
                            End If
                        End Using
                    Case "TIN"
                        Using TinExp As SaveFileDialog = New SaveFileDialog
                            TinExp.Filter = ExtFilters(TinSupport.TinExportFilters)
                            TinExp.Title = "Designate Output File"
                            TinExp.OverwritePrompt = False
                            TinExp.InitialDirectory = DwgPath(ActEdt())
                            If TinExp.ShowDialog = DialogResult.OK Then
                                Dim FilNam As String = TinExp.FileName
                                Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
                                    If Surfaces.Export(SurNam, FilNam, 0) = False Then
                                        MsgBox("Error Creating File", MsgBoxStyle.Exclamation)
                                    End If
                                    AcTrn.Commit()
                                End Using
                            End If
                        End Using
                End Select
            Next
        Else
            MsgBox("No Surface Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' The new row is named after the file name without extension, in upper case. For example,
    ''' "ground.tin" becomes "GROUND".
    ''' </summary>
    Private Sub SurImp_Click(sender As Object, e As EventArgs) Handles SurImp.Click
        Using SurLod As New OpenFileDialog
            SurLod.Title = "Select Surface File"
            SurLod.Filter = ExtFilters(ComSurFileIO.SurImpFmtList)
            If SurLod.ShowDialog = DialogResult.OK Then
                Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
                    Dim SurNam As String = IO.Path.GetFileNameWithoutExtension(SurLod.FileName)
                    If Surfaces.ImportSurface(SurLod.FileName, SurNam) Then
                        Dim SurTyp As String = Surfaces.FileType(SurLod.FileName)
                        ' Raising IsInit keeps Rows.Add and the CurrentCell reset from loading
                        ' details. The explicit handler call then clears the report and refreshes
                        ' the selection count.
                        IsInit = True
                        SurGrd.Rows.Add(SurNam.ToUpper, SurTyp)
                        SurGrd.CurrentCell = Nothing
                        IsInit = False
                        Call SurGrd_SelectionChanged(Nothing, Nothing)
                    Else
                        MsgBox("Error Importing Surface", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                    AcTrn.Commit()
                End Using
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Details load only when exactly one row is selected. With three rows selected, RepGrd stays
    ''' empty and the label reads "(3) Surfaces Selected".
    ''' </summary>
    Private Sub SurGrd_SelectionChanged(sender As Object, e As EventArgs) Handles SurGrd.SelectionChanged
        If IsInit = False Then
            RepGrd.Rows.Clear()
            If SurGrd.CurrentCell IsNot Nothing Then
                If SurGrd.SelectedRows.Count = 1 Then
                    ' DoEvents lets the wait cursor paint before a statistics call that may take
                    ' time, and repaints again once the cursor is restored.
                    Cursor = Cursors.WaitCursor
                    DoEvents()
                    Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
                        ShowDetails(SurGrd.CurrentCell.RowIndex)
                        AcTrn.Commit()
                    End Using
                    Cursor = Cursors.Default
                    DoEvents()
                End If
            End If
            StaLab.Text = "(" & CStr(SurGrd.SelectedRows.Count) & ") Surfaces Selected"
        End If
    End Sub

    ''' <summary>
    ''' The form is hidden so the user can pick a surface in the drawing, then shown again after the
    ''' commit. EditorSelect reports success through ValRes.
    ''' </summary>
    Private Sub SurPik_Click(sender As Object, e As EventArgs) Handles SurPik.Click
        FormHide(ActEdt(), Me, False)
        Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
            Dim SurSel As Surfaces.SurfaceInfo = Surfaces.EditorSelect
            If SurSel.ValRes Then
                For SurRow As Integer = 0 To SurGrd.RowCount - 1
                    ' Names are compared case-insensitively, and only the first match becomes
                    ' current. If nothing matches, the selection is left unchanged.
                    If SurGrd(0, SurRow).Value.ToString.ToUpper = SurSel.SurNam.ToUpper Then
                        SurGrd.CurrentCell = SurGrd(0, SurRow)
                        Exit For
                    End If
                Next
            End If
            AcTrn.Commit()
        End Using
        FormShow(ActEdt(), Me, False)
    End Sub

    ''' <summary>
    ''' With one selected row, the user enters a full new name. With several, a find/replace is
    ''' applied to every selected name.
    ''' </summary>
    Private Sub SurRen_Click(sender As Object, e As EventArgs) Handles SurRen.Click
        If SurGrd.CurrentCell IsNot Nothing Then
            If SurGrd.SelectedRows.Count = 1 Then
                Dim SurNam As String = SurGrd(0, SurGrd.CurrentCell.RowIndex).Value
                Dim NewNam As String = InputBox("New Surface Name:", "Surface Rename", SurNam)
                If NewNam.IsValid Then
                    Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
                        If Surfaces.Rename(SurNam, NewNam) Then
                            SurGrd(0, SurGrd.CurrentCell.RowIndex).Value = NewNam
                            ' The value cell of the first report row is overwritten with the new
                            ' name so the shown report follows the rename.
                            If RepGrd.RowCount > 0 Then RepGrd(1, 0).Value = NewNam
                        End If
                        AcTrn.Commit()
                    End Using
                End If
            Else
                Dim StrFnd As String = InputBox("Find In Name:", "Surface Rename", "")
                If StrFnd.IsValid Then
                    Dim StrRep As String = InputBox("Replacement Value:", "Surface Rename", "")
                    If StrRep.IsValid Then
                        Using AcTrn As AcCmTrans = ActDbs().TransactionManager.StartTransaction
                            For Each SurRow As DataGridViewRow In SurGrd.SelectedRows
                                Dim SurNam As String = SurRow.Cells(0).Value
                                ' String.Replace is case-sensitive: "EG_OLD" with find "OLD" and
                                ' replacement "NEW" gives "EG_NEW". A name without the search text
                                ' is passed to Rename unchanged.
                                Dim NewNam As String = SurNam.Replace(StrFnd, StrRep)
                                ' Rows whose rename fails keep their old name. The report is not
                                ' touched here, since a multi-row selection leaves it empty.
                                If Surfaces.Rename(SurNam, NewNam) Then
                                    SurRow.Cells(0).Value = NewNam
                                End If
                            Next
                            AcTrn.Commit()
                        End Using
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(RepGrd)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(RepGrd)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        GenDataGrid.SendToBrowser(RepGrd, "")
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        RepGrd.Tag = "Surface Data Report"
        SendToTable(RepGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(RepGrd, False)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(RepGrd, False)
    End Sub

    ''' <summary>
    ''' Needs more than six report rows; otherwise nothing happens. Any extent key that is missing
    ''' leaves its coordinate at 0.
    ''' </summary>
    Private Sub TbrZom_Click(sender As Object, e As EventArgs) Handles TbrZom.Click
        If RepGrd.RowCount > 6 Then
            Dim MinNth As Double
            Dim MinEst As Double
            Dim MaxNth As Double
            Dim MaxEst As Double
            For Rep As Integer = 0 To RepGrd.RowCount - 1
                Dim VarNam As String = RepGrd(0, Rep).Value
                Dim VarVal As String = RepGrd(1, Rep).Value
                Select Case VarNam
                    Case "MinNorthing" : MinNth = VarVal.ToDouble
                    Case "MinEasting" : MinEst = VarVal.ToDouble
                    Case "MaxNorthing" : MaxNth = VarVal.ToDouble
                    Case "MaxEasting" : MaxEst = VarVal.ToDouble
                End Select
            Next
            ' Easting maps to X and northing to Y. MinEasting 1000, MinNorthing 2000, MaxEasting
            ' 1500 and MaxNorthing 2600 give corners (1000,2000,0) and (1500,2600,0).
            ZoomWindow(ActEdt, New AcGePt3d(MinEst, MinNth, 0), New AcGePt3d(MaxEst, MaxNth, 0), 0.025F)
        End If
    End Sub

    ''' <summary>
    ''' Maps an operator symbol to a word. Any other input falls through the Select and is returned
    ''' unchanged, through the assignment to the function name.
    ''' </summary>
    Private Function FactorWord(FacStr As String) As String
        FactorWord = FacStr
        Select Case FacStr
            Case "+" : Return "Plus"
            Case "-" : Return "Minus"
            Case "*" : Return "MultipliedBy"
            Case "/" : Return "DividedBy"
            Case "^" : Return "ToPowerOf"
        End Select
    End Function

    ''' <summary>
    ''' Resolves the object id from the name in column 0 and fetches its statistics, extended when
    ''' ExtSta is checked. Each dictionary entry becomes one key/value row, in the dictionary's
    ''' enumeration order. Callers supply the open transaction.
    ''' </summary>
    Private Sub ShowDetails(ShoRow As Integer)
        RepGrd.Rows.Clear()
        Dim RepLst As Dictionary(Of String, String) = Surfaces.GetStatDict(Surfaces.GetObjectId(SurGrd(0, ShoRow).Value), ExtSta.Checked)
        For Each SurInf As KeyValuePair(Of String, String) In RepLst
            RepGrd.Rows.Add(SurInf.Key, SurInf.Value)
        Next
    End Sub

End Class
