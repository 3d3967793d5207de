Imports System.IO
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp

Public Class PntShapeWrite
    ''' <summary>
    ''' Points of the currently selected group, replaced on each group change and read by Accept.
    ''' </summary>
    Private PntLst As List(Of SurveyPoint)
    ''' <summary>
    ''' Key passed to the help viewer by ShoHlp.
    ''' </summary>
    Private ObjKey As String = "PntShpWrt"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        If OutFil.Text.Trim.Length > 0 Then
            Dim Cncl As Integer = 0
            Dim SelLst As New List(Of String)  'Duplicate Check

            'Duplicate Check
            For i As Integer = 0 To FldGrd.RowCount - 1
                ' Cncl ends as 0 when all is well, 1 for a repeated DBF name or 2 for a name over
                ' ten characters; a later row can overwrite an earlier code, so only one message
                ' is shown.
                Dim Selected As Boolean = CBool(FldGrd.Item("FldInc", i).Value)
                Dim Header As String = FldGrd.Item("FldHdr", i).Value.ToString
                Dim Field As String = FldGrd.Item("FldNam", i).Value.ToString
                If Selected Then
                    If SelLst.Contains(Field) Then Cncl = 1
                    If Field.Length > 10 Then Cncl = 2
                    SelLst.Add(Field)
                End If
            Next

            If Cncl = 0 Then
                Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction
                    If PntLst IsNot Nothing AndAlso PntLst.Count > 0 Then
                        'Write Shapefile
                        Dim DatTbl As New DataTable
                        ' The table name is the output file name without folder or extension.
                        DatTbl.TableName = System.IO.Path.GetFileNameWithoutExtension(OutFil.Text)
                        Dim ClmDct As New Dictionary(Of String, String)
                        For i As Integer = 0 To FldGrd.RowCount - 1
                            If FldGrd.Item("FldInc", i).Value = True Then
                                Dim Header As String = FldGrd.Item("FldHdr", i).Value.ToString
                                Dim Field As String = FldGrd.Item("FldNam", i).Value.ToString
                                Dim Type As String = FldGrd.Item("FldTyp", i).Value.ToString
                                ' Maps each DBF column name back to the point field it reads; Add
                                ' would throw on a repeated name, which the check above has
                                ' already refused.
                                ClmDct.Add(Field, Header)
                                If Type = "Double" Then
                                    DatTbl.Columns.Add(Field, GetType(Double))
                                Else
                                    DatTbl.Columns.Add(Field, GetType(String))
                                End If
                            End If
                        Next
                        ' Seeding the extents with the first point keeps the box from including a
                        ' default origin; the Count check above guarantees that point exists.
                        Dim RecExt As New Extents3d(PntLst(0).Location, PntLst(0).Location)
                        For Each Pnt As SurveyPoint In PntLst
                            RecExt.AddPoint(Pnt.Location)
                        Next
                        ' Upper-case .SHP becomes .shp so the .shx and .dbf names can be derived
                        ' by plain replacement; File.Delete does not throw when a file is absent.
                        Dim ShpNam As String = OutFil.Text.Replace(".SHP", ".shp")
                        System.IO.File.Delete(ShpNam)
                        Dim ShxNam As String = ShpNam.Replace(".shp", ".shx")
                        System.IO.File.Delete(ShxNam)
                        Dim DbfNam As String = ShpNam.Replace(".shp", ".dbf")
                        System.IO.File.Delete(DbfNam)

                        EchoString(ActEdt, "DS> Writing Shape Geometry ... ", False)
                        Using ShpBin As New BinaryWriter(File.Open(ShpNam, FileMode.Create))
                        ' The first seven header integers are big-endian in a shapefile, so they
                        ' pass through EndianInteger; the version, shape type and bounds that
                        ' follow stay little-endian as BinaryWriter writes them.
                        ShpBin.Write(GenConvert.EndianInteger(9994)) 'ShpFilCodFil)
                        ShpBin.Write(GenConvert.EndianInteger(0))    'ShpFilCodOne)
                        ShpBin.Write(GenConvert.EndianInteger(0))    'ShpFilCodTwo)
                        ShpBin.Write(GenConvert.EndianInteger(0))    'ShpFilCodThr)
                        ShpBin.Write(GenConvert.EndianInteger(0))    'ShpFilCodFor)
                        ShpBin.Write(GenConvert.EndianInteger(0))    'ShpFilCodFiv)
                        ' The file length sits at byte offset 24 and is only a placeholder here;
                        ' it is overwritten once all records are written.
                        ShpBin.Write(CType(0, Integer))              'ShpFilLenFil)
                        ShpBin.Write(CType(1000, Integer))           'ShpFilVerFil)
                        ' Shape type 1 marks every record as a Point; the header totals 100 bytes,
                        ' nine integers and eight doubles.
                        ShpBin.Write(CType(1, Integer))              'ShpFilShpTyp)
                        ShpBin.Write(RecExt.MinPoint.X)              'ShpFilMinXFil)
                        ShpBin.Write(RecExt.MinPoint.Y)              'ShpFilMinYFil)
                        ShpBin.Write(RecExt.MaxPoint.X)              'ShpFilMaxXFil)
                        ShpBin.Write(RecExt.MaxPoint.Y)              'ShpFilMaxYFil)
                        ShpBin.Write(RecExt.MinPoint.Z)              'ShpFilMinZFil)
                        ShpBin.Write(RecExt.MaxPoint.Z)              'ShpFilMaxZFil)
                        ' No measure values are written, so the M range is zero.
                        ShpBin.Write(CType(0, Double))               'ShpFilMinMFil)
                        ShpBin.Write(CType(0, Double))               'ShpFilMaxMFil)

                        'Write Shapes
                        ProgressInit(ActEdt, "Processing:", PntLst.Count)
                        Dim RecNum As Integer = 0
                        For Each Pnt As SurveyPoint In PntLst
                            RecNum += 1
                            ' Content length counts 16-bit words: a 4-byte type plus two 8-byte
                            ' doubles is 20 bytes, or 10 words; with the 8-byte record header each
                            ' record takes 28 bytes.
                            Dim ContLen As Integer = 10
                            ShpBin.Write(GenConvert.EndianInteger(RecNum)) 'ShpRecNum)
                            ShpBin.Write(GenConvert.EndianInteger(ContLen)) 'ShpRecLen)
                            ShpBin.Write(CType(1, Integer)) 'ShpRecTyp
                            ShpBin.Write(Pnt.Easting) 'X
                            ShpBin.Write(Pnt.Northing) 'Y
                            Dim NewRow As DataRow = DatTbl.Rows.Add
                            Dim Dct As Dictionary(Of String, String) = Pnt.Extended
                            ' The table's columns are exactly the ticked grid rows, so each point
                            ' gets one value per exported field.
                            For Each NamStr As String In DatTbl.Columns.Cast(Of DataColumn).Select(Function(col) col.ColumnName)
                                ' ClmDct turns the DBF column name back into the point's field
                                ' name, e.g. RAWDEPTION back to RawDescription.
                                Dim NamVal As String = ClmDct(NamStr)
                                Dim SetVal As Object = Nothing
                                ' A name containing a bar is a key in the point's Extended
                                ' dictionary, and an absent key gives an empty string. Any other name is read as
                                ' a property of the point by late binding.
                                If NamVal.Contains("¦") OrElse NamVal.Contains("|") Then
                                    If Dct IsNot Nothing AndAlso Dct.ContainsKey(NamVal) Then SetVal = Dct(NamVal) Else SetVal = ""
                                Else
                                    SetVal = CallByName(Pnt, NamVal, CallType.Get)
                                End If
                                ' A Double column converts the value on assignment.
                                NewRow(NamStr) = SetVal
                            Next
                            ProgressBump(ActEdt)
                        Next
                        ProgressStop(ActEdt)
                        'Update Shapefile Length
                        ShpBin.BaseStream.Seek(24, SeekOrigin.Begin)
                        ' The stream length in bytes halved gives 16-bit words; three points make
                        ' 100 + 3 × 28 = 184 bytes, written as 92.
                        ShpBin.Write(GenConvert.EndianInteger(CInt(ShpBin.BaseStream.Length / 2))) 'ShpFilLenFil)
                        ShpBin.Close()
                        End Using
                        EchoString(ActEdt, "DS> Writing Shape Geometry ... Done.", True)

                        EchoString(ActEdt, "DS> Writing Shape Index ... ", False)
                        Dim IdxBin As New BinaryWriter(File.Open(ShxNam, FileMode.Create))
                        'Write ShapeFile Identifiers
                        IdxBin.Write(GenConvert.EndianInteger(9994))
                        ' Five zero integers fill the unused header slots after the 9994 file
                        ' code, matching the .shp header.
                        For i As Integer = 1 To 5
                            IdxBin.Write(GenConvert.EndianInteger(0))
                        Next
                        IdxBin.Write(CType(0, Integer))             'ShpFilLenFil)
                        IdxBin.Write(CType(1000, Integer))          'ShpFilVerFil)
                        IdxBin.Write(CType(1, Integer))             'ShpFilShpTyp)
                        IdxBin.Write(RecExt.MinPoint.X)             'ShpFilMinXFil)
                        IdxBin.Write(RecExt.MinPoint.Y)             'ShpFilMinYFil)
                        IdxBin.Write(RecExt.MaxPoint.X)             'ShpFilMaxXFil)
                        IdxBin.Write(RecExt.MaxPoint.Y)             'ShpFilMaxYFil)
                        IdxBin.Write(RecExt.MinPoint.Z)             'ShpFilMinZFil)
                        IdxBin.Write(RecExt.MaxPoint.Z)             'ShpFilMaxZFil)
                        IdxBin.Write(CType(0, Double))              'ShpFilMinMFil)
                        IdxBin.Write(CType(0, Double))              'ShpFilMaxMFil)
                        For i As Integer = 0 To PntLst.Count - 1
                            ' Record offsets in the .shp are fixed because every point record is
                            ' 28 bytes: the first starts at byte 100 (word 50), the second at 128
                            ' (word 64).
                            Dim DatOfs As Integer = 100 + (i * 28)
                            IdxBin.Write(GenConvert.EndianInteger(CInt(DatOfs / 2))) 'ShpRecOfs)
                            IdxBin.Write(GenConvert.EndianInteger(10)) 'ShpRecCln)
                        Next
                        'Update Shapefile Length
                        IdxBin.BaseStream.Seek(24, SeekOrigin.Begin)
                        ' The index holds 100 header bytes plus 8 per point; three points give 124
                        ' bytes, stored as 62 words.
                        IdxBin.Write(GenConvert.EndianInteger(CInt(IdxBin.BaseStream.Length / 2))) '(ShpFilLenFil)
                        IdxBin.Close()
                        EchoString(ActEdt, "DS> Writing Shape Index ... Done.", True)

                        EchoString(ActEdt, "DS> Writing Shape Database ... ", False)
                        GenDataTable.SaveDBF(DatTbl, DbfNam)
                        EchoString(ActEdt, "DS> Writing Shape Database ... Done.", True)

                        ' The drawing's coordinate code is turned into WKT text, and a .prj beside
                        ' the .shp is written only when that text is valid.
                        Dim ProStr As String = Project.WktInfo(Project.DwgCodeGet)
                        If GenStrings.IsValid(ProStr) Then
                            Dim OutNamPrj As String = IO.Path.ChangeExtension(ShpNam, ".prj")
                            File.WriteAllText(OutNamPrj, ProStr)
                        End If

                        ' The temporary group is removed before the form closes, once the export
                        ' has finished.
                        If GrpLst.Items.Contains("TempPointGroup") Then Points.GroupDelete("TempPointGroup")
                        Close()
                    Else
                        MsgBox("Point Group Empty", MsgBoxStyle.Exclamation, Text)
                    End If
                    ' The commit runs on both branches, including the empty-group message.
                    Transact.Commit()
                End Using
            Else
                Dim Message As String = ""
                Select Case Cncl
                    Case 1 : Message = "Duplicate Column Name Detected"
                    Case 2 : Message = "Column Name(s) Exceed 10 Characters"
                End Select
                ' Message matches the last failing check recorded in Cncl.
                MsgBox(Message, MsgBoxStyle.Exclamation, Text)
            End If
        Else
            MsgBox("No Output File Specified", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged
        Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Reloading the group replaces PntLst, so Accept always exports the group named in the
            ' list.
            PntLst = Points.GetGroup(GrpLst.Text)
            Dim PntFld As List(Of String) = PointList.FieldList(PntLst, False)
            FldGrd.Rows.Clear()
            For Each NamVal As String In PntFld
                ' DBF names are upper case with special characters removed; over ten characters,
                ' the first five and last five are kept, so RAWDESCRIPTION becomes RAWDEPTION.
                Dim NamFld As String = GenStrings.StripSpecial(NamVal.ToUpper, "")
                Dim TypStr As String = "String"
                If NamFld.Length > 10 Then NamFld = NamFld.Substring(0, 5) & NamFld.Substring(NamFld.Length - 5, 5)
                ' The type is chosen from the original name: the three coordinate fields become
                ' Double, every other field becomes String.
                Select Case NamVal.ToUpper
                    Case "POINT", "DESCRIPTION", "RAWDESCRIPTION", "FULLDESCRIPTION" : TypStr = "String"
                    Case "NORTHING", "EASTING", "ELEVATION" : TypStr = "Double"
                    Case Else
                        For Each Pnt As SurveyPoint In PntLst
                            If Pnt.Extended IsNot Nothing Then
                                For Each DctVal As KeyValuePair(Of String, String) In Pnt.Extended
                                    Dim ExtNam As String = DctVal.Key.ToUpper
                                    Dim ExtVal As String = DctVal.Value
                                    If ExtNam.Equals(NamVal.ToUpper) Then
                                        Dim TstDbl As Boolean = IsNumeric(ExtVal)
                                    End If
                                Next
                            End If
                        Next
                End Select
                ' Only the first five rows added are ticked; the columns are include, point field
                ' name, DBF name and type, in that order.
                FldGrd.Rows.Add(IIf(FldGrd.RowCount < 5, True, False), NamVal, NamFld, TypStr)
            Next
            ' Clearing the current cell leaves no cell highlighted after the reload.
            FldGrd.CurrentCell = Nothing
            Transact.Commit()
        End Using
    End Sub

    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click
        ' The form is hidden while the temporary group is built and shown again afterwards.
        FormHide(ActEdt, Me, False)
        Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction
            ' On a single-line If both statements after the colon run only when GroupMakeTemp
            ' returns True, adding the group name once and naming it as the current group.
            If Points.GroupMakeTemp Then GenForms.CheckAdd(GrpLst, "TempPointGroup") : GrpLst.Text = "TempPointGroup"
            Transact.Commit()
        End Using
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any temporary group still listed is deleted whenever the form closes, by Accept, Cancel
        ' or the window itself.
        If GrpLst.Items.Contains("TempPointGroup") Then
            Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction
                Points.GroupDelete("TempPointGroup")
                Transact.Commit()
            End Using
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(CType(Me, Control), AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        Using Transact As Transaction = ActDbs.TransactionManager.StartTransaction
            ' This local list shadows the GrpLst control, hence Me.GrpLst below; with no groups
            ' Accept stays as it was and nothing is selected.
            Dim GrpLst As List(Of String) = Points.GroupNames
            If GrpLst.Count > 0 Then
                Me.GrpLst.Items.AddRange(GrpLst.ToArray)
                ' Selecting the first group triggers the grid load before the SelAll click below.
                Me.GrpLst.SelectedIndex = 0
                Accept.Enabled = True
            End If
        End Using
        ' SelAll replaces the first-five default with one tick per distinct DBF name.
        SelAll.PerformClick()
        If Debugger.IsAttached Then OutFil.Text = "D:\TEMP\BOO.SHP"
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        Dim NamLst As New List(Of String)
        For i As Integer = 0 To FldGrd.RowCount - 1
            ' Column 2 is the DBF name; letter-only names SURVEYNOTES and SURVEYORNOTES both
            ' shorten to SURVENOTES, so only the first of them is ticked.
            Dim NamStr As String = FldGrd.Item(2, i).Value.ToString.ToUpper
            If Not NamLst.Contains(NamStr) Then
                FldGrd.Item(0, i).Value = True
                NamLst.Add(NamStr)
            Else
                FldGrd.Item(0, i).Value = False
            End If
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For i As Integer = 0 To FldGrd.RowCount - 1
            ' Column 0 is the include checkbox.
            FldGrd.Item(0, i).Value = False
        Next
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click
        Using SelFil As SaveFileDialog = New SaveFileDialog
            SelFil.Filter = "ESRI Files (*.shp)|*.shp"
            SelFil.Title = "Designate Shape File"
            If SelFil.ShowDialog = DialogResult.OK Then
                ' Only the base name is limited to eight characters: SITEPLAN passes, SITEPLAN2 is
                ' refused and disables Accept until a valid name is picked.
                If IO.Path.GetFileNameWithoutExtension(SelFil.FileName).Length <= 8 Then
                    OutFil.Text = SelFil.FileName
                    Accept.Enabled = True
                Else
                    MsgBox("8.3 File Name Error !!!", MsgBoxStyle.Exclamation, Text)
                    Accept.Enabled = False
                End If
            End If
        End Using
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        ' The toolbar handlers send the field grid as shown to the clipboard, Excel, a browser, a
        ' file, a drawing table or Word.
        GenDataGrid.SendToClipboard(FldGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(FldGrd, True)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        GenDataGrid.SendToBrowser(FldGrd, "")
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(FldGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        ' Unlike the other toolbar exports, this call is made without the GenDataGrid prefix.
        SendToTable(FldGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(FldGrd, True)
    End Sub

End Class
