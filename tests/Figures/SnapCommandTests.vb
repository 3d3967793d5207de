Imports Xunit

Namespace Figures

    ''' <summary>The label and curve commands that rebuild a picked segment through object snaps, and the vertex fillet.</summary>
    <Collection("WinForms")>
    Public Class SnapCommandTests

        <Fact>
        Public Sub LabDirOneLabelsTheWholeLineFromOnePick()
            ' The pick is nearer the end 100,50: the label runs from 0,0 to it.
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "0,0", "100,50", "", "LabDirOne", "60,30", "", "LIST"))
            Assert.Equal(0, Res.ExitCode)
            Assert.Contains("atts = [ATTRIB  layer 0  text ""N 63°26'06"" E""; ATTRIB  layer 0  text ""111.80""]", Res.Output)
        End Sub

        <Fact>
        Public Sub LabSlpPrmSegmentsMeasuresThePickedSegmentOfAFigure()
            ' The pick lies on the first segment of a 3D polyline; its plan length is labelled.
            Dim Res As Run.Result = Run.Acad(Lines("3DPOLY", "0,0,100", "100,0,110", "100,100,105", "",
                                                   "LabSlpPrm", "Segments", "70,0.3", "*CANCEL*", "LIST"))
            Assert.Equal(0, Res.ExitCode)
            Assert.Matches("x1 = \(0,[-0-9.E]+,110\)\s+x2 = \(100,0,110\)", Res.Output)
            Assert.Contains("\P100.00", Res.Output)
        End Sub

        <Fact>
        Public Sub CrvGenPttDrawsTheArcTangentToBothSegmentsThroughThePoint()
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "0,0", "100,0", "", "LINE", "0,100", "100,0", "",
                                                   "CrvGenPtt", "80,3", "40,0", "40,60", "LIST"))
            Assert.Equal(0, Res.ExitCode)
            Assert.DoesNotContain("Insufficient Circle Intersections", Res.Output)
            ' Radius r from the bottom line, tangent to x + y = 100: centre (100 - r(1 + sqrt 2), r), through 80,3.
            Dim M = Text.RegularExpressions.Regex.Match(Res.Output, "center = \(([-0-9.E]+),([-0-9.E]+),0\)\s+normal = \(0,0,1\)\s+radius = ([0-9.]+)\s+sa = ([0-9.]+)\s+ea = ([0-9.]+)")
            Assert.True(M.Success, Res.Output)
            Dim Cx As Double = Double.Parse(M.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
            Dim Cy As Double = Double.Parse(M.Groups(2).Value, Globalization.CultureInfo.InvariantCulture)
            Dim R As Double = Double.Parse(M.Groups(3).Value, Globalization.CultureInfo.InvariantCulture)
            Assert.Equal(R, Cy, 5)
            Assert.Equal(R, (100 - Cx - Cy) / Math.Sqrt(2), 5)
            Assert.Equal(R, Math.Sqrt((Cx - 80) ^ 2 + (Cy - 3) ^ 2), 5)
            ' The arc runs counterclockwise from the bottom tangent (270°) to the other (45°), over the point.
            Dim Sa As Double = Double.Parse(M.Groups(4).Value, Globalization.CultureInfo.InvariantCulture)
            Dim Ea As Double = Double.Parse(M.Groups(5).Value, Globalization.CultureInfo.InvariantCulture)
            Dim Pa As Double = Math.Atan2(3 - Cy, 80 - Cx) + 2 * Math.PI
            Assert.Equal(1.5 * Math.PI, Sa, 5)
            Assert.Equal(0.25 * Math.PI, Ea, 5)
            Assert.InRange(Pa, Sa, Ea + 2 * Math.PI)
        End Sub

        <Fact>
        Public Sub FigVtxFilRoundsTheCornersOfA2DAndA3DFigure()
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "0,0", "100,0", "100,100", "",
                                                   "3DPOLY", "200,0,10", "300,0,10", "300,100,20", "",
                                                   "FigVtxFil", "ALL", "2", "0.5", "LIST"))
            Assert.Equal(0, Res.ExitCode)
            ' The 2D figure takes an arc (bulge tan 22.5°) between the tangent points 2 from the corner.
            Assert.Contains("v = [{p=(0,0), b=0, sw=0, ew=0}; {p=(98,0), b=0.41421356, sw=0, ew=0}; {p=(100,2), b=0, sw=0, ew=0}; {p=(100,100), b=0, sw=0, ew=0}]", Res.Output)
            ' The 3D figure's corner gives way to the arc's points; the fillet arc itself is erased.
            Assert.Contains("(298,0,10); (299.414213562373,0.582879290959395,10.0582879290959); (300,1.99007438041998,10.199007438042)", Res.Output)
            Assert.DoesNotContain("ARC  handle", Res.Output)
        End Sub

        <Fact>
        Public Sub CrvCalDiaShowsTheCurveOfTwoKnownValuesAndKeepsItForAZeroBulge()
            Dim Res As Run.Result = Run.Acad(Lines("CrvCalDia", ">pick CmdLst Delta, Radius", ">set DelAng 90", ">set RadDis 10", ">click CalVal",
                                                   ">show ArcLen", ">show ChdLen", ">show TanDis", ">show DelDms",
                                                   ">pick CmdLst Bulge, Chord", ">set BulFac 0", ">set ChdLen 5", ">click CalVal", ">show ArcLen", ">close"))
            Assert.Equal(0, Res.ExitCode)
            Assert.Contains("[dialog] ChdLen = 14.14213562", Res.Output)
            Assert.Contains("[dialog] TanDis = 10.00000000", Res.Output)
            Assert.Contains("[dialog] DelDms = 90°00'00""", Res.Output)
            ' A zero bulge has no curve: the boxes keep the last one.
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Res.Output, "\[dialog\] ArcLen = 15\.70796327").Count)
        End Sub

        <Fact>
        Public Sub LabCrvOneLabelsTheWholeArcFromOnePick()
            ' A quarter circle of radius 100 about 0,0, picked once near 60°: the dynamic label block gets the chord and
            ' label point as properties, and CL1 writes the curve's texts into its definition.
            Run.ResetSettings("AppLabSet")
            Dim Dwg As String = IO.Path.Combine(Run.TempDir(), "crv.dwg")
            Dim Res As Run.Result = Run.Acad(Lines("ARC", "100,0", "70.71067812,70.71067812", "0,100", "LabCrvOne", "50,86.60254", "*CANCEL*", "LIST", "SAVEAS", Dwg))
            Assert.Equal(0, Res.ExitCode)
            Assert.Contains("xdata = (1001,DSMW_UPDATE) (1000,CL1)", Res.Output)
            Assert.Equal("L=157.08D=90°00'00.00\""R=100.00C=141.42", CurveLabel(Dwg))
        End Sub

        <Fact>
        Public Sub LabCrvPikLabelsTheCurveThroughThePickedEndsAndLabelPoint()
            ' The picks snap to the arc's ends and middle (OSMODE End+Mid while the command runs).
            Run.ResetSettings("AppLabSet")
            Dim Dwg As String = IO.Path.Combine(Run.TempDir(), "crv.dwg")
            Dim Res As Run.Result = Run.Acad(Lines("ARC", "100,0", "70.71067812,70.71067812", "0,100", "LabCrvPik", "99,1", "1,99", "70,71", "*CANCEL*", "SAVEAS", Dwg))
            Assert.Equal(0, Res.ExitCode)
            Assert.Equal("L=157.08D=90°00'00.00\""R=100.00C=141.42", CurveLabel(Dwg))
        End Sub

        <Fact>
        Public Sub LabCrvOneWritesTheTangentLengthOfTheTemplate()
            ' A quarter circle of radius 100 has a tangent length of 100 (its arc cotangent is 1).
            Run.ResetSettings("AppLabSet")
            Try
                Using Key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AlreMex\MapWorks\AppLabSet")
                    Key.SetValue("CrvBot", "R=[RL,2] T=[TL,2]")
                    Key.Flush()
                End Using
                Dim Dwg As String = IO.Path.Combine(Run.TempDir(), "crv.dwg")
                Run.Acad(Lines("ARC", "100,0", "70.71067812,70.71067812", "0,100", "LabCrvOne", "50,86.60254", "*CANCEL*", "SAVEAS", Dwg))
                Assert.EndsWith("R=100.00T=100.00", CurveLabel(Dwg))
            Finally
                Run.ResetSettings("AppLabSet")
            End Try
        End Sub

        ''' <summary>The characters of the texts a saved drawing holds, in order (the curve label's, one a character).</summary>
        Private Shared Function CurveLabel(Dwg As String) As String
            Return String.Concat(Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(Dwg), "DBText\n(?:  .*\n)*?  text=s""(.*)""").
                                 Cast(Of Text.RegularExpressions.Match).Select(Function(M) M.Groups(1).Value))
        End Function

        <Fact>
        Public Sub DrwMapGrdTakesItsWindowFromTheDrawingExtents()
            Dim Dir As String = Run.TempDir()
            Dim Dwg As String = IO.Path.Combine(Dir, "grid.dwg")
            Dim Res As Run.Result = Run.Acad(Lines("LINE", "1000,500", "1200,700", "", "DrwMapGrd", ">click CrdExt", ">click Accept", "SAVEAS", Dwg), Dir)
            Assert.Equal(0, Res.ExitCode)
            Dim Txt As String = IO.File.ReadAllText(Dwg)
            For Each Lbl As String In {"1000 E", "1100 E", "1200 E", "500 N", "600 N", "700 N"}
                Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Txt, "contents=s""" & Lbl & """").Count)
            Next
        End Sub

    End Class

End Namespace
