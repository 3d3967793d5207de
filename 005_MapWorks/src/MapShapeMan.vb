Imports DotNetSupp
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.Data.Common
Imports Autodesk.AutoCAD.Colors

Partial Public Class MapShapeMan

#Region "Global objects"

#Region "Variables"

    Private TblPre As String = "XD¦"
    Private IsInit As Boolean = True

    'General
    Private ObjKey As String = "MapShpMan" 'Registry key

    'Importation
    Private ImpDat As New DataSet
    Private ShpLst As New List(Of String)
    ''' <summary>
    ''' Keys use the default comparer, so they are case-sensitive.
    ''' </summary>
    Private LayDic As New Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' One below Integer.MaxValue.
    ''' </summary>
    Private BigPnt As Integer = 2147483646

    'Exportation
    Private ExpSho As New List(Of String) 'List of shapes selected to export
    ''' <summary>
    ''' Kept sorted so groups are listed in name order.
    ''' </summary>
    Private ExpDic As New SortedDictionary(Of String, List(Of ObjectId)) 'To store the correspondence between group name and their cadobjects.
    Private ExpSub As New Dictionary(Of String, String) 'This dictionary will hold the items whose name had to be shortened to export.
    Private ExpSet As New DataSet
    Private ExpNod As TreeNode = Nothing

    'Revision
    Private RevDir As String = Nothing
    Private RevExt As New List(Of Extents2d)

    'Translation
    Private TrnSmt As String = ""

#End Region

#End Region

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so any setup that touches controls must
    ''' come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
