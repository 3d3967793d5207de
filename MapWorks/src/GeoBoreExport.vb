Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
''' <summary>
''' Dialog that lists borehole blocks found in the drawing and exports a header table and a records
''' table from the holes selected in the list.
''' </summary>
Public Class GeoBoreExport
#Region "Class Wide Variables"

    ''' <summary>
    ''' Stays True until Load has filled and selected the hole list, so CorLst_SelectedIndexChanged
    ''' does not rebuild the field lists once for every item selected during start-up.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Holds upper-cased names and is never cleared, so fields of holes that have since been
    ''' deselected stay listed.
    ''' </summary>
    Private HdrFld As New List(Of String) ' List of Header Fields
    Private HolFld As New List(Of String) ' List of Hole Fields
    Private ObjKey As String = "GeoBorExp"
    ''' <summary>
    ''' Maps each name shown in CorLst to its block; list items are taken from these keys, so
    ''' looking up a listed name always finds an entry.
    ''' </summary>
    Private WrkDic As Dictionary(Of String, ObjectId)

#End Region
#Region "Control Event Handlers"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        '-------------------------------------
        ' Event       : Accept Button Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Process Operation
        '-------------------------------------
        Dim Ins As String       ' Selected Insert
        Dim Fld As String       ' Field Name

        ' With no hole selected the form stays open and nothing is written.
        If CorLst.SelectedItems.Count > 0 Then

            ' Create the Header Table
            Dim FilHdr As New System.Data.DataTable
            FilHdr.TableName = "Header"
            ' The fixed columns come first; selected fields follow in the order the list shows, so
            ' the Up and Down buttons set the output column order.
            FilHdr.Columns.Add("BorNam", GetType(String))
            FilHdr.Columns.Add("BorNor", GetType(String))
            FilHdr.Columns.Add("BorEas", GetType(String))
            FilHdr.Columns.Add("BorElv", GetType(String))
            For Each Fld In HdrLst.SelectedItems
                FilHdr.Columns.Add(Fld, GetType(String))
            Next

            Dim FilHol As New System.Data.DataTable
            FilHol.TableName = "Boreholes"
            FilHol.Columns.Add("BorNam", GetType(String))
            For Each Fld In HolLst.SelectedItems
                FilHol.Columns.Add(Fld, GetType(String))
            Next

            ' The count equals the number of selected holes, and the loop below bumps once per
            ' selected hole.
            ProgressInit(ActEdt, "Processing: ", CorLst.SelectedItems.Count)
            ' Walks by index rather than over SelectedItems so holes are written in the list's
            ' sorted order.
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            For Ndx As Integer = 0 To CorLst.Items.Count - 1
                If CorLst.GetSelected(Ndx) = True Then
                    Ins = CorLst.Items(Ndx) ' Block Name

                    Dim Obj As ObjectId = WrkDic(Ins)
                    EchoString(ActEdt, "DS> Processing Borehole [" & Ins & "]" & StrDup(10, " "), False)

                    ' Create a data row in the header
                    Dim Blk As BlockReference = Obj.GetObject(OpenMode.ForRead)
                    Blk.GetXDataForApplication(GeoBoreSupport.GeoDatNam)
                    GeoBoreSupport.GetBoreHead(WrkDic(Ins))
                    Dim Dat As System.Data.DataTable = GeoBoreSupport.GetBoreData(WrkDic(Ins))

                    ' First Table (Header)
                    Dim FilRow As DataRow = FilHdr.Rows.Add()
                    FilRow("BorNam") = Ins
                    ' Northing is the Y coordinate and Easting is X; ToString follows the current
                    ' culture, so 1234.5 can come out as "1234,5".
                    FilRow("BorNor") = Blk.Position.Y.ToString
                    FilRow("BorEas") = Blk.Position.X.ToString
                    FilRow("BorElv") = Blk.Position.Z.ToString

                    Dim BorHol As Dictionary(Of String, String) = GeoBoreSupport.GetBoreHead(WrkDic(Ins))
                    For Each HolDat In BorHol
                        Dim Fnd As Boolean = False
                        For Each Col As System.Data.DataColumn In FilHdr.Columns
                            ' Field names in the list are upper-cased, so the keys from the hole
                            ' are compared without regard to case; the row indexer then finds the
                            ' column case-insensitively under the default DataTable setting.
                            If Col.ColumnName.ToUpper = HolDat.Key.ToUpper Then
                                Fnd = True
                                Exit For
                            End If
                        Next
                        If Fnd Then FilRow(HolDat.Key) = BorHol(HolDat.Key)
                    Next

                    ' Second Table (Records)
                    For Ndx1 As Integer = 0 To Dat.Rows.Count - 1

                        Dim HolRow As DataRow = FilHol.Rows.Add()
                        HolRow("BorNam") = Ins
                        For Each Col As System.Data.DataColumn In Dat.Columns
                            ' Contains ignores case by default, so data columns match the
                            ' upper-cased selected names; columns that are not selected are
                            ' dropped.
                            If FilHol.Columns.Contains(Col.ColumnName) Then
                                HolRow(Col.ColumnName) = Dat.Rows(Ndx1)(Col.ColumnName).ToString
                            End If
                        Next
                    Next

                    ProgressBump(ActEdt)
                End If
            Next
                Trans.Commit()
            End Using
            ProgressStop(ActEdt)

            ' Create Excel Sheets from Tables
            If OptExl.Checked = True Then

                ' --- Export to Excel Spreadsheet
                Dim App As Object
                Try
                    ' Attaches to an Excel instance that is already running; if none is running
                    ' this throws and no sheet is made.
                    App = GetObject(, "Excel.Application")
                    ' Worksheets.Add makes the new sheet active in the active workbook; naming it
                    ' the same as an existing sheet raises an error, which is caught below.
                    App.Worksheets.Add.Name = FilHdr.TableName
                    With App
                        .Worksheets(FilHdr.TableName).Activate()
                        GenDataTable.SaveClip(FilHdr)
                        ' Paste goes to the active sheet, so the sheet must be activated before
                        ' the table is placed on the clipboard and pasted.
                        .ActiveSheet.Paste()
                        ' After Paste the selection is the pasted range, so only the pasted
                        ' columns are resized.
                        .Selection.Columns.AutoFit()

                        .Worksheets.Add.Name = FilHol.TableName
                        .Worksheets(FilHol.TableName).Activate()
                        GenDataTable.SaveClip(FilHol)
                        .ActiveSheet.Paste()
                        .Selection.Columns.AutoFit()
                    End With

                Catch Ex As System.Exception
                    ' A failure after the first sheet leaves the Header sheet in the workbook.
                    EchoString(ActEdt, "DS> Error Creating or Populating Sheets", True)
                Finally
                    ' Only drops this reference; Excel itself stays open.
                    App = Nothing
                End Try
            Else

                ' --- Export to Data Files
                Select Case FmtLst.SelectedIndex
                    ' These indexes follow the order of FmtLst's items; with no format chosen
                    ' nothing is written.
                    Case 0 ' CSV
                        ' The folder text is joined with a separator added when it lacks one;
                        ' "C:\Out" and "C:\Out\" both give "C:\Out\header.csv".
                        GenDataTable.SaveCSV(FilHdr, System.IO.Path.Combine(FolVal.Text, "header.csv"))
                        GenDataTable.SaveCSV(FilHol, System.IO.Path.Combine(FolVal.Text, "borehole.csv"))
                    Case 1 ' HTM
                        GenDataTable.SaveHTML(FilHdr, System.IO.Path.Combine(FolVal.Text, "header.htm"))
                        GenDataTable.SaveHTML(FilHol, System.IO.Path.Combine(FolVal.Text, "borehole.htm"))
                    Case 2 ' XML
                        GenDataTable.SaveXML(FilHdr, System.IO.Path.Combine(FolVal.Text, "header.xml"))
                        GenDataTable.SaveXML(FilHol, System.IO.Path.Combine(FolVal.Text, "borehole.xml"))
                End Select
            End If

            ' Closing runs FormClosing, which stores the export options.
            Me.Close()
        Else
            MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        '-------------------------------------
        ' Event       : Cancel Button Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Cancel and Exit
        '-------------------------------------

        Me.Close()

    End Sub
    ''' <summary>
    ''' Runs on every selection change and reads every selected hole, so cost grows with the
    ''' selection; SetSelected calls elsewhere fire it once per item.
    ''' </summary>
    Private Sub CorLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CorLst.SelectedIndexChanged
        '-------------------------------------
        ' Event       : Holes Found Selection Changed
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Reload Fields from Checked Borehole Blocks and Arrange Lists
        '-------------------------------------
        If IsInit = False Then

            ProgressInit(ActEdt, "Evaluating: ", CorLst.SelectedItems.Count)
            For Ndx As Integer = 0 To CorLst.Items.Count - 1
                If CorLst.GetSelected(Ndx) = True Then
                    Dim Ins As String = CorLst.Items(Ndx)
                    Dim BorHdr As Dictionary(Of String, String) = GeoBoreSupport.GetBoreHead(WrkDic(Ins))
                    For Each Dat In BorHdr
                        ' Upper-casing makes a field spelt differently in two holes appear once.
                        Dim Fld As String = Dat.Key.ToUpper
                        If HdrFld.Contains(Fld) = False Then HdrFld.Add(Fld)
                    Next

                    Dim BorHol As System.Data.DataTable = GeoBoreSupport.GetBoreData(WrkDic(Ins))
                    For Each Col As System.Data.DataColumn In BorHol.Columns
                        Dim Fld As String = Col.ColumnName.ToUpper
                        If HolFld.Contains(Fld) = False Then HolFld.Add(Fld)
                    Next
                    ProgressBump(ActEdt)
                End If
            Next
            ProgressStop(ActEdt)

            ' Update Lists
            HdrLst.Items.Clear()
            ' Rebuilding the list in first-seen order and selecting all discards any reordering or
            ' deselection the user made.
            HdrLst.Items.AddRange(HdrFld.ToArray)
            ' The handlers ignore their arguments, so passing Nothing is enough.
            HdrAll_Click(Nothing, Nothing)

            HolLst.Items.Clear()
            HolLst.Items.AddRange(HolFld.ToArray)
            HolAll_Click(Nothing, Nothing)
        End If

    End Sub
    Private Sub FolSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FolSel.Click
        '-------------------------------------
        ' Event       : Folder Select Button Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Select Output Folder
        '-------------------------------------

        ' Create a browser object
        Using Browser As New FolderBrowserDialog

            ' Set the Properties
            Browser.Description = "Select Folder"
            Browser.ShowNewFolderButton = False
            If FolVal.Text.Length > 0 Then Browser.SelectedPath = FolVal.Text

            ' Browse
            If Browser.ShowDialog = Windows.Forms.DialogResult.OK Then
                FolVal.Text = Browser.SelectedPath
            End If
        End Using

    End Sub
    Private Sub HdrAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HdrAll.Click
        '-------------------------------------
        ' Event       : Field Name All Button Clicked
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Select All
        '-------------------------------------

        For Ndx As Integer = 0 To HdrLst.Items.Count - 1
            HdrLst.SetSelected(Ndx, True)
        Next

    End Sub
    Private Sub HdrDnn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HdrDnn.Click
        '-------------------------------------
        ' Event       : Field Name Down Button Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Move Field Down
        '-------------------------------------
        If HdrLst.SelectedIndex >= 0 AndAlso HdrLst.SelectedIndex < HdrLst.Items.Count - 1 Then
            ' Swaps the first selected field with the one below it: with A,B,C and B selected, C
            ' is inserted ahead of B and its old copy removed, giving A,C,B.
            HdrLst.Items.Insert(HdrLst.SelectedIndex, HdrLst.Items(HdrLst.SelectedIndex + 1))
            HdrLst.Items.RemoveAt(HdrLst.SelectedIndex + 1)
        End If

    End Sub
    Private Sub HdrNon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HdrNon.Click
        '-------------------------------------
        ' Event       : Field Name None Button Clicked
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Select None
        '-------------------------------------

        For Ndx As Integer = 0 To HdrLst.Items.Count - 1
            HdrLst.SetSelected(Ndx, False)
        Next
    End Sub
    Private Sub HdrUpp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HdrUpp.Click
        '-------------------------------------
        ' Event       : Field Name Up Button Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Move Field Up
        '-------------------------------------
        If HdrLst.SelectedIndex > 0 Then
            ' Swaps the first selected field with the one above it: with A,B,C and C selected, B
            ' is inserted after C and the old B removed, giving A,C,B.
            HdrLst.Items.Insert(HdrLst.SelectedIndex + 1, HdrLst.Items(HdrLst.SelectedIndex - 1))
            HdrLst.Items.RemoveAt(HdrLst.SelectedIndex - 1)
        End If

    End Sub
    Private Sub HolAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HolAll.Click
        '-------------------------------------
        ' Event       : Field Name All Button Clicked
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Select All
        '-------------------------------------

        For Ndx As Integer = 0 To HolLst.Items.Count - 1
            HolLst.SetSelected(Ndx, True)
        Next

    End Sub
    Private Sub HolDnn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HolDnn.Click
        '-------------------------------------
        ' Event       : Field Name Down Button Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Move Field Down
        '-------------------------------------
        If HolLst.SelectedIndex >= 0 AndAlso HolLst.SelectedIndex < HolLst.Items.Count - 1 Then
            HolLst.Items.Insert(HolLst.SelectedIndex, HolLst.Items(HolLst.SelectedIndex + 1))
            HolLst.Items.RemoveAt(HolLst.SelectedIndex + 1)
        End If

    End Sub
    Private Sub HolNon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HolNon.Click
        '-------------------------------------
        ' Event       : Field Name None Button Clicked
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Select None
        '-------------------------------------

        For Ndx As Integer = 0 To HolLst.Items.Count - 1
            HolLst.SetSelected(Ndx, False)
        Next
    End Sub
    Private Sub HolUpp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HolUpp.Click
        '-------------------------------------
        ' Event       : Field Name Up Button Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Move Field Up
        '-------------------------------------
        If HolLst.SelectedIndex > 0 Then
            ' Same swap as HdrUpp_Click, applied to the hole field list.
            HolLst.Items.Insert(HolLst.SelectedIndex + 1, HolLst.Items(HolLst.SelectedIndex - 1))
            HolLst.Items.RemoveAt(HolLst.SelectedIndex - 1)
        End If

    End Sub
    ''' <summary>
    ''' Runs on every close, including Cancel; the folder is not stored and comes from Prefix on
    ''' each load.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        '---------------------------------------
        ' Event         : Form Closing Event
        ' Arguments     : Sender and Arguments
        ' Action        : Save to Registry
        '---------------------------------------

        GenRegistry.RegPutValue("MapWorks", ObjKey, "OptExl", OptExl.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OptFil", OptFil.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FmtLst", FmtLst.SelectedIndex)

    End Sub
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '---------------------------------------
        ' Event       : Form Load Event
        ' Arguments   : Sender and EventArgs
        ' Action      : Initializes the form
        '---------------------------------------

        ' Apply Dark Theme if needed
        Dim Ctl As Control
        If DarkTheme(ActEdt) = True Then
            ' Ctl is passed in place of Me itself.
            Ctl = Me : GenForms.SetDark(Ctl, AppSupport.AppUseBlu)
        End If

        ' Set the Form Text
        If System.Diagnostics.Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text

        ' Get Settings from Registry
        OptExl.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OptExl", True)
        OptFil.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OptFil", False)
        ' A stored value of -1 clears the choice; a value of 3 or more throws.
        FmtLst.SelectedIndex = GenRegistry.RegGetValue("MapWorks", ObjKey, "FmtLst", 0)

        ' Select Objects from Drawing
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Get the Items from the Drawing
            WrkDic = GeoBoreSupport.CoresInDrawing()

            ' Update the List
            If WrkDic.Count > 0 Then
                For Each Ins In WrkDic
                    CorLst.Items.Add(Ins.Key)
                Next
                ' Sorting after the adds reorders the items; later lookups go by name, so the
                ' order change does no harm.
                CorLst.Sorted = True
            End If
            Trans.Commit()
        End Using

        ' Runs while IsInit is True, so selecting every hole triggers no field rebuild.
        SelAll_Click(Nothing, Nothing)
        FolVal.Text = Prefix(ActEdt)

        ' Clear Init Flag and 'Force Event
        IsInit = False
        ' One rebuild of the field lists after all holes are selected.
        CorLst_SelectedIndexChanged(Nothing, Nothing)

    End Sub
    Private Sub OptFil_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptFil.CheckedChanged
        '-------------------------------------
        ' Event         : Option Checked Change
        ' Arguments     : Sender and Arguments
        ' Action        : Enable Folder and Format Controls
        '-------------------------------------

        FolLbl.Enabled = OptFil.Checked
        FolSel.Enabled = OptFil.Checked
        FmtLbl.Enabled = OptFil.Checked
        FmtLst.Enabled = OptFil.Checked

    End Sub
    Private Sub SelAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelAll.Click
        '-------------------------------------
        ' Event       : Holes Select All Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Select All
        '-------------------------------------

        For Ndx As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(Ndx, True)
        Next
    End Sub
    Private Sub SelNon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelNon.Click
        '-------------------------------------
        ' Event       : Holes Select None Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Select None
        '-------------------------------------

        For Ndx As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(Ndx, False)
        Next

    End Sub
    ''' <summary>
    ''' Only adds picked holes to the current selection; holes not picked keep their state.
    ''' </summary>
    Private Sub SelDwg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelDwg.Click
        '-------------------------------------
        ' Event       : Select in Drawing Button Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Add Select in Drawing Value
        '-------------------------------------
        FormHide(ActEdt, Me, False)

        ' Select Objects from Drawing with XData
        Dim XDatLst As New List(Of TypedValue)
        EchoString(ActEdt, "DS> Select Boreholes Process ...", True)
        XDatLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
        ' Only block references carrying XData under GeoDatNam can be picked.
        XDatLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, GeoBoreSupport.GeoDatNam))
        Dim XDatFil As New SelectionFilter(XDatLst.ToArray)
        Dim Rs As PromptSelectionResult = ActEdt.GetSelection(XDatFil)

        ' Release Dialog
        If Rs.Status = PromptStatus.OK Then

            ' Get a List of the Selection IDs
            Dim SelLst As New List(Of ObjectId)(Rs.Value.GetObjectIds)

            ' Select the block Until End
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each ItmId As ObjectId In SelLst

                    ' Get the Record Name for this Selected Item Value
                    Dim VarVal As String = GenStrings.SplitLast(CType(ItmId.GetObject(OpenMode.ForRead), BlockReference).GetXDataForApplication(GeoBoreSupport.GeoDatNam).AsArray(1).Value.ToString, "¦")

                    ' Match the Value with the Names in the List
                    For Ndx As Integer = 0 To CorLst.Items.Count - 1
                        ' The picked name is upper-cased and compared exactly, so it matches only
                        ' upper-case list entries; each match fires a field rebuild.
                        If CorLst.Items(Ndx) = VarVal.ToUpper Then CorLst.SetSelected(Ndx, True)
                    Next
                Next
                Trans.Commit()
            End Using
        End If

        FormShow(ActEdt, Me, False)

    End Sub
    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        '-------------------------------------
        ' Event       : Show Help Button Click
        ' Arguments   : Sender and Arguments
        ' Returns     : None
        ' Action      : Show Help
        '-------------------------------------

        ShowHelp(ActEdt, ObjKey)

    End Sub
#End Region
End Class
