Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

Namespace Parcels

    ''' <summary>Shared parcel edges, contour volumes and shapefile rings, each run from a script in the host.</summary>
    Public Class ParcelEdgeVolumeTests

        ' Two closed squares sharing the edge x = 100.
        Private Shared ReadOnly Lots As String() = {"PLINE", "0,0", "100,0", "100,100", "0,100", "C",
                                                   "PLINE", "100,0", "200,0", "200,100", "100,100", "C"}

        <Fact>
        Public Sub ParBrkAllKeepsOneCopyOfASharedEdge()
            ' ParBrkAll breaks the two squares into their edges.
            Dim Res As Run.Result = Run.Acad(Lines(Lots) & vbLf & Lines("ParBrkAll", "ALL", "LIST"))
            ' The two squares have 4 + 4 = 8 edges. The shared edge at x = 100 is kept only once,
            ' which leaves 7.
            Assert.Contains("DS> Total of (7) Objects Remain", Res.Output)
            ' Counting listing lines that begin with "LINE " shows all 7 are lines.
            Assert.Equal(7, Regex.Matches(Res.Output, "^LINE ", RegexOptions.Multiline).Count)
        End Sub

        <Fact>
        Public Sub PlcVolCalTrueVolumeSumsTheFrustaBetweenContours()
            Dim Csv As String = Path.Combine(Run.TempDir(), "vol.csv")
            Try
                Run.Acad(Lines("PLINE", "0,0", "10,0", "10,10", "0,10", "C", "PLINE", "-5,-5", "15,-5", "15,15", "-5,15", "C",
                               "PlcSetElv", "5,5", "40,5", "100",
                               "PlcVolCal", ">set TbrMth TrueVolume", ">click SelPol", "ALL", ">click TbrSav", ">file " & Csv, ">close"))
            Finally
                ' The reset keeps TrueVolume from staying the chosen method for later PlcVolCal
                ' runs.
                Run.ResetSettings("PlcVolCal")
            End Try
            ' Squares of 100 at 100 and 400 at 102: 2 / 3 * (100 + 400 + 200).
            Assert.Equal("102,2,2,466.666666666667,466.666666666667", File.ReadAllLines(Csv)(2))
        End Sub

        <Fact>
        Public Sub PlcVolCalAddsAnOutlineStandingApartFromAnOuterOneAndItsHole()
            ' At 102: a hole of 100 inside an outer 900, and a separate 100 beside them, give 900.
            Dim Dir As String = Run.TempDir()
            Dim Csv As String = Path.Combine(Dir, "vol.csv")
            Run.Acad(Lines("PLINE", "0,0", "10,0", "10,10", "0,10", "C", "PLINE", "-10,-10", "20,-10", "20,20", "-10,20", "C",
                           "PLINE", "40,0", "50,0", "50,10", "40,10", "C", "PLINE", "60,0", "70,0", "70,10", "60,10", "C",
                           "PlcEdtElv", ">click TbrSel", "ALL", ">cell WrkGrd 0 3 102", ">cell WrkGrd 1 3 102", ">cell WrkGrd 2 3 102",
                           ">cell WrkGrd 3 3 100", ">click TbrSav", ">close",
                           "PlcVolCal", ">click SelPol", "ALL", ">click TbrSav", ">file " & Csv, ">close"), Dir)
            ' At 102 the outer 900, less the hole of 100, plus the separate 100 gives 900. Then
            ' (100 + 900) / 2 × 2 = 1000.
            Assert.Equal("102,900,500,2,2,1000,1000", File.ReadAllLines(Csv)(2))
        End Sub

        <Fact>
        Public Sub ParShpWrtWritesTheOuterRingClockwise()
            Dim Dir As String = Run.TempDir()
            Dim Shp As String = Path.Combine(Dir, "lots.shp")
            Run.Acad(Lines(Lots) & vbLf & Lines("TEXT", "50,50", "5", "0", "LOT1", "TEXT", "150,50", "5", "0", "LOT2", "ParCnvObj", "ALL",
                                                "ParShpWrt", ">click ShpSel", ">file " & Shp, ">click ParAll", ">click Accept"), Dir)
            ' The first record's single ring: its point count at 148, its points from 156.
            Dim Buf As Byte() = File.ReadAllBytes(Shp)
            ' The file header is 100 bytes and the record header 8, then come 4 bytes of type and
            ' 32 of bounding box. The part count sits at 144 and the point count at 148, followed
            ' by one 4-byte part index at 152. Points of two little-endian doubles each start at
            ' 156.
            Dim Pts = Enumerable.Range(0, BitConverter.ToInt32(Buf, 148)).Select(Function(I) (X:=BitConverter.ToDouble(Buf, 156 + 16 * I), Y:=BitConverter.ToDouble(Buf, 164 + 16 * I))).ToList
            ' The shoelace sum is negative for a clockwise ring.
            Assert.True(Enumerable.Range(0, Pts.Count - 1).Sum(Function(I) Pts(I).X * Pts(I + 1).Y - Pts(I + 1).X * Pts(I).Y) < 0)
        End Sub

    End Class

End Namespace
