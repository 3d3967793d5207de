''' <summary>
''' A triangle of three points, as a triangulation hands it back. Item(0) to Item(2) are its
''' corners; any other index gives its centroid, a point that always lies inside it.
''' </summary>
Public Class TriangleX
    Private ReadOnly _PntAry() As PointX
    Public Property Index As Integer
    Public Sub New(PntOne As PointX, PntTwo As PointX, PntTre As PointX, IdxVal As Integer)
        _PntAry = {PntOne, PntTwo, PntTre}
        Index = IdxVal
    End Sub
    Default Public ReadOnly Property Item(PntIdx As Integer) As PointX
        Get
            If PntIdx >= 0 AndAlso PntIdx <= 2 Then Return _PntAry(PntIdx)
            Return New PointX((_PntAry(0).X + _PntAry(1).X + _PntAry(2).X) / 3, (_PntAry(0).Y + _PntAry(1).Y + _PntAry(2).Y) / 3, (_PntAry(0).Z + _PntAry(1).Z + _PntAry(2).Z) / 3)
        End Get
    End Property
End Class
