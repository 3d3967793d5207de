' Wraps one late-bound COM application object, found by ProgID. The constructor first tries to
' attach to a running instance; if that fails, it creates a new one, makes it visible and adds a
' workbook. Dispose releases the object once, then pauses, and GetObject hands the object out.
Imports System.Threading


Public Class GenOfficeAuto : Implements IDisposable

  Private Disposed As Boolean = False
  Private AppObj As Object

  Public Function GetObject() As Object

    Return AppObj

  End Function

  Public Sub New(AppNam As String)

    AppObj = Nothing
    Try
      AppObj = GenMarshal.GetActiveObject(AppNam)
    Catch ex As Exception
      ' Any exception from attaching leads here to creating a new instance instead.
      AppObj = GenMarshal.CreateNewObject(AppNam)
      AppObj.Application.Visible = True
      AppObj.Workbooks.Add
    End Try


  End Sub

  Protected Overridable Sub Dispose(Disposing As Boolean)

    If Not Disposed Then
      If Disposing Then ' type-specific cleanup goes here
        GenMarshal.ReleaseObject(AppObj)
        Thread.Sleep(1000)
        GenSystem.DoEvents()
      End If
    End If
    ' Disposed is set whether or not Disposing is true, so repeat calls skip the release.
    Disposed = True

  End Sub

  ''' <summary>
  ''' Proper implementation of IDisposable.Dispose per Microsoft guidance
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose

    Dispose(True)
    GC.SuppressFinalize(Me)

  End Sub

End Class
