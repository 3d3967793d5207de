' Lets the user pick lightweight polylines in the drawing, list them in a grid and change their
' elevations before writing those elevations back. Selecting fills one row per polyline with its
' handle, area, length and elevation, and stores the polyline's ObjectId in the row's Tag. Hand
' edits and toolbar arithmetic both turn a cell's text red. Saving later uses the red colour of
' the elevation column to decide which rows to write. Each database access runs inside its own
' transaction.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Class PlcElevEdit
    'Common Forms
    Private Sub CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit
        ' Red text is the only edit marker, and it is set for any column, but saving reads it on
        ' the elevation column alone.
        sender.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' The "MapWorks " prefix is added to the title only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Text
    End Sub

    'Common Buttons
    Private Sub TbrSel_Click(sender As Object, e As EventArgs) Handles TbrSel.Click
        Dim Fltr As List(Of TypedValue)
        Dim Resp As PromptSelectionResult
        Dim Polys As List(Of ObjectId)
        Dim Plines As Polyline

        FormHide(ActEdt, Me, False)
        ActEdt.WriteMessage(ControlChars.Lf & "DS> Select Polylines ...")
        Fltr = New List(Of TypedValue)
        ' The DXF start-type filter admits only LWPOLYLINE entities, so the cast to Polyline below
        ' holds for every selected id.
        Fltr.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))

        Resp = ActEdt.GetSelection(New SelectionFilter(Fltr.ToArray))
        If Resp.Status = PromptStatus.OK Then
            Polys = New List(Of ObjectId)(Resp.Value.GetObjectIds)
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each Poly As ObjectId In Polys
                    Plines = CType(Poly.GetObject(OpenMode.ForRead), Polyline)
                    ' Column order fixes index 3 as the elevation column that saving reads.
                    Dim Row As Integer = WrkGrd.Rows.Add(Plines.Handle.ToString, Plines.Area, Plines.Length, Plines.Elevation)
                    ' The Tag carries the ObjectId, which lets the save and zoom handlers reopen
                    ' the polyline.
                    WrkGrd.Rows.Item(Row).Tag = Poly
                Next
                Trans.Commit()
            End Using
            StaLbl.Text = "(" & Polys.Count.ToString & ") Objects Selected"
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub TbrPrc_Click(sender As Object, e As EventArgs) Handles TbrPrc.Click
        For Each Cell As DataGridViewCell In WrkGrd.SelectedCells
            ' Read-only cells are skipped. If TbrCmd holds text none of the cases match, the value
            ' is left alone but the cell is still marked red.
            If Not Cell.ReadOnly Then
                Select Case TbrCmd.Text
                    Case "Add" : Cell.Value += GenStrings.ToDouble(TbrVal.Text)
                    Case "Divide" : Cell.Value /= GenStrings.ToDouble(TbrVal.Text)
                    Case "Multiply" : Cell.Value *= GenStrings.ToDouble(TbrVal.Text)
                    Case "Set" : Cell.Value = GenStrings.ToDouble(TbrVal.Text)
                    Case "Subtract" : Cell.Value -= GenStrings.ToDouble(TbrVal.Text)
                End Select
                Cell.Style.ForeColor = Color.Red
            End If
        Next
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        Dim Item As ObjectId
        Dim Plines As Polyline
        Dim Elev As Double

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            For Indx As Integer = 0 To WrkGrd.RowCount - 1
                ' Example: if only row 2's area cell was edited, that cell is red but column 3 is
                ' not, so row 2 is skipped.
                If WrkGrd.Item(3, Indx).Style.ForeColor = Color.Red Then
                    Item = CType(WrkGrd.Rows.Item(Indx).Tag, ObjectId)
                    Plines = CType(Item.GetObject(OpenMode.ForWrite), Polyline)
                    Elev = CDbl(WrkGrd.Item(3, Indx).Value)
                    Plines.Elevation = Elev
                End If
            Next
            Trans.Commit()
        End Using
    End Sub

    Private Sub TbrSho_Click(sender As Object, e As EventArgs) Handles TbrSho.Click
        Dim Ext As Extents3d
        Dim PicStr As PromptStringOptions

        If WrkGrd.SelectedCells.Count = 1 Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                ' The row comes from CurrentCell, and its Tag holds the ObjectId stored during
                ' selection.
                Dim Item As ObjectId = CType(WrkGrd.Rows.Item(WrkGrd.CurrentCell.RowIndex).Tag, ObjectId)
                Dim Pln As Polyline = CType(Item.GetObject(OpenMode.ForWrite), Polyline)
                Ext = Pln.GeometricExtents
                FormHide(ActEdt, Me, False)
                ZoomWindow(ActEdt, Ext.MinPoint, Ext.MaxPoint, 0.05F)
                Pln.Highlight()
                PicStr = New PromptStringOptions(vbCrLf & "DS> Press ENTER to continue:")
                ' Waiting on a string prompt keeps the polyline highlighted until the user presses
                ' Enter.
                ActEdt.GetString(PicStr)
                Pln.Unhighlight()
                FormShow(ActEdt, Me, False)
                Trans.Commit()
            End Using
        Else
            MsgBox("Select One Row!", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Key passed to ShowHelp by the help button.
    ''' </summary>
    Dim ObjKey As String = "PlcEdtElv"
End Class
