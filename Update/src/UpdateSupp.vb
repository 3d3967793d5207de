Imports System.IO

Module UpdateSupp

    ''' <summary>
    ''' True if any listed CAD process runs.
    ''' </summary>
    Function CADIsRunning() As Boolean
        Dim ACAD As Boolean = False

        If Process.GetProcessesByName("ACAD").Length > 0 Then
            ACAD = True
        ElseIf Process.GetProcessesByName("BRICSCAD").Length > 0 Then
            ACAD = True
        ElseIf Process.GetProcessesByName("ICAD").Length > 0 Then
            ACAD = True
        End If

        Return ACAD

    End Function


    Sub DoEvents()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    'Used to obtain a file from the web, with only remote file name and local file name, if the remote file name starts with http
    Public Function ObtainFile(ByVal RemFil As String, LocFil As String) As Boolean
        Dim result As Boolean = False

        ' Also matches https, in any case.
        If RemFil.ToLower.StartsWith("http") Then
            result = WebDownload(RemFil, LocFil)
        Else
            Try
                ' Copy with overwrite replaces the local file if it exists.
                File.Copy(RemFil, LocFil, True)
                result = True

            Catch ex As Exception
            End Try
        End If

        Return result
    End Function

    Public Function WebDownload(ByVal WebUri As String, LocFil As String) As Boolean
        Try
            ' DownloadFile won't overwrite by default, so it goes to a fresh temporary file
            ' that then replaces the old local file.
            Dim TmpFil As String = Path.GetTempFileName()
            File.Delete(TmpFil)
            My.Computer.Network.DownloadFile(WebUri, TmpFil)
            File.Copy(TmpFil, LocFil, True)
            File.Delete(TmpFil)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
