' Scans a chosen folder for shapefiles and fills ImpGrd with one row per file, plus an ImpDat
' DataSet holding one table of field definitions per file. Each row records the record count,
' geometry type, the target kind from ImportObjectType and a suggested property mapping built from
' matching field names. Entering a row binds that file's field table to FldGrd and lists its field
' names as bracketed choices. Changing a row's target kind rebuilds the property-name choices.
' ImpFil_Click must run first, because the row handlers read the ShpLst and ImpDat it creates.
Imports System.IO
Imports DotNetSupp

Partial Public Class MapShapeMan
    Inherits System.Windows.Forms.Form

    Private Sub ImpFil_Click(sender As Object, e As EventArgs) Handles ImpFil.Click

        If Directory.Exists(ImpFol.Text) Then
            ' Only top-level files matching "*.shp" are collected; if none are found, nothing is
            ' cleared and the grid keeps its earlier rows.
            ShpLst = New List(Of String)(Directory.GetFiles(ImpFol.Text, "*.shp"))
            If ShpLst.Count > 0 Then
                Dim CurTim As Date = Now
                ' Trailing backslashes are trimmed before the last path segment is taken, for use
                ' in the status messages.
                Dim SrcFol As String = SplitLast(ImpFol.Text.TrimEnd("\"c), "\")
                EchoString(ActEdt(), "DS> Loading Folder [" & SrcFol & "] ... ", False)
                DoEvents()
                ImpGrd.Rows.Clear()

                ' A new DataSet replaces the old one on each load. Its tables are named by file
                ' name without extension, which is how RowEnter finds a row's table from the path
                ' in its Tag.
                ImpDat = New DataSet With {.DataSetName = DateTimeKey(Nothing)}
                For Each ShpFil As String In ShpLst
                    Dim ShpNam As String = Path.GetFileNameWithoutExtension(ShpFil)

                    ' Using disposes each shapefile once its grid row and field table are built;
                    ' only its type, count and field list are read here.
                    Using ShpObj As New ShapeFile With {.EchoCmds = False}
                        ShpObj.Open(ShpFil)

                        Dim FilTyp As String = ShpObj.FileType.ToString & " (" & ShpObj.FileCode & ")"
                        Dim FilDrw As String = ImportObjectType(ShpObj.FileType)

                        ' Rows.Add returns the new row's index, which is used to fetch the row so
                        ' its cells can be set.
                        Dim GrdRow As DataGridViewRow = ImpGrd.Rows(ImpGrd.Rows.Add)
                        GrdRow.Cells(ChkCol.Index).Value = True
                        GrdRow.Cells(FilCol.Index).Value = ShpNam.ToUpper
                        GrdRow.Cells(CntCol.Index).Value = ShpObj.Count
                        GrdRow.Cells(TypCol.Index).Value = FilTyp
                        GrdRow.Cells(DrwCol.Index).Value = FilDrw
                        GrdRow.Tag = ShpFil

                        Dim FldCol = ShpObj.FieldList
                        Dim DatTab As DataTable = ImpDat.Tables.Add(ShpNam)
                        ' The "*" column is a per-field include flag, set to True for every field
                        ' below.
                        DatTab.Columns.Add("*", GetType(Boolean))
                        DatTab.Columns.Add("Name", GetType(String))
                        DatTab.Columns.Add("Type", GetType(String))
                        DatTab.Columns.Add("Len", GetType(String))
                        DatTab.Columns.Add("Dec", GetType(String))

                        Dim FilPrp As String = ""
                        For Each ShpFld As DotNetSupp.GenDataTable.DataField In FldCol
                            Dim DatRow As DataRow = DatTab.Rows.Add()
                            DatRow(0) = True
                            DatRow(1) = ShpFld.FldNam
                            DatRow(2) = ShpFld.FldTyp
                            DatRow(3) = ShpFld.FldLen
                            DatRow(4) = ShpFld.FldDec
                            ' Each match appends one "Key:[Field]" line, and IsValid decides
                            ' whether a newline separator goes first. For example, fields POINT_NO
                            ' and LAYER on a CogoPoint file give "Number:[POINT_NO]" and then
                            ' "Layer:[LAYER]". A Layer match applies to any kind, but the other
                            ' three keys apply only to their own kind.
                            If ShpFld.FldNam.ToUpper.Contains("POINT") AndAlso FilDrw = "CogoPoint" Then
                                FilPrp &= IIf(GenStrings.IsValid(FilPrp), Environment.NewLine, "")
                                FilPrp &= "Number:[" & ShpFld.FldNam & "]"
                            End If
                            If ShpFld.FldNam.ToUpper.Contains("DESC") AndAlso FilDrw = "FeatureLine" Then
                                FilPrp &= IIf(GenStrings.IsValid(FilPrp), Environment.NewLine, "")
                                FilPrp &= "Description:[" & ShpFld.FldNam & "]"
                            End If
                            If ShpFld.FldNam.ToUpper.Contains("ELEV") AndAlso FilDrw = "Polyline2d" Then
                                FilPrp &= IIf(GenStrings.IsValid(FilPrp), Environment.NewLine, "")
                                FilPrp &= "Elevation:[" & ShpFld.FldNam & "]"
                            End If
                            If ShpFld.FldNam.ToUpper.Contains("LAYER") Then
                                FilPrp &= IIf(GenStrings.IsValid(FilPrp), Environment.NewLine, "")
                                FilPrp &= "Layer:[" & ShpFld.FldNam & "]"
                            End If

                        Next

                        GrdRow.Cells(PrpCol.Index).Value = FilPrp

                    End Using
                Next

                ImpGrd.CurrentCell = Nothing
                ImpGrd.AutoResizeColumns()

                ' DwgFol.Text is joined directly to the file name, so it needs a trailing
                ' separator for the settings file to be found. Saved settings are applied only
                ' after all rows exist.
                Dim ImpFil As String = DwgFol.Text & "Settings.smi"
                If File.Exists(ImpFil) Then ImportLoadSet(ImpFil)
                EchoString(ActEdt(), "DS> Loading Folder [" & SrcFol & "] ... " & Now.Subtract(CurTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                DoEvents()
            End If
        Else
            ' This message appears only for a missing folder; an existing folder with no
            ' shapefiles shows nothing.
            MsgBox("Designated Import Folder Does Not Exist !!!")
        End If

    End Sub

    Private Sub ImpGrd_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles ImpGrd.CellValueChanged

        ' RowIndex -1 is the header row. Layer is always offered. MultiLine, Parcel, Point, Spline
        ' and any unlisted value add nothing further.
        If e.RowIndex > -1 AndAlso e.ColumnIndex = DrwCol.Index Then
            PrpNam.Items.Clear()
            PrpNam.Items.Add("Layer")
            Select Case ImpGrd(DrwCol.Index, e.RowIndex).Value
                Case "Catchment"
                    PrpNam.Items.Add("Name")
                    PrpNam.Items.Add("Description")
                Case "CogoPoint"
                    PrpNam.Items.Add("Number")
                Case "FeatureLine"
                    PrpNam.Items.Add("Name")
                    PrpNam.Items.Add("Description")
                Case "MultiLine"
                Case "Parcel"
                Case "Point"
                Case "Polyline2d"
                    PrpNam.Items.Add("Elevation")
                    PrpNam.Items.Add("Width")
                Case "Polyline3d"
                    PrpNam.Items.Add("Elevation")
                    PrpNam.Items.Add("Width")
                Case "Spline"
            End Select

        End If

    End Sub

    Private Sub ImpGrd_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles ImpGrd.RowEnter

        ' This check skips RowEnter events raised while ImpFil_Click is still adding rows, when
        ' the grid holds fewer rows than ShpLst.
        If ImpGrd.RowCount = ShpLst.Count Then
            If ImpDat.Tables.Count > 0 Then
                Dim ShpNam As String = Path.GetFileNameWithoutExtension(ImpGrd.Rows(e.RowIndex).Tag)
                FldGrd.DataSource = ImpDat.Tables(ShpNam)
                ' Column 1 holds the field name. Locking columns 1 and above leaves only the "*"
                ' flag editable.
                FldGrd.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                For cnt = 1 To FldGrd.ColumnCount - 1
                    FldGrd.Columns(cnt).ReadOnly = True
                Next
                PrpVal.Items.Clear()
                ' PrpVal gets one "[Name]" entry per field, in the same bracket form used by the
                ' suggested mappings.
                For cnt = 0 To FldGrd.RowCount - 1
                    PrpVal.Items.Add("[" & FldGrd(1, cnt).Value & "]")
                Next
            End If
            ImportMainToGrid()
        End If

    End Sub

    Private Sub ImpGrd_SelectionChanged(sender As Object, e As EventArgs) Handles ImpGrd.SelectionChanged

        ' Only a single selected row triggers a refresh; multi-row or empty selections are
        ' ignored.
        If ImpGrd.SelectedRows.Count = 1 Then ImportMainToGrid()

    End Sub

End Class
