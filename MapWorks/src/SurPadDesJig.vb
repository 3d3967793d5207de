' Interactive AutoCAD drag that moves a PadBuilder outline with the cursor and redraws its pad,
' slope vectors and ground boundary live. DragMe hooks a point monitor that shows MsgStr as a
' tooltip, runs the drag, and then unhooks it. Each Sampler call moves the pad by the cursor
' delta, or by one unit up or down on the + and - keywords. It then reruns the builder's vector
' stages and refreshes the elevation and optional volume message, which WorldDraw complements by
' drawing from the builder's lists.
Imports MapWorks
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports DotNetSupp

Namespace Global.MapWorks
Public Class SurPadDesJig
    Inherits DrawJig
    ''' <summary>
    ''' DrwCol is the AutoCAD color index for all jig graphics; CalVol adds a full CalcVolumes run
    ''' to every update.
    ''' </summary>
    Public DrwCol As Integer = 8
    Public JigPnt As Point3d
    Public CalVol As Boolean = False
    Public SurNam As String = ""
    '------------------------------------------------------------------------<<<
    Private BldCls As PadBuilder
    ''' <summary>
    ''' Prevents a new rebuild from starting while one is still in progress.
    ''' </summary>
    Private PrcAct As Boolean = False
    Private MsgStr As String = ""
    ''' <summary>
    ''' Last cursor point; each sample moves the pad by the vector from here to the new point.
    ''' </summary>
    Private LstPnt As New Point3d
    '------------------------------------------------------------------------<<<
    Public Sub New()
        MyBase.New
    End Sub
    '------------------------------------------------------------------- DragMe
    Public Function DragMe(ByRef BlkPnt As Point3d,
                           ByRef UseCls As PadBuilder) As PromptResult
        ' The builder is shared, not copied, so every move made while dragging stays in UseCls
        ' after DragMe returns.
        LstPnt = BlkPnt
        BldCls = UseCls
        '
        Const FncNam As String = "DragMe"
        '
        AddHandler SupExtEditor.ActEdt.PointMonitor, AddressOf CallBack
        '
        Dim RegPrr As PromptResult = SupExtEditor.ActEdt.Drag(Me)
        ' Unhooked right after Drag so the tooltip handler does not outlive the drag.
        RemoveHandler SupExtEditor.ActEdt.PointMonitor, AddressOf CallBack
        Return RegPrr
        '
    End Function
    '-------------------------------------------------------------------- CallBack
    Private Sub CallBack(sender As Object, e As PointMonitorEventArgs)
        If GenStrings.IsValid(MsgStr) Then e.AppendToolTipText(MsgStr)
    End Sub
    Protected Overloads Overrides Function Sampler(JigPmt As JigPrompts) As SamplerStatus
        '
        Const FncNam As String = "Sampler"
        '
        Dim PntOpt As New JigPromptPointOptions
        PntOpt.Keywords.Add("+")
        PntOpt.Keywords.Add("-")
        PntOpt.UserInputControls = UserInputControls.Accept3dCoordinates Or UserInputControls.NoZeroResponseAccepted
        PntOpt.Message = "DS> Drop Point:"
        '
        Dim PntRes As PromptPointResult = JigPmt.AcquirePoint(PntOpt)
        ' Keyword input gives no usable point, so the delta starts at zero and + or - turn it into
        ' a one-unit vertical move.
        Dim DltVec As Vector3d = If(PntRes.Status = PromptStatus.Keyword, New Vector3d, LstPnt.GetVectorTo(PntRes.Value))
        '
        If PntRes.Status = PromptStatus.Keyword Then
            Select Case PntRes.StringResult
                Case "+"
                    DltVec = New Vector3d(DltVec.X, DltVec.Y, DltVec.Z + 1)
                Case "-"
                    DltVec = New Vector3d(DltVec.X, DltVec.Y, DltVec.Z - 1)
            End Select
        End If
        '
        If Not DltVec.IsZeroLength AndAlso Not PrcAct Then
            PrcAct = True
            '
            MsgStr = "Calculating ..."
            BldCls.MovePadBase(DltVec)
            ' Elevations shown are read from the outline after this sample's move.
            Dim PadPts As List(Of Point3d) = BldCls.GetPadBase
            Dim PadExt As Extents3d = PadPts.Extents
            '
            Using Acctn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                ' MovePadBase has just cleared the vectors, so all three stages must run again in
                ' this order.
                BldCls.BuildVectors()
                BldCls.ProjectVectors()
                BldCls.BuildBoundary()
                Acctn.Commit()
            End Using
            '
            MsgStr = ""
            MsgStr += "MinElv: " & PadExt.MinPoint.Z.ToString("0.0") & vbCrLf
            MsgStr += "MaxElv: " & PadExt.MaxPoint.Z.ToString("0.0")
            '
            If CalVol And PadPts.IsClosed Then
                Dim VolDic As Dictionary(Of String, String) = BldCls.CalcVolumes
                For Each VolKvp As KeyValuePair(Of String, String) In VolDic
                    MsgStr += IIf(GenStrings.IsValid(MsgStr), vbCrLf, "") & VolKvp.Key & ": " & VolKvp.Value
                Next
            End If
            '
            SupExtEditor.SetStatus(SupExtEditor.ActEdt, MsgStr.Replace(vbCrLf, "   "))
            '
            PrcAct = False
        End If
        ' Updated every point sample so each move is relative to the previous cursor position.
        If PntRes.Status <> PromptStatus.Keyword Then LstPnt = PntRes.Value
        '
        If PntRes.Value = JigPnt Then Return SamplerStatus.NoChange
        JigPnt = PntRes.Value
        '
        Return If(PntRes.Status = PromptStatus.OK, SamplerStatus.OK, SamplerStatus.Cancel)
    End Function
    ''' <summary>
    ''' Draws the closed outline and boundary as lines between consecutive points, and each vector
    ''' as its own line.
    ''' </summary>
    Protected Overloads Overrides Function WorldDraw(WldDrw As Autodesk.AutoCAD.GraphicsInterface.WorldDraw) As Boolean
        '
        Const FncNam As String = "WorldDraw"
        '
        Dim PadBas As List(Of Point3d) = BldCls.GetPadBase
        Dim VecSgs As List(Of Segment) = BldCls.GetVectors
        Dim PadBnd As List(Of Point3d) = BldCls.GetBoundary
        '
        WldDrw.SubEntityTraits.Color = DrwCol
        '
        For I = 0 To PadBas.Count - 1
            ' Starting at index 1 pairs each point with its predecessor; the repeated first point
            ' from GetPadBase closes the loop.
            If I > 0 Then WldDrw.Geometry.WorldLine(PadBas(I - 1), PadBas(I + 0))
        Next
        For I = 0 To VecSgs.Count - 1
            WldDrw.Geometry.WorldLine(VecSgs(I).BegPnt, VecSgs(I).EndPnt)
        Next
        For I = 0 To PadBnd.Count - 1
            If I > 0 Then WldDrw.Geometry.WorldLine(PadBnd(I - 1), PadBnd(I + 0))
        Next
        Return True
    End Function
End Class
End Namespace
