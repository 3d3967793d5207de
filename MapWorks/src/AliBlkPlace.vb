' Places block references along an alignment from a grid in which each row gives a block name,
' station, offset, scale, rotation, layer and attribute text. Rows can be loaded from or saved to
' a delimited .cbp text file, or exchanged through the clipboard and other applications. On
' Accept, in one transaction, it can erase blocks placed earlier for the same alignment, turn each
' row's station and offset into drawing coordinates, and insert the block with its attributes. It
' then tags every new block with extended data that holds the alignment's handle. AliInf holds the
' current alignment and is set from the list, from a pick in the drawing, and again on Accept.
Imports Acd = Autodesk.AutoCAD.DatabaseServices
Imports Ace = Autodesk.AutoCAD.EditorInput
Imports Acg = Autodesk.AutoCAD.Geometry
Imports System.IO
Imports System.Text

Imports DotNetSupp

Public Class AliBlkPlace
#Region " Variable Declarations "
    ''' <summary>
    ''' Accept reloads this from AliLst.Text before use, so a picked alignment only counts through
    ''' the name it writes into the list.
    ''' </summary>
    Private AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Serves as both the registry subkey for saved settings and the help topic key.
    ''' </summary>
    Private ObjKey As String = "AliBlkPlc"
#End Region

#Region " Form Events "
    ''' <summary>
    ''' Runs the whole placement in one document lock and one transaction, so the erase of old
    ''' blocks, the new inserts and the extended data are committed together or not at all.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Accept.Click
        Dim Rtn As Boolean
        Dim StaX As Double
        Dim OfsY As Double

        ' The grid keeps its blank new-entry row, so a count above one means at least one real
        ' data row exists.
        If WrkGrd.RowCount > 1 Then
            ' This application name is both the selection filter for blocks placed earlier and the
            ' extended-data tag on new ones, which is how a later run finds them again.
            Dim RapNam As String = "DSCS_ALIBLKPLC"

            Using DocLck As Autodesk.AutoCAD.ApplicationServices.DocumentLock = AcadDocumentLock()
                Using Trans As Acd.Transaction = ActDbs.TransactionManager.StartTransaction()
                    Dim DbsBlk As Acd.BlockTable = CType(ActDbs.BlockTableId.GetObject(Acd.OpenMode.ForRead), Acd.BlockTable)
                    Dim SpcBlk As Acd.BlockTableRecord = ModelSpace(ActDbs, Acd.OpenMode.ForWrite)

                    AliInf = Alignments.GetInfo(AliLst.Text)

                    If DelOld.Checked Then
                        Dim Fil As New List(Of Acd.TypedValue)
                        Fil.Add(New Acd.TypedValue(1001, RapNam))
                        Dim SSF As New Ace.SelectionFilter(Fil.ToArray)

                        Dim SSR As Ace.PromptSelectionResult = ActEdt.SelectAll(SSF)
                        If SSR.Value IsNot Nothing Then
                            For Each ID As Acd.ObjectId In SSR.Value.GetObjectIds
                                ' Item 0 of the extended data is the 1001 application name and
                                ' item 1 is the 1005 alignment handle written below. Only blocks
                                ' tied to the current alignment are erased, and blocks placed
                                ' along other alignments stay.
                                Dim EolID As Acd.ObjectId = SupExtObjectId.ObjMix2Oid(CType(CType(ID.GetObject(Acd.OpenMode.ForRead), Acd.Entity).
                                                                       GetXDataForApplication(RapNam).AsArray(1), Acd.TypedValue).Value.ToString)
                                If EolID.Equals(AliInf.HorOid) Then
                                    ObjectErase(ActDbs, ID)
                                End If
                            Next
                        End If
                    End If

                    Dim IDs As New List(Of Acd.ObjectId)

                    ' Stops at RowCount - 2 to skip the blank new-entry row.
                    For R = 0 To WrkGrd.RowCount - 2
                        Dim Blk As String = CStr(WrkGrd(0, R).Value)

                        ' A row whose block is not defined in the drawing is reported on the
                        ' command line and skipped, and the rest still go ahead.
                        If BlkLst.Items.Contains(Blk) Then
                            Dim StaV As Double = CDbl(WrkGrd(1, R).Value)
                            Dim OfsV As Double = CDbl(WrkGrd(2, R).Value)
                            Dim ScaV As Double = CDbl(WrkGrd(3, R).Value)
                            Dim RotV As Double = CDbl(WrkGrd(4, R).Value)
                            Dim LayV As String = CStr(WrkGrd(5, R).Value)
                            Dim AttV As String = CStr(WrkGrd(6, R).Value)

                            ' Turns station and offset into drawing coordinates in StaX and OfsY.
                            ' If this returns False, the row is skipped without a message.
                            Rtn = Alignments.PointLocation(AliInf.HorOid, StaV, OfsV, StaX, OfsY)
                            If Rtn Then

                                ' X is taken from OfsY and Y from StaX, so placement depends on
                                ' the order of PointLocation's output arguments. Swapping them
                                ' would place blocks at transposed coordinates.
                                Dim BlkLoc As New Acg.Point3d(OfsY, StaX, 0)

                                Dim PIT As Acd.ObjectId = DbsBlk.Item(Blk)
                                Dim ABT As Acd.BlockTableRecord = CType(PIT.GetObject(Acd.OpenMode.ForRead, False), Acd.BlockTableRecord)

                                Using BRef As New Acd.BlockReference(BlkLoc, DbsBlk.Item(Blk))
                                    ' Defaults are applied first so that the explicit scale,
                                    ' layer, colour and rotation below override them.
                                    BRef.SetDatabaseDefaults()
                                    BRef.ScaleFactors = New Acg.Scale3d(ScaV, ScaV, ScaV)
                                    BRef.LayerId = LayerAdd(ActDbs, LayV, -1)
                                    BRef.ColorIndex = SupExtColor.String2Index("BYBLOCK")
                                    ' The grid holds degrees. For example, 90 becomes π/2, about
                                    ' 1.5708 radians.
                                    BRef.Rotation = GenMath.Deg2Rad(RotV)
                                    ' The reference goes into model space and the transaction
                                    ' before attributes are built, because those attributes take
                                    ' its finished BlockTransform.
                                    SpcBlk.AppendEntity(BRef)
                                    Trans.AddNewlyCreatedDBObject(BRef, True)

                                    'Deal with Attributes
                                    If AttV IsNot Nothing Then
                                        If AttV.Length > 0 Then
                                            If ABT.HasAttributeDefinitions Then
                                                ' Attribute text is a set of TAG:VALUE lines split
                                                ' on line feeds. For example, "NAME:P1" then
                                                ' "DIA:300" sets NAME to P1 and DIA to 300. Only the
                                                ' text between the first and second colon becomes
                                                ' the value.
                                                Dim BAL As String() = AttV.Split(Chr(10))

                                                ' Walks every entity in the block definition, but
                                                ' only attribute definitions yield a reference.
                                                For Each OID As Acd.ObjectId In ABT
                                                    Dim ENT As Acd.Entity = CType(Trans.GetObject(OID, Acd.OpenMode.ForWrite), Acd.Entity)

                                                    If TypeOf ENT Is Acd.AttributeDefinition Then
                                                        Using ATD As Acd.AttributeDefinition = CType(ENT, Acd.AttributeDefinition)
                                                            Using ATR As New Acd.AttributeReference
                                                                ATR.SetDatabaseDefaults()
                                                                ' Uses the reference's transform, so the attribute
                                                                ' follows the scale, rotation and position set
                                                                ' above.
                                                                ATR.SetAttributeFromBlock(ATD, BRef.BlockTransform)

                                                                For Each AV As String In BAL
                                                                    Dim KV As String() = AV.Split(":")
                                                                    ' Tags match without regard to case. A definition
                                                                    ' whose tag is not listed keeps its default text.
                                                                    If KV(0).ToUpper = ATR.Tag.ToUpper Then
                                                                        ATR.TextString = KV(1)
                                                                    End If
                                                                Next

                                                                BRef.AttributeCollection.AppendAttribute(ATR)
                                                                Trans.AddNewlyCreatedDBObject(ATR, True)
                                                            End Using

                                                        End Using
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If

                                    ' New IDs are collected so the extended data can be attached
                                    ' after every row is placed.
                                    IDs.Add(BRef.ObjectId)
                                End Using

                            End If
                        Else
                            EchoString(ActEdt, "DS> Block Definition [" & Blk & "] Does Not Exist!", True)
                        End If
                    Next

                    ' The application name must be registered before extended data under it can be
                    ' assigned to entities.
                    RegAppAdd(ActDbs, RapNam)

                    Using ResBuf As New Acd.ResultBuffer
                        ResBuf.Add(New Acd.TypedValue(1001, RapNam))
                        ' The same buffer, holding the app name and the alignment handle, goes to
                        ' every block placed in this run.
                        ResBuf.Add(New Acd.TypedValue(1005, AliInf.HorOid.Handle))

                        For Each ID As Acd.ObjectId In IDs
                            Dim ENT As Acd.Entity = CType(ID.GetObject(Acd.OpenMode.ForWrite), Acd.Entity)
                            ENT.XData = ResBuf
                        Next
                    End Using

                    Trans.Commit()
                End Using
            End Using

            ' The form closes only after a successful commit.
            Me.Close()
        Else
            MsgBox("No Location Data Found", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' The transaction is disposed without a commit, so reading the alignment info writes nothing.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles AliLst.SelectedIndexChanged
        Using Trans As Acd.Transaction = ActDbs.TransactionManager.StartTransaction()
            AliInf = Alignments.GetInfo(AliLst.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The form is disabled while the user picks in the drawing and enabled again afterwards.
    ''' AliLst.Text is updated only when the pick resolves to a valid alignment.
    ''' </summary>
    Private Sub AliPik_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles AliPik.Click
        Me.Enabled = False

        Dim AliPor As Ace.PromptEntityOptions = New Ace.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        AliPor.SetRejectMessage(vbLf & "DS> Selection Error !")

        Dim AliPrr As Ace.PromptEntityResult = ActEdt.GetEntity(AliPor)
        If AliPrr.Status = Ace.PromptStatus.OK Then
            Dim AliOid As Acd.ObjectId = AliPrr.ObjectId

            Using Trans As Acd.Transaction = ActDbs.TransactionManager.StartTransaction()
                AliInf = Alignments.GetInfo(AliOid)

                If AliInf.HorOid.IsValid Then
                    AliLst.Text = AliInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
        Me.Enabled = True
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Expects a first line starting with "AlreMex CBP", then a row count, then a column-header
    ''' line that is skipped, then one ¦-separated line per row. Any other first line leaves the
    ''' grid cleared and empty.
    ''' </summary>
    Private Sub DatLod_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles DatLod.Click
        Dim OPF As New OpenFileDialog
        OPF.Filter = "Alignment Block Place File (*.cbp)|*.cbp"
        OPF.Title = "Select Data File"

        If OPF.ShowDialog = Windows.Forms.DialogResult.OK Then
            WrkGrd.Rows.Clear()
            WrkGrd.SuspendLayout()

            Dim BlkStr As String = ""

            Using SR As New StreamReader(OPF.FileName, Encoding.Default)
                Dim STR As String = SR.ReadLine

                If STR.StartsWith("AlreMex CBP") Then
                    Dim Num As Integer = GenStrings.ToInteger(SR.ReadLine)
                    ' Pre-sizes the grid with Num empty rows, which the loop below fills by index.
                    WrkGrd.Rows.Add(Num)

                    SR.ReadLine()

                    For R = 0 To Num - 1
                        STR = SR.ReadLine
                        Dim BAL As New List(Of String)(STR.Split("¦"))

                        For W = 0 To BAL.Count - 1
                            ' Field order matches column order. A » marker is turned back into a
                            ' line feed, which restores multi-line attribute text.
                            WrkGrd(W, R).Value = BAL(W).Replace("»", vbLf).Trim
                        Next

                        ' The first row whose block exists in the drawing becomes the block-list
                        ' selection.
                        If BlkStr.Length = 0 Then
                            If BlkLst.Items.Contains(BAL(0)) Then
                                BlkStr = BAL(0)
                            End If
                        End If
                    Next
                End If

                SR.Close()
            End Using

            If BlkStr.Length > 0 Then BlkLst.Text = BlkStr

            WrkGrd.CurrentCell = Nothing
            WrkGrd.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' EndEdit commits any cell still being edited so that it is written too.
    ''' </summary>
    Private Sub DatSav_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles DatSav.Click
        WrkGrd.EndEdit()

        Dim SAF As New SaveFileDialog
        SAF.Filter = "Alignment Block Place File (*.cbp)|*.cbp"
        SAF.Title = "Specify Output File"

        ' With no overwrite prompt and append set to False, an existing file is silently replaced.
        SAF.OverwritePrompt = False
        If SAF.ShowDialog = Windows.Forms.DialogResult.OK Then
            Using SR As New StreamWriter(SAF.FileName, False, Encoding.Default)
                SR.WriteLine("AlreMex CBP 1.0")
                ' The count leaves out the blank new-entry row, which matches what DatLod reads
                ' back.
                SR.WriteLine(Format(WrkGrd.RowCount - 1))
                SR.WriteLine("Block¦Station¦Offset¦Scale¦Rotation¦Layer¦Attributes")

                For R As Integer = 0 To WrkGrd.RowCount - 2
                    For C = 0 To WrkGrd.ColumnCount - 1
                        Dim CVL As String = ""
                        If WrkGrd(C, R).Value IsNot Nothing Then CVL = CStr(WrkGrd(C, R).Value)
                        ' Line feeds become » so that each grid row stays on one line of the file.
                        SR.Write(CVL.Replace(vbLf, "»").Trim)
                        SR.Write(IIf(C < WrkGrd.ColumnCount - 1, "¦", ""))
                    Next

                    SR.WriteLine()
                Next

                SR.Close()
            End Using
        End If
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) _
    Handles Me.FormClosing
        ' Saves the delete-old option, which MainForm_Load reads back with a default of True.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
    Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Me.Load
        If DarkTheme(ActEdt) Then
            Dim MpiFrm As Control = Me
            GenForms.SetDark(MpiFrm, AppSupport.AppUseBlu)
        End If

        ' The product prefix is added to the title only when no debugger is attached.
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))

        Using Trans As Acd.Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim CBX As List(Of String) = Alignments.GetList

            If CBX.Count > 0 Then
                AliLst.Items.AddRange(CBX.ToArray)
                AliLst.SelectedIndex = 0
            End If

            Dim BOL As List(Of String) = BlockList(ActDbs, False, False)
            If BOL.Count > 0 Then
                BlkLst.Items.AddRange(BOL.ToArray)
                BlkLst.SelectedIndex = 0
            End If

            ' Accept and RanBar stay usable only when the drawing has at least one alignment and
            ' one block.
            If CBX.Count = 0 Or BOL.Count = 0 Then
                RanBar.Enabled = False
                Accept.Enabled = False
            End If
        End Using

        ' Lets the form see key presses first, so Escape closes it from any control.
        Me.KeyPreview = True
    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Me.Shown
        If AliLst.Items.Count = 0 Then
            MsgBox("No Alignments Defined!", MsgBoxStyle.Exclamation, Me.Text)
        End If

        If BlkLst.Items.Count = 0 Then
            MsgBox("No Blocks Defined!", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Writes the chosen block into the current row, or into a newly added row when no cell is
    ''' current.
    ''' </summary>
    Private Sub SelBlk_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles SelBlk.Click
        Dim RowIdx As Integer
        If WrkGrd.CurrentCell Is Nothing Then
            RowIdx = WrkGrd.Rows.Add()
        Else
            RowIdx = WrkGrd.CurrentCell.RowIndex
        End If
        WrkGrd(0, RowIdx).Value = BlkLst.Text

        WrkGrd.EndEdit()
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TbrBro_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles TbrBro.Click
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub TbrCpy_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles TbrCpy.Click
        GenDataGrid.Copy(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TbrPst_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles TbrPst.Click
        GenDataGrid.Paste(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

    ''' <summary>
    ''' Commits each edit as soon as the cell changes, so the grid holds current values without the
    ''' user leaving the cell.
    ''' </summary>
    Private Sub WrkGrd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles WrkGrd.CurrentCellDirtyStateChanged
        If WrkGrd.IsCurrentCellDirty Then
            WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' New rows start with scale 1.0 and rotation 0.0. Block, station, offset, layer and attributes
    ''' start empty.
    ''' </summary>
    Private Sub WrkGrd_DefaultValuesNeeded(ByVal sender As Object, ByVal e As DataGridViewRowEventArgs) _
    Handles WrkGrd.DefaultValuesNeeded
        With e.Row
            .Cells("InsBlk").Value = ""
            .Cells("InsSta").Value = ""
            .Cells("InsOfs").Value = ""
            .Cells("InsScl").Value = "1.0"
            .Cells("InsRot").Value = "0.0"
            .Cells("InsLay").Value = ""
            .Cells("InsAtt").Value = ""
        End With
    End Sub
#End Region

End Class
