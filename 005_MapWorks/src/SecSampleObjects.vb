Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.DatabaseServices
Imports DotNetSupp

Public Class SecSampleObjects

#Region "Variables"
    ''' <summary>
    ''' Stays True until Load has filled the lists, so the SelectedIndex change made there does not
    ''' run the alignment handler early.
    ''' </summary>
    Private IsInit As Boolean = True
    Private AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Used as both the registry subkey and the help topic key.
    ''' </summary>
    Private ObjKey As String = "SecIntObj"
    Private StaFmt As String = MapDefault.AliStaFmt
#End Region

#Region "Private"

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged

        If IsInit = False Then
            Using Trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                Dim Inf As MapWorks.Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)
                ' The series name is rebuilt on every alignment change, overwriting any typed
                ' name; alignment "Main" gives "Main-Sections".
                SerNam.Text = AliLst.Text & "-Sections"
                SmpLst.Items.Clear()
                SmpLst.Items.AddRange(ComSections.GetSeriesNames(Inf.HorOid).ToArray)
                ' With no series for the alignment, SmpLst is left empty.
                If SmpLst.Items.Count > 0 Then SmpLst.SelectedIndex = 0
                Trans.Commit()
            End Using

            Accept.Enabled = True
        End If

    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click

        ' The dialog is hidden while the user picks in the drawing and shown again whatever the
        ' pick result.
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)

        Dim PtPo As New Editorinput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PtPo.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PtRe As Editorinput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(PtPo)

        If PtRe.Status = Editorinput.PromptStatus.OK Then
            Dim HorObj As ObjectId = PtRe.ObjectId
            Using SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                Dim Inf As MapWorks.Alignments.AlignInfo = Alignments.GetInfo(HorObj)

                If Inf.HorOid.IsValid Then
                    ' On a DropDownList, setting Text selects the matching item, which fires
                    ' SelectedIndexChanged and reloads the sample series.
                    AliLst.Text = Inf.AliNam
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Alignment: " & Inf.AliNam &
                                     " (" & Inf.BegSta.ToString("0.00") & " > " & Inf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click

        For Ind As Int32 = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Ind, True)
        Next

    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click

        For Ind As Int32 = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Ind, False)
        Next

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' This runs on every close, Cancel included; the alignment, series and layer ticks are not
        ' kept.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Close()

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then
            Dim Frm As Control = Me
            GenForms.SetDark(Frm, AppSupport.AppUseBlu)
        End If

        If System.Diagnostics.Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text

        ' First-run defaults are layer "Sections" with both options ticked.
        DrwLay.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLay", "Sections"))

        IgnZer.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "IgnZer", True))
        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))

        Using Trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
            Dim LstAli As List(Of String) = Alignments.GetList()
            If LstAli.Count > 0 Then
                AliLst.Items.AddRange(LstAli.ToArray)
                AliLst.SelectedIndex = 0
            End If

            ' The same layer list feeds the draw layer box and the sample layer checklist.
            Dim LstLay As List(Of String) = SupExtDatabase.LayerList(SupExtDatabase.ActDbs(), False)
            DrwLay.Items.AddRange(LstLay.ToArray)
            SecLay.Items.AddRange(LstLay.ToArray)

            Trans.Commit()
        End Using

        ' Lets the form see Escape before the focused control does.
        KeyPreview = True
        IsInit = False

        ' Run the handler once by hand now that IsInit is False, so the series list and series
        ' name are filled for the first alignment.
        AliLst_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    Private Sub SerPik_Click(sender As Object, e As EventArgs) Handles SmpPik.Click

        Dim PtPo As New Editorinput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PtPo.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PtRe As Editorinput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(PtPo)

        If PtRe.Status = Editorinput.PromptStatus.OK Then
            Dim SerObj As ObjectId = PtRe.ObjectId
            Using SupExtDatabase.ActDbs().TransactionManager.StartTransaction
                Dim Obj As Entity = SerObj.GetObject(OpenMode.ForRead)

                If SupExtEntity.XdataNames(Obj).Contains("DSMW_SECSRC") Then
                    Dim Dat As Array = Obj.GetXDataForApplication("DSMW_SECSRC").AsArray
                    ' Element 3 of the DSMW_SECSRC xdata is read as the series name, so the field
                    ' order of that xdata must not change.
                    SmpLst.Text = CType(Dat(3), TypedValue).Value.ToString
                End If
            End Using
        End If

    End Sub

    Private Sub SurAll_Click(sender As Object, e As EventArgs) Handles SurAll.Click

        For Ind As Int32 = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Ind, True)
        Next

    End Sub

    Private Sub SurNon_Click(sender As Object, e As EventArgs) Handles SurNon.Click

        For Ind As Int32 = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Ind, False)
        Next

    End Sub

#End Region

End Class
