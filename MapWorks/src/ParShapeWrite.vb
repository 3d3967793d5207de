' Windows form that exports the drawing's parcels to a polygon shapefile. When the form is shown,
' it reads every parcel once inside a transaction and caches each parcel's info in DatDic by name.
' It then fills the field grid with nine fixed attribute rows plus rows derived from the parcels'
' extended data, sizing each field from the longest value seen. The user picks parcels, toggles
' and renames fields, and chooses an output file. Accept then writes one polygon and one attribute
' record per selected parcel, mapping grid keys to output field names, and closes the form.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Class ParShapeWrite

#Region " Class Level Storage "

    ''' <summary>
    ''' Key for Help XML - Do not change the value
    ''' </summary>
    ''' <remarks></remarks>
    Private ObjKey As String = "ParShpWrt"

    ''' <summary>
    ''' Running union of the geometric extents of every parcel polyline read in MainForm_Shown; it
    ''' starts empty and grows through AddExtents once per parcel.
    ''' </summary>
    Private OvrExt As Extents3d = New Extents3d()

    ''' <summary>
    ''' Parcel info cache filled once in MainForm_Shown and keyed by the same names listed in
    ''' ParLst, so Accept_Click can fetch each selected parcel without reading it again.
    ''' </summary>
    Private DatDic As Dictionary(Of String, Parcels.ParcelInfo) = New Dictionary(Of String, Parcels.ParcelInfo)

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Main Form Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Dark styling is applied only when the active editor reports a dark theme.
        If (SupExtEditor.DarkTheme(SupExtEditor.ActEdt)) Then
            Call DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        If (Not System.Diagnostics.Debugger.IsAttached) Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Under the debugger the output path is prefilled, so Accept passes its empty-path check
        ' without using the file picker.
        If (System.Diagnostics.Debugger.IsAttached) Then
            Me.OutFil.Text = "D:\TEMP\TEST.SHP"
        End If
    End Sub

    ''' <summary>
    ''' Main Form Shown Event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' One transaction spans all parcel reads and is committed even when no parcels exist; the
        ' polylines cached in DatDic are still used by Accept_Click after it ends.
        Using TransactionState As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            Dim ParNam As List(Of String) = Parcels.List
            If (ParNam.Count > 0) Then
                Dim Start As DateTime = Now()
                ' The wait cursor and DoEvents calls let the form repaint before the parcel loop
                ' runs.
                Me.Cursor = Cursors.WaitCursor : DotNetSupp.GenSystem.DoEvents()

                Call SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating Parcels ... ", False) : DotNetSupp.GenSystem.DoEvents()

                ' Each row is include flag, lookup key, output field name, type, length, decimals.
                ' Accept_Click matches the key against FldHdr by these exact spellings. Length
                ' starts at 1 and decimals at 0; the loop below widens them.
                Call Me.FldGrd.Rows.Add(New Object() {True, "ParNam", "Parcel", "Character", 1, 0})
                Call Me.FldGrd.Rows.Add(New Object() {True, "DesVal", "Desc", "Character", 1, 0})
                Call Me.FldGrd.Rows.Add(New Object() {True, "AreVal", "Area", "Floating", 1, 0})
                Call Me.FldGrd.Rows.Add(New Object() {False, "SitNam", "Site", "Character", 1, 0})
                Call Me.FldGrd.Rows.Add(New Object() {False, "PerVal", "Perim", "Floating", 1, 0})
                Call Me.FldGrd.Rows.Add(New Object() {False, "ClkWis", "Clock", "Logical", 1, 0})
                Call Me.FldGrd.Rows.Add(New Object() {False, "CenPnt", "Center", "Character", 1, 0})
                Call Me.FldGrd.Rows.Add(New Object() {False, "ObjOid", "ObjectId", "Numeric", 1, 0})
                Call Me.FldGrd.Rows.Add(New Object() {False, "ObjCnt", "Segments", "Numeric", 1, 0})

                ' Gathers every extended-data value under its key, ignoring case, so FieldAnalyze
                ' can infer a type and size per key; the first spelling of a key seen is the one
                ' stored.
                Dim ExtDic As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)

                For Each Par As String In ParNam

                    Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(Par, True)


                    ' Item(column, row): column 4 is length, column 5 is decimals, and the row is
                    ' the fixed field's index. Each length becomes the longest text seen, e.g.
                    ' names "A1" then "LOT-17" leave row 0 at 6. The ClkWis row is never widened
                    ' and keeps length 1.
                    Me.FldGrd(4, 0).Value = Math.Max(Me.FldGrd(4, 0).Value, ParInf.ParNam.Length)
                    Me.FldGrd(4, 1).Value = Math.Max(Me.FldGrd(4, 1).Value, ParInf.DesVal.Length)
                    Me.FldGrd(4, 2).Value = Math.Max(Me.FldGrd(4, 2).Value, ParInf.AreVal.ToString().Length)
                    ' Area and perimeter decimals take the largest DecLength of their text forms,
                    ' measured separately from the total length.
                    Me.FldGrd(5, 2).Value = Math.Max(Me.FldGrd(5, 2).Value, DotNetSupp.GenStrings.DecLength(ParInf.AreVal.ToString()))
                    Me.FldGrd(4, 3).Value = Math.Max(Me.FldGrd(4, 3).Value, ParInf.SitNam.Length)
                    Me.FldGrd(4, 4).Value = Math.Max(Me.FldGrd(4, 4).Value, ParInf.PerVal.ToString().Length)
                    Me.FldGrd(5, 4).Value = Math.Max(Me.FldGrd(5, 4).Value, DotNetSupp.GenStrings.DecLength(ParInf.PerVal.ToString()))
                    Me.FldGrd(4, 6).Value = Math.Max(Me.FldGrd(4, 6).Value, SupExtPoint3d.ToStringXYZ(ParInf.CenPnt, "").Length)
                    Me.FldGrd(4, 7).Value = Math.Max(Me.FldGrd(4, 7).Value, SupExtObjectId.AsString(ParInf.ObjOid).Length)
                    Me.FldGrd(4, 8).Value = Math.Max(Me.FldGrd(4, 8).Value, ParInf.PlnObj.NumberOfVertices.ToString().Length)


                    If (ParInf.ExtDat.Count > 0) Then
                        For Each Kvp1 As KeyValuePair(Of String, String) In ParInf.ExtDat
                            ' The case-insensitive comparer makes keys that differ only in case
                            ' share one list.
                            If (ExtDic.ContainsKey(Kvp1.Key.ToUpper)) Then
                                Dim ExtLst As List(Of String) = ExtDic.Item(Kvp1.Key.ToUpper)
                                Call ExtLst.Add(Kvp1.Value)
                                ExtDic.Item(Kvp1.Key.ToUpper) = ExtLst
                            Else
                                Call ExtDic.Add(Kvp1.Key, New List(Of String)(New String() {Kvp1.Value}))
                            End If
                        Next
                    End If


                    ' Every parcel's extents are merged, whether or not it is later selected for
                    ' export.
                    Call OvrExt.AddExtents(ParInf.PlnObj.GeometricExtents)
                    ' Dictionary.Add throws if Parcels.List yields the same name twice.
                    Call Me.DatDic.Add(Par, ParInf)

                Next

                If (ExtDic.Count > 0) Then
                    ' Extra rows start unchecked. The key keeps the raw field name so
                    ' extended-data keys can be matched at export, while the output name drops any
                    ' | characters and is uppercased.
                    Dim AddFld As List(Of DotNetSupp.GenDataTable.DataField) = DotNetSupp.GenDataTable.FieldAnalyze(ExtDic)
                    For Each DataFld As DotNetSupp.GenDataTable.DataField In AddFld
                        Call Me.FldGrd.Rows.Add(New Object() {False, DataFld.FldNam, DataFld.FldNam.Replace("|", "").ToUpper, DotNetSupp.GenDataTable.FieldName(DataFld.FldTyp), DataFld.FldLen, DataFld.FldDec})
                    Next
                End If

                Call Me.ParLst.Items.AddRange(ParNam.ToArray)
                ' Shapefile attribute tables use dBASE field names of at most 10 characters, so
                ' longer output names are shortened with RightChars before the user sees them.
                For iRow As Integer = 0 To Me.FldGrd.RowCount - 1
                    Dim FldNam As String = Me.FldGrd.Item("FldNam", iRow).Value.ToString()
                    If (FldNam.Length > 10) Then
                        Me.FldGrd.Item("FldNam", iRow).Value = DotNetSupp.GenStrings.RightChars(FldNam, 10, "")
                    End If
                Next

                Me.FldGrd.CurrentCell = Nothing
                ' Selects every parcel through the shared ParAll/ParNon handler.
                Call ParAll.PerformClick()

                Call SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating Parcels ... " & DateTime.Now.Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : DotNetSupp.GenSystem.DoEvents()
                Me.Cursor = Cursors.Default : DotNetSupp.GenSystem.DoEvents()

                Me.Accept.Enabled = True
            Else
                Call MsgBox("No Parcels Defined", MsgBoxStyle.Exclamation, Me.Text)
            End If

            Call TransactionState.Commit()
        End Using

    End Sub

