''' <summary>
''' Holds record layouts for TIN data and builds the lists of TIN file-format names used as import
''' and export filters. A private table pairs each format name with a flag marking whether it can be
''' exported. The import list takes every name and sorts it, while the export list keeps only the
''' flagged names. Each public function rebuilds the table on every call, so no state is shared
''' between calls.
''' </summary>
Public Module TinSupport
#Region " Structures "
    Public Structure OldEdge
        Public Id1 As Integer
        Public Id2 As Integer
        Public Int As Boolean
    End Structure
    Public Structure OldHeader
        ''' <summary>
        ''' The VBFixedString widths pad or truncate these strings when the structure is read or
        ''' written with the VB file I/O functions, so changing them alters the record layout.
        ''' </summary>
        <VBFixedString(20)>
        Public HdrStr As String
        Public HdrVer As Short
        <VBFixedString(80)>
        Public DesStr As String
        Public PrjCod As Integer
        <VBFixedString(30)>
        Public CreNam As String
        Public DatTim As DateTime
        Public EasMin As Double
        Public NorMin As Double
        Public EasMax As Double
        Public NorMax As Double
        Public ElvMin As Double
        Public ElvMax As Double
        Public NumPts As Integer
        Public NumEdg As Integer
        Public NumTri As Integer
    End Structure
    Public Structure OldTriangle
        Public Id1 As Integer
        Public Id2 As Integer
        Public Id3 As Integer
        Public Vis As Boolean
    End Structure
    ''' <summary>
    ''' Matches OldEdge but uses unsigned ids, so negative ids cannot occur and ids above
    ''' Integer.MaxValue fit.
    ''' </summary>
    Public Structure TinEdge
        Public Id1 As UInteger
        Public Id2 As UInteger
        Public Int As Boolean
    End Structure
    Public Structure TinTriangle
        Public Id1 As UInteger
        Public Id2 As UInteger
        Public Id3 As UInteger
    End Structure
#End Region
    ''' <summary>
    ''' Dictionary.Add throws on a duplicate key, so every format name must be unique.
    ''' </summary>
    Private Function TinFiltDict() As Generic.Dictionary(Of String, Boolean)
        Dim FiltDict As New Generic.Dictionary(Of String, Boolean)
        FiltDict.Add("Autodesk Binary Pnt/Tin (*.tin)", False)
        FiltDict.Add("Carlson Binary Tin (*.tin)", False)
        FiltDict.Add("ESRI ArcInfo UnGenTin (*.net)", True)
        FiltDict.Add("ESRI ADF TinSurface (tdenv.adf)", False)
        FiltDict.Add("GoCAD Tsurf Format (*.ts)", True)
        FiltDict.Add("Industry Foundation Classes (*.ifc)", True)
        FiltDict.Add("LandXML Single Surface (*.xml)", True)
        FiltDict.Add("Leica Terrain Model (*.trm)", False)
        FiltDict.Add("MapWorks Surface Tin (*.mst)", True)
        FiltDict.Add("Topcon Surface Tin (*.tn3)", True)
        ' Trimble export is offered only while a debugger is attached, so the export list differs
        ' between debug sessions and normal runs.
        If Debugger.IsAttached Then
            FiltDict.Add("Trimble Tin Models (*.ttm)", True)
        Else
            FiltDict.Add("Trimble Tin Models (*.ttm)", False)
        End If
        FiltDict.Add("VTP Intermediate TIN Format (*.itf)", True)
        Return FiltDict
    End Function
    Public Function TinImportFilters() As Generic.List(Of String)
        Dim ImptLst As New Generic.List(Of String)
        For Each KVP As Generic.KeyValuePair(Of String, Boolean) In TinFiltDict()
            ImptLst.Add(KVP.Key)
        Next
        ImptLst.Sort()
        Return ImptLst
    End Function
    Public Function TinExportFilters() As Generic.List(Of String)
        Dim ImptLst As New Generic.List(Of String)
        For Each KVP As Generic.KeyValuePair(Of String, Boolean) In TinFiltDict()
            ' Unlike the import list, this list is not sorted and keeps the dictionary's
            ' enumeration order.
            If KVP.Value Then ImptLst.Add(KVP.Key)
        Next
        Return ImptLst
    End Function
End Module
