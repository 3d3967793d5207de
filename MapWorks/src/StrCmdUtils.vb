' Renames pipe structures. It needs at least two selected structures, then asks for a rename
' method, a prefix and a suffix, each defaulting to the value last saved under the PipStrRen
' registry key. Prefix and suffix go through StripSpecial before they are saved. The selected ids
' are then visited by object class name inside one transaction on the active database, with
' StructureDictionary called first. The conditional imports choose Teigha or AutoCAD namespaces
' according to the nanoCADx64 symbol.
#If nanoCADx64 Then
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime

Imports BD = Teigha.DatabaseServices
Imports GE = Teigha.Geometry
#Else
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Imports BD = Autodesk.AutoCAD.DatabaseServices
Imports GE = Autodesk.AutoCAD.Geometry

#End If

Imports AppRes = MapWorks.My.Resources
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Runtime.InteropServices
Imports MapWorks.DotNetSupp
Imports DotNetSupp
Imports OpenMcdf
Imports TriangleNet
Imports MapWorks.SupExtDocument

Public Module StrCmdUtils

    ''' <summary>
    ''' A cancel at any of the three prompts ends the command without saving any setting.
    ''' </summary>
    Public Sub Rename()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        Dim strRegPath As String = "PipStrRen"

        ' Get structures to rename.
        Dim str_id_list As List(Of ObjectId) = ComPipes.StructuresSelect(SupExtEditor.ActEdt)
        ' With zero or one structure, only the warning in the Else branch is shown.
        If str_id_list.Count > 1 Then
            SupExtEditor.ActEdt.WriteMessage(vbLf + "DS> Total of [" + str_id_list.Count.ToString + "] structures selected.")

            ' Ask reaname method
            Dim optRename As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf + "DS> Rename Method: ")
            optRename.Keywords.Add("Picked")
            optRename.Keywords.Add("Station")
            ' Falls back to Station when no method is stored.
            optRename.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", strRegPath, "UseMth", "Station")
            Dim resRename As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(optRename)
            If resRename.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

                ' Ask for prefix.
                Dim strOptP As New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf + "DS> Prefix:")
                ' Spaces are allowed so that typing one does not end the input; the cleaning
                ' below removes them.
                strOptP.AllowSpaces = True
                strOptP.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", strRegPath, "PreStr", "")
                Dim strResP As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetString(strOptP)
                If strResP.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

                    ' Ask for sufix.
                    Dim strOptS As New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf + "DS> Suffix:")
                    strOptS.AllowSpaces = True
                    strOptS.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", strRegPath, "SufStr", "")
                    Dim strResS As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetString(strOptS)
                    If strResS.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                        ' Remove unwanted characters.
                        Dim PreStr As String = DotNetSupp.GenStrings.StripSpecial(strResP.StringResult, "")
                        Dim SufStr As String = DotNetSupp.GenStrings.StripSpecial(strResS.StringResult, "")
                        ' Save new settings.
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", strRegPath, "UseMth", resRename.StringResult)
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", strRegPath, "PreStr", PreStr)
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", strRegPath, "SufStr", SufStr)

                        Using aTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            ComPipes.StructureDictionary()
                            For Each idStr As ObjectId In str_id_list
                                ' Ids are split by class name: AeccDbStructure objects go to the
                                ' first case and every other structure class to Case Else.
                                Select Case idStr.ObjectClass.Name
                                    Case "AeccDbStructure"


                                    Case Else


                                End Select
                            Next

                            aTrans.Commit()
                        End Using

                    End If
                End If
            End If

        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Insufficient number of structures selected !!!", True)
        End If

    End Sub 'Rename.

End Module 'StrCmdUtils.
