' Declares the Windows Forms controls bound to this form's events, together with the private
' fields that hold its state.
Imports System.ComponentModel

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Publishing
Imports Autodesk.AutoCAD.Runtime

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets methods of this class attach to each control's events with Handles
    ''' clauses, and lets code in the same assembly reach the control.
    ''' </summary>
    Friend WithEvents Label23 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents FilFlo As FlowLayoutPanel
    Friend WithEvents GeoFno As RadioButton
    Friend WithEvents GeoFal As RadioButton
    Friend WithEvents GeoFda As RadioButton
    Friend WithEvents GeoFpv As NumericUpDown
    Friend WithEvents GeoFlb As Label
    Friend WithEvents GeoEdg As CheckBox
    Friend WithEvents OvrLbl As Label
    Friend WithEvents GeoOvr As ComboBox
    Friend WithEvents KmlFr2 As GroupBox
    Friend WithEvents KmlLo2 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents KmlFr3 As GroupBox
    Friend WithEvents KmlLo3 As TableLayoutPanel
    Friend WithEvents Label18 As Label
    Friend WithEvents KmlFr4 As GroupBox
    Friend WithEvents KmlLo4 As TableLayoutPanel
    Friend WithEvents Label19 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents KmlBwv As NumericUpDown
    Friend WithEvents KmlBcv As TextBox
    Friend WithEvents KmlBcp As Button
    Friend WithEvents Label25 As Label
    Friend WithEvents TooTip As ToolTip

#Region " Property Data "
    ''' <summary>
    ''' None of these private fields has an initializer, so each starts at its type's default:
    ''' strings and objects are Nothing, numbers are 0 and the Boolean is False.
    ''' </summary>
    Private DwgCod As String
    Private AltMod As String
    Private IsInit As Boolean
    Private MinZom As Integer
    Private MaxZom As Integer

    Private ObjKey As String
    ''' <summary>
    ''' The list and the dictionary start as Nothing, so they must be created before any element is
    ''' read or added, or a NullReferenceException is thrown.
    ''' </summary>
    Private OidLst As List(Of ObjectId)
    Private StyDic As Dictionary(Of String, String)

    Private FilKey As String
    ''' <summary>
    ''' Both colors start as Color.Empty until they are assigned.
    ''' </summary>
    Private OvrCol As System.Drawing.Color
    Private BdrCol As System.Drawing.Color
    Private BdrWgt As Double

    Private KmlSet As String
    Private OrgCap As String
    Private SvyPts As List(Of SurveyPoint)
    Private UniScl As Double
#End Region

End Class
