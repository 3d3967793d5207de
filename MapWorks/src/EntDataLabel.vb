' A dialog that places a label beside each selected drawing entity, either as MText or as a
' multileader, and tags each label with a data template for later filling. When the form is shown,
' it lists the EntityData tables. Choosing a table fills the field list, and adding fields writes
' bracketed placeholders into the template. Accept asks for a selection, can first remove old
' labels, creates one label per entity, stamps two XDATA records on it, commits, and then passes
' the new ids to AppCommand.ObjectUpdate. Dialog settings are saved to the registry on close and
' restored on load.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Class EntDataLabel

#Region " Private Declarations "

    ''' <summary>
    ''' Registered application name for the label's own XDATA record; it also selects which old
    ''' labels XdataDelete removes.
    ''' </summary>
    Private AppNam As String = "DSGM_OBJDATLAB"
    ''' <summary>
    ''' Serves as the registry subkey for the saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "EntDatLab"

#End Region

#Region " Form Handlers and Methods "

    ''' <summary>
    ''' Runs on every close, including the Close at the end of Accept_Click, so the last-used
    ''' settings always persist.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        GenRegistry.RegPutValue("MapWorks", ObjKey, "DatTpl", DatTpl.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LabTyp", LabTyp.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstFld", LstFld.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstSrt", LstSrt.Checked)
        ' Saves the panel width, which Load restores as SplitterDistance.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)

    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode

            ' Escape reaches the form only because Load sets KeyPreview.
            Case Keys.Escape : Close()

        End Select

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ** Initialize
        If ActEdt.DarkTheme Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' ** Caption
        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text

        ' ** Defaults
        SplCon.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        DatTpl.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DatTpl", "")
        ' Trailing line breaks are removed so each saved and reloaded template does not gain blank
        ' lines.
        DatTpl.Text = GenStrings.StripEndingChars(DatTpl.Text, vbCrLf)
        DelOld.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", False)
        ' The default must match the "MultlineText" spelling tested in Accept_Click.
        LabTyp.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabTyp", "MultlineText")
        LstFld.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LstFld", True)
        LstSrt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LstSrt", True)

        ' ** Handlers
        Me.KeyPreview = True

    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' ** Outer Using to safely Dispose of Dispose objects
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            Dim TblNams As List(Of String) = EntityData.TableList(ObjectId.Null)
            TblNam.Items.AddRange(TblNams.ToArray)

            Trans.Commit()

        End Using

        ' ** Seeds
        If TblNam.Items.Count > 0 Then TblNam.Text = TblNam.Items(0)

    End Sub

#End Region

#Region " Common Subroutines "

    ''' <summary>
    ''' The selection filter "*" accepts any entity type.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click

        Dim ObjIds As List(Of ObjectId)

        ' ** Hide current dialog
        ActEdt.FormHide(Me, False)

        ' ** Initialize
        Dim OutIds As New List(Of ObjectId)

        Dim Filist As New List(Of TypedValue)
        Filist.Add(New TypedValue(DxfCode.Start, "*"))
        Dim Filter As New SelectionFilter(Filist.ToArray)

        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(Filter)
        ' On a cancelled or empty pick, the dialog comes back and nothing is opened or changed.
        If SelRes.Status <> PromptStatus.OK Then ActEdt.FormShow(Me, False) : Exit Sub

        ' ** Initialize
        Dim TxtSiz As Double = ActEdt.TextSize

        ' MText uses \P as its paragraph break, so "Owner: [OWNER]" CRLF "Area: [AREA]" becomes
        ' "Owner: [OWNER]\PArea: [AREA]".
        Dim DatTxt As String = DatTpl.Text.Replace(vbCrLf, "\P")

        ObjIds = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
        ' ** Outer Using to safely Dispose of Dispose objects
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            ' ** Initialize
            Dim Entry As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            ' ** Register XDATA names
            ActDbs.RegAppAdd(AppNam)
            ' XDATA can only be attached under registered application names, and the second record
            ' below uses this one.
            ActDbs.RegAppAdd("DSMW_UPDATE")

            ' ** Delete?
            If DelOld.Checked Then
                ' The loop continues with the list XdataDelete returns, not with the raw
                ' selection.
                ObjIds = ActEdt.XdataDelete(AppNam, ObjIds)
            End If

            ' ** Process objects
            Dim TmeStr As Date = Now
            ActEdt.EchoString("DS> Processing Selected Objects ... ", False)
            ' Lets the echoed text appear before the long loop starts.
            GenSystem.DoEvents()

            For Each ObjId As ObjectId In ObjIds

                Dim ObjOut As Entity = Nothing
                Dim Origin As Point3d = Point3d.Origin

                ' ** Open entity
                Dim EnuEnt As Entity = ObjId.GetObject(OpenMode.ForRead)

                ' ** Need a starting point; use Centroid if closed w/ more than 2 verticies, else first point
                Dim Points As List(Of Point3d) = SupExtEntity.Points(EnuEnt, New PointParms)
                ' A single point or an open entity takes its first point. A closed entity with
                ' more than two points takes its flattened centroid. A closed entity with exactly
                ' two points keeps the default (0,0,0).
                If Points.Count = 1 Or SupExtEntity.IsClosed(EnuEnt) = False Then
                    Origin = Points(0)
                ElseIf Points.Count > 2 Then
                    Origin = SupExtPoint3d.Centroid(Points, GenShared.CentroidMethod.FourSided).Flattened(0)
                End If

                ' ** Label Type?
                Select Case LabTyp.Text
                    Case "MultiLeader"
                        ' The leader ends one text height up and right of the origin; with origin
                        ' (100,50) and text size 2.5, the end is (102.5,52.5).
                        Dim EndPnt As Point3d = Origin.Add(New Vector3d(TxtSiz, TxtSiz, 0))
                        Dim MulLed As ObjectId = Entry.AddMleader(Origin, EndPnt, "???")
                        ObjOut = MulLed.GetObject(OpenMode.ForWrite)
                    Case "MultlineText"
                        ' The zero width lets the MText size to its contents, centred on the
                        ' origin.
                        ObjOut = Entry.AddMtext(Origin, 0, AttachmentPoint.MiddleCenter, "???").GetObject(OpenMode.ForWrite)
                End Select

                Using ResBuf As New ResultBuffer

                    ' ** Create XDATA record
                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
                    ' "XDL" marks the label as one made by this dialog.
                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "XDL"))
                    ObjOut.XData = ResBuf

                End Using

                Using ResBuf As New ResultBuffer

                    ' ** Create custom XDATA record
                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "XDL"))
                    ' The record holds the source entity's handle, table name and template, tying
                    ' the label back to the object whose data it shows. Because its application
                    ' name differs, this assignment does not replace the record set above.
                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataHandle, ObjId.Handle))
                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, TblNam.Text))
                    ResBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, DatTxt))
                    ObjOut.XData = ResBuf

                End Using

                ' ** Add to output list
                OutIds.Add(ObjOut.ObjectId)

            Next

            ActEdt.EchoString("DS> Processing Selected Objects ... " & Now.Subtract(TmeStr).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()

            ActEdt.EchoString("DS> Committing Transaction ... ", False)
            GenSystem.DoEvents()

            ' ** Commit the changes
            Trans.Commit()

            ActEdt.EchoString("DS> Committing Transaction ... Done.", True)
            GenSystem.DoEvents()

            ' ** Update planimetric objectes
            AppCommand.ObjectUpdate(OutIds)

        End Using

        Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Close()

    End Sub

    Private Sub FldAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FldAdd.Click

        Dim FldLyn As String = ""
        For Each ItmObj As Object In FldLst.SelectedItems

            ' A field entry such as "Owner" becomes "Owner: [OWNER]" when LstFld is checked, or "
            ' [OWNER]" otherwise. A line break follows when the placeholder passes
            ' GenStrings.IsValid.
            Dim StrVal As String = ItmObj
            Dim FldVar As String = "[" & StrVal.ToUpper & "]"

            FldLyn &= IIf(LstFld.Checked, StrVal & ": ", " ") & FldVar
            FldLyn &= IIf(GenStrings.IsValid(FldVar), vbCrLf, "")

        Next

        ' Inserts the built text at the caret, replacing any selected template text.
        DatTpl.Paste(FldLyn)

    End Sub

    Private Sub LstSrt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstSrt.CheckedChanged

        ' The field list's sort order follows the checkbox whenever it changes.
        FldLst.Sorted = LstSrt.Checked

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        ActEdt.ShowHelp(ObjKey)

    End Sub

    ''' <summary>
    ''' The field list is rebuilt from scratch, so fields from an earlier table never linger.
    ''' </summary>
    Private Sub TblNam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TblNam.SelectedIndexChanged

        ' ** Initialize
        FldLst.Items.Clear()

        ' ** Initialize for timing
        Dim TmeHld As Date = Now

        ActEdt.EchoString("DS> Determining All Fields ... ", False)
        GenSystem.DoEvents()

        ' ** Outer Using to safely Dispose of Dispose objects
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            ' Field names are read inside a transaction because EntityData works against the
            ' active database.
            Dim FldCol As List(Of DataColumn) = EntityData.FieldList(TblNam.Text)
            For Each Field As DataColumn In FldCol
                FldLst.Items.Add(Field.ColumnName)
            Next

            Trans.Commit()

        End Using

        ActEdt.EchoString("DS> Determining All Fields ... " & Now.Subtract(TmeHld).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()

    End Sub

    ''' <summary>
    ''' Only the template is cleared; the table and field choices stay as they are.
    ''' </summary>
    Private Sub TbrNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrNew.Click

        Me.DatTpl.Clear()

    End Sub

    Private Sub TbrLod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrLod.Click

        Using LodFil As New OpenFileDialog()

            ' ** Set filter for text files
            LodFil.Filter = "Text Files (*.txt)|*.txt"
            LodFil.Title = "Select Text File"

            ' ** Show dialog and get the selected file
            If LodFil.ShowDialog() = DialogResult.OK Then
                ' ** Read file contents into the template
                Me.DatTpl.Text = System.IO.File.ReadAllText(LodFil.FileName)
            End If

        End Using

    End Sub

    Private Sub TbrSav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrSav.Click

        Using SavFil As New SaveFileDialog()

            ' ** Set filter for text files
            SavFil.Filter = "Text Files (*.txt)|*.txt"
            SavFil.Title = "Designate Text File"

            ' ** Show dialog and get the selected file
            If SavFil.ShowDialog() = DialogResult.OK Then
                ' ** Write the template to the file
                System.IO.File.WriteAllText(SavFil.FileName, Me.DatTpl.Text)
            End If

        End Using

    End Sub

#End Region

#Region " Common Functions "

#End Region

End Class
