' Drags a line from a point on a reference curve out to where a graded ray meets a named surface,
' showing the distances live in the status bar. Sampler maps the cursor onto the flat copy of the
' curve, reuses that parameter on the real curve to find the start, then intersects the surface
' along the set grade. Update copies the resulting start and end onto the dragged line, and Run
' drives the drag and clears the status text afterwards.
Imports Autodesk.AutoCAD.ApplicationServices

Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports MapWorks.SupExtEditor
Imports MapWorks.SupExtPoint3d

Public Class ProjectJig
    Inherits EntityJig
    Public PrjCrvObj As Curve
    ''' <summary>
    ''' PrjCrvFlt is used only for the closest-point search, and its parameter is applied to
    ''' PrjCrvObj, so both curves must share the same parameterisation.
    ''' </summary>
    Public PrjCrvFlt As Curve
    Public PrjLstPnt As Point3d
    Public PrjRefPnt As Point3d
    Public PrjRefFlt As Point3d
    Public PrjRefPrm As Double = 0
    Public PrjUsePnt As Point3d
    ''' <summary>
    ''' PrjUseSlp is a percentage grade; for example, 2 over a horizontal distance of 50 raises Z by
    ''' 50 * 2 / 100 = 1.0.
    ''' </summary>
    Public PrjUseSlp As Double = 0
    Public PrjSurNam As String
    Public PrjCurPnt As Point3d
    Public PrjCurPos As New Point3d()
    Public Sub New(ByVal LinObj As Line)
        MyBase.New(LinObj)
    End Sub
    ''' <summary>
    ''' Update only copies fields that Sampler has already computed, so no geometry is worked out
    ''' here.
    ''' </summary>
    Protected Overrides Function Update() As Boolean
        CType(Entity, Line).StartPoint = PrjRefPnt
        CType(Entity, Line).EndPoint = PrjUsePnt
        Return True
    End Function
    Protected Overrides Function Sampler(ByVal JigPmt As JigPrompts) As SamplerStatus
        Dim optPosPnt As New JigPromptPointOptions(vbLf & "DS> Direction (Pick to Add)")
        optPosPnt.BasePoint = TryCast(Entity, Line).StartPoint
        optPosPnt.UseBasePoint = True
        optPosPnt.UserInputControls = (UserInputControls.GovernedByOrthoMode Or _
                UserInputControls.NullResponseAccepted Or UserInputControls.Accept3dCoordinates Or _
                UserInputControls.InitialBlankTerminatesInput)

        Dim resPosPnt As PromptPointResult = JigPmt.AcquirePoint(optPosPnt)

        ' PrjLstPnt skips the costly surface work when the cursor has not moved since the last
        ' sample.
        If resPosPnt.Value.Equals(PrjLstPnt) = False Then
            PrjRefFlt = PrjCrvFlt.GetClosestPointTo(resPosPnt.Value, False)
            PrjRefPrm = PrjCrvFlt.GetParameterAtPoint(PrjRefFlt)
            PrjRefPnt = PrjCrvObj.GetPointAtParameter(PrjRefPrm)

            Dim dstPnt As Double = DistanceTo(PrjRefPnt, resPosPnt.Value, False)
            Dim frsPnt As New Point3d(resPosPnt.Value.X, resPosPnt.Value.Y, PrjRefPnt.Z + dstPnt * (PrjUseSlp / 100))
            ' The target point sits at the cursor XY with a graded Z, and the surface is
            ' intersected between the start point and this target.
            Dim srfPnt As Point3d = Surfaces.Intersection(PrjSurNam, PrjRefPnt, frsPnt)
            If Not SupExtPoint3d.IsValid(srfPnt) Then
                ' If no hit is found, one retry is made with the slope passed through Inverted
                ' instead.
                frsPnt = New Point3d(resPosPnt.Value.X, resPosPnt.Value.Y, PrjRefPnt.Z + dstPnt * (DotNetSupp.GenDouble.Inverted(PrjUseSlp) / 100))
                srfPnt = Surfaces.Intersection(PrjSurNam, PrjRefPnt, frsPnt)
            End If
            ' When neither attempt hits the surface, PrjUsePnt keeps its last valid value and the
            ' line does not move its end.
            If SupExtPoint3d.IsValid(srfPnt) = True Then
                PrjUsePnt = srfPnt
            End If

            PrjLstPnt = resPosPnt.Value

            Dim strMsg As String = ""
            ' HD and SD differ only in the final flag passed to DistanceTo, while VD is the Z
            ' difference between the end and start points.
            strMsg &= "HD: " & DistanceTo(PrjRefPnt, PrjUsePnt, False).ToString("0.0000") & "   "
            strMsg &= "VD: " & DotNetSupp.GenDouble.Subtract(PrjUsePnt.Z, PrjRefPnt.Z).ToString("0.0000") & "   "
            strMsg &= "SD: " & DistanceTo(PrjRefPnt, PrjUsePnt, True).ToString("0.0000")
            Application.SetSystemVariable("MODEMACRO", strMsg)
        End If

        If resPosPnt.Status = PromptStatus.Cancel Then
            Return SamplerStatus.Cancel
        ElseIf resPosPnt.Value.Equals(PrjCurPos) Then
            Return SamplerStatus.NoChange
        Else
            PrjCurPos = resPosPnt.Value
            Return SamplerStatus.OK
        End If
    End Function
    Public Function Run() As PromptStatus
        Dim resPmt As PromptResult = ActEdt.Drag(Me)
        ' MODEMACRO is cleared however the drag ends, so the distance readout does not stay behind
        ' in the status bar.
        Application.SetSystemVariable("MODEMACRO", "")
        Return resPmt.Status
    End Function
End Class
