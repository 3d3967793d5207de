''' <summary>
''' Keeps a polyline's vertices in order in one list, and the Add overloads append to it; the
''' two-value form sets Z to 0 and the four-value form also sets bulge B. Bulge, Vertex and the
''' Elevation setter index the list directly, and Bulge and Elevation take a vertex out, change one
''' field and store it back. IsFlat compares each Z with the first after passing both through
''' GenDouble.RoundTo with 8, and stops at the first mismatch. Elevation returns vertex 0's Z when
''' flat, otherwise NaN. With no vertices, IsFlat is true and reading vertex 0 raises an
''' out-of-range error. Points returns the live list.
''' </summary>
Public Class PolylineX
    Inherits DotNetSupp.EntityX
    Public Sub Add(ByVal AddVtx As VertexX)
        m_VtxLst.Add(AddVtx)
    End Sub

    Public Sub Add(ByVal X As Double, ByVal Y As Double)
        m_VtxLst.Add(New VertexX(X, Y, 0.0))
    End Sub

    Public Sub Add(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        m_VtxLst.Add(New VertexX(X, Y, Z))
    End Sub

    Public Sub Add(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal B As Double)
        Dim IVtx As New VertexX
        IVtx.X = X
        IVtx.Y = Y
        IVtx.Z = Z
        IVtx.B = B
        m_VtxLst.Add(IVtx)
    End Sub

    Default Public Property Bulge(ByVal VtxInd As Integer) As Double
        Set(ByVal Value As Double)
            Dim IVtx As VertexX = m_VtxLst(VtxInd)
            IVtx.B = Value
            m_VtxLst(VtxInd) = IVtx
        End Set
        Get
            Return m_VtxLst(VtxInd).B
        End Get
    End Property
    Public Property Closed As Boolean
    Public Property ConstantWidth As Double = 0.0
    Public Function NumberOfVertices() As Integer
        Return m_VtxLst.Count
    End Function

    Public Property Elevation As Double
        Set(ByVal Value As Double)
            For Ind As Integer = 0 To m_VtxLst.Count - 1
                Dim IVtx As VertexX = m_VtxLst(Ind)
                IVtx.Z = Value
                m_VtxLst(Ind) = IVtx
            Next
        End Set
        Get
            If IsFlat() Then
                Return m_VtxLst(0).Z
            End If
            Return Double.NaN
        End Get
    End Property

    Public Function IsFlat() As Boolean
        Dim Res As Boolean = True
        For Ind As Integer = 1 To m_VtxLst.Count - 1
            If Not GenDouble.RoundTo(m_VtxLst(Ind).Z, 8).Equals(GenDouble.RoundTo(m_VtxLst(0).Z, 8)) Then
                Res = False
                Exit For
            End If
        Next
        Return Res
    End Function
    Public Sub New()
        m_VtxLst = New List(Of VertexX)
        Layer = ""
        ColorIndex = &HFF
    End Sub
    Public Property Plinegen As Boolean = True
    Private m_VtxLst As List(Of VertexX)

    Public Function Points() As List(Of VertexX)
        Return m_VtxLst
    End Function

    Public Property Vertex(ByVal VtxInd As Integer) As VertexX
        Get
            Return m_VtxLst(VtxInd)
        End Get
        Set(ByVal SetVal As VertexX)
            m_VtxLst(VtxInd) = SetVal
        End Set
    End Property

End Class
