Imports System.IO
Imports Xunit

Namespace General

    ''' <summary>The DMS converter, the symbol legend, EPA SWMM files and pipe networks, each run as a user would.</summary>
    <Collection("WinForms")>
    Public Class GeneralToolRunTests

        ''' <summary>
        ''' The DEC values are typed before the tab is picked; 45.5 leaves 0.5 × 60 = 30 minutes and
        ''' 122.25 leaves 0.25 × 60 = 15, with nothing over for seconds, so both shown values end in
        ''' zero seconds.
        ''' </summary>
        <Fact>
        Public Sub GenDmsDecConvertsDecimalDegreesOnceItsTabIsPicked()
            ' The button sits on the DEC tab: a click before that tab is picked is refused, as for a user.
            Dim Res As Run.Result = Run.Acad(Run.Lines("GenDmsDec", ">set DecLad 45.5", ">set DecLod 122.25", ">click DecCnv",
                                                       ">pick TabCon DEC", ">click DecCnv", ">show DecLat", ">show DecLon"))
            ' This refusal comes from the first DecCnv click, made before ">pick TabCon DEC".
            Assert.Contains("[dialog] DecCnv is not shown", Res.Output)
            Assert.Contains("[dialog] DecLat = 45°30'00.0000""", Res.Output)
            Assert.Contains("[dialog] DecLon = 122°15'00.0000""", Res.Output)
        End Sub

        <Fact>
        Public Sub EpaSwmSurReadsEveryNodeOfAFileEpaSwmMakWrote()
            Dim Inp As String = Path.Combine(Run.TempDir(), "net.inp")
            ' The two polylines share the vertex 150,50; the grid's first row is J1 at 0,0, the
            ' first polyline's start.
            Dim Res As Run.Result = Run.Acad(Run.Lines("PLINE", "0,0", "100,0", "150,50", "", "PLINE", "150,50", "200,50", "",
                                                       "EpaSwmMak", "ALL", ">file " & Inp,
                                                       "EpaSwmSur", ">click InpSel", ">file " & Inp, ">show PntGrd", ">click Accept"))
            Assert.Contains("[dialog] PntGrd #0 = J1 | 0.000 | 0.000", Res.Output)
            ' Accept then builds a TIN surface from the nodes read back.
            Assert.Contains("Generating TinSurface ... Done.", Res.Output)
        End Sub

        <Fact>
        Public Sub GenSymLegAddsARowForEachBlockAfterTheFirst()
            ' The tool's settings are reset so settings left by an earlier run cannot change the
            ' legend's row count.
            Run.ResetSettings("GenSymLeg")
            Dim Data As String = Path.Combine(Run.BinDir(), "Data")
            ' Two blocks from the Data folder go in at 0,0 and 5,5 with scale 1 and rotation 0,
            ' before the legend is added at 10,10 and listed.
            Dim Res As Run.Result = Run.Acad(Run.Lines("INSERT", Path.Combine(Data, "LabTagBlk.dwg"), "0,0", "1", "0", "",
                                                       "INSERT", Path.Combine(Data, "LabCrdBlk.dwg"), "5,5", "1", "0", "", "", "",
                                                       "GenSymLeg", "Add", "10,10", "LIST"))
            Assert.DoesNotContain("; error", Res.Output)
            ' Title, header and one row a block.
            Assert.Contains("rows = 4", Res.Output)
        End Sub

        <Fact>
        Public Sub PipNetCnvJoinsItsPipesToAStructureAtEachEndSoPipDrwSolDrawsThem()
            ' Four points at elevation 100 make a 100 by 60 surface kept as EG; the three-vertex
            ' polyline inside it is picked with L and converted at depth 3 and size 4, with the
            ' polyline kept.
            Dim Res As Run.Result = Run.Acad(Run.Lines("POINT", "0,0,100", "POINT", "100,0,100", "POINT", "100,60,100", "POINT", "0,60,100",
                                                       "SurTinMak", ">check IgnZer on", ">click SrcSel", "ALL", ">check StoEmb on", ">set EmbNam EG", ">click Accept",
                                                       "PLINE", "10,10", "50,10", "50,40", "",
                                                       "PipNetCnv", ">set DepDef 3.00", ">set SizDef 4.00", ">check DelSrc off", ">click SelObj", "L", ">click Accept",
                                                       "PipDrwSol", "ALL", "Solids", "Yes", "LIST"))
            Assert.DoesNotContain("; error", Res.Output)
            ' Splitting on the text and taking one from the piece count gives its occurrences: two
            ' pipes meeting at 50,10 need three structures.
            Assert.Equal(3, Res.Output.Split({"block StructRound"}, StringSplitOptions.None).Length - 1)
            ' Each pipe names a structure at both ends.
            Assert.DoesNotContain("(1005,0)", Res.Output)
            ' PipDrwSol draws each round structure as a solid.
            Assert.Equal(3, Res.Output.Split({"3DSOLID"}, StringSplitOptions.None).Length - 1)
        End Sub

    End Class

End Namespace
