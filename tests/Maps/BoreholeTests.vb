Imports System.IO
Imports Xunit

Namespace Maps

    ''' <summary>Geotechnical bores: two holes read from ASCII header and geology files, then drawn.</summary>
    <Collection("WinForms")>
    Public Class BoreholeTests

        ''' <summary>
        ''' Writes two bores and their four layers as ASCII files in a fresh temp folder, imports
        ''' them through the ASC tab, then runs the given lines in the same session, so each test
        ''' starts from the same two boreholes.
        ''' </summary>
        Private Shared Function WithBores(ParamArray lines As String()) As Run.Result
            Dim Dir As String = Run.TempDir()
            File.WriteAllText(Path.Combine(Dir, "holes.csv"), "HoleID,Northing,Easting,Collar,Driller" & vbLf & "BH1,1000,500,50,Acme" & vbLf & "BH2,1020,540,52.5,Acme" & vbLf)
            File.WriteAllText(Path.Combine(Dir, "geol.csv"), "HoleID,LegCode,GeologyCode,DepthTop,DepthBase,Description,Strata,Moisture" & vbLf &
                              "BH1,TS,Topsoil,0,0.5,dark loam,Top,20" & vbLf & "BH1,CL,Clay,0.5,3,stiff,Base,30" & vbLf &
                              "BH2,TS,Topsoil,0,0.3,loam,Top,10" & vbLf & "BH2,SA,Sand,0.3,4,medium,Base,5" & vbLf)
            ' AscSe1 takes the header file and AscSe2 the geology file; AscStr picks Strata as the
            ' column each layer's strata is read from.
            Dim Pre As String() = {"GeoBorImp", ">pick TabCon ASC", ">click AscSe1", ">file " & Path.Combine(Dir, "holes.csv"),
                                   ">click AscSe2", ">file " & Path.Combine(Dir, "geol.csv"), ">pick AscStr Strata", ">click Accept"}
            ' The import steps and the test's own lines are joined by line feeds into one script,
            ' with the temp folder passed along.
            Return Run.Acad(String.Join(vbLf, Pre.Concat(lines)), Dir)
        End Function

        ''' <summary>GeoBorExp of every header and hole to CSV files in Folder.</summary>
        Private Shared Function ExportCsv(Folder As String) As String()
            ' The folder gets a trailing "/" here, and a separate test covers one without it;
            ' format #0 is chosen and every header and hole is selected.
            Return {"GeoBorExp", ">check OptFil on", ">pick FmtLst #0", ">set FolVal " & Folder & "/", ">click HdrAll", ">click HolAll", ">click Accept"}
        End Function

        <Fact>
        Public Sub GeoBorImpInsertsABoreholePerHeaderRow()
            Dim Res As Run.Result = WithBores("LIST")
            Assert.Contains("Borehole Block [BOREHOLE] Defined", Res.Output)
            ' Positions are easting, northing and collar: BH1's header row gives (500,1000,50).
            Assert.Contains("pos = (500,1000,50)", Res.Output)
            Assert.Contains("pos = (540,1020,52.5)", Res.Output)
            ' The collar 52.5 is held on the block with two decimals, and the extra Driller column
            ' becomes an attribute of its own.
            Assert.Contains("(1000,NAME¦BH2) (1000,COLLAR¦52.50) (1000,Driller¦Acme)", Res.Output)
        End Sub

        <Fact>
        Public Sub GeoBorCylStacksASolidPerLayerDownFromTheCollar()
            Dim Res As Run.Result = WithBores("GeoBorCyl", ">click SelAll", ">check DrwSol on", ">click Accept", "LIST")
            ' BH1 and BH2 have two layers each, so four solids.
            Assert.Equal(4, Res.Output.Split({"3DSOLID  handle"}, StringSplitOptions.None).Length - 1)
            ' BH1's topsoil (0.5) ends at 49.5 and its clay (2.5) at 47.
            Assert.Contains(",49.5);", Res.Output)
            Assert.Contains(",47);", Res.Output)
        End Sub

        <Fact>
        Public Sub GeoBorPtsPlacesAPointPerStratumAndField()
            ' Each of the four layers gets one point for Moisture and one for Thick, 4 × 2 = 8, on
            ' a layer named from its strata and field.
            Dim Res As Run.Result = WithBores("GeoBorPts", ">click CorAll", ">check ConStr on", ">pick FldLst Moisture", ">pick FldLst Thick", ">click Accept", "LIST")
            Assert.Contains("layer Base_Moisture", Res.Output)
            ' Z carries the field's value: BH1's clay has moisture 30.
            Assert.Contains("pos = (500,1000,30)", Res.Output)
            ' BH2's sand spans 0.3 to 4, so its thickness is 3.7.
            Assert.Contains("pos = (540,1020,3.7)", Res.Output)
            Assert.Equal(8, Res.Output.Split({"POINT  handle"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub GeoBorExpWritesTheHeadersAndLayersAsCsv()
            Dim Out As String = Run.TempDir()
            Dim Res As Run.Result = WithBores(ExportCsv(Out))
            Dim Hdr As String = File.ReadAllText(Path.Combine(Out, "header.csv"))
            ' The row repeats the source columns, then the block's NAME, its two-decimal COLLAR
            ' and the Driller attribute.
            Assert.Contains("BH2,1020,540,52.5,BH2,52.50,Acme", Hdr)
            Dim Hol As String = File.ReadAllText(Path.Combine(Out, "borehole.csv"))
            ' Depth and elevation are at each layer's base: BH1's clay ends 3 down, at 47.
            Assert.Contains("BH1,CL,Clay,2.5,3,47,Base,,stiff,30", Hol)
            ' Trim drops the closing line feed, so the split gives one header line plus the four
            ' layers, 5 in all.
            Assert.Equal(5, Hol.Trim.Split(CChar(vbLf)).Length)
        End Sub

        <Fact>
        Public Sub GeoBorExpWritesIntoAFolderNamedWithoutATrailingSeparator()
            ' The folder as the browse dialog gives it, without a separator at its end.
            Dim Out As String = Run.TempDir()
            ' Same steps as ExportCsv except FolVal, which here ends without "/".
            WithBores("GeoBorExp", ">check OptFil on", ">pick FmtLst #0", ">set FolVal " & Out, ">click HdrAll", ">click HolAll", ">click Accept")
            Assert.True(File.Exists(Path.Combine(Out, "header.csv")))
            ' The layer file still lands in that folder with the same BH1 clay row.
            Assert.Contains("BH1,CL,Clay,2.5,3,47,Base,,stiff,30", File.ReadAllText(Path.Combine(Out, "borehole.csv")))
        End Sub

        <Fact>
        Public Sub GeoBorColDrawsAColumnBlockPerBoreAlongTheSequence()
            Dim Res As Run.Result = WithBores("GeoBorCol", ">click CorAll", ">click CorAdd", ">click Accept", "LIST")
            ' Columns stand 50 apart along the sequence, their collars on one elevation scale (x10):
            ' BH1's collar is 2.5 below BH2's.
            Assert.Contains("block BORE_BH1", Res.Output)
            ' Collars of 50 and 52.5 give (50 − 52.5) × 10 = −25 for BH1, while BH2 sits at 0.
            Assert.Contains("pos = (0,-25,0)", Res.Output)
            Assert.Contains("block BORE_BH2", Res.Output)
            Assert.Contains("pos = (500,0,0)", Res.Output)
        End Sub

        <Fact>
        Public Sub GeoBorImpReadsAGintDatabase()
            Dim Dir As String = Run.TempDir()
            Dim Gpj As String = Path.Combine(Dir, "site.gpj")
            ' JetFile writes a gINT project with a POINT table of two bores and a LITHOLOGY table
            ' in which BH1's clay row is listed ahead of its topsoil.
            JetFile.Write(Gpj, JetFile.Table("POINT", {"PointID", "North", "East", "Elevation", "HoleDepth", "Driller"},
                                             {"BH1", 1000.0, 500.0, 50.0, 3.0, "Acme"}, {"BH2", 1020.0, 540.0, 52.5, 4.0, "Acme"}),
                          JetFile.Table("LITHOLOGY", {"PointID", "Depth", "Bottom", "USCS", "Description"},
                                        {"BH1", 0.5, 3.0, "CL", "stiff"}, {"BH1", 0.0, 0.5, "TS", "dark loam"}, {"BH2", 0.0, 4.0, "SA", "medium"}))
            ' Evaluate lists the tables and picks POINT and LITHOLOGY, whose fields take their gINT names.
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"GeoBorImp", ">pick TabCon gINT", ">set GinDbs " & Gpj, ">click GinEvl", ">click Accept", "LIST"}.Concat(ExportCsv(Dir))), Dir)
            Assert.Contains("DS> Total of (2) Boreholes Imported.", Res.Output)
            Assert.Contains("pos = (540,1020,52.5)", Res.Output)
            ' PointID and Driller come through as attributes after NAME and COLLAR.
            Assert.Contains("(1000,NAME¦BH1) (1000,COLLAR¦50.00) (1000,PointID¦BH1) (1000,Driller¦Acme)", Res.Output)
            ' Layers go down from the top depth: BH1's topsoil, then its clay.
            Dim Hol As String() = File.ReadAllLines(Path.Combine(Dir, "borehole.csv"))
            ' Where the ASCII export has the geology name, these rows carry NO DESCRIPTION; the
            ' topsoil is 0.5 thick with its base 0.5 down, at 50 − 0.5 = 49.5.
            Assert.Contains(Hol, Function(Lin) Lin.StartsWith("BH1,TS,NO DESCRIPTION,0.5,0.5,49.5,,,dark loam"))
            Assert.Contains(Hol, Function(Lin) Lin.StartsWith("BH1,CL,NO DESCRIPTION,2.5,3,47,,,stiff"))
        End Sub

        <Fact>
        Public Sub GeoBorImpReadsABoreNamedWithAnApostropheAndNullSampleFields()
            ' gINT: the name BH'3 goes into the sample table's filter, and its second sample has no
            ' code and no description (nulls): the code becomes ???.
            Dim Dir As String = Run.TempDir()
            Dim Gpj As String = Path.Combine(Dir, "site.gpj")
            JetFile.Write(Gpj, JetFile.Table("POINT", {"PointID", "North", "East", "Elevation", "HoleDepth", "Driller"},
                                             {"BH'3", 1000.0, 500.0, 50.0, 3.0, "Acme"}),
                          JetFile.Table("LITHOLOGY", {"PointID", "Depth", "Bottom", "USCS", "Description"},
                                        {"BH'3", 0.0, 0.5, "TS", "dark loam"}, {"BH'3", 0.5, 3.0, DBNull.Value, DBNull.Value}))
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"GeoBorImp", ">pick TabCon gINT", ">set GinDbs " & Gpj, ">click GinEvl", ">click Accept"}.Concat(ExportCsv(Dir))), Dir)
            Assert.Contains("DS> Total of (1) Boreholes Imported.", Res.Output)
            Dim Hol As String() = File.ReadAllLines(Path.Combine(Dir, "borehole.csv"))
            Assert.Contains(Hol, Function(Lin) Lin.StartsWith("BH'3,TS,NO DESCRIPTION,0.5,0.5,49.5,,,dark loam"))
            ' The null-code layer still exports with thickness 2.5, base 3 and elevation 47.
            Assert.Contains(Hol, Function(Lin) Lin.StartsWith("BH'3,???,NO DESCRIPTION,2.5,3,47,"))
            ' ASCII files: the same name joins the header to its geology rows.
            Dim Asc As String = Run.TempDir()
            File.WriteAllText(Path.Combine(Asc, "holes.csv"), "HoleID,Northing,Easting,Collar,Driller" & vbLf & "BH'3,1000,500,50,Acme" & vbLf)
            File.WriteAllText(Path.Combine(Asc, "geol.csv"), "HoleID,LegCode,GeologyCode,DepthTop,DepthBase,Description,Strata,Moisture" & vbLf &
                              "BH'3,TS,Topsoil,0,0.5,dark loam,Top,20" & vbLf)
            ' The second import and export use another temp folder, so the two borehole.csv files
            ' stay apart.
            Run.Acad(String.Join(vbLf, {"GeoBorImp", ">pick TabCon ASC", ">click AscSe1", ">file " & Path.Combine(Asc, "holes.csv"),
                                        ">click AscSe2", ">file " & Path.Combine(Asc, "geol.csv"), ">pick AscStr Strata", ">click Accept"}.Concat(ExportCsv(Asc))), Asc)
            ' This row keeps strata Top and moisture 20 from the geology file.
            Assert.Contains("BH'3,TS,Topsoil,0.5,0.5,49.5,Top,,dark loam,20", File.ReadAllText(Path.Combine(Asc, "borehole.csv")))
        End Sub

        <Fact>
        Public Sub GeoBorImpReadsAnAgsFileWithItsAbbreviations()
            Dim Dir As String = Run.TempDir()
            ' The AGS file has a **HOLE group with easting, northing and ground level plus a
            ' <UNITS> row, a **GEOL group of layers, and an **ABBR group mapping the GEOL_LEG code
            ' TS to Top Soil; every field is quoted and blank lines separate the groups.
            File.WriteAllText(Path.Combine(Dir, "bores.ags"), String.Join(vbLf, {
                """**HOLE""", """*HOLE_ID"",""*HOLE_NATE"",""*HOLE_NATN"",""*HOLE_GL""", """<UNITS>"",""m"",""m"",""m""",
                """BH1"",""500"",""1000"",""50""", """BH2"",""540"",""1020"",""52.5""", "",
                """**GEOL""", """*HOLE_ID"",""*GEOL_TOP"",""*GEOL_BASE"",""*GEOL_DESC"",""*GEOL_LEG"",""*GEOL_GEOL""",
                """BH1"",""0"",""0.5"",""dark loam"",""TS"",""Topsoil""", """BH1"",""0.5"",""3"",""stiff"",""CL"",""Clay""",
                """BH2"",""0"",""0.3"",""loam"",""TS"",""Topsoil""", "",
                """**ABBR""", """*ABBR_HDNG"",""*ABBR_CODE"",""*ABBR_DESC""", """GEOL_LEG"",""TS"",""Top Soil"""}) & vbLf)
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"GeoBorImp", ">pick TabCon AGS", ">set AgsDbs " & Path.Combine(Dir, "bores.ags"), ">click Accept", "LIST"}.Concat(ExportCsv(Dir))), Dir)
            ' BH2's position comes from HOLE_NATE 540, HOLE_NATN 1020 and HOLE_GL 52.5.
            Assert.Contains("pos = (540,1020,52.5)", Res.Output)
            ' A legend code listed under ABBR takes its description from there.
            Dim Hol As String = File.ReadAllText(Path.Combine(Dir, "borehole.csv"))
            Assert.Contains("BH1,TS,Top Soil,0.5,0.5,49.5,,,dark loam", Hol)
            ' CL has no ABBR entry, so its GEOL_GEOL name Clay is kept.
            Assert.Contains("BH1,CL,Clay,2.5,3,47,,,stiff", Hol)
        End Sub

        <Fact>
        Public Sub GeoBorEdtSavesANewBoreholeAndRefusesABlankName()
            ' The first BorSav comes while the name is still blank and OK dismisses its message;
            ' the bore is then named and placed before the second save.
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"GeoBorEdt", ">click BorSav", ">click OK", ">set BorNam BH9", ">set BorNor 2000",
                ">set BorEas 3000", ">set BorCol 75.5", ">click BorSav", ">close", "LIST"}))
            Assert.DoesNotContain("[dialog] error", Res.Output)
            Assert.Contains("Borehole Name is Blank!", Res.Output)
            Assert.Contains("DS> Borehole BH9 Saved At", Res.Output)
            ' Easting 3000, northing 2000 and collar 75.5 give the insert point.
            Assert.Contains("pos = (3000,2000,75.5)", Res.Output)
            ' The block's attributes hold the name and the collar with two decimals.
            Assert.Contains("text ""BH9""; ATTRIB  layer 0  text ""75.50""", Res.Output)
        End Sub

        <Fact>
        Public Sub GeoBorZomListsTheBoresAndZoomsToEach()
            ' The palette lists the drawing's bores; picking one zooms on its marker.
            Dim Res As Run.Result = WithBores("GeoBorZom", ">pick CorLst BH1", ">pick CorLst BH2", ">close", "SETVAR", "VIEWCTR", "")
            Assert.Contains("[dialog] GeoBoreZoom: Zoom Borehole", Res.Output)
            ' BH2 is picked last, so the view ends centred on its marker at 540,1020; the SETVAR
            ' prompt shows the current VIEWCTR and the blank answer keeps it.
            Assert.Contains("Enter new value for VIEWCTR <(540,1020,0)>:", Res.Output)
            Assert.DoesNotContain("[dialog] error", Res.Output)
        End Sub

        <Fact>
        Public Sub GeoStrEdtSavesTheStrataTable()
            Dim Cst As String = Path.Combine(Run.TempDir(), "site.cst")
            ' Row 0 gets strata, code, fill and colour, and row 1 only strata and code, before
            ' FilSav writes the table to the file given.
            Run.Acad(String.Join(vbLf, {"GeoStrEdt", ">cell PrcGrd 0 Strata Topsoil", ">cell PrcGrd 0 Code TS", ">cell PrcGrd 0 Fill SOLID", ">cell PrcGrd 0 Color 3",
                ">cell PrcGrd 1 Strata Clay", ">cell PrcGrd 1 Code CL", ">click FilSav", ">file " & Cst, ">close"}))
            Dim Lines As String() = File.ReadAllLines(Cst)
            ' A byte-order mark may lead the first line, so it is trimmed before the header is
            ' compared.
            Assert.Equal("MapWorks Strata Table 3.0", Lines(0).TrimStart(ChrW(&HFEFF)))
            Assert.Equal("2", Lines(1))
            ' Each record starts with code, strata, fill and colour, separated by ¦.
            Assert.StartsWith("TS¦Topsoil¦SOLID¦3¦", Lines(2))
            Assert.StartsWith("CL¦Clay¦", Lines(3))
        End Sub

    End Class

End Namespace
