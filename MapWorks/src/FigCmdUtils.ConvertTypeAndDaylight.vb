' Two editor commands that work on drawn figures, each keeping its choices in the registry under
' MapWorks. ConvertType reads a selection of arcs, lines, mlines and polylines and splines, and
' reports their type names. It then asks for a target kind and rebuilds each figure's vertex list
' as that kind in model space, calling CopyData from source to result, and erases the converted
' sources when DELOBJ is positive. Daylight loops on an entity prompt whose keywords set cut and
' fill slopes, densify spacing, a direction override and whether projection lines are drawn.
' Picking an open figure and a surface builds bisectors on one side, adjusts their end heights by
' slope, clips them to the surface and joins their ends into a 3D polyline.
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.Math
Imports Application = Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.BoundaryRepresentation

Imports DotNetSupp

Partial Module FigCmdUtils

    Public Sub ConvertType()

        SetCommandHelp(ActEdt, "")

        ' Registry subkey under which the chosen target kind is remembered between runs.
        Dim cSub As String = "FigCnvTyp"

        ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")

        ' DXF group code 0 filters by entity type, so anything outside this list cannot enter the
        ' selection.
        Dim fltlst As New List(Of TypedValue) : fltlst.Add(New TypedValue(0, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))

        Dim fltsel As New SelectionFilter(fltlst.ToArray) : Dim prosel As PromptSelectionResult = ActEdt.GetSelection(fltsel)

        ' A cancelled or empty selection ends the command before anything is read or written.
        If prosel.Status <> PromptStatus.OK Then Exit Sub

        Dim typlst As New List(Of String)
        Dim flnlst As New List(Of String)

        ' Both transactions walk this same collection, so the type report and the conversion see
        ' the same figures.
        Dim idcols As New ObjectIdCollection(prosel.Value.GetObjectIds)

        Using actTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            ' First pass only reads each entity to build the list of type names shown to the user.
            For Each obj As ObjectId In idcols
                Dim ent As Entity = actTrn.GetObject(obj, OpenMode.ForRead)
                Call GenStrings.CheckAdd(typlst, SplitLast(ent.GetType.ToString, ""))
            Next

            ' Nothing was modified here; committing just closes the read pass.
            actTrn.Commit()

        End Using 'actTrn

        EchoString(ActEdt, "DS> Selected Types: " & Joined(typlst, ","), True)

        Dim proopt As New PromptKeywordOptions(vbCrLf & "DS> Convert to ")

        proopt.Keywords.Add("2dPoly")
        proopt.Keywords.Add("3dPoly")
        proopt.Keywords.Add("Mline")
        proopt.Keywords.Add("Spline")

        ' The default keyword is the last target stored for this command, or 2dPoly when none is
        ' stored yet.
        proopt.Keywords.Default = RegGetValue("MapWorks", cSub, "CnvOpt", "2dPoly")

        Dim proele As PromptResult = ActEdt.GetKeywords(proopt)

        If proele.Status <> PromptStatus.OK And proele.Status <> PromptStatus.Keyword Then Exit Sub

        ' Only figures that were actually rebuilt are added here; a figure already of the target
        ' kind leaves its branch by Exit Select and is therefore never erased.
        Dim osplst As New List(Of ObjectId)

        '
        Dim arcord As Double = MapDefault.GenMidOrd
        '
        'Modify Registry
        '
        RegPutValue("MapWorks", cSub, "CnvOpt", proele.StringResult)
        '
        'Get Figure Data
        '
        Using actTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            ' New figures always go to model space, whatever space the source came from.
            Dim actMod As BlockTableRecord = ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

            For Each obj As ObjectId In idcols

                ' idply stays Null when no new figure is made, and CopyData at the end still
                ' receives it.
                Dim idfig As ObjectId = obj : Dim idply As ObjectId = ObjectId.Null

                '   Get Entity
                '
                Dim etyfig As Entity = actTrn.GetObject(idfig, OpenMode.ForWrite)
                '
                Dim lstfig As List(Of Vertex3d) = GenFigures.GetData(etyfig)
                '
                If idfig.ObjectClass.Name = "AcDbArc" Then

                    ' An arc is rebuilt as plain points: its start, the points sampled at arcord,
                    ' then its end. This replaces whatever GetData returned for it.
                    With (CType(etyfig, Arc))
                        '
                        Using arcsrc As New CircularArc3d(.StartPoint, SupExtArc.MidPoint(CType(etyfig, Arc)), .EndPoint)

                            lstfig = New List(Of Vertex3d)

                            lstfig.Add(New Vertex3d(arcsrc.StartPoint))

                            For Each pntpnt As Point3d In arcsrc.Points(arcord)

                                lstfig.Add(New Vertex3d(pntpnt))

                            Next

                            lstfig.Add(New Vertex3d(arcsrc.EndPoint))

                        End Using

                    End With : End If
                '
                '   IsFlat
                '
                Dim fltelv As Double = 0
                 '
                If Vertex3dList.IsFlat(lstFig) Then fltelv = GenFigures.First(lstfig).Point.Z
                '
                Dim isfclos As Boolean = SupExtEntity.IsClosed(etyfig)

                ' Upper-casing makes the match independent of how the keyword was typed.
                Select Case proele.StringResult.ToUpper
                    Case "2DPOLY"

                        ' Only lightweight polylines are skipped; old-style 2D and 3D POLYLINE
                        ' entities have other class names and are converted.
                        If idfig.ObjectClass.Name = "AcDbPolyline" Then Exit Select

                        ' Capacity is preset to the vertex count.
                        Using polnew As New Polyline(lstfig.Count)

                            Call polnew.SetPropertiesFrom(etyfig)

                            For i As Integer = 0 To lstfig.Count - 1

                                ' To2D drops each vertex height, and the bulge is kept so arc
                                ' segments survive.
                                Call polnew.AddVertexAt(i, SupExtPoint3d.To2D(lstfig(i).Point), lstfig(i).Bulge, 0, 0)

                            Next

                            ' Elevation restores height only for flat figures; for vertices at Z
                            ' 10 and 12 IsFlat fails, fltelv stays 0 and the polyline lies at 0.
                            polnew.Elevation = fltelv : polnew.Closed = isfclos : polnew.Plinegen = True

                            ' The polyline must be appended to model space and registered with the
                            ' transaction before its ObjectId is valid.
                            Call actMod.AppendEntity(polnew) : Call actTrn.AddNewlyCreatedDBObject(polnew, True)

                            idply = polnew.ObjectId

                        End Using

                        osplst.Add(idfig)
                    Case "3DPOLY"

                        If idfig.ObjectClass.Name = "AcDb3dPolyline" Then Exit Select

                        ' A simple 3D polyline is built from the vertex points, carrying the
                        ' source's closed state.
                        Using poln3d As New Polyline3d(Poly3dType.SimplePoly, Vertex3dList.ToCollection(lstfig), isfclos)

                            Call poln3d.SetPropertiesFrom(etyfig)

                            ' SetData is called only after the polyline has been appended and
                            ' registered.
                            Call actMod.AppendEntity(poln3d) : Call actTrn.AddNewlyCreatedDBObject(poln3d, True) : Call SetData(poln3d, lstfig)

                            idply = poln3d.ObjectId

                        End Using

                        osplst.Add(idfig)
                    Case "MLINE"

                        If idfig.ObjectClass.Name = "AcDbMline" Then Exit Select

                        Using mlinew As New Mline

                            Call mlinew.SetPropertiesFrom(etyfig)

                            ' Style and scale come from the drawing's current CMLSTYLE and
                            ' CMLSCALE, not from the source, and the normal is fixed to the Z
                            ' axis.
                            mlinew.Style = SupExtDatabase.ActDbs.CmlstyleID : mlinew.Scale = Application.GetSystemVariable("CMLSCALE") : mlinew.Normal = Vector3d.ZAxis

                            For i As Integer = 0 To lstfig.Count - 1

                                ' Only vertex points are used, so arc bulges from the source
                                ' become straight mline segments.
                                Call mlinew.AppendSegment(lstfig(i).Point)

                            Next

                            mlinew.IsClosed = isfclos

                            Call actMod.AppendEntity(mlinew) : Call actTrn.AddNewlyCreatedDBObject(mlinew, True)

                            idply = mlinew.ObjectId

                        End Using

                        osplst.Add(idfig)
                    Case "SPLINE"

                        If idfig.ObjectClass.Name = "AcDbSpline" Then Exit Select

                        ' Vertices are used as fit points with order 4 and fit tolerance 0, giving
                        ' a cubic spline through each vertex.
                        Using splnew As New Spline(Vertex3dList.ToCollection(lstfig), 4, 0)

                            Call splnew.SetPropertiesFrom(etyfig)

                            Call actMod.AppendEntity(splnew) : Call actTrn.AddNewlyCreatedDBObject(splnew, True)

                            idply = splnew.ObjectId

                        End Using

                        osplst.Add(idfig)
                End Select

                ' Runs for every figure, including skipped ones.
                CopyData(idfig, idply)

            Next obj

            ' With DELOBJ at 0 the sources stay; any positive value erases those collected in
            ' osplst, inside the same transaction as the new figures.
            If Application.GetSystemVariable("DELOBJ") > 0 Then ObjectErase(SupExtDatabase.ActDbs, osplst)

            actTrn.Commit()

        End Using

    End Sub

    Public Sub Daylight()

        SupExtEditor.DrawClear(SupExtEditor.ActEdt())

        SetCommandHelp(ActEdt, "")

        ' Keyword branches leave exi False so the entity prompt repeats with the updated settings;
        ' a processed pick or a cancel sets it.
        Dim exi As Boolean = False

        Dim cSub As String = "FigDrwDay" : Dim mopOid As ObjectId = ObjectId.Null

        ' Cut,Fill,Densify,Override

        Dim snvCut As Double = RegGetValue("MapWorks", cSub, "CutSlp", 25.0)
        ' Slopes are stored as percentages; the default 25 means a height change of 0.25 per unit
        ' of horizontal step.
        Dim snvFil As Double = RegGetValue("MapWorks", cSub, "FilSlp", 25.0)
        ' A densify value of 0 means the figure's own points are used as they are.
        Dim snvDen As Double = RegGetValue("MapWorks", cSub, "DenVal", 0.0)

        ' None lets the surface decide between cut and fill at each point; Up and Down force one
        ' slope for every bisector.
        Dim snvDir As String = RegGetValue("MapWorks", cSub, "OvrDir", "None")
        ' Stored as the strings Yes or No and toggled by the Projections keyword.
        Dim snvPrj As String = RegGetValue("MapWorks", cSub, "PrjLin", "Yes")

        Do Until exi

            EchoString(ActEdt, String.Format("DS> Cut:{0}, Fill:{1}, Densify:{2}, Override:{3}, Projections:{4}", snvCut.ToString("0.0000"), snvFil.ToString("0.0000"), snvDen.ToString("0.00"), snvDir, snvPrj), True)

            Dim proent As New PromptEntityOptions(vbCrLf & "DS> Open Figure:")
            proent.Keywords.Add("Cut")
            proent.Keywords.Add("Fill")
            proent.Keywords.Add("Densify")
            proent.Keywords.Add("Override")
            proent.Keywords.Add("Projections")
            ' With AllowNone, pressing Enter returns a status matched by no branch below, so the
            ' loop simply prompts again.
            proent.AllowNone = True

            Dim fltlst As New List(Of TypedValue) : fltlst.Add(New TypedValue(0, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))

            Dim proetyre As PromptEntityResult = ActEdt.GetEntity(proent)

            If proetyre.Status = PromptStatus.OK Then

                Using actTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                    Dim actMod As BlockTableRecord = ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                    '******************
                    ' GET SURFACE
                    '******************
                    Dim surInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect

                    ' When surface selection fails the message is shown, but the transaction is
                    ' still committed and the command ends.
                    If surInf.ValRes Then

                        Dim idfig As ObjectId = proetyre.ObjectId

                        ' The figure is cloned and disposed by Using, so the stored entity is not
                        ' altered.
                        Using etyfig As Curve = CType(idfig.GetObject(OpenMode.ForWrite), Curve).Clone

                            ' Closed figures are rejected; only open figures are processed.
                            If etyfig.Closed = False Then

                                Dim lstrng As List(Of Point3d) = New List(Of Point3d)

                                ' lstbse keeps the undensified points so projection lines can
                                ' later be limited to them.
                                Dim lstbse As List(Of Point3d) = etyfig.Points(New PointParms)

                                If snvDen = 0 Then

                                    lstrng.AddRange(lstbse.ToArray)

                                Else

                                    ' Densified spacing applies only to the bisector source
                                    ' points, not to lstbse.
                                    lstrng = etyfig.Densified(snvDen)

                                End If

                                Dim relsid As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Pick Side:")
                                '
                                Dim figsid As PromptPointResult = SupExtEditor.ActEdt.GetPoint(relsid)
                                '
                                If figsid.Status = PromptStatus.OK Then

                                    Dim rtnnow As Date = Now
                                    '
                                    Dim npnDst As Double : Dim offSid As Double

                                    ' offSid receives the signed offset of the picked point from
                                    ' the figure, and its sign selects the side.
                                    etyfig.PointDistOffset(figsid.Value, npnDst, offSid)

                                    ' An offset of exactly 0 is reported as Right.
                                    Dim tmpSid As String = IIf(offSid < 0, "Left", "Right")

                                    EchoString(ActEdt, "DS> [" & tmpSid & "] Building ... ", False)

                                    '
                                    '   BISECTORS
                                    '
                                    Dim curStp As Double = ExtMath.Distance(lstrng(0), figsid.Value, False)
                                    '
                                    Dim oidlst As New List(Of ObjectId)

                                    ' The step length is the distance from the first point to the
                                    ' picked point, so picking farther away makes longer
                                    ' bisectors; offSid > 0 selects the side.
                                    Dim biclst As List(Of Segment) = SupExtPoint3d.Bisectors(lstrng, curStp, offSid > 0)
                                    '
                                    EchoString(ActEdt, "DS> [" & tmpSid & "] Building, Projecting ... ", False)
                                    '
                                    'PROJECTION
                                    '
                                    Dim bsecPrj As New List(Of Segment)

                                    For Each segItm As Segment In biclst

                                        Dim pntBeg As Point3d = segItm.BegPnt
                                        Dim pntEnd As Point3d = segItm.EndPnt

                                        ' Height adjustments start from the bisector end height.
                                        Dim ritElv As Double = pntEnd.Z

                                        If snvDir = "None" Then

                                            ' ortElv is the surface height under the bisector
                                            ' start.
                                            Dim ortElv As Double = Surfaces.ElevAtPoint(segItm.BegPnt, surInf.SurNam)

                                            ' Heights not above -9999 are treated as no surface
                                            ' there, and the end height is left unchanged.
                                            If ortElv > -9999 Then

                                                ' Ground above the start point is cut and the end is
                                                ' raised; otherwise it is fill and lowered. Example:
                                                ' curStp 10 with cut 25 gives +2.5.
                                                If ortElv > segItm.BegPnt.Z Then

                                                    ritElv += (curStp * (snvCut / 100))

                                                Else

                                                    ritElv -= (curStp * (snvFil / 100))

                                                End If

                                            End If

                                        ElseIf snvDir = "Up" Then

                                            ritElv += (curStp * (snvCut / 100))

                                        ElseIf snvDir = "Down" Then

                                            ritElv -= (curStp * (snvFil / 100))

                                        End If

                                        ' The raised or lowered end, together with pntBeg, defines
                                        ' the line tested against the surface.
                                        Call pntEnd.SetElevAbsolute(ritElv)
                                        '
                                        Dim newEnd As Point3d = Surfaces.Intersection(surInf.SurNam, pntBeg, pntEnd)

                                        ' A result equal to a default Point3d is taken as no
                                        ' intersection, and the segment keeps its original end.
                                        If newEnd.Equals(New Point3d) = False Then
                                            '
                                            segItm.EndPnt = newEnd
                                            '
                                        End If
                                        '
                                        bsecPrj.Add(segItm)
                                        '
                                    Next
                                    '
                                    EchoString(SupExtEditor.ActEdt, "DS> [" & tmpSid & "] Building, Projecting, Edging ... ", False)
                                    '
                                    'join
                                    '
                                    Dim lstpnt As New List(Of Point3d)

                                    ' Every end goes into lstpnt, but projection lines are drawn
                                    ' only for bisectors that start exactly on an original point,
                                    ' not on a densified one.
                                    For Each biscti As Segment In bsecPrj

                                        If snvPrj = "Yes" And lstbse.Contains(biscti.BegPnt) Then

                                            Dim oidlin As ObjectId = SupExtBlockRec.AddLine(actMod, biscti.BegPnt, biscti.EndPnt)

                                            oidlst.Add(oidlin)

                                        End If

                                        lstpnt.Add(biscti.EndPnt)

                                    Next

                                    EchoString(SupExtEditor.ActEdt, "DS> [" & tmpSid & "] Building, Projecting, Edging, Drawing ... ", False)

                                    ' Ends are ordered by distance from the first one before being
                                    ' joined.
                                    SupExtPoint3d.SortByDist(lstpnt, lstpnt(0))


                                    ' The daylight line is an open simple 3D polyline;
                                    ' SetPropertiesFrom then copies the source figure's properties
                                    ' to it.
                                    Using objpln3d As New Polyline3d(Poly3dType.SimplePoly, SupExtPoint3d.ToCollection(lstpnt), False)

                                        objpln3d.SetDatabaseDefaults()
                                        Call objpln3d.SetPropertiesFrom(etyfig)
                                        Call actMod.AppendEntity(objpln3d)
                                        Call actTrn.AddNewlyCreatedDBObject(objpln3d, True)

                                        ' idfig is reused here only to hold the new entity's id.
                                        idfig = objpln3d.ObjectId

                                    End Using

                                    ' Projection lines are gathered into one selectable group so
                                    ' they can be picked together.
                                    If snvPrj = "Yes" AndAlso oidlst.Count > 0 Then

                                        Dim gpskey As String = GenDateTime.DateTimeKey(Nothing)
                                        idfig = SupExtDatabase.ActDbs.GroupDictionaryId
                                        Dim gdctBj = CType(idfig.GetObject(OpenMode.ForWrite), DBDictionary)
                                        Dim ngpovj As New Group("Added: " & Format(Now, ""), True)

                                        ' The group is stored in the group dictionary and
                                        ' registered with the transaction before lines are
                                        ' appended to it.
                                        Call gdctBj.SetAt(gpskey, ngpovj)
                                        Call actTrn.AddNewlyCreatedDBObject(ngpovj, True) : Call ngpovj.Append(SupExtObjectId.ToCollection(oidlst))

                                    End If

                                    ' Reports elapsed time since the side was picked.
                                    EchoString(SupExtEditor.ActEdt, "DS> [" & tmpSid & "] Building, Projecting, Edging, Drawing ... " & (Now.Subtract(rtnnow).TotalSeconds.ToString("0.0000 Seconds")), True)

                                    DoEvents()

                                End If

                            Else

                                EchoString(SupExtEditor.ActEdt, "DS> Selected Figure Closed !!!", True)

                            End If

                        End Using

                    Else

                        EchoString(SupExtEditor.ActEdt, "DS> Error Selecting Surface !!!", True)

                    End If

                    ' Reached for a drawn figure, a closed figure and a failed surface pick alike,
                    ' and any of them ends the loop.
                    actTrn.Commit()

                    exi = True

                End Using

            ElseIf proetyre.Status = PromptStatus.Keyword Then

                ' Each keyword edits one setting; Continue Do on a failed or cancelled input skips
                ' the registry write, keeping the stored value.
                Select Case proetyre.StringResult

                    Case "Cut"
                        '
                        If GetSlope(SupExtEditor.ActEdt, "Cut Value", snvCut) = False Then Continue Do
                        '
                        RegPutValue("MapWorks", cSub, "CutSlp", snvCut)
                        '
                    Case "Fill"
                        '
                        If GetSlope(SupExtEditor.ActEdt, "Fill Value", snvFil) = False Then Continue Do
                        '
                        RegPutValue("MapWorks", cSub, "FilSlp", snvFil)
                        '
                    Case "Densify"

                        Dim denopt As PromptDoubleOptions = New PromptDoubleOptions(vbCrLf & "DS> Densify Target:")
                        ' Allowing zero lets the user switch densify off.
                        denopt.AllowZero = True
                        denopt.AllowNone = True

                        ' The current value is offered as the default.
                        denopt.DefaultValue = snvDen

                        Dim denres As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(denopt)

                        If denres.Status = PromptStatus.OK Then
                            snvDen = denres.Value
                            RegPutValue("MapWorks", cSub, "DenVal", snvDen)
                        Else
                            Continue Do
                        End If

                    Case "Override"

                        Dim ovropt As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Override:")
                        ovropt.Keywords.Add("Up")
                        ovropt.Keywords.Add("Down")
                        ovropt.Keywords.Add("None")
                        ' The current direction is offered as the default.
                        ovropt.Keywords.Default = snvDir
                        ovropt.AllowNone = True
                        '
                        Dim poerlt As PromptResult = SupExtEditor.ActEdt.GetKeywords(ovropt)
                        '
                        If poerlt.Status = PromptStatus.OK Or poerlt.Status = PromptStatus.Keyword Then
                            '
                            snvDir = poerlt.StringResult
                            '
                            RegPutValue("MapWorks", cSub, "OvrDir", snvDir)
                            '
                        Else
                            Continue Do
                        End If

                    Case "Projections"

                        ' Each use flips the stored value between Yes and No, with no further
                        ' prompt.
                        snvPrj = IIf(snvPrj = "Yes", "No", "Yes")

                        RegPutValue("MapWorks", cSub, "PrjLin", snvPrj)

                End Select

            ElseIf proetyre.Status = PromptStatus.Cancel Then

                ' Cancel at the entity prompt ends the command without drawing.
                exi = True

            End If

        Loop

    End Sub

End Module
