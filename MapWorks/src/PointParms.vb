''' <summary>
''' Groups two flags and a target segment distance so they can be passed together; both constructors
''' start BalPts as False and IncVtx as True.
''' </summary>
Public Class PointParms
    Private _BalPts As Boolean
    Private _IncVtx As Boolean
    Private _TarSeg As Double
    Public Property BalPts As Boolean
        Get
            Return _BalPts
        End Get
        Set(ByVal SetBal As Boolean)
            _BalPts = SetBal
        End Set
    End Property
    Public Property IncVtx As Boolean
        Get
            Return _IncVtx
        End Get
        Set(ByVal SetIVx As Boolean)
            _IncVtx = SetIVx
        End Set
    End Property
    Public Property TarSeg As Double
        Get
            Return _TarSeg
        End Get
        Set(ByVal SetTasg As Double)
            _TarSeg = SetTasg
        End Set
    End Property
    Public Sub New(ByVal SegDis As Double)
        _BalPts = False
        _IncVtx = True
        _TarSeg = SegDis
    End Sub
    Public Sub New()
        _BalPts = False
        _IncVtx = True
        ' Without an argument, TarSeg starts at -1 instead of a distance supplied by the caller.
        _TarSeg = -1
    End Sub
End Class
