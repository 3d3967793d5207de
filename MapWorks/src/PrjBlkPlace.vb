' Places block references in the active drawing, one for each row of a CSV file. Choosing a file
' loads WrkDat and fills each combo box with the existing blocks or layers plus every column name
' in brackets, preselecting columns whose names suggest a role. On Accept, each row takes its
' block name, easting, northing, elevation, scale, rotation and layer either as typed or from the
' bracketed column. The point goes through a ProjectX built from "LL84" and DwgCod, and the block
' is inserted with attribute values from columns that match its tags. A missing block definition
' is created on demand, and the rotation and scale entries are kept in the registry between
' sessions.
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Public Class PrjBlkPlace

    ''' <summary>
    ''' Set during form load from the drawing's code and passed as the second argument to ProjectX
    ''' for every placement run.
    ''' </summary>
    Dim DwgCod As String = ""
    ''' <summary>
    ''' Accept refuses to run while this is zero; it is set from the drawing's block list at load
    ''' and raised by one for each block built with BlkBld.
    ''' </summary>
    Dim BlkCnt As Integer = 0
    ''' <summary>
    ''' Used both as the registry subkey for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "PrjBlkPlc"
    ''' <summary>
    ''' Stays empty until a CSV file is chosen, so Accept reports an error before any file is
    ''' loaded.
    ''' </summary>
    Dim WrkDat As New DataTable

