Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Runtime.CompilerServices

''' <summary>
''' System helpers: message pumping, file and path utilities, file dialog filters and web requests.
''' </summary>
Public Module GenSystem

    ''' <summary>The address whose HTTP Date header WebDateTime reads.</summary>
    Public Property WebTimeUrl As String = "https://www.google.com/"

    ''' <summary>Lets the window messages waiting in the queue be processed.</summary>
    Public Sub DoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>The decimal separator of the current culture.</summary>
    Public Function DecimalCharacter() As String
        Return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    End Function

    ''' <summary>
    ''' Opens a file or address with the program the system associates with it: the shell on Windows,
    ''' xdg-open elsewhere (Mono's shell start runs only programs).
    ''' </summary>
    Public Sub FileLaunch(FilNam As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Process.Start(New ProcessStartInfo(FilNam) With {.UseShellExecute = True})
        Else
            Process.Start(New ProcessStartInfo("xdg-open", """" & FilNam & """") With {.UseShellExecute = False})
        End If
    End Sub

    Public Function FileExists(FilNam As String) As Boolean
        Return File.Exists(FilNam)
    End Function

    ''' <summary>True when the file exists and another handle keeps it from being opened alone.</summary>
    Public Function FileInUse(FilNam As String) As Boolean
        If Not File.Exists(FilNam) Then Return False
        Try
            Using FilStr As New FileStream(FilNam, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End Using
            Return False
        Catch ex As IOException
            Return True
        Catch ex As UnauthorizedAccessException
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Copies an existing file to FilNam.bak. An existing backup is replaced when OvrWrt is set,
    ''' and otherwise kept, so it holds the first version backed up.
    ''' </summary>
    Public Sub BackupFile(FilNam As String, Optional OvrWrt As Boolean = True)
        Dim BakNam As String = FilNam & ".bak"
        If File.Exists(FilNam) AndAlso (OvrWrt OrElse Not File.Exists(BakNam)) Then File.Copy(FilNam, BakNam, True)
    End Sub

    Public Function IsRelativeName(FilNam As String) As Boolean
        Return Not Path.IsPathRooted(FilNam)
    End Function

    ''' <summary>The path of FilNam relative to the folder of the file BasFil (a drawing).</summary>
    Public Function GetRelativePath(BasFil As String, FilNam As String) As String
        Dim BasUri As New Uri(Path.GetFullPath(BasFil))
        Dim RelStr As String = Uri.UnescapeDataString(BasUri.MakeRelativeUri(New Uri(Path.GetFullPath(FilNam))).ToString())
        If Not RelStr.StartsWith("..") Then RelStr = "./" & RelStr
        Return RelStr.Replace("/"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>The full path of RelNam, taken relative to the folder of the file BasFil; a full path is returned as it is.</summary>
    Public Function GetRelativeRev(BasFil As String, RelNam As String) As String
        If Not IsRelativeName(RelNam) Then Return RelNam
        Return Path.GetFullPath(Path.Combine(Path.GetDirectoryName(Path.GetFullPath(BasFil)), RelNam.Replace("\"c, Path.DirectorySeparatorChar)))
    End Function

    <Extension()>
    Public Sub SwapWith(Of T)(ByRef ValOne As T, ByRef ValTwo As T)
        Dim TmpVal As T = ValOne
        ValOne = ValTwo
        ValTwo = TmpVal
    End Sub

    ''' <summary>The patterns of a filter entry such as "Grid File (*.grd;*.asc)": "*.grd;*.asc".</summary>
    Private Function ExtPattern(FltStr As String) As String
        Dim BegIdx As Integer = FltStr.LastIndexOf("(")
        Dim EndIdx As Integer = FltStr.LastIndexOf(")")
        If BegIdx < 0 OrElse EndIdx < BegIdx Then Return "*.*"
        Return FltStr.Substring(BegIdx + 1, EndIdx - BegIdx - 1).Replace(" ", "")
    End Function

    ''' <summary>A file dialog filter from entries such as "Grid File (*.grd)": "Grid File (*.grd)|*.grd|...".</summary>
    <Extension()>
    Public Function ExtFilters(FltLst As IEnumerable(Of String)) As String
        Return String.Join("|", FltLst.Select(Function(FltStr) FltStr & "|" & ExtPattern(FltStr)))
    End Function

    ''' <summary>Every pattern of the entries, joined with ";": "*.grd;*.tin".</summary>
    <Extension()>
    Public Function ExtString(FltLst As IEnumerable(Of String)) As String
        Return String.Join(";", FltLst.Select(Function(FltStr) ExtPattern(FltStr)))
    End Function

    ''' <summary>True when an entry's patterns name the extension (".grd" or "grd", any letter case).</summary>
    <Extension()>
    Public Function ExtContains(FltLst As IEnumerable(Of String), ExtStr As String) As Boolean
        Dim ChkStr As String = "*." & ExtStr.TrimStart("*"c, "."c)
        Return ExtString(FltLst).Split(";"c).Any(Function(PatStr) String.Equals(PatStr, ChkStr, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>The display scale: the screen's dots per inch over 96.</summary>
    Public ReadOnly Property WindowsScale As Single
        Get
            Try
                Using GrfObj As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    Return GrfObj.DpiX / 96.0F
                End Using
            Catch ex As Exception
                Return 1.0F
            End Try
        End Get
    End Property

    ''' <summary>A version such as 20.1.0.0 as the number 20.1 (major and minor parts).</summary>
    Public Function ToSingle(VerObj As Object) As Single
        Dim VerArr() As String = VerObj.ToString().Split("."c)
        Return Single.Parse(VerArr(0) & If(VerArr.Length > 1, "." & VerArr(1), ""), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Downloads an address to a file; False, and no file, when it fails.</summary>
    Public Function WebDownload(WebUrl As String, FilNam As String, UsrNam As String, UsrPwd As String, UsrDom As String) As Boolean
        Try
            Using WebCli As New WebClient()
                If UsrNam <> "" Then WebCli.Credentials = New NetworkCredential(UsrNam, UsrPwd, UsrDom)
                WebCli.DownloadFile(WebUrl, FilNam)
            End Using
            Return True
        Catch ex As Exception
            If File.Exists(FilNam) Then File.Delete(FilNam)
            Return False
        End Try
    End Function

    ''' <summary>The text an address answers with, or "" when the request fails.</summary>
    Public Function WebProcess(WebUrl As String) As String
        Try
            Using WebCli As New WebClient()
                WebCli.Encoding = Text.Encoding.UTF8
                Return WebCli.DownloadString(WebUrl)
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>Sets WebNow to the date and time a web server reports (WebTimeUrl); False when none is had.</summary>
    Public Function WebDateTime(ByRef WebNow As Date) As Boolean
        Try
            Dim WebReq As HttpWebRequest = CType(WebRequest.Create(WebTimeUrl), HttpWebRequest)
            WebReq.Method = "HEAD"
            WebReq.Timeout = 10000
            Using WebRes As HttpWebResponse = CType(WebReq.GetResponse(), HttpWebResponse)
                Dim DatStr As String = WebRes.Headers("Date")
                If String.IsNullOrEmpty(DatStr) Then Return False
                WebNow = Date.Parse(DatStr, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal)
                Return True
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
