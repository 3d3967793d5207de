Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp

''' <summary>
''' Report window listing every parcel of the drawing: one row a parcel with its description,
''' area (with acres or hectares in feet or meter drawings), perimeter, direction and object
''' count, and the parcel count and total area below.
''' </summary>
Public Class ParSumReport

    Private RepTit As String = "Parcel Summary Report"
    Private RepHdr As Dictionary(Of String, String)
    Private RepTbl As DataTable
    Private RepFtr As Dictionary(Of String, String)
    ''' <summary>
    ''' Help topic key that ShoHlp_Click passes to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "ParSumRep"

    ''' <summary>
    ''' Builds the header, the table and the footer, then passes all three to
    ''' GenBrowser.ReportGenerate, which renders them into WebWin.
    ''' </summary>
    Private Sub GenReport()

        RepHdr = New Dictionary(Of String, String)
        RepHdr.Add("Drawing:", SupExtEditor.ActEdt.DwgFull)
        RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))

        ' Area units follow ParDetReport: acres in feet drawings, hectares in meter drawings.
        Dim AreNam As String = "" : Dim AreDiv As Double = 0
        ' Any other unit value leaves AreDiv at 0. The report then gets no converted-area column
        ' and no converted total.
        Select Case SupExtUnits.InsUniVal()
            Case 2, 21 : AreNam = "Acres" : AreDiv = 43560
            Case 6 : AreNam = "Hectares" : AreDiv = 10000
        End Select

        RepTbl = New DataTable
        RepTbl.Columns.Add("Parcel", GetType(String))
        RepTbl.Columns.Add("Description", GetType(String))
        RepTbl.Columns.Add("Area", GetType(Double))
        ' The column is named after the unit, so later lines can reach it through AreNam.
        If AreDiv > 0 Then RepTbl.Columns.Add(AreNam, GetType(Double))
        RepTbl.Columns.Add("Perimeter", GetType(Double))
        RepTbl.Columns.Add("Direction", GetType(String))
        RepTbl.Columns.Add("Objects", GetType(Integer))

        ' ParCnt and AreSum take in only parcels that have a boundary. The footer count can
        ' therefore be lower than the number of rows.
        Dim ParCnt As Integer = 0 : Dim AreSum As Double = 0

        ' The transaction stays open while Parcels.Details is enumerated. It is disposed without
        ' Commit, because the report only reads.
        Using SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each ParVal As Parcels.ParcelInfo In Parcels.Details
                Dim RowDtr As DataRow = RepTbl.Rows.Add
                RowDtr.Item("Parcel") = ParVal.ParNam
                RowDtr.Item("Description") = ParVal.DesVal
                ' Objects is written for every row, so rows without a boundary still show their
                ' count.
                RowDtr.Item("Objects") = ParVal.ObjCnt
                ' A parcel without a boundary is listed with its name and objects only.
                If ParVal.ValPar Then
                    RowDtr.Item("Area") = ParVal.AreVal
                    ' For example, 87120 square feet divided by 43560 gives 2 acres.
                    If AreDiv > 0 Then RowDtr.Item(AreNam) = GenDouble.DivideBy(ParVal.AreVal, AreDiv)
                    RowDtr.Item("Perimeter") = ParVal.PerVal
                    RowDtr.Item("Direction") = IIf(ParVal.ClkWis, "Clockwise", "CounterClockwise")
                    ParCnt += 1 : AreSum += ParVal.AreVal
                Else
                    ' Area, the converted area and Perimeter stay empty in these rows.
                    RowDtr.Item("Direction") = "No Boundary"
                End If
            Next
        End Using

        RepFtr = New Dictionary(Of String, String)
        ' The count and the sum are stored as text, because the footer dictionary holds strings.
        RepFtr.Add("Parcels:", ParCnt)
        RepFtr.Add("Total Area:", AreSum)
        ' The summed area is converted once. With parcels of 43560 and 87120 square feet, the
        ' total is 130680, or 3 acres.
        If AreDiv > 0 Then RepFtr.Add("Total " & AreNam & ":", GenDouble.DivideBy(AreSum, AreDiv))

        GenBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' This works from any control because Load sets KeyPreview.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' The product prefix is added only when no debugger is attached.
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        Me.KeyPreview = True
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The report is built on Shown, after Load has applied the theme and the title.
        GenReport()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Each export button sends the report already rendered in WebWin. None of them rebuilds it.
    ''' </summary>
    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        GenBrowser.SendToBrowser(WebWin)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenBrowser.SendToClipboard(WebWin)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenBrowser.SendToExcel(WebWin)
    End Sub

    Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click
        ExtBrowser.SendToMtext(WebWin)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        ' Saving uses the browser control's own Save As dialog.
        Me.WebWin.ShowSaveAsDialog()
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenBrowser.SendToWord(WebWin)
    End Sub

End Class
