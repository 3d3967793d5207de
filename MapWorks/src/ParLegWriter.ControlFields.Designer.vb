Imports MapWorks
Namespace Global.TaltaZa
Partial Class ParLegWriter
    Inherits System.Windows.Forms.Form

    Public WithEvents NorLab As System.Windows.Forms.Label
    Public WithEvents CloNor As System.Windows.Forms.Label
    Public WithEvents CloEas As System.Windows.Forms.Label
    Public WithEvents EasLab As System.Windows.Forms.Label
    Public WithEvents AziLab As System.Windows.Forms.Label
    Public WithEvents CloAzi As System.Windows.Forms.Label
    Public WithEvents ErrLab As System.Windows.Forms.Label
    Public WithEvents CloDis As System.Windows.Forms.Label
    Public WithEvents DisLab As System.Windows.Forms.Label
    Public WithEvents CloTot As System.Windows.Forms.Label
    Public WithEvents RatLab As Label
    Public WithEvents CloRat As Label
    Friend WithEvents VerSpl As SplitContainer
    Friend WithEvents CloLyo As TableLayoutPanel
    Friend WithEvents LftLyo As TableLayoutPanel
    Friend WithEvents ParMul As CheckBox
    Friend WithEvents ParPrc As Button
    Friend WithEvents ParLst As ListBox
    Friend WithEvents SelPln As Button
    Friend WithEvents SelGeo As Button
    Friend WithEvents TopBar As ToolStrip
    Friend WithEvents TbrOpn As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents TbrUnd As ToolStripButton
    Friend WithEvents TbrRed As ToolStripButton
    Friend WithEvents TopFou As ToolStripSeparator
    Friend WithEvents TbrExt As ToolStripButton
    Friend WithEvents TbrCut As ToolStripButton
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrPst As ToolStripButton
    Friend WithEvents TopFiv As ToolStripSeparator
    Friend WithEvents TbrFnd As ToolStripButton
    Friend WithEvents TopSev As ToolStripSeparator
    Friend WithEvents TbrTxt As ToolStripButton
    Friend WithEvents TbrAcd As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents TopTwo As ToolStripSeparator
    Friend WithEvents EdtMnu As ContextMenuStrip
    Friend WithEvents EdtCut As ToolStripMenuItem
    Friend WithEvents EdtCpy As ToolStripMenuItem
    Friend WithEvents EdtPst As ToolStripMenuItem
    Friend WithEvents EdtSep As ToolStripSeparator
    Friend WithEvents EdtSel As ToolStripMenuItem
    Friend WithEvents TbrImg As ToolStripButton
    Friend WithEvents TbrNew As ToolStripButton
    Friend WithEvents TopOne As ToolStripSeparator
    Friend WithEvents TbrRev As ToolStripButton
    Friend WithEvents TopSiz As ToolStripSeparator
    Friend WithEvents TbrOut As ToolStripButton
    Friend WithEvents TbrInd As ToolStripButton
End Class
End Namespace
