Imports Xunit

Namespace Figures

    ''' <summary>FigLnkOfs on a figure that already holds linked offsets.</summary>
    <Collection("WinForms")>
    Public Class LinkedOffsetTests

        <Fact>
        Public Sub FigLnkOfsReopensASavedFigureAndRecallsTheLastOffsets()
            ' Figure 22 gets distances 10 and 2 in row 0 and is saved; the command is then
            ' reopened and the grid is shown both before and after GetLst.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "100,100", "200,100", "", "FigLnkOfs", ">click FigLod", "22",
                                                   ">cell WrkGrd 0 0 10", ">cell WrkGrd 0 1 2", ">click FigSav", ">close",
                                                   "FigLnkOfs", ">click FigLod", "22", ">show WrkGrd", ">click GetLst", ">show WrkGrd", ">close"))
            ' One shown row holds the saved distances with 35 in its third cell.
            Assert.Contains("[dialog] WrkGrd #0 = 10.00 | 2.00 | 35" & vbLf, Res.Output)
            ' Another shows the same distances with 0 in that cell, so only the third cell
            ' differs.
            Assert.Contains("[dialog] WrkGrd #0 = 10.00 | 2.00 | 0" & vbLf, Res.Output)
        End Sub

        <Fact>
        Public Sub FigLnkOfsStoresAnOffsetWhoseDistancesAddToZero()
            ' Horizontal 1 and vertical -1: the offset line is drawn and its values and handle are kept.
            Dim Res As Run.Result = Run.Acad(Lines("PLINE", "100,100", "200,100", "", "FigLnkOfs", ">click FigLod", "22",
                                                   ">cell WrkGrd 0 0 1", ">cell WrkGrd 0 1 -1", ">click FigSav", ">close", "LIST"))
            ' The two 1040 reals hold the distances 1 and -1 in entry order, followed by a 1005
            ' handle.
            Assert.Contains("(1070,1) (1040,1) (1040,-1) (1005,23)", Res.Output)
        End Sub

    End Class

End Namespace
