''' <summary>
''' Map files: the vector file formats MapFile reads (Import) and writes (Export).
''' </summary>
Public Module MapSupport

    ''' <summary>
    ''' Key is the file dialog filter text; the value is True when the format can also be written.
    ''' </summary>
    Private Function MapFiltDict() As Dictionary(Of String, Boolean)
        ' A new dictionary is built on each call, so a caller that changes the returned copy
        ' affects no other caller.
        Return New Dictionary(Of String, Boolean) From {
            {"Atlas Boundary File (*.bln)", True},
            {"Comma Separated Values (*.csv)", False},
            {"Terramodel Map File (*.dis)", True},
            {"USGS Digital Line Graph (*.dlg;*.opt)", False},
            {"Well-Known Binary Map (*.flt)", True},
            {"GeoJSON File (*.geojson;*.json)", True},
            {"Geography Markup Language (*.gml)", True},
            {"OGC GeoPackage (*.gpkg)", False},
            {"GPS Exchange Format (*.gpx)", True},
            {"Compressed Map File (*.gz)", False},
            {"Google Earth KML (*.kml;*.kmz)", False},
            {"KOF Coordinate File (*.kof)", False},
            {"Line Feature File (*.lf;*.ung)", True},
            {"MapInfo Interchange Format (*.mif)", True},
            {"MOSS Input File (*.mos;*.gen;*.inp)", True},
            {"OpenStreetMap XML (*.osm)", True},
            {"Polyline Text File (*.pln)", True},
            {"ESRI Shape File (*.shp)", True},
            {"SOSI Map File (*.sos)", False},
            {"MapInfo Table (*.tab)", False},
            {"Map Title File (*.tit)", False},
            {"Coordinate Text File (*.txt)", True},
            {"LandXML File (*.xml)", False}
        }
    End Function

    Public Function MapImportFilters() As List(Of String)
        ' Entries whose key contains "*.txt" are left out; of the listed formats only the
        ' coordinate text file matches, so CSV and every other format stay in, including
        ' write-only ones.
        Dim RetLst As New List(Of String)(MapFiltDict().Where(Function(k) Not k.Key.Contains("*.txt")).Select(Function(k) k.Key))
        ' Sorting is by the full filter text, so "Atlas Boundary File" comes before "Comma
        ' Separated Values".
        RetLst.Sort()
        Return RetLst
    End Function

    Public Function MapExportFilters() As List(Of String)
        ' Only formats flagged True are returned, so read-only ones such as CSV, KML or GeoPackage
        ' are left out; unlike the import list, this one is not sorted.
        Return MapFiltDict().Where(Function(k) k.Value).Select(Function(k) k.Key).ToList
    End Function

End Module
