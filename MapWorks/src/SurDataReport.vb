Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp

''' <summary>
''' Surface data report (SurDatRep): one row for each surface of the drawing, with the statistics
''' the surface gives (Surfaces.GetStatDict), one column for each statistic.
''' </summary>
Public Class SurDataReport
    ''' <summary>
    ''' Registry key under MapWorks where the ExtSta checkbox state is kept between openings.
    ''' </summary>
    Private ObjKey As String = "SurDatRep"

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' Restored before FillReport, so the first fill already uses the saved ExtSta choice.
        ExtSta.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ExtSta", False))
        ' KeyPreview lets the form see Escape in MainForm_KeyDown even when a grid or button has
        ' focus.
        Me.KeyPreview = True
        FillReport()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExtSta", ExtSta.Checked)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the same way as Cancel, so FormClosing still saves the setting.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Lists every surface of the drawing; columns are added as the statistics come, in the order
    ''' of the first surface that has them.
    ''' </summary>
    Private Sub FillReport()
        ' Columns are cleared as well as rows, so a refill after ExtSta changes rebuilds the
        ' column set from the new statistics.
        ResGrd.Rows.Clear()
        ResGrd.Columns.Clear()
        Using AcTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
            For Each SurInf As Surfaces.SurfaceInfo In Surfaces.GetInfoList
                ' Only TIN and GRD surface types are reported, and a surface whose statistics come
                ' back empty gets no row.
                If SurInf.SurTyp <> "TIN" AndAlso SurInf.SurTyp <> "GRD" Then Continue For
                Dim StaDic As Dictionary(Of String, String) = Surfaces.GetStatDict(SurInf.ObjOid, ExtSta.Checked)
                If StaDic.Count = 0 Then Continue For
                For Each StaKey As String In StaDic.Keys
                    ' A key first seen on a later surface adds a column at the end, and rows
                    ' already added leave that cell empty.
                    If Not ResGrd.Columns.Contains(StaKey) Then ResGrd.Columns.Add(StaKey, StaKey)
                Next
                Dim RowIdx As Integer = ResGrd.Rows.Add()
                For Each StaEnt As KeyValuePair(Of String, String) In StaDic
                    ResGrd.Rows(RowIdx).Cells(StaEnt.Key).Value = StaEnt.Value
                Next
            Next
            AcTrn.Commit()
        End Using
        StaLab.Text = "(" & ResGrd.Rows.Count & ") Surfaces"
    End Sub

    Private Sub ExtSta_Click(sender As Object, e As EventArgs) Handles ExtSta.CheckedChanged
        ' Skipped while the form is not visible, so only a change made by the user refills the
        ' grid.
        If Me.Visible Then FillReport()
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(ResGrd)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(ResGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(ResGrd, False)
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

End Class
