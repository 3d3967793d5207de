' A dialog that moves values between the single data table attached to block references and the
' attributes on those references, in the direction given by the active tab. On load it restores
' the height and option settings and fills the block-name list. The select button gathers
' references of the chosen block that carry exactly one table, caching each one's values in FwdDic
' and adding one grid row per block name that names the table and its fields. Accept reads the
' grid rows with FwdDic (data to attributes) or FwdDic alone (attributes to data), commits one
' transaction and closes. Settings are saved on closing.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports System.Windows.Forms.DataGridView

Public Class EntDataBlock
    ''' <summary>
    ''' Runs the action of the selected tab inside one transaction on the active document; the form
    ''' closes afterwards in every case, including after the Nothing to Do message.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        Select Case TabCon.SelectedTab.Name
            Case "DatAtt"

                ' The grid drives this path, so deleting a row with FwdDel leaves that block's
                ' references untouched even though FwdDic still holds them.
                If FwdGrd.RowCount > 0 Then

                    Using ACtrn As Transaction = Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction

                        For Nam As Integer = 0 To FwdGrd.Rows.Count - 1

                            Dim ColSrc As String = FwdGrd.Item(0, Nam).Value
                            Dim ColTrg As String = FwdGrd.Item(1, Nam).Value
                            ' The target cell has the form Table(field,field) built in FwdSel; for
                            ' "Parcels(Owner,Area)" ColDat is "Parcels" and ColTyp becomes Owner
                            ' and Area.
                            Dim ColDat As String = ColTrg.Substring(0, ColTrg.IndexOf("("))
                            Dim ColLst As String = ColTrg.Replace($"{ColDat}(", "").Replace(")", "")
                            Dim ColTyp As New List(Of String)(ColLst.Split(","))
                            Dim ColNew As New List(Of String)(ColTyp)

                            ' Opened by the block name in the grid's first column; this definition
                            ' is shared by every reference of that block.
                            Dim BlkTbl As BlockTableRecord = SupExtDatabase.ActDbs.BlockRecByName(ColSrc, OpenMode.ForRead)
                            ' Maps each tag to its attribute definition id, used later to build
                            ' attribute references that are missing; Add throws if two definitions
                            ' in the block share a tag.
                            Dim AttCol As New Dictionary(Of String, ObjectId)

                            For Each BtObj As ObjectId In BlkTbl
                                Dim DbObj As Entity = BtObj.GetObject(OpenMode.ForRead)
                                If TypeOf DbObj Is AttributeDefinition Then
                                    Dim AttDef As AttributeDefinition = DbObj
                                    AttCol.Add(AttDef.Tag, AttDef.ObjectId)
                                    ' After this loop ColNew holds only the fields the block has
                                    ' no definition for yet; ColTyp keeps all names for the
                                    ' reference loop below.
                                    ColNew.Remove(AttDef.Tag)

                                End If
                            Next

                            ' The block record is opened for write only when some field lacks a
                            ' definition, so blocks that already carry every field are not
                            ' modified.
                            If ColNew.Count > 0 Then

                                BlkTbl.UpgradeOpen()

                                Dim BlkExt As New Extents3d

                                ' The union of the block entities' extents gives a corner to place
                                ' new definitions beside; entities whose extents can't be computed
                                ' are skipped by the empty Catch.
                                For Each BtObj As ObjectId In BlkTbl
                                    Dim DbObj As Entity = BtObj.GetObject(OpenMode.ForRead)
                                    Try
                                        BlkExt.AddExtents(DbObj.GeometricExtents)
                                    Catch ex As Exception

                                    End Try

                                Next

                                ' With height 1.0 and a corner at Y, the new tags sit at Y, Y-1.2,
                                ' Y-2.4, each step being 1.2 times the height.
                                Dim BlkPos As Point3d = BlkExt.UpperRight(False)

                                For Each ColNam As String In ColNew
                                    Using AttDef As New AttributeDefinition
                                        AttDef.SetDatabaseDefaults()
                                        ' Color index 0 is ByBlock, so the new tags take the color
                                        ' of each reference.
                                        AttDef.ColorIndex = 0
                                        AttDef.Position = BlkPos
                                        AttDef.Height = FwdHgt.Text.ToDouble()
                                        AttDef.Tag = ColNam
                                        BlkTbl.AppendEntity(AttDef)
                                        ACtrn.AddNewlyCreatedDBObject(AttDef, True)
                                        BlkPos = New Point3d(BlkPos.X, BlkPos.Y - (AttDef.Height * 1.2), 0)
                                        ' Every name left in ColNew gets an entry here, so the
                                        ' lookup for a missing attribute below always finds its
                                        ' definition.
                                        AttCol.Add(ColNam, AttDef.ObjectId)
                                    End Using
                                Next

                            End If

                            ' The first argument False also returns references reached through
                            ' nesting, but only references picked in FwdSel, and so keys of
                            ' FwdDic, are changed.
                            Dim BlkIds As ObjectIdCollection = BlkTbl.GetBlockReferenceIds(False, True)

                            For Each AttObj As ObjectId In BlkIds

                                Dim AttBlk As BlockReference = AttObj.GetObject(OpenMode.ForWrite)

                                If FwdDic.ContainsKey(AttObj) Then

                                    Dim DatDic As Dictionary(Of String, String) = FwdDic.Item(AttObj)

                                    ' Attributes added to this reference stack from its own
                                    ' upper-right corner moved East by 0.2 times the height; with
                                    ' height 2.0 that offset is 0.4.
                                    Dim AttPos As Point3d = AttBlk.GeometricExtents.UpperRight(False).East(FwdHgt.Text.ToDouble.MultiplyBy(0.2))

                                    For Each ColNam As String In ColTyp

                                        Dim ObjFnd As Boolean = False

                                        ' A matching attribute only gets new text and visibility;
                                        ' its position and height stay as they are.
                                        For Each AttRef As ObjectId In AttBlk.AttributeCollection
                                            Dim DbObj As AttributeReference = AttRef.GetObject(OpenMode.ForRead)
                                            If DbObj.Tag = ColNam Then
                                                DbObj.UpgradeOpen()
                                                DbObj.Visible = FwdVis.Checked
                                                DbObj.TextString = DatDic.Item(ColNam)
                                                ObjFnd = True
                                            End If
                                        Next

                                        ' With no matching attribute a new one is built from the
                                        ' block's definition and transformed by BlockTransform, so
                                        ' it lands where the definition sits in this insert.
                                        If Not ObjFnd Then
                                            Dim AltRef As New AttributeReference()
                                            AltRef.SetDatabaseDefaults(ActDbs)
                                            Dim DbObj As AttributeDefinition = AttCol.Item(ColNam).GetObject(OpenMode.ForRead)
                                            AltRef.SetAttributeFromBlock(DbObj, AttBlk.BlockTransform)
                                            If DatDic.ContainsKey(ColNam) Then AltRef.TextString = DatDic.Item(ColNam)
                                            AltRef.LayerId = AttBlk.LayerId
                                            AltRef.Visible = FwdVis.Checked
                                            ' When FwdTag is checked the definition's placement is
                                            ' overridden and new attributes stack downward beside
                                            ' the reference, each 1.2 heights below the last.
                                            If FwdTag.Checked Then
                                                AltRef.Height = FwdHgt.Text.ToDouble()
                                                AltRef.Position = AttPos
                                                AttPos = New Point3d(AttPos.X, AttPos.Y - (AltRef.Height * 1.2), 0)
                                            End If
                                            AttBlk.AttributeCollection.AppendAttribute(AltRef)
                                            ACtrn.AddNewlyCreatedDBObject(AltRef, True)
                                            ' FieldUpdate runs only after the attribute is
                                            ' appended to the reference and added to the
                                            ' transaction.
                                            AltRef.FieldUpdate(AttBlk.ObjectId)
                                        End If

                                    Next

                                End If

                            Next

                        Next

                        ' One commit covers every block; an exception anywhere leaves the Using
                        ' without Commit and discards all changes.
                        ACtrn.Commit()

                    End Using

                Else

                    MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation, Me.Text)

                End If

            Case "AttDat"

                ' This path reads FwdDic only, so each picked reference is processed whatever rows
                ' remain in the grid.
                If FwdDic.Count > 0 Then

                    Using ACtrn As Transaction = Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction

                        ' The reverse of Data > Attr: each picked reference's attribute values go to
                        ' the fields of its data table named by their tags, a field added for a tag
                        ' the table lacks.
                        For Each AttObj As ObjectId In FwdDic.Keys
                            Dim AttBlk As BlockReference = AttObj.GetObject(OpenMode.ForRead)
                            ' Index 0 is the only table, as FwdSel keeps just references with
                            ' exactly one.
                            EntityData.SetDataDict(AttObj, EntityData.TableList(AttObj)(0), SupExtBlockRef.GetAttributes(AttBlk))
                        Next

                        ACtrn.Commit()

                    End Using

                Else

                    MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation, Me.Text)

                End If

        End Select



        Me.Close()

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Registry key and help topic shared by the load, close and help handlers.
    ''' </summary>
    Private ObjKey As String = "EntDatBlk"
    ''' <summary>
    ''' Saves the height text and both check states so the next opening of the form restores them.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, NameOf(FwdHgt), FwdHgt.Text)
        RegPutValue("MapWorks", ObjKey, NameOf(FwdTag), FwdTag.Checked)
        RegPutValue("MapWorks", ObjKey, NameOf(FwdVis), FwdVis.Checked)
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If ActEdt.DarkTheme Then Me.SetDark(AppUseBlu)

        ' On first use the defaults apply: height 1.0 with both options checked.
        FwdHgt.Text = RegGetValue("MapWorks", ObjKey, NameOf(FwdHgt), "1.0")
        FwdTag.Checked = RegGetValue("MapWorks", ObjKey, NameOf(FwdTag), True)
        FwdVis.Checked = RegGetValue("MapWorks", ObjKey, NameOf(FwdVis), True)

        ' The * entry matches any block name in the selection filter used by FwdSel.
        FwdLst.Items.Add("*")
        FwdLst.Text = "*"

        Using ACtrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            FwdLst.Items.AddRange(SupExtDatabase.ActDbs.BlockList(False, False).ToArray)
            ACtrn.Commit()
        End Using

        ' Accept stays disabled until a selection succeeds.
        Accept.Enabled = False
        Me.KeyPreview = True

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ActEdt.ShowHelp(ObjKey)
    End Sub

    Private Sub FwdDel_Click(sender As Object, e As EventArgs) Handles FwdDel.Click
        FwdGrd.RowDelete()
    End Sub

    Private Sub FwdGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FwdGrd.CurrentCellDirtyStateChanged

        ' Check box edits are committed at once so their new value is stored without leaving the
        ' cell.
        If FwdGrd.IsCurrentCellDirty AndAlso FwdGrd.Columns(FwdGrd.CurrentCell.ColumnIndex).CellType.Equals(GetType(DataGridViewCheckBoxCell)) Then
            FwdGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    Private Sub FwdPrt_Click(sender As Object, e As EventArgs) Handles FwdPrt.Click
        FwdGrd.SendToBrowser("")
    End Sub

    ''' <summary>
    ''' Values read at selection time, keyed by block reference; the data-to-attribute path writes
    ''' these cached values, so table changes made after the pick are not seen.
    ''' </summary>
    Private FwdDic As New Dictionary(Of ObjectId, Dictionary(Of String, String))

    Private Sub FwdSel_Click(sender As Object, e As EventArgs) Handles FwdSel.Click

        ActEdt.FormHide(Me, False)
        ActEdt.WriteMessage($"{vbLf}DS> Select Objects ...")

        Dim TypLst As New List(Of TypedValue)
        TypLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
        ' Only inserts whose block name fits FwdLst.Text, possibly the * wildcard, pass the
        ' filter.
        TypLst.Add(New TypedValue(DxfCode.BlockName, FwdLst.Text))

        Dim FltLst As New SelectionFilter(TypLst.ToArray)
        Dim Response As PromptSelectionResult = ActEdt.GetSelection(FltLst)

        If Response.Status = PromptStatus.OK Then

            Dim ObjLst As New List(Of ObjectId)(Response.Value.GetObjectIds)

            Using ACtrn As Transaction = ActDbs.TransactionManager.StartTransaction

                Dim ObjNam As New List(Of String)

                For Each ObjIdn As ObjectId In ObjLst
                    Dim ObjBlr As BlockReference = ObjIdn.GetObject(OpenMode.ForRead)
                    Dim TblNam As List(Of String) = EntityData.TableList(ObjIdn)
                    ' References with no table or with several tables are skipped, since there is
                    ' no single table to pair with their attributes.
                    If TblNam.Count = 1 Then
                        Dim DatFld As New List(Of String)
                        Dim DatDic As Dictionary(Of String, String) = EntityData.GetDataDict(ObjIdn, TblNam(0))
                        For Each DatPar As KeyValuePair(Of String, String) In DatDic
                            ' Handle is left out of the field list, so the data-to-attribute path
                            ' makes no attribute for it.
                            If Not DatPar.Key.Equals("Handle") Then DatFld.Add(DatPar.Key)
                        Next
                        ' One grid row per block name, from the first reference of that name in
                        ' this pick; ObjNam is local, so picking the same block again adds another
                        ' row.
                        If Not ObjNam.Contains(ObjBlr.Name) Then
                            FwdGrd.Rows.Add(New Object() {ObjBlr.Name, $"{TblNam(0)}({DatFld.Joined(",")})"})
                            ObjNam.Add(ObjBlr.Name)
                        End If
                        ' Assigning through the indexer replaces the entry for a reference picked
                        ' again instead of throwing.
                        FwdDic(ObjIdn) = DatDic
                    End If
                Next

                FwdGrd.Sort(0, "A")

                ACtrn.Commit()

            End Using

            Accept.Enabled = True

        End If

        ' The form comes back whether or not the pick succeeded.
        ActEdt.FormShow(Me, False)
        Accept.Focus()

    End Sub

End Class
