Imports System.IO
Imports Xunit

Namespace General

    ''' <summary>ImgWldCmd's Drawings: a drawing of its own for each image placed by its world file.</summary>
    <Collection("WinForms")>
    Public Class ImageDrawingTests

        <Fact>
        Public Sub ImgWldCmdDrawingsWritesADrawingHoldingThePlacedImage()
            Dim Dir As String = Run.TempDir()
            Using Bmp As New Drawing.Bitmap(8, 6)
                Bmp.Save(Path.Combine(Dir, "site.png"), Drawing.Imaging.ImageFormat.Png)
            End Using
            ' World-file lines give pixel width 2, two rotation terms of 0, pixel height -2 and
            ' the centre of the upper-left pixel at 1001,1999.
            File.WriteAllLines(Path.Combine(Dir, "site.pgw"), {"2", "0", "0", "-2", "1001", "1999"})
            Dim Res As Run.Result = Run.Acad(Lines("ImgWldCmd", "Drawings", ">file " & Path.Combine(Dir, "site.png"),
                                                   "OPEN", Path.Combine(Dir, "site.dwg"), "LIST"), Dir)
            Assert.Contains("Total of (1) drawings created from world files.", Res.Output)
            ' The origin is the lower-left corner: 1001 − 2/2 = 1000 and 1999 + 1 − 6 × 2 = 1988,
            ' while u spans 8 pixels × 2 = 16; dropping carriage returns lets the two-line text
            ' match.
            Assert.Contains("origin = (1000,1988,0)" & vbLf & "  u = (16,0,0)", Res.Output.Replace(vbCr, ""))
        End Sub

    End Class

End Namespace
