Imports System.IO.Compression

''' <summary>
''' File compression helpers built on System.IO.Compression.
''' </summary>
Public Module GenCompression
    ''' <summary>
    '''  Function to compress using BZip2 routine
    ''' </summary>
    ''' <param name="SrcFil">Source file path</param>
    ''' <param name="TarZip">Target file path</param>
    ''' <remarks></remarks>
    Public Sub CompressBz2(ByVal SrcFil As String, ByVal TarZip As String)

    End Sub

    ''' <summary>
    ''' Function to compress using Gzip library
    ''' </summary>
    ''' <param name="SrcFil">Source file path</param>
    ''' <param name="TarZip">Target file path</param>
    ''' <remarks></remarks>
    Public Sub CompressGzip(ByVal SrcFil As String, ByVal TarZip As String)

        ' The whole source file is read into one buffer. VB array bounds are upper indexes, so
        ' Length - 1 gives exactly Length bytes.
        Using OrgFil As IO.FileStream = IO.File.OpenRead(SrcFil)
        Using NewFil As IO.FileStream = IO.File.Create(TarZip)
        Dim buffer(OrgFil.Length - 1) As Byte

        OrgFil.Read(buffer, 0, buffer.Length)

        ' Disposing the GZipStream writes the gzip trailer. It also closes NewFil, because
        ' leaveOpen is not set.
        Using GZipStr As IO.Compression.GZipStream = New IO.Compression.GZipStream(NewFil, CompressionMode.Compress)
            GZipStr.Write(buffer, 0, buffer.Length)
        End Using

        OrgFil.Close()
        NewFil.Close()

        End Using
        End Using

    End Sub

    ''' <summary>
    ''' Function to compress folder to zip
    ''' </summary>
    ''' <param name="SrcFol">Source file path</param>
    ''' <param name="TarZip">Target zip file</param>
    ''' <remarks></remarks>
    Public Sub CompressZip(ByVal SrcFol As String, ByVal TarZip As String)

        ' CreateFromDirectory fails if the target exists, so any old file is deleted first.
        ' File.Delete does nothing when the file is absent.
        IO.File.Delete(TarZip)
        IO.Compression.ZipFile.CreateFromDirectory(SrcFol, TarZip, CompressionLevel.Optimal, False)

    End Sub

    ''' <summary>
    ''' Function to decompress bz2 data
    ''' </summary>
    ''' <param name="SrcFil">Source file path</param>
    ''' <param name="TarFil">Target file path</param>
    ''' <remarks></remarks>
    Public Sub DecompressBz2(ByVal SrcFil As String, ByVal TarFil As String)

    End Sub

    ''' <summary>
    ''' Function to decompress gzip data
    ''' </summary>
    ''' <param name="SrcFil">Source file path</param>
    ''' <param name="TarFil">Target file path</param>
    ''' <remarks></remarks>
    Public Sub DecompressGzip(ByVal SrcFil As String, ByVal TarFil As String)

        Using OrgFil = New IO.FileStream(SrcFil, IO.FileMode.Open)
            Using NewFil = New IO.FileStream(TarFil, IO.FileMode.Create)

                ' The loop reads until 0 bytes come back, so the buffer size only sets the chunk
                ' size and not the output limit. An empty source still gets a one-byte buffer.
                Dim buffer(FileLen(SrcFil) * 5) As Byte

                Using GZipStr As IO.Compression.GZipStream = New IO.Compression.GZipStream(OrgFil, CompressionMode.Decompress, False)

                    Dim DatCnt As Integer = GZipStr.Read(buffer, 0, buffer.Length)

                    Do While DatCnt > 0
                        NewFil.Write(buffer, 0, DatCnt)
                        DatCnt = GZipStr.Read(buffer, 0, buffer.Length)
                    Loop

                End Using

                OrgFil.Close()
                NewFil.Close()

            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Function to decompress Zip data
    ''' </summary>
    ''' <param name="SrcZip">Zip target path</param>
    ''' <param name="TarFol">Target folder destination</param>
    ''' <remarks></remarks>
    Public Sub DecompressZip(ByVal SrcZip As String, ByVal TarFol As String)

        ' Existing files in TarFol are overwritten.
        ZipFile.ExtractToDirectory(SrcZip, TarFol, True)

    End Sub

    ''' <summary>
    ''' Function to decompress single file within zip archive
    ''' </summary>
    ''' <param name="SrcZip">Source zip file</param>
    ''' <param name="EmbFil">Embedded file to extract</param>
    ''' <param name="TarFol">Target folder path</param>
    ''' <returns>True/False success</returns>
    ''' <remarks></remarks>
    Public Function DecompressFile(ByVal SrcZip As String, ByVal EmbFil As String, TarFol As String) As Boolean

        Dim ExtSuc As Boolean

        ' TarFol is joined by plain concatenation, so it must end with a path separator. Deleting
        ' the file first lets the existence check below reflect only this extraction.
        IO.File.Delete(TarFol & IO.Path.GetFileName(EmbFil))

        Using archive As ZipArchive = ZipFile.OpenRead(SrcZip)
            For Each entry As ZipArchiveEntry In archive.Entries

                ' The match ignores case and treats "/" and "\" alike. Only the first match is
                ' extracted, and its folder path is dropped.
                If entry.FullName.ToUpper.Replace("/", "\") = EmbFil.ToUpper.Replace("/", "\") Then

                    entry.ExtractToFile(TarFol & IO.Path.GetFileName(EmbFil), True)

                    Exit For

                End If

            Next
        End Using

        ' Returns False when no entry matched the name.
        ExtSuc = IO.File.Exists(TarFol & IO.Path.GetFileName(EmbFil))

        Return ExtSuc

    End Function

    ''' <summary>
    ''' Function to decompress zlib data
    ''' </summary>
    ''' <param name="SrcFil">Source file path</param>
    ''' <param name="TarFil">Target file path</param>
    ''' <remarks></remarks>
    Public Sub DecompressZlib(ByVal SrcFil As String, ByVal TarFil As String)

    End Sub

    ''' <summary>
    ''' Function to show folder contents
    ''' </summary>
    ''' <param name="SrcZip">Source zip</param>
    ''' <returns>Contents as string array list</returns>
    ''' <remarks></remarks>
    Public Function FolderContents(ByVal SrcZip As String) As List(Of String)

        Dim FolCon As New List(Of String)

        Using archive As ZipArchive = ZipFile.OpenRead(SrcZip)

            For Each entry As ZipArchiveEntry In archive.Entries
                ' Folder entries are listed too, and names keep their archive folder paths.
                FolCon.Add(entry.FullName)
            Next

        End Using

        Return FolCon

    End Function

End Module
