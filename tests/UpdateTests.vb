Imports LibSpacejockWin.Globals

''' <summary>
''' Checks for updates against the update server's stand-in, served on 127.0.0.1, and opening links.
''' </summary>
Public Class UpdateTests
    Implements IDisposable

    ''' <summary>
    ''' Started in each test's constructor and killed in Dispose, so each test gets its own server.
    ''' </summary>
    Private mvarServer As Process

    ''' <summary>
    ''' Serves stubs/updateserver on a free port of 127.0.0.1 and points UPDATE_BASE_URL at it.
    ''' </summary>
    Public Sub New()
        ' Port 0 lets the system choose a free port; the listener stops at once so the server can
        ' bind that port.
        Dim tcp As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        tcp.Start()
        Dim intPort As Integer = CType(tcp.LocalEndpoint, Net.IPEndPoint).Port
        tcp.Stop()
        ' Goes up four folders from the test build output to the project, where the update files
        ' are kept.
        Dim strFolder As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "updateserver"))
        mvarServer = Process.Start(New ProcessStartInfo("python3", "-m http.server " & intPort & " --bind 127.0.0.1 --directory """ & strFolder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' The program builds its update links from this variable.
        Environment.SetEnvironmentVariable("UPDATE_BASE_URL", "http://127.0.0.1:" & intPort)
        Dim dtEnd As DateTime = Now.AddSeconds(10)
        Do
            Try
                ' A connection that succeeds means the server is listening.
                Using cli As New Net.Sockets.TcpClient("127.0.0.1", intPort)
                End Using
                Exit Do
            Catch ex As Net.Sockets.SocketException When Now < dtEnd
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mvarServer.Kill()
        ' Clearing the variable leaves no server set for whatever runs next.
        Environment.SetEnvironmentVariable("UPDATE_BASE_URL", Nothing)
    End Sub

    <Fact>
    Public Sub ANewerBetaIsShownAndItsDownloadRunsOnQuitWhileTheSameVersionIsUpToDate()
        Dim f As frmMain = StartMain()
        f.CheckForUpdateToolStripMenuItem.PerformClick()
        Assert.EndsWith(" 1.0.0.0 is up to date.", f.tsbStatus.Text)
        Dim frmUpd As Form = CType(Field(f, "Updater"), Form)
        Assert.False(frmUpd.Visible)
        f.CheckForBetaVersionToolStripMenuItem.PerformClick()
        Assert.Equal("1.1.0.0 is available. Click here for details.", f.tsbStatus.Text)
        Assert.True(frmUpd.Visible)
        Assert.Contains("beta", frmUpd.Controls("txtDetails").Text)
        ' Download saves the installer into the data folder and marks it to run on exit.
        CType(frmUpd.Controls("cmdDownload"), Button).PerformClick()
        Dim strInstaller As String = IO.Path.Combine(DATAPATH, "yEdit2BetaUpd.exe")
        Assert.True(IO.File.Exists(strInstaller))
        Assert.Equal(strInstaller, Field(f, "RunOnExit"))
        Finish(f)
    End Sub

    <Fact>
    Public Sub TheAutomaticCheckIsSilentOnceADayAndNoneWhenTurnedOff()
        Dim f As frmMain = StartMain()
        Run(f, "TimerUpdate_Tick", Nothing, Nothing)
        Assert.EndsWith("is up to date.", f.tsbStatus.Text)
        f.tsbStatus.Text = ""
        ' A second tick on the same day makes no check, so the status stays empty.
        Run(f, "TimerUpdate_Tick", Nothing, Nothing)
        Assert.Equal("", f.tsbStatus.Text)
        ' The day is cleared so that only NoAutoCheck can be what stops the next tick.
        cSettings.sSet("LastUpdateCheck", "")
        cSettings.sSet("NoAutoCheck", True)
        Run(f, "TimerUpdate_Tick", Nothing, Nothing)
        Assert.Equal("", f.tsbStatus.Text)
        ' Clicking the status item still checks by hand.
        f.tsbStatus.PerformClick()
        Assert.EndsWith("is up to date.", f.tsbStatus.Text)
        Finish(f)
    End Sub

    <Fact>
    Public Sub AnUnreachableOrUnsetServerIsToldInTheStatusBar()
        Dim f As frmMain = StartMain()
        ' An address the test expects to fail, so the check's error becomes the status.
        Environment.SetEnvironmentVariable("UPDATE_BASE_URL", "http://127.0.0.1:9")
        f.CheckForUpdateToolStripMenuItem.PerformClick()
        Assert.StartsWith("Unable to check for updates: ", f.tsbStatus.Text)
        Environment.SetEnvironmentVariable("UPDATE_BASE_URL", Nothing)
        ' With no variable the version link is empty, which gives its own message.
        f.CheckForUpdateToolStripMenuItem.PerformClick()
        Assert.Equal("No update server is set (UPDATE_BASE_URL).", f.tsbStatus.Text)
        Finish(f)
    End Sub

    <Fact>
    Public Sub ALinkInTheTextOpensInTheBrowser()
        Dim strOpened As String = FakeOpener()
        Dim f As frmMain = StartMain()
        Run(f, "RichTextBox1_LinkClicked", f.txtMain, New LinkClickedEventArgs("http://127.0.0.1/notes"))
        Assert.Equal({"http://127.0.0.1/notes"}, WaitForLines(strOpened, 1))
        Run(f, "RichTextBox1_LinkClicked", f.txtMain, New LinkClickedEventArgs("www.example.com/two"))
        Assert.Equal({"http://127.0.0.1/notes", "http://www.example.com/two"}, WaitForLines(strOpened, 2))
        Finish(f)
    End Sub
End Class
