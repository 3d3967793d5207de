' A parcel-export dialog: the user picks parcels, and the form builds a field list from them with
' every field selected. ParLst shows parcel names, which are looked up in ParDic, and the ExtDat
' keys of each selected parcel are added after five fixed Basics fields. IsInit mutes the
' selection handler while the form loads and during bulk selections, which then call the handler
' once. LayEmp is restored from the registry on load and saved on close under the ObjKey section.
' LayerPrepare can erase everything on the layer named in LayLst, then stores that layer's id in
' LayOid.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Class ParObjData

    ''' <summary>
    ''' Starts True so that selection events raised while the form is loading are ignored;
    ''' MainForm_Load clears it as its last step.
    ''' </summary>
    Private IsInit As Boolean = True
    Private PlnLst As New List(Of ObjectId)
    Private LayOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' Keyed by the parcel names shown in ParLst, and indexed directly by
    ''' ParLst_SelectedIndexChanged, so any listed name that is not a key throws
    ''' KeyNotFoundException.
    ''' </summary>
    Private ParDic As New Dictionary(Of String, Parcels.ParcelInfo)
    ''' <summary>
    ''' Serves both as the registry subkey for the LayEmp setting and as the help topic passed to
    ''' ShowHelp.
    ''' </summary>
    Private ObjKey As String = "ParObjDat"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    Private Sub FldAll_Click(sender As Object, e As EventArgs) Handles FldAll.Click

        For inx = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(inx, True)
        Next

    End Sub

    Private Sub FldNon_Click(sender As Object, e As EventArgs) Handles FldNon.Click

        For inx = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(inx, False)
        Next

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        GenRegistry.RegPutValue("MapWorks", ObjKey, "LayEmp", LayEmp.Checked)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Set Form Font Color Based on Active Theme ...
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        'Title Bar ...
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        'Restore LayEmp ...
        LayEmp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "LayEmp", False)

        'Source Site ...
        If SrcSit.Items.Count > 0 Then SrcSit.SelectedIndex = 0

        ' KeyPreview routes keys to MainForm_KeyDown first, so Escape closes the form even when a
        ' child control has focus.
        Me.KeyPreview = True
        IsInit = False

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        If ParLst.Items.Count = 0 Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "Site [" & SrcSit.Text & "] Contains No Parcels!", True)
            Accept.Enabled = False
        Else
            Accept.Enabled = True
        End If

    End Sub

    Private Sub ParAll_Click(sender As Object, e As EventArgs) Handles ParAll.Click

        ' Without this guard, each SetSelected would rebuild the field list; with 50 parcels it
        ' would be rebuilt 50 times instead of once by the explicit call below.
        IsInit = True
        For inx = 0 To ParLst.Items.Count - 1
            ParLst.SetSelected(inx, True)
        Next
        IsInit = False
        ParLst_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    Private Sub ParNon_Click(sender As Object, e As EventArgs) Handles ParNon.Click

        ' The explicit call afterwards leaves FldLst holding only the five Basics fields, because
        ' no parcel is selected.
        IsInit = True
        For inx = 0 To ParLst.Items.Count - 1
            ParLst.SetSelected(inx, False)
        Next
        IsInit = False
        ParLst_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    Private Sub ParLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ParLst.SelectedIndexChanged

        'Exit as Required ...
        If IsInit Then Exit Sub

        'Time Update ...
        Dim NowDat As DateTime = DateAndTime.Now
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Parcel Fields ... ", False)
        ' Lets the echoed message show before the possibly long loop starts.
        GenSystem.DoEvents()

        'Generate New Field List ...
        Dim SelFld As New List(Of String) From {"Basics|Site", "Basics|Name", "Basics|Area", "Basics|Perimeter", "Basics|Centroid"}
        ' Fields keep their first-seen order: Basics entries first, then each selected parcel's
        ' ExtDat keys, with keys already in SelFld skipped through GenStrings.Contains.
        For Inx As Integer = 0 To ParLst.SelectedItems.Count - 1

            Dim ParNam As String = ParLst.SelectedItems(Inx)

            Dim PInf As Parcels.ParcelInfo = ParDic(ParNam)

            For Each XVal In PInf.ExtDat
                If Not GenStrings.Contains(SelFld, XVal.Key, True) Then SelFld.Add(XVal.Key)
            Next

        Next

        'Reload Field List ...
        FldLst.Items.Clear()
        FldLst.Items.AddRange(SelFld.ToArray)

        'Click Select All ...
        FldAll.PerformClick()

        'Time Update ...
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Parcel Fields ... " & DateAndTime.Now.Subtract(NowDat).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()

    End Sub

    Private Sub PlnSel_Click(sender As Object, e As EventArgs) Handles PlnSel.Click

        'Reset to Origin ...
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

    Private Sub SrcSit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SrcSit.SelectedIndexChanged

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        'Open Help ...
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    Private Sub LayerPrepare()

        'Empty Target Layer ...
        If LayEmp.Checked Then
            ' The filter matches only entities on the layer named in LayLst.Text; when none match,
            ' SelectAll returns a status other than OK and nothing is erased.
            Dim LayFlt As New List(Of TypedValue)
            LayFlt.Add(New TypedValue(DxfCode.LayerName, LayLst.Text))
            Dim SelFlt As New SelectionFilter(LayFlt.ToArray)
            Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(SelFlt)
            If SelRes.Status = PromptStatus.OK Then
                For Each TarOid In SelRes.Value.GetObjectIds
                    ' ObjectId.GetObject needs a transaction open on the database, so one must be
                    ' started before LayerPrepare is called.
                    Dim TarEnt As Entity = TarOid.GetObject(OpenMode.ForWrite)
                    TarEnt.Erase()
                Next
            End If
        End If

        'Create or Find Target Layer ...
        LayOid = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LayLst.Text, -1)

    End Sub

End Class
