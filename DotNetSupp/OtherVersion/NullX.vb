''' <summary>
''' An entity type that adds no members of its own to EntityX.
''' </summary>
Public Class NullX
    Inherits DotNetSupp.EntityX
End Class
