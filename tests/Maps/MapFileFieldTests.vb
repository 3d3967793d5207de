Imports Xunit

Namespace Maps

    ''' <summary>MapShpMan's import and MapFilGdb on drawings their other tests do not cover.</summary>
    <Collection("WinForms")>
    Public Class MapFileFieldTests

        <Fact>
        Public Sub MapShpManStoresOnlyTheTickedFields()
            Dim Dir As String = Run.TempDir()
            ' Exports one polyline to a shapefile and erases it. Before ImpPrc, the script picks
            ' row #0 of the import grid and clicks FldNon, which leaves the FID field unticked.
            Dim Res As Run.Result = Run.Acad(Run.Lines("PLINE", "20,0", "30,5", "40,0", "",
                "MapFilExp", ">check OptShp on", ">set ShpPth " & Dir, ">set ShpBas site", ">click ObjSel", "ALL", ">click Accept", "ERASE", "ALL",
                "MapShpMan", ">set ImpFol " & Dir, ">click ImpFil", ">pick ImpGrd #0", ">click FldNon", ">click ImpPrc", "LIST"), Dir)
            ' The shape comes back; its FID field, left unticked, is not stored with it.
            Assert.Contains("{p=(30,5),", Res.Output)
            Assert.DoesNotContain("FID¦", Res.Output)
        End Sub

        <Fact>
        Public Sub MapFilGdbReadsBackADrawingWithNoCoordinateSystem()
            Dim Dir As String = Run.TempDir()
            Dim Gdb As String = IO.Path.Combine(Dir, "site.gdb")
            ' The polyline is exported to a file geodatabase with no coordinate system set,
            ' erased, and imported again from the same path. Its middle vertex (100,50) must come
            ' back unchanged, on layer 0_PL.
            Dim Res As Run.Result = Run.Acad(Run.Lines("PLINE", "0,0", "100,50", "200,0", "",
                "MapFilGdb", ">pick TabCon Export", ">click ExpSel", "ALL", ">click FilSel", ">file " & Gdb, ">click Accept", "ERASE", "ALL",
                "MapFilGdb", ">pick TabCon Import", ">click FilSel", ">file " & Gdb, ">click Accept", "LIST"), Dir)
            Assert.Contains("layer 0_PL", Res.Output)
            Assert.Contains("{p=(100,50),", Res.Output)
        End Sub

        <Fact>
        Public Sub MapFilImpReadsAGmlCoordinateListOverIndentedLines()
            Dim Dir As String = Run.TempDir()
            Dim Gml As String = IO.Path.Combine(Dir, "road.gml")
            ' One x y z triple a line, indented, as formatted GML is written.
            IO.File.WriteAllText(Gml, "<?xml version=""1.0""?><gml:FeatureCollection xmlns:gml=""http://www.opengis.net/gml""><gml:featureMember><gml:curveProperty>" &
                                 "<gml:LineString srsDimension=""3""><gml:posList>" & vbLf & "        0 0 1" & vbLf & "        10 0 2" & vbLf & "        10 10 3" & vbLf &
                                 "      </gml:posList></gml:LineString></gml:curveProperty></gml:featureMember></gml:FeatureCollection>")
            ' The posList holds its three x y z triples on separate indented lines. They must
            ' parse into the vertices (0,0), (10,0) and (10,10), on a layer named after the file,
            ' road.
            Dim Res As Run.Result = Run.Acad(Run.Lines("MapFilImp", ">click TbrOpn", ">file " & Gml, ">click Accept", "LIST"), Dir)
            Assert.Contains("layer road_LineStrings", Res.Output)
            Assert.Contains("{p=(10,10),", Res.Output)
        End Sub

    End Class

End Namespace