#Region "Actions"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' check data
        Dim ChkMsg As String = ""
        ' The checks run in order and only the first failure is reported; elevation, scale,
        ' rotation and layer are not checked here.
        If WrkDat.Rows.Count = 0 Then
            ChkMsg = "No Data Records Loaded From File"
        ElseIf BlkCnt = 0 Then
            ChkMsg = "No Block Defintions Available"
        ElseIf GenStrings.IsInvalid(BlkHor.Text) Then
            ChkMsg = "No Easting Coordinate Field Selected"
        ElseIf GenStrings.IsInvalid(BlkVer.Text) Then
            ChkMsg = "No Nothing Coordinate Field Selected"
        End If

        ' valid data
        If GenStrings.IsInvalid(ChkMsg) Then

            ' change datum to LL84
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Processing: ", WrkDat.Rows.Count)
            ' All rows share this one transaction, so the inserts are committed together once the
            ' loop ends.
            Using Trans = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                Using ProjTfm As New ProjectX("LL84", DwgCod)
                    For Each WrkRow As DataRow In WrkDat.Rows

                        ' define name
                        Dim UseNam As String = BlkNam.Text
                        ' Text wrapped in brackets counts as a column reference and must match "["
                        ' plus the column name plus "]" exactly, case included; if no column
                        ' matches, the typed text is kept as the block name.
                        If BlkNam.Text.StartsWith("[") Then
                            For Fld = 0 To WrkDat.Columns.Count - 1
                                If "[" & WrkDat.Columns(Fld).ColumnName & "]" = BlkNam.Text Then UseNam = WrkRow(Fld).ToString : Exit For
                            Next
                        End If

                        ' check name created
                        If GenStrings.IsValid(UseNam) = False Then GoTo BumpStep

                        ' define point
                        Dim PntHor As Double = GenStrings.ToDouble(BlkHor.Text)
                        ' With BlkHor set to "[Easting]" and a row holding "512345.6" in that
                        ' column, PntHor becomes 512345.6; without brackets the number typed in
                        ' the box is used for every row.
                        If BlkHor.Text.StartsWith("[") Then
                            For Fld = 0 To WrkDat.Columns.Count - 1
                                If "[" & WrkDat.Columns(Fld).ColumnName & "]" = BlkHor.Text Then PntHor = GenStrings.ToDouble(WrkRow(Fld).ToString) : Exit For
                            Next
                        End If

                        Dim PntVer As Double = GenStrings.ToDouble(BlkVer.Text)
                        If BlkVer.Text.StartsWith("[") Then
                            For Fld = 0 To WrkDat.Columns.Count - 1
                                If "[" & WrkDat.Columns(Fld).ColumnName & "]" = BlkVer.Text Then PntVer = GenStrings.ToDouble(WrkRow(Fld).ToString) : Exit For
                            Next
                        End If

                        Dim PntElv As Double = GenStrings.ToDouble(BlkElv.Text)
                        If BlkElv.Text.StartsWith("[") Then
                            For Fld = 0 To WrkDat.Columns.Count - 1
                                If "[" & WrkDat.Columns(Fld).ColumnName & "]" = BlkElv.Text Then PntElv = GenStrings.ToDouble(WrkRow(Fld).ToString) : Exit For
                            Next
                        End If

                        ' define scale
                        Dim UseScl As Double = GenStrings.ToDouble(BlkScl.Text)
                        If BlkScl.Text.StartsWith("[") Then
                            For Fld = 0 To WrkDat.Columns.Count - 1
                                If "[" & WrkDat.Columns(Fld).ColumnName & "]" = BlkScl.Text Then UseScl = GenStrings.ToDouble(WrkRow(Fld).ToString) : Exit For
                            Next
                        End If

                        ' define rotation
                        Dim UseRot As Double = GenStrings.ToDouble(BlkRot.Text)
                        If BlkRot.Text.StartsWith("[") Then
                            For Fld = 0 To WrkDat.Columns.Count - 1
                                If "[" & WrkDat.Columns(Fld).ColumnName & "]" = BlkRot.Text Then UseRot = GenStrings.ToDouble(WrkRow(Fld).ToString) : Exit For
                            Next
                        End If

                        ' define layer
                        Dim UseLay As String = BlkLay.Text
                        If BlkLay.Text.StartsWith("[") Then
                            For Fld = 0 To WrkDat.Columns.Count - 1
                                If "[" & WrkDat.Columns(Fld).ColumnName & "]" = BlkLay.Text Then UseLay = WrkRow(Fld).ToString : Exit For
                            Next
                        End If

                        ' check block exists
                        Dim NewBlk As BlockTableRecord = FetchOrAppendProjectionsBlock(UseNam, OpenMode.ForWrite)
                        ' A name taken from a row that is not yet defined in the drawing gets a
                        ' new definition from FetchOrAppendProjectionsBlock, which uses its own
                        ' nested transaction.
                        If NewBlk IsNot Nothing Then

                            ' create dictionary
                            Dim FldLst As List(Of String) = SupExtBlockRec.TagList(NewBlk)
                            ' Maps attribute tags to row values, matching tag and column names
                            ' without regard to case; the first matching column wins, and a
                            ' repeated tag keeps its first value.
                            Dim NewDic As New Dictionary(Of String, String)
                            For Each Fld In FldLst
                                For ScnFld = 0 To WrkDat.Columns.Count - 1
                                    If WrkDat.Columns(ScnFld).ColumnName.ToUpper = Fld.ToUpper Then
                                        Dim UseVal As String = WrkRow(ScnFld)
                                        If NewDic.ContainsKey(Fld) = False Then NewDic.Add(Fld, UseVal)
                                        Exit For
                                    End If
                                Next
                            Next

                            ' transform
                            ProjTfm.TransformXYZ(PntHor, PntVer, PntElv)

                            ' insert blocks
                            Dim NewBRf As BlockReference = SupExtBlockRec.AddInsert(SupExtEditor.ActSpc, NewBlk, New Point3d(PntHor, PntVer, PntElv), UseScl, UseRot, NewDic)
                            ' The layer is looked up or added by name through LayerAdd, so a layer
                            ' named in a row that does not yet exist still gets used.
                            NewBRf.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, UseLay, -1)

                        End If

