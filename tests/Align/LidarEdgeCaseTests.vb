Imports System.IO
Imports Xunit

Namespace Align

    ''' <summary>
    ''' LiDAR commands on the edge cases of their input: elevations kept through a rotation, colour
    ''' channels of exactly 256, the minimum edge length asked for, and extents ending on a tile line.
    ''' The files are LidarCommandTests' grid.
    ''' </summary>
    <Collection("WinForms")>
    Public Class LidarEdgeCaseTests

        ''' <summary>A new folder holding grid.las; the script (its %D the folder) runs there.</summary>
        Private Shared Function AcadOnGrid(ByRef Dir As String, ParamArray Lines As String()) As Run.Result
            Dir = Run.TempDir()
            LidarCommandTests.WriteLas(Path.Combine(Dir, "grid.las"), LidarCommandTests.Grid())
            Return Run.Acad(Run.Lines(Lines).Replace("%D", Dir), Dir)
        End Function

        <Fact>
        Public Sub SurLidRotKeepsEachPointsElevation()
            Dim Dir As String = Nothing
            AcadOnGrid(Dir, "SurLidRot", ">file %D/grid.las", "1000,2000", "90")
            Dim Rot As List(Of LidarCommandTests.LasPoint) = LidarCommandTests.ReadLas(Path.Combine(Dir, "grid (Rotated).laz"))
            Assert.Contains(Rot, Function(P) P.X = 1030 AndAlso P.Y = 1960 AndAlso P.Z = 102)
            Assert.Equal(109.0, Rot.Max(Function(P) P.Z))
        End Sub

        <Fact>
        Public Sub SurLidEdtReadsColourChannelsOf256()
            Dim Dir As String = Run.TempDir()
            Dim Las As String = Path.Combine(Dir, "grid.las")
            LidarCommandTests.WriteLas(Las, LidarCommandTests.Grid())
            ' Every point's red, green and blue (bytes 20 to 25 of its 26) set to 256.
            Dim B As Byte() = File.ReadAllBytes(Las)
            For At As Integer = 227 + 20 To B.Length - 1 Step 26
                B(At) = 0 : B(At + 1) = 1 : B(At + 2) = 0 : B(At + 3) = 1 : B(At + 4) = 0 : B(At + 5) = 1
            Next
            File.WriteAllBytes(Las, B)
            Dim Res As Run.Result = Run.Acad(Run.Lines("SurLidEdt", ">click TbrOpn", ">file " & Las, ">click TbrSav", ">file " & Path.Combine(Dir, "out.laz"), ">close"), Dir)
            Assert.DoesNotContain("overflow", Res.Output)
            Assert.Equal(20, LidarCommandTests.ReadLas(Path.Combine(Dir, "out.laz")).Count)
        End Sub

        <Fact>
        Public Sub SurLidPadWrapsWithTheMinimumLength()
            ' The ground points stand 10 apart, far over the text size: a minimum length of 15 joins
            ' them into two pads, west and east of the gap the building points leave.
            Dim Dir As String = Nothing
            Dim Res As Run.Result = AcadOnGrid(Dir, "SurLidPad", ">file %D/grid.las", "15", "100", "LIST")
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Res.Output, "(?m)  area = 400$").Count)
        End Sub

        <Fact>
        Public Sub SurLidSplKeepsThePointsOnTheNorthAndEastTileLines()
            ' Extents 1000..1040 by 2000..2030 end on the lines of tiles 20 wide and 30 high.
            Dim Dir As String = Nothing
            AcadOnGrid(Dir, "SurLidSpl", ">file %D/grid.las", "Tiles", "20", "30")
            Assert.Equal(20, Directory.GetFiles(Dir, "grid R0*.laz").Sum(Function(T) LidarCommandTests.ReadLas(T).Count))
        End Sub

        <Fact>
        Public Sub SecSmpLidChainOrderStepsFromEachPointToTheNearestOneLeft()
            ' Ground points every 1 along the sample line of station 1050, 20 left to 15 right: the
            ' chain from 20 left takes each next point once, so one line runs down to 15 right.
            Run.ResetSettings("SecSmpLid")
            Try
                Dim Dir As String = Run.TempDir()
                Dim Pts As New List(Of LidarCommandTests.LasPoint)
                For Y As Integer = -15 To 20
                    Pts.Add(New LidarCommandTests.LasPoint With {.X = 50, .Y = Y, .Z = 100 + 0.1 * Y, .C = 2})
                Next
                LidarCommandTests.WriteLas(Path.Combine(Dir, "line.las"), Pts)
                Dim Res As Run.Result = AlignCommandTests.Acad(AlignCommandTests.Road, {"SecSmpLin", ">set MaxLft 20", ">set MaxRgt 15", ">set StaInt 50", ">click SmpAdd", ">click Accept",
                    "SecSmpLid", ">set FilNam " & Dir & "/line.las", ">set ClsStr 2", ">check OrdOfs off", ">check OrdCha on", ">click Accept", "LIST"})
                Assert.Equal(1, Text.RegularExpressions.Regex.Matches(Res.Output, "(?m)^POLYLINE .*layer LidarSamples").Count)
                Assert.Contains("(50,19,101.9); (50,18,101.8)", Res.Output)
                Assert.Contains("(50,-15,98.5)", Res.Output)
            Finally
                Run.ResetSettings("SecSmpLid")
            End Try
        End Sub

    End Class

End Namespace
