' Fills an ExtSelectCls dialog, shows it modally through the host application centred on the
' rectangle from WindowsRect(ActEdt), and returns the choice as text. The list overload hides the
' description controls. The dictionary overload shows the keys and writes each value into DesTxt
' right after its key is added, so the dialog records descriptions in key order. Both return an
' empty string on Cancel, the selected item's text in single mode, and the selected items joined
' by ¦ in multi mode.
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.ApplicationServices

Public Module GenSelectMod
    Public Function SelectItem(Title As String, StrLst As List(Of String), RetMul As Boolean) As String
        ' Select String, Multiple or Single, method 1/2
        ' call SelectItem("Titel", StrLst, TrueOrFalse).

        SelectItem = ""
        Dim BRect As Rectangle = WindowsRect(ActEdt)

        Dim FrmSel As New ExtSelectCls
        FrmSel.DesLbl.Visible = False
        FrmSel.DesTxt.Visible = False

        ' With a rectangle top of 100, height 800 and form height 400, Top becomes 100 + (800 -
        ' 400) / 2 = 300.
        FrmSel.Top = BRect.Top + (BRect.Height - FrmSel.Height) / 2
        FrmSel.Left = BRect.Left + (BRect.Width - FrmSel.Width) / 2

        FrmSel.Text = Title

        For Each St In StrLst
            FrmSel.LstBox.Items.Add(St)
            ' The text never changes from empty, so nothing is recorded here, and the dialog fills
            ' in empty descriptions when it is shown.
            FrmSel.DesTxt.Text = ""
        Next
        If RetMul Then
            FrmSel.LstBox.SelectionMode = SelectionMode.MultiExtended
        Else
            FrmSel.LstBox.SelectionMode = SelectionMode.One
        End If

        Autodesk.AutoCAD.ApplicationServices.Application.ShowModalDialog(FrmSel)

        If FrmSel.DialogResult = DialogResult.OK Then
            If RetMul = False Then
                SelectItem = FrmSel.LstBox.Text
            Else
                For Each St As String In FrmSel.LstBox.SelectedItems
                    ' The separator goes before an item only when GenStrings.IsValid accepts the
                    ' text gathered so far.
                    SelectItem &= IIf(GenStrings.IsValid(SelectItem), "¦", "")
                    SelectItem &= St
                Next
            End If
        End If
        FrmSel.Dispose()
        FrmSel = Nothing
    End Function

    Public Function SelectItem(Title As String, StrDic As Dictionary(Of String, String), RetMul As Boolean) As String
        ' Select String, Multiple or Single, method 2/2
        ' call SelectItem("Titel", StrDic, TrueOrFalse).

        SelectItem = ""
        Dim BRect As Rectangle = WindowsRect(ActEdt)

        Dim FrmSel As New ExtSelectCls

        FrmSel.Top = BRect.Top + (BRect.Height - FrmSel.Height) / 2
        FrmSel.Left = BRect.Left + (BRect.Width - FrmSel.Width) / 2

        FrmSel.Text = Title

        For Each St As KeyValuePair(Of String, String) In StrDic
            FrmSel.LstBox.Items.Add(St.Key)
            ' This must follow the Add of its key, because the dialog stores each captured text at
            ' the next description position.
            FrmSel.DesTxt.Text = St.Value
        Next
        If RetMul = False Then
            FrmSel.LstBox.SelectionMode = SelectionMode.One
        Else
            FrmSel.LstBox.SelectionMode = SelectionMode.MultiExtended
        End If

        Autodesk.AutoCAD.ApplicationServices.Application.ShowModalDialog(FrmSel)

        If FrmSel.DialogResult = DialogResult.OK Then
            If RetMul = False Then
                SelectItem = FrmSel.LstBox.Text
            Else
                For Each St As String In FrmSel.LstBox.SelectedItems
                    SelectItem &= IIf(GenStrings.IsValid(SelectItem), "¦", "")
                    SelectItem &= St
                Next
            End If
        End If
        FrmSel.Dispose()
        FrmSel = Nothing
    End Function
End Module
