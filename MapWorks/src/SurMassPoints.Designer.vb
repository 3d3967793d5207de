<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurMassPoints
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents SrcFrm As GroupBox
    Friend WithEvents PrcGrd As DataGridView
    Friend WithEvents StaFrm As GroupBox
    Friend WithEvents StaLyo As TableLayoutPanel
    Friend WithEvents CurLbl As Label
    Friend WithEvents OvrPro As ProgressBar
    Friend WithEvents OvrLbl As Label
    Friend WithEvents CurPro As ProgressBar
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents IntApp As CheckBox
    Friend WithEvents FacApp As CheckBox
    Friend WithEvents BndApp As CheckBox
    Friend WithEvents ElvApp As CheckBox
    Friend WithEvents BndSeg As NumericUpDown
    Friend WithEvents ElvMin As NumericUpDown
    Friend WithEvents ElvMax As NumericUpDown
    Friend WithEvents FacVal As NumericUpDown
    Friend WithEvents IntVal As NumericUpDown
    Friend WithEvents IntTol As NumericUpDown
    Friend WithEvents BndSel As Button
    Friend WithEvents TopBar As ToolStrip
    Friend WithEvents TbrNew As ToolStripButton
    Friend WithEvents TbrOpn As ToolStripButton
    Friend WithEvents TbrHlp As ToolStripButton
    Friend WithEvents OutFrm As GroupBox
    Friend WithEvents OutLyo As TableLayoutPanel
    Friend WithEvents TinNam As TextBox
    Friend WithEvents ClaGrd As DataGridView
    Friend WithEvents TopOne As ToolStripSeparator
    Friend WithEvents TbrSys As ToolStripButton
    Friend WithEvents ClaBar As ToolStrip
    Friend WithEvents ClaAll As ToolStripButton
    Friend WithEvents ClaNon As ToolStripButton
    Friend WithEvents ClaInv As ToolStripButton
    Friend WithEvents OutPro As ProgressBar
    Friend WithEvents Label1 As Label
    Friend WithEvents PntLay As TextBox
    Friend WithEvents FilNam As DataGridViewTextBoxColumn
    Friend WithEvents PthNam As DataGridViewTextBoxColumn
    Friend WithEvents CrdSys As DataGridViewTextBoxColumn
    Friend WithEvents TotPts As DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ClaRes As ToolStripButton
    Friend WithEvents ColUse As DataGridViewCheckBoxColumn
    Friend WithEvents ColCla As DataGridViewTextBoxColumn
    Friend WithEvents ColLay As DataGridViewTextBoxColumn
    Friend WithEvents ColCol As DataGridViewTextBoxColumn
    Friend WithEvents DisApp As CheckBox
    Friend WithEvents DisTol As NumericUpDown
    Friend WithEvents TooTip As ToolTip
    Friend WithEvents GrdNam As TextBox
    Friend WithEvents GrdSiz As NumericUpDown
    Friend WithEvents StaStr As StatusStrip
    Friend WithEvents StaLab As ToolStripStatusLabel
    Friend WithEvents RgtLyo As TableLayoutPanel
    Friend WithEvents TopTwo As ToolStripSeparator
    Friend WithEvents TbrBro As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents TbrCpy As ToolStripButton
End Class
