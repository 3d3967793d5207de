' Builds the Leaflet tile-layer script for the form's chosen background map and overlays, keeps
' the allowed zoom range in step with those choices, and reloads a saved grid of blocks from a
' text file. BuildAllLayers fills the background list and the overlay grid with provider keys, and
' GetTileLayer turns one such key into a JavaScript snippet plus its zoom limits. UpdateCheck
' intersects the zoom ranges of the background and every ticked overlay into the form's MinZom and
' MaxZom fields. UpdateRange reads those fields, so its label and caps match the current choices
' only after UpdateCheck has run.
Imports System.IO

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the background drop-down and the overlay grid once; every string added here is later
    ''' passed back to GetTileLayer as its lookup key.
    ''' </summary>
    Private Sub BuildAllLayers()
        'This code is simplified from http://leaflet-extras.github.io/leaflet-providers/preview
        'and modified to work with VB .NET Leaflet
        LeaBak.Items.Add("<None>")
        ' These keys must match the Case labels in GetTileLayer exactly, or the layer falls
        ' through to an empty URL with the default 1-19 zoom range.
        LeaBak.Items.Add("Esri.NatGeoWorldMap")
        LeaBak.Items.Add("Esri.WorldStreetMap")
        LeaBak.Items.Add("Esri.WorldTopoMap")
        LeaBak.Items.Add("Esri.WorldImagery")
        LeaBak.Items.Add("OpenStreetMap.Color")
        LeaBak.Items.Add("OpenStreetMap.Gray")
        LeaBak.Items.Add("OpenStreetMap.Topo")
        LeaBak.Items.Add("Stamen.Terrain")
        LeaBak.Items.Add("Stamen.Toner")
        LeaBak.Items.Add("Stamen.Watercolor")
        LeaBak.Items.Add("Thunderforest.Landscape")
        LeaBak.Items.Add("Thunderforest.Transport")

        ' Each overlay row is laid out as (ticked flag, key, description); UpdateCheck reads
        ' column 0 as the tick and column 1 as the key.
        LeaOvl.Rows.Add(False, "OpenMapSurfer.AdminBounds", "Municipal boundaries such as city limits, county lines, etc.")
        LeaOvl.Rows.Add(False, "Stamen.TonerHybrid", "Road in black with road (and city) names with white outline")
        LeaOvl.Rows.Add(False, "Stamen.TonerLabels", "Road (and city) names in black text with white outline")
        LeaOvl.Rows.Add(False, "Stamen.TonerLines", "Roads in black with white outline")

    End Sub
    ''' <summary>
    ''' Result of GetTileLayer: the ready-to-insert script text plus the zoom limits that
    ''' UpdateCheck combines across layers.
    ''' </summary>
    Private Structure OverlayData
        Dim OvlStr As String
        Dim MinZom As Integer
        Dim MaxZom As Integer
    End Structure
    ''' <summary>
    ''' Maps a provider key to its URL template, attribution and zoom limits, then formats them as
    ''' one indented L.tileLayer(...).addTo(map) statement.
    ''' </summary>
    Private Function GetTileLayer(KeyNam As String) As OverlayData
        'This code is simplified from http://leaflet-extras.github.io/leaflet-providers/preview
        'and modified to work with VB .NET Leaflet
        Dim OvlDat As New OverlayData, FmtStr As String = "", TrbStr As String = ""
        ' Defaults used by any case that sets no limits of its own, and by any unmatched key.
        Dim MinZom As Integer = 1, MaxZom As Integer = 19

        ' "<None>" and any unknown key match no case, so FmtStr and TrbStr stay empty and the zoom
        ' range stays at 1-19.
        Select Case KeyNam
            Case "Esri.NatGeoWorldMap"
                FmtStr = "http://server.arcgisonline.com/ArcGIS/rest/services/NatGeo_World_Map/MapServer/tile/{z}/{y}/{x}"
                ' TrbStr already carries its own JavaScript quotes because it is spliced unquoted
                ' into the options object.
                TrbStr = "'Tiles &copy; Esri &mdash; National Geographic, Esri, DeLorme, NAVTEQ, UNEP-WCMC, USGS, NASA, ESA, METI, NRCAN, GEBCO, NOAA, iPC'"
                MinZom = 1
                MaxZom = 16
            Case "Esri.WorldImagery"
                FmtStr = "http://server.arcgisonline.com/ArcGIS/rest/services/World_Imagery/MapServer/tile/{z}/{y}/{x}"
                TrbStr = "'Tiles &copy; Esri &mdash; Source: Esri, i-cubed, USDA, USGS, AEX, GeoEye, Getmapping, Aerogrid, IGN, IGP, UPR-EGP, and the GIS User Community'"
            Case "Esri.WorldStreetMap"
                FmtStr = "http://server.arcgisonline.com/ArcGIS/rest/services/World_Street_Map/MapServer/tile/{z}/{y}/{x}"
                TrbStr = "'Tiles &copy; Esri &mdash; Source: Esri, DeLorme, NAVTEQ, USGS, Intermap, iPC, NRCAN, Esri Japan, METI, Esri China (Hong Kong), Esri (Thailand), TomTom, 2012'"
            Case "Esri.WorldTopoMap"
                FmtStr = "http://server.arcgisonline.com/ArcGIS/rest/services/World_Topo_Map/MapServer/tile/{z}/{y}/{x}"
                TrbStr = "'Tiles &copy; Esri &mdash; Esri, DeLorme, NAVTEQ, TomTom, Intermap, iPC, USGS, FAO, NPS, NRCAN, GeoBase, Kadaster NL, Ordnance Survey, Esri Japan, METI, Esri China (Hong Kong), and the GIS User Community'"
            Case "OpenMapSurfer.AdminBounds"
                FmtStr = "http://openmapsurfer.uni-hd.de/tiles/adminb/x={x}&y={y}&z={z}"
                TrbStr = "'Imagery from <a href=""http://giscience.uni-hd.de/"">GIScience Research Group @ University of Heidelberg</a> &mdash; Map data &copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a>'"
                MinZom = 0
                MaxZom = 19
            Case "OpenStreetMap.Color"
                FmtStr = "http://{s}.tile.openstreetmap.org/{z}/{x}/{y}.png"
                TrbStr = "'&copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a> contributors'"
            Case "OpenStreetMap.Gray"
                FmtStr = "http://{s}.tiles.wmflabs.org/bw-mapnik/{z}/{x}/{y}.png"
                TrbStr = "'&copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a> contributors'"
            Case "OpenStreetMap.Topo"
                FmtStr = "http://{s}.tile.opentopomap.org/{z}/{x}/{y}.png"
                TrbStr = "'&copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a> contributors'"
                MinZom = 4
                MaxZom = 17
            Case "Stamen.Terrain"
                FmtStr = "http://{s}.tile.stamen.com/terrain/{z}/{x}/{y}.png"
                ' Text after the closing quote is spliced verbatim into the options object, so
                ' this attribution also supplies a subdomains option for the {s} placeholder.
                TrbStr = "'Map tiles by <a href=""http://stamen.com"">Stamen Design</a>, <a href=""http://creativecommons.org/licenses/by/3.0"">CC BY 3.0</a> &mdash; Map data &copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 4
                MaxZom = 18
            Case "Stamen.Toner"
                FmtStr = "http://{s}.tile.stamen.com/toner/{z}/{x}/{y}.png"
                TrbStr = "'Map tiles by <a href=""http://stamen.com"">Stamen Design</a>, <a href=""http://creativecommons.org/licenses/by/3.0"">CC BY 3.0</a> &mdash; Map data &copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 0
                MaxZom = 20
            Case "Stamen.TonerHybrid"
                FmtStr = "http://{s}.tile.stamen.com/toner-hybrid/{z}/{x}/{y}.png"
                TrbStr = "'Map tiles by <a href=""http://stamen.com"">Stamen Design</a>, <a href=""http://creativecommons.org/licenses/by/3.0"">CC BY 3.0</a> &mdash; Map data &copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 0
                MaxZom = 20
            Case "Stamen.TonerLines"
                FmtStr = "http://{s}.tile.stamen.com/toner-lines/{z}/{x}/{y}.png"
                TrbStr = "'Map tiles by <a href=""http://stamen.com"">Stamen Design</a>, <a href=""http://creativecommons.org/licenses/by/3.0"">CC BY 3.0</a> &mdash; Map data &copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 0
                MaxZom = 20
            Case "Stamen.TonerLabels"
                FmtStr = "http://{s}.tile.stamen.com/toner-labels/{z}/{x}/{y}.png"
                TrbStr = "'Map tiles by <a href=""http://stamen.com"">Stamen Design</a>, <a href=""http://creativecommons.org/licenses/by/3.0"">CC BY 3.0</a> &mdash; Map data &copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 0
                MaxZom = 20
            Case "Stamen.Watercolor"
                FmtStr = "http://{s}.tile.stamen.com/watercolor/{z}/{x}/{y}.png"
                TrbStr = "'Map tiles by <a href=""http://stamen.com"">Stamen Design</a>, <a href=""http://creativecommons.org/licenses/by/3.0"">CC BY 3.0</a> &mdash; Map data &copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 1
                MaxZom = 16
            Case "Thunderforest.Landscape"
                FmtStr = "http://{s}.tile.thunderforest.com/landscape/{z}/{x}/{y}.png"
                TrbStr = "'&copy; <a href=""http://www.opencyclemap.org"">OpenCycleMap</a>, &copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a>'"
            Case "Thunderforest.Transport"
                FmtStr = "http://{s}.tile.thunderforest.com/transport/{z}/{x}/{y}.png"
                TrbStr = "'&copy; <a href=""http://www.opencyclemap.org"">OpenCycleMap</a>, &copy; <a href=""http://www.openstreetmap.org/copyright"">OpenStreetMap</a>'"
        End Select
        Dim OvlStr As String = ""
        ' Produces three lines, tab-indented to sit inside the generated page's script; with the
        ' Watercolor key the middle line ends in "minZoom: 1, maxZoom: 16".
        OvlStr += StrDup(3, vbTab) + "L.tileLayer('" + FmtStr + "', {" + vbCrLf
        OvlStr += StrDup(4, vbTab) + "attribution: " + TrbStr + ", minZoom: " + MinZom.ToString + ", maxZoom: " + MaxZom.ToString + vbCrLf
        ' The snippet attaches itself to a script variable named map, which the surrounding page
        ' must define before this line runs.
        OvlStr += StrDup(3, vbTab) + "}).addTo(map);"

        OvlDat.OvlStr = OvlStr
        OvlDat.MinZom = MinZom
        OvlDat.MaxZom = MaxZom

        Return OvlDat
    End Function
    ''' <summary>
    ''' Intersects zoom ranges: the result is the largest minimum and the smallest maximum among the
    ''' background and all ticked overlays.
    ''' </summary>
    Private Sub UpdateCheck()
        Dim OvlDat As OverlayData = GetTileLayer(LeaBak.Text)
        ' These assign the form's fields, not locals, so the range persists for UpdateRange.
        MinZom = OvlDat.MinZom : MaxZom = OvlDat.MaxZom
        For Ind As Integer = 0 To LeaOvl.RowCount - 1
            ' Rows whose tick cell is not True are skipped, so unticked overlays never narrow the
            ' range.
            If LeaOvl.Item(0, Ind).Value = True Then
                OvlDat = GetTileLayer(LeaOvl.Item(1, Ind).Value)
                ' Example: background OpenStreetMap.Topo (4-17) with TonerHybrid ticked (0-20)
                ' gives Max(4,0)=4 and Min(17,20)=17, so 4-17.
                MinZom = Math.Max(MinZom, OvlDat.MinZom)
                MaxZom = Math.Min(MaxZom, OvlDat.MaxZom)
            End If
        Next
    End Sub
    Private Sub UpdateRange()
        RngLbl.Text = MinZom.ToString + "-" + MaxZom.ToString
        ' While the form is initialising the zoom boxes are left untouched; afterwards only the
        ' upper bound is enforced, lowering either value that exceeds MaxZom.
        If Not IsInit Then
            ' CInt throws if the box text is not a number.
            If CInt(ZomIni.Text) > MaxZom Then ZomIni.Text = MaxZom.ToString
            If CInt(IndZom.Text) > MaxZom Then IndZom.Text = MaxZom.ToString
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the file exists, its first line starts with FilKey and the block
    ''' lines were read; otherwise the grid is left as it was and False is returned.
    ''' </summary>
    Private Function LoadFile(FilNam As String) As Boolean
        Dim NewDat As Boolean = False
        If FilNam.Length > 0 AndAlso File.Exists(FilNam) Then
            Using ObjRead As New StreamReader(FilNam, System.Text.Encoding.Default)
                Dim InpLin As String = ObjRead.ReadLine
                If InpLin IsNot Nothing AndAlso InpLin.StartsWith(FilKey) Then
                    ' The second line holds the block count, converted implicitly from text; a
                    ' non-numeric line throws here.
                    Dim BlkCnt As Integer = ObjRead.ReadLine
                    ' The grid is cleared only after the header is accepted, then presized so each
                    ' block line fills one row by index.
                    KmlGrd.Rows.Clear()
                    KmlGrd.Rows.Add(BlkCnt)
                    For Ind As Integer = 0 To BlkCnt - 1
                        InpLin = ObjRead.ReadLine
                        ' Each block line must hold at least four fields separated by the
                        ' separator character, in the order name, image file, scale, colour.
                        Dim StrArr As New List(Of String)(InpLin.Split("�", StringSplitOptions.None))
                        KmlGrd("BlkNam", Ind).Value = StrArr(0)
                        KmlGrd("ImgFil", Ind).Value = StrArr(1)
                        KmlGrd("ImgScl", Ind).Value = StrArr(2)
                        KmlGrd("ImgCol", Ind).Value = StrArr(3)
                    Next
                    NewDat = True
                End If
                ObjRead.Close()
            End Using
        End If
        Return NewDat
    End Function
End Class
