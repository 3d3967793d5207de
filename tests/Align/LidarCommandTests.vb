Imports System.IO
Imports Xunit

Namespace Align

    ''' <summary>
    ''' The LiDAR commands, run from scripts in the host on small LAS files the tests write: a 5 x 4 grid
    ''' at 10 unit spacing from (1000,2000), elevation 100 + 0.5 a column, class 2 (ground) but for two
    ''' class 6 (building) points 8 units higher at (1020,2010) and (1020,2020).
    ''' </summary>
    <Collection("WinForms")>
    Public Class LidarCommandTests

        ''' <summary>
        ''' One point as these tests use it: its coordinates and its classification code.
        ''' </summary>
        Friend Structure LasPoint
            Public X, Y, Z As Double
            Public C As Byte
        End Structure

        ''' <summary>Writes an uncompressed LAS 1.2 file, point format 2 (ASPRS layout).</summary>
        Friend Shared Sub WriteLas(FilNam As String, Pts As IEnumerable(Of LasPoint))
            ' Writes the LAS 1.2 header fields in order: signature, 4 zero bytes for source id and
            ' encoding, a 16-byte project id, the version bytes 1 and 2, 64 bytes of system and
            ' software names, two creation fields, header size 227, and point data offset 227,
            ' equal to the header size since no variable-length records follow.
            Using W As New BinaryWriter(File.Create(FilNam))
                W.Write(Text.Encoding.ASCII.GetBytes("LASF")) : W.Write(0UI) : W.Write(New Byte(15) {})
                W.Write(CByte(1)) : W.Write(CByte(2)) : W.Write(New Byte(63) {})
                W.Write(CUShort(100)) : W.Write(CUShort(2026)) : W.Write(CUShort(227)) : W.Write(227UI) : W.Write(0UI)
                ' Point format 2, 26-byte records and the point count come next, then 20 zero
                ' bytes for the counts by return.
                W.Write(CByte(2)) : W.Write(CUShort(26)) : W.Write(CUInt(Pts.Count)) : W.Write(New Byte(19) {})
                ' Scales of 0.01 and offsets of 0 mean each stored integer is the coordinate times
                ' 100, which the record loop below relies on.
                For Each S As Double In {0.01, 0.01, 0.01, 0, 0, 0}
                    W.Write(S)
                Next
                ' Bounds go max before min for each axis, in LAS order. Pts is enumerated again
                ' for each call, so it must be an enumerable that can be re-run.
                W.Write(Pts.Max(Function(P) P.X)) : W.Write(Pts.Min(Function(P) P.X))
                W.Write(Pts.Max(Function(P) P.Y)) : W.Write(Pts.Min(Function(P) P.Y))
                W.Write(Pts.Max(Function(P) P.Z)) : W.Write(Pts.Min(Function(P) P.Z))
                For Each P As LasPoint In Pts
                    ' CInt rounds to the nearest integer, so 1020.5 is stored as 102050.
                    ' Coordinates must stay under about 21,474,836 to fit Int32: the northing
                    ' 4,500,050 becomes 450,005,000.
                    W.Write(CInt(P.X * 100)) : W.Write(CInt(P.Y * 100)) : W.Write(CInt(P.Z * 100))
                    ' 12 coordinate bytes, 2 of intensity, a return byte, the class byte and 4
                    ' bytes for scan angle, user data and point source, followed by three 16-bit
                    ' colours, make up the 26-byte record.
                    W.Write(CUShort(50)) : W.Write(CByte(9)) : W.Write(P.C) : W.Write(New Byte(3) {})
                    W.Write(CUShort(51200)) : W.Write(CUShort(25600)) : W.Write(CUShort(12800))
                Next
            End Using
        End Sub

        ''' <summary>The points of a LAS file (any point format), read from its records.</summary>
        Friend Shared Function ReadLas(FilNam As String) As List(Of LasPoint)
            ' Reads the header by LAS byte offsets: data offset at 96, point format at 104, record
            ' length at 105, count at 107, and scales then offsets from 131. Stepping by the
            ' header's record length skips the extra fields of any format.
            Dim B As Byte() = File.ReadAllBytes(FilNam)
            Dim Fmt As Integer = B(104), RecLen As Integer = BitConverter.ToUInt16(B, 105)
            Dim Ofs As Long = BitConverter.ToUInt32(B, 96), Cnt As Long = BitConverter.ToUInt32(B, 107)
            Dim Scl(5) As Double
            For I As Integer = 0 To 5
                Scl(I) = BitConverter.ToDouble(B, 131 + 8 * I)
            Next
            Dim RetLst As New List(Of LasPoint)
            ' A count of 0 yields an empty list, since 0 To -1 runs no pass.
            For N As Long = 0 To Cnt - 1
                ' CInt overflows once a record lies beyond the Int32 range of the byte array.
                Dim At As Integer = CInt(Ofs + N * RecLen)
                ' Rounding to 6 places removes the binary error of the scale multiply, so exact
                ' Equal checks such as 109.0 hold. For formats 0 to 5 the class is the low 5 bits
                ' of byte 15, where the upper bits are flags; later formats keep it in byte 16.
                RetLst.Add(New LasPoint With {
                    .X = Math.Round(BitConverter.ToInt32(B, At) * Scl(0) + Scl(3), 6),
                    .Y = Math.Round(BitConverter.ToInt32(B, At + 4) * Scl(1) + Scl(4), 6),
                    .Z = Math.Round(BitConverter.ToInt32(B, At + 8) * Scl(2) + Scl(5), 6),
                    .C = If(Fmt <= 5, CByte(B(At + 15) And &H1F), B(At + 16))})
            Next
            Return RetLst
        End Function

        ''' <summary>
        ''' 5 columns by 4 rows give 20 points over X 1000 to 1040 and Y 2000 to 2030. Z rises 0.5
        ''' per column up to 102, and the building points (column 2, rows 1 and 2) sit at 101 + 8 =
        ''' 109.
        ''' </summary>
        Friend Shared Function Grid() As List(Of LasPoint)
            Dim RetLst As New List(Of LasPoint)
            For IX As Integer = 0 To 4
                For IY As Integer = 0 To 3
                    Dim Bld As Boolean = IX = 2 AndAlso (IY = 1 OrElse IY = 2)
                    RetLst.Add(New LasPoint With {.X = 1000 + IX * 10, .Y = 2000 + IY * 10, .Z = 100 + IX * 0.5 + If(Bld, 8, 0), .C = If(Bld, 6, 2)})
                Next
            Next
            Return RetLst
        End Function

        ''' <summary>A new folder holding small.las (the grid); the script runs there.</summary>
        Private Shared Function WithGrid() As String
            Dim Dir As String = Run.TempDir()
            WriteLas(Path.Combine(Dir, "small.las"), Grid())
            Return Dir
        End Function

        ''' <summary>
        ''' %D in any line becomes the test folder, which is also the folder the script runs in.
        ''' </summary>
        Private Shared Function Acad(Dir As String, ParamArray Lines As String()) As Run.Result
            Return Run.Acad(String.Join(vbLf, Lines).Replace("%D", Dir), Dir)
        End Function

        <Fact>
        Public Sub SurLidLstReportsCountsExtentsAndClasses()
            Dim Dir As String = WithGrid()
            ' The report is opened through xdg-open: a stand-in on PATH records it.
            File.WriteAllText(Path.Combine(Dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > '" & Dir & "/opened'" & vbLf)
            ' The script must be executable to be found as a command.
            Process.Start("chmod", "+x " & Path.Combine(Dir, "xdg-open")).WaitForExit()
            Dim OldPth As String = Environment.GetEnvironmentVariable("PATH")
            ' The colon separator puts the test folder ahead of the rest, so its xdg-open is found
            ' first.
            Environment.SetEnvironmentVariable("PATH", Dir & ":" & OldPth)
            Try
                Acad(Dir, "SurLidLst", ">file %D/small.las", "Yes")
            Finally
                ' Restoring PATH in Finally keeps the change from reaching later tests, even when
                ' the run fails.
                Environment.SetEnvironmentVariable("PATH", OldPth)
            End Try
            Dim Htm As String = File.ReadAllText(Path.Combine(Dir, "LidarReport.htm")).Replace("&nbsp;", " ")
            Assert.Contains("small.las", Htm)
            ' 18 + 2 = 20 points, the northern extent is 2030.00 and the top elevation is 109.00.
            Assert.Contains("18 Ground (2)", Htm)
            Assert.Contains("2 Building (6)", Htm)
            Assert.Contains("2030.00", Htm)
            Assert.Contains("109.00", Htm)
            Assert.True(File.Exists(Path.Combine(Dir, "opened")))
        End Sub

        <Fact>
        Public Sub SurLidTilDrawsEachFilesBoxLabelledFromItsHeaderAndClasses()
            Dim Dir As String = WithGrid()
            Dim Res As Run.Result = Acad(Dir, "SurLidTil", ">file %D/small.las", "Yes", "LIST")
            ' The box corners come from the header extents, 1000 to 1040 by 2000 to 2030.
            Assert.Contains("v = [{p=(1040,2000), b=0, sw=0, ew=0}; {p=(1040,2030), b=0, sw=0, ew=0}; {p=(1000,2030)", Res.Output)
            ' Day 100 of the year is the 10th of April; the class counts are read from the points.
            Assert.Contains("text ""small.las\nLAS 1.2 Format\nDATE: 4/10/2026\n(40.00w 30.00h 9.00d)\n100.00 to 109.00\n20 Total Points\n18 Ground (2)\n2 Building (6)", Res.Output)
            Assert.Contains("DS> Grand Total (All Files) = 20 Points", Res.Output)
        End Sub

        <Fact>
        Public Sub SurLidSplSplitsByClassAndByTile()
            Dim Dir As String = WithGrid()
            ' The first run splits by class, the second into tiles of 25 by 25.
            Acad(Dir, "SurLidSpl", ">file %D/small.las", "Classes", "SurLidSpl", ">file %D/small.las", "Tiles", "25", "25")
            Dim Bld As List(Of LasPoint) = ReadLas(Path.Combine(Dir, "small (Class 006).laz"))
            Assert.Equal(2, Bld.Count)
            ' Both building points keep their height of 101 + 8.
            Assert.All(Bld, Sub(P) Assert.Equal(108 + 1.0, P.Z))
            Assert.Equal(18, ReadLas(Path.Combine(Dir, "small (Class 002).laz")).Count)
            ' Tiles of 25 on 25-unit boundaries: rows from the north, columns from the west.
            Dim Tiles As String() = Directory.GetFiles(Dir, "small R0*.laz")
            ' Boundaries at multiples of 25 split X into 1000–1020 and 1030–1040, and Y into
            ' 2000–2020 and 2030. That gives four tiles of 9, 6, 3 and 2 points, 20 in all.
            Assert.Equal(4, Tiles.Length)
            Assert.Equal(20, Tiles.Sum(Function(T) ReadLas(T).Count))
            ' R002 is the southern row and C001 the western column, so 3 columns by 3 rows give 9
            ' points.
            Assert.Equal(9, ReadLas(Path.Combine(Dir, "small R002 C001.laz")).Count)
        End Sub

        <Fact>
        Public Sub SurLidCrpKeepsThePointsInsideAClosedBoundary()
            Dim Dir As String = WithGrid()
            ' "0,0" picks the line and "1025,2000" picks the east side of the closed square.
            Dim Res As Run.Result = Acad(Dir, "LINE", "0,0", "5,5", "", "PLINE", "995,1995", "1025,1995", "1025,2025", "995,2025", "C",
                                         "SurLidCrp", ">file %D/small.las", "0,0", ">click OK",
                                         "SurLidCrp", ">file %D/small.las", "1025,2000")
            ' The line encloses no point, so nothing is written and the message says so; the polyline is taken.
            Assert.Contains("DS> Error Creating File [SMALL]", Res.Output)
            ' The square from 995,1995 to 1025,2025 encloses columns 1000 to 1020 and rows 2000 to
            ' 2020: 3 by 3 = 9.
            Dim Pts As List(Of LasPoint) = ReadLas(Path.Combine(Dir, "small (Cropped).laz"))
            Assert.Equal(9, Pts.Count)
            Assert.All(Pts, Sub(P) Assert.True(P.X <= 1020 AndAlso P.Y <= 2020))
        End Sub

        <Fact>
        Public Sub SurLidCnvWritesATextCloudAsGround()
            Dim Dir As String = Run.TempDir()
            ' The non-numeric "x y z" line is skipped, leaving three points in file order, so
            ' index 2 is the one at 52.
            File.WriteAllText(Path.Combine(Dir, "pts.xyz"), "1000 2000 50" & vbLf & "1010 2000 51" & vbLf & "x y z" & vbLf & "1010 2010 52" & vbLf)
            Acad(Dir, "SurLidCnv", ">file %D/pts.xyz")
            Dim Pts As List(Of LasPoint) = ReadLas(Path.Combine(Dir, "pts.laz"))
            Assert.Equal(3, Pts.Count)
            Assert.Equal(52.0, Pts(2).Z)
            Assert.All(Pts, Sub(P) Assert.Equal(CByte(2), P.C))
        End Sub

        <Fact>
        Public Sub SurLidPltPlotsTheChosenClassesInTheWindow()
            Dim Dir As String = WithGrid()
            ' Answer 6 chooses the building class, and the window covers the whole grid, so only
            ' the two building points are drawn, at elevation 109.
            Dim Res As Run.Result = Acad(Dir, "SurLidPlt", ">click Yes", ">file %D/small.las", "6", "990,1990", "1050,2050", "LIST")
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Res.Output, "^POINT ", Text.RegularExpressions.RegexOptions.Multiline).Count)
            Assert.Contains("pos = (1020,2010,109)", Res.Output)
        End Sub

        <Fact>
        Public Sub SurLidPadTracesGroundAreasAboveTheMinimumArea()
            Dim Dir As String = Run.TempDir()
            ' Three squares of ground points 0.1 apart: 3 x 3, 2 x 2, 1 x 1; minimum length 5, minimum area 3.
            Dim Pts As New List(Of LasPoint)
            ' Each pair gives the west X and a number of 0.1 steps: 30, 20 and 10 steps make
            ' squares with sides 3, 2 and 1 and areas 9, 4 and 1.
            For Each Sq As Integer() In {New Integer() {1000, 30}, New Integer() {1100, 20}, New Integer() {1200, 10}}
                For IX As Integer = 0 To Sq(1)
                    For IY As Integer = 0 To Sq(1)
                        Pts.Add(New LasPoint With {.X = Sq(0) + IX * 0.1, .Y = 2000 + IY * 0.1, .Z = 100, .C = 2})
                    Next
                Next
            Next
            WriteLas(Path.Combine(Dir, "pads.las"), Pts)
            Dim Res As Run.Result = Acad(Dir, "SurLidPad", ">file %D/pads.las", "5", "3", "LIST")
            ' With minimum area 3, the squares of area 9 and 4 are traced and the square of area 1
            ' is dropped.
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Res.Output, "^LWPOLYLINE ", Text.RegularExpressions.RegexOptions.Multiline).Count)
        End Sub

        <Fact>
        Public Sub SurLidPrjTransformsToTheTargetSystem()
            Dim Dir As String = Run.TempDir()
            ' Easting 500000 lies on the zone's central meridian, which is why the longitude is
            ' exactly -123.
            WriteLas(Path.Combine(Dir, "utm.las"), {New LasPoint With {.X = 500000, .Y = 4000000, .Z = 10, .C = 2},
                                                   New LasPoint With {.X = 500100, .Y = 4000100, .Z = 12, .C = 2}})
            Acad(Dir, "SurLidPrj", ">file %D/utm.las", "UTM84-10N", "LL84")
            Dim Pts As List(Of LasPoint) = ReadLas(Path.Combine(Dir, "utm (LL84).laz"))
            ' Zone 10's central meridian is 123 W.
            Assert.Equal(-123.0, Pts(0).X, 6)
            Assert.Equal(36.14472, Pts(0).Y, 4)
            ' Elevation passes through the projection unchanged.
            Assert.Equal(12.0, Pts(1).Z)
        End Sub

        <Fact>
        Public Sub SurLidSclAndSurLidRotMoveAboutTheBasePoint()
            Dim Dir As String = WithGrid()
            ' Scales by 2 in XY only about (1000,2000), then rotates the original file 90 degrees
            ' about the same base.
            Acad(Dir, "SurLidScl", ">file %D/small.las", "1000,2000", "2", "XY", "SurLidRot", ">file %D/small.las", "1000,2000", "90")
            Dim Scl As List(Of LasPoint) = ReadLas(Path.Combine(Dir, "small (Scaled).laz"))
            ' 1000 + 2 * 40 = 1080 and 2000 + 2 * 30 = 2060, while Z is left unscaled, so the top
            ' stays 109.
            Assert.Equal(1080.0, Scl.Max(Function(P) P.X))
            Assert.Equal(2060.0, Scl.Max(Function(P) P.Y))
            Assert.Equal(109.0, Scl.Max(Function(P) P.Z))
            ' The corner's offset from the base, (40,30), turns clockwise to (30,-40).
            Dim Rot As List(Of LasPoint) = ReadLas(Path.Combine(Dir, "small (Rotated).laz"))
            ' Clockwise 90: (1040,2030) goes to (1030,1960).
            Assert.Contains(Rot, Function(P) P.X = 1030 AndAlso P.Y = 1960 AndAlso P.Z = 102)
        End Sub

        <Fact>
        Public Sub SurLidMakAndSurLidComWriteDrawingAndFilePoints()
            Dim Dir As String = WithGrid()
            ' ALL writes both drawing points to mak.laz, and SurLidCom reads small.las and writes
            ' comb.laz.
            Acad(Dir, "POINT", "1,1,5", "POINT", "2,3,6", "SurLidMak", ">file %D/mak.laz", "", "ALL",
                 "SurLidCom", ">file %D/small.las", ">file %D/comb.laz")
            Dim Mak As List(Of LasPoint) = ReadLas(Path.Combine(Dir, "mak.laz"))
            Assert.Equal(2, Mak.Count)
            ' Drawing points are written as class 2.
            Assert.Contains(Mak, Function(P) P.X = 2 AndAlso P.Y = 3 AndAlso P.Z = 6 AndAlso P.C = 2)
            Assert.Equal(20, ReadLas(Path.Combine(Dir, "comb.laz")).Count)
        End Sub

        <Fact>
        Public Sub SurLidExtDrapesAPolylineOnTheActiveClass()
            Dim Dir As String = WithGrid()
            ' The answer 3 is the search radius. (1001,2001) lies sqrt(2) from (1000,2000), and
            ' (1039,2029) lies sqrt(2) from (1040,2030).
            Dim Res As Run.Result = Acad(Dir, "3DPOLY", "1001,2001,0", "1039,2029,0", "", "SurLidExt", ">file %D/small.las", "Drape", "ALL", "3", "", "LIST")
            ' Each vertex takes the nearest class 2 point within the radius, its elevation included.
            Assert.Contains("(1000,2000,100)", Res.Output)
            Assert.Contains("(1040,2030,102)", Res.Output)
            ' A small.tmp file is left beside the source file.
            Assert.True(File.Exists(Path.Combine(Dir, "small.tmp")))
        End Sub

        <Fact>
        Public Sub SurLidEdtLoadsPlotsAndSavesThroughThePacker()
            Dim Dir As String = WithGrid()
            ' The rectangle from 995,1995 to 1015,2035 covers columns 1000 and 1010 across all
            ' four rows, so 2 x 4 = 8 points are drawn.
            Dim Res As Run.Result = Acad(Dir, "SurLidEdt", ">click TbrOpn", ">file %D/small.las", ">click TbrRec", "995,1995", "1015,2035",
                                         ">click TbrSav", ">file %D/edited.laz", ">close", "LIST")
            Assert.Equal(8, Text.RegularExpressions.Regex.Matches(Res.Output, "^POINT ", Text.RegularExpressions.RegexOptions.Multiline).Count)
            Dim Pts As List(Of LasPoint) = ReadLas(Path.Combine(Dir, "edited.laz"))
            ' Saving writes the whole loaded file, not just the rectangle: all 20 points, with
            ' both building points still class 6.
            Assert.Equal(20, Pts.Count)
            Assert.Equal(2, Pts.Where(Function(P) P.C = 6).Count)
        End Sub

        <Fact>
        Public Sub SurLidGndKeepsThePointsNearTheWebSurface()
            ' The terrain tiles come from the local elevation service (bin/WebElev.exe, 10 times the
            ' latitude: about 406.51 here); TileUrl is the setting the tile lookup reads.
            Dim Port As Integer = LocalHttp.FreePort()
            ' Reading the "listening" line first makes the script wait until the server has opened
            ' its port.
            Dim Psi As New ProcessStartInfo("mono", """" & Path.Combine(Run.BinDir(), "WebElev.exe") & """ " & Port & " 0 0 10") With {
                .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
            Using Server As Process = Process.Start(Psi)
                Assert.Equal("listening", Server.StandardOutput.ReadLine())
                Using Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AlreMex\MapWorks\SurWebElv")
                    ' Flush writes the setting out before the host reads it.
                    Key.SetValue("TileUrl", "http://127.0.0.1:" & Port & "/terrarium")
                    Key.Flush()
                End Using
                Dim Dir As String = Run.TempDir()
                Dim Pts As New List(Of LasPoint)
                For IX As Integer = 0 To 10
                    For IY As Integer = 0 To 10
                        ' Every fifth point stands 13.5 above the ground (a roof).
                        Pts.Add(New LasPoint With {.X = 500000 + IX * 5, .Y = 4500000 + IY * 5, .Z = If((IX + IY) Mod 5 = 0, 420, 406.5), .C = 1})
                    Next
                Next
                WriteLas(Path.Combine(Dir, "utm.las"), Pts)
                ' The drawing's coordinate system is set to UTM zone 19N first, so the points'
                ' coordinates can be related to the web surface.
                Dim Res As Run.Result = Acad(Dir, "PrjDwgSys", ">set SysNam UTM84-19N", ">click Accept", "SurLidGnd", ">file %D/utm.las", "", "1")
                ' Closing the server's input ends it, and it is killed if it is still running
                ' after 5 seconds.
                Server.StandardInput.Close()
                If Not Server.WaitForExit(5000) Then Server.Kill()
                Dim Gnd As List(Of LasPoint) = ReadLas(Path.Combine(Dir, "utm (Grounded).laz"))
                ' At most the 96 ground-height points can remain.
                Assert.InRange(Gnd.Count, 80, 96)
                ' Every kept point is at ground height and is rewritten as class 2.
                Assert.All(Gnd, Sub(P) Assert.Equal(406.5, P.Z))
                Assert.All(Gnd, Sub(P) Assert.Equal(CByte(2), P.C))
                ' The minimum difference of -0.01 matches points at 406.5 against a surface of
                ' about 406.51.
                Assert.Contains("DS> Stats: Min: -0.01", Res.Output)
            End Using
        End Sub

        <Fact>
        Public Sub SurLidColColorsThePointsFromAnImage()
            Dim Dir As String = WithGrid()
            ' A one-colour picture placed by its world file (ImgWldCmd) over the grid.
            Using Img As New Drawing.Bitmap(10, 8)
                Using Gra As Drawing.Graphics = Drawing.Graphics.FromImage(Img)
                    ' The whole picture is filled with the one colour (10,200,30).
                    Gra.Clear(Drawing.Color.FromArgb(10, 200, 30))
                End Using
                Img.Save(Path.Combine(Dir, "ortho.png"), Drawing.Imaging.ImageFormat.Png)
            End Using
            ' World file lines: pixel size 100 in X, two zero rotation terms, -100 in Y (rows run
            ' south), then the position of the upper-left pixel.
            File.WriteAllLines(Path.Combine(Dir, "ortho.pgw"), {"100", "0", "0", "-100", "1045", "1990"})
            ' The first SurLidCol runs before any image is attached and gives the message.
            ' ImgWldCmd then inserts the picture placed by its world file before the second run.
            Dim Res As Run.Result = Acad(Dir, "SurLidCol", "ImgWldCmd", "Insert", ">file %D/ortho.png", "SurLidCol", ">file %D/small.las", "24")
            Assert.Contains("DS> Current Drawing Contains No Images !!!", Res.Output)
            Dim B As Byte() = File.ReadAllBytes(Path.Combine(Dir, "small (Colored).laz"))
            ' In a format 2 record the colours start at byte 20, after coordinates, intensity,
            ' return, class, scan angle, user data and point source. Each colour is scaled to 16
            ' bits by 256.
            Dim Ofs As Integer = CInt(BitConverter.ToUInt32(B, 96)), RecLen As Integer = BitConverter.ToUInt16(B, 105)
            For N As Integer = 0 To 19
                Assert.Equal({10 * 256, 200 * 256, 30 * 256}, {0, 2, 4}.Select(Function(I) CInt(BitConverter.ToUInt16(B, Ofs + N * RecLen + 20 + I))).ToArray)
            Next
        End Sub

    End Class

End Namespace
