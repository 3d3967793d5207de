Imports System.IO
Imports Xunit

Namespace General

    ''' <summary>The general tools, EPA SWMM input files and map tiles, run from scripts in the host.</summary>
    <Collection("WinForms")>
    Public Class GeneralCommandTests

        Private Shared Function Script(ParamArray lines As String()) As String
            ' Each string is one answer to the host. It is a command, a point or value typed at a
            ' prompt, "" for a bare Enter, or a line starting with > that drives a dialog control.
            ' The answers go one per line, joined by LF.
            Return String.Join(vbLf, lines)
        End Function

        <Fact>
        Public Sub GenPntImpSkipsLinesWithoutCoordinatesAndGenPntExpWritesThePointsBack()
            Dim Dir As String = Run.TempDir()
            ' There are three input lines. 1,2,3 becomes a point; the header line has no numbers
            ' and is skipped; 4 5, space-separated with no Z, becomes a point at Z 0.
            File.WriteAllText(Path.Combine(Dir, "in.csv"), "1,2,3" & vbLf & "station,north,east" & vbLf & "4 5" & vbLf)
            Dim Res As Run.Result = Run.Acad(Script("GenPntImp", ">file " & Path.Combine(Dir, "in.csv"),
                                                    "GenPntExp", "ALL", ">file " & Path.Combine(Dir, "out.csv")))
            Assert.Contains("2 Point(s) Imported, 1 Line(s) Skipped", Res.Output)
            ' The export writes every coordinate with four decimals, comma-separated, Z included
            ' even when it is 0.
            Assert.Equal({"1.0000,2.0000,3.0000", "4.0000,5.0000,0.0000"}, File.ReadAllLines(Path.Combine(Dir, "out.csv")))
        End Sub

        <Fact>
        Public Sub GenRotDwgTurnsTheDrawingAndGenSclXyzScalesEachAxisFromTheBasePoint()
            ' Zero degrees is refused with a message. Then 90 degrees about 0,0 turns (10,0,5) to
            ' (0,10,5) and (0,4,1) to (-4,0,1). GenSclXyz from base 0,0,1 with factors 2, 3 and 4
            ' gives (0,30,1+4*4) = (0,30,17) and (-8,0,1+0*4) = (-8,0,1). The regexes leave the
            ' near-zero coordinates open, as rounding may print them with an exponent.
            Dim Res As Run.Result = Run.Acad(Script("POINT", "10,0,5", "POINT", "0,4,1",
                                                    "GenRotDwg", "0,0", "0",
                                                    "GenRotDwg", "0,0", "90",
                                                    "GenSclXyz", "ALL", "0,0,1", "2", "3", "4", "LIST"))
            Assert.Contains("Zero Rotation, Nothing To Do", Res.Output)
            ' (10,0,5) turns to (0,10,5), then X*2, Y*3, Z from 1 times 4.
            Assert.Matches("pos = \([-0-9.E]+,30,17\)", Res.Output)
            Assert.Matches("pos = \(-8,[-0-9.E]+,1\)", Res.Output)
        End Sub

        <Fact>
        Public Sub UcAnswersTheWaitingPromptWithTheConvertedValue()
            ' 'UC runs inside CIRCLE's radius prompt: 10 feet converts to 3.048 meters, and that
            ' value answers the waiting prompt, so the circle's radius is 3.048.
            Dim Res As Run.Result = Run.Acad(Script("CIRCLE", "0,0", "'UC", "10", "Feet", "Meters", "LIST"))
            Assert.Contains("10 Feet = 3.048 Meters", Res.Output)
            Assert.Contains("Specify radius of circle: 3.048", Res.Output)
            Assert.Contains("radius = 3.048", Res.Output)
        End Sub

        <Fact>
        Public Sub ObjCrdTrnRefusesAnUnknownSystemAndMovesObjectsBetweenSystems()
            ' The point is longitude -123, latitude 42. The first transform names an unknown
            ' target and is refused. The second lands on UTM zone 10 north, whose central meridian
            ' is -123, so the easting is exactly 500000.
            Dim Res As Run.Result = Run.Acad(Script("POINT", "-123,42",
                                                    "ObjCrdTrn", "ALL", "LL84", "NOSUCH",
                                                    "ObjCrdTrn", "ALL", "LL84", "UTM84-10N", "LIST"))
            Assert.Contains("System NOSUCH Not Found", Res.Output)
            Assert.Contains("1 Object(s) Transformed from LL84 to UTM84-10N", Res.Output)
            Assert.Matches("pos = \(500000(\.\d+)?,4649776\.\d+", Res.Output)
        End Sub

        <Fact>
        Public Sub GenSclUniScalesTheDrawingIntoTheNewUnits()
            ' The line runs from 0,0 to 24,12 in a new drawing's inches; scaling to feet
            ' multiplies by 1/12 = 0.08333333, leaving 2,1. A second run to feet changes nothing.
            Dim Res As Run.Result = Run.Acad(Script("LINE", "0,0", "24,12", "", "GenSclUni", "Feet", "GenSclUni", "Feet", "LIST"))
            ' A new drawing is in inches: 24 inches become 2 feet.
            Assert.Contains("Scaled by 0.08333333, Drawing Units: Feet", Res.Output)
            Assert.Contains("Drawing Already in Feet", Res.Output)
            Assert.Contains("ep = (2,1,0)", Res.Output)
        End Sub

        <Fact>
        Public Sub GenVueFrmMakesAViewOfEachClosedFrameOnly()
            ' This draws a closed 10 x 5 frame and an open three-vertex polyline; only the closed
            ' one makes a view, named from the prefix Sheet and a counter.
            Dim Res As Run.Result = Run.Acad(Script("PLINE", "0,0", "10,0", "10,5", "0,5", "C",
                                                    "PLINE", "20,0", "40,0", "40,30", "",
                                                    "GenVueFrm", "ALL", "Sheet"))
            Assert.Contains("View Sheet1: 10 x 5", Res.Output)
            Assert.Contains("Not Closed, Ignored", Res.Output)
            Assert.Contains("1 View(s) Created", Res.Output)
        End Sub

        <Fact>
        Public Sub GenLnkShoSaysWhenTheObjectHasNoHyperlink()
            ' The point 0.5,0.5 lies on the line, so the object is found but carries no link.
            Dim Res As Run.Result = Run.Acad(Script("LINE", "0,0", "1,1", "", "GenLnkSho", "0.5,0.5"))
            Assert.Contains("No Hyperlink Attached", Res.Output)
        End Sub

        <Fact>
        Public Sub GenDmsDecConvertsDegreesMinutesSecondsKeepingTheSignOfTheDegrees()
            ' The sign of the degrees field applies to the whole value. So -45° 30' 0" is -(45 +
            ' 30/60) = -45.5, and 122° 15' 36" is 122 + 0.25 + 0.01 = 122.26.
            Dim Res As Run.Result = Run.Acad(Script("GenDmsDec", ">set DmsLad -45", ">set DmsLam 30", ">set DmsLas 0",
                                                    ">set DmsLod 122", ">set DmsLom 15", ">set DmsLos 36", ">click DmsCnv", ">click DmsPst"))
            ' The palette sends "Lon,Lat" to the command line.
            Assert.Contains("122.26000000,-45.50000000", Res.Output)
        End Sub

        <Fact>
        Public Sub GenLtpLegDrawsOneTaggedLinetypeTableAndUpdatesItWhenRunAgain()
            ' The first run draws the table at 0,0; the second finds it by its DSMW_UPDATE tag and
            ' updates it rather than drawing another.
            Dim Res As Run.Result = Run.Acad(Script("GenLtpLeg", "0,0", "GenLtpLeg", "LIST"))
            Assert.Contains("text=Linetype Table", Res.Output)
            Assert.Contains("(1001,DSMW_UPDATE) (1000,LL1) (1000,ZLT-)", Res.Output)
            Assert.Contains("Updating Existing Linetype Table ... Done.", Res.Output)
            ' Splitting on a marker and taking Length - 1 counts how often it appears in the
            ' output: here exactly one table is listed.
            Assert.Equal(1, Res.Output.Split({"ACAD_TABLE  handle"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub GenHatLegDrawsOneTaggedHatchTableAndUpdatesItWhenRunAgain()
            ' The hatch table follows the same pattern as the linetype table, with its own tag
            ' values.
            Dim Res As Run.Result = Run.Acad(Script("GenHatLeg", "0,0", "GenHatLeg", "LIST"))
            Assert.Contains("text=Hatch Table", Res.Output)
            Assert.Contains("(1001,DSMW_UPDATE) (1000,HL1) (1000,ZHP-)", Res.Output)
            Assert.Contains("Updating Existing Hatch Table ... Done.", Res.Output)
            Assert.Equal(1, Res.Output.Split({"ACAD_TABLE  handle"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub GenLtpManRefusesEmptyTextAndMakesATextLinetypeOnce()
            ' In run 1, the text linetype is turned on and Accept with no text shows a message,
            ' which OK dismisses; then GAS is entered and made. Run 2 asks for GAS again, is told
            ' it exists, dismisses that and cancels.
            Dim Res As Run.Result = Run.Acad(Script("GenLtpMan", ">check UseTxt on", ">click Accept", ">click OK",
                                                    ">set TxtStr GAS", ">click Accept",
                                                    "GenLtpMan", ">check UseTxt on", ">set TxtStr GAS", ">click Accept",
                                                    ">click OK", ">click Cancel"))
            Assert.Contains("No Text Specified", Res.Output)
            Assert.Contains("Text Linetype Exists", Res.Output)
        End Sub

        <Fact>
        Public Sub ObjOrdLayStoresTheOrderInTheDrawingAndOrdersOnlyWithAnOrderSelected()
            ' Layer A is made current and gets a line. Run 1 adds order Top, selects it, scans
            ' layers so A is checked, saves the order into the drawing and orders. Run 2 only
            ' selects Top. Run 3 selects no order and is refused.
            Dim Res As Run.Result = Run.Acad(Script("LAYER", "Make", "A", "", "LINE", "0,0", "1,1", "",
                                                    "ObjOrdLay", ">set AddNam Top", ">click OrdAdd", ">pick OrdLst Top",
                                                    ">click LayScn", ">click OrdSav", ">click Accept",
                                                    "ObjOrdLay", ">pick OrdLst Top", ">click Accept",
                                                    "ObjOrdLay", ">click Accept"))
            ' The second run finds layer A checked again only through the order stored in the drawing.
            Assert.Equal(2, Res.Output.Split({"Ordering Objects ... Done."}, StringSplitOptions.None).Length - 1)
            Assert.Contains("No Order Selected or No Layers Checked.", Res.Output)
        End Sub

        <Fact>
        Public Sub ObjOrdLayRemovesADeletedOrderFromTheDrawing()
            ' The deleted order's record leaves the drawing: the third run no longer lists it.
            Dim Res As Run.Result = Run.Acad(Script("LAYER", "Make", "A", "", "LINE", "0,0", "1,1", "",
                                                    "ObjOrdLay", ">set AddNam Top", ">click OrdAdd", ">pick OrdLst Top",
                                                    ">click LayScn", ">click OrdSav", ">click Accept",
                                                    "ObjOrdLay", ">pick OrdLst Top", ">click OrdDel", ">click Accept",
                                                    "ObjOrdLay", ">pick OrdLst Top", ">click Accept"))
            ' After OrdDel, run 3 can't pick Top; the whole output has exactly one dialog error,
            ' so every earlier step, the delete included, went through.
            Assert.Contains("OrdLst has no item Top", Res.Output)
            Assert.Equal(1, Res.Output.Split({"[dialog] error:"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub GenSymManDownloadsTheSymbolPackFromItsAddressIntoTheSymbolFolder()
            Dim Dir As String = Run.TempDir()
            ' The pack holds Trees/Oak.dwg, drawn and saved in a separate host run, and the folder
            ' is zipped whole into symbols.zip.
            Dim Pack As String = Path.Combine(Dir, "pack")
            Dim SymFol As String = Path.Combine(Dir, "symbols")
            Directory.CreateDirectory(Path.Combine(Pack, "Trees"))
            Directory.CreateDirectory(SymFol)
            Run.Acad(Script("CIRCLE", "0,0", "1", "SAVEAS", Path.Combine(Pack, "Trees", "Oak.dwg")))
            DotNetSupp.GenCompression.CompressZip(Pack, Path.Combine(Dir, "symbols.zip"))
            Dim Res As Run.Result
            ' The local server answers every address with the zip's bytes.
            Using Srv As New TileServer(File.ReadAllBytes(Path.Combine(Dir, "symbols.zip")))
                ' The settings are written to the current user's registry before the host starts
                ' and flushed so it reads them: SymFol sets the destination folder, and WebUrl
                ' sets the pack's address.
                Using GenKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AlreMex\MapWorks\AppGenSet"),
                      SymKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AlreMex\MapWorks\GenSymMan")
                    GenKey.SetValue("SymFol", SymFol)
                    SymKey.SetValue("WebUrl", Srv.Address & "/patches/symbols.zip")
                    GenKey.Flush() : SymKey.Flush()
                    Try
                        ' WebLod downloads and extracts the pack, and OK closes its message. Then
                        ' the first folder is picked and SymInf reports its drawing.
                        Res = Run.Acad(Script("GenSymMan", ">click WebLod", ">click OK", ">pick FolLst #0", ">click SymInf", ">click OK"))
                    Finally
                        ' The values are deleted in Finally, so later runs don't see them even if
                        ' this one fails; the keys themselves stay.
                        GenKey.DeleteValue("SymFol", False)
                        SymKey.DeleteValue("WebUrl", False)
                    End Try
                End Using
                ' Exactly one request is made, for the configured path.
                Assert.Equal({"/patches/symbols.zip"}, Srv.Requests)
            End Using
            Assert.Contains("Extracting Library ... ", Res.Output)
            ' The archive's folder structure is kept under SymFol.
            Assert.True(File.Exists(Path.Combine(SymFol, "Trees", "Oak.dwg")))
            Assert.Matches("Drawing: \t.*Oak\.dwg", Res.Output)
        End Sub

        ''' <summary>Writes geo.jpg, an 8 x 8 photo geotagged 42° N, 123° W, and plain.jpg without GPS tags.</summary>
        Private Shared Sub WritePhotos(Dir As String)
            Dim JpgByt() As Byte
            ' An 8 x 8 blank bitmap saved as JPEG supplies the image data; the GPS tags are
            ' spliced into its bytes afterwards.
            Using Bmp As New Drawing.Bitmap(8, 8), MemStr As New MemoryStream
                Bmp.Save(MemStr, Drawing.Imaging.ImageFormat.Jpeg)
                JpgByt = MemStr.ToArray
            End Using
            ' EXIF APP1 segment: IFD0 points at a GPS IFD holding 42° N, 123° W.
            Dim Tif As New MemoryStream, Wrt As New BinaryWriter(Tif)
            ' Each directory entry is 12 bytes, written little-endian by BinaryWriter: tag and
            ' type as 16-bit values, count and value or offset as 32-bit values.
            Dim Entry = Sub(Tag As UShort, Typ As UShort, Cnt As Integer, Val As Integer)
                            Wrt.Write(Tag) : Wrt.Write(Typ) : Wrt.Write(Cnt) : Wrt.Write(Val)
                        End Sub
                ' The 8-byte header ends with 8, the offset of the first directory right after it.
                ' All offsets are counted from the start of this block.
                Wrt.Write(New Byte() {&H49, &H49, &H2A, 0}) : Wrt.Write(8)
                ' The first directory has one entry pointing at 26 = 8 + 2 (count) + 12 (entry) +
                ' 4 (the zero next-directory field).
                Wrt.Write(CUShort(1)) : Entry(&H8825, 4, 1, 26) : Wrt.Write(0)
                ' The GPS directory has four entries. The letters sit in the value field itself,
                ' and the two number groups are at 80 = 26 + 2 + 4 * 12 + 4 and at 104 = 80 + 3 *
                ' 8.
                Wrt.Write(CUShort(4)) : Entry(1, 2, 2, AscW("N")) : Entry(2, 5, 3, 80) : Entry(3, 2, 2, AscW("W")) : Entry(4, 5, 3, 104) : Wrt.Write(0)
                ' Each number is written as a numerator over a denominator of 1: three pairs for
                ' 42 0 0 and three for 123 0 0, so the block ends at 128 bytes.
                For Each Deg As Integer In {42, 0, 0, 123, 0, 0}
                    Wrt.Write(Deg) : Wrt.Write(1)
                Next
                ' The six-byte Exif prefix goes before the block; offsets stay relative to the
                ' block, so the prefix doesn't shift them.
                Dim Body() As Byte = Text.Encoding.ASCII.GetBytes("Exif" & ChrW(0) & ChrW(0)).Concat(Tif.ToArray).ToArray
                ' The segment length is big-endian and counts its own two bytes: 134 bytes of body
                ' give 136, written as 0 and 136. CByte limits the body to 65533 bytes; a larger
                ' one throws OverflowException.
                Dim Segment() As Byte = New Byte() {&HFF, &HE1, CByte((Body.Length + 2) \ 256), CByte((Body.Length + 2) Mod 256)}.Concat(Body).ToArray
                ' The segment goes right after the first two bytes, the JPEG start marker, ahead
                ' of the encoder's own segments.
                File.WriteAllBytes(Path.Combine(Dir, "geo.jpg"), JpgByt.Take(2).Concat(Segment).Concat(JpgByt.Skip(2)).ToArray)
                ' plain.jpg is the untouched JPEG and carries no position.
                File.WriteAllBytes(Path.Combine(Dir, "plain.jpg"), JpgByt)
        End Sub

        <Fact>
        Public Sub GeotaggedPhotosArePlacedReviewedUpdatedAndInspected()
            Dim Dir As String = Run.TempDir()
            WritePhotos(Dir)
            ' ImgGeoIns first runs with no coordinate system and is refused. After UTM84-10N is
            ' assigned, geo.jpg is placed at scale 2 and the next question is answered No.
            ' plain.jpg is then tried, followed by two bare Enters.
            Dim Res As Run.Result = Run.Acad(Script("ImgGeoIns",
                                                    "PrjDwgSys", ">set SysNam UTM84-10N", ">click Accept",
                                                    "ImgGeoIns", ">file " & Path.Combine(Dir, "geo.jpg"), "2", "No",
                                                    "ImgGeoIns", ">file " & Path.Combine(Dir, "plain.jpg"), "", "", "LIST"))
            Assert.Contains("Current Drawing System Not Assigned!", Res.Output)
            Assert.Contains("[plain] Ignored, Zero Lat/Long !!!", Res.Output)
            ' The leader starts at the photo's position in UTM zone 10 and holds the photo block at scale 2.
            Assert.Matches("lines = \[\[\(500000(\.\d+)?,4649776\.2\d*,0\)", Res.Output)
            Assert.Contains("BlockScale = (2,2,2)", Res.Output)
            ' Only geo.jpg produced a multileader.
            Assert.Equal(1, Res.Output.Split({"MULTILEADER  handle"}, StringSplitOptions.None).Length - 1)

            ' The thumbnail review lists the folder's photos; a click on one zooms to where it was taken.
            File.Delete(Path.Combine(Dir, "plain.jpg"))
            ' This Run.Acad call sets the coordinate system again. With plain.jpg deleted, the
            ' first grid entry is geo.jpg.
            Res = Run.Acad(Script("PrjDwgSys", ">set SysNam UTM84-10N", ">click Accept",
                                  "ImgThmRev", ">click FolSel", ">file " & Dir, ">pick FilGrd #0"))
            Assert.Matches("Zooming to \(500000(\.\d+)?,4649776\.2\d*,0\)", Res.Output)

            ' The symbol placement puts a camera block at the photo's position.
            Res = Run.Acad(Script("PrjDwgSys", ">set SysNam UTM84-10N", ">click Accept",
                                  "ImgSymPlc", ">click TbrLod", ">file " & Path.Combine(Dir, "geo.jpg"), ">click Accept", "LIST",
                                  "ImgGpsUpd", "ALL", "ImgLnkIns", "~500000,4649776.2248", ">click FilLbl"))
            ' The camera block sits at the same UTM position as the photo's leader.
            Assert.Matches("block GpsCamera\s+pos = \(500000(\.\d+)?,4649776\.2\d*,0\)", Res.Output)
            ' The GPS update rewrites the photo linked to the camera block, keeping a backup (libgdiplus saves
            ' a JPEG without its EXIF tags, so the tags written are not read back here).
            Assert.Contains("Total of (1) Images Updated.", Res.Output)
            ' ImgGpsUpd leaves geo.jpg.bak beside the rewritten photo.
            Assert.True(File.Exists(Path.Combine(Dir, "geo.jpg.bak")))
            ' The link inspector shows the photo linked to the object under the cursor; its label copies the name.
            Assert.Contains("DS> [geo] Copied to Clipboard !!!", Res.Output)
        End Sub

        <Fact>
        Public Sub ImgSymRepReportsEachLinkedPhotoSymbolInThePageBesideTheDrawing()
            Dim Dir As String = Run.TempDir()
            WritePhotos(Dir)
            ' Dir is passed as the host's working folder, so the page Drawing1.htm is written
            ' there. The toggles turn on the name, coordinate and geographic columns, and PrcGen
            ' builds the page.
            Dim Res As Run.Result = Run.Acad(Script("PrjDwgSys", ">set SysNam UTM84-10N", ">click Accept",
                                                    "ImgSymPlc", ">click TbrLod", ">file " & Path.Combine(Dir, "geo.jpg"), ">click Accept",
                                                    "ImgSymRep", ">check NamTog on", ">check CrdTog on", ">check GeoTog on", ">click PrcGen", ">close"), Dir)
            Assert.Equal(0, Res.ExitCode)
            ' The page is written beside the drawing: one row for the camera symbol linked to the photo.
            Dim Htm As String = File.ReadAllText(Path.Combine(Dir, "Drawing1.htm"))
            Assert.Contains("'>geo</a>", Htm)
            ' The northing is printed to three decimals, and latitude and longitude as degrees,
            ' minutes and seconds with a hemisphere letter.
            Assert.Contains("&nbsp;4649776.225&nbsp;", Htm)
            Assert.Contains("&nbsp;42&deg;00'00"" N&nbsp;", Htm)
            Assert.Contains("&nbsp;123&deg;00'00"" W&nbsp;", Htm)
        End Sub

        <Fact>
        Public Sub GenSymLegCountsTheInsertsOfEachBlockInTheSymbolTable()
            Dim Dir As String = Run.TempDir()
            ' Oak.dwg is drawn and saved in one host run and inserted in another.
            Dim Oak As String = Path.Combine(Dir, "Oak.dwg")
            Run.Acad(Script("CIRCLE", "0,0", "1", "SAVEAS", Oak))
            Dim Res As Run.Result
            ' IncIns and ColCnt are set to Yes before the host starts and flushed so GenSymLeg
            ' reads them.
            Using LegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AlreMex\MapWorks\GenSymLeg")
                For Each Nam As String In {"IncIns", "ColCnt"}
                    LegKey.SetValue(Nam, "Yes")
                Next
                LegKey.Flush()
                ' The first INSERT, by path, defines block Oak, and the second reuses it by name,
                ' so Oak has two inserts; GenSymLeg Add then places the symbol table at 0,-20.
                Res = Run.Acad(Script("INSERT", Oak, "10,10", "1", "0", "INSERT", "Oak", "20,10", "1", "0",
                                      "GenSymLeg", "Add", "0,-20", "LIST"))
            End Using
            ' The table carries the ST1 tag under DSMW_UPDATE.
            Assert.Contains("(1001,DSMW_UPDATE) (1000,ST1)", Res.Output)
            ' The data row holds the block, its name and its count.
            Assert.Matches("block=\{s=\{o=\[\{s=\{o=CIRCLE[^;]*\}\]\}\}, style=\{s=\}\}; \{text=Oak, value=Oak, [^;]*\}; \{text=2, value=2,", Res.Output)
        End Sub

        ''' <summary>A new folder holding site.png, 8 x 6 pixels, and its world file: 2 units a pixel, the upper left pixel centred at 1001,1999.</summary>
        Private Shared Function SiteImage() As String
            ' The world file lines are pixel width 2, two rotation terms of 0, pixel height -2,
            ' and the upper left pixel's centre 1001,1999. So the 8 x 6 image covers 16 x 12
            ' units, with its upper left corner at 1000,2000 and its lower left at 1000,1988.
            Dim Dir As String = Run.TempDir()
            Using Bmp As New Drawing.Bitmap(8, 6)
                Bmp.Save(Path.Combine(Dir, "site.png"), Drawing.Imaging.ImageFormat.Png)
            End Using
            File.WriteAllLines(Path.Combine(Dir, "site.pgw"), {"2", "0", "0", "-2", "1001", "1999"})
            Return Dir
        End Function

        <Fact>
        Public Sub ImgChgResWritesAReducedCopyBesideTheImageAndRefusesADrawingWithoutImages()
            Dim Dir As String = SiteImage()
            ' ImgChgRes is first run on an empty drawing and refused. Then the image is inserted
            ' by its world file and reduced to 50 percent, written as site (50%).png beside the
            ' source: 8 x 6 becomes 4 x 3.
            Dim Res As Run.Result = Run.Acad(Script("ImgChgRes", "ImgWldCmd", "Insert", ">file " & Path.Combine(Dir, "site.png"), "ImgChgRes", "ALL", "50", "LIST"))
            Assert.Contains("Current Drawing Contains No Images", Res.Output)
            Assert.Contains("Total of (1) image files processed.", Res.Output)
            Using Img As Drawing.Image = Drawing.Image.FromFile(Path.Combine(Dir, "site (50%).png"))
                Assert.Equal(New Drawing.Size(4, 3), Img.Size)
            End Using
            ' Half the pixels, each twice as large: the image keeps its place and size.
            Assert.Contains("origin = (1000,1988,0)" & vbLf & "  u = (16,0,0)" & vbLf & "  v = (0,12,0)", Res.Output.Replace(vbCr, ""))
        End Sub

        <Fact>
        Public Sub ImgWldCmdPlacesTheImageByItsWorldFileAndWritesTheSameWorldFileBack()
            Dim Dir As String = SiteImage()
            ' Insert places site.png by site.pgw; Make then writes site.pgw again from the placed
            ' image.
            Dim Res As Run.Result = Run.Acad(Script("ImgWldCmd", "Insert", ">file " & Path.Combine(Dir, "site.png"), "LIST",
                                                    "ImgWldCmd", "Make", "ALL"))
            ' C,F is the centre of the upper left 2 x 2 pixel: the 16 x 12 image's lower left corner is at 1000,1988.
            Assert.Contains("origin = (1000,1988,0)" & vbLf & "  u = (16,0,0)" & vbLf & "  v = (0,12,0)", Res.Output.Replace(vbCr, ""))
            Assert.Contains("Total of (1) world files created.", Res.Output)
            ' Values are compared after parsing, with any leading byte-order mark U+FEFF trimmed,
            ' so number formatting doesn't matter for this check.
            Assert.Equal({2.0, 0, 0, -2, 1001, 1999}, File.ReadAllLines(Path.Combine(Dir, "site.pgw")).Select(Function(L) Double.Parse(L.Trim(ChrW(&HFEFF)), Globalization.CultureInfo.InvariantCulture)).ToArray)
            ' The text itself starts with 2.000000: values are written with six decimals.
            Assert.StartsWith("2.000000", File.ReadAllText(Path.Combine(Dir, "site.pgw")).Trim(ChrW(&HFEFF)))
        End Sub

        <Fact>
        Public Sub ImgWmsGetListsTheServersLayersAndInsertsTheMapOfTheView()
            Using Srv As New TileServer
                ' Capabilities are served only to GetCapabilities requests; the map requests get
                ' the PNG.
                Srv.Capabilities = WmsCapabilities
                ' WmsCap loads the layer list. WmsImg with nothing checked is refused, and OK
                ' dismisses that. WmsAll checks all layers, WmsImg fetches the map, and ImgIns
                ' inserts it.
                Dim Res As Run.Result = WmsGet(Srv, "", ">click WmsCap", ">click WmsImg", ">click OK", ">click WmsAll", ">click WmsImg", ">click ImgIns", "LIST")
                Assert.Contains("No Layers Selected", Res.Output)
                ' Two requests are made: the capabilities and one map; the refused WmsImg sent
                ' none.
                Assert.Equal(2, Srv.Requests.Count)
                ' Layers go in title order; the window is the view's, in LL84.
                Assert.Matches("LAYERS=roads,water&BBOX=-127\.48\d+,-0\.000\d+,-127\.48\d+,0\.000\d+&WIDTH=1200", Srv.Requests(1))
                Assert.Equal(1, Res.Output.Split({"IMAGE  handle"}, StringSplitOptions.None).Length - 1)
            End Using
        End Sub

        <Fact>
        Public Sub ImgWmsGetSignsInWithTheServersPasswordEntry()
            Using Srv As New TileServer
                Srv.Capabilities = WmsCapabilities
                ' Every request must now carry Basic credentials surveyor:secret, and the
                ' Passwords block gives the data file a matching entry for 127.0.0.1.
                Srv.SignIn = "surveyor:secret"
                Dim Res As Run.Result = WmsGet(Srv, "<Passwords><Server>127.0.0.1</Server><Username>surveyor</Username><Password>secret</Password></Passwords>",
                                               ">click WmsCap", ">click WmsAll", ">click WmsImg", ">click ImgIns", "LIST")
                ' Both the capabilities request and the map request signed in; index 1 is the map.
                Assert.Equal(2, Srv.Signed.Count)
                Assert.Contains("LAYERS=roads", Srv.Signed(1))
                Assert.Equal(1, Res.Output.Split({"IMAGE  handle"}, StringSplitOptions.None).Length - 1)
            End Using
        End Sub

        <Fact>
        Public Sub ImgWmsGetReadsNoImageWhenTheServerRefusesTheMap()
            Using Srv As New TileServer
                Srv.Capabilities = WmsCapabilities
                ' Every request but GetCapabilities now gets no body.
                Srv.RefuseMaps = True
                ' >close shuts the dialog after the failed fetch, before LIST.
                Dim Res As Run.Result = WmsGet(Srv, "", ">click WmsCap", ">click WmsAll", ">click WmsImg", ">close", "LIST")
                Assert.Equal(2, Srv.Requests.Count)
                ' No image is read from a file the failed request did not write.
                Assert.DoesNotContain("[dialog] error", Res.Output)
            End Using
        End Sub

        ''' <summary>
        ''' Two named layers, roads and water, sit under a parent titled All that has no Name; their
        ''' titles Roads and Water set the order seen in LAYERS.
        ''' </summary>
        Private Const WmsCapabilities As String = "<?xml version=""1.0""?><WMT_MS_Capabilities version=""1.1.1""><Capability><Layer><Title>All</Title>" &
            "<Layer><Name>roads</Name><Title>Roads</Title><LatLonBoundingBox minx=""-124"" miny=""40"" maxx=""-122"" maxy=""44""/></Layer>" &
            "<Layer><Name>water</Name><Title>Water</Title><LatLonBoundingBox minx=""-125"" miny=""41"" maxx=""-121"" maxy=""43""/></Layer>" &
            "</Layer></Capability></WMT_MS_Capabilities>"

        ''' <summary>
        ''' Runs ImgWmsGet on the server Local in a drawing set to UTM84-10N, then the given steps of its window. The server
        ''' list is the data file; a copy in a folder of its own names the local server, and holds Passwords (its password
        ''' entries, or "").
        ''' </summary>
        Private Shared Function WmsGet(Srv As TileServer, Passwords As String, ParamArray Steps As String()) As Run.Result
            ' The schema is copied from the program's Data folder so the hand-written XML loads
            ' with its types. & is written as &amp; inside XML, and the bracketed placeholders are
            ' left for the program to fill.
            Dim Dir As String = Run.TempDir()
            File.Copy(Path.Combine(Run.BinDir(), "Data", "WebImgDat.xsd"), Path.Combine(Dir, "WebImgDat.xsd"))
            File.WriteAllText(Path.Combine(Dir, "WebImgDat.xml"), "<WebImgDat><WmsServers><Key>Local</Key><Desc>Local</Desc>" &
                "<GetCap>" & Srv.Address & "/wms?SERVICE=WMS&amp;REQUEST=GetCapabilities</GetCap>" &
                "<GetMap>" & Srv.Address & "/wms?REQUEST=GetMap&amp;LAYERS=[LayStr]&amp;BBOX=[x1],[y1],[x2],[y2]&amp;WIDTH=[ImgWid]&amp;HEIGHT=[ImgHgt]&amp;FORMAT=image/png</GetMap>" &
                "<Enabled>true</Enabled><Cache>false</Cache></WmsServers>" & Passwords & "</WebImgDat>")
            ' DatFol points the host at this folder for its data file and is removed in Finally
            ' even if the run fails.
            Using GenKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AlreMex\MapWorks\AppGenSet")
                GenKey.SetValue("DatFol", Dir)
                GenKey.Flush()
                Try
                    ' The fixed opening steps and the caller's steps are joined into one array and
                    ' passed to Script's ParamArray as a whole.
                    Return Run.Acad(Script({"PrjDwgSys", ">set SysNam UTM84-10N", ">click Accept", "ImgWmsGet", ">pick WmsSrv Local"}.Concat(Steps).ToArray))
                Finally
                    GenKey.DeleteValue("DatFol", False)
                End Try
            End Using
        End Function

        <Fact>
        Public Sub EpaSwmSurTakesNodeElevationsFromTheReportForTheSurfaceAndPoints()
            Dim Dir As String = Run.TempDir()
            ' The input file has only [TITLE] and [COORDINATES]; the ;; lines are comments, and O1
            ' is a node the report leaves out.
            File.WriteAllText(Path.Combine(Dir, "net.inp"), String.Join(vbLf, "[TITLE]", "", "[COORDINATES]", ";;Node X Y", ";;---- - -",
                                                                        "J1  0  0", "J2  100  0", "J3  100  100", "O1  0  100", "", "[END]"))
            ' The elevation is read from columns 53 to 59 of each row of the chosen section.
            Dim Row = Function(Nod As String, Elv As String) ("  " & Nod).PadRight(20) & "JUNCTION".PadRight(32) & Elv.PadLeft(7) & "   0  00:00"
            ' Row pads the node to 20 characters and the type to 32, so the first 52 characters
            ' are text, and a 7-wide right-aligned elevation such as "  10.50" follows them.
            File.WriteAllText(Path.Combine(Dir, "net.rpt"), String.Join(vbLf, "", "  ******************", "  Node Depth Summary",
                                                                        "  ******************", "", "  " & New String("-"c, 60),
                                                                        "  Node                 Type          Depth", "  " & New String("-"c, 60),
                                                                        Row("J1", "10.50"), Row("J2", "11.25"), Row("J3", "12.00"), "", ""))
            ' The input and the report are chosen, the Node Depth Summary section is selected and
            ' elevations are calculated; then Accept builds the surface and points.
            Dim Res As Run.Result = Run.Acad(Script("EpaSwmSur", ">click InpSel", ">file " & Path.Combine(Dir, "net.inp"),
                                                    ">click RepSel", ">file " & Path.Combine(Dir, "net.rpt"),
                                                    ">pick SecLst Node Depth Summary", ">click CalElv", ">click Accept", "LIST"))
            Assert.Contains("Generating TinSurface ... Done.", Res.Output)
            ' J2 gets 11.25 and J3 gets 12.00 from the report.
            Assert.Contains("pos = (100,0,11.25)", Res.Output)
            Assert.Contains("pos = (100,100,12)", Res.Output)
            ' A node missing from the report gets elevation 0.
            Assert.Contains("pos = (0,100,0)", Res.Output)
            ' Each point carries its node name as text.
            Assert.Contains("text ""J1""", Res.Output)
        End Sub

        <Fact>
        Public Sub EpaSwmMakWritesAnInputFileThatEpaSwmImpDrawsBack()
            Dim Dir As String = Run.TempDir()
            Dim Inp As String = Path.Combine(Dir, "net.inp")
            ' EpaSwmMak first runs on an empty drawing. Two polylines meet at 150,50, and a closed
            ' square becomes a subcatchment. C1 is 100 + sqrt(50^2 + 50^2) = 170.7107 long and C2
            ' is 50; the nodes are J1 at 0,0, J2 at 150,50 and O1 at 200,50.
            Dim Res As Run.Result = Run.Acad(Script("EpaSwmMak", "ALL",
                                                    "PLINE", "0,0", "100,0", "150,50", "", "PLINE", "150,50", "200,50", "",
                                                    "PLINE", "20,20", "60,20", "60,60", "20,60", "C",
                                                    "EpaSwmMak", "ALL", ">file " & Inp, "ERASE", "ALL",
                                                    "EpaSwmImp", ">click FilSel", ">file " & Inp, ">click Accept", "LIST"))
            Assert.Contains("3 Node(s), 2 Conduit(s), 1 Subcatchment(s)", Res.Output)
            Dim Txt As String = File.ReadAllText(Inp)
            ' The lower end that no conduit leaves is the outfall; the subcatchment drains to the nearest node.
            Assert.Matches("C1 +J1 +J2 +170\.7107", Txt)
            Assert.Matches("C2 +J2 +O1 +50\.0", Txt)
            Assert.Matches("S1 +RG1 +J1 ", Txt)
            ' The import draws conduits on EPA-SWMM-CONDUITS; (100,0) with bulge 0 shows that C1
            ' keeps its middle vertex.
            Assert.Contains("layer EPA-SWMM-CONDUITS", Res.Output)
            Assert.Contains("{p=(100,0), b=0", Res.Output)
            Assert.Contains("text = O1", Res.Output)
            ' The subcatchment carries its outlet J1 as xdata.
            Assert.Contains("(1000,Outlet¦J1)", Res.Output)
        End Sub

        <Fact>
        Public Sub EpaSwmImpDrawsTheConduitsWhoseNodesHaveCoordinates()
            ' The outfall O1 is taken out of [COORDINATES]: C1 (J1 to J2) is drawn, C2 (J2 to O1) is not.
            Dim Inp As String = Path.Combine(Run.TempDir(), "net.inp")
            Run.Acad(Script("PLINE", "0,0", "100,0", "150,50", "", "PLINE", "150,50", "200,50", "", "EpaSwmMak", "ALL", ">file " & Inp))
            Dim Lin As List(Of String) = File.ReadAllLines(Inp).ToList()
            ' FindIndex starts at the [COORDINATES] header, so only O1's coordinate line is
            ' removed and its entries in other sections stay; if no such line existed, the -1
            ' would make RemoveAt throw.
            Lin.RemoveAt(Lin.FindIndex(Lin.IndexOf("[COORDINATES]"), Function(L) L.StartsWith("O1 ")))
            File.WriteAllLines(Inp, Lin)
            Dim Res As Run.Result = Run.Acad(Script("EpaSwmImp", ">click FilSel", ">file " & Inp, ">click Accept", "LIST"))
            Assert.Contains("layer EPA-SWMM-CONDUITS  text ""C1""", Res.Output)
            Assert.DoesNotContain("text ""C2""", Res.Output)
        End Sub

        <Fact>
        Public Sub ImgTmsTilAsksForAFullAddressThenInsertsTheTilesOfTheView()
            Dim Dir As String = Run.TempDir()
            Using Srv As New TileServer
                ' The first address lacks {z}, {x} and {y} and is refused; the second is a
                ' template, with tiles saved in Dir at zoom 16.
                Dim Res As Run.Result = Run.Acad(Script("PrjDwgSys", ">set SysNam UTM84-10N", ">click Accept",
                                                        "ImgTmsTil", ">set TilUrl " & Srv.Address & "/tiles.png", ">click Accept", ">click OK",
                                                        ">set TilUrl " & Srv.Address & "/{z}/{x}/{y}.png", ">set TilFol " & Dir, ">set ZomLev 16", ">click Accept", "LIST"))
                Assert.Contains("needs {z}, {x} and {y}", Res.Output)
                Assert.Contains("2 Tile(s) Inserted, 0 Not Available (Zoom 16)", Res.Output)
                Assert.Equal(2, Srv.Requests.Count)
                ' Both tiles share column 9559 at zoom 16 and differ only in row; each is saved as
                ' TMS-16-9559-row.png.
                Assert.All(Srv.Requests, Sub(Req) Assert.StartsWith("/16/9559/", Req))
                Assert.Equal(2, Directory.GetFiles(Dir, "TMS-16-9559-*.png").Length)
                Assert.Equal(2, Res.Output.Split({"IMAGE  handle"}, StringSplitOptions.None).Length - 1)
            End Using
        End Sub

        <Fact>
        Public Sub PipNetCnvTurnsEachPolylineSegmentIntoAPipeBelowTheSurface()
            ' Four points at Z 100 build surface EG. The two-segment polyline is converted with
            ' default depth 3 and size 4, keeping the source; L selects the last object.
            Dim Res As Run.Result = Run.Acad(Script("POINT", "0,0,100", "POINT", "100,0,100", "POINT", "100,60,100", "POINT", "0,60,100",
                                                    "SurTinMak", ">check IgnZer on", ">click SrcSel", "ALL", ">check StoEmb on", ">set EmbNam EG", ">click Accept",
                                                    "PLINE", "10,10", "50,10", "50,40", "",
                                                    "PipNetCnv", ">set DepDef 3.00", ">set SizDef 4.00", ">check DelSrc off", ">click SelObj", "L", ">click Accept", "LIST"))
            ' Ground 100, 3 ft deep, a 4 in pipe: the invert at the pipe's centre is 100 - 3 - 4 / 12 / 2.
            Assert.Contains("pts = [(10,10,0); (50,10,0)]", Res.Output)
            Assert.Contains("pts = [(50,10,0); (50,40,0)]", Res.Output)
            ' 100 - 3 - 4 / 12 / 2 = 96.8333...; each of the two pipes carries it at both ends.
            Assert.Equal(2, Res.Output.Split({"(1000,BEGELV¦96.8333333333333) (1000,ENDELV¦96.8333333333333)"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("LWPOLYLINE  handle", Res.Output)
        End Sub

        <Fact>
        Public Sub PipNetImpDrawsTheManholesAndPipesOfAStormAndSanitaryDatabase()
            Dim Dir As String = Run.TempDir()
            Dim Sdb As String = Path.Combine(Dir, "storm.sdb")
            ' These are the column lists for the Manholes and Pipes tables; each row below follows
            ' its list's order.
            Dim ManCol As String() = {"ID", "X", "Y", "RimElevation", "InvertIn", "InvertOut", "Material", "Thickness", "Length", "Width", "Angle", "Shape"}
            Dim PipCol As String() = {"ID", "UpstreamID", "DownstreamID", "XBegin", "YBegin", "XEnd", "YEnd", "Material", "Thickness", "InvertIn", "InvertOut", "Height", "Width", "Shape"}
            JetFile.Write(Sdb, JetFile.Table("Manholes", ManCol, {"MH1", 1000.0, 500.0, 100.0, 91.5, 92.0, "Concrete", 6.0, 4.0, 5.0, 0.0, "Circular"},
                                             {"MH2", 1100.0, 500.0, 99.0, 91.0, 90.5, "Concrete", 6.0, 4.0, 4.0, 0.0, "Circular"}),
                          JetFile.Table("Pipes", PipCol, {"P1", "MH1", "MH2", 1000.0, 500.0, 1100.0, 500.0, "RCP", 0.5, 92.0, 91.0, 12.0, 12.0, "Circular"}))
            Dim Res As Run.Result = Run.Acad(Script("PipNetImp", ">file " & Sdb, "LIST"), Dir)
            Assert.Contains("DS> Committing Transaction ... Done.", Res.Output)
            ' A manhole's size is the mean of its length and width, its wall 6 in.
            Assert.Contains("pos = (1000,500,0)" & vbLf & "  rot = 0" & vbLf & "  scale = (4.5,4.5,4.5)", Res.Output)
            ' MH1's scale of 4.5 above is (4 + 5) / 2; MH2's 6 in wall is stored as STRTHK 0.5, in
            ' feet.
            Assert.Contains("(1000,NAME¦MH2) (1000,DESC¦) (1000,INVINN¦91) (1000,INVOUT¦90.5) (1000,STRMAT¦Concrete) (1000,STRTHK¦0.5)", Res.Output)
            ' The pipe runs between the two manholes, 12 in (1 ft) across, its inverts raised by half its 0.5 in wall.
            Assert.Contains("pts = [(1000,500,0); (1100,500,0)]" & vbLf & "  scale = 1" & vbLf, Res.Output)
            ' BEGELV is 92 + 0.5 / 12 / 2 = 92.0208333, and ENDELV is 91 plus the same 0.0208333.
            Assert.Contains("(1000,BEGELV¦92.0208333333333) (1000,ENDELV¦91.0208333333333) (1000,PIPMAT¦RCP)", Res.Output)
        End Sub

        <Fact>
        Public Sub PipConFeaPipSegPrpAndPipStrRenTakeNoPlainLinesForCivilParts()
            ' Their pipes and structures are the civil host's objects; a line is neither, so each stops before its prompts.
            Dim Res As Run.Result = Run.Acad(Script("LINE", "0,0", "10,0", "", "PipConFea", "ALL", "PipSegPrp", "ALL", "PipStrRen"))
            Assert.Contains("DS> Insufficient number of pipes selected !!!", Res.Output)
            Assert.DoesNotContain("pipes found", Res.Output)
            Assert.Contains("DS> Insufficient number of structures selected !!!", Res.Output)
        End Sub

        <Fact>
        Public Sub PipDrwSolDrawsSolidsForAnImportedNetworkAndReplacesThem()
            Dim Dir As String = Run.TempDir()
            Dim Xml As String = Path.Combine(Dir, "net.xml")
            ' Two manholes (northing first) and one circular pipe between them, from MH1's outlet invert to MH2's inlet.
            File.WriteAllText(Xml, "<?xml version=""1.0""?><LandXML xmlns=""http://www.landxml.org/schema/LandXML-1.2"" version=""1.2"">" &
                "<Units><Imperial linearUnit=""foot"" diameterUnit=""foot""/></Units><Application name=""Test"" desc=""Test"" version=""1""/>" &
                "<PipeNetworks><PipeNetwork name=""Storm""><Structs>" &
                "<Struct name=""MH1"" desc=""Manhole"" elevRim=""100"" elevSump=""90""><Center>500 1000</Center><CircStruct diameter=""2"" thickness=""0.5""/><Invert elev=""92"" flowDir=""out""/></Struct>" &
                "<Struct name=""MH2"" desc=""Manhole"" elevRim=""99"" elevSump=""88""><Center>500 1100</Center><CircStruct diameter=""2"" thickness=""0.5""/><Invert elev=""91"" flowDir=""in""/></Struct>" &
                "</Structs><Pipes><Pipe name=""P1"" desc=""Pipe"" refStart=""MH1"" refEnd=""MH2""><CircPipe diameter=""1.5"" thickness=""0.1""/></Pipe></Pipes>" &
                "</PipeNetwork></PipeNetworks></LandXML>")
            ' The second run deletes the first run's solids before drawing its own.
            Dim Res As Run.Result = Run.Acad(Script("DwgXmlImp", ">set FilNam " & Xml, ">click Accept",
                                                    "PipDrwSol", "ALL", "Solids", "Yes", "PipDrwSol", "ALL", "Solids", "Yes", "LIST"), Dir)
            ' The structures use block StructRound, and P1's name is stored as xdata.
            Assert.Contains("block StructRound", Res.Output)
            Assert.Contains("(1005,30) (1005,34) (1001,DSMW_XDATA) (1000,NAME¦P1)", Res.Output)
            ' After the second run only three solids remain, two structures and one pipe, since
            ' the first run's solids are deleted.
            Assert.Equal(3, Res.Output.Split({"3DSOLID  handle"}, StringSplitOptions.None).Length - 1)
            ' MH1 stands from its sump to its rim; the pipe runs square to its own axis from (1000,500,92) to (1100,500,91).
            Assert.Contains("(1002,500,90);", Res.Output)
            Assert.Contains("(1002,500,100);", Res.Output)
            Assert.Contains("(1000,501.5,92);", Res.Output)
            Assert.Contains("(1100,501.5,91);", Res.Output)
        End Sub

        ''' <summary>A local server on 127.0.0.1 answering every address with the same file (a small PNG tile by default).</summary>
        Private Class TileServer
            Implements IDisposable
            ''' <summary>
            ''' Address and Requests come from LocalHttp; Requests holds the path and query of each
            ''' request, as the asserts read it.
            ''' </summary>
            Public ReadOnly Address As String
            Public ReadOnly Requests As List(Of String)
            Private ReadOnly Http As LocalHttp
            Private ReadOnly Png As Byte()
            ''' <summary>The answer to a WMS GetCapabilities request, when set.</summary>
            Public Capabilities As String
            ''' <summary>When set (user:password), a request that does not sign in so is answered 401.</summary>
            Public SignIn As String
            ''' <summary>The queries of the requests that signed in.</summary>
            Public ReadOnly Signed As New List(Of String)
            ''' <summary>True answers every request but GetCapabilities 404.</summary>
            Public RefuseMaps As Boolean

            ''' <summary>
            ''' Body defaults to an 8 x 8 blank PNG, which is then answered to every address.
            ''' </summary>
            Public Sub New(Optional Body As Byte() = Nothing)
                Png = Body
                If Png Is Nothing Then
                    Using Bmp As New Drawing.Bitmap(8, 8), Mem As New MemoryStream
                        Bmp.Save(Mem, Drawing.Imaging.ImageFormat.Png)
                        Png = Mem.ToArray
                    End Using
                End If
                ' LocalHttp calls Answer for each request and sends what it returns.
                Http = New LocalHttp(AddressOf Answer)
                Address = Http.Address
                Requests = Http.Requests
            End Sub

            Private Function Answer(Req As Net.HttpListenerRequest, Rsp As Net.HttpListenerResponse) As Byte()
                ' The sign-in check comes first, so even GetCapabilities needs credentials; that
                ' is why Signed counts both requests.
                If SignIn IsNot Nothing Then
                    ' The expected header is Basic plus the Base64 of the ASCII user:password.
                    If Req.Headers("Authorization") <> "Basic " & Convert.ToBase64String(Text.Encoding.ASCII.GetBytes(SignIn)) Then
                        Rsp.StatusCode = 401
                        Rsp.AddHeader("WWW-Authenticate", "Basic realm=""wms""")
                        Return New Byte() {}
                    End If
                    ' Signed is locked while it grows, so concurrent requests can add to it
                    ' without clashing.
                    SyncLock Signed : Signed.Add(Req.Url.Query) : End SyncLock
                End If
                ' Capabilities are returned only when they are set and the query asks for them;
                ' every other request falls through.
                If Capabilities IsNot Nothing AndAlso Req.Url.Query.Contains("GetCapabilities") Then Return Text.Encoding.UTF8.GetBytes(Capabilities)
                ' With RefuseMaps set the answer is Nothing, and LocalHttp decides what is sent.
                Return If(RefuseMaps, Nothing, Png)
            End Function

            Public Sub Dispose() Implements IDisposable.Dispose
                Http.Dispose()
            End Sub
        End Class

    End Class

End Namespace