' Rows skipped for an empty name also jump here, so the progress meter still advances once per
' row.
BumpStep:
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

                    Next
                End Using
                ' Commits only after the projection object has been disposed at the end of its
                ' Using block.
                Trans.Commit()
            End Using
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            ' The form closes only after a completed run; a failed check leaves it open for
            ' correction.
            Me.Close()
        Else
            MsgBox(ChkMsg, vbExclamation)
        End If

    End Sub

    ''' <summary>
    ''' Returns the named block definition opened in OpnMod, or creates it with a marker shape and
    ''' one text line for each CSV column name. The geometry is described as strings that
    ''' SupExtBlockRec.AddStrings turns into entities.
    ''' </summary>
    Private Function FetchOrAppendProjectionsBlock(ByVal UseNam As String, ByVal OpnMod As OpenMode) As BlockTableRecord

        ' initialise
        Dim NewBlk As BlockTableRecord = Nothing

        ' check block definition exists
        Using Trans = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
            ' Opened for write because a new record may have to be added to the block table.
            Dim BlkCol As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)
            If BlkCol.Has(UseNam) = True Then
                NewBlk = BlkCol(UseNam).GetObject(OpnMod)
            Else

                ' create new block
                NewBlk = New BlockTableRecord
                NewBlk.Name = UseNam
                BlkCol.Add(NewBlk)
                ' The new record is added to the block table and registered with the transaction
                ' before any geometry is appended to it.
                Trans.AddNewlyCreatedDBObject(NewBlk, True)

                ' append geometry
                Dim LinDat As New List(Of String)
                LinDat.Add("LL,0,-1.0,0.0,1.0,0.0")
                LinDat.Add("LL,0,0.0,-1.0,0.0,1.0")
                LinDat.Add("LC,0,0.0,0.0,0.5")

                ' append text to describe
                Dim TxtPos As Integer = 0
                ' TxtPos is an Integer, so subtracting 1.6 rounds each time: the text offsets run
                ' 0, -2, -4 and so on.
                For Each Fld As System.Data.DataColumn In WrkDat.Columns
                    LinDat.Add("TA,255,1.2," & TxtPos.ToString & "," & Fld.ColumnName & ",1.0,BL")
                    TxtPos = TxtPos - 1.6
                Next

                ' add geometry
                SupExtBlockRec.AddStrings(NewBlk, LinDat)

            End If
            Trans.Commit()
        End Using

        ' return value
        Return NewBlk

    End Function

    ''' <summary>
    ''' Builds a new block named with a date-time key, adds it to the name list, selects it and
    ''' enables Accept. Its text lines come from WrkDat's columns, and this button is only enabled
    ''' after a file is loaded.
    ''' </summary>
    Private Sub BlkBld_Click(sender As Object, e As EventArgs) Handles BlkBld.Click

        ' create new block
        Dim BlkKey As String = GenDateTime.DateTimeKey(Nothing)
        FetchOrAppendProjectionsBlock(BlkKey, OpenMode.ForRead)
        BlkNam.Items.Add(BlkKey)
        BlkNam.Text = BlkKey
        BlkCnt += 1
        BlkNam.Focus()
        Accept.Enabled = True

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loading a file rebuilds every combo list from scratch, so entries from an earlier file do
    ''' not remain.
    ''' </summary>
    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Dim FilDlg As New OpenFileDialog
        With FilDlg
            .Filter = "Comma Separated Values File (*.csv)|*.csv"
            .Title = "Select Data File"
        End With
        If FilDlg.ShowDialog = DialogResult.OK Then

            ' load data table
            GenDataTable.LoadCSV(WrkDat, FilDlg.FileName)
            FilNam.Text = FilDlg.FileName

            ' clear lists
            BlkNam.Items.Clear()
            BlkHor.Items.Clear()
            BlkVer.Items.Clear()
            BlkElv.Items.Clear()
            BlkScl.Items.Clear()
            BlkRot.Items.Clear()
            BlkLay.Items.Clear()

            ' add existing blocks and layers
            Using ScnTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                ' Existing block and layer names go in first, so the bracketed column entries
                ' added below follow them in each list.
                BlkNam.Items.AddRange(SupExtDatabase.BlockList(SupExtDatabase.ActDbs, False, False).ToArray)
                BlkLay.Items.AddRange(SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False).ToArray)
                ScnTrn.Commit()
            End Using

            ' add fields to lists
            Dim ScnBlk As Boolean = True
            Dim ScnLay As Boolean = True
            For Each Fld As System.Data.DataColumn In WrkDat.Columns
                Dim FldNam As String = Fld.ColumnName
                BlkNam.Items.Add("[" & FldNam & "]")
                BlkHor.Items.Add("[" & FldNam & "]")
                ' Each column is tested in turn, so a later match replaces an earlier one: with
                ' columns "Longitude" then "Easting", BlkHor ends as "[Easting]". A BLOCKNAME or
                ' layer match also clears the flag that would otherwise choose the last list item
                ' or "PROJECTIONS".
                If FldNam.ToUpper = "BLOCKNAME" Then BlkNam.Text = "[" & FldNam & "]" : ScnBlk = False
                If FldNam.ToUpper.Contains("EAST") Or FldNam.ToUpper.Contains("LONG") Then BlkHor.Text = "[" & FldNam & "]"
                BlkVer.Items.Add("[" & FldNam & "]")
                If FldNam.ToUpper.Contains("NORTH") Or FldNam.ToUpper.Contains("LAT") Then BlkVer.Text = "[" & FldNam & "]"
                BlkElv.Items.Add("[" & FldNam & "]")
                If FldNam.ToUpper.Contains("ELEV") Or FldNam.ToUpper.Contains("HGT") Then BlkElv.Text = "[" & FldNam & "]"
                BlkScl.Items.Add("[" & FldNam & "]")
                If FldNam.ToUpper.Contains("SCALE") Then BlkScl.Text = "[" & FldNam & "]"
                BlkRot.Items.Add("[" & FldNam & "]")
                If FldNam.ToUpper.Contains("ROTAT") Then BlkRot.Text = "[" & FldNam & "]"
                BlkLay.Items.Add("[" & FldNam & "]")
                If FldNam.ToUpper.Contains("LAYER") Then BlkLay.Text = "[" & FldNam & "]" : ScnLay = False
            Next

            ' select last item by default for name
            If ScnBlk Then BlkNam.SelectedIndex = BlkNam.Items.Count - 1

            ' select projections layer
            If ScnLay Then BlkLay.Text = "PROJECTIONS"

            ' enable build button
            BlkBld.Enabled = True

        End If
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Runs on every close, including Cancel and after Accept, so the last rotation and scale
    ''' entries are saved.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkRot", BlkRot.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkScl", BlkScl.Text)
    End Sub

    ''' <summary>
    ''' Restores the saved rotation and scale, falling back to 0.0 and 50.0, then counts the
    ''' drawing's existing blocks.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' set form theme
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' retrieve registry settings
        BlkRot.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkRot", "0.0")
        BlkScl.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkScl", "50.0")

        ' add to block list
        Using Trans = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
            Dim BlkLst As List(Of String) = SupExtDatabase.BlockList(SupExtDatabase.ActDbs, False, False)
            If BlkLst.Count > 0 Then BlkNam.Items.AddRange(BlkLst.ToArray) : BlkCnt = BlkLst.Count
            ' Read only once here, so a drawing code changed while the form is open is not picked
            ' up by Accept.
            DwgCod = Project.DwgCodeGet
            Trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Runs after the form is visible, so the warning appears over it when the drawing has no
    ''' blocks to choose from.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        ' if no blocks in library, warn user with popup
        If BlkNam.Items.Count = 0 Then MsgBox("No Blocks Found!" & vbCrLf & vbCrLf & "After loading file, use" & vbCrLf & "[B] button to build one.", vbExclamation, Me.Text)

    End Sub

    ''' <summary>
    ''' Opens the help topic keyed by ObjKey.
    ''' </summary>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

#End Region

End Class
