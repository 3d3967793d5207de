' Four point commands share this module: rotate and scale selected points, select points that meet
' a chosen test, and set the next point number. Rotate, Scale and Selects prompt for an option and
' keep the chosen values with RegPutValue, which are read back as the defaults on the next run.
' Database work happens inside a transaction on ActDbs that is committed at the end. Changes are
' written back through Points.SetRotation, Points.Update and Points.SetNext. Selects gathers
' ObjectIds in one list and hands them to SetSelection.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Partial Public Module PntCmdUtils

#Region "Enumerations"
#End Region

#Region "Properties"
#End Region

#Region "Methods"

#Region "Point Editing"

    ''' <summary>
    ''' Rotates points in one of six ways. Interactive loops over picked pairs of points. The other
    ''' five keywords select a set of points once and then reduce to one of three cases: a fixed
    ''' angle (AziBsl), an angle added to the current one (RotAdd), or, when both stay NaN, an angle
    ''' taken from nearby linework.
    ''' </summary>
    Public Sub Rotate()

        SetCommandHelp(ActEdt)

        ' Registry section name shared by the method prompt's default and its saved value.
        Dim SavValRot = "PntEdtRot"
        Dim OptPriMth As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Method:")
        With OptPriMth
            .Keywords.Add("Absolute")
            .Keywords.Add("Geometry")
            .Keywords.Add("Horizontal")
            .Keywords.Add("Interactive")
            .Keywords.Add("Relative")
            .Keywords.Add("Twisthorz")
            Dim SavPriMth = RegGetValue("MapWorks", SavValRot, "PriMth", "Absolute")
            .Keywords.Default = SavPriMth
        End With
        Dim CurPriMth = ActEdt.GetKeywords(OptPriMth)

        ' A cancelled or failed keyword prompt leaves before anything is saved, so the stored
        ' default is only replaced by a completed choice.
        If CurPriMth.Status <> PromptStatus.OK Then Exit Sub
        RegPutValue("MapWorks", SavValRot, "PriMth", CurPriMth.StringResult)

        'Check for Interactive Method 
        If CurPriMth.StringResult = "Interactive" Then
            ' This flag means "finished": it turns True when either pick fails, which ends the
            ' While loop.
            Dim Interactive As Boolean = False 'Loop Condition
            ' The current object snap mode is kept here so it can be restored after the loop
            ' changes it.
            Dim SavOSnap = CShort(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
            'Set Osnap to Node Only
            EchoString(ActEdt(), "DS> Osnap set to Node ...", True)
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 8)
            While Not Interactive
                'Get Point to Rotate
                Dim AtPoint = Points.SelectPoint("DS> Select Point:")
                If AtPoint.ValPik = False Then
                    Interactive = True
                Else
                    'Get Rotation Point
                    Dim RtPoint = Points.SelectPoint("DS> Rotation Point:", AtPoint.PntLoc)
                    If RtPoint.ValPik = False Then
                        Interactive = True
                    Else
                        Dim BslAzi = Azimuth(AtPoint.PntLoc, RtPoint.PntLoc)
                        ' Only RotAng is used for the rotation. A zero result skips the
                        ' transaction entirely, so picking a second point with no angle from the
                        ' first changes nothing.
                        Dim RotAng = AngleMath(AtPoint.PntLoc, RtPoint.PntLoc)
                        If RotAng <> 0 Then
                            ' Each rotation gets its own transaction, committed at once, so points
                            ' already rotated stay changed even if a later pick is cancelled.
                            Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                                'Rotate Point
                                Dim CurPnt = Points.GetPoint(AtPoint.PntNam)
                                Points.SetRotation(CurPnt, RotAng)
                                Points.Update(CurPnt)
                                DbsTrn.Commit()
                            End Using
                            ActEdt.UpdateScreen()
                        End If
                    End If
                End If
            End While
            ' Restores the user's snap mode. This is reached only after the loop ends through a
            ' failed pick.
            Autodesk.AutoCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", SavOSnap)
            Exit Sub
        End If

        ' Every non-interactive method runs in a single transaction, so all selected points are
        ' rotated together or not at all.
        Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()

            EchoString(ActEdt(), "DS> Select Points ...", True)
            Dim AllPnts = Points.SelectPoints()
            ' With an empty selection, the empty transaction is committed and the command ends
            ' before any angle is asked for.
            If AllPnts.Count <= 0 Then
                DbsTrn.Commit()
                Exit Sub
            End If

            ' NaN marks "not chosen". The three tests in the loop below read these two values to
            ' decide how each point is rotated.
            Dim AziBsl As Double = Double.NaN
            Dim RotAdd As Double = Double.NaN
            Select Case CurPriMth.StringResult
                Case "Absolute"
                    Dim OptAziBsl As New Autodesk.AutoCAD.EditorInput.PromptAngleOptions(vbCrLf & "DS> Absolute Angle: ")
                    OptAziBsl.DefaultValue = 0
                    Dim CurAziBsl = ActEdt.GetAngle(OptAziBsl)
                    ' Exit Sub leaves the Using block, so the transaction is disposed without
                    ' Commit. No point has been changed at this stage.
                    If CurAziBsl.Status <> PromptStatus.OK Then
                        Exit Sub
                    End If
                    AziBsl = CurAziBsl.Value
                Case "Horizontal"
                    ' Horizontal is an absolute angle of zero.
                    AziBsl = 0
                Case "Relative"
                    ' No default is set here, so the user must enter a relative angle or cancel.
                    Dim OptRotAdd As New Autodesk.AutoCAD.EditorInput.PromptAngleOptions(vbCrLf & "DS> Relative Angle: ")
                    Dim CurRotAdd = ActEdt.GetAngle(OptRotAdd)
                    If CurRotAdd.Status <> PromptStatus.OK Then Exit Sub
                    RotAdd = CurRotAdd.Value
                Case "Twisthorz"
                    ' Counters the view twist so points read horizontally on screen. For example,
                    ' with VIEWTWIST at pi/6 the angle becomes 2pi - pi/6 = 11pi/6. Geometry sets
                    ' neither value, so it falls through to the curve search below.
                    AziBsl = (2 * Math.PI) - Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("VIEWTWIST")
            End Select

            'Get rotation angle for every point
            For Each CurPnt In AllPnts
                'No Baseline and No Relative
                If Double.IsNaN(AziBsl) AndAlso Double.IsNaN(RotAdd) Then
                    ' The filter limits the crossing window to these curve types, so only linework
                    ' near the point can supply the angle.
                    Dim KeyVal As New List(Of Autodesk.AutoCAD.DatabaseServices.TypedValue)
                    With KeyVal
                        .Add(New Autodesk.AutoCAD.DatabaseServices.TypedValue(0, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                    End With
                    Dim SlcFil = New Autodesk.AutoCAD.EditorInput.SelectionFilter(KeyVal.ToArray)
                    ' The window corners come from PointPolar at two different angles and
                    ' distances (0.1 and 1.5). The box is therefore offset from the point rather
                    ' than centred on it.
                    Dim MinPnt = PointPolar(CurPnt.Location, 235, 0.1)
                    Dim MaxPnt = PointPolar(CurPnt.Location, 45, 1.5)

                    Dim SlcRes = ActEdt.SelectCrossingWindow(MinPnt, MaxPnt, SlcFil)
                    ' Points with nothing found in the window keep their current rotation.
                    If SlcRes.Status <> PromptStatus.OK Then Continue For

                    ' Only the first id in the selection is used. An object that does not cast to
                    ' Curve is skipped.
                    Dim CurCrb = TryCast(SlcRes.Value.GetObjectIds()(0).GetObject(OpenMode.ForRead), Autodesk.AutoCAD.DatabaseServices.Curve)
                    If CurCrb Is Nothing Then Continue For
                    ' The point's location is flattened before the closest point is found, so the
                    ' match ignores elevation.
                    Dim VctPnt = CurCrb.GetClosestPointTo(SupExtPoint3d.Flattened(CurPnt.Location), False)
                    Dim VctPrm = CurCrb.GetParameterAtPoint(VctPnt)
                    Dim VctNxt = -1.0
                    ' Stepping 0.01 forward would run past the last parameter, so at the end of
                    ' the curve the step goes backward. For example, with EndParam 3.0 the second
                    ' point is taken at 2.99; elsewhere, a parameter of 1.2 uses 1.21.
                    If VctPrm.Equals(CurCrb.EndParam) Then
                        VctNxt = VctPrm - 0.01
                    Else
                        VctNxt = VctPrm + 0.01
                    End If
                    Dim NxtPnt = CurCrb.GetPointAtParameter(VctNxt)
                    ' The angle of the short chord between the two curve points stands in for the
                    ' curve's direction at the point.
                    Dim BslAzi = AngleMath(VctPnt, NxtPnt)
                    If BslAzi <> 0 Then
                        Points.SetRotation(CurPnt, BslAzi)
                    End If
                    Continue For
                End If
                'Baseline Azimuth Rotation
                If Not Double.IsNaN(AziBsl) Then
                    ' Absolute, Horizontal and Twisthorz all land here, and every point gets the
                    ' same angle.
                    Points.SetRotation(CurPnt, AziBsl)
                    Continue For
                End If
                'Relative
                If Not Double.IsNaN(RotAdd) Then
                    ' Relative keeps each point's own rotation and adds the entered angle. For
                    ' example, a point at 0.5 with 0.25 entered ends at 0.75.
                    Dim CurRot = Points.GetRotation(CurPnt)
                    Points.SetRotation(CurPnt, CurRot + RotAdd)
                    Continue For
                End If
            Next

            'Return Status
            DbsTrn.Commit()

        End Using

    End Sub
    ''' <summary>
    ''' Scales the selected points about a base point. Northing and Easting are always scaled;
    ''' Elevation is scaled only when the user answers Yes.
    ''' </summary>
    Public Sub Scale()

        'Set Commandline Help String
        SetCommandHelp(ActEdt)

        'Get Point Selection
        Dim AllPnts = Points.SelectPoints()
        ' The point selection is made before any prompt. An empty selection ends the command
        ' without asking for a base point or factor.
        If AllPnts.Count <= 0 Then
            Exit Sub
        End If

        'Get base insertion and scale in x,y,z 
        Dim OptBasPnt As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Base Point:")
        ' Arbitrary input is allowed at the base point prompt, in addition to picking or typing a
        ' point.
        OptBasPnt.AllowArbitraryInput = True
        Dim CurBasPnt = ActEdt.GetPoint(OptBasPnt)
        If CurBasPnt.Status <> PromptStatus.OK Then
            Exit Sub
        End If

        'General Scale Factor
        Dim OptSclFac As New Autodesk.AutoCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Scale Factor:")
        ' Zero and negative factors are refused by the prompt itself, so ScaFac is always positive
        ' below.
        OptSclFac.AllowZero = False
        OptSclFac.AllowNegative = False
        ' The default is the last saved factor, or 3.2808 if none has been saved.
        OptSclFac.DefaultValue = RegGetValue("MapWorks", "PntEdtScl", "SclFac", 3.2808)
        Dim CurSclFac = ActEdt.GetDouble(OptSclFac)
        If CurSclFac.Status <> PromptStatus.OK Then
            Exit Sub
        End If

        'Scale Elevations
        Dim OptSclElv As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Scale Elevations")
        With OptSclElv
            .Keywords.Add("Yes")
            .Keywords.Add("No")
            Dim SavSclElv = RegGetValue("MapWorks", "PntEdtScl", "SclElv", "No")
            .Keywords.Default = SavSclElv
        End With
        Dim CurSclElv = ActEdt.GetKeywords(OptSclElv)
        If CurSclElv.Status <> PromptStatus.OK Then
            Exit Sub
        End If

        'Save Options
        Dim InsPnt3d = CurBasPnt.Value
        Dim ScaFac = CurSclFac.Value
        Dim ScaElv = CurSclElv.StringResult
        ' The choices are saved only after all three prompts succeed, so a cancel part way through
        ' keeps the previous defaults.
        RegPutValue("MapWorks", "PntEdtScl", "SclElv", ScaElv)
        RegPutValue("MapWorks", "PntEdtScl", "SclFac", ScaFac)

        'Scale Points
        Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()

            For Each CurBlk In AllPnts
                ' Each coordinate moves its offset from the base by the factor. For example, with
                ' base Y 200, factor 2 and Northing 210, the new Northing is 200 + (10 * 2) = 220.
                CurBlk.Northing = InsPnt3d.Y + ((CurBlk.Northing - InsPnt3d.Y) * ScaFac)
                CurBlk.Easting = InsPnt3d.X + ((CurBlk.Easting - InsPnt3d.X) * ScaFac)
                ' The comparison is upper-cased, so any letter case of Yes turns on elevation
                ' scaling.
                If ScaElv.ToUpper = "YES" Then
                    CurBlk.Elevation = InsPnt3d.Z + ((CurBlk.Elevation - InsPnt3d.Z) * ScaFac)
                End If
            Next

            'Update modified points.
            Points.Update(AllPnts)

            DbsTrn.Commit()

        End Using


    End Sub

#End Region

#Region "Point Inquiries"

    ''' <summary>
    ''' Collects all points, applies the chosen filter to build FndOid, then selects those ids and
    ''' reports the count. A cancelled option prompt still reaches the report, which then shows
    ''' zero.
    ''' </summary>
    Public Sub Selects()

        SetCommandHelp(ActEdt)

        ' Registry section used for the tolerance and surface method defaults. The option default
        ' uses the same text as a literal.
        Dim SavValPnt = "PntInqSel"
        Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()

            EchoString(ActEdt(), "DS> Collecting Points ... ")
            ' DoEvents is called around the collection messages so they show before and after a
            ' possibly long Points.GetAll.
            GenSystem.DoEvents()
            Dim AllPnts = Points.GetAll
            EchoString(ActEdt(), "DS> Collecting Points ... Done.", True)
            GenSystem.DoEvents()
            ' With no points in the drawing, the command reports this and ends before showing the
            ' option prompt.
            If AllPnts.Count <= 0 Then
                EchoString(ActEdt(), "DS> No Points Found !!!", True)
                DbsTrn.Commit()
                Exit Sub
            End If

            Dim FndOid As New List(Of ObjectId)
            Dim OptMth As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Option ")
            With OptMth
                .Keywords.Add("Alignment")
                .Keywords.Add("Duplicate")
                .Keywords.Add("Number")
                .Keywords.Add("Rawdesc")
                .Keywords.Add("Fulldesc")
                .Keywords.Add("Elevation")
                .Keywords.Add("Surface")
                .AllowNone = False
                Dim SavMth = RegGetValue("MapWorks", "PntInqSel", "DefMth", "Number")
                .Keywords.Default = SavMth
            End With
            Dim CurMth = ActEdt.GetKeywords(OptMth)

            If CurMth.Status = PromptStatus.OK Then
                RegPutValue("MapWorks", "PntInqSel", "DefMth", CurMth.StringResult)

                Select Case CurMth.StringResult

                    ' Each alignment is checked against the points that are still left. A point
                    ' matched to one alignment is removed from AllPnts, so it is never added to
                    ' FndOid twice.
                    Case "Alignment"
                        EchoString(ActEdt(), "DS> Select Alignments to process ...", True)
                        Dim AllAli = Alignments.SelectAlignments()
                        If AllAli.Count <= 0 Then
                            ' Exit Select skips only the filtering; the total message and commit
                            ' below still run.
                            Exit Select
                        End If

                        Dim OptDisTol As New Autodesk.AutoCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Distance Tolerance:")
                        OptDisTol.DefaultValue = RegGetValue("MapWorks", SavValPnt, "DisTol", 0.1)
                        Dim CurDisTol = ActEdt.GetDistance(OptDisTol)
                        If CurDisTol.Status <> PromptStatus.OK Then
                            Exit Select
                        End If
                        RegPutValue("MapWorks", SavValPnt, "DisTol", CurDisTol.Value)

                        'Evaluate every point to alignment
                        Dim StaBeg = Now()
                        EchoString(ActEdt(), "DS> Evaluating Alignments ... ")
                        GenSystem.DoEvents()
                        For Each CurAli In AllAli

                            ' CurOff is the index of CurPnt in AllPnts. It counts every point,
                            ' matched or not, so CurInx holds true positions.
                            Dim CurOff = 0
                            Dim CurInx As New List(Of Integer)
                            Dim AliInf = Alignments.GetInfo(CurAli)
                            SetStatus(ActEdt, AliInf.AliNam)
                            For Each CurPnt In AllPnts
                                Dim CurSta As Double
                                Dim CurOffOut As Double
                                ' Y is passed before X. A point counts only when StationOffset
                                ' succeeds and the absolute offset is within the tolerance.
                                If Alignments.StationOffset(AliInf.HorOid, CurPnt.Location.Y, CurPnt.Location.X, CurSta, CurOffOut) AndAlso
                                   Math.Abs(CurOffOut) <= CurDisTol.Value Then
                                    FndOid.Add(CurPnt.ObjectId)
                                    CurInx.Add(CurOff)
                                End If
                                CurOff += 1
                            Next
                            If CurInx.Count > 0 Then
                                ' The indices are removed from highest to lowest so each RemoveAt
                                ' leaves the lower positions still to be removed unchanged. For
                                ' example, with matches at 2 and 5, index 5 is removed first and
                                ' index 2 still names the right point.
                                CurInx.Sort()
                                CurInx.Reverse()
                                For Each CurCnt In CurInx
                                    AllPnts.RemoveAt(CurCnt)
                                Next
                            End If
                            SetStatus(ActEdt, "")

                        Next
                        ' Reports the elapsed time for all alignments, computed from the start
                        ' time taken before the loop.
                        EchoString(ActEdt(), "DS> Evaluating Alignments ... " & Now.Subtract(StaBeg).TotalSeconds.ToString("0.0000 Seconds"), True)
                        GenSystem.DoEvents()

                    Case "Duplicate"
                        ' FndPnt holds the upper-cased point numbers already reported, so each
                        ' duplicated number is announced once whatever its letter case.
                        Dim FndPnt As New List(Of String)
                        Dim CurDwg = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
                        Dim CurDbs = CurDwg.Database
                        ' Compares each point with every other point. This is quadratic in the
                        ' point count, but names found earlier are skipped in the outer loop.
                        For Each IniPnt In AllPnts
                            If Not FndPnt.Contains(IniPnt.Point.ToUpper) Then
                                For Each ChkPnt In AllPnts
                                    ' The ObjectId test keeps a point from matching itself. Every
                                    ' matching pair is passed to GrDraw with both locations.
                                    If Not IniPnt.ObjectId = ChkPnt.ObjectId AndAlso
                                       IniPnt.Point.ToUpper = ChkPnt.Point.ToUpper Then
                                        GrDraw(IniPnt.Location, ChkPnt.Location, 1, True)
                                        If Not FndPnt.Contains(IniPnt.Point.ToUpper) Then
                                            EchoString(ActEdt(), "DS> Point Number [" & IniPnt.Point & "] Appears Duplicated !!!", True)
                                            FndPnt.Add(IniPnt.Point.ToUpper)
                                            ' The Contains checks keep each ObjectId in FndOid
                                            ' once, even when three or more points share a number.
                                            If Not FndOid.Contains(IniPnt.ObjectId) Then
                                                FndOid.Add(IniPnt.ObjectId)
                                            End If
                                        End If
                                        If Not FndOid.Contains(ChkPnt.ObjectId) Then
                                            FndOid.Add(ChkPnt.ObjectId)
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    ' Selects points whose number falls in an inclusive range. For example, with
                    ' 100 and 150 entered, point "125" is selected and "A12" is skipped by
                    ' IsNumeric.
                    Case "Number"
                        Dim OptBegNum = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Begin Number: ")
                        Dim CurBegNum = ActEdt.GetString(OptBegNum)
                        If CurBegNum.Status <> PromptStatus.OK Then Exit Select

                        Dim OptEndNum = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Ending Number: ")
                        Dim CurEndNum = ActEdt.GetString(OptEndNum)
                        If CurEndNum.Status <> PromptStatus.OK Then Exit Select

                        For Each CurPnt In AllPnts
                            If IsNumeric(CurPnt.Point) Then
                                ' The begin and end strings are converted with
                                ' GenStrings.ToInteger on every comparison, not once before the
                                ' loop.
                                If GenStrings.ToInteger(CurPnt.Point) >= GenStrings.ToInteger(CurBegNum.StringResult) AndAlso
                                GenStrings.ToInteger(CurPnt.Point) <= GenStrings.ToInteger(CurEndNum.StringResult) Then
                                    FndOid.Add(CurPnt.ObjectId)
                                End If
                            End If
                        Next

                    Case "Rawdesc"
                        Dim OptRawDsc = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Raw Description Match: ")
                        Dim CurRawDsc = ActEdt.GetString(OptRawDsc)
                        If CurRawDsc.Status <> PromptStatus.OK Then Exit Select

                        For Each CurPnt In AllPnts
                            ' The match uses the Visual Basic Like operator, so the entered text
                            ' is a pattern. For example, "TREE*" matches a raw description of
                            ' "TREE 12".
                            If CurPnt.RawDescription Like CurRawDsc.StringResult Then
                                FndOid.Add(CurPnt.ObjectId)
                            End If
                        Next

                    Case "Fulldesc"
                        Dim OptFulDsc = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Full Description Match: ")
                        Dim CurFulDsc = ActEdt.GetString(OptFulDsc)
                        If CurFulDsc.Status <> PromptStatus.OK Then Exit Select

                        For Each CurPnt In AllPnts
                            ' The same Like pattern match as Rawdesc, applied to the full
                            ' description instead.
                            If CurPnt.FullDescription Like CurFulDsc.StringResult Then
                                FndOid.Add(CurPnt.ObjectId)
                            End If
                        Next

                    Case "Elevation"
                        Dim OptMinElv = New Autodesk.AutoCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Minimum Elevation:")
                        ' The defaults are the extreme Double values, leaving that side of the
                        ' range open. Both bounds are inclusive.
                        OptMinElv.DefaultValue = Double.MinValue
                        Dim CurMinElv = ActEdt.GetDouble(OptMinElv)
                        If CurMinElv.Status <> PromptStatus.OK Then Exit Select

                        Dim OptMaxElv = New Autodesk.AutoCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Maximum Elevation:")
                        OptMaxElv.DefaultValue = Double.MaxValue
                        Dim CurMaxElv = ActEdt.GetDouble(OptMaxElv)
                        If CurMaxElv.Status <> PromptStatus.OK Then Exit Select

                        For Each CurPnt In AllPnts
                            If CurPnt.Elevation >= CurMinElv.Value AndAlso
                               CurPnt.Elevation <= CurMaxElv.Value Then
                                FndOid.Add(CurPnt.ObjectId)
                            End If
                        Next

                    Case "Surface"
                        Dim SurSup = Surfaces.EditorSelect
                        ' If no surface is chosen, no points are tested.
                        If SurSup.ValRes = False Then
                            Exit Select
                        End If

                        Dim OptSelSur As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Select:")
                        With OptSelSur
                            .Keywords.Add("Above")
                            .Keywords.Add("Below")
                            .Keywords.Add("Equal")
                            Dim SavSelSur = RegGetValue("MapWorks", SavValPnt, "SurMth", "Above")
                            .Keywords.Default = SavSelSur
                        End With
                        Dim CurSelSur = ActEdt.GetKeywords(OptSelSur)
                        If CurSelSur.Status <> PromptStatus.OK Then Exit Select
                        RegPutValue("MapWorks", SavValPnt, "SurMth", CurSelSur.StringResult)

                        For Each CurPnt In AllPnts
                            Dim PicOpe As Boolean = False
                            ' Only results above -9999 are treated as a usable surface elevation.
                            ' Points without one are never picked, whichever option is chosen.
                            Dim SurElv = Surfaces.ElevAtPoint(CurPnt.Location, SurSup.SurNam)
                            If SurElv > -9999 Then
                                Select Case CurSelSur.StringResult
                                    Case "Above"
                                        ' Above picks points higher than the surface, and Below
                                        ' picks points lower than the surface.
                                        PicOpe = (SurElv < CurPnt.Elevation)
                                    Case "Below"
                                        PicOpe = (SurElv > CurPnt.Elevation)
                                    Case "Equal"
                                        ' Equal accepts points within 0.001 of the surface
                                        ' elevation.
                                        PicOpe = FuzzEqual(SurElv, CurPnt.Elevation, 0.001)
                                End Select
                            End If
                            If PicOpe Then
                                FndOid.Add(CurPnt.ObjectId)
                            End If
                        Next
                End Select
            End If

            'Show and/or Select Found Entities
            If FndOid.Count > 0 Then
                ' Selection is changed only when something was found. The count is reported either
                ' way.
                SetSelection(ActEdt(), FndOid)
            End If
            EchoString(ActEdt(), $"DS> Total of [{FndOid.Count}] Points Found/Selected.", True)

            'Return Transaction Status
            DbsTrn.Commit()

        End Using

    End Sub

#End Region

#Region "Point Operations"

    ''' <summary>
    ''' Prompts for a positive point number, offering Points.GetNext as the default, and passes the
    ''' answer to Points.SetNext.
    ''' </summary>
    Public Sub SetNext()

        'Set Help String
        SetCommandHelp(ActEdt)

        'Use Transaction
        Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()

            'Get the Next Point Number
            Dim OptNexPnt As New Autodesk.AutoCAD.EditorInput.PromptIntegerOptions(vbCrLf & "DS> Set Number: ")
            ' Zero and negative numbers are rejected at the prompt.
            OptNexPnt.AllowZero = False
            OptNexPnt.AllowNegative = False
            OptNexPnt.DefaultValue = Points.GetNext()
            ' With UseDefaultValue on, pressing Enter accepts the current next number. A cancel
            ' leaves it unchanged, though the transaction is still committed.
            OptNexPnt.UseDefaultValue = True
            Dim NexPnt = ActEdt.GetInteger(OptNexPnt)
            If NexPnt.Status = PromptStatus.OK Then
                Points.SetNext(NexPnt.Value)
            End If
            DbsTrn.Commit()

        End Using
    End Sub

#End Region

#End Region

End Module
