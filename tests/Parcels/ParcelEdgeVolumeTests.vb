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
            Dim Res As Run.Result = Run.Acad(Lines(Lots) & vbLf & Lines("ParBrkAll", "ALL", "LIST"))
            Assert.Contains("DS> Total of (7) Objects Remain", Res.Output)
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
                Run.ResetSettings("PlcVolCal")
            End Try
            ' Squares of 100 at 100 and 400 at 102: 2 / 3 * (100 + 400 + 200).
            Assert.Equal("102,2,2,466.666666666667,466.666666666667", File.ReadAllLines(Csv)(2))
        End Sub

        <Fact>
        Public Sub ParShpWrtWritesTheOuterRingClockwise()
            Dim Dir As String = Run.TempDir()
            Dim Shp As String = Path.Combine(Dir, "lots.shp")
            Run.Acad(Lines(Lots) & vbLf & Lines("TEXT", "50,50", "5", "0", "LOT1", "TEXT", "150,50", "5", "0", "LOT2", "ParCnvObj", "ALL",
                                                "ParShpWrt", ">click ShpSel", ">file " & Shp, ">click ParAll", ">click Accept"), Dir)
            ' The first record's single ring: its point count at 148, its points from 156.
            Dim Buf As Byte() = File.ReadAllBytes(Shp)
            Dim Pts = Enumerable.Range(0, BitConverter.ToInt32(Buf, 148)).Select(Function(I) (X:=BitConverter.ToDouble(Buf, 156 + 16 * I), Y:=BitConverter.ToDouble(Buf, 164 + 16 * I))).ToList
            ' The shoelace sum is negative for a clockwise ring.
            Assert.True(Enumerable.Range(0, Pts.Count - 1).Sum(Function(I) Pts(I).X * Pts(I + 1).Y - Pts(I + 1).X * Pts(I).Y) < 0)
        End Sub

    End Class

End Namespace
