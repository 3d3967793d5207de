Imports System.Drawing
Imports System.IO
Imports Xunit

Namespace Maps

    ''' <summary>
    ''' The publishing wizard (MapFilPub) on a drawing placed in UTM zone 10 North, with a polyline on
    ''' layer 0 and the block "tree" (a drawing of one circle) inserted on layer BLK at the zone's
    ''' central meridian.
    ''' </summary>
    <Collection("WinForms")>
    Public Class MapPublishBlockTests

        ''' <summary>Runs the drawing's set-up, then the given lines, in Dir; Dir holds icon.png, 32 by 32.</summary>
        Private Shared Function Publish(Dir As String, ParamArray Lines As String()) As Run.Result
            Using Bmp As New Bitmap(32, 32)
                Bmp.Save(Path.Combine(Dir, "icon.png"), Imaging.ImageFormat.Png)
            End Using
            Dim Tree As String = Path.Combine(Dir, "tree.dwg")
            Return Run.Acad(String.Join(vbLf, {"CIRCLE", "0,0", "1", "SAVEAS", Tree, "ERASE", "ALL", "PrjDwgSys", ">set SysNam UTM84-10N", ">click Accept",
                "PLINE", "500000,5000000", "500100,5000050", "", "LAYER", "Make", "BLK", "", "INSERT", Tree, "500000,5000000", "1", "0"}.Concat(Lines)), Dir)
        End Function

        <Fact>
        Public Sub MapFilPubWritesABlockWithAnImageRowAsAnIconLinkedOrEmbeddedAtItsSize()
            Dim Dir As String = Run.TempDir()
            Dim Icon As String = Path.Combine(Dir, "icon.png"), Kml As String = Path.Combine(Dir, "site.kml"), Kmz As String = Path.Combine(Dir, "site.kmz")
            Dim Kbi As String() = {">click PrgFor", ">click PrgFor", ">click PrgFor", ">click KmlBlk", ">cell KmlGrd 0 ImgFil " & Icon}
            Publish(Dir, {"MapFilPub", ">check OutKml on"}.Concat(Kbi).Concat({">check KmlLnk on", ">check KmlAsc on", ">set FilNam " & Kml, ">click PrgFor",
                "MapFilPub", ">check OutKml on"}).Concat(Kbi).Concat({">check KmlEmb on", ">set KmlWid 16", ">set KmlHgt 8", ">check KmlZip on", ">set FilNam " & Kmz, ">click PrgFor"}).ToArray)
            Assert.Contains("<Icon><href>" & Icon & "</href></Icon>", File.ReadAllText(Kml))
            Assert.Contains("<Point><coordinates>-123,45.1534771833492</coordinates></Point>", File.ReadAllText(Kml))
            Dim Unz As String = Run.TempDir()
            DotNetSupp.GenCompression.DecompressZip(Kmz, Unz)
            Assert.Contains("<Icon><href>files/icon.png</href></Icon>", File.ReadAllText(Path.Combine(Unz, "doc.kml")))
            Using Img As Image = Image.FromFile(Path.Combine(Unz, "files", "icon.png"))
                Assert.Equal(New Size(16, 8), Img.Size)
            End Using
        End Sub

        ''' <summary>The web page OUT (OutLea or OutGmp) written to Dir/site.html, the given lines set first; Res has the run.</summary>
        Private Shared Function Page(Dir As String, Out As String, ByRef Res As Run.Result, ParamArray Lines As String()) As String
            Dim Htm As String = Path.Combine(Dir, "site.html")
            Res = Publish(Dir, {"MapFilPub", ">check " & Out & " on", ">set FilNam " & Htm}.Concat(Lines).Concat(Enumerable.Repeat(">click PrgFor", If(Out = "OutLea", 5, 4))).ToArray)
            Return File.ReadAllText(Htm)
        End Function

        <Fact>
        Public Sub MapFilPubWritesALeafletPageWithABlockThatHasNoImageRow()
            Dim Res As Run.Result = Nothing
            Assert.Contains("L.polyline([", Page(Run.TempDir(), "OutLea", Res))
            Assert.DoesNotContain("error:", Res.Output)
        End Sub

        <Fact>
        Public Sub MapFilPubMatchesABlockToAGridOfOneImageRow()
            Assert.Contains("<href>pin.png</href>", Page(Run.TempDir(), "OutGmp", Nothing, ">click KmlBlk", ">cell KmlGrd 0 ImgFil pin.png"))
        End Sub

        <Fact>
        Public Sub MapFilPubKeepsThePageColoursUnderTheDarkTheme()
            ' The host's COLORTHEME is 0, dark; the swatches keep their white backgrounds and black text.
            Dim LeaTxt As String = Page(Run.TempDir(), "OutLea", Nothing)
            Assert.Contains("height:40px; background-color:#FFFFFF; color:#000000;", LeaTxt)
            Assert.DoesNotContain("#323232", LeaTxt)
        End Sub

    End Class

End Namespace
