Imports Xunit

Namespace Figures

    ''' <summary>
    ''' DrwLnkGeo on the four base points of the point tests: a line from point 1 to 2 and one from 3 to 4
    ''' are linked to their end points; a circle alone is no arc or line, so its selection links nothing.
    ''' </summary>
    <Collection("WinForms")>
    Public Class LinkedGeometryTests

        Private Shared ReadOnly Linked As String() = {"LINE", "10,20", "30,40", "", "LINE", "30,10", "10,40", "", "CIRCLE", "50,50", "5",
                                                     "DrwLnkGeo", "Create", "Existing", "W 40,40 60,60",
                                                     "DrwLnkGeo", "Create", "Existing", "W 0,0 45,45"}

        Private Shared Function Count(Output As String, Text As String) As Integer
            Return Output.Split(New String() {Text}, StringSplitOptions.None).Length - 1
        End Function

        <Fact>
        Public Sub DrwLnkGeoLinksEachLineToItsEndPoints()
            Dim Res As Run.Result = Points.PointCommandTests.OnBase(Linked)
            Assert.Contains("Select objects: W 40,40 60,60" & vbLf & "0 found", Res.Output)
            Assert.Contains("xdata = (1001,DSMW_UPDATE) (1000,PLG) (1005,2B) (1005,2F)", Res.Output)
            Assert.Contains("xdata = (1001,DSMW_UPDATE) (1000,PLG) (1005,33) (1005,37)", Res.Output)
            Assert.Equal(2, Count(Res.Output, "(1000,PLG)"))
            Assert.Equal(2, Count(Res.Output, "xdata = (1001,DSCS_LNKGEOUPD) (1005,3B)"))
            Assert.Equal(2, Count(Res.Output, "xdata = (1001,DSCS_LNKGEOUPD) (1005,3C)"))
        End Sub

        <Fact>
        Public Sub MovingALinkedPointMovesItsLineAtTheCommandsEnd()
            ' GenSclXyz doubles point 1's X: the line from it follows when the command ends.
            Dim Res As Run.Result = Points.PointCommandTests.OnBase(Linked.Concat({"GenSclXyz", "2B", "0,0", "2", "1", "1"}).ToArray)
            Assert.Matches("LINE  handle 3B  layer 0\s+sp = \(20,20,5\)\s+ep = \(30,40,6\)", Res.Output)
        End Sub

    End Class

End Namespace
