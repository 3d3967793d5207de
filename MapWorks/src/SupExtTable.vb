' Helpers that build, size and fill AutoCAD Table entities. Initialize applies the active
' database's defaults and table style, adds title and header rows as the style allows, and creates
' columns from a TableColumn list. FirstRow and HeaderRow derive row indexes from the same style
' suppression flags, and SetDataRowCount uses FirstRow to grow or shrink the data rows and copy
' the first data row's formatting downward. AutoSizeColumns and SetWidth adjust sizes afterwards,
' and SetBlock must put a block in a cell before SetBlockAttr can fill its attributes. Each
' routine opens objects through ObjectId.GetObject, so a transaction must be active when any of
' them is called.
Imports System.Collections.Generic
Imports Autodesk.AutoCAD.DatabaseServices

Public Module SupExtTable

    ''' <summary>
    ''' Defines a column in a table
    ''' </summary>
    Public Structure TableColumn

        ''' <summary>
        ''' Initialize writes this both as the column's Name and as the header cell value.
        ''' </summary>
        Public ColNam As String
        ''' <summary>
        ''' Codes 1, 2 and 3 select top left, top center and top right; any other value keeps the
        ''' column's existing alignment.
        ''' </summary>
        Public ColAli As Integer
        ''' <summary>
        ''' Measured in multiples of the data-row text height; Initialize multiplies by that height
        ''' and by 1.25, so 10 with height 2.5 gives 31.25.
        ''' </summary>
        Public ColWid As Integer

    End Structure

    ''' <summary>
    ''' Fits each column to its widest text and each row to its tallest text. Margins start as
    ''' multiples of the editor text size and are replaced by the style's cell margins when the
    ''' style id is valid.
    ''' </summary>
    Public Sub AutoSizeColumns(TblObj As Autodesk.AutoCAD.DatabaseServices.Table, Optional SclFac As Double = 1.05)

        Dim HorCelMar As Double = SupExtEditor.TextSize(SupExtEditor.ActEdt) * 1.5
        Dim VerCelMar As Double = SupExtEditor.TextSize(SupExtEditor.ActEdt) * 1.2

        If TblObj.TableStyle.IsValid Then
            Dim TblStyObj As TableStyle = TblObj.TableStyle.GetObject(OpenMode.ForRead)
            HorCelMar = TblStyObj.HorizontalCellMargin
            VerCelMar = TblStyObj.VerticalCellMargin
        End If

        ' Regeneration stays off while sizes change and is switched back on before the table is
        ' recomputed.
        TblObj.SuppressRegenerateTable(True)

        Dim LasTxtHgt As Double = 0
        ' One slot per row, because a row's height is the maximum over every column and is only
        ' known after all columns are scanned.
        Dim MaxLinHgt As New List(Of Double)
        For RowInd As Integer = 0 To TblObj.Rows.Count - 1
            MaxLinHgt.Add(0)
        Next
        Dim MaxLinWid As New List(Of Double)
        For ColInd As Integer = 0 To TblObj.Columns.Count - 1
            Dim ThisWid As Double = 0
            For RowInd As Integer = 0 To TblObj.Rows.Count - 1
                If DotNetSupp.GenStrings.IsValid(TblObj.Cells(RowInd, ColInd).TextString) Then
                    Using TmpTxtObj As New MText
                        Dim CurTxtHgt As Double = TblObj.Cells(RowInd, ColInd).TextHeight.Value
                        ' A cell whose height is 0.1 or less is measured with the last measured
                        ' height, so it inherits the height of the text cell before it; before any
                        ' such cell the fallback is 0.
                        TmpTxtObj.TextHeight = IIf(CurTxtHgt > 0.1, CurTxtHgt, LasTxtHgt)
                        ' Text is measured on a temporary MText that is never added to the
                        ' database; Using disposes it after its extents are read.
                        SupExtText.SetContents(TmpTxtObj, TblObj.Cells(RowInd, ColInd).TextString)
                        MaxLinHgt(RowInd) = Math.Max(TmpTxtObj.ActualHeight, MaxLinHgt(RowInd))
                        ThisWid = Math.Max(ThisWid, TmpTxtObj.ActualWidth)
                        LasTxtHgt = TmpTxtObj.TextHeight
                    End Using
                End If
            Next
            MaxLinWid.Add(ThisWid)
        Next
        For ColInd As Integer = 0 To TblObj.Columns.Count - 1
            ' Width is the widest text scaled plus both side margins, e.g. text 20, SclFac 1.05,
            ' margin 0.5 gives 21 + 1 = 22.
            TblObj.Columns(ColInd).Width = MaxLinWid(ColInd) * SclFac + (HorCelMar * 2)
        Next
        For RowInd As Integer = 0 To TblObj.Rows.Count - 1
            ' Height uses six vertical margins, e.g. text 2, SclFac 1.05, margin 0.5 gives 2.1 + 3
            ' = 5.1.
            TblObj.Rows(RowInd).Height = MaxLinHgt(RowInd) * SclFac + (VerCelMar * 6)
        Next
        TblObj.SuppressRegenerateTable(False)
        ' Recompute and layout are needed so the new sizes show in the table's block.
        TblObj.RecomputeTableBlock(True)
        TblObj.GenerateLayout()

    End Sub

    ''' <summary>
    ''' Counts the unsuppressed title and header rows, giving 0 to 2; returns 0 when the style id is
    ''' invalid.
    ''' </summary>
    Public Function FirstRow(ByVal TblObj As Autodesk.AutoCAD.DatabaseServices.Table) As Integer

        FirstRow = 0

        Dim TblStlOid As Autodesk.AutoCAD.DatabaseServices.ObjectId = TblObj.TableStyle

        If TblStlOid.IsValid Then
            Dim TblStlObj As TableStyle =
                    TblObj.TableStyle.GetObject(OpenMode.ForRead)

            If Not TblStlObj.IsTitleSuppressed Then
                FirstRow += 1
            End If

            If Not TblStlObj.IsHeaderSuppressed Then
                FirstRow += 1
            End If

        End If

    End Function

    ''' <summary>
    ''' Returns -1 when the header is suppressed or the style id is invalid, 0 with a header but no
    ''' title, and 1 with both, as -1 + 1 + 1.
    ''' </summary>
    Public Function HeaderRow(ByVal TblObj As Autodesk.AutoCAD.DatabaseServices.Table) As Integer

        HeaderRow = -1

        Dim TblStlOid As Autodesk.AutoCAD.DatabaseServices.ObjectId = TblObj.TableStyle

        If TblStlOid.IsValid Then
            Dim TblStlObj As TableStyle =
                    TblObj.TableStyle.GetObject(OpenMode.ForRead)

            If Not TblStlObj.IsTitleSuppressed AndAlso Not TblStlObj.IsHeaderSuppressed Then
                HeaderRow += 1
            End If

            If Not TblStlObj.IsHeaderSuppressed Then
                HeaderRow += 1
            End If

        End If

    End Function

    ''' <summary>
    ''' HeaderRow must run after the table style is assigned, because the suppression flags come
    ''' from that style.
    ''' </summary>
    Public Sub Initialize(ByVal TblObj As Autodesk.AutoCAD.DatabaseServices.Table,
                          ByVal TitStr As String,
                          ByVal ColLst As List(Of TableColumn))

        Dim ColCnt As Integer = 0

        TblObj.SetDatabaseDefaults(SupExtDatabase.ActDbs)
        TblObj.TableStyle = SupExtDatabase.ActDbs.Tablestyle

        Dim HdrRowInd As Integer = HeaderRow(TblObj)

        Dim TblStlObj As TableStyle =
                    TblObj.TableStyle.GetObject(OpenMode.ForRead)

        If Not TblStlObj.IsTitleSuppressed Then
            ' Inserting at Rows.Count appends the row, using the style's title text height as the
            ' row height.
            TblObj.InsertRows(TblObj.Rows.Count, TblStlObj.TextHeight(RowType.TitleRow), 1)
            TblObj.Cells(0, 0).TextString = TitStr
            For ColInd As Integer = 0 To TblObj.Columns.Count - 1
                TblObj.Cells(0, ColInd).Alignment = CellAlignment.MiddleCenter
            Next
        End If

        If Not TblStlObj.IsHeaderSuppressed Then

            TblObj.InsertRows(TblObj.Rows.Count, TblStlObj.TextHeight(RowType.HeaderRow), 1)

        End If

        Dim ColHgt As Double = TblStlObj.TextHeight(RowType.DataRow)

        Dim ColEnd As Integer = ColLst.Count - 1

        ' Inserts ColEnd columns of width 1 before index 0; the loop below then sets widths and
        ' names for indexes 0 through ColEnd.
        TblObj.InsertColumns(0, 1, ColEnd)
        'Columns
        For Each Tmp As TableColumn In ColLst

            TblObj.Columns(ColCnt).Width = Tmp.ColWid * ColHgt * 1.25

            Select Case Tmp.ColAli

                Case 1
                    'top left
                    TblObj.Columns(ColCnt).Alignment = CellAlignment.TopLeft

                Case 2
                    'top center
                    TblObj.Columns(ColCnt).Alignment = CellAlignment.TopCenter

                Case 3
                    'top right
                    TblObj.Columns(ColCnt).Alignment = CellAlignment.TopRight

            End Select

            TblObj.Columns(ColCnt).Name = Tmp.ColNam

            ' The header cell is only written when HeaderRow returned a real index.
            If HdrRowInd > -1 Then
                TblObj.Cells(HdrRowInd, ColCnt).Value = Tmp.ColNam
                TblObj.Cells(HdrRowInd, ColCnt).Alignment = CellAlignment.MiddleCenter
            End If

            ColCnt += 1

        Next

        If Not TblStlObj.IsTitleSuppressed Then
            ' The title row is merged across every column only after the columns exist, and its
            ' text and alignment are set again on the merged cell.
            Dim MrgCel As CellRange = CellRange.Create(TblObj, 0, 0, 0, ColEnd)

            TblObj.MergeCells(MrgCel)
            TblObj.Cells(0, 0).TextString = TitStr
            TblObj.Cells(0, 0).Alignment = CellAlignment.MiddleCenter

        End If

        TblObj.RecomputeTableBlock(True)
        TblObj.GenerateLayout()

    End Sub

    ''' <summary>
    ''' A name with no matching block record leaves the cell unchanged. A positive BlkScl fixes the
    ''' scale of the cell's first content; zero or negative turns auto scaling on.
    ''' </summary>
    Public Sub SetBlock(ByVal TblObj As Autodesk.AutoCAD.DatabaseServices.Table,
                        ByVal RowInd As Integer,
                        ByVal ColInd As Integer,
                        ByVal BlkNam As String,
                        Optional ByVal BlkScl As Double = 0)

        Using TmpBlkRecObj As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, BlkNam, OpenMode.ForRead)
            If Not TmpBlkRecObj Is Nothing Then
                TblObj.Cells(RowInd, ColInd).BlockTableRecordId = TmpBlkRecObj.ObjectId
                If BlkScl > 0 Then
                    TblObj.Cells(RowInd, ColInd).Contents(0).IsAutoScale = False
                    TblObj.Cells(RowInd, ColInd).Contents(0).Scale = BlkScl
                Else
                    TblObj.Cells(RowInd, ColInd).Contents(0).IsAutoScale = True
                End If
                TblObj.Cells(RowInd, ColInd).Alignment = CellAlignment.MiddleCenter
            End If
        End Using

    End Sub

    ''' <summary>
    ''' The cell must already hold a block, for example from SetBlock. Tags are compared in upper
    ''' case, and every attribute definition with a matching tag gets the value; a block with no
    ''' attribute definitions is left alone.
    ''' </summary>
    Public Sub SetBlockAttr(ByVal TblObj As Autodesk.AutoCAD.DatabaseServices.Table,
                            ByVal RowInd As Integer,
                            ByVal ColInd As Integer,
                            ByVal AttTag As String,
                            ByVal AttVal As String)

        Dim BlkRecObj As BlockTableRecord =
                    TblObj.Cells(RowInd, ColInd).BlockTableRecordId.GetObject(OpenMode.ForRead)

        If BlkRecObj.HasAttributeDefinitions Then

            For Each TmpAttObj As ObjectId In BlkRecObj
                Dim EntObj As Entity =
                            TmpAttObj.GetObject(OpenMode.ForRead)
                If TypeOf EntObj Is AttributeDefinition Then
                    Dim AttDef As AttributeDefinition = EntObj
                    If AttDef.Tag.ToUpper = AttTag.ToUpper Then
                        TblObj.Cells(RowInd, ColInd).SetBlockAttributeValue(AttDef.ObjectId, AttVal)
                    End If
                End If
            Next

        End If

    End Sub

    Public Sub SetDataRowCount(ByVal TblObj As Autodesk.AutoCAD.DatabaseServices.Table,
                               ByVal NewCnt As Integer,
                               Optional ByVal RowHgt As Double = 1)

        Dim FrsRowInd As Integer = FirstRow(TblObj)

        ' The target row total is the title and header rows plus NewCnt, e.g. 2 + 5 = 7.
        Dim LstRowInd As Integer = FrsRowInd + NewCnt
        Dim RowDif As Integer = TblObj.Rows.Count - LstRowInd

        If RowDif < 0 Then
            ' Too few rows: the missing rows are inserted, inheriting from the first data row,
            ' e.g. 3 rows against a target of 7 adds 4.
            TblObj.InsertRowsAndInherit(-1, FrsRowInd, Math.Abs(RowDif))
        ElseIf RowDif > 0 Then
            ' Too many rows: the surplus is removed starting at the first data row, e.g. 10 rows
            ' against 7 deletes rows 2 to 4.
            TblObj.DeleteRows(FrsRowInd, Math.Abs(RowDif))
        End If

        Dim TmpTblStl As TableStyle = TblObj.TableStyle.GetObject(OpenMode.ForRead)

        ' Title and header text heights and backgrounds are reapplied from the style after the
        ' rows are inserted or deleted.
        If Not TmpTblStl.IsTitleSuppressed Then
            For ColInd As Integer = 0 To TblObj.Columns.Count - 1
                TblObj.Cells(0, ColInd).TextHeight = TmpTblStl.TextHeight(RowType.TitleRow)
                TblObj.Cells(0, ColInd).BackgroundColor = TmpTblStl.BackgroundColor(RowType.TitleRow)
            Next
        End If

        If Not TmpTblStl.IsHeaderSuppressed Then
            Dim HdrRowInd As Integer = HeaderRow(TblObj)
            If HdrRowInd < TblObj.Rows.Count Then
                For ColInd As Integer = 0 To TblObj.Columns.Count - 1
                    TblObj.Cells(HdrRowInd, ColInd).TextHeight = TmpTblStl.TextHeight(RowType.HeaderRow)
                    TblObj.Cells(HdrRowInd, ColInd).BackgroundColor = TmpTblStl.BackgroundColor(RowType.HeaderRow)
                Next
            End If
        End If

        Dim SrcCel As CellRange =
            CellRange.Create(TblObj, FrsRowInd, 0, FrsRowInd, TblObj.Columns.Count - 1)

        For RowInd As Integer = FrsRowInd + 1 To TblObj.Rows.Count - 1
            Dim DesCel As CellRange =
                CellRange.Create(TblObj, RowInd, 0, RowInd, TblObj.Columns.Count - 1)

            ' SkipValue copies only formatting from the first data row, so each row keeps its own
            ' contents; row heights are matched as well.
            TblObj.CopyFrom(TblObj, Autodesk.AutoCAD.DatabaseServices.TableCopyOptions.SkipValue, SrcCel, DesCel)

            TblObj.Rows(RowInd).Height = TblObj.Rows(FrsRowInd).Height
        Next

        TblObj.RecomputeTableBlock(True)
        TblObj.GenerateLayout()

    End Sub

    Public Sub SetWidth(ByVal TblObj As Autodesk.AutoCAD.DatabaseServices.Table,
                        ByVal NewWid As Double)

        ' Only narrows a table; a target at least as wide does nothing. Each column keeps its
        ' share, e.g. 30 and 10 in 40 become 15 and 5 at width 20.
        If TblObj.Width > NewWid Then

            Dim ColPct As New List(Of Double)

            For ColInd As Integer = 0 To TblObj.Columns.Count - 1
                ColPct.Add(TblObj.Columns(ColInd).Width / TblObj.Width)
            Next

            TblObj.Width = NewWid

            For ColInd As Integer = 0 To TblObj.Columns.Count - 1
                TblObj.Columns(ColInd).Width = (TblObj.Width * ColPct(ColInd))
            Next

        End If

    End Sub

End Module
