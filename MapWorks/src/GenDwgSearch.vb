' Lets the user gather drawing files, either by searching a top folder recursively for the checked
' extension patterns or from an explicit file list. Each drawing is then opened as a side database
' so its model space can be read, and results go into the grid. Form settings are saved to the
' registry on closing and read back on load under the same key names. The Load and FormClosing
' handlers must agree on how an extension list item maps to its registry value name.
Imports MapWorks
Imports System.IO
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.Geometry

Imports DotNetSupp
Imports TaltaZa.SupExtDatabase
Imports TaltaZa.SupExtEditor


Namespace Global.MapWorks
Public Class GenDwgSearch
    ''' <summary>
    ''' Registry subkey shared by the load and closing handlers, and also the help topic key passed
    ''' to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PntFilHar"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim ErrStr As String = ""
        Dim HnsLst As New List(Of String)
        Dim EnqLst As New List(Of String)

        If SrcTab.SelectedIndex = 0 Then
            If ExtLst.CheckedItems.Count > 0 Then
                If GenStrings.IsValid(TopFol.Text) Then
                    For Each FilExt As String In ExtLst.CheckedItems
                        ' Takes the five characters before the closing parenthesis as the search
                        ' pattern, e.g. "Civil3D Drawings (*.dwg)" gives "*.dwg".
                        Dim FilTyp As String = FilExt.Substring(FilExt.Length - 6, 5)
                        Try
                            Dim FilArr() As String = Directory.GetFiles(TopFol.Text, FilTyp, SearchOption.AllDirectories)
                            EnqLst.AddRange(FilArr)
                        Catch ex As IOException
                            ErrStr = ex.Message
                            Exit For
                        Catch ex As UnauthorizedAccessException
                            ErrStr = ex.Message
                            Exit For
                        Catch ex As ArgumentException
                            ErrStr = ex.Message
                            Exit For
                        End Try
                    Next
                Else
                    ErrStr = "No Top Folder Specified"
                End If
            Else
                ErrStr = "No File Extensions Checked"
            End If
        ElseIf SrcTab.SelectedIndex = 1 Then
            If FilLst.Items.Count > 0 Then
                For Each FilStr As String In FilLst.Items
                    EnqLst.Add(FilStr)
                Next
            Else
                ErrStr = "No Search Files Selected"
            End If
        End If

        ' An empty ErrStr means gathering succeeded; only then are the files examined.
        If Not GenStrings.IsValid(ErrStr) Then
            If EnqLst.Count > 0 Then
                For Each FilStr As String In EnqLst
                    ' Only drawings are opened here; XML files are collected but pass through
                    ' without any action.
                    If Path.GetExtension(FilStr).ToUpper = ".DWG" Then
                        Dim SkpStr As String = ""
                        ' The checks run in order and only the first matching reason is reported,
                        ' so a missing file is never tested for a lock or its version.
                        If Not File.Exists(FilStr) Then
                            SkpStr = "Skipped, Drawing File Missing!"
                        ElseIf File.Exists(Path.ChangeExtension(FilStr, "dwl")) Then
                            SkpStr = "Skipped, Drawing Lock Found!"
                        ElseIf (File.GetAttributes(FilStr) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                            SkpStr = "Skipped, Drawing is Read Only!"
                        ElseIf SupExtDrawing.DwgVersInt(FilStr) > VersionNum(ActEdt) Then
                            SkpStr = "Skipped, Drawing Version Higher!"
                        End If

                        If SkpStr.Length = 0 Then
                            Dim RetStr As String = ""
                            ' The active document's database is kept so it can be restored as the
                            ' working database after the side database is read.
                            Dim DwgDtb As Database = Core.Application.DocumentManager.MdiActiveDocument.Database
                            ' The side database is created without a default drawing and with no
                            ' document attached, and is then filled from the file with read
                            ' sharing.
                            Using AppDwg As New Database(False, True)
                                AppDwg.ReadDwgFile(FilStr, FileShare.Read, False, Nothing)
                                Using Acttrn As Transaction = AppDwg.TransactionManager.StartTransaction
                                    ' Switching the working database makes database-dependent
                                    ' calls inside the loop resolve against the opened drawing.
                                    HostApplicationServices.WorkingDatabase = AppDwg
                                    Dim ActMod As BlockTableRecord = ModelSpace(AppDwg, OpenMode.ForRead)
                                    For Each DtbOid As ObjectId In ActMod
                                        Dim ObjNam As String = DtbOid.ObjectClass.Name

                                    Next
                                End Using
                            End Using
                            HostApplicationServices.WorkingDatabase = DwgDtb
                            ' A grid row is added only when RetStr holds text, showing the
                            ' drawing's name without its extension.
                            If GenStrings.IsValid(RetStr) Then
                                Dim NewRow As Integer = ResGrd.Rows.Add
                                ResGrd.Item(0, NewRow).Value = Path.GetFileNameWithoutExtension(FilStr)
                                ResGrd.Item(1, NewRow).Value = RetStr
                            End If
                        Else
                            ' Skip reasons go to the command line with a "DS> " prefix instead of
                            ' a message box, so the batch keeps running.
                            EchoString(ActEdt, "DS> " & SkpStr, True)
                        End If
                    End If
                Next
            Else
                ' Reached only when gathering succeeded but produced no paths at all.
                ErrStr = "No Qualifying Files Found"
                MsgBox(ErrStr, vbExclamation, Text)
                Exit Sub
            End If
        Else
            MsgBox(ErrStr, vbExclamation, Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub DwgAll_Click(sender As Object, e As EventArgs) Handles DwgAll.Click

    End Sub

    Private Sub DwgNon_Click(sender As Object, e As EventArgs) Handles DwgNon.Click

    End Sub

    Private Sub ExtAll_Click(sender As Object, e As EventArgs) Handles ExtAll.Click
        ' Checks every extension entry; ExtNon below mirrors this with False.
        For i As Integer = 0 To ExtLst.Items.Count - 1
            ExtLst.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub ExtNon_Click(sender As Object, e As EventArgs) Handles ExtNon.Click
        For i As Integer = 0 To ExtLst.Items.Count - 1
            ExtLst.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Using GetFil As New OpenFileDialog
            Dim FilAry As New List(Of String)
            FilAry.Add("Civil3D Drawings (*.dwg)")
            FilAry.Add("LandXML Files (*.xml)")

            ' The filter string is built from the same label format used in the extension list.
            GetFil.Filter = ExtFilters(FilAry)
            GetFil.Title = "Select Data Files"
            GetFil.Multiselect = True

            Dim DlgSts As DialogResult = GetFil.ShowDialog()

            If DlgSts = DialogResult.OK Then
                ' A confirmed selection replaces the previous list, while a cancelled dialog
                ' leaves it unchanged.
                FilLst.Items.Clear()
                For Each FilStr As String In GetFil.FileNames
                    FilLst.Items.Add(FilStr)
                Next
            End If
        End Using
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("TaltaZa", ObjKey, "SrcTab", SrcTab.SelectedIndex)
        RegPutValue("TaltaZa", ObjKey, "TarRun", AliNam.Checked)

        For i As Integer = 0 To ExtLst.Items.Count - 1
            Dim ExtVal As String = ExtLst.Items(i)
            ' The three characters before the closing parenthesis give the bare extension, e.g.
            ' "dwg", saved as a value name such as ExtDwg.
            Dim ExtStr As String = ExtVal.Substring(ExtVal.Length - 4, 3)
            RegPutValue("TaltaZa", ObjKey, "Ext" & ToCase(ExtStr, GenStrings.CaseMethod.ProperCase), ExtLst.GetItemChecked(i))
        Next
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' The product prefix is added to the title only outside a debugging session.
        If Not Debugger.IsAttached Then
            Text = "TaltaZa " & Text
        End If

        ' With no stored values, the first tab is selected and AliNam is checked.
        Dim DlgSel As Integer = RegGetValue("TaltaZa", ObjKey, "SrcTab", 0)
        Dim TarRun As Boolean = RegGetValue("TaltaZa", ObjKey, "TarRun", True)

        SrcTab.SelectedIndex = DlgSel
        AliNam.Checked = TarRun

        ' This local list shadows the form's ExtLst control, so the control is reached through
        ' Me.ExtLst below.
        Dim ExtLst As New List(Of String)
        ExtLst.Add("Civil3D Drawings (*.dwg)")
        ExtLst.Add("LandXML Files (*.xml)")

        ' Sorting fixes the display order, with "Civil3D" before "LandXML", whatever order the
        ' items are added in.
        ExtLst.Sort()

        For Each FilExt As String In ExtLst
            Dim ExtStr As String = FilExt.Substring(FilExt.Length - 4, 3)
            ' Each entry reuses the value name written on closing and defaults to unchecked.
            Dim TfExt As Boolean = RegGetValue("TaltaZa", ObjKey, "Ext" & ToCase(ExtStr, GenStrings.CaseMethod.ProperCase), False)
            Me.ExtLst.Items.Add(FilExt, TfExt)
        Next
        TopFol.Text = DwgPath(ActEdt)

        Accept.Focus()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TopSel_Click(sender As Object, e As EventArgs) Handles TopSel.Click
        Using GetFld As FolderBrowserDialog = New FolderBrowserDialog()
            GetFld.Description = "Top Folder"
            GetFld.ShowNewFolderButton = False

            ' A folder already entered is preselected, with a trailing backslash appended, under
            ' the My Computer root.
            If GenStrings.IsValid(TopFol.Text) Then
                GetFld.RootFolder = Environment.SpecialFolder.MyComputer
                GetFld.SelectedPath = TopFol.Text & "\"
            End If

            Dim DlgSts As DialogResult = GetFld.ShowDialog()

            If DlgSts = DialogResult.OK Then
                TopFol.Text = GetFld.SelectedPath
            End If
        End Using

    End Sub

    Private Function StringCheck(ObjStr As String, FndStr As String) As Boolean
        ' The match ignores case by upper-casing both strings, e.g. "Alignment" contains "ALIGN".
        If ObjStr.ToUpper.Contains(FndStr.ToUpper) Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
End Namespace
