Imports System.Diagnostics
Imports Xunit

''' <summary>
''' ヘルプ → バージョンアップ確認 against the update server stand-in (stubs/updateserver.py),
''' reached through a proxy setting that points at this machine.
''' </summary>
Public Class UpdateTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own new temp folder, which the server serves from; the update
    ''' files go under its update subfolder.
    ''' </summary>
    Private ReadOnly Site As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    Private ReadOnly Proxy As String
    Private ReadOnly Server As Process

    Public Sub New()
        WriteSettings()
        IO.Directory.CreateDirectory(Site & "/update")
        ' Binding to port 0 lets the OS pick a free port; the listener is stopped straight away so
        ' the Python server can bind that same number.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Proxy = "http://127.0.0.1:" & port
        ' The script is found four folders above the program's output folder, so these tests
        ' depend on that layout.
        Dim script = IO.Path.GetFullPath(ZenginAdd.basNetKyoutuu.Get_AppPath2() & "/../../../../stubs/updateserver.py")
        Server = Process.Start(New ProcessStartInfo("python3", $"""{script}"" {port} ""{Site}""") With {.UseShellExecute = False, .RedirectStandardError = True})
        ' Reading stderr asynchronously keeps the redirected pipe drained, so the server does not
        ' block when it writes there.
        Server.BeginErrorReadLine()
        Dim watch = Stopwatch.StartNew()
        ' A TCP connect is tried every 100 ms until the server accepts; after 10 s the exception
        ' filter stops matching, so the SocketException escapes and the constructor fails.
        Do
            Try
                Using New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Exit Do
            Catch ex As Net.Sockets.SocketException When watch.Elapsed.TotalSeconds < 10
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
    End Sub

    Private Sub Publish(ByVal version As String)
        ' The page is encoded in code page 932 (Shift_JIS), and the program's version check reacts
        ' to the version string written here, as the expected messages below show.
        IO.File.WriteAllBytes(Site & "/update/ZenginAdd.html", Text.Encoding.GetEncoding(932).GetBytes($"<p>ZenginAdd {version} は公開中です。</p>"))
    End Sub

    ''' <summary>The X display of the program's own process: an Xvfb of its own, apart from this runner's windows.</summary>
    Private Display As String

    ''' <summary>Runs xdotool on the program's display; returns what it printed.</summary>
    Private Function XDo(ByVal args As String) As String
        Dim start As New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        start.EnvironmentVariables("DISPLAY") = Display
        Dim p = Process.Start(start)
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output
    End Function

    ''' <summary>The X window of the program's control whose text is name, or Nothing.</summary>
    Private Function FindWindow(ByVal name As String) As String
        ' Lists the visible X windows, then asks for each one's name and returns the first id
        ' whose name, without its trailing newline, equals name; this starts one xdotool process
        ' per window.
        Return XDo("search --onlyvisible --name .").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries) _
            .FirstOrDefault(Function(id) XDo("getwindowname " & id).TrimEnd(vbLf(0)) = name)
    End Function

    ''' <summary>Waits, at most 30 s, until the control whose text is name is there or, with gone, is not.</summary>
    Private Function WaitForWindow(ByVal name As String, Optional ByVal gone As Boolean = False) As String
        Dim watch = Stopwatch.StartNew()
        Do
            Dim id = FindWindow(name)
            ' Returns as soon as presence matches the wish: an id when waiting for the window to
            ' appear, Nothing when waiting for it to go.
            If (id Is Nothing) = gone Then Return id
            Assert.True(watch.Elapsed.TotalSeconds < 30, $"window {name} {If(gone, "still there", "not there")}")
            Threading.Thread.Sleep(200)
        Loop
    End Function

    ''' <summary>Clicks the control whose text is name, as a person would.</summary>
    Private Sub Click(ByVal name As String)
        ' The pointer is moved 5 pixels into the window before clicking, so the click lands on
        ' that control.
        XDo($"mousemove --window {WaitForWindow(name)} 5 5 click 1")
    End Sub

    <Fact>
    Public Sub NewerVersionIsDownloadedInPlaceOfTheExeAndTheProgramStartsAgain()
        Dim app = IO.Directory.CreateDirectory(Site & "/app").FullName
        For Each f In IO.Directory.GetFiles(ZenginAdd.basNetKyoutuu.Get_AppPath2())
            Dim name = IO.Path.GetFileName(f)
            ' Only the exe and files whose names start with it, the System.* assemblies and the
            ' native .so files are copied to a private app folder, so the update replaces that
            ' copy and leaves the build output alone.
            If name.StartsWith("ZenginAdd.exe") OrElse name.StartsWith("System.") OrElse name.EndsWith(".so") Then IO.File.Copy(f, app & "/" & name)
        Next
        ' The new exe is the current one with three bytes appended, so it compares unequal to the
        ' old file.
        Dim newExe = IO.File.ReadAllBytes(app & "/ZenginAdd.exe").Concat(Text.Encoding.ASCII.GetBytes("new")).ToArray()
        IO.File.WriteAllBytes(Site & "/update/ZenginAdd.exe", newExe)
        Publish("Ver-9.9.9.9")
        ' Takes the first display number from 120 to 219 that has no X socket; First throws if all
        ' of them are taken.
        Dim number = Enumerable.Range(120, 100).First(Function(n) Not IO.File.Exists("/tmp/.X11-unix/X" & n))
        Display = ":" & number
        Dim xvfb = Process.Start(New ProcessStartInfo("Xvfb", Display & " -screen 0 1280x1024x24") With {.UseShellExecute = False})
        Dim program As Process = Nothing
        Try
            Dim watch = Stopwatch.StartNew()
            ' Waits up to 10 s for Xvfb's socket to appear, then goes on in either case.
            While Not IO.File.Exists("/tmp/.X11-unix/X" & number) AndAlso watch.Elapsed.TotalSeconds < 10
                Threading.Thread.Sleep(100)
            End While
            Dim start As New ProcessStartInfo("mono", $"""{app}/ZenginAdd.exe""") With {.UseShellExecute = False}
            ' http_proxy points the program's web requests at the local server.
            start.EnvironmentVariables("http_proxy") = Proxy
            start.EnvironmentVariables("DISPLAY") = Display
            program = Process.Start(start)
            Click("あとで登録(&C)")
            WaitForWindow("あとで登録(&C)", gone:=True)
            ' The pointer rests on the 読込 button of the main window, then Alt+H, U opens the help
            ' menu and picks its version check item.
            XDo($"mousemove --window {WaitForWindow("読込(&G)")} 5 5 key alt+h u")
            Click("Yes")
            ' After Yes the program has to exit for its restart; the test then expects the trial
            ' dialog of the new start, the replaced exe, and the old exe kept as ZenginAdd.old.
            Assert.True(program.WaitForExit(30000), "the program did not end for its restart")
            WaitForWindow("あとで登録(&C)")
            Assert.Equal(newExe, IO.File.ReadAllBytes(app & "/ZenginAdd.exe"))
            Assert.True(IO.File.Exists(app & "/ZenginAdd.old"), "no ZenginAdd.old")
        Finally
            If program IsNot Nothing AndAlso Not program.HasExited Then program.Kill()
            ' pkill matches on the command line, so it also ends the restarted instance, which is
            ' not the process held in program.
            Process.Start("pkill", $"-f ""{app}/ZenginAdd.exe""").WaitForExit()
            xvfb.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub VersionCheckAsksOnlyWhenThePageNamesAnotherVersion()
        Dim exe = ZenginAdd.basNetKyoutuu.Get_AppPath2() & "/" & ZenginAdd.basNetKyoutuu.Get_AppExeName2()
        ' Inside the runner the program's requests use the default proxy, so it is pointed at the
        ' local server here and cleared in Finally.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy(Proxy)
        Try
            Harness.Run(
                Sub()
                    Dim main = ShowMain()
                    ' Inside the runner the running exe is the runner, and so is its version.
                    Publish("Ver-" & Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString())
                    main.mnuHelpVerUp.PerformClick()
                    ' An empty page gives 最新のバージョンです。 as well, as the expected messages show.
                    Publish("")
                    main.mnuHelpVerUp.PerformClick()
                    Publish("Ver-9.9.9.9")
                    ' Answering No to the third prompt leaves the exe in place, which the .exe and
                    ' .old checks confirm.
                    Answers.Enqueue(DialogResult.No)
                    main.mnuHelpVerUp.PerformClick()
                End Sub)
        Finally
            Net.WebRequest.DefaultWebProxy = Nothing
        End Try
        Assert.Equal({"最新のバージョンです。", "最新のバージョンです。", "最新版 Ver-9.9.9.9に更新しますか？"}, Messages)
        Assert.True(IO.File.Exists(exe & ".exe"))
        Assert.False(IO.File.Exists(exe & ".old"))
    End Sub
End Class
