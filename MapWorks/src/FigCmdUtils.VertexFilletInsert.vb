' Two editor commands reshape polyline and multiline figures. Fillet asks for a radius and a
' middle ordinate and saves both in the registry, then rounds the corners of each selected figure.
' Lightweight polylines go straight to the FILLET command. 3D polylines and multilines are split
' into temporary lines that are filleted pair by pair; their vertex lists are then rebuilt from
' the trimmed lines and the sampled arcs, and the helpers are erased. Insert adds vertices to one
' picked polyline in one of three modes, each rewriting the vertex list through GenFigures.GetData
' and SetData in its own transaction so later prompts see the updated figure.
Imports Autodesk.AutoCAD.DatabaseServices

Partial Module FigCmdUtils
    Partial Public Class Vertex
        ''' <summary>
        ''' Runs in three stages: the prompts, sorting the selection by runtime type in one
        ''' transaction, then one pass per sorted figure with a progress bump after each. A selected
        ''' entity matching none of the three type checks, such as an old-style 2D polyline that the
        ''' POLYLINE filter still admits, gets no entry and is left unchanged.
        ''' </summary>
        Public Shared Sub Fillet()
            ' --- Data ------------------------------------------------------------------------------------------------
            '
            SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
            ' Set only by the lightweight polyline branch, and it decides whether the command
            ' prompt is shown again at the end.
            Dim Modified As Boolean = False
            '
            ' --- Entity Selection ------------------------------------------------------------------------------------
            '
            Dim Section As String = "FigVtxFil"
            Dim Filters As New List(Of Autodesk.AutoCAD.DatabaseServices.TypedValue)
            ' POLYLINE matches both old-style 2D and 3D polylines, LWPOLYLINE the lightweight kind
            ' and MLINE multilines.
            Filters.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(DxfCode.Start, "POLYLINE,LWPOLYLINE,MLINE"))
            Dim PFFltr As New Autodesk.AutoCAD.EditorInput.SelectionFilter(Filters.ToArray)
            Dim PFResult As Autodesk.AutoCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(PFFltr)
            ' A cancelled or empty selection ends the command before any setting is read or saved.
            If PFResult.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub
            Dim Objects As New List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)(PFResult.Value.GetObjectIds)
            '
            ' --- Selection Options -----------------------------------------------------------------------------------
            '
            Dim PDWFilRad As New Autodesk.AutoCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Fillet Radius:")
            PDWFilRad.AllowNone = True
            ' The default is the value last stored under this command's registry section, or 1.0
            ' when none is stored yet.
            PDWFilRad.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", Section, "FilRad", 1.0)
            Dim PDRFilRad As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PDWFilRad)
            If PDRFilRad.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub
            Dim PDWMidOrd As New Autodesk.AutoCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Middle Ordinate:")
            PDWMidOrd.AllowNone = True
            PDWMidOrd.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", Section, "MidOrd", 0.1)
            Dim PDRMidOrd As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PDWMidOrd)
            If PDRMidOrd.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then Exit Sub
            '
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", Section, "FilRad", PDRFilRad.Value)
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", Section, "MidOrd", PDRMidOrd.Value)
            '
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("FILLETRAD", PDRFilRad.Value)
            '
            ' --- Perform Fillet on Vertices --------------------------------------------------------------------------
            '
            Dim FigTypes As New Dictionary(Of Autodesk.AutoCAD.DatabaseServices.ObjectId, String)
            ' Each entity is opened only so its runtime type can choose a tag; the ObjectId is the
            ' dictionary key.
            Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each [Object] As Autodesk.AutoCAD.DatabaseServices.ObjectId In Objects
                    Dim Entity As Autodesk.AutoCAD.DatabaseServices.Entity = [Object].GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                    ' The tag strings, spelling included, must match the Case labels of the
                    ' processing loop below.
                    If TypeOf Entity Is Autodesk.AutoCAD.DatabaseServices.Mline Then
                        FigTypes.Add([Object], "MulitLine2D")
                    ElseIf TypeOf Entity Is Autodesk.AutoCAD.DatabaseServices.Polyline Then
                        FigTypes.Add([Object], "Polyline2D")
                    ElseIf TypeOf Entity Is Autodesk.AutoCAD.DatabaseServices.Polyline3d Then
                        FigTypes.Add([Object], "Polyline3D")
                    End If
                Next
                Trans.Commit()
            End Using
            '
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", Objects.Count)
            '
            For Each FigType In FigTypes
                ' The lightweight branch hands the whole figure to the command, while the other
                ' two rebuild the vertices themselves.
                Select Case FigType.Value
                    Case "Polyline2D"
                        ' Echo is turned off while the command runs and then set to 1, whatever
                        ' value it had before.
                        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 0)
                        Using RBuffer As New Autodesk.AutoCAD.DatabaseServices.ResultBuffer()
                            ' The buffer spells out a command line: FILLET, its Polyline option,
                            ' then the figure, so one call rounds every vertex of the lightweight
                            ' polyline at the current FILLETRAD.
                            RBuffer.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(5005, "_FILLET"))
                            RBuffer.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(5005, "_P"))
                            RBuffer.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(5006, FigType.Key))
                            SupExtEditor.RunCommand(RBuffer)
                        End Using
                        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 1)
                        Modified = True
                    Case "Polyline3D", "MulitLine2D"
                        '
                        Dim Arcs As New List(Of Autodesk.AutoCAD.DatabaseServices.Arc)
                        Dim Lines As New List(Of Autodesk.AutoCAD.DatabaseServices.Line)
                        Dim ObjToDel As List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)
                        '
                        ' --- Step 1: Perform Fillet on Figures -----------------------------------------------------------
                        '
                        Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            Dim TStep As Autodesk.AutoCAD.DatabaseServices.Entity = FigType.Key.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                            ' For a closed figure the first point is added again at the end, so
                            ' the closing segment also gets a line. Example: a closed square has 4
                            ' points, which become 5 points and 4 lines.
                            Dim TPoints As List(Of Autodesk.AutoCAD.Geometry.Point3d) = SupExtEntity.Points(TStep, New PointParms(0))
                            If SupExtEntity.IsClosed(TStep) = True Then TPoints.Add(TPoints(0))
                            For J As Integer = 0 To TPoints.Count - 2
                                ' Each segment becomes a separate line entity in the active space
                                ' so the FILLET command can act on it.
                                Dim TLine As Autodesk.AutoCAD.DatabaseServices.Line = SupExtBlockRec.AddLine(SupExtEditor.ActSpc, TPoints(J + 0), TPoints(J + 1)).GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                                Lines.Add(TLine)
                            Next
                            Trans.Commit()
                        End Using
                        '
                        For K As Integer = 0 To Lines.Count - 2
                            ' Only neighbouring lines are paired, K with K+1, so n lines give n-1
                            ' FILLET calls; for example, 4 lines give 3 calls.
                            Dim Line1 As Autodesk.AutoCAD.DatabaseServices.Line = Lines(K + 0)
                            Dim Line2 As Autodesk.AutoCAD.DatabaseServices.Line = Lines(K + 1)
                            '
                            Dim Result As Integer = 0
                            Using RBuffer As New Autodesk.AutoCAD.DatabaseServices.ResultBuffer
                                RBuffer.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(5005, "_FILLET"))
                                ' The two lines are passed as entities; Step 2 depends on their
                                ' endpoints meeting the ends of the new arc.
                                RBuffer.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(5006, Line1.ObjectId))
                                RBuffer.Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(5006, Line2.ObjectId))
                                Result = SupExtEditor.RunCommand(RBuffer)
                            End Using
                            '
                            If Result = 5100 Then
                                ' Only the one status value checked here counts as a finished
                                ' fillet. Any other result records no arc, and those two lines
                                ' keep their sharp corner in Step 2.
                                Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    '
                                    Dim BlkRecSpc As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                                    ' The loop keeps the last id that model space enumerates and
                                    ' treats it as the entity FILLET just added. Anything that is
                                    ' not an arc is ignored.
                                    Dim FOID As Autodesk.AutoCAD.DatabaseServices.ObjectId = Autodesk.AutoCAD.DatabaseServices.ObjectId.Null
                                    For Each ObjID In BlkRecSpc
                                        FOID = ObjID
                                    Next
                                    Dim TObj As Autodesk.AutoCAD.DatabaseServices.Entity = FOID.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                                    If TypeOf TObj Is Autodesk.AutoCAD.DatabaseServices.Arc Then
                                        Dim FillArc As Autodesk.AutoCAD.DatabaseServices.Arc = TObj
                                        Arcs.Add(FillArc)
                                    End If
                                    '
                                    Trans.Commit()
                                End Using
                            End If
                        Next
                        '
                        ' --- Step 2: Perform Fillet on Vertices ----------------------------------------------------------
                        '
                        ObjToDel = New List(Of Autodesk.AutoCAD.DatabaseServices.ObjectId)
                        '
                        Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            ' The original figure is opened again here only to receive the rebuilt
                            ' vertex list.
                            Dim Step2 As Autodesk.AutoCAD.DatabaseServices.Entity = FigType.Key.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                            '
                            Dim VNewList As New List(Of Vertex3d)
                            ' Lines are walked in segment order, so each line's end is followed by
                            ' the points of the arc that touches it, and that arc's far end then
                            ' matches the next line's start.
                            For Each Line As Autodesk.AutoCAD.DatabaseServices.Line In Lines
                                ' A line's start is the end of the line or arc before it, except on the first.
                                If VNewList.Count = 0 OrElse Not SupExtPoint3d.FuzzEquals(VNewList(VNewList.Count - 1).Point, Line.StartPoint, True) Then VNewList.Add(New Vertex3d(Line.StartPoint))
                                VNewList.Add(New Vertex3d(Line.EndPoint))
                                For Each Arc As Autodesk.AutoCAD.DatabaseServices.Arc In Arcs
                                    ' An arc may run either way. If its start meets the line's
                                    ' end, its points are used as sampled; if its end meets it,
                                    ' they are reversed, so the list keeps advancing along the
                                    ' figure.
                                    If SupExtPoint3d.FuzzEquals(Arc.StartPoint, Line.EndPoint, True) = True Then
                                        ' The geometric arc is built from the start, middle and
                                        ' end points, so its direction comes from those points
                                        ' alone.
                                        Dim CircArc As New Autodesk.AutoCAD.Geometry.CircularArc3d(Arc.StartPoint, SupExtArc.MidPoint(Arc), Arc.EndPoint)
                                        ' The middle ordinate answer is passed to
                                        ' ExtCircularArc.Points, which decides how the arc is
                                        ' split into vertices.
                                        For Each Point As Autodesk.AutoCAD.Geometry.Point3d In ExtCircularArc.Points(CircArc, PDRMidOrd.Value)
                                            VNewList.Add(New Vertex3d(Point))
                                        Next
                                        ObjToDel.Add(Arc.ObjectId)
                                        ' GoTo leaves the arc search at the first match, so each
                                        ' line end takes at most one arc.
                                        GoTo Nested
                                    ElseIf SupExtPoint3d.FuzzEquals(Arc.EndPoint, Line.EndPoint, True) Then
                                        Dim CircArc As New Autodesk.AutoCAD.Geometry.CircularArc3d(Arc.StartPoint, SupExtArc.MidPoint(Arc), Arc.EndPoint)
                                        For Each Point As Autodesk.AutoCAD.Geometry.Point3d In SupExtPoint3d.Reversed(ExtCircularArc.Points(CircArc, PDRMidOrd.Value))
                                            VNewList.Add(New Vertex3d(Point))
                                        Next
                                        ObjToDel.Add(Arc.ObjectId)
                                        GoTo Nested
                                    End If
                                Next
