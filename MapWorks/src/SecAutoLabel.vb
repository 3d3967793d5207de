' Lists the drawing's alignments, and when one is chosen it gathers the entities tagged with the
' section xdata application that point to that alignment. Each match becomes a grid row holding
' its station, name, offset range and elevation range, measured against the alignment. Load fills
' the alignment and layer lists and selects the first alignment, which triggers the grid fill.
' Accept requires at least one row, opens model space for write inside a committed transaction,
' then closes the form.
Imports System.ComponentModel
Imports System.Globalization
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports MapWorks.Alignments
Imports MapWorks.AppSupport
Imports MapWorks.MapDefault
Imports MapWorks.SupExtArray
Imports MapWorks.SupExtCurve
Imports MapWorks.SupExtDatabase
Imports MapWorks.SupExtEditor
Imports MapWorks.SupExtEntity

Public Class SecAutoLabel
    Private MaxLft As Double
    Private MaxRgt As Double
    Private AliInf As AlignInfo = New AlignInfo
    ''' <summary>
    ''' SecTag is both the selection-filter application name and the key for reading each entity's
    ''' xdata; ObjKey is passed as the help key.
    ''' </summary>
    Private SecTag As String = "DSMW_SECSRC"
    Private ObjKey As String = "SecAutLbl"
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' An empty grid means no section matched the chosen alignment, or no alignment was valid,
        ' so the form stays open with a warning.
        If SecGrd.RowCount > 0 Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                ModelSpace(ActDbs, OpenMode.ForWrite)
                Trans.Commit()
            End Using
            Close()
        Else
            MsgBox("No Section Series Defined", vbExclamation, Me.Text)
        End If
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        ' Clearing first stops rows from a previously chosen alignment from surviving. If the new
        ' alignment is invalid, the grid stays empty and Accept is not enabled here.
        SecGrd.Rows.Clear()
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
            If AliInf.HorOid.IsValid Then
                CenBeg.Text = Format(AliInf.BegSta, AliStaFmt)
                ' When the application name is not registered, no entity can carry its xdata, so
                ' the selection is skipped.
                If HasAppId(ActDbs, SecTag) Then
                    Dim Lst As New List(Of TypedValue)
                    Lst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, SecTag))
                    Dim Fil As New SelectionFilter(Lst.ToArray)
                    Dim Res As PromptSelectionResult = ActEdt.SelectAll(Fil)
                    If Res.Value IsNot Nothing Then
                        For Each Id As ObjectId In Res.Value.GetObjectIds
                            Dim Ent As Entity = Id.GetObject(OpenMode.ForRead)
                            If XdataNames(Ent).Contains(SecTag) Then
                                Dim IsOid As Boolean = False
                                ' As read here, index 2 identifies the alignment, index 3 holds
                                ' the section name and index 4 holds the station text.
                                Dim Arr As Array = Ent.GetXDataForApplication(SecTag).AsArray
                                ' The alignment reference is either a name, compared
                                ' case-insensitively, or a hex handle. For example, "1A3" parses
                                ' to 419 and must equal the alignment handle's value.
                                If CType(Arr(2), TypedValue).TypeCode = DxfCode.ExtendedDataAsciiString Then
                                    If CType(Arr(2), TypedValue).Value.ToString.ToUpper = AliLst.Text.ToUpper Then IsOid = True
                                ElseIf CType(Arr(2), TypedValue).TypeCode = DxfCode.ExtendedDataHandle Then
                                    If Integer.Parse(CType(Arr(2), TypedValue).Value.ToString, NumberStyles.HexNumber) = AliInf.HorOid.Handle.Value Then IsOid = True
                                End If
                                If IsOid Then
                                    Dim Cur As Curve = Ent
                                    Dim Nam As String = CType(Arr(3), TypedValue).Value.ToString
                                    ' Station text such as "12+345.6" loses its plus sign and
                                    ' becomes "12345.6" before conversion.
                                    Dim Sta As Double = GenStrings.ToDouble(CType(Arr(4), TypedValue).Value.ToString.Replace("+", ""))
                                    ' The extremes start at opposite limits. If no point projects
                                    ' onto the alignment, the row keeps Double.MaxValue and
                                    ' Double.MinValue.
                                    Dim MnLft As Double = Double.MaxValue
                                    Dim MnEle As Double = Double.MaxValue
                                    Dim MxRgt As Double = Double.MinValue
                                    Dim MxEle As Double = Double.MinValue
                                    For Each O As Point3d In SupExtCurve.Points(Cur, New PointParms)
                                        Dim S As Double, T As Double
                                        ' Y is passed before X. Only the offset T and the point's
                                        ' Z are kept, and the smallest and largest offsets give
                                        ' the left and right extents.
                                        If StationOffset(AliInf.HorOid, O.Y, O.X, S, T) Then
                                            MnLft = Math.Min(MnLft, T)
                                            MnEle = Math.Min(MnEle, O.Z)
                                            MxRgt = Math.Max(MxRgt, T)
                                            MxEle = Math.Max(MxEle, O.Z)
                                        End If
                                    Next
                                    ' Columns are: include flag (checked by default), station,
                                    ' name, minimum and maximum offset, minimum and maximum
                                    ' elevation. The first cell's Tag holds the entity's ObjectId.
                                    SecGrd.Rows.Add({True, Sta, Nam, MnLft, MxRgt, MnEle, MxEle})
                                    SecGrd.Item(0, SecGrd.RowCount - 1).Tag = Id
                                End If
                            End If
                        Next
                    End If
                End If
                Accept.Enabled = True
            End If
            Trans.Commit()
            ' Sorting by the station column orders the sections along the alignment whatever order
            ' SelectAll returned them in.
            SecGrd.Sort(SecGrd.Columns(1), ListSortDirection.Ascending)
        End Using
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AliNams As List(Of String) = Alignments.GetList
            If AliNams.Count > 0 Then
                AliLst.Items.AddRange(AliNams.ToArray)
                ' Setting SelectedIndex raises SelectedIndexChanged, so the grid is filled during
                ' load.
                AliLst.SelectedIndex = 0
            End If
            Dim Layers As List(Of String) = SupExtDatabase.LayerList(ActDbs, False)
            ' Both layer boxes get the same list.
            GrdLay.Items.AddRange(Layers.ToArray)
            TxtLay.Items.AddRange(Layers.ToArray)
            Trans.Commit()
        End Using
    End Sub

    Private Sub SecGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles SecGrd.CurrentCellDirtyStateChanged
        ' Committing on the dirty state makes a checkbox toggle take effect immediately instead of
        ' waiting for the cell to lose focus.
        If SecGrd.IsCurrentCellDirty Then SecGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
