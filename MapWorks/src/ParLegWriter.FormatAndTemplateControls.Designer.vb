Imports MapWorks
Namespace Global.TaltaZa
Partial Class ParLegWriter
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbrBul As ToolStripButton
    Friend WithEvents BotBar As ToolStrip
    Friend WithEvents FntNam As ToolStripComboBox
    Friend WithEvents FntSiz As ToolStripComboBox
    Friend WithEvents BotTwo As ToolStripSeparator
    Friend WithEvents TbrBld As ToolStripButton
    Friend WithEvents TbrIta As ToolStripButton
    Friend WithEvents TbrUdl As ToolStripButton
    Friend WithEvents BotThr As ToolStripSeparator
    Friend WithEvents TbrLft As ToolStripButton
    Friend WithEvents TbrCen As ToolStripButton
    Friend WithEvents TbrRgt As ToolStripButton
    Friend WithEvents BotFou As ToolStripSeparator
    Friend WithEvents RtfTxt As ToolStripButton
    Friend WithEvents RtfFil As ToolStripButton
    Friend WithEvents RtfBox As RichTextBox
    Public WithEvents TplFrm As GroupBox
    Friend WithEvents SetRtb As RichTextBox
    Friend WithEvents TplBar As ToolStrip
    Friend WithEvents TplUdo As ToolStripButton
    Friend WithEvents TplRdo As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents TplBld As ToolStripButton
    Friend WithEvents TplIta As ToolStripButton
    Friend WithEvents TplUnd As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TplCut As ToolStripButton
    Friend WithEvents TplCpy As ToolStripButton
    Friend WithEvents TplPst As ToolStripButton
    Public WithEvents KeyWds As ComboBox
    Public WithEvents KeyIns As Button
    Public WithEvents KeyLbl As Label
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents SetImp As Button
    Public WithEvents SetExp As Button
    Friend WithEvents TplLyo As TableLayoutPanel
    Friend WithEvents TooTip As ToolTip
    Friend WithEvents PrpGrd As PropertyGrid
    Friend WithEvents PrpFrm As GroupBox
    Public WithEvents Label2 As Label
    Friend WithEvents TplTyp As ComboBox
    Public WithEvents SetSav As Button
    Friend WithEvents TolVal As NumericUpDown
    Friend WithEvents AliLst As ComboBox
    Public WithEvents AliLbl As Label
    Public WithEvents TolLbl As Label
    Public WithEvents PlnLbl As Label
    Public WithEvents GeoLbl As Label
    Public WithEvents ParLbl As Label
    Friend WithEvents TbrBro As ToolStripButton
End Class
End Namespace
