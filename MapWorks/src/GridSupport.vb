''' <summary>
''' Grid surfaces: the header of a grid file and the file formats grids are read from and written to.
''' </summary>
Public Module GridSupport

    ''' <summary>
    ''' A grid's header. Field order and the VBFixedString widths set the binary record layout of
    ''' MapWorks Surface Grid (*.msg) files; HdrStr holds "MapWorks Surface Grid" exactly.
    ''' </summary>
    Public Structure GridHeader
        <VBFixedString(21)>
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
        Public NumRow As Integer
        Public NumCol As Integer
        Public CelWid As Double
        Public CelHgt As Double
        Public Rotate As Double
        Public NulVal As Double
    End Structure

    ''' <summary>
    ''' Key is the file dialog filter text; the value is True when the format can also be written.
    ''' </summary>
    Private Function GrdFiltDict() As Dictionary(Of String, Boolean)
        Return New Dictionary(Of String, Boolean) From {
            {"ESRI Binary Grid (hdr.adf)", False},
            {"ESRI ASCII Grid (*.asc)", True},
            {"Binary Terrain (*.bt)", False},
            {"DTED Elevation (*.dt0;*.dt1)", False},
            {"ARC/INFO Export Grid (*.e00)", False},
            {"ESRI Float Grid (*.flt)", False},
            {"Golden Software Surfer Grid (*.grd)", False},
            {"Grid eXchange File (*.gxf)", False},
            {"MapWorks Surface Grid (*.msg)", True},
            {"SAGA Grid (*.sdat)", False},
            {"GeoTIFF Elevation (*.tif)", False}
        }
    End Function

    Public Function GrdImportFilters() As List(Of String)
        Dim RetLst As New List(Of String)(GrdFiltDict().Keys)
        RetLst.Sort()
        Return RetLst
    End Function

    Public Function GrdExportFilters() As List(Of String)
        Return GrdFiltDict().Where(Function(k) k.Value).Select(Function(k) k.Key).ToList
    End Function

    ''' <summary>
    ''' The output option of a grid export: the position in GrdExportFilters of the format that
    ''' FmtStr names, given as the filter text or as a file name whose extension that format
    ''' writes. 0 when no export format fits.
    ''' </summary>
    Public Function GrdOutputOption(ByVal FmtStr As String) As Integer
        Dim FltLst As List(Of String) = GrdExportFilters()
        If String.IsNullOrEmpty(FmtStr) Then Return 0
        Dim FltInd As Integer = FltLst.FindIndex(Function(f) String.Equals(f, FmtStr.Trim, StringComparison.OrdinalIgnoreCase))
        If FltInd >= 0 Then Return FltInd
        Dim FilExt As String = IO.Path.GetExtension(FmtStr).ToLower
        If FilExt = "" Then Return 0
        FltInd = FltLst.FindIndex(Function(f) f.ToLower.Contains("*" & FilExt & ")") OrElse f.ToLower.Contains("*" & FilExt & ";"))
        Return Math.Max(FltInd, 0)
    End Function

End Module
