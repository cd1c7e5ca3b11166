''' <summary>
''' ShutDownCommand.exe as a user starts it (S1 to S3). The program ends itself with End or
''' Application.Exit, so it runs as a child process; the Shutdown stand-in prints the action.
''' A user clicks the end of a link's text, where Mono draws it.
''' </summary>
Public Class ShutDownCommandTests
    <Theory>
    <InlineData("power off", "ExitWindows PowerOff force=True")>
    <InlineData("Turn Off", "ExitWindows ShutDown force=True")>
    <InlineData("RESTART", "ExitWindows Reboot force=True")>
    <InlineData("Logoff", "ExitWindows LogOff force=True")>
    <InlineData("hibernate", "ExitWindows Hibernate force=True")>
    <InlineData("Stand By", "ExitWindows Standby force=True")>
    <InlineData("lock workstation", "LockSystem")>
    <InlineData("reboot", "")>
    Public Sub S3_ImmediateTypeReachesItsOwnAction(ByVal type As String, ByVal action As String)
        Dim result = Run("ShutDownCommand.exe", """" & type & """")
        Assert.Equal(0, result.Code)
        Assert.Equal(action, result.Output.Trim())
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("""power off"" soon")>
    Public Sub S3_NoArgumentOrBadSecondsDoNothing(ByVal arguments As String)
        Dim result = Run("ShutDownCommand.exe", arguments)
        Assert.Equal(0, result.Code)
        Assert.Equal("", result.Output)
    End Sub

    <Fact>
    Public Sub S1_BalloonCountsDownEachSecond()
        Using balloon As New ShutDownCommand.frmShutdownPopWindow("Restart", 3)
            Assert.Equal("Will Restart, please save your works...", balloon.lblTip.Text)
            Assert.Equal("3", balloon.lblRemainSec.Text)
            balloon.Show()
            Assert.True(Pump(Function() balloon.lblRemainSec.Text = "2", 3))
        End Using
        Pump(Function() Not Shows("Abort"))
    End Sub

    <Fact>
    Public Sub S1_AtZeroTheActionComesAndTheProgramEnds()
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim result = Run("ShutDownCommand.exe", """stand by"" 2")
        Assert.Equal("ExitWindows Suspend force=True", result.Output.Trim())
        Assert.InRange(watch.Elapsed.TotalSeconds, 2, 10)
    End Sub

    <Fact>
    Public Sub S1_AbortEndsWithoutAction()
        Dim result = Run("ShutDownCommand.exe", """power off"" 4", Sub() ClickOn("Abort", 57, 20))
        Assert.Equal(0, result.Code)
        Assert.Equal("", result.Output)
    End Sub

    ''' <summary>
    ''' Once hidden, while the countdown still runs, the balloon's links show no more, and the
    ''' action still comes. xdotool does not match the name Mono gives the close button (×), so it
    ''' is clicked at its place above and right of Abort.
    ''' </summary>
    <Theory>
    <InlineData("I Known", 60, 20)>
    <InlineData("Abort", 204, -80)>
    Public Sub S1_HidingTheBalloonKeepsTheAction(ByVal window As String, ByVal x As Integer, ByVal y As Integer)
        Dim hiddenWhileCounting As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim result = Run("ShutDownCommand.exe", """logoff"" 5", Sub()
                                                                  ClickOn(window, x, y)
                                                                  Threading.Thread.Sleep(500)
                                                                  ' The action comes no sooner than 5 seconds after the start.
                                                                  hiddenWhileCounting = Not Shows("Abort") AndAlso watch.Elapsed.TotalSeconds < 5
                                                              End Sub)
        Assert.True(hiddenWhileCounting)
        Assert.Equal("ExitWindows LogOff force=True", result.Output.Trim())
    End Sub

    <Fact>
    Public Sub S2_ReminderShowsTheTipAndIKnownEndsIt()
        ' Beside the program, and beside the test runner, where the reminder made here looks.
        Dim configs() As String = {Path.Combine(Folder, "Config.xml"), Path.Combine(Application.StartupPath, "Config.xml")}
        For Each config As String In configs
            File.WriteAllLines(config, {"[Other]", "ShutdownTip=not this one", "[Remembrancer]", "ShutdownTip = Time to go home"})
        Next
        Try
            ' Never shown nor closed here: closing it ends the whole application.
            Dim reminder As New ShutDownCommand.frmReminderPopWindow()
            reminder.Timer1.Enabled = False
            Assert.Equal("Time to go home", reminder.txtTip.Text)
            ' The alarm plays over and over meanwhile; the window still answers.
            Dim result = Run("ShutDownCommand.exe", "reminder", Sub() ClickOn("I Known!", 70, 20))
            Assert.Equal(0, result.Code)
        Finally
            For Each config As String In configs
                File.Delete(config)
            Next
        End Try
    End Sub
End Class
