Imports System.IO
Imports Xunit

Namespace CoreTests

    ''' <summary>
    ''' A script run begins right behind the licence check: the start's handlers (hover point pump,
    ''' dynamic update, text size) and DelayedHookup are joined, and Update.msg and Update.exe.new
    ''' are taken care of.
    ''' </summary>
    <Collection("WinForms")>
    Public Class ScriptStartTests

        ''' <summary>A line 100,10 to 200,10 whose start LabCrdLea labels "N:10.00\nE:100.00", then Between, then GenRotDwg by 90 degrees about 0,0 and LIST.</summary>
        Friend Shared Function RotatedLabel(ParamArray Between As String()) As Run.Result
            Return Run.Acad(Lines("LINE", "100,10", "200,10", "", "LabCrdLea", "100.3,10.2", "90,40") & vbLf & Lines(Between) & vbLf &
                            Lines("GenRotDwg", "0,0", "90", "LIST"))
        End Function

        ''' <summary>A new folder holding a copy of bin/'s files, with each named file and its text beside them.</summary>
        Private Shared Function InstallWith(Name As String, Text As String) As String
            Dim Dir As String = Run.TempDir()
            For Each Fil As String In Directory.GetFiles(Run.BinDir())
                File.Copy(Fil, Path.Combine(Dir, Path.GetFileName(Fil)))
            Next
            File.WriteAllText(Path.Combine(Dir, Name), Text)
            Return Dir
        End Function

        ''' <summary>Runs a one-line script with the host and plug-in of that folder.</summary>
        Private Shared Function AcadIn(Dir As String) As Run.Result
            File.WriteAllText(Path.Combine(Dir, "run.scr"), "LIST")
            Return Run.Program(Path.Combine(Dir, "acad.exe"), """" & Path.Combine(Dir, "MapWorks.dll") & """ run.scr", Dir)
        End Function

        <Fact>
        Public Sub HPPSendsTheHoveredPointsToThe3DPolyline()
            Dim Res As Run.Result = Points.PointCommandTests.OnBase("HPP", "3DPOLY", "~10,20", "~30,40", "")
            Assert.Contains("verts = [(10,20,5); (30,40,6)]", Res.Output)
        End Sub

        <Fact>
        Public Sub FigLabInfAddsItsOverruleThenRemovesIt()
            Dim Res As Run.Result = Run.Acad(Lines("FigLabInf", ">check LabLin on", ">click Accept", "FigLabInf",
                                                   "FigLabInf", ">check LabLin off", ">click Accept"))
            Assert.Equal(2, Res.Output.Split(New String() {"[dialog] FigLabelOpt closed: OK"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("DS> Overrule Labels Turned Off", Res.Output)
            ' The line labels' overrule is added, then removed.
            Assert.InRange(Res.Output.IndexOf("[overrule] add AcDbLine"), 0, Res.Output.IndexOf("[overrule] remove AcDbLine"))
            Assert.Equal(0, Res.ExitCode)
        End Sub

        <Fact>
        Public Sub DynamicUpdateRelabelsTheMovedLeaderAtTheCommandsEnd()
            Assert.Contains("text ""N:100.00\nE:-10.00""", RotatedLabel().Output)
        End Sub

        <Fact>
        Public Sub DynamicUpdateFollowsTheOpenedDrawing()
            Dim Dwg As String = Path.Combine(Run.TempDir(), "lab.dwg")
            Assert.Contains("text ""N:100.00\nE:-10.00""", RotatedLabel("SAVEAS", Dwg, "OPEN", Dwg).Output)
        End Sub

        <Fact>
        Public Sub SetvarTextsizeRescalesThePointSymbols()
            Dim Res As Run.Result = Points.PointCommandTests.OnBase("SETVAR", "TEXTSIZE", "2.5")
            Assert.Equal(4, Res.Output.Split(New String() {"scale = (2.5,2.5,2.5)"}, StringSplitOptions.None).Length - 1)
        End Sub

        <Fact>
        Public Sub UpdateMsgIsEchoedOnceAndDeleted()
            Dim Dir As String = InstallWith("Update.msg", "MapWorks updated to 9.9.9.9")
            Assert.Contains("MapWorks updated to 9.9.9.9", AcadIn(Dir).Output)
            Assert.False(File.Exists(Path.Combine(Dir, "Update.msg")))
            Assert.DoesNotContain("MapWorks updated", AcadIn(Dir).Output)
        End Sub

        <Fact>
        Public Sub UpdateExeNewReplacesUpdateExe()
            Dim Dir As String = InstallWith("Update.exe.new", "new updater")
            AcadIn(Dir)
            Assert.Equal("new updater", File.ReadAllText(Path.Combine(Dir, "Update.exe")))
            Assert.False(File.Exists(Path.Combine(Dir, "Update.exe.new")))
        End Sub

        <Fact>
        Public Sub EvaluationCheckWithNoUpdaterEndsTheRunBeforeTheScript()
            Dim Dir As String = InstallWith("run.scr", "LIST")
            File.Delete(Path.Combine(Dir, "Update.exe"))
            Dim Res As Run.Result = AcadIn(Dir)
            Assert.Contains("; error: Autodesk.AutoCAD.Runtime.Exception: e503", Res.Output)
            Assert.DoesNotContain("Command: LIST", Res.Output)
            Assert.Equal(1, Res.ExitCode)
        End Sub

    End Class

End Namespace
