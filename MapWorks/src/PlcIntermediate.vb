' Lets the user pick lightweight polylines and erases every picked one whose elevation is not a
' whole multiple of the entered interval. Selecting fills the shared ObjectId list and enables
' Accept, so Accept only runs after a successful pick. The interval text is loaded from the
' registry under the form's key and written back on every close.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports System.Windows.Forms
Public Class PlcIntermediate
    Dim OidLst As New List(Of ObjectId)
    Dim ObjKey$ = "PlcDelInt"
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' CLng rounds fractional text to a whole interval; non-numeric or zero text leaves the form open.
        Dim InnVal As Double
        If Not Double.TryParse(MajInt.Text, InnVal) Then Exit Sub
        Dim InnInt As Integer = CLng(InnVal)
        If InnInt = 0 Then Exit Sub
        Dim NamLyr As New Dictionary(Of String, String)
        Dim TxnApp As Transaction = ActDbs.TransactionManager.StartTransaction
        Using TxnApp
            For Each Oid As ObjectId In OidLst
                ' GetObject without a transaction argument works through the top transaction
                ' started above; the LWPOLYLINE filter is what lets this cast to Polyline hold.
                Dim Ply As Polyline = Oid.GetObject(OpenMode.ForWrite)
                ' Rounding to three decimals absorbs tiny drift: with interval 10, an elevation of
                ' 30.0004 becomes 30 and is kept, while 25 leaves 5 and is erased.
                If Math.Round(Ply.Elevation, 3) Mod InnInt <> 0 Then
                    Ply.Erase()
                End If
            Next
            TxnApp.Commit()
        End Using
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on Cancel and after Accept alike, so even text that was rejected is stored.
        RegPutValue("MapWorks", ObjKey, "MajInt", MajInt.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt()) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        MajInt.Text = RegGetValue("MapWorks", ObjKey, "MajInt", "10")
        SelInf.Text = ""

        Accept.Enabled = False

        Cancel.Focus()

        DoEvents()
    End Sub

    Private Sub SelPol_Click(sender As Object, e As EventArgs) Handles SelPol.Click
        ' Hidden so the drawing can take the pick; it is shown again whatever the result.
        Me.Hide()
        ActEdt.WriteMessage(vbLf & "DS> Select Polylines ...")
        Dim TypValAry As New List(Of TypedValue)
        #Disable Warning CA1416 ' Validate platform compatibility
        TypValAry.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
        Dim SelFil As New SelectionFilter(TypValAry.ToArray)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        #Enable Warning CA1416 ' Validate platform compatibility
        If SelRes.Status = PromptStatus.OK Then
            ' Replaces any earlier pick; a cancelled pick keeps the previous list and the Accept
            ' state.
            OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            SelInf.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
            Accept.Enabled = True
        End If
        Me.Show()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
