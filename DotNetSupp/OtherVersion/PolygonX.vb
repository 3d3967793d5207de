''' <summary>
''' Holds a polygon as a list of boundary loops, and each loop is a list of vertices. AddPointLoop
''' copies each point's X, Y and Z into a new vertex list and appends it; an empty point list adds
''' nothing. Boundaries returns the stored list itself, so edits made through it change what
''' TotalArea sums. TotalArea adds up Area for every loop.
''' </summary>
Public Class PolygonX
    Inherits DotNetSupp.EntityX
    Private m_WidLst As List(Of Double)
    Public Sub AddPointLoop(ByVal PntLst As List(Of PointX))
        If PntLst.Count > 0 Then
            Dim VtxLst As New List(Of VertexX)
            For Each IPnt In PntLst
                VtxLst.Add(New VertexX(IPnt.X, IPnt.Y, IPnt.Z))
            Next
            m_BndCol.Add(VtxLst)
        End If
    End Sub

    Public ReadOnly Property Boundaries As List(Of List(Of VertexX))
        Get
            Return m_BndCol
        End Get
    End Property

    Public ReadOnly Property TotalArea As Double
        Get
            Dim Res As Double = 0.0
            For Each ILst In m_BndCol
                Res = Res + Area(ILst)
            Next
            Return Res
        End Get
    End Property

    Public Sub New()
        m_WidLst = New List(Of Double)
        m_BndCol = New List(Of List(Of VertexX))
        Layer = ""
        m_BndCol.Clear()
        ColorIndex = &HFF
    End Sub

    Private m_BndCol As List(Of List(Of VertexX))
End Class
