Imports System.Runtime.InteropServices

Public Module GenMarshal

  ''' <summary>
  ''' PreserveSig False turns a failing HRESULT into an exception. That exception is what drives the
  ''' fallback to CLSIDFromProgID below.
  ''' </summary>
  <DllImport("ole32.dll", PreserveSig:=False), System.Security.SuppressUnmanagedCodeSecurity,
    System.Security.SecurityCritical>
  Private Sub CLSIDFromProgIDEx(<MarshalAs(UnmanagedType.LPWStr)> ByVal progId As String,
                   <Out> ByRef clsid As Guid)
  End Sub

  <DllImport("ole32.dll", PreserveSig:=False), System.Security.SuppressUnmanagedCodeSecurity,
    System.Security.SecurityCritical>
  Private Sub CLSIDFromProgID(<MarshalAs(UnmanagedType.LPWStr)> ByVal progId As String,
                   <Out> ByRef clsid As Guid)
  End Sub

  <DllImport("oleaut32.dll", PreserveSig:=False), System.Security.SuppressUnmanagedCodeSecurity,
    System.Security.SecurityCritical>
  Private Sub GetActiveObject(ByRef rclsid As Guid, ByVal reserved As IntPtr,
                   <MarshalAs(UnmanagedType.Interface), Out> ByRef ppunk As Object)
  End Sub

  ''' <summary>
  ''' Create COM object for a specific ProgID object, can then be manipulated
  ''' during late binding operations
  ''' </summary>
  Public Function CreateNewObject(progID As String) As Object

    ' An unregistered ProgID makes GetTypeFromProgID return Nothing, and CreateInstance then
    ' throws.
    Return Activator.CreateInstance(Type.GetTypeFromProgID(progID))

  End Function

  ''' <summary>
  ''' Get active object from COM for specified application type,
  ''' can then be manipulated during late binding operations
  ''' </summary>
  <System.Security.SecurityCritical()> Public Function GetActiveObject(progID As String) As Object

    ' For ProgIDs starting with EXCEL in any case, processes whose title passes IsInvalid or
    ' equals "Microsoft Excel" are killed before the lookup. Their unsaved work is lost, and they
    ' cannot be returned.
    If progID.ToUpper.StartsWith("EXCEL") Then
      Dim ExlPrc As Process() = Process.GetProcessesByName("EXCEL")
      For Each ChkPrc As Process In ExlPrc
        If (IsInvalid(ChkPrc.MainWindowTitle) Or ChkPrc.MainWindowTitle = "Microsoft Excel") Then
          ChkPrc.Kill()
          ChkPrc.WaitForExit()
        End If
      Next ChkPrc
    End If

    GetActiveObject = Nothing
    Dim clsid As Guid
    ' The Ex form is tried first. If the plain form also fails, its exception reaches the caller.
    Try
      CLSIDFromProgIDEx(progID, clsid)
    Catch
      CLSIDFromProgID(progID, clsid)
    End Try
    ' Throws when no instance is registered in the running object table. GenOfficeAuto relies on
    ' that exception to start a new instance.
    GetActiveObject(clsid, IntPtr.Zero, GetActiveObject)

  End Function

  ''' <summary>
  ''' Release a COM object from application memory, used to release a specific
  ''' COM object such as Microsoft Excel or Word for example. Important to use
  ''' this as a cleanup routine when using COM objects, else the applications
  ''' continue to run after closing your program. This failure to release leaves
  ''' unreleased applications in memory, which if a specifc application, such as
  ''' Excel or Word, dorpped out of scope existance in memory of your application
  ''' which manipulated a specific application object, by not releasing the
  ''' application object from memory, will cause your program to continue to show
  ''' in task manager as running, even when all of your forms have been dropped
  ''' into oblivion.
  ''' </summary>
  Public Function ReleaseObject(AppObj As Object) As Boolean

    Try
      ' FinalReleaseComObject drops the remaining reference count to zero. A Nothing or non-COM
      ' argument throws, and that case returns False.
      Marshal.ReleaseComObject(AppObj)
      Marshal.FinalReleaseComObject(AppObj)
      ' AppObj is ByVal, so this clears only the local copy, not the caller's variable.
      AppObj = Nothing
      ' The second Collect reclaims wrappers released by the finalizers that
      ' WaitForPendingFinalizers ran.
      GC.Collect()
      GC.WaitForPendingFinalizers()
      GC.Collect()
      Return True
    Catch ex As Exception
      Return False
    End Try

  End Function

End Module
