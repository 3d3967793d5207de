' Shows the live cursor position of the active drawing in a grid. Row 0 holds the drawing's own
' coordinate system, or "ACAD" when none is set, and each later row shows the same point
' transformed into a system the user added. Settings and the list of added systems are kept in the
' registry under "TaltaZa" and ObjKey: they are read in MainForm_Load and written by the control
' handlers and again when the handle is destroyed. Load hooks the document manager so that each
' drawing gets a PointMonitor handler, which refills the grid as the cursor moves, and a
' CommandEnded handler, which refreshes DwgSys after system-changing commands and echoes ID
' results. Both handlers format numbers through FmtStr, which is rebuilt whenever the decimals or
' comma settings change.
Imports MapWorks
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Namespace Global.MapWorks
Public Class PrjCursorTrack
    ''' <summary>
    ''' Numeric format pattern from GenFormat.FormatStr, built in MainForm_Load and read by
    ''' HoverCallBack and DocCommandEnded.
    ''' </summary>
    Dim FmtStr As String = ""
    ''' <summary>
    ''' Code of the active drawing's coordinate system. When it is empty no transform is attempted,
    ''' and only row 0 gets coordinates.
    ''' </summary>
    Dim DwgSys As String = ""
    ''' <summary>
    ''' Registry subkey for every setting of this form, also used as the help topic in ShoHlp_Click.
    ''' </summary>
    Dim ObjKey As String = "PrjCurTrk"

    ''' <summary>
    ''' A row is added only when a system was actually chosen. Its Tag holds the system type, and a
    ''' value of "G" later switches its coordinates to degree formatting. The list is saved at once
    ''' so the row is restored on the next load.
    ''' </summary>
    Private Sub CrdAdd_Click(sender As Object, e As EventArgs) Handles CrdAdd.Click
        Dim SysCod = Project.SelectSystem("")
        If SysCod.Length > 0 Then
            Dim PrjDat = Project.SystemDetails(SysCod)
            Dim RowNdx = CrdGrd.Rows.Add(SysCod, "", "", "")
            CrdGrd.Rows(RowNdx).Tag = PrjDat.SysTyp
            CrdUpdReg()
        End If
    End Sub

    Private Sub CrdCom_CheckedChanged(sender As Object, e As EventArgs) Handles CrdCom.CheckedChanged
        ' FmtStr is rebuilt and the setting saved only when the decimals box has text; with it
        ' blank, toggling the comma option changes nothing until the form closes.
        If CrdDec.Text.Length > 0 Then
            FmtStr = GenFormat.FormatStr(GenStrings.ToInteger(CrdDec.Text), CrdCom.Checked)
            GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdCom", CrdCom.Checked)
        End If
    End Sub

    Private Sub CrdDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CrdDec.SelectedIndexChanged
        If CrdDec.Text.Length > 0 Then
            FmtStr = GenFormat.FormatStr(GenStrings.ToInteger(CrdDec.Text), CrdCom.Checked)
            GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdDec", CrdDec.Text)
        End If
    End Sub

    Private Sub CrdDel_Click(sender As Object, e As EventArgs) Handles CrdDel.Click
        ' Row 0 stands for the drawing's own system and cannot be removed: with RowIndex 0 the
        ' click does nothing and shows no message.
        If CrdGrd.CurrentCell IsNot Nothing Then
            If CrdGrd.CurrentCell.RowIndex > 0 Then
                CrdGrd.Rows.RemoveAt(CrdGrd.CurrentCell.RowIndex)
                CrdUpdReg()
            End If
        Else
            MsgBox("No Row Selected")
        End If
    End Sub

    Private Sub CrdDms_CheckedChanged(sender As Object, e As EventArgs) Handles CrdDms.CheckedChanged
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdDms", CrdDms.Checked)
    End Sub

    Private Sub CrdEch_CheckedChanged(sender As Object, e As EventArgs) Handles CrdEch.CheckedChanged
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdEch", CrdEch.Checked)
    End Sub

    Private Sub CrdElv_CheckedChanged(sender As Object, e As EventArgs) Handles CrdElv.CheckedChanged
        CrdGrd.Columns("ColElv").Visible = CrdElv.Checked
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdElv", CrdElv.Checked)
    End Sub

    Private Sub CrdInf_Click(sender As Object, e As EventArgs) Handles CrdInf.Click
        If CrdGrd.CurrentCell IsNot Nothing Then
            ' Column 0 holds the system code; the ACAD row has no system to describe.
            Dim SysCod As String = CrdGrd.Item(0, CrdGrd.CurrentCell.RowIndex).Value
            If SysCod.ToUpper = "ACAD" Then
                MsgBox("System ACAD represents your current drawing," + vbCrLf +
                       "with no coodinate systems assigned." + vbCrLf + vbCrLf +
                       "Therefore no additional information available.", vbInformation, "TaltaZa")
                Exit Sub
            End If
            Dim XmlStr = Project.XmlInfo(SysCod)
            If GenStrings.IsValid(XmlStr) Then
                ' The XML goes to Untitled.xml in the temp folder, overwriting any earlier one,
                ' and is then opened with the file's associated program.
                Dim DstFil = IO.Path.GetTempPath + "Untitled.xml"
                IO.File.WriteAllText(DstFil, XmlStr)
                GenSystem.FileLaunch(DstFil)
            Else
                MsgBox("No XML Content Obtained")
            End If
        Else
            MsgBox("No Row Selected")
        End If
    End Sub

    Private Sub MainForm_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        ' All five settings are written again on close, so the registry holds the final state even
        ' where a change handler skipped saving.
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdCom", CrdCom.Checked)
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdDms", CrdDms.Checked)
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdElv", CrdElv.Checked)
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdEch", CrdEch.Checked)
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdDec", CrdDec.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Diagnostics.Debugger.IsAttached Then Me.Text = "TaltaZa " + Me.Text
        ' Defaults when nothing is stored: comma on, DMS off, elevation hidden, ID echo on, 3
        ' decimals. Settings are loaded first so FmtStr and the elevation column are ready before
        ' any row is filled.
        CrdCom.Checked = GenRegistry.RegGetValue("TaltaZa", ObjKey, "CrdCom", True)
        CrdDms.Checked = GenRegistry.RegGetValue("TaltaZa", ObjKey, "CrdDms", False)
        CrdElv.Checked = GenRegistry.RegGetValue("TaltaZa", ObjKey, "CrdElv", False)
        CrdEch.Checked = GenRegistry.RegGetValue("TaltaZa", ObjKey, "CrdEch", True)
        CrdDec.Text = GenRegistry.RegGetValue("TaltaZa", ObjKey, "CrdDec", "3")
        FmtStr = GenFormat.FormatStr(CrdDec.Text, CrdCom.Checked)
        CrdGrd.Columns("ColElv").Visible = CrdElv.Checked
        ' Row 0 is added before the saved systems so they start at index 1, matching CrdUpdReg,
        ' which skips row 0 when saving.
        CrdGrd.Rows.Add("ACAD", "", "", "")
        Dim SysLst As String = GenRegistry.RegGetValue("TaltaZa", ObjKey, "CrdAdd", "")
        If SysLst.Length > 0 Then
            ' A stored value of "A,B" gives two rows, A and B, each tagged with its system type
            ' from Project.SystemDetails.
            Dim SysArr = New List(Of String)(SysLst.Split(",", StringSplitOptions.None))
            For Each SysRow In SysArr
                Dim RowNdx = CrdGrd.Rows.Add(SysRow, "", "", "")
                Dim PrjDat = Project.SystemDetails(SysRow)
                CrdGrd.Rows(RowNdx).Tag = PrjDat.SysTyp
            Next
        End If
        CrdGrd.AutoResizeColumns()
        CrdGrd.CurrentCell = Nothing
        AddHandler Core.Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        AddHandler Core.Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        AddHandler Core.Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        ' Both calls run directly with Nothing so that the drawing already open when the form
        ' loads gets its handlers and DwgSys; the events cover only later documents.
        DocCreated(Nothing, Nothing)
        DocActivated(Nothing, Nothing)
        ' Under IntelliCAD the decimals box is locked at its loaded value.
        If SupExtEditor.ProductType(SupExtEditor.ActEdt) = SupExtEditor.ProductEnum.IntelliCAD Then
            CrdDec.Enabled = False
        End If
    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Joins the codes of rows 1 onward with commas: rows ACAD, A, B give "A,B", and a grid with
    ''' only row 0 stores an empty string, which Load reads as no saved systems.
    ''' </summary>
    Private Sub CrdUpdReg()
        Dim SysLst As String = ""
        For SysNdx As Int16 = 1 To CrdGrd.RowCount - 1
            SysLst &= IIf(SysLst.Length > 0, ",", "")
            SysLst &= CrdGrd(0, SysNdx).Value
        Next
        GenRegistry.RegPutValue("TaltaZa", ObjKey, "CrdAdd", SysLst)
    End Sub

    Private Sub DocActivated(sender As Object, e As DocumentCollectionEventArgs)
        ' Row 0 is relabelled on each document switch, so it always names the active drawing's
        ' system.
        DwgSys = Project.DwgCodeGet
        If DwgSys.Length > 0 Then
            CrdGrd(0, 0).Value = DwgSys
        Else
            CrdGrd(0, 0).Value = "ACAD"
        End If
    End Sub

    ''' <summary>
    ''' When called from Load, e is Nothing and the active document is used. Re-enabling the form
    ''' undoes the disabling done by DocToBeDestroyed.
    ''' </summary>
    Private Sub DocCreated(sender As Object, e As DocumentCollectionEventArgs)
        '  Capture document events
        Dim NewDoc As Document = If(e IsNot Nothing, e.Document, Core.Application.DocumentManager.MdiActiveDocument)
        AddHandler NewDoc.CommandEnded, AddressOf DocCommandEnded
        AddHandler NewDoc.Editor.PointMonitor, AddressOf HoverCallBack
        Me.Enabled = True
    End Sub

    Private Sub DocCommandEnded(sender As Object, e As CommandEventArgs)
        ' Both the system refresh and the ID echo run only while tracking is enabled; the ID echo
        ' also needs Echo ID Results checked.
        If SysEna.Checked Then
            If CrdEch.Checked OrElse e.GlobalCommandName.ToUpper <> "ID" Then
                If e.GlobalCommandName.ToUpper = "ADESETCRDSYS" Then
                    DocActivated(Nothing, Nothing)
                ElseIf e.GlobalCommandName.ToUpper = "PRJDWGSYS" Then
                    DocActivated(Nothing, Nothing)
                ElseIf e.GlobalCommandName.ToUpper = "ID" Then
                    If SysEna.Checked And AppCommand.CurTrk.Visible Then
                        ' LASTPOINT holds the point picked by ID. Every row is echoed, row 0
                        ' included, which is transformed from DwgSys to itself; with no drawing
                        ' system both coordinates echo blank.
                        Dim AcdPnt As Point3d = Core.Application.GetSystemVariable("LASTPOINT")
                        For RowIdx As Int32 = 0 To CrdGrd.RowCount - 1
                            Dim StrSys As String = CrdGrd(0, RowIdx).Value
                            Dim PtrTyp As String = CrdGrd.Rows(RowIdx).Tag
                            Dim StrCrdN As String = ""
                            Dim StrCrdE As String = ""
                            If DwgSys.Length > 0 Then
                                Dim ToSys As String = CrdGrd(0, RowIdx).Value
                                Dim NewPnt As Point3d = Project.TransformPoint(DwgSys, ToSys, AcdPnt)
                                ' Degree formatting here goes through FmtDmsAng for both axes,
                                ' while the hover grid uses the longitude and latitude formatters.
                                If CrdDms.Checked AndAlso PtrTyp = "G" Then
                                    StrCrdE = GenFormat.FmtDmsAng(NewPnt.X, GenStrings.ToInteger(CrdDec.Text))
                                    StrCrdN = GenFormat.FmtDmsAng(NewPnt.Y, GenStrings.ToInteger(CrdDec.Text))
                                Else
                                    StrCrdE = Format(NewPnt.X, FmtStr)
                                    StrCrdN = Format(NewPnt.Y, FmtStr)
                                End If
                                Dim NewElv As String = Format(NewPnt.Z, FmtStr)
                            End If
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, $"{StrSys}  N:{StrCrdN}  E:{StrCrdE}", True)
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DocToBeDestroyed(sender As Object, e As DocumentCollectionEventArgs)
        ' A count of 1 means the last drawing is closing: coordinate cells are blanked and the
        ' form disabled until DocCreated enables it again.
        If Core.Application.DocumentManager.Count = 1 Then
            For i As Int32 = 0 To CrdGrd.RowCount - 1
                CrdGrd(1, i).Value = ""
                CrdGrd(2, i).Value = ""
                CrdGrd(3, i).Value = ""
            Next
            Me.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on every cursor move while tracking is on and the tracking window is visible. Layout is
    ''' suspended for the refill, and ResumeLayout sits in Finally so it runs even when a transform
    ''' throws.
    ''' </summary>
    Private Sub HoverCallBack(sender As System.Object, e As Autodesk.AutoCAD.EditorInput.PointMonitorEventArgs)
        If SysEna.Checked And AppCommand.CurTrk.Visible Then
            Try
                CrdGrd.SuspendLayout()
                Dim BasSys As String = ""
                For RowIdx As Int32 = 0 To CrdGrd.RowCount - 1
                    BasSys = CrdGrd(0, RowIdx).Value
                    Dim PtrTyp As String = CrdGrd.Rows(RowIdx).Tag
                    If RowIdx = 0 Then
                        ' Row 0 shows the raw cursor point untransformed, with Y in the N column,
                        ' X in E and Z as elevation.
                        CrdGrd(0, RowIdx).Value = IIf(DwgSys.Length > 0, DwgSys, "ACAD")
                        CrdGrd(1, RowIdx).Value = e.Context.RawPoint.Y.ToString(FmtStr)
                        CrdGrd(2, RowIdx).Value = e.Context.RawPoint.X.ToString(FmtStr)
                        CrdGrd(3, RowIdx).Value = e.Context.RawPoint.Z.ToString(FmtStr)
                    Else
                        Dim StrCrdN As String = ""
                        Dim StrCrdE As String = ""
                        Dim NewElv As String = ""
                        ' Without a drawing system there is nothing to transform from, so added
                        ' rows are set to blank.
                        If DwgSys.Length > 0 Then
                            Dim ToSys As String = CrdGrd(0, RowIdx).Value
                            Dim WrkPnt As New Point3d(e.Context.RawPoint.X, e.Context.RawPoint.Y, e.Context.RawPoint.Z)
                            Dim NewPnt As Point3d = Project.TransformPoint(DwgSys, ToSys, WrkPnt)
                            If CrdDms.Checked AndAlso PtrTyp = "G" Then
                                StrCrdE = GenFormat.FmtLongitude(NewPnt.X, GenStrings.ToInteger(CrdDec.Text))
                                StrCrdN = GenFormat.FmtLatitude(NewPnt.Y, GenStrings.ToInteger(CrdDec.Text))
                            Else
                                StrCrdE = Format(NewPnt.X, FmtStr)
                                StrCrdN = Format(NewPnt.Y, FmtStr)
                            End If
                            NewElv = Format(NewPnt.Z, FmtStr)
                        End If
                        CrdGrd(1, RowIdx).Value = StrCrdN
                        CrdGrd(2, RowIdx).Value = StrCrdE
                        CrdGrd(3, RowIdx).Value = NewElv
                    End If
                Next
                ' Clearing the current cell keeps any row from appearing selected after the
                ' refill.
                CrdGrd.CurrentCell = Nothing
            Catch ex As Exception
                ' An exception leaves the rest of the rows unfilled for this cursor move and is
                ' only written to debug output.
                Diagnostics.Debug.WriteLine(ex.Message)
            Finally
                CrdGrd.ResumeLayout()
            End Try
        End If
    End Sub

End Class
End Namespace
