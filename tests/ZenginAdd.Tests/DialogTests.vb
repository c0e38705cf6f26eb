Imports System.Reflection
Imports Xunit

Public Class DialogTests
    ''' <summary>
    ''' xUnit makes a new instance for every test, so each test starts from the same settings file,
    ''' whatever an earlier test saved.
    ''' </summary>
    Public Sub New()
        WriteSettings()
    End Sub

    ''' <summary>Lets the dialog's own message loop run until done holds, for at most 15 s.</summary>
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim watch = Diagnostics.Stopwatch.StartNew()
        While Not done() AndAlso watch.Elapsed.TotalSeconds < 15
            ' DoEvents runs this thread's pending messages, so the form's timers and the Harness
            ' timer keep firing while the loop waits.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        ' Checked once more so that running out of time fails the test instead of returning
        ' quietly.
        Assert.True(done())
    End Sub

    <Fact>
    Public Sub WrongLicenceNumberIsRefusedAndTheDialogStays()
        Harness.Run(
            Sub()
                ' Set before ShowMain, so the Harness hands the trial dialog here once it finds
                ' it; an assertion failing in here is caught and fails the test.
                OnDialog = Function(f)
                               Dim pass = DirectCast(f, ZenginAdd.frmKaniPass)
                               pass.txtUser.Text = ""
                               pass.cmdTouroku.PerformClick()
                               Assert.Empty(Messages)
                               pass.txtUser.Text = "HF0123456789FH"
                               ' This click's message box runs its own modal loop, where the
                               ' Harness timer keeps its text and answers OK, so Messages holds it
                               ' once PerformClick returns.
                               pass.cmdTouroku.PerformClick()
                               Assert.True(pass.Visible)
                               Assert.Equal({"ライセンス番号が違います。"}, Messages)
                               ' True tells the Harness that the dialog is dealt with, so it is
                               ' neither closed again nor listed as unanswered.
                               Return Later(f)
                           End Function
                Assert.EndsWith(" - 試用中", ShowMain().Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlineApplicationWritesUserInfoAndOpensTheMemberPage()
        Dim log = IO.Path.GetTempFileName()
        Dim userInfo = ZenginAdd.basNetKyoutuu.Get_AppPath2() & "/userinfo.txt"
        ' Deleted first, so the file read below can only be what this run wrote.
        IO.File.Delete(userInfo)
        ' The member page's address is expected in this log, which is read back at the end.
        Environment.SetEnvironmentVariable("IEXPLORE_LOG", log)
        Dim shown As String = Nothing
        Harness.Run(
            Sub()
                OnDialog = Function(f)
                               Dim pass = DirectCast(f, ZenginAdd.frmKaniPass)
                               shown = pass.lbUserInfo.Text
                               pass.cmdOnline.PerformClick()
                               Return Later(f)
                           End Function
                ShowMain()
            End Sub)
        Dim pid = shown.Replace("ユーザー情報 : ", "")
        Assert.Matches("^HF[0-9A-F]+FH$", pid)
        ' Read as Shift_JIS; the file has no spaces around the colon, unlike the label.
        Assert.Equal("ユーザー情報:" & pid, IO.File.ReadAllText(userInfo, Text.Encoding.GetEncoding("Shift_JIS")).TrimEnd())
        ' Polled, since the address may reach the log after the dialog is gone.
        WaitFor(Function() IO.File.ReadAllText(log).Length > 0)
        Assert.Equal("http://www.vendor.example/pass/member_zenginadd.htm?" & pid, IO.File.ReadAllText(log).TrimEnd())
        IO.File.Delete(log)
    End Sub

    <Fact>
    Public Sub AboutShowsTheAssemblyAndWalksThePicturesAfterTheWait()
        Harness.Run(
            Sub()
                ' Registered before the main window opens; Within passes the trial dialog with
                ' Later and runs these steps only on the About form.
                Within(Of ZenginAdd.frmAbout2)(
                    Sub(f)
                        ' What the running exe says of itself: inside the runner, the runner's assembly.
                        Dim exe = Assembly.GetEntryAssembly()
                        Assert.Equal(exe.GetCustomAttribute(Of AssemblyTitleAttribute)().Title & " のバージョン情報", f.Text)
                        Assert.Equal("バージョン " & exe.GetName().Version.ToString(), f.LabelVersion.Text)
                        Assert.Equal(If(exe.GetCustomAttribute(Of AssemblyDescriptionAttribute)()?.Description, ""), f.TextBoxDescription.Text)
                        Assert.NotNull(f.Pict1.Image)
                        Assert.True(f.Timer1.Enabled)
                        Dim start = f.Pict2.Left
                        ' Shortens the timer's wait, so that WaitFor sees the pictures move well
                        ' within its 15 s.
                        f.Timer1.Interval = 100
                        ' Pict2 counts as moved once it is visible and its Left differs from where
                        ' it started.
                        WaitFor(Function() f.Pict2.Visible AndAlso f.Pict2.Left <> start)
                        Assert.False(f.Timer1.Enabled)
                        Assert.False(f.Pict0.Visible)
                        f.OKButton.PerformClick()
                        Assert.False(f.Visible)
                    End Sub)
                ShowMain().mnuHelpAbout.PerformClick()
            End Sub)
    End Sub
End Class
