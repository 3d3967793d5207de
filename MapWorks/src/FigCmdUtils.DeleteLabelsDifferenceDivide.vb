' Three figure commands for the active drawing, each driven by editor prompts and a single
' transaction. DeleteLabels takes the figures the user selects and erases the objects tagged with
' DSMW_UPDATE extended data that refer to them. Difference samples points on a primary figure and
' compares them with a second figure or a surface, printing statistics or showing a station grid.
' DivideNumber takes a figure, a line and a count, and works out the area per part and the
' azimuths square to that line. The last prompt values are kept in the registry under MapWorks, so
' they become the defaults next time.
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp
Imports DotNetSupp.ExtMath
Imports DotNetSupp.GenCurve
Imports DotNetSupp.SuExt
Imports SuExt
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Partial Module FigCmdUtils

    ''' <summary>
    ''' Collects the points and ids of the selected figures first, because every label test below is
    ''' made against those two lists.
    ''' </summary>
    Public Sub DeleteLabels()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim aFltTyp As New List(Of TypedValue)
        aFltTyp.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        Dim aSelFlt As New Autodesk.AutoCAD.EditorInput.SelectionFilter(aFltTyp.ToArray)
        Dim aResSel As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(aSelFlt)
        If aResSel.Status = PromptStatus.OK Then
            Dim aTypL As New List(Of TypedValue)
            aTypL.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
            Dim aSelU As New Autodesk.AutoCAD.EditorInput.SelectionFilter(aTypL.ToArray)
            ' Gathers every object in the drawing that carries DSMW_UPDATE extended data, whether
            ' or not the user picked it. These are the candidate labels.
            Dim aResU As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(New Autodesk.AutoCAD.EditorInput.SelectionFilter(aTypL.ToArray))
            ' SelectAll leaves Value as Nothing when nothing matches, so that case goes straight
            ' to the message.
            If aResU.Value IsNot Nothing Then
                Dim aOidE As New List(Of ObjectId)
                Dim aFigOidL As New List(Of ObjectId)
                Dim aFigPt3L As New List(Of Point3d)
                Using aTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    For Each aOid As ObjectId In aResSel.Value.GetObjectIds
                        ' Each vertex point of every selected figure is kept so block references
                        ' can later be matched by insertion point.
                        For Each aPt3 As Point3d In SupExtTransform.GetPoints(CType(aOid.GetObject(OpenMode.ForRead), Entity).ObjectId)
                            SupExtPoint3d.CheckAdd(aFigPt3L, aPt3)
                        Next
                        aFigOidL.Add(aOid)
                    Next
                    For Each aOid As ObjectId In aResU.Value.GetObjectIds
                        Dim aExd As Boolean = False
                        ' Opened for write in the same transaction that later erases the collected
                        ' ids.
                        Dim aEnt As Entity = aOid.GetObject(OpenMode.ForWrite)
                        If aEnt.XData IsNot Nothing Then
                            ' The extended data for this application is read entry by entry. Only
                            ' the 1005 entries (database handles) are taken as references to a
                            ' figure.
                            For Each aVal In aEnt.GetXDataForApplication("DSMW_UPDATE").AsArray
                                Dim aTyp As TypedValue = CType(aVal, TypedValue)
                                If aTyp.TypeCode = 1005 Then
                                    ' The handle value is turned into an ObjectId by ObjMix2Oid so
                                    ' it can be compared with the ids of the selected figures.
                                    Dim aFigOid As ObjectId = SupExtObjectId.ObjMix2Oid(aTyp.Value)
                                    If aFigOidL.Contains(aFigOid) Then
                                        SupExtObjectId.CheckAdd(aOidE, aOid)
                                        aExd = True
                                    End If
                                End If
                            Next
                            ' The fallback tests run only when no handle matched. MText is matched
                            ' by field text and block references by position.
                            If aExd = False Then
                                If TypeOf aEnt Is MText Then
                                    Dim aMText As MText = aEnt
                                    Dim aStrgL As List(Of String) = SupExtText.FieldStrings(aMText)
                                    For Each aStrg As String In aStrgL
                                        For Each aFigOid As ObjectId In aFigOidL
                                            ' A label counts as linked when one of its field
                                            ' strings contains the figure id in the text form
                                            ' AsString gives. Exit For stops the figure loop after
                                            ' the first match for this string.
                                            If aStrg.Contains(SupExtObjectId.AsString(aFigOid)) Then
                                                SupExtObjectId.CheckAdd(aOidE, aMText.ObjectId)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                ElseIf TypeOf aEnt Is BlockReference Then
                                    Dim aBref As BlockReference = aEnt
                                    ' Matching here needs the block's position to equal one of the
                                    ' collected figure points, so a block set slightly away from a
                                    ' vertex is kept.
                                    If aFigPt3L.Contains(aBref.Position) Then
                                        SupExtObjectId.CheckAdd(aOidE, aOid)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' All matched labels are erased together after the scan, so the extended data
                    ' loop never reads an object that is already erased.
                    SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, aOidE)
                    ' Without Commit, the Using block would end the transaction and the erasures
                    ' would not be kept.
                    aTrans.Commit()
                End Using
            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No General Segment Labels Found !!!", True)
            End If
        End If
    End Sub

    Public Sub Difference()
        ' Clears the temporary lines and dots left by an earlier run before new ones are drawn
        ' below.
        SupExtEditor.DrawClear(SupExtEditor.ActEdt)
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim aSCP As String = "FigDifCmd"
        Dim aPrmt1 As New PromptEntityOptions(vbCrLf & "DS> Select Primary Figure:")
        aPrmt1.SetRejectMessage(vbLf & "DS> Selection Error !")
        aPrmt1.AddAllowedClass(GetType(Curve), False)
        Dim aFltTyp As New List(Of TypedValue)
        aFltTyp.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim aResSlc1 As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(aPrmt1)
        If aResSlc1.Status = PromptStatus.OK Then
            Dim aPrmt As New PromptKeywordOptions(vbCrLf & "DS> Compare To:")
            aPrmt.Keywords.Add("Figure")
            aPrmt.Keywords.Add("Surface")
            aPrmt.Keywords.Default = RegGetValue("MapWorks", aSCP, "PrcMth", "Figure")
            Dim aRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(aPrmt)
            If aRes.Status = PromptStatus.OK Or aRes.Status = PromptStatus.Keyword Then
                RegPutValue("MapWorks", aSCP, "PrcMth", aRes.StringResult)
                Select Case aRes.StringResult
                    Case "Figure"
                        Dim aPrmt2 As New PromptEntityOptions(vbCrLf & "DS> Select Secondary Figure:")
                        aPrmt2.SetRejectMessage(vbLf & "DS> Selection Error !")
                        aPrmt2.AddAllowedClass(GetType(Curve), False)
                        Dim aFltTyp2 As New List(Of TypedValue)
                        aFltTyp2.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                        Dim aResSlc2 As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(aPrmt2)
                        If aResSlc2.Status = PromptStatus.OK Then
                            Dim aDifL As New List(Of Double)
                            Dim aDisL As New List(Of Double)
                            Dim aEleL As New List(Of Double)
                            Using aTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                Dim aCrv1 As Curve = aResSlc1.ObjectId.GetObject(OpenMode.ForWrite)
                                Dim aCrv2 As Curve = aResSlc2.ObjectId.GetObject(OpenMode.ForWrite)
                                SupExtCurve.Flattened(aCrv1)
                                ' The flattened copy of the secondary curve is used for a
                                ' plan-view search for the closest point, so elevation does not
                                ' move the match.
                                Dim aCrv2Flt As Curve = SupExtCurve.Flattened(aCrv2)
                                Dim aPt3L As List(Of Point3d) = SupExtCurve.Points(aCrv1, New PointParms)
                                For Each aPt3 As Point3d In aPt3L
                                    Dim aClsPt3 As Point3d = aCrv2Flt.GetClosestPointTo(SupExtPoint3d.Flattened(aPt3, 0), False)
                                    Dim aPrmt3 As Double = aCrv2Flt.GetParameterAtPoint(aClsPt3)
                                    Dim aClsPt31 As Point3d = aCrv2.GetPointAtParameter(aPrmt3)
                                    aDisL.Add(ExtMath.Distance(aPt3, aClsPt31, False))
                                    ' Vertical difference is the absolute Z gap. For example, Z
                                    ' 102.0 against 100.5 gives 1.5, whichever curve is higher.
                                    aDifL.Add(Math.Abs(aPt3.Z - aClsPt31.Z))
                                    aEleL.Add(aPt3.Z)
                                    ' Both elevations of each pair are added, so this list holds
                                    ' twice as many values as the other two.
                                    aEleL.Add(aClsPt31.Z)
                                    ' Temporary graphics show each pairing: a line between the two
                                    ' points and a dot on each end.
                                    SupExtEditor.DrawLine(SupExtEditor.ActEdt, aPt3, aClsPt31, 1)
                                    SupExtEditor.DrawDot(SupExtEditor.ActEdt, aPt3, 5)
                                    SupExtEditor.DrawDot(SupExtEditor.ActEdt, aClsPt31, 5)
                                Next
                                aTrans.Commit()
                            End Using
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, vbCrLf & "DS> Difference Results:", True)
                            ' Each report runs only if its list has values, so a curve that yields
                            ' no points prints the header alone.
                            If aDisL.Count > 0 Then
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Deviation {0} Minimum, {1} Maximum, {2} Average, {3} Median", DotNetSupp.GenDouble.Minimum(aDisL).ToString("0.000"), DotNetSupp.GenDouble.Maximum(aDisL).ToString("0.000"), DotNetSupp.GenDouble.Average(aDisL).ToString("0.000"), DotNetSupp.GenDouble.Median(aDisL).ToString("0.000")), True)
                            End If
                            If aEleL.Count > 0 Then
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Elevation {0} Minimum, {1} Maximum, {2} Average, {3} Median", DotNetSupp.GenDouble.Minimum(aEleL).ToString("0.000"), DotNetSupp.GenDouble.Maximum(aEleL).ToString("0.000"), DotNetSupp.GenDouble.Average(aEleL).ToString("0.000"), DotNetSupp.GenDouble.Median(aEleL).ToString("0.000")), True)
                            End If
                            If aDifL.Count > 0 Then
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> VertDiffs {0} Minimum, {1} Maximum, {2} Average, {3} Median", DotNetSupp.GenDouble.Minimum(aDifL).ToString("0.000"), DotNetSupp.GenDouble.Maximum(aDifL).ToString("0.000"), DotNetSupp.GenDouble.Average(aDifL).ToString("0.000"), DotNetSupp.GenDouble.Median(aDifL).ToString("0.000")), True)
                            End If
                        End If
                    Case "Surface"
                        Using aTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            ' The user picks the surface here. Nothing is read from it unless
                            ' ValRes shows the selection succeeded.
                            Dim aSurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                            If aSurInf.ValRes Then
                                Dim aCrv As Curve = aResSlc1.ObjectId.GetObject(OpenMode.ForWrite)
                                Dim aPt3L As List(Of Point3d) = SupExtCurve.Points(aCrv, New PointParms)
                                ' The grid exists only to carry rows to PromptOutput. Using
                                ' disposes it once the output call returns.
                                Using aFDG As New System.Windows.Forms.DataGridView
                                    aFDG.AllowUserToAddRows = False
                                    aFDG.RowHeadersVisible = False
                                    aFDG.Columns.Add("COL000", "Station")
                                    aFDG.Columns.Add("COL001", "Northing")
                                    aFDG.Columns.Add("COL002", "Easting")
                                    aFDG.Columns.Add("COL003", "Figure")
                                    aFDG.Columns.Add("COL004", "Surface")
                                    aFDG.Columns.Add("COL005", "Difference")
                                    For Each aPt3 As Point3d In aPt3L
                                        ' Station is the distance along the primary curve to each
                                        ' sampled point. Northing comes from Y and Easting from X.
                                        Dim aDis As Double = aCrv.GetDistAtPoint(aPt3)
                                        Dim aEle As Double = Surfaces.ElevAtPoint(aPt3, aSurInf.SurNam)
                                        ' Figure Z and Difference use three decimals, while
                                        ' station, coordinates and surface elevation use two.
                                        aFDG.Rows.Add(aDis.ToString("0.00"), aPt3.Y.ToString("0.00"), aPt3.X.ToString("0.00"), aPt3.Z.ToString("0.000"), aEle.ToString("0.00"), GenDouble.Subtract(aPt3.Z, aEle).ToString("0.000"))
                                    Next
                                    SupExtDataGrid.PromptOutput(aFDG)
                                End Using
                                aTrans.Commit()
                            End If
                        End Using
                End Select
            End If
        End If
    End Sub

    Public Sub DivideNumber()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        ' The registry section for this command, where the subdivide count is stored under DivCnt
        ' with a default of 5.
        Dim aSCP As String = "FigDivAre"
        Dim aPrmt1 As New PromptEntityOptions(vbCrLf & "DS> Select Figure: ")
        Dim aFltTyp As New List(Of TypedValue)
        aFltTyp.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim aResSlc1 As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(aPrmt1)
        If aResSlc1.Status = PromptStatus.OK Then
            Dim aPrmt2 As New PromptEntityOptions(vbLf & "DS> Select Line: ")
            aPrmt2.SetRejectMessage(vbLf & "DS> Selection Error !")
            ' The True flag makes this an exact class match, so only Line objects are accepted and
            ' curves derived from it are rejected.
            aPrmt2.AddAllowedClass(GetType(Line), True)
            Dim aResSlc2 As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(aPrmt2)
            If aResSlc2.Status = PromptStatus.OK Then
                Dim aPrmt3 As New PromptIntegerOptions(vbCrLf & "DS> Subdivide Count:")
                aPrmt3.DefaultValue = RegGetValue("MapWorks", aSCP, "DivCnt", 5)
                Dim aRes3 As PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(aPrmt3)
                If aRes3.Status = PromptStatus.OK Then
                    RegPutValue("MapWorks", aSCP, "DivCnt", aRes3.Value)
                    Dim aOid1 As ObjectId = aResSlc1.ObjectId
                    Dim aOid2 As ObjectId = aResSlc2.ObjectId
                    Using aTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim aEnt As Entity = aOid1.GetObject(OpenMode.ForRead)
                        Dim aPt3L As List(Of Point3d) = SupExtEntity.Points(aEnt, New PointParms)
                        Dim aArea As Double = SupExtEntity.Area2D(aEnt)
                        ' Area per part is the plan area divided by the count. For example, an
                        ' area of 1000 with a count of 5 gives 200.
                        Dim aDivA As Double = DotNetSupp.GenDouble.DivideBy(aArea, DotNetSupp.GenInteger.ToDouble(aRes3.Value))
                        Dim aLin As Line = aOid2.GetObject(OpenMode.ForWrite)
                        ' The base azimuth runs from the line's start point to its end point. The
                        ' left and right directions below are derived from it.
                        Dim aAzmBas As Double = ExtMath.Azimuth(aLin.StartPoint, aLin.EndPoint)
                        ' Adding 270 and 90 turns the base a quarter turn each way. For example, a
                        ' base of 30 gives 300 on the left and 120 on the right, and AzimuthNormal
                        ' brings larger sums back into range.
                        Dim aAzmLft As Double = DotNetSupp.GenMath.AzimuthNormal(aAzmBas + 270)
                        Dim aAzmRgt As Double = DotNetSupp.GenMath.AzimuthNormal(aAzmBas + 90)
                        Dim aPt3Cen As Point3d
                        Dim aSide As Point3dSides = SupExtPoint3d.WhichSide(aPt3Cen, aLin.StartPoint, aLin.EndPoint)
                        aTrans.Commit()
                    End Using
                End If
            End If
        End If
    End Sub

End Module
