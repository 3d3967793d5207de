' Holds the controls and working state of a Windows Forms window that works with AutoCAD geometry,
' as the Polyline fields show. Each control is a Friend WithEvents field, so any Handles clause in
' this partial class can bind its events. Private fields hold what is kept between events: a
' settings object, a list of records, text masks, two polylines, a counter and a dictionary of
' named values. Three fixed string lists supply option texts. The constructor only calls
' InitializeComponent, and Dispose releases the components container before the base form cleans
' up.
Imports Autodesk.AutoCAD.DatabaseServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ParLegWriter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets code in the same assembly reach these controls, and lets Handles
    ''' clauses stay attached when a new control is assigned to the field.
    ''' </summary>
    Friend WithEvents NorLab As Label
    Friend WithEvents EasLab As Label
    Friend WithEvents AziLab As Label
    Friend WithEvents ErrLab As Label
    Friend WithEvents DisLab As Label
    Friend WithEvents RatLab As Label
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
    Friend WithEvents TplFrm As GroupBox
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
    Friend WithEvents KeyLbl As Label
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents SetImp As Button
    Friend WithEvents SetExp As Button
    Friend WithEvents TplLyo As TableLayoutPanel
    Friend WithEvents TooTip As ToolTip
    Friend WithEvents PrpGrd As PropertyGrid
    Friend WithEvents PrpFrm As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TplTyp As ComboBox
    Friend WithEvents SetSav As Button
    Friend WithEvents TolVal As NumericUpDown
    Friend WithEvents AliLst As ComboBox
    Friend WithEvents PlnLbl As Label
    Friend WithEvents GeoLbl As Label
    Friend WithEvents ParLbl As Label
    Friend WithEvents TbrBro As ToolStripButton
    Friend WithEvents TopLyo As TableLayoutPanel
    Friend WithEvents ActMod As Button
    Friend WithEvents RtfPan As Panel
    Friend WithEvents TbrWav As ToolStripButton
    Friend WithEvents HorSpl As SplitContainer
    Friend WithEvents TplTop As TableLayoutPanel
    Friend WithEvents TplBot As TableLayoutPanel

    ''' <summary>
    ''' Created with the form, so it is never Nothing while the form exists.
    ''' </summary>
    Private LegSet As New LegSetClass
    Private DesCol As New List(Of PntDesRec)
    ''' <summary>
    ''' A fixed key string. It is the same for every instance of this form.
    ''' </summary>
    Private ObjKey As String = "ParLegWrt"
    ''' <summary>
    ''' Starts True and is never reset in the code shown.
    ''' </summary>
    Private IsInit As Boolean = True


    ''' <summary>
    ''' These six strings start empty rather than Nothing, so Length, concatenation and comparisons
    ''' work on them before they are first assigned.
    ''' </summary>
    Private DisMsk As String = ""
    Private CrdMsk As String = ""
    Private Ar1Msk As String = ""
    Private Ar2Msk As String = ""
    Private ParNam As String = ""
    Private ParDes As String = ""


    ''' <summary>
    ''' Both polylines stay Nothing until code assigns them, so any use must check IsNot Nothing
    ''' first.
    ''' </summary>
    Private RefPln As Polyline = Nothing
    Private BndPln As Polyline = Nothing

    ''' <summary>
    ''' Defaults to True for every new form.
    ''' </summary>
    Private PrcClo As Boolean = True

    ''' <summary>
    ''' Declared without a size, so the array is Nothing until it is assigned; reading Length before
    ''' that throws.
    ''' </summary>
    Private NumberText As String()
    Private TplNam As String = ""

    ''' <summary>
    ''' Starts at 0, the first index of a zero-based collection.
    ''' </summary>
    Private CurPos As Integer = 0

    ''' <summary>
    ''' Values are stored as Object, so readers must cast them back. Keys use the default string
    ''' comparer, which is case-sensitive, so "Name" and "name" are separate entries.
    ''' </summary>
    Private VarDic As New Dictionary(Of String, Object)


    ''' <summary>
    ''' Five entries in this fixed order. "No Change" is at index 0, so a selection index of 0 maps
    ''' to leaving text as it is.
    ''' </summary>
    Private CasLst As New List(Of String) From {
            "No Change",
            "Upper Case",
            "Lower Case",
            "Sentence Case",
            "Title Case"
        }

    ''' <summary>
    ''' Three entries: index 0 is "Nothing", 1 is "Clipboard" and 2 is "Save File".
    ''' </summary>
    Private RawLst As New List(Of String) From {
            "Nothing",
            "Clipboard",
            "Save File"
        }

    ''' <summary>
    ''' Two entries: index 0 is "Full" and 1 is "Raw".
    ''' </summary>
    Private DesLst As New List(Of String) From {
            "Full",
            "Raw"
        }

    ''' <summary>
    ''' The constructor adds nothing to InitializeComponent, so all setup beyond it happens
    ''' elsewhere.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose runs even if disposing the
        ' components throws.
        Try
            ' The components are released only on an explicit Dispose, where disposing is True,
            ' and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This call passes the same disposing flag, so the base form tells explicit disposal
            ' apart from finalization.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