#End Region

#Region " Button Events "


    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' A missing path is reported before an empty selection; neither case opens a transaction
        ' or creates a file.
        If (Me.OutFil.Text.Length > 0) Then
            If (Me.ParLst.SelectedItems.Count > 0) Then
                Using TransactionState As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                    Using SpfLib As ShapeFile = New ShapeFile

                        Dim FldXtn As Dictionary(Of String, String) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

                        ' Only polygon shapes are written, and all fields are added right after
                        ' Create, before the first WritePoints.
                        Call SpfLib.Create(Me.OutFil.Text, ShapeSupport.ShapeType.Polygon)
                        For iRow As Integer = 0 To Me.FldGrd.RowCount - 1

                            If (Me.FldGrd.Item("FldInc", iRow).Value = True) Then
                                Dim OutFld As String = Me.FldGrd.Item("FldHdr", iRow).Value.ToString()
                                Dim FldNam As String = Me.FldGrd.Item("FldNam", iRow).Value.ToString()
                                ' Only the first letter of the type name is passed, e.g.
                                ' "Character" becomes "C" and "Floating" becomes "F".
                                Dim FldTyp As String = Me.FldGrd.Item("FldTyp", iRow).Value.ToString().Substring(0, 1)
                                Dim FldLen As Integer = Me.FldGrd.Item("FldLen", iRow).Value
                                Dim FldDec As Integer = Me.FldGrd.Item("FldDec", iRow).Value

                                Call SpfLib.AddField(FldNam, FldTyp, FldLen, FldDec)
                                ' FldXtn maps the key to the output field name and ignores case,
                                ' so lookups with "ParNam" or an uppercased extended-data key both
                                ' match.
                                Call FldXtn.Add(OutFld.ToUpper, FldNam)
                            End If

                        Next

                        Call SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing:", Me.ParLst.SelectedItems.Count)
                        For Each ParNam As String In Me.ParLst.SelectedItems

                            Dim DatInf As Parcels.ParcelInfo = Me.DatDic.Item(ParNam)
                            ' DeCurved flattens the polyline to a point list, which is written as
                            ' a single ring.
                            Dim PntLst As List(Of Point3d) = SupExtCurve.DeCurved(DatInf.PlnObj)

                            Dim ShpLst As List(Of List(Of Point3d)) = New List(Of List(Of Point3d))(New List(Of Point3d)() {PntLst})
                            ' The geometry goes out before its attribute record via WriteData,
                            ' giving one pair per parcel in selection order.
                            Call SpfLib.WritePoints(ShpLst)

                            Dim ShapeDic As Dictionary(Of String, String) = New Dictionary(Of String, String)

                            ' A fixed attribute is written only when its row was checked, as text,
                            ' under whatever output name the grid held.
                            If (FldXtn.ContainsKey("ParNam")) Then Call ShapeDic.Add(FldXtn.Item("ParNam"), DatInf.ParNam)
                            If (FldXtn.ContainsKey("DesVal")) Then Call ShapeDic.Add(FldXtn.Item("DesVal"), DatInf.DesVal)
                            If (FldXtn.ContainsKey("AreVal")) Then Call ShapeDic.Add(FldXtn.Item("AreVal"), DatInf.AreVal.ToString())
                            If (FldXtn.ContainsKey("SitNam")) Then Call ShapeDic.Add(FldXtn.Item("SitNam"), DatInf.SitNam)
                            If (FldXtn.ContainsKey("PerVal")) Then Call ShapeDic.Add(FldXtn.Item("PerVal"), DatInf.PerVal.ToString())
                            If (FldXtn.ContainsKey("ClkWis")) Then Call ShapeDic.Add(FldXtn.Item("ClkWis"), DatInf.ClkWis.ToString())
                            If (FldXtn.ContainsKey("CenPnt")) Then Call ShapeDic.Add(FldXtn.Item("CenPnt"), SupExtPoint3d.ToStringXYZ(DatInf.CenPnt, ""))
                            If (FldXtn.ContainsKey("ObjOid")) Then Call ShapeDic.Add(FldXtn.Item("ObjOid"), SupExtObjectId.AsString(DatInf.ObjOid))
                            If (FldXtn.ContainsKey("ObjCnt")) Then Call ShapeDic.Add(FldXtn.Item("ObjCnt"), DatInf.PlnObj.NumberOfVertices.ToString())

                            If (DatInf.ExtDat.Count > 0) Then
                                For Each DatKvp As KeyValuePair(Of String, String) In DatInf.ExtDat
                                    ' An extended-data value is written only when its key's row
                                    ' was checked.
                                    If (FldXtn.ContainsKey(DatKvp.Key.ToUpper)) Then Call ShapeDic.Add(FldXtn.Item(DatKvp.Key.ToUpper), DatKvp.Value)
                                Next
                            End If

                            Call SpfLib.WriteData(ShapeDic)

                            ' The cached polyline is disposed once exported; the DatDic entry is
                            ' not used again because the form closes after this loop.
                            Call DatInf.PlnObj.Dispose()

                            Call SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next

                        Call SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

                    End Using

                    Call TransactionState.Commit()
                End Using

                ' The form closes only after a successful export; the message branches leave it
                ' open for correction.
                Call MyBase.Close()
            Else
                Call MsgBox("No Parcels Selected", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            Call MsgBox("No Output File Specified", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Call MyBase.Close()
    End Sub


    ''' <summary>
    ''' Reapplies the 10-character output name limit after the user edits any cell of a row.
    ''' </summary>
    Private Sub FldGrd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles FldGrd.CellEndEdit
        Dim FldNam As String = Me.FldGrd.Item("FldNam", e.RowIndex).Value.ToString()
        If (FldNam.Length > 10) Then
            Me.FldGrd.Item("FldNam", e.RowIndex).Value = DotNetSupp.GenStrings.RightChars(FldNam, 10, "")
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ''' <summary>
    ''' One handler serves both buttons, and the sender decides whether each item is selected
    ''' (ParAll) or cleared (ParNon).
    ''' </summary>
    Private Sub ParAllNonClick(sender As Object, e As EventArgs) Handles ParAll.Click, ParNon.Click
        For iItem As Integer = 0 To Me.ParLst.Items.Count - 1
            Call Me.ParLst.SetSelected(iItem, sender Is Me.ParAll)
        Next
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' ObjKey selects this form's entry in the help system.
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, Me.ObjKey)
    End Sub


    Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click
        Using File As SaveFileDialog = New SaveFileDialog
            File.Filter = "ESRI Files (*.shp)|*.shp"
            File.Title = "Designate Shape File"
            If (File.ShowDialog = DialogResult.OK) Then
                Dim Node As String = IO.Path.GetFileNameWithoutExtension(File.FileName)
                ' The base name must be at most 8 characters: PARCELS.SHP passes, while
                ' PARCELDATA.SHP fails and disables Accept.
                If (Node.Length <= 8) Then
                    Me.OutFil.Text = File.FileName
                    Me.Accept.Enabled = True
                Else
                    Call MsgBox("8.3 File Name Error !!!", MsgBoxStyle.Exclamation, Me.Text) : Me.Accept.Enabled = False
                End If
            End If
        End Using

    End Sub

#End Region

#Region " Send To Buttons "

    ''' <summary>
    ''' These buttons hand the field grid, with the user's current edits, to the shared export
    ''' helpers.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        Call DotNetSupp.GenDataGrid.SendToClipboard(Me.FldGrd)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        Call DotNetSupp.GenDataGrid.SendToFile(Me.FldGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        Call DotNetSupp.GenDataGrid.SendToExcel(Me.FldGrd, True)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        Call DotNetSupp.GenDataGrid.SendToBrowser(Me.FldGrd, "")
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        Call SupExtDataGrid.SendToTable(Me.FldGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        Call DotNetSupp.GenDataGrid.SendToWord(Me.FldGrd, True)
    End Sub

#End Region

End Class
