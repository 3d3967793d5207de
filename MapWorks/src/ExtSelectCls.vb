' Provides a list-picking dialog that pairs each list entry with a description, shown when that
' entry alone is selected. While IsInit is True, DesTxt_TextChanged captures each text the caller
' writes into DesTxt into TagLst, so the caller must add an item and then set its text, in that
' order. The Shown handler ends this setup phase, pads TagLst and selects every entry in
' multi-select mode. The Accept, Cancel and double-click handlers set DialogResult for the caller
' to read after the modal call.
Imports Autodesk.AutoCAD.ApplicationServices
Imports DotNetSupp
Imports System.Windows.Forms

Public Class ExtSelectCls
    ' Contains
    ' a Listbox
    ' a Description label and textbox
    ' 2 Buttons

    Private IsInit As Boolean = True
    ''' <summary>
    ''' Descriptions in list order, so index i belongs to LstBox item i once Shown has padded it.
    ''' </summary>
    Private TagLst As New List(Of String)
    ' Placeholder held in DesTxt between setup entries, so the next entry always changes the text.
    Private Const NoDes As String = ChrW(&HFFFF)
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LstBox_DoubleClick(sender As Object, e As EventArgs) Handles LstBox.DoubleClick
        If LstBox.SelectedItems.Count > 0 Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub LstBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstBox.SelectedIndexChanged
        ' Needs exactly one selection and a description for every item, so a short TagLst is never
        ' indexed.
        If IsInit = False AndAlso LstBox.SelectedItems.Count = 1 AndAlso TagLst.Count >= LstBox.Items.Count Then
            DesTxt.Text = TagLst(LstBox.SelectedIndex)
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If LstBox.SelectionMode = SelectionMode.MultiExtended Then
            ' Runs while IsInit is still True, so the selection changes it causes display no
            ' description.
            SelAll.PerformClick()
        Else
            SelNon.Enabled = False
            SelAll.Enabled = False
        End If
        ' Leading empty descriptions raise no change event while DesTxt is still empty.
        If TagLst.Count < LstBox.Items.Count Then TagLst.InsertRange(0, Enumerable.Repeat("", LstBox.Items.Count - TagLst.Count))
        IsInit = False
        ' Setup has ended, so this clears the placeholder without recording it.
        DesTxt.Text = ""
        GenSystem.DoEvents()
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        LstBox.Focus()
        For i = 0 To LstBox.Items.Count - 1
            LstBox.SetSelected(i, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        LstBox.Focus()
        For i = 0 To LstBox.Items.Count - 1
            LstBox.SetSelected(i, False)
        Next
    End Sub
    Private Sub DesTxt_TextChanged(sender As Object, e As EventArgs) Handles DesTxt.TextChanged
        If IsInit Then
            TagLst.Add(DesTxt.Text)
            ' IsInit is dropped while the placeholder is written, so that change is not recorded
            ' as a description.
            IsInit = False
            DesTxt.Text = NoDes
            IsInit = True
        End If
    End Sub

    Public Sub SetDarkMode(UseBlu As Boolean)
        GenForms.SetDark(Me, UseBlu)
    End Sub
End Class
