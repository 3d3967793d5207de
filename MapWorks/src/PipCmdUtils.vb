' Holds three editor commands that work on pipes drawn as multilines and structures drawn as block
' references. Each one clears the command help, asks for a selection and keywords, and then works
' inside a single transaction on the active database. Every prompt takes its default from a
' registry value under a key for that command, and the answer is written back, so the next run
' offers the last choice. Connect walks the selected pipes in chain order and collects vertices
' where one pipe meets the next. Draw3DGeom builds 3D geometry for each selected item, and
' SegmentProps gathers a new diameter or slope. The conditional imports select the Teigha
' namespaces when nanoCADx64 is defined and the AutoCAD ones otherwise.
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
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Runtime.InteropServices
Imports MapWorks.DotNetSupp
Imports DotNetSupp
Imports OpenMcdf
Imports TriangleNet
Imports MapWorks.SupExtDocument

Public Module PipCmdUtils

    ''' <summary>
    ''' Needs at least two pipes; with fewer, only the warning in the Else branch is echoed.
    ''' </summary>
    Public Sub Connect()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Registry key under which the last elevation choice is kept as PriOpt.
        Dim strRegPath As String = "PipConFea"

        ' Get pipes to conect.
        Dim pipe_id_list As List(Of ObjectId) = ComPipes.PipesSelect(SupExtEditor.ActEdt)
        If pipe_id_list.Count > 1 Then
            SupExtEditor.ActEdt.WriteMessage(vbLf + "DS> Total of [" + pipe_id_list.Count.ToString + "] pipes found.")
            ' Select elevation of connection.
            Dim strElev As String = "X"
            ' One flag per pipe, true when its object class is AeccDbPipe. The elevation prompt
            ' appears only when every flag is true.
            Dim mlin_pic_list As New List(Of Boolean)
            For Each idPipe As ObjectId In pipe_id_list
                mlin_pic_list.Add(idPipe.ObjectClass.Name = "AeccDbPipe")
            Next
            If DotNetSupp.GenBoolean.AllTrue(mlin_pic_list) Then
                Dim optElev As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf + "DS> Elevations:")
                optElev.Keywords.Add("Bottom")
                optElev.Keywords.Add("Center")
                optElev.Keywords.Add("Invert")
                optElev.Keywords.Add("Obvert")
                optElev.Keywords.Add("Top")
                ' Falls back to Invert when no earlier choice is stored.
                optElev.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", strRegPath, "PriOpt", "Invert")
                Dim resElev As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(optElev)
                If resElev.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                    ' Only the first letter of the keyword is kept, for example "Obvert" becomes
                    ' "O". That letter is what gets stored under PriOpt.
                    strElev = resElev.StringResult.Substring(0, 1)
                End If
            End If

            If DotNetSupp.GenStrings.IsValid(strElev) Then
                ' Create mline of the connection.
                Dim conn_vert_list As New List(Of Vertex3d)
                Dim idMline As ObjectId = ObjectId.Null

                Using aTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    ' Get connection points.
                    Dim pip_pnt_list As New List(Of Point3d)

                    Dim seg_list As New List(Of MapWorks.Segment)

                    ' Each pipe contributes one segment with zero bulge, taken from vertex 0 to
                    ' vertex 1 of its multiline, so later vertices play no part in matching.
                    ' GetObject relies on the transaction opened above.
                    For idx As Integer = 0 To pipe_id_list.Count - 1
                        Dim m1 As Mline = pipe_id_list(idx).GetObject(OpenMode.ForRead)
                        Dim vert1 As Integer = 0
                        Dim pnt1 As Point3d = m1.VertexAt(vert1)

                        Dim vert2 As Integer = 1
                        Dim pnt2 As Point3d = m1.VertexAt(vert2)
                        seg_list.Add(New Segment(pnt1, pnt2, 0.0))

                    Next
                    ' Only the first point list that JoinVectors returns for these segments is
                    ' walked, pair by pair.
                    Dim list As List(Of Point3d) = SegmentList.JoinVectors(seg_list)(0)
                    For idX As Integer = 0 To list.Count - 2
                        ' For each pair of neighbouring chain points, the pipes are searched for
                        ' the one whose segment matches the pair in plan.
                        Dim s1 As New Segment(list.Item(idX), list.Item(idX + 1))
                        For idY As Integer = 0 To pipe_id_list.Count - 1
                            Dim m1 As Mline = pipe_id_list(idY).GetObject(OpenMode.ForRead)
                            Dim pnt1 As Point3d = m1.VertexAt(0)
                            Dim pnt2 As Point3d = m1.VertexAt(1)
                            Dim s2 As New Segment(pnt1, pnt2, 0.0)
                            ' A MinFirstMaxSec result is turned into MaxFirstMinSec by reversing
                            ' the pipe's segment, so both results are handled by the single branch
                            ' below.
                            Dim int As Integer = s1.Compare2d(s2)
                            If int = CompareResults.MinFirstMaxSec Then
                                s2 = s2.Reversed
                                int = CompareResults.MaxFirstMinSec
                            End If
                            If int = CompareResults.MaxFirstMinSec Then
                                ' The first matched pipe seeds the list with its begin point and
                                ' bulge.
                                If conn_vert_list.Count = 0 Then
                                    conn_vert_list.Add(New Vertex3d(s2.BegPnt, s2.BulFac))
                                End If
                                ' When a pipe begins at a different elevation than the last stored
                                ' vertex, a nudged copy of its begin point is added with zero
                                ' bulge. For example, with the last vertex at Z 10.0 and the next
                                ' pipe starting at Z 9.5, the list gains the nudged 9.5 point and
                                ' then that pipe's end point.
                                If Not s2.BegPnt.Z.Equals(conn_vert_list(conn_vert_list.Count - 1).Point.Z) Then
                                    conn_vert_list.Add(New Vertex3d(SupExtPoint3d.Nudged(s2.BegPnt, 0.0001), 0))
                                End If
                                conn_vert_list.Add(New Vertex3d(s2.EndPnt, s2.BulFac))
                                ' Only the first pipe that matches a pair is used; the search then
                                ' moves on to the next pair.
                                Exit For
                            End If
                        Next
                    Next

                    aTrans.Commit()

                End Using
            End If

            ' The choice is saved only when the user actually picked an elevation.
            If Not strElev.Equals("X") Then
                DotNetSupp.GenRegistry.RegPutValue("MapWorks", strRegPath, "PriOpt", strElev)
            End If

        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Insufficient number of pipes selected !!!", True)
        End If

    End Sub ' Connect.

    ''' <summary>
    ''' Works only on block references and multilines that carry extended data under DSMW_UPDATE.
    ''' </summary>
    Public Sub Draw3DGeom()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        Dim strRegPath As String = "PipDrwSol"

        ' Select pipes and structures.
        Dim rbCodes As New List(Of TypedValue)
        ' The comma list lets the filter's Start code accept either entity type, and the regapp
        ' entry restricts the selection to entities with that extended data.
        rbCodes.Add(New TypedValue(DxfCode.Start, "INSERT,MLINE"))
        rbCodes.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
        Dim ssFilter As New Autodesk.AutoCAD.EditorInput.SelectionFilter(rbCodes.ToArray)
        Dim resSelect As Autodesk.AutoCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(ssFilter)
        If resSelect.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
            ' Get drawing method.
            Dim optMthd As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf + "DS> Draw Method:")

            optMthd.Keywords.Add("Solids")
            optMthd.Keywords.Add("Thickness")
            optMthd.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", strRegPath, "DrwOpt", "Solids")

            Dim resMthd As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(optMthd)
            If resMthd.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                ' Any answer other than exactly "Solids" maps to thickness mode.
                Dim useSol As Draw3dMode = IIf(resMthd.StringResult = "Solids", Draw3dMode.UseSol, Draw3dMode.UseThk)
                ' Ask if old drawing should be deleted.
                Dim optDel As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf + "DS> Delete Existing:")
                optDel.Keywords.Add("Yes")
                optDel.Keywords.Add("No")
                optDel.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", strRegPath, "DelOpt", "Yes")
                Dim resDel As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(optDel)
                If resDel.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                    ' Both settings are saved only after both prompts are answered, so a cancel at
                    ' either one leaves the registry untouched.
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", strRegPath, "DrwOpt", resMthd.StringResult)
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", strRegPath, "DelOpt", resDel.StringResult)
                    ' Delete existing geometry.
                    Dim geo_id_list As New List(Of ObjectId)

                    Using aTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        ' With Yes, the whole selection goes to Remove3D before the drawing loop,
                        ' in the same transaction, so removal and new geometry are committed
                        ' together.
                        If resDel.StringResult = "Yes" Then
                            ComPipes.Remove3D(New List(Of ObjectId)(resSelect.Value.GetObjectIds))
                        End If

                        ' Draw solids or thickness.
                        For Each idSS As ObjectId In resSelect.Value.GetObjectIds
                            Dim ent As Entity = idSS.GetObject(OpenMode.ForRead)
                            ' Structures arrive as block references and pipes as multilines. Any
                            ' other entity type is skipped.
                            If TypeOf ent Is BlockReference Then
                                Dim idSol As ObjectId = ComPipes.StructureAdd3D(ComPipes.StructureGetInfo(ent), useSol)
                                geo_id_list.Add(idSol)
                            ElseIf TypeOf ent Is Mline Then
                                Dim idSol As ObjectId = ComPipes.PipeAdd3D(ComPipes.PipeGetInfo(ent), useSol)
                                geo_id_list.Add(idSol)
                            End If
                        Next

                        aTrans.Commit()

                    End Using
                End If
            End If
        End If

    End Sub ' Draw3DGeom.

    ''' <summary>
    ''' Accepts a single pipe, unlike Connect. The last option, diameter, slope and anchor are
    ''' remembered under the PipSegPrp key.
    ''' </summary>
    Public Sub SegmentProps()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Get pipes.
        Dim pipe_id_list As List(Of ObjectId) = ComPipes.PipesSelect(SupExtEditor.ActEdt)
        If pipe_id_list.Count > 0 Then
            SupExtEditor.ActEdt.WriteMessage(vbLf + "DS> Total of [" + pipe_id_list.Count.ToString + "] pipes found.")
            Dim optProp As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf + "DS> Option:")
            optProp.Keywords.Add("Diameter")
            optProp.Keywords.Add("Slope")
            optProp.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PipSegPrp", "PriOpt", "Diameter")
            Dim resProp As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(optProp)
            If resProp.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PipSegPrp", "PriOpt", resProp.StringResult)
                Using aTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    ' Upper-casing makes the match independent of how the keyword's case comes
                    ' back.
                    Select Case resProp.StringResult.ToUpper
                        Case "DIAMETER"
                            ' Get new diameter [inch].
                            Dim optDia As New Autodesk.AutoCAD.EditorInput.PromptDoubleOptions(vbCrLf + "DS> New Diameter:")
                            ' Defaults to 12.0 when no earlier diameter is stored.
                            optDia.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PipSegPrp", "NewDia", 12.0)
                            Dim resDia As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(optDia)
                            If resDia.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                                For Each idPipe As ObjectId In pipe_id_list
                                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PipSegPrp", "NewDia", resDia.Value)
                                Next
                            End If

                        Case "SLOPE"
                            ' Get new slope.
                            Dim optSlp As New Autodesk.AutoCAD.EditorInput.PromptDoubleOptions(vbCrLf + "DS> New Slope:")
                            ' Defaults to 1.0 when no earlier slope is stored, and the anchor
                            ' defaults to Begin.
                            optSlp.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PipSegPrp", "NewSlp", 1.0)
                            Dim resSlp As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(optSlp)
                            If resSlp.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                                ' Get slope anchor point.
                                Dim optFix As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf + "DS> Option:")
                                optFix.Keywords.Add("Begin")
                                optFix.Keywords.Add("End")
                                optFix.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PipSegPrp", "SlpFix", "Begin")
                                Dim resFix As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(optFix)
                                If resFix.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                                    ' The slope and anchor are stored only after the anchor prompt
                                    ' is answered; a cancel there keeps the old values.
                                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PipSegPrp", "NewSlp", resSlp.Value)
                                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PipSegPrp", "SlpFix", resFix.StringResult)
                                    DotNetSupp.GenDouble.DivideBy(resSlp.Value, 100.0)
                                    For Each idPipe As ObjectId In pipe_id_list

                                        Dim strLabel As String = ""

                                    Next
                                End If
                            End If

                    End Select

                    ' Committed even when a prompt inside the Select was cancelled, since reaching
                    ' this point only requires the option keyword.
                    aTrans.Commit()
                End Using
            End If
        End If
    End Sub ' SegmentProps.
End Module ' PipCmdUtils.
