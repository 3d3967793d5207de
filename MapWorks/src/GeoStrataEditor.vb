' Provides a form for editing a strata table in the PrcGrd grid and storing it in .cst files.
' CurFil holds the current file path and drives both the window title and the save dialog's
' default name. On load, the form reopens the path remembered in MapDefault.GeoCstFil, or starts a
' blank table if that file is missing. On closing, it writes CurFil back so the next session
' reopens it. The remaining handlers pass the grid to shared helpers for clipboard, help, printing
' and export.
Imports DotNetSupp

Public Class GeoStrataEditor
    ''' <summary>
    ''' Starts empty. It is set only by loading, by saving, or from the remembered path at form
    ''' load.
    ''' </summary>
    Private CurFil As String = ""
    Private ObjKey As String = "GeoStrEdt"
    Private TitStr As String = "MapWorks Strata Table Editor"

    Private Sub FilLod_Click(sender As Object, e As EventArgs) Handles FilLod.Click
        Using FilDlg As OpenFileDialog = New OpenFileDialog

            FilDlg.Filter = "Core Strata Table (*.cst)|*.cst"
            FilDlg.Title = "Load Data File"
            FilDlg.InitialDirectory = MapDefault.GenDatFol

            If FilDlg.ShowDialog = DialogResult.OK Then
                CurFil = FilDlg.FileName
                Me.Text = TitStr & " [" & CurFil & "]"
                Call FileLoad(CurFil)
            End If
        End Using
    End Sub

    Private Sub FilSav_Click(sender As Object, e As EventArgs) Handles FilSav.Click
        Using FilDlg As SaveFileDialog = New SaveFileDialog

            FilDlg.Filter = "Core Strata Table (*.cst)|*.cst"
            FilDlg.Title = "Create Data File"
            FilDlg.FileName = CurFil
            ' The dialog asks no confirmation when an existing file name is chosen.
            FilDlg.OverwritePrompt = False
            FilDlg.InitialDirectory = MapDefault.GenDatFol

            If FilDlg.ShowDialog = DialogResult.OK Then
                ' The grid's bound source is saved as a DataTable. CurFil and the title change
                ' only after this call returns.
                GeoBoreSupport.StrataTablePut(FilDlg.FileName, CType(PrcGrd.DataSource, DataTable))
                CurFil = FilDlg.FileName
                Me.Text = TitStr & " [" & CurFil & "]"
            End If
        End Using
    End Sub

    Private Sub HilCol_Click(sender As Object, e As EventArgs) Handles HilCol.Click
        Dim ColDlg As New ColorDialog

        If ColDlg.ShowDialog = DialogResult.OK Then
            ' Stores the colour as decimal "R,G,B" text in the current row's Highlight cell;
            ' orange (255,128,0) becomes "255,128,0".
            PrcGrd.Item("Highlight", PrcGrd.CurrentCell.RowIndex).Value = ColDlg.Color.R.ToString & "," & ColDlg.Color.G.ToString & "," & ColDlg.Color.B.ToString
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stored even when empty, so a session that never loaded or saved passes on whatever path
        ' it started with.
        MapDefault.GeoCstFil = CurFil
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then
            Call DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        If System.Diagnostics.Debugger.IsAttached = False Then
            ' Outside the debugger the title gains a "MapWorks " prefix, e.g. "MapWorks Strata
            ' Editor".
            Me.Text = "MapWorks " & Me.Text
        End If

        ' The grid is bound with its columns' auto-sizing off: Mono's grid sizes a new column against the
        ' new-row line, which has no cells yet, and throws.
        Dim SizMod As DataGridViewAutoSizeColumnsMode = PrcGrd.AutoSizeColumnsMode
        PrcGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        ' CurFil keeps this path even when the file is missing. A blank table then still offers
        ' that name as the default when saving.
        CurFil = MapDefault.GeoCstFil

        If System.IO.File.Exists(CurFil) = True Then
            Call FileLoad(CurFil)
        Else
            PrcGrd.DataSource = GeoBoreSupport.StrataTableNew
        End If
        ' Restores the mode saved above, now that the grid has rows to size against.
        PrcGrd.AutoSizeColumnsMode = SizMod
    End Sub

    Private Sub FileLoad(ByVal FilNam As String)
        Dim NowDat As Date = Now

        ' The same message is echoed twice: once before loading and once after, with the elapsed
        ' time added.
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Loading Previously Used Strata ... ", False)
        GenSystem.DoEvents()

        ' Bound with auto-sizing off, as in MainForm_Load.
        Dim SizMod As DataGridViewAutoSizeColumnsMode = PrcGrd.AutoSizeColumnsMode
        PrcGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        PrcGrd.DataSource = GeoBoreSupport.StrataTableGet(FilNam)
        PrcGrd.AutoSizeColumnsMode = SizMod
        ' Set only after StrataTableGet returns, so the title and CurFil name the file actually
        ' shown.
        CurFil = FilNam
        Me.Text = TitStr & " [" & CurFil & "]"

        ' The elapsed time is formatted to four decimals; 0.25 s prints as "0.2500 Seconds".
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Loading Previously Used Strata ... " & Now.Subtract(NowDat).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub ClpCpy_Click(sender As Object, e As EventArgs) Handles ClpCpy.Click
        GenDataGrid.Copy(PrcGrd)
    End Sub

    Private Sub ClpCut_Click(sender As Object, e As EventArgs) Handles ClpCut.Click
        GenDataGrid.Cut(PrcGrd)
    End Sub

    Private Sub ClpPst_Click(sender As Object, e As EventArgs) Handles ClpPst.Click
        GenDataGrid.Paste(PrcGrd)
    End Sub

    Private Sub TblNew_Click(sender As Object, e As EventArgs) Handles TblNew.Click
        ' Replaces the grid contents but leaves CurFil unchanged, so a later save defaults to the
        ' last file name.
        PrcGrd.DataSource = GeoBoreSupport.StrataTableNew
    End Sub

    Private Sub TblPrt_Click(sender As Object, e As EventArgs) Handles TblPrt.Click
        GenDataGrid.SendToBrowser(PrcGrd, "")
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(PrcGrd)
    End Sub

    ''' <summary>
    ''' The export handlers hand the whole grid to shared helpers and do not change CurFil.
    ''' </summary>
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(PrcGrd, False)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(PrcGrd, False)
    End Sub
End Class
