''' <summary>The tab control the dialogs' designers create: a TabControl, used with its own members only.</summary>
Public Class TabControlX
    Inherits TabControl
End Class
