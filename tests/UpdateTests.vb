''' <summary>
''' The update page against the stand-in update server: python3's http.server on a free port of
''' 127.0.0.1, serving 25updownload.txt and the stand-in patch.exe.
''' </summary>
Public Class UpdateTests
    Implements IDisposable

    ''' <summary>
    ''' A separate served folder for each test instance.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ralriBex-update-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Chosen once per instance, before the constructor points ReadServer at it.
    ''' </summary>
    Private ReadOnly Port As Integer = FreePort()
    Private Server As Process

    Public Sub New()
        ' Clears any recorded update info so the Unknown test finds no leftovers; False means a
        ' missing key is not an error.
        Registry.LocalMachine.DeleteSubKeyTree("Software\ralriBex\updateinfo", False)
        ' Points the address the update page reads its update file from at this instance's server.
        Global.ralriBex.My.MySettings.Default("ReadServer") = "http://127.0.0.1:" & Port & "/25updownload.txt"
    End Sub

    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' Binding port 0 lets the system pick a free port, which is released again so python3 can
        ' take it.
        FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    Private Sub StartServer()
        Directory.CreateDirectory(Folder)
        ' The update file holds the new version on its first line and the patch address on its
        ' second, separated by CRLF.
        File.WriteAllText(Path.Combine(Folder, "25updownload.txt"), "2.6" & vbCrLf & "http://127.0.0.1:" & Port & "/patch.exe" & vbCrLf)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(UpdateTests).Assembly.Location), "patch.exe"), Path.Combine(Folder, "patch.exe"))
        Server = Process.Start(New ProcessStartInfo("python3", "-m http.server " & Port & " --bind 127.0.0.1 --directory """ & Folder & """") With {.UseShellExecute = False})
        ' Polls up to 100 times, 100 ms apart, about 10 seconds in all, until a TCP connection
        ' succeeds; each refused connect throws SocketException and waits.
        For i = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", Port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException("the stand-in update server did not start")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill and then WaitForExit, so the server has let go of the port and folder before the
        ' folder is deleted.
        If Server IsNot Nothing Then Server.Kill() : Server.WaitForExit()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub RefreshRecordsAndShowsTheUpdateFile()
        Dim form = ShownForm1()
        ' The server starts after the form is shown, so the page's load finds nothing and the
        ' values come from Button1's refresh alone.
        StartServer()
        Click(form.UserControl11.Button1)

        Dim page = form.UserControl11
        Assert.Equal("New version : 2.6", page.Label2.Text)
        Assert.Equal("Read url for download : http://127.0.0.1:" & Port & "/25updownload.txt", page.Label3.Text)
        Assert.Equal("Url for download : http://127.0.0.1:" & Port & "/patch.exe", page.Label4.Text)
        Assert.Equal("2.6", Registry.GetValue("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo", "newversion", Nothing))
        Assert.Equal("http://127.0.0.1:" & Port & "/patch.exe", Registry.GetValue("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo", "download", Nothing))
        Close(form)
    End Sub

    <Fact>
    Public Sub LoadAndRefreshWithoutAServerRecordNothingAndShowUnknown()
        Dim form = ShownForm1()
        Dim page = form.UserControl11
        Dim unknown = {"New version : Unknown", "Read url for download : Unknown", "Url for download : Unknown"}
        Assert.Equal(unknown, {page.Label2.Text, page.Label3.Text, page.Label4.Text})
        ' Nothing listens on the port, so the refresh must leave Unknown shown and record no
        ' registry value.
        Click(page.Button1)

        Assert.Equal(unknown, {page.Label2.Text, page.Label3.Text, page.Label4.Text})
        Assert.Null(Registry.GetValue("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo", "newversion", Nothing))
        Close(form)
    End Sub

    <Fact>
    Public Sub UpdateDownloadsAndStartsTheNewerPatch()
        StartServer()
        Dim patch = Global.ralriBex.My.Application.Info.DirectoryPath & "/patch.exe"
        Dim log = Path.ChangeExtension(patch, ".log")
        File.Delete(log)
        Dim form = ShownForm1()
        ' Refresh first so the download address is known, then Button2 downloads the patch and
        ' starts it.
        Click(form.UserControl11.Button1)
        Click(form.UserControl11.Button2)

        ' The download lands beside the program under the same name and must match the served
        ' bytes exactly.
        Assert.Equal(File.ReadAllBytes(Path.Combine(Folder, "patch.exe")), File.ReadAllBytes(patch))
        ' The patch runs as its own process, so its log is polled for up to 20 seconds.
        For i = 1 To 200
            If File.Exists(log) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.StartsWith("patch.exe ran", File.ReadAllText(log))
        File.Delete(log)
        File.Delete(patch)
        Close(form)
    End Sub
End Class
