' Wraps System.IO.Compression to gzip single files and to zip or unzip whole folders, with helpers
' that list a zip's entry names and pull out one entry. Gzip work streams file bytes through
' GZipStream, while zip work goes through ZipFile. DecompressZip calls FolderContents to learn
' which files in the target folder an extraction would collide with, and removes them first.
Imports System.IO
Imports System.IO.Compression

Public Module GenCompression


#Region "Compress Functions"

    Public Sub CompressBz2(SrcFil As String, TarZip As String)

    End Sub

    Public Sub CompressGzip(SrcFil As String, TarZip As String)
        Using FleStr1 As FileStream = File.OpenRead(SrcFil)
        Using FleStr2 As FileStream = File.Create(TarZip)
        ' The whole source file is read into memory at once, so its size must fit an array; a
        ' zero-length source gives an empty buffer and a gzip stream with no content.
        Dim BytVal(CInt(FleStr1.Length) - 1) As Byte
        FleStr1.Read(BytVal, 0, BytVal.Length)
        ' The GZipStream is disposed before the file stream closes, which flushes the compressed
        ' data and gzip footer into the target file.
        Using GzpStr As New GZipStream(FleStr2, CompressionMode.Compress)
            GzpStr.Write(BytVal, 0, BytVal.Length)
        End Using
        FleStr1.Close()
        FleStr2.Close()
        End Using
        End Using
    End Sub

    Public Sub CompressZip(SrcFol As String, TarZip As String)
        ' Removing any existing archive first is needed because CreateFromDirectory throws when
        ' the target file exists. False keeps the folder's contents at the archive root instead of
        ' under a folder entry.
        File.Delete(TarZip)
        ZipFile.CreateFromDirectory(SrcFol, TarZip, CompressionLevel.Optimal, False)
    End Sub

#End Region

#Region "Decompress Functions"

    Public Sub DecompressBz2(SrcFil As String, TarFil As String)

    End Sub

    Public Sub DecompressGzip(SrcFil As String, TarFil As String)
        Using SrcStr As New FileStream(SrcFil, FileMode.Open)
            Using TarStr As New FileStream(TarFil, FileMode.Create)
                Dim TotLen As Long = FileLen(SrcFil) * 5
                ' The buffer holds five times the compressed size plus one byte. The loop below
                ' reads until Read returns 0, so output larger than the buffer is still written in
                ' several passes.
                Dim BytOut(CInt(TotLen)) As Byte
                Using DecStr As New System.IO.Compression.GZipStream(SrcStr, CompressionMode.Decompress, False)
                    Dim NumByt As Integer = DecStr.Read(BytOut, 0, BytOut.Length)
                    Do While NumByt > 0
                        TarStr.Write(BytOut, 0, NumByt)
                        NumByt = DecStr.Read(BytOut, 0, BytOut.Length)
                    Loop
                End Using
                SrcStr.Close()
                TarStr.Close()
            End Using
        End Using
    End Sub

    Public Sub DecompressZip(SrcZip As String, TarFol As String)
        ' ExtractToDirectory throws on files that already exist, so files named like archive
        ' entries are deleted first.
        If Directory.GetFiles(TarFol, "*.*", SearchOption.AllDirectories).Length > 0 Then
            Dim FolConCol As List(Of String) = FolderContents(SrcZip)
            Dim BasFul As String = Path.GetFullPath(TarFol)
            If Not BasFul.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                BasFul &= Path.DirectorySeparatorChar.ToString()
            End If
            For Each TarFil As String In FolConCol
                Dim DelPth As String = Path.GetFullPath(TarFol & "\" & TarFil)
                ' Only paths that resolve inside the target folder are deleted, so an entry name
                ' such as "..\x" never removes a file outside it.
                If DelPth.StartsWith(BasFul, StringComparison.OrdinalIgnoreCase) Then
                    File.Delete(DelPth)
                End If
            Next
        End If
        ZipFile.ExtractToDirectory(SrcZip, TarFol)
    End Sub

    Public Function DecompressFile(SrcZip As String, EmbFil As String, TarFol As String) As Boolean
        ' TarFol is joined without a separator, so it must end with one. Deleting first means the
        ' existence check at the end is true only if this call extracted the entry.
        File.Delete(TarFol & Path.GetFileName(EmbFil))
        Using ZipIns As ZipArchive = ZipFile.OpenRead(SrcZip)
            For Each ZipEnt As ZipArchiveEntry In ZipIns.Entries
                ' Matching ignores case and treats "/" and "\" alike, and only the first matching
                ' entry is extracted.
                If ZipEnt.FullName.ToUpper.Replace("/", "\") = EmbFil.ToUpper.Replace("/", "\") Then
                    ZipEnt.ExtractToFile(TarFol & Path.GetFileName(EmbFil), True)
                    Exit For
                End If
            Next
        End Using
        Return File.Exists(TarFol & Path.GetFileName(EmbFil))
    End Function

    Public Sub DecompressZlib(SrcFil As String, TarFil As String)

    End Sub

    Public Function FolderContents(SrcZip As String) As List(Of String)
        Dim TmpCol As New List(Of String)
        Using ZipIns As ZipArchive = ZipFile.OpenRead(SrcZip)
            For Each ZipEnt As ZipArchiveEntry In ZipIns.Entries
                TmpCol.Add(ZipEnt.FullName)
            Next
        End Using
        Return TmpCol
    End Function

#End Region

End Module
