Imports Autodesk.AutoCAD.DatabaseServices
Imports System.Drawing
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Runtime.CompilerServices
Imports Autodesk.AutoCAD.ApplicationServices.Core

''' <summary>
''' DotNetSupp extensions for the System.Windows.Forms.RichTextBox class
''' </summary>
''' <remarks></remarks>
Public Module SupExtRichTextBox

#Region "Public Functions"
    ''' <summary>
    ''' Send the rich text box contents to a column of 
    ''' properly sized mtext blocks
    ''' </summary>
    ''' <param name="RtfBox">System.Windows.Forms.RichTextBox</param>
    ''' <remarks></remarks>
    <Extension()> _
    Public Sub SendToMtext(ByVal RtfBox As RichTextBox)

        'Declare the control object
        Dim DlgFrm As Form = Nothing

        'Does the forms control have a parent (placed on a form)
        If RtfBox.Parent IsNot Nothing Then

            'Pick up the parent forms control
            DlgFrm = RtfBox.FindForm

            'Hide the form
            DlgFrm.Hide()

            'Disable the form
            DlgFrm.Enabled = False
        End If

        'Setup the point options
        Dim PntOpt As New PromptPointOptions(vbCrLf & _
                                             "DS> Pick Upper Left Corner:")

        'Get the point from the user
        Dim StrPnt As PromptPointResult = _
            SupExtEditor.ActEdt.GetPoint(PntOpt)

        'Make sure user responded correctly
        If StrPnt.Status = PromptStatus.OK Then

            'Beef up the point options for additional input
            'Declare the current draw ortho state
            Dim IniOrt As Integer = Application.GetSystemVariable("ORTHOMODE")

            'Turn this on
            Application.SetSystemVariable("ORTHOMODE", 1)

            'Get point
            PntOpt = New PromptPointOptions(vbCrLf & _
                                            "DS> Second Point to " & _
                                            "determine Rotation & Width:")

            'Use base point for interactive display
            PntOpt.UseBasePoint = True

            'Set the base point
            PntOpt.BasePoint = StrPnt.Value

            'Get the point from the user
            Dim SndPnt As PromptPointResult = _
                SupExtEditor.ActEdt.GetPoint(PntOpt)

            'Make sure user responded correctly
            If SndPnt.Status = PromptStatus.OK Then

                'Reference database
                Dim CurDbs As Database = _
                    Application.DocumentManager.MdiActiveDocument.Database

                'Start local transaction
                Using TrnAct As Transaction = CurDbs.TransactionManager.StartTransaction

                    'Open block table
                    Dim BltTbl As BlockTable = _
                        CurDbs.BlockTableId.GetObject(OpenMode.ForWrite)

                    'Open model space with write access
                    Dim ModSpc As BlockTableRecord = _
                        TrnAct.GetObject(CurDbs.CurrentSpaceId, OpenMode.ForWrite)

                    'Declare new mtext object
                    Using NewTxt As New MText

                        'Set defaults
                        NewTxt.SetDatabaseDefaults(CurDbs)

                        'Set the location point
                        NewTxt.Location = StrPnt.Value

                        'Set the attachment point
                        NewTxt.Attachment = AttachmentPoint.TopLeft

                        'Set the rotation
                        NewTxt.Rotation = AngleMath(StrPnt.Value, SndPnt.Value)

                        'Set the width
                        NewTxt.Width = SupExtPoint3d.DistanceTo(StrPnt.Value, SndPnt.Value, False)

                        'Set the contents
                        NewTxt.SetContentsRtf(RtfBox.Rtf)

                        'Add the object to the block record
                        ModSpc.AppendEntity(NewTxt)

                        'Add the object to the transaction
                        TrnAct.AddNewlyCreatedDBObject(NewTxt, True)

                        'Increase the width to hide the altered border
                        NewTxt.Width = NewTxt.ActualWidth * 1.05

                    End Using

                    'Commit the transaction
                    TrnAct.Commit()

                End Using

            End If

            'Reset the ortho state
            Application.SetSystemVariable("ORTHOMODE", IniOrt)

        End If

        'Did this object have a parent control
        If RtfBox.Parent IsNot Nothing Then

            'Enable the dialog form
            DlgFrm.Enabled = True

            'Bring it back into focus
            DlgFrm.Show()

        End If

    End Sub
#End Region

End Module
