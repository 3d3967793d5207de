Imports MapWorksAC27.Utility
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Ac = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports AcEd = Autodesk.AutoCAD.EditorInput
Imports Adb = Autodesk.AutoCAD.DatabaseServices
Imports Adw = Autodesk.AutoCAD.Windows
Imports ApWin = Autodesk.AutoCAD.Windows.Window
Imports Aux = MapWorksAC27.Auxiliary
Imports Excel = Microsoft.Office.Interop.Excel
Imports fs = System.IO.File
Imports Gem = Autodesk.AutoCAD.Geometry
Imports OleSql = System.Data.OleDb
Imports Utl = MapWorksAC27.Utility
Imports Ven = MapWorksAC27.Vendor

''' <summary>
''' This command accepts multiple point sources and creates a single point group that
''' can be exported as several outputs.
''' </summary>
Partial Public Class SurMassPoints : Inherits Form

#Region "Initialize Section"

    '''*********************************************************************************
    ''' Class level variables that can be seen in all regions.
    '''*********************************************************************************
    Private FilOpt As Short = 0
    Private LstPer As Short = 0
    Private DwgCod As String = ""
    Private IsInit As Boolean = True
    Private PrcAct As Boolean = False
    Private BndExt As New Adb.Extents3d
    ''' <summary>
    ''' This list starts empty rather than Nothing, so it can be counted or added to without a null
    ''' check.
    ''' </summary>
    Private BndPts As New List(Of Gem.Point3d)
    Private ObjKey As String = "SurMasPts"
    Private OutFmt As String = ""
    ''' <summary>
    ''' Both ObjectId lists start empty, not Nothing.
    ''' </summary>
    Private BrkLst As New List(Of Adb.ObjectId)
    Private ThkLst As New List(Of Adb.ObjectId)

    ''' <summary>
    ''' InitializeComponent must run first, because every control declared in the designer file
    ''' stays Nothing until it returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

End Class
