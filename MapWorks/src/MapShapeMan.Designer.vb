<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapShapeMan
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImpGrd As DataGridView
    Friend WithEvents TabRev As TabPage
    Friend WithEvents TabExp As TabPage
    Friend WithEvents TabImp As TabPage
    Friend WithEvents TabCon As DotNetSupp.TabControlX
    Friend WithEvents RevGrd As DataGridView
    Friend WithEvents PrvBot As ToolStrip
    Friend WithEvents RevCpy As ToolStripButton
    Friend WithEvents RevSav As ToolStripButton
    Friend WithEvents HorThr As ToolStripSeparator
    Friend WithEvents RevPrt As ToolStripButton
    Friend WithEvents RevTbl As ToolStripButton
    Friend WithEvents RevExl As ToolStripButton
    Friend WithEvents RevWrd As ToolStripButton
    Friend WithEvents PrvTop As ToolStrip
    Friend WithEvents RevReg As ToolStripButton
    Friend WithEvents RevZoo As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents RevLb1 As ToolStripLabel
    Friend WithEvents RevZom As ToolStripTextBox
    Friend WithEvents SepNin As ToolStripSeparator
    Friend WithEvents LabLab As ToolStripLabel
    Friend WithEvents RevSiz As ToolStripComboBox
    Friend WithEvents DwgVue As Panel
    Friend WithEvents FolFrm As GroupBox
    Friend WithEvents FolLyo As TableLayoutPanel
    Friend WithEvents ImpLab As Label
    Friend WithEvents ImpSel As Button
    Friend WithEvents ImpFol As TextBox
    Friend WithEvents FldGrd As DataGridView
    Friend WithEvents TooTip As ToolTip
    Friend WithEvents RevHor As SplitContainer
    Friend WithEvents RevFil As ToolStripComboBox
    Friend WithEvents ImpBar As ToolStrip
    Friend WithEvents ImpPrc As ToolStripButton
    Friend WithEvents ImpHyp As ToolStripButton
    Friend WithEvents ImpTwo As ToolStripSeparator
    Friend WithEvents ImpImp As ToolStripButton
    Friend WithEvents ImpExp As ToolStripButton
    Friend WithEvents ImpThr As ToolStripSeparator
    Friend WithEvents ImpPrt As ToolStripButton
    Friend WithEvents ImpTbl As ToolStripButton
    Friend WithEvents ImpExl As ToolStripButton
    Friend WithEvents ImpWrd As ToolStripButton
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents PrpGrd As DataGridView
    Friend WithEvents PrpBar As ToolStrip
    Friend WithEvents PrpLb1 As ToolStripLabel
    Friend WithEvents PrpNam As ToolStripComboBox
    Friend WithEvents PrpAdd As ToolStripButton
    Friend WithEvents FldBar As ToolStrip
    Friend WithEvents FldAll As ToolStripButton
    Friend WithEvents FldNon As ToolStripButton
    Friend WithEvents FldInv As ToolStripButton
    Friend WithEvents ImpFou As ToolStripSeparator
    Friend WithEvents PrpLb2 As ToolStripLabel
    Friend WithEvents PrpVal As ToolStripComboBox
    Friend WithEvents PrpFld As DataGridViewTextBoxColumn
    Friend WithEvents PrpTpl As DataGridViewTextBoxColumn
    Friend WithEvents PrpUpd As ToolStripButton
    Friend WithEvents PrpOne As ToolStripSeparator
    Friend WithEvents PrpFrm As GroupBox
    Friend WithEvents FldFrm As GroupBox
    Friend WithEvents ImpFrm As GroupBox
    Friend WithEvents RevFol As ToolStripButton
    Friend WithEvents Label1 As Label
    Friend WithEvents ExpSel As Button
    Friend WithEvents ExpFol As TextBox
    Friend WithEvents ImpGrp As ToolStripButton
    Friend WithEvents ChkCol As DataGridViewCheckBoxColumn
    Friend WithEvents FilCol As DataGridViewTextBoxColumn
    Friend WithEvents CntCol As DataGridViewTextBoxColumn
    Friend WithEvents TypCol As DataGridViewTextBoxColumn
    Friend WithEvents DrwCol As DataGridViewComboBoxColumn
    Friend WithEvents PrpCol As DataGridViewTextBoxColumn
    Friend WithEvents Label2 As Label
    Friend WithEvents DwgFol As TextBox
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents ExpLst As CheckedListBox
    Friend WithEvents ImpFil As ToolStripButton
    Friend WithEvents ImpOne As ToolStripSeparator
    Friend WithEvents PrpDel As ToolStripButton
    Friend WithEvents RevFld As DataGridView
    Friend WithEvents TabSet As TabPage
    Friend WithEvents TrnFrm As GroupBox
    Friend WithEvents TrnGrd As DataGridView
    Friend WithEvents TrnShp As DataGridViewTextBoxColumn
    Friend WithEvents TrnDat As DataGridViewTextBoxColumn
    Friend WithEvents TrnStr As ToolStrip
    Friend WithEvents TrnLod As ToolStripButton
    Friend WithEvents TrnSav As ToolStripButton
    Friend WithEvents TrnOne As ToolStripSeparator
    Friend WithEvents TrnAdd As ToolStripButton
    Friend WithEvents TrnDel As ToolStripButton
    Friend WithEvents ImpUpd As ToolStripButton
    Friend WithEvents ExpRgt As ToolStrip
    Friend WithEvents ExpCol As ToolStripButton
    Friend WithEvents ExpTre As TreeView
    Friend WithEvents ExpLyo As TableLayoutPanel
    Friend WithEvents ConMnu As ContextMenuStrip
    Friend WithEvents ConAll As ToolStripMenuItem
    Friend WithEvents ConNon As ToolStripMenuItem
    Friend WithEvents ExpSrt As ToolStripButton
    Friend WithEvents ExpOne As ToolStripSeparator
    Friend WithEvents ExpChd As ToolStripButton
    Friend WithEvents ExpChp As ToolStripButton
    Friend WithEvents ExpChl As ToolStripButton
    Friend WithEvents ExpTwo As ToolStripSeparator
    Friend WithEvents ExpGrd As DataGridView
    Friend WithEvents ExpLft As ToolStrip
    Friend WithEvents ExpLbl As ToolStripLabel
    Friend WithEvents ExpSrc As ToolStripComboBox
    Friend WithEvents ExpGrp As DataGridViewTextBoxColumn
    Friend WithEvents ExpCnt As DataGridViewTextBoxColumn
    Friend WithEvents ExpNum As ToolStripButton
    Friend WithEvents ExpAll As ToolStripButton
    Friend WithEvents ExpNon As ToolStripButton
    Friend WithEvents ExpInf As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ExpBlo As TableLayoutPanel
    Friend WithEvents ExpSav As ToolStrip
    Friend WithEvents ExpNam As ToolStripButton
    Friend WithEvents ExpPrc As ToolStripButton
    Friend WithEvents ImpLyo As TableLayoutPanel
    Friend WithEvents RevVer As SplitContainer
End Class
