' Interactive AutoCAD commands that add circular arcs to model space from different inputs: the
' complement of an existing arc, a tangent segment with radius and arc length, a continuation from
' a picked end of a line or arc, a fit through picked points, two points with an arc length, three
' points, a point with two tangent segments, and radius-based constructions. Each command prompts
' through the active editor and nests its later steps under the first prompt that does not return
' OK, so cancelling at any prompt skips everything after it. Geometry is worked as azimuth angles
' in degrees through ExtMath, ExtCurveX and ExtCircularArc. The result is then converted to the
' radian angles an Arc entity stores, which always sweep counter-clockwise from start to end.
' Temporary dots, lines and arrows drawn as feedback are removed with DrawClear at the end of the
' commands that draw them.
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports DotNetSupp

Public Module CrvCmdUtils
  ''' <summary>
  ''' Adds a copy of the picked arc that covers the rest of its circle; the original arc is left
  ''' unchanged. Swapping the start and end angles works because an Arc sweeps counter-clockwise
  ''' from start to end. For example, an arc from 0 to π/2 becomes one from π/2 round to 0, which
  ''' spans 3π/2.
  ''' </summary>
  Public Sub Complement()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim EntOpt As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Existing Arc: ")
    EntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    ' Passing True with the Arc class also accepts classes derived from Arc.
    EntOpt.AddAllowedClass(GetType(Arc), True)
    Dim EntRes As Autodesk.AutoCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOpt)
    If EntRes.Status = PromptStatus.OK Then
      Using Trnsact As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
        Dim BlkTabRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
        ' Clone gives a new object that is not yet in the database, so it must be appended and
        ' registered with the transaction before the commit below.
        Dim ArcEnt As Arc = CType(EntRes.ObjectId.GetObject(OpenMode.ForRead).Clone(), Arc)
        With ArcEnt
          GenSystem.SwapWith(.StartAngle, .EndAngle)
          BlkTabRec.AppendEntity(ArcEnt)
          Trnsact.AddNewlyCreatedDBObject(ArcEnt, True)
        End With
        Trnsact.Commit()
      End Using
    End If
  End Sub

  ''' <summary>
  ''' Builds an arc that leaves a picked segment tangentially at its ending point, from a Left or
  ''' Right keyword, a radius and an arc length. Object snap is forced to endpoint for the picks and
  ''' the saved OSMODE value is put back on the last line.
  ''' </summary>
  Public Sub DirRadLen()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    ' Saved before OSMODE is changed, so the user's own snap setting can be restored even when a
    ' prompt is cancelled.
    Dim OldOsnMod As Short = CType(Application.GetSystemVariable("OSMODE"), Short)
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap Temporarily Set to EndPoint ...", True)
    ' OSMODE 1 is the endpoint-only snap mode, so both picks land on segment ends.
    Application.SetSystemVariable("OSMODE", 1)
    Dim BegPntOpt As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Segment Begin Point:")
    Dim BegPntRes As Autodesk.AutoCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(BegPntOpt)
    If BegPntRes.Status = PromptStatus.OK Then
      SupExtEditor.DrawDot(SupExtEditor.ActEdt, BegPntRes.Value, 8)
      Dim EndPntOpt As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Segment Ending Point:")
      ' Using the begin point as a base point gives a rubber-band line from it while the ending
      ' point is picked.
      EndPntOpt.UseBasePoint = True
      EndPntOpt.BasePoint = BegPntRes.Value
      Dim EndPntRes As Autodesk.AutoCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(EndPntOpt)
      If EndPntRes.Status = PromptStatus.OK Then
        SupExtEditor.DrawDot(SupExtEditor.ActEdt, EndPntRes.Value, 8)
        SupExtEditor.DrawLine(SupExtEditor.ActEdt, BegPntRes.Value, EndPntRes.Value, 4)
        Dim DirRes As PromptResult
        Dim DirOpt As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Curve Direction")
        DirOpt.Keywords.Add("Left")
        DirOpt.Keywords.Add("Right")
        DirRes = SupExtEditor.ActEdt.GetKeywords(DirOpt)
        If DirRes.Status = PromptStatus.OK Then
          Dim RadOpt As New Autodesk.AutoCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Radius Distance:")
          Dim RadRes As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(RadOpt)
          If RadRes.Status = PromptStatus.OK Then
            Dim LenOpt As New Autodesk.AutoCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Arc Length:")
            Dim LenRes As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(LenOpt)
            If LenRes.Status = PromptStatus.OK Then
              Dim AziBeg As Double, AziEnd As Double
              ' Arc length divided by radius gives the subtended angle in radians; the factor
              ' converts it to degrees (180/π). For example, length 50 on radius 100 gives 0.5
              ' rad, about 28.648°.
              Dim DltAng As Double = (LenRes.Value / RadRes.Value) * 57.29577951308232
              Dim CenPnt As Point3d, BegPnt As Point3d, EndPnt As Point3d
              ' The keyword prompt only accepts Left or Right, so one of the two branches always
              ' sets the center and the two azimuths.
              If DirRes.StringResult = "Right" Then
                ' The center lies one radius from the segment's ending point, square to the
                ' segment's direction: +90 on the Right branch and +270 on the Left branch. That
                ' puts the segment's end on the circle with the segment tangent to it.
                CenPnt = CType(ExtMath.PntPolar(EndPntRes.Value, ExtMath.Azimuth(BegPntRes.Value, EndPntRes.Value) + 90.0, RadRes.Value, Double.MinValue), Point3d)
                Dim BegAzi As Double = ExtMath.Azimuth(CenPnt, EndPntRes.Value)
                ' BegPnt becomes a point halfway along the arc and EndPnt the far end. The sweep
                ' adds DltAng on the Right branch and subtracts it on the Left. With DltAng 28.648
                ' and a center-to-tangent azimuth of 270, the Right branch gives 284.324 and
                ' 298.648.
                AziBeg = BegAzi + DltAng / 2.0
                AziEnd = BegAzi + DltAng
              ElseIf DirRes.StringResult = "Left" Then
                CenPnt = CType(ExtMath.PntPolar(EndPntRes.Value, ExtMath.Azimuth(BegPntRes.Value, EndPntRes.Value) + 270.0, RadRes.Value, Double.MinValue), Point3d)
                Dim BegAzi As Double = ExtMath.Azimuth(CenPnt, EndPntRes.Value)
                AziBeg = BegAzi - DltAng / 2.0
                AziEnd = BegAzi - DltAng
              End If
              BegPnt = CType(ExtMath.PntPolar(CenPnt, AziBeg, RadRes.Value, Double.MinValue), Point3d)
              EndPnt = CType(ExtMath.PntPolar(CenPnt, AziEnd, RadRes.Value, Double.MinValue), Point3d)
              ' ExtCurveX is given the tangent point, the mid-arc point and the end point, and
              ' works out center, radius, azimuths and turning sense from those three points.
              ' CrvSol gates the insert.
              Using CrvAtr As New ExtCurveX(EndPntRes.Value, BegPnt, EndPnt)
                If CrvAtr.CrvSol = True Then
                  Using Trnsact As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                    Dim BlkTabRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                    Dim ArcEnt As Arc = New Arc
                    ArcEnt.SetDatabaseDefaults()
                    ArcEnt.Center = CType(CrvAtr.CenPnt, Point3d)
                    ' A clockwise curve must be stored with its ends exchanged, because an Arc
                    ' entity always runs counter-clockwise from StartAngle.
                    If CrvAtr.ClkWis Then
                      ArcEnt.StartAngle = DotNetSupp.GenMath.Azimuth2Math(CrvAtr.EndAzi)
                      ArcEnt.EndAngle = DotNetSupp.GenMath.Azimuth2Math(CrvAtr.BegAzi)
                    Else
                      ArcEnt.StartAngle = DotNetSupp.GenMath.Azimuth2Math(CrvAtr.BegAzi)
                      ArcEnt.EndAngle = DotNetSupp.GenMath.Azimuth2Math(CrvAtr.EndAzi)
                    End If
                    ArcEnt.Radius = CrvAtr.Radius
                    BlkTabRec.AppendEntity(ArcEnt)
                    Trnsact.AddNewlyCreatedDBObject(ArcEnt, True)
                    Trnsact.Commit()
                  End Using
                End If
              End Using
            End If
          End If
        End If
      End If
      ' Runs whenever the begin point was picked, so the dots and line go even if a later prompt
      ' was cancelled.
      SupExtEditor.DrawClear(SupExtEditor.ActEdt)
    End If
    Application.SetSystemVariable("OSMODE", OldOsnMod)
  End Sub

  ''' <summary>
  ''' Draws a line or arc that continues tangentially from the end of an existing line or arc
  ''' nearest the pick. It first redraws the picked segment with the ARC or LINE command so that it
  ''' ends at that point. It then erases the redrawn copy and starts the chosen command with an
  ''' empty response, which AutoCAD answers by continuing from the last segment drawn.
  ''' </summary>
  Public Sub DrawTangent()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim OptRes As PromptResult
    Dim OptOpt As New Autodesk.AutoCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Draw Tangent:")
    OptOpt.Keywords.Add("Arc")
    OptOpt.Keywords.Add("Line")
    ' The previous choice is read from the registry as the default (Arc when nothing is stored)
    ' and saved again after a valid answer.
    OptOpt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", "CrvDrwTan", "PriOpt", "Arc"))
    OptRes = SupExtEditor.ActEdt.GetKeywords(OptOpt)
    If OptRes.Status = PromptStatus.OK Then
      GenRegistry.RegPutValue("MapWorks", "CrvDrwTan", "PriOpt", OptRes.StringResult)
      Dim CrvOpt As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbCrLf & "DS> Pick Segment Near Desired End:")
      Dim CrvRes As Autodesk.AutoCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(CrvOpt)
      If CrvRes.Status = PromptStatus.OK Then
        Dim CntEnt As String = ""
        Dim BegPnt As New Point3d
        Dim MdlPnt As New Point3d
        Dim EndPnt As New Point3d
        Using Trnsact As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
          Dim CrvEnt As Entity = CType(CrvRes.ObjectId.GetObject(OpenMode.ForRead), Entity)
          ' The class name of the picked entity decides the branch. For any type other than Arc or
          ' Line, the three points keep their default values, and the IsValid test below decides
          ' whether anything more happens.
          CntEnt = GenStrings.SplitLast(CrvEnt.GetType.ToString, "")
          If CntEnt = "Arc" Then
            Dim ArcEnt As Arc = CType(CrvEnt, Arc)
            BegPnt = ArcEnt.StartPoint
            Dim CenPnt As Point3d = ArcEnt.Center
            EndPnt = ArcEnt.EndPoint
            ' The arc's midpoint is needed because the redraw uses the three-point form of the ARC
            ' command.
            MdlPnt = SupExtArc.MidPoint(ArcEnt)
          ElseIf CntEnt = "Line" Then
            Dim LinEnt As Line = CType(CrvEnt, Line)
            BegPnt = LinEnt.StartPoint
            EndPnt = LinEnt.EndPoint
          End If
          Trnsact.Commit()
        End Using
        If SupExtPoint3d.IsValid(BegPnt) And SupExtPoint3d.IsValid(EndPnt) Then
          ' After this swap EndPnt is the end nearer the pick. The redrawn segment must finish
          ' there, because the continuation starts from where the last segment ended.
          If SupExtPoint3d.DistanceTo(CrvRes.PickedPoint, EndPnt, False) > SupExtPoint3d.DistanceTo(CrvRes.PickedPoint, BegPnt, False) Then
            GenSystem.SwapWith(BegPnt, EndPnt)
          End If
          Dim WrkRes As Integer = -1
          ' CMDECHO 0 keeps the scripted command prompts off the command line while the temporary
          ' redraw runs.
          Application.SetSystemVariable("CMDECHO", 0)
          If CntEnt = "Arc" Then
            Using CmdDsc As New ResultBuffer
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Text), "_.ARC"))
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Point3d), BegPnt))
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Point3d), MdlPnt))
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Point3d), EndPnt))
              ' The empty text entry acts as Enter to finish the command. For ARC the command ends
              ' after its third point, and for LINE it stops asking for further points.
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Text), ""))
              WrkRes = SupExtEditor.RunCommand(CmdDsc)
            End Using
          ElseIf CntEnt = "Line" Then
            Using CmdDsc As New ResultBuffer
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Text), "_.LINE"))
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Point3d), BegPnt))
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Point3d), EndPnt))
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Text), ""))
              WrkRes = SupExtEditor.RunCommand(CmdDsc)
            End Using
          End If
          Application.SetSystemVariable("CMDECHO", 1)
          ' WrkRes keeps its initial -1 when no command ran, so this block only runs after a
          ' successful redraw.
          If WrkRes = PromptStatus.OK Then
            Application.SetSystemVariable("CMDECHO", 0)
            Using CmdDsc As New ResultBuffer
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Text), "_.ERASE"))
              ' The "_L" (Last) selection erases the most recently created object, the copy just
              ' drawn. The original segment stays in place.
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Text), "_L"))
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Text), ""))
              WrkRes = SupExtEditor.RunCommand(CmdDsc)
            End Using
            Application.SetSystemVariable("CMDECHO", 1)
            Using CmdDsc As New ResultBuffer
              ' The tangent type comes from the keyword answer, not from the picked segment, so an
              ' arc can continue a line and the reverse. The empty response tells the command to
              ' start from the end of the last segment drawn.
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Text), "_." & OptRes.StringResult.ToUpper))
              CmdDsc.Add(New TypedValue(CInt(LispDataType.Text), ""))
              WrkRes = SupExtEditor.RunCommand(CmdDsc)
            End Using
          End If
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Collects picked points until an empty response, then fits one circular arc through them with
  ''' every point weighted 1.0.
  ''' </summary>
  Public Sub QuickFit()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim PntLst As New List(Of Point3d)
    Dim WgtVal As New List(Of Double)
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Pick points along curve in either direction ...", True)
    ' The loop only ends on an empty response (Enter). A cancelled or otherwise failed pick adds
    ' no point, and the prompt is shown again.
    Do Until False
      Dim PntOpt As New Autodesk.AutoCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Point on Curve:")
      PntOpt.AllowNone = True
      Dim PntRes As Autodesk.AutoCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
      If PntRes.Status = PromptStatus.OK Then
        SupExtEditor.DrawDot(SupExtEditor.ActEdt, PntRes.Value, 8)
        PntLst.Add(PntRes.Value)
        ' WgtVal stays parallel to PntLst, one weight per point, as SetWeighted receives both
        ' lists.
        WgtVal.Add(1.0)
      ElseIf PntRes.Status = PromptStatus.None Then
        Exit Do
      End If
    Loop
    SupExtEditor.DrawClear(SupExtEditor.ActEdt)
    ' At least three points are needed; with two or fewer only a message is shown.
    If PntLst.Count > 2 Then
      Using Trnsact As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
        Dim BlkTabRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
        Dim CrvArc As New CircularArc3d
        ExtCircularArc.SetWeighted(CrvArc, PntLst, WgtVal)
        SupExtBlockRec.AddArc(BlkTabRec, CrvArc)
        Trnsact.Commit()
      End Using
    Else
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Insufficient Points Picked !!!", True)
    End If
  End Sub

  ''' <summary>
  ''' Builds the arc that joins two picked points and has a given arc length. It is added to model
  ''' space as a flat arc when it lies flat, or as a 3D polyline traced along it when it does not.
  ''' </summary>
  Public Sub PntPntLen()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    ' The transaction is opened before any prompt and committed on every path. Committing when
    ' nothing was added simply ends it, while disposal without Commit would abort it.
    Using Trnsact As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
      Dim BlkTabRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      Dim BegPntPik As Points.PickPoint = Points.SelectPoint("DS> Begin Point:", New Point3d)
      If BegPntPik.ValPik = True Then
        Dim EndPntPik As Points.PickPoint = Points.SelectPoint("DS> Ending Point:", BegPntPik.PntLoc)
        If EndPntPik.ValPik = True Then
          Dim CrdAzi As Double = ExtMath.Azimuth(BegPntPik.PntLoc, EndPntPik.PntLoc)
          Dim CrdDis As Double = SupExtPoint3d.DistanceTo(BegPntPik.PntLoc, EndPntPik.PntLoc, False)
          Dim ChdPnt As Point3d = SupExtPoint3d.HalfWayTo(BegPntPik.PntLoc, EndPntPik.PntLoc)
          ' The feedback glyph is sized from the current text size, two and a half text heights
          ' each side of the chord midpoint.
          Dim AruLen As Double = SupExtEditor.TextSize(SupExtEditor.ActEdt) * 2.5
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Chord Distance: " & CrdDis.ToString("0.000"), True)
          ' Pnt1 and Pnt2 lie on the chord line either side of its midpoint, and the arrows are
          ' drawn at right angles to the chord.
          Dim Pnt1 As Point3d = CType(ExtMath.PntPolar(ChdPnt, CrdAzi + 000.0, AruLen, Double.MinValue), Point3d)
          Dim Pnt2 As Point3d = CType(ExtMath.PntPolar(ChdPnt, CrdAzi + 180.0, AruLen, Double.MinValue), Point3d)
          SupExtEditor.DrawDot(SupExtEditor.ActEdt, ChdPnt, 8)
          SupExtEditor.DrawArc(SupExtEditor.ActEdt, Pnt1, ChdPnt, Pnt2, 4)
          SupExtEditor.DrawArrow(SupExtEditor.ActEdt, Pnt1, CrdAzi + 90.0, 8)
          SupExtEditor.DrawArrow(SupExtEditor.ActEdt, Pnt2, CrdAzi + 90.0, 8)
          Dim ArcLenOpt As New Autodesk.AutoCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Arc Length:")
          Dim ArcLenRes As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(ArcLenOpt)
          If ArcLenRes.Status = PromptStatus.OK Then
            ' An arc is always longer than its chord, so an arc length equal to or shorter than
            ' the chord distance adds nothing.
            If ArcLenRes.Value > CrdDis Then
              Using CrcArc As CircularArc3d = CircularArcBy.ChordLength(BegPntPik.PntLoc, EndPntPik.PntLoc, ArcLenRes.Value, ExtCircularArc.ArcDirection.ClockWise)
                If ExtCircularArc.IsFlat(CrcArc) Then
                  ' The flat arc is rebuilt through its start, mid and end points with their
                  ' heights set to 0.0, so the inserted arc lies in the plane Z=0.
                  Using ARCFLT As CircularArc3d = New CircularArc3d(SupExtPoint3d.Flattened(CrcArc.StartPoint, 0.0), SupExtPoint3d.Flattened(ExtCircularArc.ArcMidPoint(CrcArc), 0.0), SupExtPoint3d.Flattened(CrcArc.EndPoint, 0.0))
                    SupExtBlockRec.AddArc(BlkTabRec, ARCFLT)
                  End Using
                Else
                  Dim PntLst As New List(Of Point3d)
                  PntLst.Add(BegPntPik.PntLoc)
                  ' For a non-flat arc, sampled points from ExtCircularArc.Points (step 0.01) are
                  ' bracketed by the exact picked points, so the polyline starts and ends exactly
                  ' at the user's picks.
                  PntLst.AddRange(ExtCircularArc.Points(CrcArc, 0.01))
                  PntLst.Add(EndPntPik.PntLoc)
                  SupExtBlockRec.Add3dPolyline(BlkTabRec, PntLst)
                End If
              End Using
            End If
          End If
        End If
      End If
      Trnsact.Commit()
    End Using
    SupExtEditor.DrawClear(SupExtEditor.ActEdt)
  End Sub

  ''' <summary>
  ''' Adds the arc through three picked points. Each pick uses the previous point as its base, and
  ''' dots and a line give feedback.
  ''' </summary>
  Public Sub PntPntPnt()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Using Trnsact As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
      Dim BlkTabRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      Dim BegPntPik As Points.PickPoint = Points.SelectPoint("DS> Beginning Point:", New Point3d)
      If BegPntPik.ValPik = True Then
        SupExtEditor.DrawDot(SupExtEditor.ActEdt, BegPntPik.PntLoc, 8)
        Dim MidPntPik As Points.PickPoint = Points.SelectPoint("DS> Intermediate Point:", BegPntPik.PntLoc)
        If MidPntPik.ValPik Then
          SupExtEditor.DrawDot(SupExtEditor.ActEdt, MidPntPik.PntLoc, 8)
          SupExtEditor.DrawLine(SupExtEditor.ActEdt, BegPntPik.PntLoc, MidPntPik.PntLoc, 4)
          Dim EndPntPik As Points.PickPoint = Points.SelectPoint("DS> Ending Point:", MidPntPik.PntLoc)
          If EndPntPik.ValPik Then
            SupExtEditor.DrawDot(SupExtEditor.ActEdt, EndPntPik.PntLoc, 8)
            ' CircularArc3d solves the center and radius through the three points. Only its
            ' center, radius and end azimuths are copied into the Arc entity.
            Using CurveArc As New CircularArc3d(BegPntPik.PntLoc, MidPntPik.PntLoc, EndPntPik.PntLoc)
              Dim ArcEnt As Arc = New Arc
              ArcEnt.SetDatabaseDefaults()
              ArcEnt.Center = CurveArc.Center
              ' A clockwise three-point arc has its ends exchanged so that the counter-clockwise
              ' Arc sweep covers the same part of the circle.
              If ExtCircularArc.Clockwise(CurveArc) Then
                ArcEnt.StartAngle = GenMath.Azimuth2Math(ExtCircularArc.EndAzimuth(CurveArc))
                ArcEnt.EndAngle = GenMath.Azimuth2Math(ExtCircularArc.BeginAzimuth(CurveArc))
              Else
                ArcEnt.StartAngle = GenMath.Azimuth2Math(ExtCircularArc.BeginAzimuth(CurveArc))
                ArcEnt.EndAngle = GenMath.Azimuth2Math(ExtCircularArc.EndAzimuth(CurveArc))
              End If
              ArcEnt.Radius = CurveArc.Radius
              BlkTabRec.AppendEntity(ArcEnt)
              Trnsact.AddNewlyCreatedDBObject(ArcEnt, True)
            End Using
          End If
        End If
      End If
      Trnsact.Commit()
    End Using
    SupExtEditor.DrawClear(SupExtEditor.ActEdt)
  End Sub

  ''' <summary>
  ''' Builds an arc through a picked point that is tangent to two picked segments, by scaling a
  ''' trial circle. A small circle centered on the angle bisector and tangent to both segments is
  ''' scaled about their intersection until it passes through the point. Of the two possible
  ''' results, the one whose first tangent point is nearer the first pick is kept.
  ''' </summary>
  Public Sub PntTanTan()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Using Trnsact As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
      Dim BlkTabRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      Dim ThrPntPik As Points.PickPoint = Points.SelectPoint("DS> Pass Through Point:", New Point3d)
      If ThrPntPik.ValPik Then
        SupExtEditor.DrawDot(SupExtEditor.ActEdt, ThrPntPik.PntLoc, 8)
        Dim NeaCrv1Opt As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbLf & "DS> 1st Segment Near Tangent: ")
        NeaCrv1Opt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim NeaCrv1Ent As Autodesk.AutoCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(NeaCrv1Opt)
        If NeaCrv1Ent.Status = PromptStatus.OK Then
          SupExtEditor.DrawTriangle(SupExtEditor.ActEdt, NeaCrv1Ent.PickedPoint, 8)
          GenSystem.DoEvents()
          Dim NeaCrv2Opt As New Autodesk.AutoCAD.EditorInput.PromptEntityOptions(vbLf & "DS> 2nd Segment Near Tangent: ")
          NeaCrv2Opt.SetRejectMessage(vbLf & "DS> Selection Error !")
          Dim NeaCrv2Ent As Autodesk.AutoCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(NeaCrv2Opt)
          If NeaCrv2Ent.Status = PromptStatus.OK Then
            SupExtEditor.DrawTriangle(SupExtEditor.ActEdt, NeaCrv2Ent.PickedPoint, 8)
            GenSystem.DoEvents()
            '-------------Find the two Begin and the two Ending Points -----------
            Dim PerArg As Double
            Dim CrdPnt As Point3d, AltPnt As Point3d, PpdPnt As Point3d, TngPnt As Point3d
            Dim ThrPnt As Point3d = ThrPntPik.PntLoc
            ' The nearest-point snaps put each pick onto its segment. CrvBeg1 and CrvBeg2 are used
            ' later to choose between the two solutions.
            Dim CrvBeg1 As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, NeaCrv1Ent.PickedPoint, "_nea", True)
            Dim CrvBeg2 As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, NeaCrv2Ent.PickedPoint, "_nea", True)
            Dim AltPnt1 As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, CrvBeg1, "_mid", True)
            Dim CrvEnd1 As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, CrvBeg1, "_end", True)
            ' The end snapped nearest the pick is moved twice its distance to the midpoint,
            ' through the midpoint, which gives the segment's other end. CrvEnd1 to CrdPnt1 then
            ' spans the first segment; AflPnt2 does the same for the second.
            Dim CrdPnt1 As Point3d = ExtMath.PntPolar(CrvEnd1, ExtMath.Azimuth(CrvEnd1, AltPnt1), ExtMath.Distance(CrvEnd1, AltPnt1, False) * 2.0, Double.MinValue)
            AltPnt1 = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, CrvBeg2, "_mid", True)
            Dim CrvEnd2 As Point3d = SupExtEditor.GetOsnap(SupExtEditor.ActEdt, CrvBeg2, "_end", True)
            Dim AflPnt2 As Point3d = ExtMath.PntPolar(CrvEnd2, ExtMath.Azimuth(CrvEnd2, AltPnt1), ExtMath.Distance(CrvEnd2, AltPnt1, False) * 2.0, Double.MinValue)
            ' A return of 0 from the intersection of the two segment lines is treated as parallel.
            If ExtMath.PntIntDirDir(CrvEnd1, CrdPnt1, CrvEnd2, AflPnt2, CrdPnt) = 0 Then
              '    Parallel so use halfway
              If Math.Abs(Math.IEEERemainder(ExtMath.Azimuth(CrvEnd1, CrdPnt1) - ExtMath.Azimuth(CrvEnd2, AflPnt2), 360.0)) > 1.0 Then GenSystem.SwapWith(CrvEnd2, AflPnt2)
              ' For parallel segments the far-end and near-end midpoints stand in for the
              ' intersection and the trial center, both on the midline between the two segments.
              CrdPnt = SupExtPoint3d.HalfWayTo(CrdPnt1, AflPnt2)
              AltPnt = SupExtPoint3d.HalfWayTo(CrvEnd1, CrvEnd2)
            Else
              ' Each segment is reordered so that its second point lies in the same direction from
              ' CrvEnd as the intersection, with the same 1-degree tolerance.
              If Math.Abs(Math.IEEERemainder(ExtMath.Azimuth(CrvEnd1, CrdPnt1) - ExtMath.Azimuth(CrvEnd1, CrdPnt), 360.0)) > 1.0 Then GenSystem.SwapWith(CrvEnd1, CrdPnt1)
              If Math.Abs(Math.IEEERemainder(ExtMath.Azimuth(CrvEnd2, AflPnt2) - ExtMath.Azimuth(CrvEnd2, CrdPnt), 360.0)) > 1.0 Then GenSystem.SwapWith(CrvEnd2, AflPnt2)
              Dim PntAng As Double = ExtMath.AngleInt(CrdPnt, CrvEnd1, CrvEnd2)
              ' When the intersection and the two ends do not run clockwise, the roles of the two
              ' segments are exchanged. This includes the pick points, so the bisector step below
              ' always turns from segment 1 towards segment 2.
              If Not SupExtPoint3d.Clockwise(New List(Of Point3d) From {CrdPnt, CrvEnd1, CrvEnd2}) Then
                GenSystem.SwapWith(CrvEnd1, CrvEnd2)
                GenSystem.SwapWith(CrdPnt1, AflPnt2)
                GenSystem.SwapWith(CrvBeg1, CrvBeg2)
              End If
              ' The trial center sits on the bisector at one sixth of the distance from the
              ' intersection to the pass-through point. Its size does not matter, because the
              ' result is only scaled from it.
              AltPnt = ExtMath.PntPolar(CrdPnt, ExtMath.Azimuth(CrdPnt, CrvEnd1) + PntAng / 2.0, ExtMath.Distance(CrdPnt, ThrPnt, False) / 6.0, Double.MinValue)
            End If
            PerArg = ExtMath.Azimuth(CrdPnt, CrvEnd2) - 90.0
            ' The 4.99 step only fixes a direction for the line intersection, so any nonzero
            ' length works. TngPnt is the foot of the perpendicular from the trial center to
            ' segment 2, and TngDst the trial radius.
            PpdPnt = ExtMath.PntPolar(AltPnt, PerArg, 4.99, Double.MinValue)
            ExtMath.PntIntDirDir(CrvEnd2, CrdPnt, AltPnt, PpdPnt, TngPnt)
            '-------------Find the first Tangent Point + Angle + Other Tangent Point ----------
            Dim TngDst As Double = ExtMath.Distance(AltPnt, TngPnt, False)
            Dim SolPnt1 As Point3d, SolPnt2 As Point3d
            ' Intersecting the ray from the intersection through the pass-through point with the
            ' trial circle gives two points. Each point gives one scaled circle that passes
            ' through ThrPnt.
            Dim CntPnt As Integer = ExtMath.PntIntDirDis(CrdPnt, ThrPnt, AltPnt, TngDst, SolPnt1, SolPnt2)
            If CntPnt = 2 Then
              PerArg = ExtMath.Azimuth(SolPnt1, AltPnt)
              ' A line through ThrPnt parallel to SolPnt1-AltPnt meets the bisector at the scaled
              ' center ExtPnt1. A line from there parallel to the trial radius meets segment 2 at
              ' tangent point CrsPnt1.
              Dim NtrPnt As Point3d = ExtMath.PntPolar(ThrPnt, PerArg, 4.99, Double.MinValue)
              Dim ExtPnt1 As Point3d, CrsPnt1 As Point3d
              ExtMath.PntIntDirDir(ThrPnt, NtrPnt, CrdPnt, AltPnt, ExtPnt1)
              NtrPnt = ExtMath.PntPolar(ExtPnt1, ExtMath.Azimuth(AltPnt, TngPnt), 4.99, Double.MinValue)
              ExtMath.PntIntDirDir(ExtPnt1, NtrPnt, CrvEnd2, AflPnt2, CrsPnt1)
              ' The tangent point on segment 1 is found by turning from the bisector direction by
              ' the angle between CrsPnt1 and the intersection as seen from the center. This
              ' mirrors CrsPnt1 across the bisector at the same radius.
              Dim AdjPnt1 As Point3d = ExtMath.PntPolar(ExtPnt1, ExtMath.Azimuth(AltPnt, CrdPnt) + ExtMath.AngleInt(ExtPnt1, CrsPnt1, CrdPnt), ExtMath.Distance(ExtPnt1, CrsPnt1, False), Double.MinValue)
              NtrPnt = ExtMath.PntPolar(ThrPnt, ExtMath.Azimuth(SolPnt2, AltPnt), 4.99, Double.MinValue)
              Dim ExtPnt2 As Point3d, CrsPnt2 As Point3d
              ExtMath.PntIntDirDir(ThrPnt, NtrPnt, CrdPnt, AltPnt, ExtPnt2)
              NtrPnt = ExtMath.PntPolar(ExtPnt2, ExtMath.Azimuth(AltPnt, TngPnt), 4.99, Double.MinValue)
              ExtMath.PntIntDirDir(ExtPnt2, NtrPnt, CrvEnd2, AflPnt2, CrsPnt2)
              Dim AdjPnt2 As Point3d = ExtMath.PntPolar(ExtPnt2, ExtMath.Azimuth(AltPnt, CrdPnt) + ExtMath.AngleInt(ExtPnt2, CrsPnt2, CrdPnt), ExtMath.Distance(ExtPnt2, CrsPnt2, False), Double.MinValue)
              Dim ArcRad As Double = 0.0
              Dim BegPnt As Point3d, EndPnt As Point3d, CenPnt As Point3d
              ' Of the two circles, the one whose segment-1 tangent point is nearer the first
              ' snapped pick is kept.
              If ExtMath.Distance(CrvBeg1, AdjPnt1, False) < ExtMath.Distance(CrvBeg1, AdjPnt2, False) Then
                BegPnt = AdjPnt1
                EndPnt = CrsPnt1
                CenPnt = ExtPnt1
                ArcRad = ExtMath.Distance(ExtPnt1, CrsPnt1, False)
              Else
                BegPnt = AdjPnt2
                EndPnt = CrsPnt2
                CenPnt = ExtPnt2
                ArcRad = ExtMath.Distance(ExtPnt2, CrsPnt2, False)
              End If
              Using ArcEnt As Arc = New Arc
                ArcEnt.SetDatabaseDefaults()
                ArcEnt.Center = CenPnt
                ' The arc runs counter-clockwise from the segment-1 tangent point to the segment-2
                ' tangent point. The clockwise check above keeps that sweep between the tangents.
                ArcEnt.StartAngle = ExtMath.AngleMath(CenPnt, BegPnt)
                ArcEnt.EndAngle = ExtMath.AngleMath(CenPnt, EndPnt)
                ArcEnt.Radius = ArcRad
                BlkTabRec.AppendEntity(ArcEnt)
                Trnsact.AddNewlyCreatedDBObject(ArcEnt, True)
              End Using
            Else
              SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Insufficient Circle Intersections!", True)
            End If
          End If
        End If
      End If
      Trnsact.Commit()
    End Using
    SupExtEditor.DrawClear(SupExtEditor.ActEdt)
  End Sub

  ''' <summary>
  ''' Builds an arc from a begin point, a radius, a direction in from the begin point to the center,
  ''' and a direction out from the center to the end point. Both ends therefore lie exactly one
  ''' radius from the center.
  ''' </summary>
  Public Sub RadDirDir()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Using Trnsact As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
      Dim BlkTabRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      Dim BegPntPik As Points.PickPoint = Points.SelectPoint("DS> Beginning Point:", New Point3d)
      If BegPntPik.ValPik = True Then
        SupExtEditor.DrawDot(SupExtEditor.ActEdt, BegPntPik.PntLoc, 8)
        Dim RadOpt As New Autodesk.AutoCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Radius Distance:")
        RadOpt.UseBasePoint = True
        RadOpt.BasePoint = BegPntPik.PntLoc
        Dim RadRes As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(RadOpt)
        If RadRes.Status = PromptStatus.OK Then
          Dim ArgOpt As New Autodesk.AutoCAD.EditorInput.PromptAngleOptions(vbCrLf & "DS> Direction In to Radius Point:")
          ArgOpt.UseBasePoint = True
          ArgOpt.BasePoint = BegPntPik.PntLoc
          ' GetAngle returns a math angle in radians. Math2Azimuth turns it into the azimuth that
          ' PntPolar takes.
          Dim ArgRes As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetAngle(ArgOpt)
          If ArgRes.Status = PromptStatus.OK Then
            Dim BegPnt As Point3d = BegPntPik.PntLoc
            Dim CenPnt As Point3d = ExtMath.PntPolar(BegPnt, GenMath.Math2Azimuth(ArgRes.Value), RadRes.Value, Double.MinValue)
            SupExtEditor.DrawDot(SupExtEditor.ActEdt, CenPnt, 8)
            SupExtEditor.DrawLine(SupExtEditor.ActEdt, BegPnt, CenPnt, 4)
            Dim ArgOpl As New Autodesk.AutoCAD.EditorInput.PromptAngleOptions(vbCrLf & "DS> Direction Out to End Point:")
            ArgOpl.UseBasePoint = True
            ArgOpl.BasePoint = CenPnt
            Dim ArgRel As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetAngle(ArgOpl)
            If ArgRel.Status = PromptStatus.OK Then
              Dim EndPnt As Point3d = ExtMath.PntPolar(CenPnt, GenMath.Math2Azimuth(ArgRel.Value), RadRes.Value, Double.MinValue)
              Using ArcEnt As New Arc
                ArcEnt.SetDatabaseDefaults()
                ArcEnt.Center = CenPnt
                ' The winding of begin, end and center decides which point the counter-clockwise
                ' sweep starts from. Exchanging the start and end angles selects the other of the
                ' two arcs the two points cut from the circle.
                If Not SupExtPoint3d.Clockwise(New List(Of Point3d) From {BegPnt, EndPnt, CenPnt}) Then
                  ArcEnt.StartAngle = ExtMath.AngleMath(CenPnt, BegPnt)
                  ArcEnt.EndAngle = ExtMath.AngleMath(CenPnt, EndPnt)
                Else
                  ArcEnt.StartAngle = ExtMath.AngleMath(CenPnt, EndPnt)
                  ArcEnt.EndAngle = ExtMath.AngleMath(CenPnt, BegPnt)
                End If
                ArcEnt.Radius = RadRes.Value
                BlkTabRec.AppendEntity(ArcEnt)
                Trnsact.AddNewlyCreatedDBObject(ArcEnt, True)
              End Using
            End If
          End If
        End If
      End If
      Trnsact.Commit()
    End Using
    SupExtEditor.DrawClear(SupExtEditor.ActEdt)
  End Sub

  ''' <summary>
  ''' Builds an arc of a given radius between two picked ends. ExtCurveX works out the curve from
  ''' chord length and radius, and the ends are named as seen from the center of the circle.
  ''' </summary>
  Public Sub RadPntPnt()
    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Using Trnsact As Autodesk.AutoCAD.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
      Dim BlkTabRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Looking at the curve from the radius point ...", True)
      Dim LftPntPik As Points.PickPoint = Points.SelectPoint("DS> Leftmost EndPoint:", New Point3d)
      If LftPntPik.ValPik Then
        SupExtEditor.DrawDot(SupExtEditor.ActEdt, LftPntPik.PntLoc, 8)
        Dim RgtPntPik As Points.PickPoint = Points.SelectPoint("DS> Rightmost EndPoint:", New Point3d)
        If RgtPntPik.ValPik Then
          Dim ChdPnt As Point3d = SupExtPoint3d.HalfWayTo(LftPntPik.PntLoc, RgtPntPik.PntLoc)
          SupExtEditor.DrawDot(SupExtEditor.ActEdt, RgtPntPik.PntLoc, 8)
          Dim RadOpt As New Autodesk.AutoCAD.EditorInput.PromptDistanceOptions(vbCrLf & "DS> Radius Distance:")
          Dim RadRes As Autodesk.AutoCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(RadOpt)
          If RadRes.Status = PromptStatus.OK Then
            Dim CrdLen As Double = ExtMath.Distance(RgtPntPik.PntLoc, LftPntPik.PntLoc, False)
            ' The "CR" mode with chord length and radius sets up the curve; points are only solved
            ' after the ends are assigned.
            Using CrvAtr As New ExtCurveX("CR", CrdLen, RadRes.Value)
              If CrvAtr.CrvSol = True Then
                ' The right end is the begin point and the left end the finish. The start and end
                ' azimuths follow that order into StartAngle and EndAngle without a clockwise
                ' swap.
                CrvAtr.BegPnt = RgtPntPik.PntLoc
                CrvAtr.EndPnt = LftPntPik.PntLoc
                ' SolvePoints is called after BegPnt and EndPnt are set, because the center and
                ' azimuths it yields depend on those two points.
                CrvAtr.SolvePoints()
                Using ArcEnt As New Arc
                  ArcEnt.SetDatabaseDefaults()
                  ArcEnt.Center = CType(CrvAtr.CenPnt, Point3d)
                  ArcEnt.StartAngle = DotNetSupp.GenMath.Azimuth2Math(CrvAtr.BegAzi)
                  ArcEnt.EndAngle = DotNetSupp.GenMath.Azimuth2Math(CrvAtr.EndAzi)
                  ArcEnt.Radius = RadRes.Value
                  BlkTabRec.AppendEntity(ArcEnt)
                  Trnsact.AddNewlyCreatedDBObject(ArcEnt, True)
                End Using
              End If
            End Using
          End If
        End If
      End If
      Trnsact.Commit()
    End Using
    SupExtEditor.DrawClear(SupExtEditor.ActEdt)
  End Sub

End Module
