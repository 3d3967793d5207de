Imports AcCmd = Autodesk.AutoCAD.EditorInput.Editor
Imports AcCol = System.Collections.Generic
Imports AcApp = Autodesk.AutoCAD.ApplicationServices.Application
Imports AcDbx = Autodesk.AutoCAD.EditorInput
Imports AcBrx = Autodesk.AutoCAD.Runtime
Imports AcDbs = Autodesk.AutoCAD.DatabaseServices
Imports AcCmx = Autodesk.AutoCAD.Colors
Imports AcGem = Autodesk.AutoCAD.Geometry
Imports AcGti = Autodesk.AutoCAD.GraphicsInterface
Imports AcGmx = Autodesk.AutoCAD.GraphicsSystem
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports Acdb = Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.GraphicsInterface
Imports Arx = MapWorks

''' <summary>
''' Lets the user pick a polyline in the drawing, shows its alignment name, description and start
''' station for editing, and writes the edited values back after checking the name. The Load handler
''' fills AliInf from the picked entity. Accept_Click later reads that same AliInf: its ValAli flag
''' decides whether the name is checked as a new one or as a rename, and its HorOid decides whether
''' anything is saved. If the user cancels the pick, the form closes without being shown.
''' </summary>
Public Class AliProperties
    Private AliInf As New Alignments.AlignInfo
    ''' <summary>
    ''' Help topic key passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "AliSetPrp"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim TstVal As String
        If GenStrings.IsValid(AliNam.Text) Then
            With AliInf
            End With

            Using ObjTrn = ActDbs.TransactionManager.StartTransaction()
                ModelSpace(ActDbs, OpenMode.ForWrite)
                TstVal = ""
                Dim ObjLst As AcCol.List(Of String) = Alignments.GetList
                ' For an alignment without existing info, any existing name counts as a clash,
                ' ignoring case, so "Main" collides with "MAIN".
                If Not AliInf.ValAli And ObjLst.Contains(AliNam.Text, StringComparer.OrdinalIgnoreCase) Then TstVal = "Name Already Exists"
                If AliInf.ValAli Then
                    ' For an existing alignment, a clash needs a real name change, so renaming
                    ' "main" to "Main" passes even though "main" is in the list.
                    If AliInf.AliNam.ToUpper <> AliNam.Text.ToUpper And ObjLst.Contains(AliNam.Text, StringComparer.OrdinalIgnoreCase) Then TstVal = "Name Already Exists"
                End If

                If TstVal = "" Then
                    ' Values are written only when the horizontal object is a lightweight
                    ' polyline; otherwise the transaction still commits and the form closes with
                    ' nothing stored.
                    If AliInf.HorOid.ObjectClass.DxfName = "LWPOLYLINE" Then
                        AliInf.AliNam = AliNam.Text
                        AliInf.AliDes = AliDes.Text
                        AliInf.BegSta = ToDouble(AliBeg.Text)
                        Alignments.SetInfo(AliInf)
                    End If

                    ObjTrn.Commit()
                    Close()
                Else
                    MsgBox(TstVal, MsgBoxStyle.Exclamation, "MapWorks")
                End If
            End Using
        Else
            MsgBox("Name Cannot Be Blank", MsgBoxStyle.Exclamation, "MapWorks")
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ObjPmt As PromptEntityOptions
        Dim SelRes As PromptEntityResult

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If System.Diagnostics.Debugger.IsAttached = False Then Text = "MapWorks " & Text
        ObjPmt = New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        ObjPmt.SetRejectMessage(vbLf & "DS> Selection Error, No Alignment Selected !")
        ' The True argument asks for an exact class match, so only Polyline entities are accepted
        ' and not subclasses.
        ObjPmt.AddAllowedClass(GetType(Acdb.Polyline), True)
        SelRes = ActEdt.GetEntity(ObjPmt)

        If SelRes.Status = PromptStatus.OK Then
            Using ObjTrn = ActDbs.TransactionManager.StartTransaction()
                ' This transaction is only read from and is disposed without a commit.
                AliInf = Alignments.GetInfo(SelRes.ObjectId)
                AliNam.Text = AliInf.AliNam
                AliDes.Text = AliInf.AliDes
                AliBeg.Text = AliInf.BegSta.ToString
            End Using

            ' Accept is enabled here, after a successful pick has loaded AliInf.
            Accept.Enabled = True
            AliNam.Focus()
        Else
            ' The form is made invisible and pending messages are processed before closing, so it
            ' does not flash on screen after a cancelled pick.
            Opacity = 0
            DoEvents()
            Close()
        End If
    End Sub
End Class
