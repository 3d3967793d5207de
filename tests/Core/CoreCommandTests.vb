Imports System.IO
Imports Xunit

Namespace CoreTests

    ''' <summary>The core's own commands, run from a script in the host.</summary>
    Public Class CoreCommandTests

        <Fact>
        Public Sub PickTestListsThePickedEntitysProperties()
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"LINE", "0,0", "10,0", "", "PickTest", "5,0", ""}))
            Assert.Contains("""AcDbLine"",""LINE""", Res.Output)
            Assert.Contains("Length = 10", Res.Output)
            Assert.Contains("StartPoint.X = 0", Res.Output)
        End Sub

        <Fact>
        Public Sub UpdSelLnkSaysWhenNothingIsTagged()
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"LINE", "0,0", "10,0", "", "UpdSelLnk", ""}))
            Assert.Contains("DS> No Updateable Objects Found !!!", Res.Output)
        End Sub

        <Fact>
        Public Sub FigRemStpCollapsesAStaircaseAndKeepsTheOtherCorners()
            Dim Res As Run.Result = Run.Acad(String.Join(vbLf, {"PLINE", "0,0", "1,0", "1,1", "2,1", "2,2", "3,2", "3,3", "10,3", "10,0", "C",
                                                                 "FigRemStp", "ALL", "LIST"}))
            ' The unit steps collapse to the midpoints of the first and the last step; every other
            ' corner stays, the last one included.
            Assert.Contains("{p=(0,0),", Res.Output)
            Assert.Contains("{p=(3,2.5),", Res.Output)
            Assert.Contains("{p=(10,3),", Res.Output)
            Assert.Contains("{p=(10,0),", Res.Output)
            Assert.DoesNotContain("{p=(1,1),", Res.Output)
            Assert.DoesNotContain("{p=(2,2),", Res.Output)
        End Sub

    End Class

    ''' <summary>The application commands and dsmw_maketin of AppCommand.AppAlignDrawEntityDataFigureCommands (and TestGM), run from a script in the host.</summary>
    Public Class CoreAppCommandTests

        <Fact>
        Public Sub AboutMapWorksShowsTheAboutDialog()
            Dim Res As Run.Result = Run.Acad(Lines("AboutMapWorks", ">close"))
            Assert.Contains("[dialog] AppAbout:", Res.Output)
            Assert.Contains("[dialog] AppAbout closed: Cancel", Res.Output)
            Assert.Equal(0, Res.ExitCode)
        End Sub

        ''' <summary>Runs Body with HOME set to a fresh folder, which it is handed; then puts HOME and the
        ''' description table back. The settings go to the registry under HOME and the table to default.drt
        ''' in the data folder (bin/Data by default).</summary>
        Private Shared Sub InFreshHome(Body As Action(Of String))
            Dim Tmp As String = Run.TempDir()
            Dim DrtFil As String = Path.Combine(Run.BinDir(), "Data", "default.drt")
            Dim OldDrt As String = If(File.Exists(DrtFil), File.ReadAllText(DrtFil), Nothing)
            Dim OldHome As String = Environment.GetEnvironmentVariable("HOME")
            Try
                Environment.SetEnvironmentVariable("HOME", Tmp)
                Body(Tmp)
            Finally
                Environment.SetEnvironmentVariable("HOME", OldHome)
                If OldDrt Is Nothing Then File.Delete(DrtFil) Else File.WriteAllText(DrtFil, OldDrt)
            End Try
        End Sub

        <Fact>
        Public Sub AppSetDiaSavesTheDescriptionTableAndReadsItBack()
            ' The second run reads the table the first one saved, and exports it.
            InFreshHome(Sub(Tmp)
                            Run.Acad(Lines("AppSetDia", ">pick TabCon TabDes", ">cell DrtGrd 0 0 CL", ">cell DrtGrd 0 1 CURB LINE", ">click Accept"), Tmp)
                            Dim BakFil As String = Path.Combine(Tmp, "back.drt")
                            Dim Res As Run.Result = Run.Acad(Lines("AppSetDia", ">pick TabCon TabDes", ">click DrtExp", ">file " & BakFil, ">click Cancel"), Tmp)
                            Assert.Equal(0, Res.ExitCode)
                            Assert.Equal("CL" & vbTab & "CURB LINE", File.ReadAllText(BakFil).Trim())
                        End Sub)
        End Sub

        <Fact>
        Public Sub AppSetDiaSavesADescriptionRowWithAnEmptyReplace()
            ' A new row whose Replace cell was never touched holds no value; OK and export still write the row.
            InFreshHome(Sub(Tmp)
                            Dim Res As Run.Result = Run.Acad(Lines("AppSetDia", ">pick TabCon TabDes", ">cell DrtGrd 0 0 CL", ">click Accept"), Tmp)
                            Assert.Equal(0, Res.ExitCode)
                            Dim BakFil As String = Path.Combine(Tmp, "back.drt")
                            Res = Run.Acad(Lines("AppSetDia", ">pick TabCon TabDes", ">cell DrtGrd 1 0 TR", ">click DrtExp", ">file " & BakFil, ">click Cancel"), Tmp)
                            Assert.Equal(0, Res.ExitCode)
                            Assert.Equal("CL" & vbTab & vbLf & "TR" & vbTab, File.ReadAllText(BakFil).Replace(vbCr, "").Trim(" "c, ControlChars.Lf))
                        End Sub)
        End Sub

        <Fact>
        Public Sub AppShoHlpAsksForTheSupportTopic()
            Dim Res As Run.Result = Run.Acad(Lines("AppShoHlp"))
            Assert.Contains("Combined.chm topic @support", Res.Output)
        End Sub

        <Fact>
        Public Sub AppUpdNowSaysTheUpdateRunsAtClose()
            Dim Res As Run.Result = Run.Acad(Lines("AppUpdNow"))
            Assert.Contains("DS> MapWorks is set to update when the CAD application closes.", Res.Output)
            Assert.Contains("DS> Allow adequate time before restarting your CAD application.", Res.Output)
        End Sub

        <Fact>
        Public Sub GMCLEARAndTestGMRunQuietly()
            ' TestGM works only under a debugger; GMCLEAR with no markers drawn has nothing to clear.
            Dim Res As Run.Result = Run.Acad(Lines("GMCLEAR", "TestGM"))
            Assert.DoesNotContain("Unknown command", Res.Output)
            Assert.DoesNotContain("; error", Res.Output)
            Assert.Equal(0, Res.ExitCode)
        End Sub

        <Fact>
        Public Sub GMCUILoadsTheMenuBesideThePlugIn()
            Dim Res As Run.Result = Run.Acad(Lines("GMCUI"))
            Assert.Contains("[menu] load ", Res.Output)
            Assert.Contains("MapWorks.cuix", Res.Output)
        End Sub

        <Fact>
        Public Sub DsmwMakeTinBuildsASurfaceThatTheProjectTreeLists()
            Dim Tmp As String = Run.TempDir()
            Dim PntFil As String = Path.Combine(Tmp, "pts.xyz")
            File.WriteAllText(PntFil, "0 0 1" & vbLf & "10 0 2" & vbLf & "10 10 3" & vbLf & "0 10 4" & vbLf & "5 5 6" & vbLf)
            Dim Res As Run.Result = Run.Acad(Lines("(dsmw_maketin (list """ & PntFil & """) ""TIN1"" (list 0 0 0) (list 100 100 0))",
                                                   "DwgPrjTre", ">pick PrjTre Drawing/SurfRoot/TIN1", ">click SurLst", "List", ">close"), Tmp)
            Assert.Contains(vbLf & "T" & vbLf, Res.Output.Replace(vbCr, ""))
            Assert.Contains("[dialog] DwgPrjTre", Res.Output)
            Assert.Matches("SurfaceName +TIN1", Res.Output)
            Assert.Matches("NumberOfPoints +5", Res.Output)
            Assert.Matches("MaxElevation +6\.00", Res.Output)
        End Sub

        <Fact>
        Public Sub DsmwMakeTinGivesNilWhenNoFileExists()
            Dim Res As Run.Result = Run.Acad(Lines("(dsmw_maketin (list ""/nowhere/pts.xyz"") ""TIN1"" (list 0 0 0) (list 100 100 0))", "LIST"))
            Assert.Contains(vbLf & "nil" & vbLf, Res.Output.Replace(vbCr, ""))
            Assert.DoesNotContain("block TIN1", Res.Output)
        End Sub

    End Class

End Namespace
