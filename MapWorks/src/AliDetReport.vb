Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtEditor

''' <summary>
''' Alignment detail report (AliDetRep): for the alignment picked in the list, its stations,
''' length and ends, then each leg from PI to PI with its stations, bearing, length and, on a
''' curve, its radius. The report can be saved as a text file.
''' </summary>
Public Class AliDetReport

    ''' <summary>
    ''' Key this dialog passes to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "AliDetRep"

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Debugger.IsAttached = False Then Text = "MapWorks " & Text
        Using AliTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            ' The transaction is disposed without Commit, so nothing read here is written back.
            AliLst.Items.AddRange(Alignments.GetList.ToArray)
        End Using
        ' Selecting the first entry raises SelectedIndexChanged, which fills the report. With an
        ' empty list the report stays blank.
        If AliLst.Items.Count > 0 Then AliLst.SelectedIndex = 0
    End Sub

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        ' An unknown name makes GenReport return an empty string, which clears the report box.
        RepTxt.Text = GenReport(AliLst.Text)
    End Sub

    ''' <summary>
    ''' The report text of alignment AliNam; empty when no such alignment is found.
    ''' </summary>
    Private Function GenReport(AliNam As String) As String
        Dim RepStr As New System.Text.StringBuilder
        Using AliTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(AliNam)
            ' Returning inside the Using still disposes the transaction.
            If Not AliInf.ValAli Then Return ""
            Dim StaFmt As String = Alignments.StationFormat(AliInf.HorOid)
            RepStr.AppendLine("Alignment: " & AliInf.AliNam)
            If AliInf.AliDes IsNot Nothing AndAlso AliInf.AliDes.Length > 0 Then RepStr.AppendLine("Description: " & AliInf.AliDes)
            RepStr.AppendLine("Beginning Station: " & AliInf.BegSta.ToString(StaFmt))
            RepStr.AppendLine("Ending Station: " & AliInf.EndSta.ToString(StaFmt))
            RepStr.AppendLine("Length: " & AliInf.TotLen.ToString("0.000"))
            ' Northing is Y and easting is X, so Y is printed first.
            RepStr.AppendLine("Start (N, E): " & AliInf.BegPnt.Y.ToString("0.000") & ", " & AliInf.BegPnt.X.ToString("0.000"))
            RepStr.AppendLine("End (N, E): " & AliInf.EndPnt.Y.ToString("0.000") & ", " & AliInf.EndPnt.X.ToString("0.000"))
            RepStr.AppendLine()
            ' The header and each leg row use the same format string, so the columns line up:
            ' three left-aligned columns of 12, 12 and 18, then two right-aligned columns of 12.
            RepStr.AppendLine(String.Format("{0,-12}{1,-12}{2,-18}{3,12}{4,12}", "From", "To", "Bearing", "Length", "Radius"))

            Dim AliPln As Polyline = Alignments.GetPolyLine(AliInf.HorOid)
            If AliPln IsNot Nothing Then
                ' One row per pair of consecutive vertices, so n vertices give n-1 legs. With
                ' fewer than two vertices no rows are added.
                For Idx As Integer = 0 To AliPln.NumberOfVertices - 2
                    Dim BegPnt As Point3d = AliPln.GetPoint3dAt(Idx), EndPnt As Point3d = AliPln.GetPoint3dAt(Idx + 1)
                    ' A polyline's parameter at vertex Idx is Idx, so the station is the start
                    ' station plus the distance along the polyline to that vertex. For example,
                    ' 1000 plus 250 gives 1250.
                    Dim BegSta As Double = AliInf.BegSta + AliPln.GetDistanceAtParameter(Idx)
                    Dim EndSta As Double = AliInf.BegSta + AliPln.GetDistanceAtParameter(Idx + 1)
                    Dim Bulge As Double = AliPln.GetBulgeAt(Idx)
                    Dim ChdLen As Double = BegPnt.DistanceTo(EndPnt)
                    Dim RadTxt As String = ""
                    ' Radius from bulge b and chord c is c(1+b²)/(4|b|). A half circle has b = 1,
                    ' so a chord of 100 gives 100·2/4 = 50. A straight leg has bulge 0 and leaves
                    ' the radius blank.
                    If Bulge <> 0 Then RadTxt = (ChdLen * (1 + Bulge * Bulge) / (4 * Math.Abs(Bulge))).ToString("0.000")
                    ' Length is the station difference, which is the arc length on a curve. The
                    ' bearing is taken along the chord from BegPnt to EndPnt.
                    RepStr.AppendLine(String.Format("{0,-12}{1,-12}{2,-18}{3,12}{4,12}", BegSta.ToString(StaFmt), EndSta.ToString(StaFmt),
                                                    GenFormat.FmtBearing(ExtMath.Azimuth(BegPnt, EndPnt)), (EndSta - BegSta).ToString("0.000"), RadTxt))
                Next
            End If
        End Using
        Return RepStr.ToString
    End Function

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        Using SavDia As New SaveFileDialog With {.Filter = "Text File (*.txt)|*.txt", .Title = "Save Alignment Report"}
            ' Writes the text currently shown and replaces any existing file. Cancelling the
            ' dialog writes nothing.
            If SavDia.ShowDialog = DialogResult.OK Then IO.File.WriteAllText(SavDia.FileName, RepTxt.Text)
        End Using
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

End Class
