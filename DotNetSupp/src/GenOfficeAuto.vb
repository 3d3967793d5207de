Imports DotNetSupp.GenMarshal
Imports DotNetSupp.GenSystem
Imports System.ComponentModel
Imports System.Threading

''' Office automation class module.
Public Class GenOfficeAuto
    Implements IDisposable

    ''' Is the object disposed yet?
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private Disposed As Boolean = False

    ''' Office application object.
    Private AppObj As Object = Nothing

    ''' Return the application object to the caller.
    Function GetObject() As Object
        ' This is the same reference the class holds; after Dispose it has been released and
        ' must not be used.
        Return AppObj
    End Function

    ''' Class constructor.
    ''' Check to see if an application is running.  If it is,
    ''' get an instance of that application, if not create a new one.
    ''' <param name="AppNam">The application name to instantiate.</param>
    Sub New(AppNam As String)
        ' Any failure to attach, not only "not running", falls back to creating a new
        ' instance.
        Try
            AppObj = GetActiveObject(AppNam)
        Catch ex As Exception
            AppObj = CreateNewObject(AppNam)
            ' These late-bound calls assume an Excel-style object model. Only a newly created
            ' instance is made visible and given a workbook; an attached one is left as found.
            AppObj.Application.Visible = True    'make visible
            AppObj.Workbooks.Add()               'add workbook
        End Try
    End Sub

    ''' Dispose function to clean up classes.
    ''' <param name="Disposing"></param>
    Protected Overridable Sub Dispose(Disposing As Boolean)
        If Not Disposed Then
            If Disposing Then
                ' The False result from ReleaseObject is ignored. The sleep blocks the calling
                ' thread for one second.
                ReleaseObject(AppObj)
                Thread.Sleep(1000)  'let things settle
                DoEvents()          'free up the message queue
            End If
        End If
        Disposed = True
    End Sub

    ''' Dispose function to clean up classes.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
