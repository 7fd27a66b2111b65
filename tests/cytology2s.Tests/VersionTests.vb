Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading

<Collection("ui")>
Public Class VersionTests

    ''' <summary>vck started by cytology2s with these arguments; its message boxes answered OK.</summary>
    Private Shared Function startVck(ByVal args() As String, ByRef messages As List(Of String)) As vck.Form1
        ' The command line sits in a non-public property of the My application object. Setting it
        ' by reflection makes vck.Form1 see these arguments as its startup arguments.
        Dim app As Object = vck.My.MyProject.Application
        app.GetType().GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(app, New ReadOnlyCollection(Of String)(args))
        Dim f As New vck.Form1
        ' Showing the form runs its startup checks. Answering collects the text of each message
        ' box shown meanwhile and answers it OK.
        messages = Ui.Answering(DialogResult.OK, Sub() f.Show())
        Return f
    End Function

    ''' <summary>
    ''' Every key vck needs, as key=value pairs, ending with "end". One test appends a pair after
    ''' "end" and expects no message.
    ''' </summary>
    Private Shared ReadOnly allKeys As String() = {"currentversion=1.0.0.0", "software=cytology2s", "newversion=1.1.0.0", "newdate=2026/12/01",
                                                   "filesize=1234567", "downurl=http://127.0.0.1/x", "filename=cytology2s.exe", "processname=cytology2s", "end"}

    <Fact>
    Public Sub Vck_started_alone_says_so_and_closes()
        Ui.Run(Sub()
                   Dim messages As List(Of String) = Nothing
                   ' Given only the current version, vck treats itself as started on its own.
                   Dim f As vck.Form1 = startVck({"currentversion=1.0.0.0"}, messages)
                   Assert.Equal({"単独では起動できません"}, messages)
                   Assert.True(WaitFor(Function() f.IsDisposed))
               End Sub)
    End Sub

    <Fact>
    Public Sub Vck_without_one_of_its_keys_reports_a_parameter_error()
        Ui.Run(Sub()
                   Dim messages As List(Of String) = Nothing
                   ' Removing just the newdate key is enough to bring the parameter error.
                   Dim f As vck.Form1 = startVck(allKeys.Where(Function(k) Not k.StartsWith("newdate")).ToArray(), messages)
                   Assert.Equal({"パラメータエラーです"}, messages)
                   Assert.True(WaitFor(Function() f.IsDisposed))
               End Sub)
    End Sub

    <Fact>
    Public Sub Vck_shows_the_release_and_closes_on_cancel()
        Ui.Run(Sub()
                   Dim messages As List(Of String) = Nothing
                   Dim f As vck.Form1 = startVck(allKeys.Concat({"ignored=after end"}).ToArray(), messages)
                   Assert.Empty(messages)
                   Assert.Equal("cytology2sの新しいバージョンが見つかりました", f.LabelSoftware.Text)
                   Assert.Equal("現在のバージョン: 1.0.0.0", f.LabelCurrentversion.Text)
                   Assert.Equal("新しいバージョン: 1.1.0.0 (2026/12/01)", f.LabelNewversion.Text)
                   ' The size is shown with thousands separators, and then in MB to one decimal:
                   ' 1234567 gives 1.2MB.
                   Assert.Equal("ファイルサイズ: 1,234,567 (1.2MB)", f.LabelFilesize.Text)
                   f.ButtonNG.PerformClick()
                   Assert.True(WaitFor(Function() f.IsDisposed))
               End Sub)
    End Sub

    <Fact>
    Public Sub Vck_ends_the_program_downloads_keeps_the_old_file_and_starts_the_new_one()
        ' A fresh folder for each run keeps its files and processes apart from other runs.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "vcktest" & Guid.NewGuid().ToString("N"))).FullName
        Dim oldExe As String = Path.Combine(App.Top, "stubs/versionserver/bin/versionserver.exe")
        Dim vckExe As String = GetType(vck.Form1).Assembly.Location
        ' The restarted dummyapp.exe will carry vck's own bytes, so vck's System libraries and
        ' config are copied beside it.
        For Each dll As String In Directory.GetFiles(Path.GetDirectoryName(vckExe), "System.*.dll")
            File.Copy(dll, Path.Combine(folder, Path.GetFileName(dll)))
        Next
        File.Copy(vckExe & ".config", Path.Combine(folder, "dummyapp.exe.config"))
        ' The versionserver stub is copied as dummyapp.exe and launched, so vck has a running
        ' process named dummyapp to end.
        File.Copy(oldExe, Path.Combine(folder, "dummyapp.exe"))
        Dim newBytes As Byte() = File.ReadAllBytes(vckExe)
        ' The download address for dummyapp.exe answers with vck's bytes, which become the new
        ' program.
        Pages.Files("dummyapp.exe") = newBytes
        ' The arguments follow the order askVersion uses for the stub: port 18991, the file to
        ' serve, a name, a version, then "-".
        Dim running As Process = Process.Start("mono", """" & Path.Combine(folder, "dummyapp.exe") & """ 18991 """ & oldExe & """ dummy 1.0 -")
        Dim keep As String = Environment.CurrentDirectory
        Try
            ' The pause gives the process time to start before vck looks for it.
            Thread.Sleep(2000)
            ' vck writes its files relative to the current directory, so that is switched to the
            ' folder and restored in Finally.
            Environment.CurrentDirectory = folder
            Ui.Run(Sub()
                       Dim messages As List(Of String) = Nothing
                       Dim f As vck.Form1 = startVck({"currentversion=1.0.0.0", "software=dummyapp", "newversion=1.1.0.0", "newdate=2026/12/01",
                                                      "filesize=" & newBytes.Length, "downurl=" & Pages.Url("dummyapp.exe"), "filename=dummyapp.exe", "processname=dummyapp"}, messages)
                       messages = Ui.Answering(DialogResult.OK, Sub() f.ButtonOK.PerformClick())
                       Assert.Equal({"アップデートが終了しました。"}, messages)
                       ' The update must have ended the running program before replacing its file.
                       Assert.True(running.HasExited)
                       ' Progress reads received / total with group separators, and both parts are
                       ' equal when complete.
                       Assert.Equal(newBytes.Length.ToString("#,##0") & " / " & newBytes.Length.ToString("#,##0"), f.LabelProgress.Text)
                   End Sub)
            ' The old program is kept as tmp00001.dat, and the new bytes take its name.
            Assert.Equal(File.ReadAllBytes(oldExe), File.ReadAllBytes(Path.Combine(folder, "tmp00001.dat")))
            Assert.Equal(newBytes, File.ReadAllBytes(Path.Combine(folder, "dummyapp.exe")))
            ' Processes whose command line names the replaced file are the restarted program. They
            ' are killed so they do not outlive the test.
            Dim restarted As Process() = Process.GetProcesses().Where(Function(p) commandLine(p).Contains(Path.Combine(folder, "dummyapp.exe"))).ToArray()
            Assert.NotEmpty(restarted)
            For Each p As Process In restarted
                p.Kill()
            Next
        Finally
            Environment.CurrentDirectory = keep
            ' If the update never ended the program, it is killed here.
            If Not running.HasExited Then running.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub Vck_keeps_the_program_when_the_download_breaks_off()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "vcktest" & Guid.NewGuid().ToString("N"))).FullName
        File.WriteAllText(Path.Combine(folder, "dummyapp.exe"), "old")
        ' Port 0 lets the system pick a free port, which is read back for the download address.
        Dim server As New Sockets.TcpListener(IPAddress.Loopback, 0)
        server.Start()
        Dim breaking As New Thread(Sub()
                                       Using client As Sockets.TcpClient = server.AcceptTcpClient(), stream As Stream = client.GetStream()
                                           stream.Read(New Byte(4095) {}, 0, 4096)
                                           ' The response promises 1000 bytes but sends only 7,
                                           ' and Using then closes the connection, so the download
                                           ' ends short.
                                           Dim part As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: 1000" & vbCrLf & vbCrLf & "partial")
                                           stream.Write(part, 0, part.Length)
                                       End Using
                                   End Sub)
        breaking.Start()
        Dim keep As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = folder
            Ui.Run(Sub()
                       Dim messages As List(Of String) = Nothing
                       Dim f As vck.Form1 = startVck({"currentversion=1.0.0.0", "software=dummyapp", "newversion=1.1.0.0", "newdate=2026/12/01", "filesize=1000",
                                                      "downurl=http://127.0.0.1:" & CType(server.LocalEndpoint, IPEndPoint).Port & "/dummyapp.exe", "filename=dummyapp.exe", "processname=dummyapp"}, messages)
                       messages = Ui.Answering(DialogResult.OK, Sub() f.ButtonOK.PerformClick())
                       Assert.Equal({"ダウンロードが途中で終了しました"}, messages)
                   End Sub)
            ' A download that breaks off leaves the existing file untouched.
            Assert.Equal("old", File.ReadAllText(Path.Combine(folder, "dummyapp.exe")))
        Finally
            Environment.CurrentDirectory = keep
            server.Stop()
        End Try
    End Sub

    Private Shared Function commandLine(ByVal p As Process) As String
        Try
            ' /proc is Linux-only. Any failure, such as a process that has already exited, gives
            ' "", which matches nothing.
            Return File.ReadAllText("/proc/" & p.Id & "/cmdline")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The version server stand-in, offering a release, reached through the proxy as cytology2s is
    ''' started. The messages of the check, once each (the check's own timer asks again a second later).
    ''' </summary>
    Private Shared Function askVersion(ByVal offered As String) As List(Of String)
        Dim file As String = Path.Combine(Path.GetTempPath(), "cytology2s-offer.exe")
        IO.File.WriteAllText(file, "new release")
        Dim port As Integer = 18990
        ' The stub listens on this port and offers the written file as cytology2s at the given
        ' version.
        Dim server As Process = Process.Start("mono", """" & Path.Combine(App.Top, "stubs/versionserver/bin/versionserver.exe") & """ " & port & " """ & file & """ cytology2s " & offered & " 2026/12/01")
        Dim keep As IWebProxy = WebRequest.DefaultWebProxy
        Try
            Thread.Sleep(1500)
            ' Requests that use WebRequest's default proxy now go to the stub, whatever host they
            ' name.
            WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", port)
            Dim texts As List(Of String) = Nothing
            Ui.Run(Sub()
                       Dim f As cytology2s.Form1 = App.Main()
                       Dim check As New cytology2s.C_VersionCheck()
                       ' Every message box shown during the check is answered No, so no download
                       ' follows.
                       texts = Ui.Answering(DialogResult.No, Sub() check.versionCheck(1))
                   End Sub)
            ' Distinct keeps each text once, however many times the timer showed it.
            Return texts.Distinct().ToList()
        Finally
            ' The proxy is restored and the stub killed even when the check throws.
            WebRequest.DefaultWebProxy = keep
            server.Kill()
        End Try
    End Function

    <Fact>
    Public Sub The_version_check_offers_a_newer_release()
        Assert.Equal({"サイトロジー2Sの新しいバージョンが見つかりました。バージョンアップしますか?"}, askVersion("99.0.0.0"))
    End Sub

    <Fact>
    Public Sub The_version_check_says_the_running_version_is_the_newest()
        ' Offering exactly the running ProductVersion tests the case where the versions are equal.
        Assert.Equal({"現在のバージョンは最新です。"}, askVersion(Application.ProductVersion))
    End Sub
End Class
