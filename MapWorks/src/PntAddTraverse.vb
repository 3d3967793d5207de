' Declares the form's controls (two check boxes, a panel and eighteen grid columns) and a few
' fields holding the editor's state. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before the base form cleans
' up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PntAddTraverse
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PrcEnt As CheckBox
    Friend WithEvents AutRow As CheckBox
    Friend WithEvents WrkPan As Panel
    ''' <summary>
    ''' This is the only check box column; the seventeen columns after it are text columns.
    ''' </summary>
    Friend WithEvents RecTog As DataGridViewCheckBoxColumn
    Friend WithEvents OccPnt As DataGridViewTextBoxColumn
    Friend WithEvents ShtCod As DataGridViewTextBoxColumn
    Friend WithEvents AngTyp As DataGridViewTextBoxColumn
    Friend WithEvents BakPnt As DataGridViewTextBoxColumn
    Friend WithEvents HorAng As DataGridViewTextBoxColumn
    Friend WithEvents VerAng As DataGridViewTextBoxColumn
    Friend WithEvents SlpDis As DataGridViewTextBoxColumn
    Friend WithEvents InsHgt As DataGridViewTextBoxColumn
    Friend WithEvents RodHgt As DataGridViewTextBoxColumn
    Friend WithEvents StoPnt As DataGridViewTextBoxColumn
    Friend WithEvents RawNor As DataGridViewTextBoxColumn
    Friend WithEvents RawEas As DataGridViewTextBoxColumn
    Friend WithEvents RawElv As DataGridViewTextBoxColumn
    Friend WithEvents BalNor As DataGridViewTextBoxColumn
    Friend WithEvents BalEas As DataGridViewTextBoxColumn
    Friend WithEvents BalElv As DataGridViewTextBoxColumn
    Friend WithEvents PntDes As DataGridViewTextBoxColumn

#Region "Global Variables"

    Private CurFil As String
    Private ObjKey As String = "PntAddTrv"
    ''' <summary>
    ''' The list is created with the form, so it is empty rather than Nothing before any points are
    ''' added.
    ''' </summary>
    Private TrvPts As New List(Of SurveyPoint)
    ''' <summary>
    ''' With no As clause, this field is typed Object and holds the caption string.
    ''' </summary>
    Private FrmCap = "MapWorks Traverse Editor"

#End Region

    ''' <summary>
    ''' InitializeComponent must run here so the WithEvents controls exist before any code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is Nothing if the designer added nothing to it. When
            ' disposing is false, managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Calling the base here in Finally means the base form is disposed even if releasing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
