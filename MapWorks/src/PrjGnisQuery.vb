Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports Newtonsoft.Json.Linq

''' <summary>
''' Place-name query: asks the geographic names (GNIS) service for the places whose name holds the
''' text typed, of one feature class or all, within the current view or anywhere, lists them and
''' places a geo position marker at each place chosen (text: the name; note: class, county, state).
''' The service is the address in registry MapWorks/PrjGnsQue/SrvUrl, an ArcGIS REST layer query
''' answering JSON (attributes gaz_name, gaz_featureclass, county_name, state_alpha; point geometry
''' in longitude/latitude).
''' </summary>
Public Class PrjGnisQuery
    ''' <summary>
    ''' Registry key under MapWorks for this form's settings: the last name, class and in-view flag,
    ''' plus an optional service address (SrvUrl).
    ''' </summary>
    Private ObjKey As String = "PrjGnsQue"
    Private Const AllCls As String = "<All Classes>"
    ''' <summary>
    ''' Service address used when SrvUrl is not set in the registry.
    ''' </summary>
    Private Const DefUrl As String = "https://carto.nationalmap.gov/arcgis/rest/services/geonames/MapServer/0/query"

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " + Text
        ClsSel.Items.Add(AllCls)
        ' The chosen class text is compared exactly with gaz_featureclass in the where clause.
        ' Each entry therefore matches only places whose class has exactly that spelling.
        For Each ClsNam As String In {"Airport", "Bay", "Bridge", "Building", "Cape", "Cemetery", "Church", "Civil", "Dam",
                                      "Falls", "Gap", "Hospital", "Island", "Lake", "Locale", "Park", "Populated Place",
                                      "Post Office", "Reservoir", "School", "Spring", "Stream", "Summit", "Tower", "Valley"}
            ClsSel.Items.Add(ClsNam)
        Next
        NamTxt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "LstNam", "")
        ' A saved class that is not in the list gives IndexOf -1, which Math.Max turns into 0, the
        ' all-classes entry.
        ClsSel.SelectedIndex = Math.Max(0, ClsSel.Items.IndexOf(CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LstCls", AllCls))))
        ' Limiting the query to the current view is on unless a saved setting says otherwise.
        InView.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "InView", True))
    End Sub

    ''' <summary>
    ''' Sends the query and lists the places found.
    ''' </summary>
    Private Sub QryBtn_Click(sender As Object, e As EventArgs) Handles QryBtn.Click
        ' The grid is cleared before any check, so a blank name or a failed query leaves no
        ' earlier results listed.
        ResGrd.Rows.Clear()
        Dim NamStr As String = NamTxt.Text.Trim
        If NamStr.Length = 0 Then
            MsgBox("Enter a place name (or a part of it).", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        ' Settings are saved before the service is called, so they persist even when the query
        ' fails.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstNam", NamStr)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstCls", ClsSel.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "InView", InView.Checked)

        ' The where clause: the name's text anywhere in the place name, any case.
        Dim WhrStr As String = "UPPER(gaz_name) LIKE '%" & NamStr.ToUpper.Replace("'", "''") & "%'"
        ' Single quotes are doubled to keep the SQL literal closed, as the name is above. Choosing
        ' "Populated Place" appends: AND gaz_featureclass = 'Populated Place'.
        If ClsSel.Text <> AllCls Then WhrStr &= " AND gaz_featureclass = '" & ClsSel.Text.Replace("'", "''") & "'"
        ' The where clause is percent-encoded, so its spaces, % signs and quotes survive in the
        ' query string. outSR=4326 asks for geometry in longitude/latitude degrees.
        Dim QryUrl As String = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SrvUrl", DefUrl)) &
            "?where=" & Uri.EscapeDataString(WhrStr) &
            "&outFields=gaz_name,gaz_featureclass,county_name,state_alpha&returnGeometry=true&outSR=4326&f=json"
        If InView.Checked Then
            ' The view corners are converted to latitude/longitude. Min and Max are then taken per
            ' axis, so the envelope is always xmin,ymin,xmax,ymax, whatever order the converted
            ' corners come in.
            Dim ViwExt As Extents3d = SupExtEditor.CurrExtents(SupExtEditor.ActEdt)
            Dim LowLim As Point3d = Project.ToLatLon(ViwExt.MinPoint, False)
            Dim HigLim As Point3d = Project.ToLatLon(ViwExt.MaxPoint, False)
            ' InvariantCulture keeps a period as the decimal mark, so commas only ever separate
            ' the four values.
            QryUrl &= "&geometry=" & Uri.EscapeDataString(String.Format(Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3}",
                Math.Min(LowLim.X, HigLim.X), Math.Min(LowLim.Y, HigLim.Y), Math.Max(LowLim.X, HigLim.X), Math.Max(LowLim.Y, HigLim.Y))) &
                "&geometryType=esriGeometryEnvelope&inSR=4326&spatialRel=esriSpatialRelIntersects"
        End If

        Dim ResStr As String = GenSystem.WebProcess(QryUrl)
        ' An empty reply is treated as no answer.
        If ResStr.Length = 0 Then
            MsgBox("The place-name service did not answer.", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Dim ResObj As JObject = JObject.Parse(ResStr)
        ' A refused query comes back as JSON with an error object carrying a message, rather than
        ' a features array.
        If ResObj("error") IsNot Nothing Then
            MsgBox("The place-name service refused the query: " & CStr(ResObj("error")("message")), MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        ' A reply without features lists nothing and reports 0 places.
        If ResObj("features") IsNot Nothing Then
            For Each FeaObj As JToken In ResObj("features")
                Dim AttObj As JToken = FeaObj("attributes")
                Dim GeoObj As JToken = FeaObj("geometry")
                ' A feature lacking either attributes or geometry is skipped rather than listed
                ' half-filled.
                If AttObj Is Nothing OrElse GeoObj Is Nothing Then Continue For
                ' Columns are name, class, county, state, then latitude (y) and longitude (x),
                ' each rounded to six decimals.
                ResGrd.Rows.Add(CStr(AttObj("gaz_name")), CStr(AttObj("gaz_featureclass")), CStr(AttObj("county_name")),
                                CStr(AttObj("state_alpha")), CDbl(GeoObj("y")).ToString("F6"), CDbl(GeoObj("x")).ToString("F6"))
            Next
        End If
        ' No row is left selected, and AddMrk acts only on selected rows, so the places to mark
        ' must be chosen explicitly.
        ResGrd.ClearSelection()
        CntLab.Text = ResGrd.Rows.Count.ToString & " Places Found"
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & CntLab.Text, True)
    End Sub

    ''' <summary>
    ''' Places a geo position marker at each selected place.
    ''' </summary>
    Private Sub AddMrk_Click(sender As Object, e As EventArgs) Handles AddMrk.Click
        If ResGrd.Rows.Count = 0 Then
            MsgBox("No places listed: run a query first.", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        ' The selected rows are collected first, so an empty selection is reported before any
        ' transaction starts.
        Dim RowLst As New List(Of DataGridViewRow)
        For Each GrdRow As DataGridViewRow In ResGrd.Rows
            If GrdRow.Selected Then RowLst.Add(GrdRow)
        Next
        If RowLst.Count = 0 Then
            MsgBox("Select the places to mark.", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        ' All markers are added in one transaction and committed together.
        Using GeoTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each GrdRow As DataGridViewRow In RowLst
                ' The grid's six-decimal text is parsed back into numbers, with longitude (cell 5)
                ' as X and latitude (cell 4) as Y. Markers therefore sit at the rounded positions
                ' shown in the list.
                Dim GeoPnt As New Point3d(CDbl(GrdRow.Cells(5).Value), CDbl(GrdRow.Cells(4).Value), 0)
                Dim GeoDat As GeoMarker.MarkerData = Nothing
                GeoDat.InsPnt = Project.FromLatLon(GeoPnt, -1)
                GeoDat.TxtStr = CStr(GrdRow.Cells(0).Value)
                ' The note joins class, county and state with comma-space, giving text like
                ' "Summit, <county>, <state>".
                GeoDat.NotStr = String.Join(", ", {CStr(GrdRow.Cells(1).Value), CStr(GrdRow.Cells(2).Value), CStr(GrdRow.Cells(3).Value)})
                GeoMarker.Add(GeoDat)
            Next
            GeoTrn.Commit()
        End Using
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & RowLst.Count.ToString & " Place Markers Added", True)
        ' The form closes after marking. The query settings were already saved by QryBtn_Click.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing here saves nothing further, since the settings are written at query time.
    ''' </summary>
    Private Sub CloFrm_Click(sender As Object, e As EventArgs) Handles CloFrm.Click
        Me.Close()
    End Sub

End Class
