' A dialog for editing four parking-space specs: an angle kept as text and three numeric values.
' These can be saved to or loaded from ".dps" files in the program's data folder. On load it
' applies the dark theme when the active editor uses one and disables the file buttons. Accept and
' Cancel set the DialogResult the caller reads, then close the form.
Imports System.IO
Imports DotNetSupp

Public Class DrwParkCls
    ''' <summary>
    ''' Stays True from construction until the Shown event, so it marks the time while the form is
    ''' still being built and loaded.
    ''' </summary>
    Private IsInit As Boolean = True  'Form was just opened

    '*******************************************************************************************
    'MainForm_Load - Form Load
    '*******************************************************************************************
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The dark theme is applied only when the active editor reports one, so the dialog matches
        ' the editor.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu) 'Dark Theme?
        ' The "MapWorks " prefix is added only when no debugger is attached.
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' Load and save start disabled, so their click handlers cannot fire until the buttons are
        ' enabled again.
        FilLod.Enabled = False : FilSav.Enabled = False
    End Sub

    '*******************************************************************************************
    'MainFrom_Shown - Form Shown
    '*******************************************************************************************
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' From here on the form counts as fully shown.
        IsInit = False
        GenSystem.DoEvents()
    End Sub

    '*******************************************************************************************
    'Accept_Click - Accept
    '*******************************************************************************************
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        ' Setting DialogResult before closing lets the caller of ShowDialog tell Accept from
        ' Cancel.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    '*******************************************************************************************
    'Cancel_Click - Cancel
    '*******************************************************************************************
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    '*******************************************************************************************
    'FilLod_Click - Load File
    '*******************************************************************************************
    Private Sub FilLod_Click(sender As Object, e As EventArgs) Handles FilLod.Click
        ' The folder is created if missing, so both file dialogs can open in it.
        Dim DatFol As String = MapDefault.GenDatFol
        If Not Directory.Exists(DatFol) Then Directory.CreateDirectory(DatFol)

        Using FilDlg As New OpenFileDialog
            FilDlg.Filter = "Draw Parking Specs (*.dps)|*.dps"
            FilDlg.Title = "Select File"
            FilDlg.InitialDirectory = DatFol

            If FilDlg.ShowDialog() = DialogResult.OK Then                    'File selected
                Dim KeyDic As New Dictionary(Of String, String)              'Dictionary
                ' Reads the "Parking Specs 1.0" section into KeyDic. Each of the four keys below
                ' must be present, or the Dictionary indexer throws KeyNotFoundException.
                SupGenDictionary.ReadIniFile(KeyDic, FilDlg.FileName, "Parking Specs 1.0") 'Read File
                StaAng.Text = KeyDic("StaAng")
                StaLen.Value = GenStrings.ToDouble(KeyDic("StaLen"))
                StaWid.Value = GenStrings.ToDouble(KeyDic("StaWid"))
                StrWid.Value = GenStrings.ToDouble(KeyDic("StrWid"))
            End If
        End Using
    End Sub

    '*******************************************************************************************
    'FilSav_Click - Save File
    '*******************************************************************************************
    Private Sub FilSav_Click(sender As Object, e As EventArgs) Handles FilSav.Click
        Dim DatFol As String = MapDefault.GenDatFol
        If Not Directory.Exists(DatFol) Then Directory.CreateDirectory(DatFol)

        Using FilDlg As New SaveFileDialog
            FilDlg.Filter = "Draw Parking Specs (*.dps)|*.dps"
            FilDlg.Title = "Select File"
            FilDlg.InitialDirectory = DatFol

            If FilDlg.ShowDialog() = DialogResult.OK Then                'File selected
                ' Writes the same four keys and section name that loading reads back, so a saved
                ' file can be loaded again. The numbers are written with the current culture's
                ' Double.ToString format.
                SupGenDictionary.WriteIniFile(New Dictionary(Of String, String) From {
                    {"StaAng", StaAng.Text},
                    {"StaLen", StaLen.Value.ToString},
                    {"StaWid", StaWid.Value.ToString},
                    {"StrWid", StrWid.Value.ToString}}, FilDlg.FileName, "Parking Specs 1.0")
            End If
        End Using
    End Sub
End Class
