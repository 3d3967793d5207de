' Lists the section views returned by ViewGetSelection, ordered by the number in their names, and
' steps through them, zooming the editor to each one. Load subscribes to document-manager events
' and fills the list once; each document activation rebuilds it, and HandleDestroyed unsubscribes.
' CollectInfo fills SecLst and DatLst together, and SecLst_SelectedIndexChanged finds the chosen
' name in DatLst to zoom and show its values.
Imports Autodesk.AutoCAD.ApplicationServices
Imports DotNetSupp

Public Class SecViewSelect
    ''' <summary>
    ''' Stays True until Load finishes, so selection changes during start-up do not zoom or update
    ''' the fields.
    ''' </summary>
    Private IsInit As Boolean = True
    Private DatLst As New List(Of SectViewData)
    Private ObjKey As String = "SelVueSel"

    Private Sub MainForm_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        ' A handle recreation also raises this event; unsubscribing then would leave the open form
        ' without document events.
        If Me.RecreatingHandle Then Exit Sub
        RemoveHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        RemoveHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        RemoveHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        ' CommandEnded is subscribed per document in DocCreated, so each open document is
        ' unsubscribed here.
        For Each Doc As Document In Application.DocumentManager
            RemoveHandler Doc.CommandEnded, AddressOf DocCommandEnded
        Next
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        AddHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        AddHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        AddHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        ' Passing Nothing runs the handlers for the document already open, because the events only
        ' fire for later changes.
        DocCreated(Nothing, Nothing)
        DocActivated(Nothing, Nothing)
        IsInit = False
    End Sub
    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    Private Sub LstUpd_Click(sender As Object, e As EventArgs) Handles LstUpd.Click
        CollectInfo()
    End Sub
    Private Sub BakFst_Click(sender As Object, e As EventArgs) Handles BakFst.Click
        If SecLst.Items.Count > 0 Then SecLst.SelectedIndex = 0
    End Sub
    Private Sub BakOne_Click(sender As Object, e As EventArgs) Handles BakOne.Click
        If SecLst.SelectedIndex > 0 Then SecLst.SelectedIndex -= 1
    End Sub
    Private Sub ForOne_Click(sender As Object, e As EventArgs) Handles ForOne.Click
        If SecLst.SelectedIndex < SecLst.Items.Count - 1 Then SecLst.SelectedIndex += 1
    End Sub
    Private Sub ForLst_Click(sender As Object, e As EventArgs) Handles ForLst.Click
        ' With an empty list this sets the index to -1, which clears the selection.
        SecLst.SelectedIndex = SecLst.Items.Count - 1
    End Sub
    Private Sub SecLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SecLst.SelectedIndexChanged
        If Not IsInit Then
            ' If no record matches the text, Rec keeps this new instance's default values, and
            ' those are zoomed to and shown.
            Dim Rec As New SectViewData
            For Each Itm In DatLst
                If Itm.NamStr.Equals(SecLst.Text) Then
                    Rec = Itm
                    Exit For
                End If
            Next
            ZoomWindow(ActEdt, Rec.GeoMin, Rec.GeoMax, 0.15F)
            ' The back buttons are disabled on the first item and the forward buttons on the last.
            BakOne.Enabled = SecLst.SelectedIndex <> 0
            BakFst.Enabled = BakOne.Enabled
            ForOne.Enabled = SecLst.SelectedIndex <> SecLst.Items.Count - 1
            ForLst.Enabled = ForOne.Enabled
            DesTxt.Text = Rec.DesStr
            ElvMin.Text = Rec.ElvMin.ToString("0.00")
            ElvMax.Text = Rec.ElvMax.ToString("0.00")
            OfsMin.Text = Rec.OfsLft.ToString("0.00")
            OfsMax.Text = Rec.OfsRgt.ToString("0.00")
        End If
    End Sub
    Private Sub CollectInfo()
        SecLst.Items.Clear()
        DatLst = New List(Of SectViewData)

        Dim SelLst As New List(Of SectViewData)
        SelLst.AddRange(ViewGetSelection(True))
        If SelLst.Count > 0 Then
            ' Keys are the parsed name values, sorted ascending; each value holds the index in
            ' SelLst of the first record that produced it.
            Dim DisSpc As New SortedDictionary(Of Double, Integer)
            For Cnt = 0 To SelLst.Count - 1
                Dim CurDis As Double = -1
                Dim CurRec = SelLst(Cnt)
                Dim Itms As New List(Of String)(CurRec.NamStr.Split(" "))
                For Each Itm In Itms
                    If Itm.Contains("+") Then CurDis = Itm.Replace("+", "").ToDouble
                    ' CurDis keeps its value across later tokens and stays -1 if no token has a
                    ' "+", so such records never enter DisSpc and are left out of the list.
                    If CurDis > -1 AndAlso Not DisSpc.ContainsKey(CurDis) Then
                        DisSpc.Add(CurDis, Cnt)
                    End If
                Next
            Next
            If DisSpc.Count > 0 Then
                For Each Itm In DisSpc
                    Dim CurRec = SelLst(Itm.Value)
                    ' Records whose name is already listed are skipped.
                    If Not SecLst.Items.Contains(CurRec.NamStr) Then
                        SecLst.Items.Add(CurRec.NamStr)
                        DatLst.Add(CurRec)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub DocActivated(sender As Object, e As Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs)
        CollectInfo()
    End Sub
    Private Sub DocCreated(sender As Object, e As Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs)
        ' This subscribes the active document rather than the one in the event arguments, which is
        ' also why it works when called with Nothing from Load.
        AddHandler Application.DocumentManager.MdiActiveDocument.CommandEnded, AddressOf DocCommandEnded
        Me.Enabled = True
    End Sub
    Private Sub DocCommandEnded(sender As Object, e As Autodesk.AutoCAD.ApplicationServices.CommandEventArgs)
    End Sub
    Private Sub DocToBeDestroyed(sender As Object, e As Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs)
    End Sub
End Class
