Imports MapWorks
Namespace Global.TaltaZa
Partial Class SurMassPoints
    Inherits System.Windows.Forms.Form

    Friend WithEvents FrmLyo As TableLayoutPanel
    Public WithEvents SrcFrm As GroupBox
    Friend WithEvents PrcGrd As DataGridView
    Public WithEvents PrcTog As Button
    Public WithEvents StaFrm As GroupBox
    Friend WithEvents StaLyo As TableLayoutPanel
    Public WithEvents CurLbl As Label
    Friend WithEvents OvrPro As ProgressBar
    Public WithEvents OvrLbl As Label
    Friend WithEvents CurPro As ProgressBar
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents IntApp As CheckBox
    Friend WithEvents FacApp As CheckBox
    Friend WithEvents BndApp As CheckBox
    Friend WithEvents ElvApp As CheckBox
    Public WithEvents BndLbl As Label
    Public WithEvents IntLb1 As Label
    Friend WithEvents BndSeg As NumericUpDown
    Public WithEvents MinLbl As Label
    Friend WithEvents ElvMin As NumericUpDown
    Public WithEvents MaxLbl As Label
    Friend WithEvents ElvMax As NumericUpDown
    Public WithEvents AppLbl As Label
    Public WithEvents FacOpt As ComboBox
    Public WithEvents ValLbl As Label
    Friend WithEvents FacVal As NumericUpDown
    Public WithEvents IntLb2 As Label
    Friend WithEvents IntVal As NumericUpDown
    Public WithEvents TolLbl As Label
    Friend WithEvents IntTol As NumericUpDown
    Friend WithEvents BndSel As Button
    Friend WithEvents TopBar As ToolStrip
    Friend WithEvents TbrNew As ToolStripButton
    Friend WithEvents TbrOpn As ToolStripButton
    Friend WithEvents TbrHlp As ToolStripButton
    Friend WithEvents OutFrm As GroupBox
    Friend WithEvents OutLyo As TableLayoutPanel
    Public WithEvents ExtFil As TextBox
    Public WithEvents ExtSel As Button
    Public WithEvents OutPts As RadioButton
    Public WithEvents OutFil As RadioButton
    Public WithEvents OutTin As RadioButton
    Friend WithEvents TinNam As TextBox
    Friend WithEvents ClaGrd As DataGridView
    Friend WithEvents TopOne As ToolStripSeparator
    Friend WithEvents TbrSys As ToolStripButton
    Friend WithEvents ClaBar As ToolStrip
    Friend WithEvents ClaAll As ToolStripButton
    Friend WithEvents ClaNon As ToolStripButton
    Friend WithEvents ClaInv As ToolStripButton
    Friend WithEvents OutPro As ProgressBar
    Public WithEvents Label1 As Label
    Friend WithEvents PntLay As TextBox
    Friend WithEvents FilNam As DataGridViewTextBoxColumn
    Friend WithEvents PthNam As DataGridViewTextBoxColumn
    Friend WithEvents CrdSys As DataGridViewTextBoxColumn
    Friend WithEvents TotPts As DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ClaRes As ToolStripButton
End Class
End Namespace
