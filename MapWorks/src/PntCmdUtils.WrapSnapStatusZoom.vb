Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Partial Public Module PntCmdUtils

#Region "Point Drawing"

    ''' <summary>
    ''' Draws a closed boundary shrink-wrapped around the selected survey points (PntDrwWrp):
    ''' triangle edges longer than the throwout value are left out of the wrap.
    ''' </summary>
    Public Sub Shrink()
        SetCommandHelp(ActEdt)
        Dim SrvPnt As List(Of SurveyPoint) = Points.SelectPoints("DS> Select Points to Wrap: ")
        If SrvPnt.Count < 3 Then
            EchoString(ActEdt, "DS> Insufficient Number of Points to Wrap !!!", True)
            Exit Sub
        End If
        Dim OptMax As New PromptDoubleOptions(vbLf & "DS> Throwout Value:")
        OptMax.AllowZero = False
        OptMax.AllowNegative = False
        ' The default comes from the registry and is 10.0 the first time, so each run offers the
        ' value last accepted.
        OptMax.DefaultValue = GenRegistry.RegGetValue("MapWorks", "PntDrwWrp", "MaxVal", 10.0#)
        Dim ResMax As PromptDoubleResult = ActEdt.GetDouble(OptMax)
        If ResMax.Status <> PromptStatus.OK Then Exit Sub
        ' The value is saved only after an OK answer, so a cancelled prompt keeps the earlier
        ' default.
        GenRegistry.RegPutValue("MapWorks", "PntDrwWrp", "MaxVal", ResMax.Value)
        ' WrapPoints returns a list of point lists, and each inner list becomes its own closed
        ' polyline, so one selection can produce several boundaries.
        Dim BndLst As List(Of List(Of Point3d)) = ComSupport.WrapPoints(SrvPnt.Select(Function(p) p.Location).ToList, ResMax.Value)
        Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Boundaries go into whichever space is current, model or paper.
            Dim SpcRec As BlockTableRecord = ActDbs.CurrentSpaceId.GetObject(OpenMode.ForWrite)
            For Each BndPts As List(Of Point3d) In BndLst
                Dim BndPly As New Polyline
                BndPly.SetDatabaseDefaults()
                For Idx As Integer = 0 To BndPts.Count - 1
                    ' Each vertex is flattened to 2D with zero bulge and zero widths, so every
                    ' edge is straight and the polyline carries no point elevations.
                    BndPly.AddVertexAt(Idx, SupExtPoint3d.To2D(BndPts(Idx)), 0, 0, 0)
                Next
                ' Closing the polyline draws the edge from the last vertex back to the first.
                BndPly.Closed = True
                SpcRec.AppendEntity(BndPly)
                ' AppendEntity and AddNewlyCreatedDBObject are paired so the transaction takes the
                ' new polyline and writes it on commit.
                DbsTrn.AddNewlyCreatedDBObject(BndPly, True)
            Next
            DbsTrn.Commit()
        End Using
        ' The count reported is boundaries, not points.
        EchoString(ActEdt, "DS> Total of (" & BndLst.Count & ") Boundaries Drawn.", True)
    End Sub

#End Region

#Region "Point Editing"

    ''' <summary>
    ''' Moves the selected survey points onto a picked curve (PntEdtSnp): each to the closest
    ''' point of the curve in plan, keeping its own elevation.
    ''' </summary>
    Public Sub Snap()
        SetCommandHelp(ActEdt)
        Dim SrvPnt As List(Of SurveyPoint) = Points.SelectPoints("DS> Select Points to Snap: ")
        If SrvPnt.Count = 0 Then
            EchoString(ActEdt, "DS> No Points Selected !!!", True)
            Exit Sub
        End If
        Dim OptCrv As New PromptEntityOptions(vbLf & "DS> Select Curve to Snap to:")
        ' The reject message is set before AddAllowedClass, which AutoCAD requires.
        OptCrv.SetRejectMessage(vbLf & "DS> Object Must be a Curve !!!")
        ' False lets any class derived from Curve pass, not just Curve itself.
        OptCrv.AddAllowedClass(GetType(Curve), False)
        Dim ResCrv As PromptEntityResult = ActEdt.GetEntity(OptCrv)
        If ResCrv.Status <> PromptStatus.OK Then Exit Sub
        Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim SnpCrv As Curve = ResCrv.ObjectId.GetObject(OpenMode.ForRead)
            For Each CurPnt As SurveyPoint In SrvPnt
                ' Projecting along the Z axis finds the nearest point in plan. False keeps the
                ' result on the curve as drawn rather than on its extension. The Z of CrvPnt is
                ' unused, so each point keeps its elevation.
                Dim CrvPnt As Point3d = SnpCrv.GetClosestPointTo(CurPnt.Location, Vector3d.ZAxis, False)
                CurPnt.Northing = CrvPnt.Y
                CurPnt.Easting = CrvPnt.X
            Next
            ' Points.Update writes the changed coordinates back inside the open transaction,
            ' before the commit.
            Points.Update(SrvPnt)
            DbsTrn.Commit()
        End Using
        EchoString(ActEdt, "DS> Total of (" & SrvPnt.Count & ") Points Snapped.", True)
    End Sub

#End Region

#Region "Point Inquiry"

    ''' <summary>
    ''' Reports the drawing's points (PntInqSta): how many, their numbers, the next free number,
    ''' the point groups and the extents of the points.
    ''' </summary>
    Public Sub Status()
        SetCommandHelp(ActEdt)
        Using DbsTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AllPnt As List(Of SurveyPoint) = Points.GetAll
            EchoString(ActEdt, "DS> Points: " & AllPnt.Count, True)
            ' Min and Max throw on an empty list, so the ranges are printed only when points
            ' exist.
            If AllPnt.Count > 0 Then
                ' The number of decimals for the ranges comes from AppPntDec.
                Dim NumFmt As String = GenFormat.FormatStr(AppSupport.AppPntDec, False)
                EchoString(ActEdt, "DS> Numbers: " & Points.RangeString(AllPnt.Select(Function(p) p.Point)), True)
                EchoString(ActEdt, "DS> Northing: " & AllPnt.Min(Function(p) p.Northing).ToString(NumFmt) & " > " & AllPnt.Max(Function(p) p.Northing).ToString(NumFmt), True)
                EchoString(ActEdt, "DS> Easting: " & AllPnt.Min(Function(p) p.Easting).ToString(NumFmt) & " > " & AllPnt.Max(Function(p) p.Easting).ToString(NumFmt), True)
                EchoString(ActEdt, "DS> Elevation: " & AllPnt.Min(Function(p) p.Elevation).ToString(NumFmt) & " > " & AllPnt.Max(Function(p) p.Elevation).ToString(NumFmt), True)
            End If
            ' The next number is reported even when the drawing has no points.
            EchoString(ActEdt, "DS> Next Number: " & Points.GetNext, True)
            Dim GrpLst As List(Of String) = Points.GroupNames
            ' Each group is shown with its number range, for example "A (1-5)"; "(none)" is
            ' printed when there are no groups.
            EchoString(ActEdt, "DS> Groups: " & If(GrpLst.Count > 0, String.Join(", ", GrpLst.Select(Function(g) g & " (" & Points.GroupRange(g) & ")")), "(none)"), True)
            DbsTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Zooms to a survey point named or picked (PntInqZom), marking it with a dot.
    ''' </summary>
    Public Sub ZoomTo()
        SetCommandHelp(ActEdt)
        Dim PikPnt As Points.PickPoint = Points.SelectPoint("DS> Point Number or Location:")
        If Not PikPnt.ValPik Then
            EchoString(ActEdt, "DS> Point Not Found !!!", True)
            Exit Sub
        End If
        ' The window's half-size is ten times the text size, but never below 1. For example, a
        ' text size of 2.5 gives 25 and a 50 by 50 window, while 0.05 gives 0.5, which is raised
        ' to 1.0.
        Dim ZomSiz As Double = Math.Max(ActDbs.Textsize * 10, 1.0)
        Dim ZomVec As New Vector3d(ZomSiz, ZomSiz, 0)
        ZoomWindow(ActEdt, PikPnt.PntLoc - ZomVec, PikPnt.PntLoc + ZomVec)
        DrawDot(ActEdt, PikPnt.PntLoc, 8)
        ' The location is echoed only when the pick carries a valid name.
        If GenStrings.IsValid(PikPnt.PntNam) Then EchoString(ActEdt, "DS> Point " & PikPnt.PntNam & ": " & SupExtPoint3d.ToStringXYZ(PikPnt.PntLoc, ""), True)
    End Sub

#End Region

#Region "Transparent Commands"

    ''' <summary>
    ''' Transparent point by number (PN2, PN3): asks for a survey point number and sends its
    ''' location to the prompt that waits, as x,y for NumDim 2 and x,y,z for NumDim 3.
    ''' </summary>
    Public Sub TransCmd(NumDim As Integer)
        Dim OptNam As New PromptStringOptions(vbLf & "DS> Point Number:")
        ' With spaces not allowed, the space bar ends the entry just as Enter does.
        OptNam.AllowSpaces = False
        Dim ResNam As PromptResult = ActEdt.GetString(OptNam)
        ' Cancelling or giving an invalid entry ends the command without sending anything.
        If ResNam.Status <> PromptStatus.OK OrElse Not GenStrings.IsValid(ResNam.StringResult) Then Exit Sub
        Dim FndPnt As SurveyPoint = Points.GetPoint(ResNam.StringResult)
        If FndPnt Is Nothing Then
            EchoString(ActEdt, "DS> Point " & ResNam.StringResult & " Not Found !!!", True)
            Exit Sub
        End If
        ' Any NumDim other than 3 sends only x,y.
        Dim PntStr As String = If(NumDim = 3, SupExtPoint3d.ToStringXYZ(FndPnt.Location, ""), SupExtPoint3d.ToStringXY(FndPnt.Location, ""))
        ' The trailing carriage return ends the coordinate entry, so the waiting prompt accepts it
        ' as typed input.
        SendCommand(ActEdt, PntStr & vbCr, False, True, True)
    End Sub

#End Region

End Module
