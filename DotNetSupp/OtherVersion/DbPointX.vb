''' <summary>
''' A point entity holding one Position, created with color index &amp;HFF.
''' </summary>
Public Class DbPointX
    Inherits DotNetSupp.EntityX

    Public Sub New()
        ColorIndex = &HFF
    End Sub

    Public Property Position As PointX
End Class
