' Lets the user drag to resize an existing AutoCAD circle while its center stays fixed. The editor
' repeatedly calls Sampler, which reads a distance measured from the stored center and keeps it as
' the pending radius. Update then writes that radius to the circle and shows it, to three
' decimals, in the status bar through MODEMACRO.
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Friend Class CircleJig
    Inherits EntityJig

    Private JigCir As Circle
    Private JigRad As Double
    Private JigCen As Point3d
    Public Sub New(ByVal UseCir As Circle)
        MyBase.New(UseCir)
        JigCir = UseCir
        JigRad = JigCir.Radius
        JigCen = JigCir.Center
    End Sub
    Protected Overrides Function Update() As Boolean
        JigCir.Radius = JigRad
        Application.SetSystemVariable("MODEMACRO", JigCir.Radius.ToString("0.000"))
        Return True
    End Function
    Protected Overrides Function Sampler(ByVal JigPmt As JigPrompts) As SamplerStatus
        Dim RadOpt As New JigPromptDistanceOptions(vbLf & "DS> Radius:")
        RadOpt.BasePoint = JigCen
        RadOpt.UseBasePoint = True
        ' Zero and negative distances are refused at the prompt, so the radius Update applies is
        ' always positive.
        RadOpt.UserInputControls = (UserInputControls.NoZeroResponseAccepted Or UserInputControls.NoNegativeResponseAccepted)
        Dim RadRes As PromptDoubleResult = JigPmt.AcquireDistance(RadOpt)
        If RadRes.Status = PromptStatus.OK Then
            ' A distance equal to the current radius returns NoChange, so the editor skips an
            ' Update and redraw.
            If RadRes.Value = JigRad Then
                Return SamplerStatus.NoChange
            End If
            JigRad = RadRes.Value
            Return SamplerStatus.OK
        End If
        Return SamplerStatus.Cancel
    End Function
End Class
