Imports System.Drawing
Imports DotNetSupp
Imports DotNetSupp.EntitySupport
Imports Xunit

Namespace DotNetSuppTests

    ''' <summary>Point, extents and colour helpers, as MapWorks' ExtMath, SupExtBridge and publishing code call them.</summary>
    Public Class GeometryColorTests

        Private Shared Function Square() As List(Of PointX)
            Return New List(Of PointX)({New PointX(0, 0), New PointX(10, 0), New PointX(10, 10), New PointX(0, 10), New PointX(0, 0)})
        End Function

        <Fact>
        Public Sub PointsAndExtentsHelpers()
            Dim BndLst As List(Of PointX) = Square()
            Dim BndExt As New GenExtents.Extents(New PointX(0, 0), New PointX(10, 10))
            ' Point in polygon, as ExtMath.PntInPoly hands it on.
            Assert.True(GenMath.PntInPoly(New PointX(5, 5), BndExt, BndLst, False))
            Assert.False(GenMath.PntInPoly(New PointX(15, 5), BndExt, BndLst, False))
            Assert.True(GenMath.PntInPoly(New PointX(10, 5), BndExt, BndLst, True))
            ' Crossing of two lines.
            Dim IntPnt As PointX
            Assert.Equal(1, GenMath.PntIntDirDirX(New PointX(0, 0), New PointX(10, 10), New PointX(0, 10), New PointX(10, 0), IntPnt))
            Assert.Equal(5.0, IntPnt.X, 9)
            Assert.Equal(5.0, IntPnt.Y, 9)
            Assert.Equal(0, GenMath.PntIntDirDirX(New PointX(0, 0), New PointX(10, 0), New PointX(0, 5), New PointX(10, 5), IntPnt))
            ' Extents grown from points, in the extension form GenVectFont uses.
            Dim PntExt As New GenExtents.Extents(New PointX(3, 4), New PointX(3, 4))
            PntExt.AddPoints(New List(Of PointX)({New PointX(-2, 1), New PointX(8, 9, 2)}))
            Assert.Equal(10.0, GenExtents.Width(PntExt), 9)
            Assert.Equal(3.0, GenExtents.Center(PntExt).X, 9)
            Assert.True(GenExtents.Encloses(PntExt, New PointX(0, 5, 1)))
            Assert.False(GenExtents.Encloses(PntExt, New PointX(9, 5, 1)))
            ' Boxes that cross like a plus sign overlap, though neither has a corner inside the other.
            Assert.True(GenExtents.Overlaps(New GenExtents.Extents(New PointX(0, 4), New PointX(10, 6)), New GenExtents.Extents(New PointX(4, 0), New PointX(6, 10))))
            Assert.False(GenExtents.Overlaps(New GenExtents.Extents(New PointX(0, 4), New PointX(10, 6)), New GenExtents.Extents(New PointX(4, 7), New PointX(6, 10))))
            ' Azimuths and areas.
            Assert.Equal(45.0, GenMath.AzimuthX(New PointX(0, 0), New PointX(1, 1)), 9)
            Assert.Equal(90.0, GenMath.Math2Azimuth(0), 9)
            Assert.Equal(100.0, Math.Abs(SupGenPoints.AreaX(BndLst)), 9)
            Dim CenPnt As PointX = SupGenPoints.CentroidX(BndLst, GenShared.CentroidMethod.FirstMoments)
            Assert.Equal(5.0, CenPnt.X, 9)
            Assert.Equal(5.0, CenPnt.Y, 9)
        End Sub

        <Fact>
        Public Sub TextOutlineGivesClosedContoursOfTheHeight()
            ' As the text background mask and the web map export trace text.
            Using DefVec As New GenVectFont
                DefVec.Height = 2.5
                DefVec.BuildOutline("O")
                Dim AllLst As List(Of List(Of PointX)) = DefVec.Results(GenShared.RegionScope.Plan)
                Dim VldLst As List(Of List(Of PointX)) = DefVec.Results(GenShared.RegionScope.Valid)
                ' The letter O is an outer ring and a hole, both closed and enclosing an area.
                Assert.Equal(2, VldLst.Count)
                Assert.Equal(AllLst.Count, VldLst.Count)
                For Each RngLst As List(Of PointX) In VldLst
                    Assert.True(RngLst(0).Equals(RngLst(RngLst.Count - 1)))
                Next
                Dim RngExt As GenExtents.Extents = SupGenPoints.Extents(VldLst(0))
                Assert.InRange(GenExtents.Height(RngExt), 2.3, 2.8)
            End Using
        End Sub

        <Fact>
        Public Sub ColorConversion()
            Dim SysCol As Color = Color.FromArgb(255, 10, 20, 30)
            Assert.Equal("#FF1E140A", GenColor.ToEarthABGR(SysCol))
            Assert.Equal("#0A141E", GenColor.ToHtmlRGB(SysCol))
            Assert.Equal("rgb(10,20,30)", GenColor.ToJavaRGB(SysCol))
            Assert.Equal("0A141E", SysCol.ToHexSix)
            Assert.Equal(SysCol.ToArgb(), GenColor.Hex2Color("0a141e").ToArgb())
            Assert.Equal(SysCol.ToArgb(), GenColor.Rgb2Color(GenColor.ToRGBString(SysCol)).ToArgb())
            Assert.Equal(255L, GenColor.STR2RGB("255,0,0"))
            Assert.Equal("0,0,255", GenColor.Rgb2Str(CInt(GenColor.STR2RGB("0,0,255"))))
            Assert.True(GenColor.IsBlack(Color.FromArgb(0, 0, 0)))
            Assert.True(GenColor.IsSimilar(Color.FromArgb(100, 100, 100), Color.FromArgb(103, 98, 100), 5))
            Assert.Equal(Color.Empty, GenColor.Rgb2Color("1,2"))
        End Sub

        <Fact>
        Public Sub ThreePointCurveSolvesAndStepsAlong()
            ' A quarter circle of radius 10 about (100,50), counter-clockwise from (110,50) to (100,60).
            Dim MidOff As Double = 10.0 * Math.Sqrt(0.5)
            Using Crv As New GenCurve(New PointX(110, 50), New PointX(100 + MidOff, 50 + MidOff), New PointX(100, 60))
                Assert.True(Crv.PtsSol)
                Assert.Equal(110.0, Crv.BegPnt.X, 6)
                Assert.Equal(60.0, Crv.EndPnt.Y, 6)
                Assert.Equal(100.0, Crv.CenPnt.X, 6)
                Assert.Equal(50.0, Crv.CenPnt.Y, 6)
                Assert.Equal(10.0, Crv.Radius, 6)
                Assert.Equal(90.0, Crv.TotDeg, 6)
                ' A mid-ordinate of R(1 - cos 12.5 deg) gives 25 deg steps: azimuths 65, 40 and 15 from the center.
                Dim AlgLst As List(Of PointX) = Crv.SolveAlong(10.0 * (1.0 - Math.Cos(12.5 * Math.PI / 180.0)))
                Assert.Equal(3, AlgLst.Count)
                Assert.Equal(100.0 + 10.0 * Math.Sin(65.0 * Math.PI / 180.0), AlgLst(0).X, 6)
                Assert.Equal(50.0 + 10.0 * Math.Cos(65.0 * Math.PI / 180.0), AlgLst(0).Y, 6)
            End Using
        End Sub

        <Fact>
        Public Sub PointBesideANotchVertexIsInsideAndASecondBuildKeepsTheFirstText()
            ' A rectangle with a notch cut down from its top edge to (15,5): the ray from (5,5) passes the notch vertex.
            Dim NchLst As New List(Of PointX)({New PointX(0, 0), New PointX(20, 0), New PointX(20, 10), New PointX(15, 5), New PointX(10, 10), New PointX(0, 10), New PointX(0, 0)})
            Dim NchExt As New GenExtents.Extents(New PointX(0, 0), New PointX(20, 10))
            Assert.True(GenMath.PntInPoly(New PointX(5, 5), NchExt, NchLst, False))
            Assert.False(GenMath.PntInPoly(New PointX(15, 8), NchExt, NchLst, False))
            ' A second build on one font object places its text at the new Location: the first "I" stays at x 0.
            Using VecFnt As New GenVectFont
                VecFnt.Height = 2.1
                VecFnt.Location = New PointX(0, 0)
                VecFnt.BuildSimple("I")
                VecFnt.Location = New PointX(100, 0)
                VecFnt.BuildSimple("I")
                Assert.Equal(0.0, VecFnt.Results()(0)(0).X, 9)
                Assert.Equal(100.0, VecFnt.Results()(1)(0).X, 9)
            End Using
        End Sub

    End Class

End Namespace
