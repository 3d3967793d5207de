Imports System.Runtime.InteropServices

''' <summary>
''' COM access and release helper functions.
''' </summary>
Public Module GenMarshal

    '''  Create a new COM object and assign it to an object variable.
    ''' <param name="progID">ProgID of COM object to create.</param>
    ''' <returns>*</returns>
    Function CreateNewObject(ByVal progID As String) As Object
        Return CreateObject(progID)
    End Function

    '''  Get a handle to an active COM object.
    ''' <param name="progID">ProgID of COM object.</param>
    ''' <returns>*</returns>
    ''' <remarks>Only one instance of each COM object can be active anywhere in the system at a given time (regardless of the number of currently running applications).
    '''          You will get an error if you use this function and the object isn't already being run.
    '''          GetActiveObject and CreateObject both start a COM object of the specified class. However, if an instance is already running, GetActiveObject simply returns a reference to it, while CreateObject starts a new instance (if you specify the name of a COM object that hasn't been started, both functions will start it, but each function always returns only a single reference to the object).</remarks>
    Function GetActiveObject(ByVal progID As String) As Object

        ' For ProgIDs starting with "EXCEL" in any case, Excel processes titled exactly "Microsoft
        ' Excel", or whose title GenStrings.IsInvalid rejects, are killed before attaching. Kill
        ' ends them without any save prompt.
        If progID.ToUpper.StartsWith("EXCEL") Then
            Dim prcAry() As Process = Process.GetProcessesByName("EXCEL")
            For Each pInst As Process In prcAry
                ' Close any instance of Excel that doesn't have a title (means no Workbooks)
                ' Get rid of Excel instances hanging in memory
                If GenStrings.IsInvalid(pInst.MainWindowTitle) Or pInst.MainWindowTitle = "Microsoft Excel" Then
                    pInst.Kill()
                    pInst.WaitForExit()
                End If
            Next
        End If

        ' With no path, GetObject attaches to a running registered instance and throws if none
        ' exists; GenOfficeAuto depends on that exception to fall back to creating one.
        Return GetObject(, progID)

    End Function

    '''  Release a COM object and free up resources associated with a COM reference.
    ''' <param name="AppObj">Object reference to release.</param>
    ''' <returns>*</returns>
    ''' <remarks>The primary use of this function is to reduce the reference count of the underlying COM object. When the reference count reaches zero, the server can remove the component from memory. If the reference count doesn't reach zero, an error is likely to occur when your code attempts to access the component.</remarks>
    Function ReleaseObject(ByVal AppObj As Object) As Boolean
        Try
            ' FinalReleaseComObject drops the runtime wrapper's count to zero, so any other .NET
            ' reference to the same object fails on its next use. Setting AppObj to Nothing clears
            ' only this ByVal copy.
            Marshal.ReleaseComObject(AppObj)
            Marshal.FinalReleaseComObject(AppObj)
            AppObj = Nothing
            ' Collect, wait for finalizers, then collect again, so wrappers awaiting finalization
            ' release their COM references before this returns.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            Return True
        Catch ex As Exception
            ' Every failure is reported only as False, including passing Nothing or a non-COM
            ' object.
            Return False
        End Try
    End Function

End Module
