' Copies values between properties of selected drawing objects and the fields of one entity-data
' table, row by row as mapped in the grid. Choosing a table fills the grid's field column with
' that table's fields and its property column with a fixed list of property names. SelObj_Click
' stores the picked objects in OidLst and enables Accept. Accept_Click then walks every stored
' object in one transaction, using PropertyValue to read properties or PropertySet to write them.
' The table choice stays locked while the grid has rows.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Class EntDataProp
    ''' <summary>
    ''' Filled only by a successful selection in SelObj_Click; Accept stays disabled until then, so
    ''' Accept_Click never runs with this list unset.
    ''' </summary>
    Private OidLst As List(Of ObjectId)
    Private ObjKey As String = "EntDatPrp"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If WrkGrd.RowCount > 0 Then
            ' Set once any object is changed; the transaction is committed only then, and
            ' disposing it uncommitted discards every change.
            Dim OidRep As Boolean = False

            Using Tra As Transaction = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                ProgressInit(ActEdt, "Processing:", OidLst.Count)   'Initialize Inquiry Progress Meter

                For Each Oid As ObjectId In OidLst
                    ' Opened for write in both directions, because either the object's properties
                    ' or its data can change.
                    Dim Ent As Entity = CType(Oid.GetObject(OpenMode.ForWrite), Entity)

                    ' Each row copies between an object property and a data field of the chosen
                    ' table, in the direction picked: Entity Data to Properties (DatPrp) or
                    ' Properties to Entity Data (PrpDat). A property the object lacks, or a field
                    ' it lacks, leaves the other side as it is.
                    Dim DatDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    ' Read again for each object, so a field only one object carries is looked up
                    ' against that object alone.
                    Dim EntDic As Dictionary(Of String, String) = EntityData.GetDataDict(Oid, TblNam.Text)
                    For Each GrdRow As DataGridViewRow In WrkGrd.Rows
                        Dim FldNam As String = CStr(GrdRow.Cells("DatFld").Value), PrpNam As String = CStr(GrdRow.Cells("ObjPrp").Value)
                        If GenStrings.IsInvalid(FldNam) OrElse GenStrings.IsInvalid(PrpNam) Then Continue For
                        If DatPrp.Checked Then
                            If EntDic.ContainsKey(FldNam) AndAlso PropertySet(Ent, PrpNam, EntDic(FldNam)) Then OidRep = True
                            Continue For
                        End If
                        ' In the Properties to Entity Data direction, two rows naming the same
                        ' field collide in DatDic, ignoring case, and the later row's value wins.
                        Dim PrpVal As String = PropertyValue(Ent, PrpNam)
                        If PrpVal IsNot Nothing Then DatDic(FldNam) = PrpVal
                    Next
                    ' Data is written once per object and only when at least one property was
                    ' read, so an object with none of the mapped properties keeps its data as it
                    ' is.
                    If DatDic.Count > 0 Then
                        EntityData.SetDataDict(Oid, TblNam.Text, DatDic)
                        OidRep = True
                    End If

                    ProgressBump(ActEdt)    'Update Inquiry Progress Meter
                Next

                ProgressStop(ActEdt)    'Stop Inquiry Progress Meter

                If OidRep Then Tra.Commit()
            End Using

            ' The form closes after processing whether or not anything changed.
            Close()
        Else
            MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    ''' <summary>
    ''' The value of one of the ObjPrp column's properties for an object, as text; Nothing when the
    ''' object has no such property (a Radius of a line).
    ''' </summary>
    Private Function PropertyValue(Ent As Entity, PrpNam As String) As String
        ' With the invariant culture, 2.5 is always written as "2.5", whatever the user's regional
        ' settings.
        Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim Crv As Curve = TryCast(Ent, Curve)
        Select Case PrpNam
            Case "Color" : Return Ent.ColorIndex.ToString(Inv)
            Case "Layer" : Return Ent.Layer
            Case "Linetype" : Return Ent.Linetype
            Case "Radius", "Diameter"
                ' -1 marks an object that is neither a circle nor an arc. A circle of radius 3
                ' gives "3" for Radius and "6" for Diameter.
                Dim Rad As Double = If(TypeOf Ent Is Circle, CType(Ent, Circle).Radius, If(TypeOf Ent Is Arc, CType(Ent, Arc).Radius, -1))
                If Rad < 0 Then Return Nothing
                Return If(PrpNam = "Radius", Rad, 2 * Rad).ToString(Inv)
            Case "Elevation"
                ' Elevation uses the polyline's own elevation, then the start Z of any other
                ' curve, then the Z of the first point SupExtEntity.Points returns; with no
                ' points, FirstOrDefault gives Nothing.
                If TypeOf Ent Is Polyline Then Return CType(Ent, Polyline).Elevation.ToString(Inv)
                If Crv IsNot Nothing Then Return Crv.StartPoint.Z.ToString(Inv)
                Return SupExtEntity.Points(Ent, New PointParms(0)).Select(Function(P) P.Z.ToString(Inv)).FirstOrDefault
            Case "NodeZ" : Return SupExtEntity.Points(Ent, New PointParms(0)).Select(Function(P) P.Z.ToString(Inv)).FirstOrDefault
            Case "StartPointZ" : Return If(Crv Is Nothing, Nothing, Crv.StartPoint.Z.ToString(Inv))
            Case "EndPointZ" : Return If(Crv Is Nothing, Nothing, Crv.EndPoint.Z.ToString(Inv))
            Case "Length2D" : Return If(Crv Is Nothing, Nothing, SupExtCurve.Length2D(Crv).ToString(Inv))
            ' The distance at the end parameter is the full length measured along the curve,
            ' including any change in Z.
            Case "Length3D" : Return If(Crv Is Nothing, Nothing, Crv.GetDistanceAtParameter(Crv.EndParam).ToString(Inv))
            Case "Thickness"
                ' Reflection reads Thickness from any entity type that has a public property of
                ' that name, and gives Nothing for types that lack one.
                Dim PrpInf As Reflection.PropertyInfo = Ent.GetType.GetProperty("Thickness")
                Return If(PrpInf Is Nothing, Nothing, Convert.ToString(PrpInf.GetValue(Ent, Nothing), Inv))
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets one of the ObjPrp column's properties of an object from a data value; False when the
    ''' value is blank, the object has no such property, or the property is only measured (the
    ''' lengths and the start and end Z).
    ''' </summary>
    Private Function PropertySet(Ent As Entity, PrpNam As String, DatVal As String) As Boolean
        If GenStrings.IsInvalid(DatVal) Then Return False
        ' The number is parsed once for all cases, but Layer and Linetype use the text itself.
        Dim DatNum As Double = GenStrings.ToDouble(DatVal)
        Select Case PrpNam
            ' CInt rounds to the nearest whole number and takes the even one on a tie, so "2.6"
            ' gives color 3 and "2.5" gives 2.
            Case "Color" : Ent.ColorIndex = CInt(DatNum)
            ' The layer's ObjectId comes from SupExtDatabase.LayerAdd for the value's text.
            Case "Layer" : Ent.LayerId = SupExtDatabase.LayerAdd(ActDbs, DatVal, -1)
            Case "Linetype" : Ent.Linetype = DatVal
            Case "Radius", "Diameter"
                ' A Diameter value of 10 sets a radius of 5.
                Dim Rad As Double = If(PrpNam = "Radius", DatNum, DatNum / 2)
                If TypeOf Ent Is Circle Then
                    CType(Ent, Circle).Radius = Rad
                ElseIf TypeOf Ent Is Arc Then
                    CType(Ent, Arc).Radius = Rad
                Else
                    Return False
                End If
            ' Elevation and NodeZ are written the same way, though they are read differently in
            ' PropertyValue.
            Case "Elevation", "NodeZ" : SupExtEntity.SetElevation(Ent, DatNum)
            Case "Thickness"
                Dim PrpInf As Reflection.PropertyInfo = Ent.GetType.GetProperty("Thickness")
                If PrpInf Is Nothing Then Return False
                PrpInf.SetValue(Ent, DatNum, Nothing)
            ' StartPointZ, EndPointZ, Length2D and Length3D are only measured, so they end here
            ' with False and do not count as a change.
            Case Else
                Return False
        End Select
        Return True
    End Function

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub FilLod_Click(sender As Object, e As EventArgs) Handles FilLod.Click
        GenDataGrid.FileLoad(WrkGrd, "EntData Property Exchange (*.opx)", "")
    End Sub

    Private Sub FilSav_Click(sender As Object, e As EventArgs) Handles FilSav.Click
        GenDataGrid.FileSave(WrkGrd, "EntData Property Exchange (*.opx)")
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        Using Tra As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim TblLst As List(Of String) = EntityData.TableList(ObjectId.Null)

            TblNam.Items.AddRange(TblLst.ToArray)

            Tra.Commit()
        End Using

        ' The first table is selected, which fires TblNam_SelectedIndexChanged and fills the
        ' grid's columns.
        If TblNam.Items.Count > 0 Then TblNam.SelectedIndex = 0

        ' Accept waits for a successful object selection.
        Accept.Enabled = False
        KeyPreview = True
    End Sub

    Private Sub RowAdd_Click(sender As Object, e As EventArgs) Handles RowAdd.Click
        GenDataGrid.RowAdd(WrkGrd)
    End Sub

    Private Sub RowDel_Click(sender As Object, e As EventArgs) Handles RowDel.Click
        GenDataGrid.RowDelete(WrkGrd)
    End Sub

    Private Sub SelObj_Click(sender As Object, e As EventArgs) Handles SelObj.Click
        ' The form is hidden so the user can pick in the drawing, and it is shown again afterwards
        ' whatever the result.
        FormHide(ActEdt, Me, False)

        ActEdt.WriteMessage(vbLf & "DS> Select Objects ...")

        Dim SckTyp As New List(Of TypedValue)

        ' A start code of "*" matches every object type, so the filter admits all objects.
        SckTyp.Add(New TypedValue(DxfCode.Start, "*"))

        Dim Selected As PromptSelectionResult = ActEdt.GetSelection(New SelectionFilter(SckTyp.ToArray))

        If Selected.Status = PromptStatus.OK Then
            ' A new selection replaces the earlier list; a cancelled prompt keeps the earlier list
            ' and the Accept state.
            OidLst = New List(Of ObjectId)(Selected.Value.GetObjectIds)

            Accept.Enabled = True
        End If

        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TblNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TblNam.SelectedIndexChanged
        ' Rows hold field names of the old table, so they are cleared; the RowsRemoved handler
        ' then re-enables the table list.
        WrkGrd.Rows.Clear()

        Using Tra As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim FldLst As List(Of System.Data.DataColumn) = EntityData.FieldList(TblNam.Text)   'Collect Table Fields ...

            Dim TblCol As DataGridViewComboBoxColumn = WrkGrd.Columns("DatFld")
                TblCol.Items.Clear()

                For Each EntDatCol As System.Data.DataColumn In FldLst
                    TblCol.Items.Add(EntDatCol.ColumnName)
                Next

                TblCol.Sorted = True

            Tra.Commit()
        End Using

        Dim FldCol As DataGridViewComboBoxColumn = WrkGrd.Columns("ObjPrp")
            FldCol.Items.Clear()
            ' These names must match the cases in PropertyValue and PropertySet; a name either
            ' function lacks is read as Nothing or set as False.
            FldCol.Items.AddRange(New String() {"Color", "Diameter", "Elevation", "EndPointZ", "Layer", "Length2D", "Length3D", "Linetype", "NodeZ", "Radius", "StartPointZ", "Thickness"})
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged
        ' Committing at once puts a combo choice into the cell's Value straight away, rather than
        ' when the cell loses focus.
        If WrkGrd.IsCurrentCellDirty Then WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub WrkGrd_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles WrkGrd.RowsAdded
        ' The table cannot change while rows exist, so every row's field belongs to the chosen
        ' table.
        TblNam.Enabled = IIf(WrkGrd.RowCount = 0, True, False)
    End Sub

    Private Sub WrkGrd_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles WrkGrd.RowsRemoved
        TblNam.Enabled = IIf(WrkGrd.RowCount = 0, True, False)
    End Sub
End Class