Nested:
                                ' Every temporary line goes on the erase list, whether or not an
                                ' arc matched it.
                                ObjToDel.Add(Line.ObjectId)
                            Next
                            '
                            GenFigures.SetData(Step2, VNewList)
                            SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, ObjToDel)
                            Trans.Commit()
                        End Using
                End Select
                '
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
            Next
            '
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            '
            If Modified = True Then SupExtEditor.ShowPrompt(SupExtEditor.ActEdt)
            '
        End Sub
        ''' <summary>
        ''' Marks the picked figure's first vertex with a pointer aimed at its second vertex and
        ''' puts a dot on every other vertex, then applies one insertion mode. The markers are
        ''' cleared when the method returns normally.
        ''' </summary>
        Public Shared Sub Insert()
            '
            SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
            '
            ' --- Entity Selection ------------------------------------------------------------------------------------
            '
            Dim BPEOPts As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Figure:")
            BPEOPts.SetRejectMessage(vbLf & "DS> Selection Error !")
            ' The True argument admits these exact classes only, which cover lightweight, 2D and
            ' 3D polylines; multilines are not accepted here.
            BPEOPts.AddAllowedClass(GetType(Autodesk.AutoCAD.DatabaseServices.Polyline), True)
            BPEOPts.AddAllowedClass(GetType(Autodesk.AutoCAD.DatabaseServices.Polyline2d), True)
            BPEOPts.AddAllowedClass(GetType(Autodesk.AutoCAD.DatabaseServices.Polyline3d), True)
            Dim BPEORes As Autodesk.AutoCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(BPEOPts)
            If BPEORes.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                Exit Sub
            End If
            '
            Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim BPDBObj As Autodesk.AutoCAD.DatabaseServices.Entity = BPEORes.ObjectId.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                ' Points(0) and Points(1) are used for the pointer, so the figure must have at
                ' least two vertices.
                Dim Points As List(Of Autodesk.AutoCAD.Geometry.Point3d) = Vertex3dList.Points(GenFigures.GetData(BPDBObj))
                '
                SupExtEditor.DrawPointer(SupExtEditor.ActEdt, Points(0), ExtMath.Azimuth(Points(0), Points(1)), 8)
                For I As Integer = 1 To Points.Count - 1
                    SupExtEditor.DrawDot(SupExtEditor.ActEdt, Points(I), 8)
                Next
                '
                DotNetSupp.GenStrings.SplitLast(BPDBObj.GetType.ToString, "")
                '
                Trans.Commit()
            End Using
            '
            Dim POKOpts As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Option:")
            POKOpts.Keywords.Add("Distance")
            POKOpts.Keywords.Add("Picked")
            POKOpts.Keywords.Add("Relative")
            Dim KWResult As Autodesk.AutoCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(POKOpts)
            ' A keyword answer is accepted under either status.
            If KWResult.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Or KWResult.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.Keyword Then
                Select Case KWResult.StringResult
                    ' Each pass rereads the figure, lists its vertices by plan distance, asks for
                    ' one distance and inserts a vertex there. Enter or cancel ends the loop, and
                    ' each pass commits so the next one measures the updated figure.
                    Case "Distance"
                        '
                        Dim Flag As Boolean = False
                        '
                        While Flag = False
                            '
                            Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                '
                                Dim Maximum As Double = Double.MinValue
                                ' Keyed by plan distance along the figure so the rebuilt
                                ' vertices come out in order. A distance equal to an existing
                                ' vertex's distance, such as 0.0 at the first vertex, adds no
                                ' new vertex.
                                Dim Vertices As New SortedDictionary(Of Double, Vertex3d)
                                Dim TObj As Autodesk.AutoCAD.DatabaseServices.Entity = BPEORes.ObjectId.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                                Dim DBFig As List(Of Vertex3d) = GenFigures.GetData(TObj)
                                Dim Curve As Autodesk.AutoCAD.DatabaseServices.Curve = TObj
                                ' Distances are measured on a flattened copy, so they are plan
                                ' lengths. The copy is disposed on every pass, including the one
                                ' that ends the loop.
                                Dim Flattened As Autodesk.AutoCAD.DatabaseServices.Curve = SupExtCurve.Flattened(Curve)
                                '
                                For Each Vertex As Vertex3d In DBFig
                                    ' Each vertex is flattened to zero elevation before the lookup
                                    ' so that it lies on the flattened copy.
                                    Dim TDist As Double = Flattened.GetDistAtPoint(SupExtPoint3d.Flattened(Vertex.Point, 0.0))
                                    Vertices.Add(TDist, Vertex)
                                    ' Maximum ends as the distance of the farthest vertex, and it
                                    ' is shown to the user as the upper limit.
                                    Maximum = Math.Max(Maximum, TDist)
                                Next
                                '
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Acceptable Values 0.0 to " + Maximum.ToString("F2") + " ...", True)
                                '
                                Dim PDWInsDis As New Autodesk.AutoCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Vertex Distance:")
                                PDWInsDis.AllowNone = True
                                Dim PDRInsDis As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(PDWInsDis)
                                If PDRInsDis.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                                    ' The parameter found on the flattened copy is read back on
                                    ' the original curve, so the inserted point comes from the
                                    ' unflattened figure.
                                    Dim TParam As Double = Flattened.GetParameterAtDistance(PDRInsDis.Value)
                                    Dim Insert As New Vertex3d(Curve.GetPointAtParameter(TParam))
                                    ' Example: with vertices at 0, 10 and 25, an answer of 15
                                    ' gives the order 0, 10, 15, 25, placing the new vertex
                                    ' between the second and third. An answer equal to an existing
                                    ' key is still drawn as a dot but adds no vertex.
                                    If Not Vertices.ContainsKey(PDRInsDis.Value) Then Vertices.Add(PDRInsDis.Value, Insert)
                                    SupExtEditor.DrawDot(SupExtEditor.ActEdt, Insert.Point, 8)
                                    ' The figure's list is rebuilt entirely from the sorted map
                                    ' before SetData writes it back.
                                    DBFig.Clear()
                                    For Each Vertex In Vertices
                                        DBFig.Add(Vertex.Value)
                                    Next
                                    GenFigures.SetData(TObj, DBFig)
                                Else
                                    Flag = True
                                End If
                                Flattened.Dispose()
                                '
                                Trans.Commit()
                            End Using
                        End While
                    ' The user first picks the new point, then the vertex it should follow. The
                    ' loop repeats only after a successful insert, because Flag returns to False
                    ' only inside the transaction.
                    Case "Picked"
                        '
                        Dim Flag As Boolean = False
                        '
                        While Flag = False
                            Flag = True
                            '
                            Dim PPDPPrms As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Point to Insert: ")
                            PPDPPrms.AllowNone = True
                            Dim PPRPts1 As Autodesk.AutoCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(PPDPPrms)
                            If PPRPts1.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                                Exit While
                            End If
                            ' OSMODE is saved and forced to 1 only for the vertex pick. It is
                            ' restored afterwards whether or not that pick succeeded.
                            Dim Tmp As Int16 = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
                            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)
                            Dim PPRPts2 As Autodesk.AutoCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(vbCrLf & "DS> After Vertex: ")
                            If PPRPts2.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                                Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    Dim TObj As Autodesk.AutoCAD.DatabaseServices.Entity = BPEORes.ObjectId.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                                    Dim DBFig As List(Of Vertex3d) = GenFigures.GetData(TObj)
                                    ' Vertex3dList.IndexOf finds the vertex matching the snapped
                                    ' point, and the new vertex goes right after it, at Index + 1.
                                    Dim Index As Integer = Vertex3dList.IndexOf(DBFig, PPRPts2.Value)
                                    DBFig.Insert(Index + 1, New Vertex3d(PPRPts1.Value))
                                    SupExtEditor.DrawDot(SupExtEditor.ActEdt, PPRPts1.Value, 8)
                                    GenFigures.SetData(TObj, DBFig)
                                    '
                                    Trans.Commit()
                                    Flag = False
                                End Using
                            End If
                            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", Tmp)
                        End While
                    ' One vertex is picked once, with OSMODE forced to 1 and restored straight
                    ' away. Every later distance is measured from that same vertex, so repeated
                    ' answers add vertices at different offsets from it.
                    Case "Relative"
                        '
                        Dim Tmp As Int16 = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
                        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)
                        Dim PPRPts2 As Autodesk.AutoCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(vbCrLf & "DS> After Vertex: ")
                        Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", Tmp)
                        '
                        Dim Flag As Boolean = False
                        '
                        While Flag = False
                            '
                            Flag = True
                            '
                            If PPRPts2.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                                ' A failed vertex pick ends the option before any distance is
                                ' asked for.
                                Exit While
                            End If
                            Dim PDWInsDis As New Autodesk.AutoCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Vertex Distance:")
                            PDWInsDis.AllowNone = True
                            Dim PDRInsDis As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(PDWInsDis)
                            If PDRInsDis.Status <> Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
                                Exit While
                            End If
                            '
                            Using Trans As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                '
                                Dim TObj As Autodesk.AutoCAD.DatabaseServices.Entity = BPEORes.ObjectId.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                                Dim DBFig As List(Of Vertex3d) = GenFigures.GetData(TObj)
                                ' Here the flattened copy is used for all measuring, and the new
                                ' point is also read from it, unlike the Distance option, which
                                ' reads the point from the original curve.
                                Dim Curve As Autodesk.AutoCAD.DatabaseServices.Curve = SupExtCurve.Flattened(TObj)
                                Dim Vertices As New SortedDictionary(Of Double, Vertex3d)
                                '
                                For Each Vertex In DBFig
                                    Dim TDist As Double = Curve.GetDistAtPoint(SupExtPoint3d.Flattened(Vertex.Point, 0.0))
                                    Vertices.Add(TDist, Vertex)
                                Next
                                '
                                Dim TPoint As Autodesk.AutoCAD.Geometry.Point3d = Curve.GetClosestPointTo(PPRPts2.Value, False)
                                Dim TDist1 As Double = Curve.GetDistAtPoint(TPoint)
                                Dim TDist2 As Double = TDist1 + PDRInsDis.Value
                                Dim TPoint2 As Autodesk.AutoCAD.Geometry.Point3d = Curve.GetPointAtDist(TDist2)
                                SupExtEditor.DrawDot(SupExtEditor.ActEdt, TPoint2, 8)
                                ' If the sum equals an existing vertex distance, nothing is added,
                                ' but the list is still rewritten in distance order.
                                If Not Vertices.ContainsKey(TDist2) Then Vertices.Add(TDist2, New Vertex3d(TPoint2))
                                '
                                DBFig.Clear()
                                For Each Vertex In Vertices
                                    DBFig.Add(Vertex.Value)
                                Next
                                '
                                GenFigures.SetData(TObj, DBFig)
                                Curve.Dispose()
                                '
                                Trans.Commit()
                            End Using
                            ' The screen is redrawn so the new dot and shape show before the next
                            ' distance prompt.
                            SupExtEditor.ActEdt.UpdateScreen()
                            Flag = False
                        End While
                End Select
            End If
            '
            SupExtEditor.DrawClear(SupExtEditor.ActEdt)
            '
        End Sub
    End Class
End Module
