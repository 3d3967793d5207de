' Dialog for picking an alternate coordinate system, its coordinate display templates and a
' decimal count. Load fills the fields from registry values under MapWorks/PrjAltCrd, falling back
' to the current App* globals. Shown then turns stored "\P" markers into line breaks and refreshes
' the system details. Accept reverses that conversion, writes the four values to both the registry
' and the globals, and closes.
Imports System.ComponentModel
Imports DotNetSupp
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.UnitConversion

Public Class PrjAltSysSet
  Private ObjKey As String = "PrjAltSys"

  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
    ' Templates are stored with "\P" in place of CRLF, so multiline text is flattened before
    ' saving; MainForm_Shown does the reverse.
    SphTpl.Text = SphTpl.Text.Replace(ControlChars.CrLf, "\P")
    PlnTpl.Text = PlnTpl.Text.Replace(ControlChars.CrLf, "\P")
    RegPutValue("MapWorks", "PrjAltCrd", "AltSys", SysNam.Text)
    RegPutValue("MapWorks", "PrjAltCrd", "SphTpl", SphTpl.Text)
    RegPutValue("MapWorks", "PrjAltCrd", "PlnTpl", PlnTpl.Text)
    RegPutValue("MapWorks", "PrjAltCrd", "AltDec", DecFld.Value)
    AppAltSys = SysNam.Text
    AppAltSph = SphTpl.Text
    AppAltPln = PlnTpl.Text
    AppAltDec = CInt(DecFld.Value)
    Me.Close()
  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
    Me.Close()
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
    If Not Debugger.IsAttached Then Text = "MapWorks " + Text
    SysNam.Text = CStr(RegGetValue("MapWorks", "PrjAltCrd", "AltSys", AppAltSys))
    SphTpl.Text = CStr(RegGetValue("MapWorks", "PrjAltCrd", "SphTpl", AppAltSph))
    PlnTpl.Text = CStr(RegGetValue("MapWorks", "PrjAltCrd", "PlnTpl", AppAltPln))
    DecFld.Value = CDec(RegGetValue("MapWorks", "PrjAltCrd", "AltDec", AppAltDec))
    ' From a path containing ".bundle" the name cannot be typed, though SrcSel can still set it.
    If My.Application.Info.DirectoryPath.Contains(".bundle") Then SysNam.ReadOnly = True
  End Sub

  Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    SphTpl.Text = SphTpl.Text.Replace("\P", ControlChars.CrLf)
    PlnTpl.Text = PlnTpl.Text.Replace("\P", ControlChars.CrLf)
    ' A numeric name is taken as an EPSG code; for example, "4326" is replaced by the alias
    ' FindAliasFromEpsg returns.
    If IsNumeric(SysNam.Text) Then SysNam.Text = FindAliasFromEpsg(CInt(SysNam.Text))
    SysNam_Validated(Nothing, Nothing)
  End Sub

  Private Sub ResPrm_Click(sender As Object, e As EventArgs) Handles ResPrm.Click
    SysNam.Text = "LL84"
    SphTpl.Text = "<Y>\P<X>"
    PlnTpl.Text = "N:<Y>\PE:<X>"
    ' The defaults are in stored "\P" form, so MainForm_Shown converts them and refreshes the
    ' details.
    MainForm_Shown(Nothing, Nothing)
  End Sub

  Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click
    Dim TmpSys As String
    TmpSys = SelectSystem(SysNam.Text)
    If GenStrings.IsValid(TmpSys) Then SysNam.Text = TmpSys : SysNam_Validated(Nothing, Nothing)
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt, ObjKey)
  End Sub

  Private Sub SysNam_Validated(sender As Object, e As EventArgs) Handles SysNam.Validated
    ' Fields are cleared first, so an empty or unrecognised name leaves them blank. Only unit
    ' codes 2 and 6 get a label.
    SysAli.Text = ""
    SysUni.Text = ""
    SysDes.Text = ""
    If SysNam.Text.Length > 0 Then
      Dim TmpSys As PrjDatRec
      TmpSys = SystemDetails(SysNam.Text)
      If TmpSys.ValRes Then
        SysAli.Text = CStr(TmpSys.EpsCod)
        SysDes.Text = TmpSys.DesStr
        Select Case TmpSys.UniVal
          Case 2
            SysUni.Text = "FOOT"
          Case 6
            SysUni.Text = "METER"
        End Select
      End If
    End If
  End Sub
End Class
