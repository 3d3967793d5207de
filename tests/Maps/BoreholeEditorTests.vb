Imports System.IO
Imports Xunit

Namespace Maps

    ''' <summary>The bore and strata editors.</summary>
    <Collection("WinForms")>
    Public Class BoreholeEditorTests

        <Fact>
        Public Sub GeoBorEdtSavesALoadedBoreInPlace()
            ' Two bores from CSV; BH1 (at 500,1000) loaded, its first layer deleted from the tool
            ' strip, its collar changed and saved.
            Dim Dir As String = Run.TempDir()
            ' Northing comes before Easting, so BH1 stands at x 500, y 1000, the point later given
            ' to BorLod.
            File.WriteAllText(Path.Combine(Dir, "holes.csv"), "HoleID,Northing,Easting,Collar,Driller" & vbLf & "BH1,1000,500,50,Acme" & vbLf & "BH2,1020,540,52.5,Acme" & vbLf)
            File.WriteAllText(Path.Combine(Dir, "geol.csv"), "HoleID,LegCode,GeologyCode,DepthTop,DepthBase,Strata" & vbLf &
                              "BH1,TS,Topsoil,0,0.5,Top" & vbLf & "BH1,CL,Clay,0.5,3,Base" & vbLf & "BH2,SA,Sand,0,4,Base" & vbLf)
            ' Deleting row 0 removes the topsoil layer and leaves clay as the only row; the collar
            ' typed as 51 is saved with two decimals.
            Dim Res As Run.Result = Run.Acad(Run.Lines("GeoBorImp", ">pick TabCon ASC", ">click AscSe1", ">file " & Path.Combine(Dir, "holes.csv"),
                                                       ">click AscSe2", ">file " & Path.Combine(Dir, "geol.csv"), ">pick AscStr Strata", ">click Accept",
                                                       "GeoBorEdt", ">click BorLod", "500,1000", ">pick BorGrd #0", ">click RowDel", ">show BorGrd",
                                                       ">set BorCol 51", ">click BorSav", ">close", "LIST"), Dir)
            Assert.Contains("[dialog] BorGrd #0 = CL | Clay", Res.Output)
            Assert.DoesNotContain("BorGrd #1", Res.Output)
            Assert.Contains("(1000,NAME¦BH1) (1000,COLLAR¦51.00) (1000,Driller¦Acme)", Res.Output)
            ' Only two inserts remain, so saving replaced BH1's block and added no third one.
            Assert.Equal(2, Res.Output.Split({"INSERT  handle"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub GeoBorEdtRecalculatesANewBoreWhoseCollarIsBlank()
            ' A new bore's collar box starts empty; the recalculation starts from a collar of 0.
            Dim Res As Run.Result = Run.Acad(Run.Lines("GeoBorEdt", ">click BorCal", ">close"))
            Assert.Contains("[dialog] GeoBoreEditor", Res.Output)
            ' The recalculation on a blank collar must not raise an error dialog.
            Assert.DoesNotContain("[dialog] error", Res.Output)
        End Sub

        <Fact>
        Public Sub GeoStrEdtLoadsAStrataFile()
            Dim Cst As String = Path.Combine(Run.TempDir(), "soil.cst")
            ' The strata file holds a header, a count of 2, then one ¦-separated record per
            ' stratum; grid row #1 begins with the second record's first four fields.
            File.WriteAllText(Cst, "CST1" & vbLf & "2" & vbLf & "CL¦Clay¦ANSI31¦3¦1¦0¦CLAY¦Clay¦255,0,0" & vbLf & "SA¦Sand¦AR-SAND¦2¦1¦0¦SAND¦Sand¦0,255,0" & vbLf)
            Dim Res As Run.Result = Run.Acad(Run.Lines("GeoStrEdt", ">click FilLod", ">file " & Cst, ">show PrcGrd", ">close"))
            Assert.Contains("[dialog] PrcGrd #1 = SA | Sand | AR-SAND | 2", Res.Output)
            ' Any text containing "error" fails this, a wider check than the "[dialog] error" one
            ' used elsewhere.
            Assert.DoesNotContain("error", Res.Output)
        End Sub

    End Class

End Namespace
