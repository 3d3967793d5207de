Imports System.IO
Imports Xunit

Namespace Maps

    ''' <summary>The web map server window (ImgWmsGet) on a local server, run from a script in the host.</summary>
    <Collection("WinForms")>
    Public Class WebMapServerTests

        <Fact>
        Public Sub ImgWmsGetSignsInWithTheServersPasswordEntry()
            Dim Dir As String = Run.TempDir()
            Dim Png As Byte()
            Using Bmp As New Drawing.Bitmap(8, 8), Mem As New MemoryStream
                Bmp.Save(Mem, Drawing.Imaging.ImageFormat.Png)
                Png = Mem.ToArray
            End Using
            Dim Caps As String = "<?xml version=""1.0""?><WMT_MS_Capabilities version=""1.1.1""><Capability><Layer><Title>All</Title>" &
                "<Layer><Name>roads</Name><Title>Roads</Title><LatLonBoundingBox minx=""-124"" miny=""40"" maxx=""-122"" maxy=""44""/></Layer>" &
                "</Layer></Capability></WMT_MS_Capabilities>"
            Dim Signed As New List(Of String)
            ' The server asks for basic authentication and answers only the user of the Passwords entry.
            Using Srv As New LocalHttp(Function(Req, Rsp)
                                           If Req.Headers("Authorization") <> "Basic " & Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("surveyor:secret")) Then
                                               Rsp.StatusCode = 401
                                               Rsp.AddHeader("WWW-Authenticate", "Basic realm=""wms""")
                                               Return New Byte() {}
                                           End If
                                           SyncLock Signed : Signed.Add(Req.Url.Query) : End SyncLock
                                           Return If(Req.Url.Query.Contains("GetCapabilities"), Text.Encoding.UTF8.GetBytes(Caps), Png)
                                       End Function)
                File.Copy(Path.Combine(Run.BinDir(), "Data", "WebImgDat.xsd"), Path.Combine(Dir, "WebImgDat.xsd"))
                File.WriteAllText(Path.Combine(Dir, "WebImgDat.xml"), "<WebImgDat><WmsServers><Key>Local</Key><Desc>Local</Desc>" &
                    "<GetCap>" & Srv.Address & "/wms?SERVICE=WMS&amp;REQUEST=GetCapabilities</GetCap>" &
                    "<GetMap>" & Srv.Address & "/wms?REQUEST=GetMap&amp;LAYERS=[LayStr]&amp;BBOX=[x1],[y1],[x2],[y2]&amp;WIDTH=[ImgWid]&amp;HEIGHT=[ImgHgt]&amp;FORMAT=image/png</GetMap>" &
                    "<Enabled>true</Enabled><Cache>false</Cache></WmsServers>" &
                    "<Passwords><Server>127.0.0.1</Server><Username>surveyor</Username><Password>secret</Password></Passwords></WebImgDat>")
                Dim Res As Run.Result
                Using GenKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AlreMex\MapWorks\AppGenSet")
                    GenKey.SetValue("DatFol", Dir)
                    GenKey.Flush()
                    Try
                        Res = Run.Acad(Run.Lines("PrjDwgSys", ">set SysNam UTM84-10N", ">click Accept",
                                                 "ImgWmsGet", ">pick WmsSrv Local", ">click WmsCap", ">click WmsAll", ">click WmsImg", ">click ImgIns", "LIST"))
                    Finally
                        GenKey.DeleteValue("DatFol", False)
                    End Try
                End Using
                Assert.Equal(2, Signed.Count)
                Assert.Contains("LAYERS=roads", Signed(1))
                Assert.Equal(1, Res.Output.Split({"IMAGE  handle"}, StringSplitOptions.None).Length - 1)
            End Using
        End Sub

        <Fact>
        Public Sub ImgWmsGetReadsNoImageWhenTheServerRefusesTheMap()
            Dim Dir As String = Run.TempDir()
            Dim Caps As String = "<?xml version=""1.0""?><WMT_MS_Capabilities version=""1.1.1""><Capability><Layer><Title>All</Title>" &
                "<Layer><Name>roads</Name><Title>Roads</Title><LatLonBoundingBox minx=""-124"" miny=""40"" maxx=""-122"" maxy=""44""/></Layer>" &
                "</Layer></Capability></WMT_MS_Capabilities>"
            ' The map request is answered 404.
            Using Srv As New LocalHttp(Function(Req, Rsp) If(Req.Url.Query.Contains("GetCapabilities"), Text.Encoding.UTF8.GetBytes(Caps), Nothing))
                File.Copy(Path.Combine(Run.BinDir(), "Data", "WebImgDat.xsd"), Path.Combine(Dir, "WebImgDat.xsd"))
                File.WriteAllText(Path.Combine(Dir, "WebImgDat.xml"), "<WebImgDat><WmsServers><Key>Local</Key><Desc>Local</Desc>" &
                    "<GetCap>" & Srv.Address & "/wms?SERVICE=WMS&amp;REQUEST=GetCapabilities</GetCap>" &
                    "<GetMap>" & Srv.Address & "/wms?REQUEST=GetMap&amp;LAYERS=[LayStr]&amp;BBOX=[x1],[y1],[x2],[y2]&amp;WIDTH=[ImgWid]&amp;HEIGHT=[ImgHgt]&amp;FORMAT=image/png</GetMap>" &
                    "<Enabled>true</Enabled><Cache>false</Cache></WmsServers></WebImgDat>")
                Dim Res As Run.Result
                Using GenKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AlreMex\MapWorks\AppGenSet")
                    GenKey.SetValue("DatFol", Dir)
                    GenKey.Flush()
                    Try
                        Res = Run.Acad(Run.Lines("PrjDwgSys", ">set SysNam UTM84-10N", ">click Accept",
                                                 "ImgWmsGet", ">pick WmsSrv Local", ">click WmsCap", ">click WmsAll", ">click WmsImg", ">close", "LIST"))
                    Finally
                        GenKey.DeleteValue("DatFol", False)
                    End Try
                End Using
                Assert.Equal(2, Srv.Requests.Count)
                ' No image is read from a file the failed request did not write.
                Assert.DoesNotContain("[dialog] error", Res.Output)
            End Using
        End Sub

    End Class

End Namespace
