' Looks up ground elevations for geographic points from a chosen web provider, or samples them
' from elevation image tiles. ElevAtPoints sends the points in batches of 50, or one per point for
' USGS, and parses each reply into one height per point. If any batch is missing, the whole result
' is cleared. TilePoints downloads and caches tiles covering an extent and decodes every pixel
' into a 3D point. When Index is set, it also fills MeshData from those points. The provider and
' key are fixed at construction, and each service address can be overridden in the registry.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Class ComWebElev
    ''' <summary>
    ''' The values follow the order of ProviderList, so a list position can be used directly as a
    ''' provider value.
    ''' </summary>
    Public Enum WebProvider
        None = 0
        Bing = 1
        Google = 2
        OpenElev = 3
        USGS = 4
    End Enum
    Public Shared ProviderList As New List(Of String) From
        {"None (Disabled)",
                  "Bing (Global)",
                  "Google (Global)",
                  "OpenElev (Global)",
                  "USGS (United States)"}
    ''' <summary>
    ''' A provider's service address: the registry value MapWorks\SurWebElv\KeyNam (BingUrl, GoogleUrl,
    ''' OpenElevUrl, UsgsUrl, TileUrl), by default the provider's own address.
    ''' </summary>
    Private Shared Function ServiceUrl(KeyNam As String, DefUrl As String) As String
        Return CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "SurWebElv", KeyNam, DefUrl))
    End Function
    Private _ProIdv As Integer
    Public Property ApiKey As String = ""
    ''' <summary>
    ''' Returns one elevation per input point, in input order, or an empty list when the provider is
    ''' None, the key is missing, or any request returns fewer values than points were sent.
    ''' </summary>
    Public Function ElevAtPoints(GeoPts As List(Of Point3d)) As List(Of Double)
        Dim RtnLst As New List(Of Double)
        Select Case _ProIdv
            Case WebProvider.Bing
                'Validate key
                If DotNetSupp.GenStrings.IsValid(_ApiKey) = False Then Exit Select 'Not defined yet
                ' Batch window: for 120 points the loop sends rows 0-49, 50-99, then 100-119,
                ' because qryMax is clamped to the last index on the final pass.
                Dim qrySiz As Integer = 50
                Dim qryRow As Integer = 0
                Dim qryMax As Integer = qrySiz - 1
                ' The progress total is the point count divided by the batch size, and one bump
                ' follows each batch.
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating: ", GeoPts.Count / qrySiz)
                Do While qryRow < GeoPts.Count
                    If qryMax > GeoPts.Count - 1 Then qryMax = GeoPts.Count - 1
                    Dim qryCrt As String = ""
                    For bldPts As Integer = qryRow To qryMax
                        qryCrt &= IIf(qryCrt.Length <> 0, ",", "")
                        ' Each point is written latitude first (Y, then X) with invariant culture,
                        ' so decimals always use a dot whatever the user's locale.
                        qryCrt &= GeoPts(bldPts).Y.ToString(Globalization.CultureInfo.InvariantCulture) & "," & GeoPts(bldPts).X.ToString(Globalization.CultureInfo.InvariantCulture)
                    Next
                    Dim qryRes As String = DotNetSupp.GenSystem.WebProcess(ServiceUrl("BingUrl", "http://dev.virtualearth.net/REST/v1/Elevation/List") & "?points=" & qryCrt & "&output=xml&key=" & _ApiKey)
                    If DotNetSupp.GenStrings.IsValid(qryRes) Then
                        ' The reply body "<int>10</int><int>12</int>" becomes "10¦12" after the
                        ' replaces and splits into 10 and 12; values are assumed to come back in
                        ' request order.
                        Dim useStr As String = DotNetSupp.GenStrings.Extract(qryRes, "<Elevations>", "</Elevations>")
                        useStr = useStr.Replace("</int><int>", "¦") 'Clever but expensive
                        useStr = useStr.Replace("<int>", "")
                        useStr = useStr.Replace("</int>", "")
                        Dim valLst As New List(Of String)(useStr.Split("¦", StringSplitOptions.None))
                        For Each useVal As String In valLst
                            RtnLst.Add(DotNetSupp.GenStrings.ToDouble(useVal))
                        Next
                    End If
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    qryRow += qrySiz
                    qryMax += qrySiz
                Loop
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            Case WebProvider.Google
                Dim qrySiz As Integer = 50
                Dim qryRow As Integer = 0
                Dim qryMax As Integer = qrySiz - 1
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating: ", GeoPts.Count / qrySiz)
                Do While qryRow < GeoPts.Count
                    If qryMax > GeoPts.Count - 1 Then qryMax = GeoPts.Count - 1
                    Dim qryCrt As String = ""
                    For bldPts As Integer = qryRow To qryMax
                        ' Google and OpenElev separate points with "|" while Bing uses ",", even
                        ' though both use "," inside a single point.
                        qryCrt &= IIf(qryCrt.Length <> 0, "|", "")
                        qryCrt &= GeoPts(bldPts).Y.ToString(Globalization.CultureInfo.InvariantCulture) & "," & GeoPts(bldPts).X.ToString(Globalization.CultureInfo.InvariantCulture)
                    Next
                    ' Here the key is optional and is appended only when one was given.
                    Dim qryStr As String = ServiceUrl("GoogleUrl", "https://maps.googleapis.com/maps/api/elevation/xml") & "?locations=" & qryCrt & "&sensor=false"
                    If DotNetSupp.GenStrings.IsValid(_ApiKey) Then
                        qryStr &= "&key=" & _ApiKey
                    End If
                    Dim qryRes As String = DotNetSupp.GenSystem.WebProcess(qryStr)
                    If DotNetSupp.GenStrings.IsValid(qryRes) Then
                        Dim xmlDoc As New Xml.XmlDocument : xmlDoc.LoadXml(qryRes)
                        Dim elvLst As Xml.XmlNodeList = xmlDoc.DocumentElement.ChildNodes
                        For Each resNod As Xml.XmlNode In elvLst
                            ' Only RESULT children of the root are counted, so status and other
                            ' nodes add no values.
                            If resNod.Name.ToUpper = "RESULT" Then
                                RtnLst.Add(DotNetSupp.GenStrings.ToDouble(resNod.Item("elevation").InnerText))
                            End If
                        Next
                    End If
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    qryRow += qrySiz
                    qryMax += qrySiz
                Loop
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            Case WebProvider.OpenElev
                Dim qrySiz As Integer = 50
                Dim qryRow As Integer = 0
                Dim qryMax As Integer = qrySiz - 1
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating: ", GeoPts.Count / qrySiz)
                Do While qryRow < GeoPts.Count
                    If qryMax > GeoPts.Count - 1 Then qryMax = GeoPts.Count - 1
                    Dim qryCrt As String = ""
                    For bldPts As Integer = qryRow To qryMax
                        qryCrt &= IIf(qryCrt.Length <> 0, "|", "")
                        qryCrt &= GeoPts(bldPts).Y.ToString(Globalization.CultureInfo.InvariantCulture) & "," & GeoPts(bldPts).X.ToString(Globalization.CultureInfo.InvariantCulture)
                    Next
                    Dim qryRes As String = DotNetSupp.GenSystem.WebProcess(ServiceUrl("OpenElevUrl", "https://api.open-elevation.com/api/v1/lookup") & "?locations=" & qryCrt)
                    If DotNetSupp.GenStrings.IsValid(qryRes) Then
                        ' The JSON reply is flattened into name/value pairs; every pair whose name
                        ' contains ELEVATION counts as one height, so the result relies on one
                        ' such pair per point.
                        Dim jsnLst As List(Of DotNetSupp.GenStrings.StringPair) = ComSupport.GetJsonList(qryRes)
                        For Each jsnStr As DotNetSupp.GenStrings.StringPair In jsnLst
                            If jsnStr.Item1.ToUpper.Contains("ELEVATION") Then
                                RtnLst.Add(DotNetSupp.GenStrings.ToDouble(jsnStr.Item2))
                            End If
                        Next
                    End If
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    qryRow += qrySiz
                    qryMax += qrySiz
                Loop
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            Case WebProvider.USGS
                ' USGS takes one point per request, so progress is counted per point rather than
                ' per batch.
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating: ", GeoPts.Count)
                For Each usePnt As Point3d In GeoPts
                    ' The [x] and [y] placeholders are filled with X and Y in invariant culture,
                    ' and heights are requested in metres.
                    Dim baseStr As String = ServiceUrl("UsgsUrl", "http://nationalmap.gov/epqs/pqs.php") & "?x=[x]&y=[y]&units=Meters&output=xml"
                    Dim fullStr As String = baseStr.Replace("[x]", usePnt.X.ToString(Globalization.CultureInfo.InvariantCulture)).Replace("[y]", usePnt.Y.ToString(Globalization.CultureInfo.InvariantCulture))
                    Dim xmlRes As String = DotNetSupp.GenSystem.WebProcess(fullStr)
                    If DotNetSupp.GenStrings.IsValid(xmlRes) Then
                        RtnLst.Add(DotNetSupp.GenStrings.ToDouble(DotNetSupp.GenStrings.Extract(xmlRes, "<Elevation>", "</Elevation>")))
                    End If
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                Next
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
        End Select
        ' A short result is discarded entirely, so callers never get heights that may be out of
        ' step with their points.
        If RtnLst.Count < GeoPts.Count Then RtnLst.Clear() 'Something failed
        Return RtnLst
    End Function
    ''' <summary>
    ''' When true, TilePoints also builds a mesh index into MeshData.
    ''' </summary>
    Private _BldInd As Boolean = False
    Public Property Index As Boolean
        Get
            Return _BldInd
        End Get
        Set(value As Boolean)
            _BldInd = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the index list from the last indexed TilePoints call; the property hands out this same
    ''' list instead of a copy.
    ''' </summary>
    Private _BldLst As New List(Of Integer)
    Public ReadOnly Property MeshData As List(Of Integer)
        Get
            Return _BldLst
        End Get
    End Property
    Public Sub New(ProIdv As WebProvider)
        _ProIdv = ProIdv
    End Sub
    Public Sub New(ProIdv As WebProvider, UseKey As String)
        _ProIdv = ProIdv : _ApiKey = UseKey
    End Sub
    ''' <summary>
    ''' Returns every tile pixel whose decoded point lies inside GeoExt, with Z as the decoded
    ''' height. Tiles are cached in the web folder, and only missing tiles are downloaded.
    ''' </summary>
    Public Function TilePoints(GeoExt As Extents3d, Optional ZomLev As Integer = 14) As List(Of Point3d)
        'For now Zen8 at zoom level 14
        Dim RtnLst As New List(Of Point3d)
        Dim tilFol As String = MapDefault.GenWebFol
        IO.Directory.CreateDirectory(tilFol)
        Dim qryTil As Project.RowColWind = Project.TileWindow(GeoExt, ZomLev)
        For rowIdx As Integer = qryTil.RowMin To qryTil.RowMax
            For colIdx As Integer = qryTil.ColMin To qryTil.ColMax
                ' The cache name includes zoom, column and row, so tiles from different zoom
                ' levels never collide.
                Dim tilFil As String = IO.Path.Combine(tilFol, "ZEN-" & ZomLev & "-" & colIdx & "-" & rowIdx & ".png")
                Dim tilURL As String = ServiceUrl("TileUrl", "https://s3.amazonaws.com/elevation-tiles-prod/terrarium") & "/" & ZomLev & "/" & colIdx & "/" & rowIdx & ".png"
                If IO.File.Exists(tilFil) = False Then
                    DotNetSupp.GenSystem.WebDownload(tilURL, tilFil, "", "", "")
                End If
                ' Checked again after the download, so a tile that failed to arrive is skipped and
                ' leaves no points.
                If IO.File.Exists(tilFil) = True Then
                    Dim imgTil As Drawing.Bitmap = Drawing.Bitmap.FromFile(tilFil)
                    ' The tile's own corner and the corner of the next diagonal tile give its
                    ' world extent; pixel (0,0) is placed at the first corner.
                    Dim rltWld As Point3d = Project.TileCoordinates(colIdx + 0, rowIdx + 0, ZomLev) 'Search cell
                    Dim rltEst As Point3d = Project.TileCoordinates(colIdx + 1, rowIdx + 1, ZomLev) 'Search cell
                    ' World size of one pixel: X grows to the right, while Y is stepped down per
                    ' row because image rows run top to bottom.
                    Dim rltSiz As Double = (rltEst.X - rltWld.X) / DotNetSupp.GenInteger.ToDouble(imgTil.Width)
                    Dim rltHgt As Double = (rltWld.Y - rltEst.Y) / DotNetSupp.GenInteger.ToDouble(imgTil.Height)
                    Dim vatPnt As New Point3d
                    Dim vatHgt As Double = 0.0 : Dim cldEas As Double = 0.0
                    Dim useRlt As Double = rltWld.Y
                    For yPix As Integer = 0 To imgTil.Height - 1
                        cldEas = rltWld.X
                        For xPix As Integer = 0 To imgTil.Width - 1
                            Dim cldCol As Drawing.Color = imgTil.GetPixel(xPix, yPix)
                            ' Height = R*256 + G + B/256 - 32768. For example, R=128, G=10, B=128
                            ' gives 32768 + 10 + 0.5 - 32768 = 10.5.
                            vatHgt = (cldCol.R * 256 + cldCol.G) + (cldCol.B / 256) - 32768
                            vatPnt = New Point3d(cldEas, useRlt, vatHgt)
                            ' Tiles overhang the requested extent, so only pixels inside it are
                            ' kept; Encloses is called with True.
                            If GeoExt.Encloses(vatPnt, True) = True Then
                                RtnLst.Add(New Point3d(cldEas, useRlt, vatHgt))
                            End If
                            cldEas += rltSiz
                        Next
                        useRlt -= rltHgt
                    Next
                    imgTil.Dispose()
                End If
            Next
        Next
        If _BldInd = True Then
            ' The points are copied, and Point3d is a value type, so the scaling by 100000 applies
            ' only to the indexing copy, and the returned points keep world units.
            Dim idxPnt As New List(Of Point3d)(RtnLst.ToArray)
            idxPnt = idxPnt.Scaled(100000) 'Clone, modify and index
            _BldLst = idxPnt.MeshIndex
        End If
        Return RtnLst
    End Function
End Class
