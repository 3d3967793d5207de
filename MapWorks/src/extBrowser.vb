' Puts the text of a WebBrowser control into the current drawing as multiline text at a point the
' user picks. The hosting form is hidden and disabled during the pick and restored afterwards,
' whether or not a point was given. An empty document only beeps.
Option Explicit On
Option Strict On

Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Public Module ExtBrowser

    Public Sub SendToMtext(WrkWeb As WebBrowser)
        Dim ValOut As String
        If DotNetSupp.GenStrings.IsValid(WrkWeb.DocumentText) Then
            Dim UseFrm As Form = Nothing
            ' The form is only touched when the control has a parent; FindForm finds the form that
            ' contains it.
            If WrkWeb.Parent IsNot Nothing Then
                UseFrm = WrkWeb.FindForm
                UseFrm.Hide()
                UseFrm.Enabled = False
            End If
            Dim EdtObj As Editor
            EdtObj = SupExtEditor.ActEdt
            Dim PmtOpt = New PromptPointOptions("" & vbCrLf & "DS> Pick Upper Left Corner:")
            Dim PmtPnt As PromptPointResult = EdtObj.GetPoint(PmtOpt)
            ' A cancelled pick creates nothing but still falls through to restoring the form.
            If PmtPnt.Status = PromptStatus.OK Then
                Dim StrPnt As Point3d = PmtPnt.Value
                Dim ActDbs = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                Using TrnObj As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim BlkTbl As BlockTable = DirectCast(ActDbs.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)
                    ' Uses the current space, so the text lands in model or paper space, whichever
                    ' is active.
                    Dim ModSpc As BlockTableRecord = DirectCast(TrnObj.GetObject(ActDbs.CurrentSpaceId, OpenMode.ForWrite), BlockTableRecord)
                    Using MtxNew As New MText
                        MtxNew.SetDatabaseDefaults(ActDbs)
                        MtxNew.Location = StrPnt
                        MtxNew.Attachment = AttachmentPoint.TopLeft
                        ' Width 0 lets the text lay out at its natural width before a final width
                        ' is set.
                        MtxNew.Width = 0
                        ValOut = DotNetSupp.GenBrowser.TextString(WrkWeb)
                        ' MText marks paragraph breaks with \P, so each CRLF from the browser text
                        ' becomes one.
                        MtxNew.Contents = ValOut.Replace(vbCrLf, "\P")
                        ModSpc.AppendEntity(MtxNew)
                        TrnObj.AddNewlyCreatedDBObject(MtxNew, True)
                        ' ActualWidth is read after the entity is added; 1.05 times it, e.g. 100
                        ' to 105, leaves a small margin so lines do not rewrap.
                        MtxNew.Width = MtxNew.ActualWidth * 1.05
                    End Using
                    TrnObj.Commit()
                End Using
            End If
            If WrkWeb.Parent IsNot Nothing Then
                UseFrm.Enabled = True
                UseFrm.Show()
            End If
        Else
            Beep()
        End If
    End Sub

End Module
