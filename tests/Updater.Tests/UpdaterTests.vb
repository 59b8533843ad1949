Imports System.IO
Imports System.Net
Imports System.Reflection
Imports ICSharpCode.SharpZipLib.Zip
Imports TELDARA.Updater
Imports Xunit

' Serves the update server's files from memory on a free 127.0.0.1 port; runs inside xvfb-run (frmDownload is created, not shown).
Public Class UpdaterTests
    Implements IDisposable
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "updtest_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly files As New Dictionary(Of String, Byte())
    Private ReadOnly listener As New HttpListener()
    Private ReadOnly port As Integer
    Private chunked As Boolean ' answer without a length header (chunked transfer)

    Public Sub New()
        Directory.CreateDirectory(work)
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start() : port = CType(probe.LocalEndpoint, IPEndPoint).Port : probe.Stop()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Task.Run(Sub() Serve())
    End Sub

    Private Sub Serve()
        Try
            While listener.IsListening
                Dim ctx = listener.GetContext()
                Dim body As Byte() = Nothing
                If files.TryGetValue(ctx.Request.Url.AbsolutePath.TrimStart("/"c), body) Then
                    If chunked Then ctx.Response.SendChunked = True Else ctx.Response.ContentLength64 = body.Length
                    ctx.Response.OutputStream.Write(body, 0, body.Length)
                Else
                    ctx.Response.StatusCode = 404
                End If
                ctx.Response.Close()
            End While
        Catch
        End Try
    End Sub

    Private Sub Publish(version As String, deployTo As String)
        files("TELDARA.ServerVersion.xml") = Text.Encoding.UTF8.GetBytes("<TELDARA_Updater><VersionInfo><Version>" & version &
            "</Version><PackageName>TELDARA.Update.zip</PackageName><DeploymentPath>" & deployTo &
            "</DeploymentPath><Description>test</Description></VersionInfo></TELDARA_Updater>")
    End Sub

    ' The updater's own settings object (mdlBitsUpdater.clsUpdaterCfg), pointed at the test server.
    Private Function Config(clientVersion As String) As VersionInfoClass
        Dim cfg = CType(GetType(frmDownload).Assembly.GetType("TELDARA.Updater.mdlBitsUpdater").GetField("clsUpdaterCfg").GetValue(Nothing), VersionInfoClass)
        cfg.ClientVersion = clientVersion
        cfg.UpdateServerUrl = "http://127.0.0.1:" & port & "/TELDARA.ServerVersion.xml"
        cfg.mDownloadDir = work
        Return cfg
    End Function

    <Fact>
    Public Sub Silent_check_finds_a_newer_server_version_only_when_it_is_newer()
        Publish("1.0.10.0", work)
        Assert.Equal(VersionInfoClass.eVersionState.Newer, Config("1.0.9.0").CheckServerVersion())
        Assert.Equal(VersionInfoClass.eVersionState.Equal, Config("1.0.10.0").CheckServerVersion())
    End Sub

    <Fact>
    Public Sub Unreachable_version_file_gives_Unknown()
        Assert.Equal(VersionInfoClass.eVersionState.Unknown, Config("1.0.0.0").CheckServerVersion())
    End Sub

    <Fact>
    Public Sub Download_installs_the_pack_into_the_deployment_folder()
        Dim deploy = Path.Combine(work, "deploy")
        Publish("2.0.0.0", deploy)
        Using ms As New MemoryStream(), zs As New ZipOutputStream(ms)
            zs.PutNextEntry(New ZipEntry("Docs/Changes.txt"))
            zs.Write(Text.Encoding.ASCII.GetBytes("v2"), 0, 2)
            zs.Finish()
            files("TELDARA.Update.zip") = ms.ToArray()
        End Using
        Dim cfg = Config("1.0.0.0")
        cfg.CheckServerVersion()
        Dim f As New frmDownload()
        GetType(frmDownload).GetField("mProcessing", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, True) ' as btnUpdate_Click does
        Dim pack = f.GetUpdatePack(cfg.mUpdatePackUrl)
        Assert.True(f.ProcessUpdate(pack))
        File.Delete(pack)
        Assert.Equal("v2", File.ReadAllText(Path.Combine(deploy, "Docs", "Changes.txt")))
    End Sub

    <Fact>
    Public Sub Responses_without_a_length_are_read_too()
        chunked = True
        Publish("2.0.0.0", work)
        Assert.Equal(VersionInfoClass.eVersionState.Newer, Config("1.0.0.0").CheckServerVersion())
        Download_installs_the_pack_into_the_deployment_folder()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
        Directory.Delete(work, True)
    End Sub
End Class
