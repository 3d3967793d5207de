Imports System.IO

''' <summary>
''' The updater's start. MapWorks runs it as the CAD application closes (GenUpdate.Start), with the
''' install folder, the installed version, the data source (a folder or an http address) and the
''' product name as its arguments. It waits until no CAD process runs, reads PRODUCT/update.txt from
''' the source (the newest version on its first line, then one file name a line, the files lying
''' beside it) and, when that version is newer, puts those files in the install folder, its own new
''' copy as Update.exe.new. Update.msg in the install folder tells the next load what was done.
''' </summary>
Module UpdateMain

    Function Main(ByVal args() As String) As Integer
        If args.Length < 4 Then
            Console.WriteLine("Usage: Update.exe INSTALL_FOLDER INSTALLED_VERSION SOURCE PRODUCT")
            Return 1
        End If
        Dim InsPth As String = args(0)
        Dim InsVer As New Version(args(1))
        Dim PrdNam As String = args(3)
        Dim RemPth As String = args(2).TrimEnd("/"c, "\"c) & "/" & PrdNam & "/"
        Dim MsgFil As String = Path.Combine(InsPth, "Update.msg")

        '   The installed files are in use until the CAD application has closed
        Do While CADIsRunning()
            DoEvents()
            Threading.Thread.Sleep(1000)
        Loop

        '   Everything is obtained into a scratch folder first, so a failed download changes nothing
        Dim TmpPth As String = Path.Combine(Path.GetTempPath(), "Update_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(TmpPth, "files"))
        Try
            Dim LstFil As String = Path.Combine(TmpPth, "update.txt")
            If Not ObtainFile(RemPth & "update.txt", LstFil) Then
                File.WriteAllText(MsgFil, "DS> Update: could not obtain " & RemPth & "update.txt")
                Return 2
            End If
            Dim LstLin As List(Of String) = File.ReadAllLines(LstFil).Select(Function(s) s.Trim).Where(Function(s) s <> "").ToList
            Dim NewVer As New Version(LstLin(0))
            If NewVer <= InsVer Then
                File.WriteAllText(MsgFil, "DS> Update: " & PrdNam & " " & InsVer.ToString & " is up to date.")
                Return 0
            End If

            Dim FilLst As List(Of String) = LstLin.Skip(1).ToList
            For Each FilNam As String In FilLst
                Dim LocFil As String = Path.Combine(TmpPth, "files", FilNam)
                Directory.CreateDirectory(Path.GetDirectoryName(LocFil))
                If Not ObtainFile(RemPth & FilNam, LocFil) Then
                    File.WriteAllText(MsgFil, "DS> Update: could not obtain " & RemPth & FilNam & ", nothing updated.")
                    Return 2
                End If
            Next

            For Each FilNam As String In FilLst
                '   The running updater cannot replace itself: the next load moves its new copy in
                Dim InsFil As String = Path.Combine(InsPth, FilNam)
                If FilNam.Equals("Update.exe", StringComparison.OrdinalIgnoreCase) Then InsFil &= ".new"
                Directory.CreateDirectory(Path.GetDirectoryName(InsFil))
                File.Copy(Path.Combine(TmpPth, "files", FilNam), InsFil, True)
            Next
            File.WriteAllText(MsgFil, "DS> Update: " & PrdNam & " updated from " & InsVer.ToString & " to " &
                              NewVer.ToString & " (" & String.Join(", ", FilLst) & ").")
            Return 0
        Finally
            Directory.Delete(TmpPth, True)
        End Try
    End Function

End Module
