Imports System.IO
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Starts the updater, Update.exe beside the calling assembly, which waits for the CAD application
''' to close and then updates the install folder from the data source.
''' </summary>
Public Module GenUpdate

    ''' <summary>
    ''' Runs Update.exe from Info's folder with that folder, Info's version, the data source (a
    ''' folder or an http address) and the product name as its arguments.
    ''' </summary>
    Public Sub Start(Info As AssemblyInfo, Source As String, Product As String)
        Dim UpdExe As String = Path.Combine(Info.DirectoryPath, "Update.exe")
        ' A trailing separator would escape the closing quote on the command line.
        Dim UpdArg As String = """" & Info.DirectoryPath & """ " & Info.Version.ToString & " """ &
                               Source.TrimEnd("/"c, "\"c) & """ """ & Product & """"
        Process.Start(New ProcessStartInfo(UpdExe, UpdArg) With {.UseShellExecute = False, .WorkingDirectory = Info.DirectoryPath})
    End Sub

End Module
