' Converts map coordinates both ways between decimal degrees and degrees-minutes-seconds, then
' copies the result or sends it to the active editor. Each direction has its own output template
' in DecOpt or DmsOpt. The tokens "Lat", "Lon" and "(CR)" in a template are replaced by the two
' results and a line break. Templates are written to the registry under ObjKey whenever the
' selection changes, and read back on load.
Imports DotNetSupp

Public Class GenDmsConv
    ''' <summary>
    ''' Used both as the registry subkey for the saved templates and as the help topic, so renaming
    ''' it orphans previously saved templates.
    ''' </summary>
    Private ObjKey As String = "GenDmsDec"

    Private Sub DecCnv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DecCnv.Click
        ' Both inputs must be numeric or nothing is converted and the previous outputs stay as
        ' they are.
        If IsNumeric(DecLad.Text) AndAlso IsNumeric(DecLod.Text) Then
            DecLat.Text = GenConvert.Dd2Dms(CDbl(DecLad.Text), 4)
            DecLon.Text = GenConvert.Dd2Dms(CDbl(DecLod.Text), 4)
        End If
    End Sub

    Private Sub DecCpy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DecCpy.Click
        ' Replace is case-sensitive and runs "Lat" before "Lon", so a template "Lon,Lat" with
        ' results X and Y becomes "Y,X".
        Clipboard.SetText(DecOpt.Text.Replace("Lat", DecLat.Text).Replace("Lon", DecLon.Text).Replace("(CR)", vbCrLf))
    End Sub

    Private Sub DecLad_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DecLad.GotFocus
        ' Selecting the whole text on focus lets typing overwrite the old value instead of
        ' appending to it.
        DecLad.Select(0, DecLad.Text.Length)
    End Sub

    Private Sub DecLod_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DecLod.GotFocus
        DecLod.Select(0, DecLod.Text.Length)
    End Sub

    Private Sub DecOpt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecOpt.SelectedIndexChanged
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DecOpt", DecOpt.Text)
    End Sub

    Private Sub DecPst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DecPst.Click
        Dim Cmd As String = DecOpt.Text.Replace("Lat", DecLat.Text).Replace("Lon", DecLon.Text)
        ' Same substitution as the copy button, but the text goes to whichever editor is currently
        ' active.
        SupExtEditor.SendCommand(SupExtEditor.ActEdt(), Cmd.Replace("(CR)", vbCrLf), False, True, True)
    End Sub

    Private Sub DecHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DecHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub

    Private Sub DmsCnv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsCnv.Click
        ' Minutes and seconds are divided straight from their text, so non-numeric text fails the
        ' implicit conversion; e.g. degrees -12, minutes 30, seconds 36 gives 12 + 0.5 + 0.01 =
        ' 12.51 before the sign is applied.
        Dim A As Double = Math.Abs(Convert.ToDouble(DmsLad.Value)) + (DmsLam.Text / 60) + (DmsLas.Text / 3600)
        Dim Z As Double = Math.Abs(Convert.ToDouble(DmsLod.Value)) + (DmsLom.Text / 60) + (DmsLos.Text / 3600)
        ' The sign comes only from the degrees value; minutes and seconds always add to the
        ' magnitude.
        If Convert.ToDouble(DmsLad.Value) < 0 Then
            A = 0 - A
        End If
        If Convert.ToDouble(DmsLod.Value) < 0 Then
            Z = 0 - Z
        End If

        ' "n8" gives eight decimals with culture group separators, e.g. -12.51000000.
        DmsLat.Text = A.ToString("n8")
        DmsLon.Text = Z.ToString("n8")
    End Sub

    Private Sub DmsCpy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsCpy.Click
        Clipboard.SetText(DmsOpt.Text.Replace("Lat", DmsLat.Text).Replace("Lon", DmsLon.Text).Replace("(CR)", vbCrLf))
    End Sub

    Private Sub DmsLad_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsLad.GotFocus
        DmsLad.Select(0, DmsLad.Text.Length)
    End Sub

    Private Sub DmsLam_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsLam.GotFocus
        DmsLam.Select(0, DmsLam.Text.Length)
    End Sub

    Private Sub DmsLas_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsLas.GotFocus
        DmsLas.Select(0, DmsLas.Text.Length)
    End Sub

    Private Sub DmsLod_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsLod.GotFocus
        DmsLod.Select(0, DmsLod.Text.Length)
    End Sub

    Private Sub DmsLom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsLom.GotFocus
        DmsLom.Select(0, DmsLom.Text.Length)
    End Sub

    Private Sub DmsLos_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsLos.GotFocus
        DmsLos.Select(0, DmsLos.Text.Length)
    End Sub

    Private Sub DmsOpt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DmsOpt.SelectedIndexChanged
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DmsOpt", DmsOpt.Text)
    End Sub

    Private Sub DmsPst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsPst.Click
        Dim Cmd As String = DmsOpt.Text.Replace("Lat", DmsLat.Text).Replace("Lon", DmsLon.Text)
        SupExtEditor.SendCommand(SupExtEditor.ActEdt(), Cmd.Replace("(CR)", vbCrLf), False, True, True)
    End Sub

    Private Sub DmsHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DmsHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        ' "Lon,Lat" is the default template when nothing has been saved yet.
        DecOpt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DecOpt", "Lon,Lat")
        DmsOpt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DmsOpt", "Lon,Lat")
    End Sub

End Class
