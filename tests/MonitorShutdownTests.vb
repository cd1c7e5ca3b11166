''' <summary>
''' MonitorShutdown's main window as My.Application starts it (M1 to M5), run from the folder that
''' holds ShutDownCommand.exe, whose stand-in prints the action it is given.
''' </summary>
Public Class MonitorShutdownTests
    Implements IDisposable

    ''' <summary>
    ''' These libc calls redirect file descriptor 1 itself. Programs started meanwhile inherit that
    ''' descriptor, while Console.SetOut, as Printed uses it, would change only this process's
    ''' managed writer.
    ''' </summary>
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal fd As Integer, ByVal target As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Ansi Function open Lib "libc" (ByVal path As String, ByVal flags As Integer, ByVal mode As Integer) As Integer

    ''' <summary>
    ''' Every process that Start launches is kept here so Dispose can kill each one and wait for it
    ''' to exit.
    ''' </summary>
    Private ReadOnly Started As New List(Of Process)
    ''' <summary>
    ''' Each test instance gets a new folder named by a fresh Guid; Dispose deletes it with
    ''' everything in it.
    ''' </summary>
    Private ReadOnly Programs As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    ''' <summary>
    ''' Start needs Started and Programs, so these two fields must stay declared above this one.
    ''' Idle runs before the window is built, so the window's first list includes it.
    ''' </summary>
    Private ReadOnly Idle As Process = Start("sleep")
    Private ReadOnly Monitor As MonitorShutdown.frmMain

    Public Sub New()
        ' The registration answer is set before the window is built, and the working directory is
        ' the programs' folder. DoEvents then lets the window's load handlers run before a test
        ' acts.
        W7MPCL.MyClsDetermineRegister.Answer = "Registered"
        Environment.CurrentDirectory = Folder
        Monitor = New MonitorShutdown.frmMain()
        Monitor.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The window is closed, and each started process is killed and awaited before the folder
        ' is deleted. The shared registration answer is then set back to "Expired".
        Monitor.Close()
        For Each started As Process In Me.Started
            started.Kill()
            started.WaitForExit()
        Next
        Directory.Delete(Programs, True)
        W7MPCL.MyClsDetermineRegister.Answer = "Expired"
    End Sub

    ''' <summary>Starts a program that runs until the test ends, under the file name given.</summary>
    Private Function Start(ByVal name As String, Optional ByVal program As String = "/bin/sleep", Optional ByVal arguments As String = "600") As Process
        ' Copying the program under the given name makes the process run under that name. For
        ' example, Start("explorer.exe") is a copy of /bin/sleep that runs for 600 seconds.
        Dim file As String = Path.Combine(Programs, name)
        IO.File.Copy(program, file)
        Dim started As Process = Process.Start(New ProcessStartInfo(file, arguments) With {.UseShellExecute = False})
        Me.Started.Add(started)
        Return started
    End Function

    Private Function Busy(ByVal name As String) As Process
        ' A copy of /bin/sh under the given name runs an endless loop, keeping a processor busy
        ' until Dispose kills it.
        Return Start(name, "/bin/sh", "-c ""while :; do :; done""")
    End Function

    Private Function Listed(ByVal program As Process) As ListViewItem
        ' The item is matched on its second column, which holds the process id. The result is
        ' Nothing when the program is not in the list.
        Return Monitor.livPrograms.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(item) item.SubItems(1).Text = CStr(program.Id))
    End Function

    Private Sub Watch(ByVal program As Process)
        ' Clearing the selection first leaves only this program selected. Listed must find it, so
        ' the program has to be in the list as last refreshed. The condition is set to one minute.
        Monitor.livPrograms.SelectedItems.Clear()
        Listed(program).Selected = True
        Monitor.nudMonitorApplication.Value = 1
        Monitor.btnOK.PerformClick()
    End Sub

    ''' <summary>Whether ShutDownCommand.exe runs; Mono starts it as mono-sgen ShutDownCommand.exe "type".</summary>
    Private Shared Function ShutDownCommandRuns() As Boolean
        ' Each /proc entry's cmdline is searched, which also finds the name when it is only an
        ' argument of mono. An IOException is skipped because a process can end between listing
        ' and reading.
        For Each entry As String In Directory.GetDirectories("/proc")
            Try
                If IO.File.ReadAllText(Path.Combine(entry, "cmdline")).Contains("ShutDownCommand.exe") Then Return True
            Catch ex As IOException
            End Try
        Next
        Return False
    End Function

    ''' <summary>
    ''' Lets the seconds passed go by (moves the start back; the tests set one minute) and runs the watch, calling during on the
    ''' way, until it starts ShutDownCommand.exe or the seconds are over, and two seconds more once
    ''' it starts, so that a second start shows; then shows the window, stops watching and returns
    ''' what ShutDownCommand.exe printed. Programs started meanwhile write where this process's
    ''' standard output goes.
    ''' </summary>
    Private Function RunOut(ByVal seconds As Double, Optional ByVal during As Action = Nothing, Optional ByVal passed As Integer = 60) As String
        Dim file As String = Path.GetTempFileName()
        ' saved keeps the original descriptor 1 so the Finally block can put it back.
        Dim saved As Integer = dup(1)
        ' The flags and mode are passed through unchanged. Once dup2 has copied the new descriptor
        ' onto 1, the extra descriptor is closed.
        Dim target As Integer = open(file, 577, 420)
        dup2(target, 1)
        close(target)
        Dim boxes As List(Of String)
        Try
            ' Any modal dialog the watch opens is answered with OK, and Assert.Empty below fails
            ' if a message box appeared.
            boxes = Answering(DialogResult.OK, Sub()
                                                   ' Moving the start back by passed seconds with the
                                                   ' one-minute condition means passed=60 makes the
                                                   ' condition due at once. With passed=50 about 10
                                                   ' seconds would remain unless the count starts
                                                   ' again.
                                                   SetPrivateField(Monitor, "StartMonitorTime", Date.Now.AddSeconds(-passed))
                                                   If Pump(Function()
                                                               If during IsNot Nothing Then during()
                                                               Return ShutDownCommandRuns()
                                                           End Function, seconds) Then Pump(Function() False, 2)
                                               End Sub)
            ' After stopping, this waits up to 10 seconds for ShutDownCommand.exe to end, so its
            ' output is in the file and it does not run on into the next test.
            Monitor.MIShow.PerformClick()
            If Monitor.btnOK.Text = "Stop" Then Monitor.btnOK.PerformClick()
            Pump(Function() Not ShutDownCommandRuns(), 10)
        Finally
            dup2(saved, 1)
            close(saved)
        End Try
        Assert.Empty(boxes)
        ' Only lines starting with ExitWindows are kept, so the result is "" when no action was
        ' printed.
        Return String.Join(vbLf, IO.File.ReadAllLines(file).Where(Function(line) line.StartsWith("ExitWindows")))
    End Function

    <Fact>
    Public Sub M1_ListsRunningApplicationsButSystemProcessesAndItself()
        ' These copies run under names that the window must leave out of its list.
        Dim system As Process = Start("explorer.exe")
        Dim itself As Process = Start("MonitorShutdown.exe")
        Monitor.btnRefresh.PerformClick()
        Assert.Equal("sleep", Listed(Idle).Text)
        Assert.Null(Listed(system))
        Assert.Null(Listed(itself))
        Assert.True(Monitor.livPrograms.TopItem.Selected)
        Assert.True(Monitor.btnOK.Enabled)
        Assert.Equal("Power Off", Monitor.cboShutdownType.Text)
        Assert.Equal("Monitor Shutdown 1.0", Monitor.Text)
        Assert.Equal("Status: Unwatch", Monitor.TSSLStatus.Text)
        ' The list is a snapshot: a program started after a refresh appears only after the next
        ' one.
        Dim later As Process = Start("later")
        Assert.Null(Listed(later))
        Monitor.btnRefresh.PerformClick()
        Assert.NotNull(Listed(later))
    End Sub

    <Fact>
    Public Sub M1_TrialShowsTheDaysLeft()
        ' With the answer "12", a newly built window puts the days left into its title.
        W7MPCL.MyClsDetermineRegister.Answer = "12"
        Using trial As New MonitorShutdown.frmMain()
            trial.Show()
            Assert.Equal("Monitor Shutdown 1.0 (Unregistered - 12 days left)", trial.Text)
        End Using
    End Sub

    <Fact>
    Public Sub M2_IdleApplicationRunsShutDownCommandWhenTheMinutesHavePassed()
        Assert.True(Monitor.chkLastInput.Checked)
        Watch(Idle)
        Assert.False(Monitor.Visible)
        Assert.True(Monitor.NotifyIcon1.Visible)
        Assert.Equal("Status: Watching", Monitor.TSSLStatus.Text)
        Assert.Equal("ExitWindows PowerOff force=True", RunOut(5).Trim())
    End Sub

    <Fact>
    Public Sub M2_ApplicationThatRestsAfterUsingProcessorTimeRunsShutDownCommand()
        ' Mono reads the processor time of a process that it did not start itself, so a shell starts this one.
        Dim shell As Process = Process.Start(New ProcessStartInfo("/bin/sh", "-c ""(sleep 2; i=0; while [ $i -lt 200000 ]; do i=$((i+1)); done; exec sleep 30) & echo $!; wait""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim rests As Process = Process.GetProcessById(CInt(shell.StandardOutput.ReadLine()))
        Monitor.btnRefresh.PerformClick()
        Watch(rests)
        ' The shell's background job first counts to 200000 and then execs sleep under the same
        ' id. Once comm reads "sleep" the busy phase is over, and one more second of rest passes
        ' before the watch runs.
        Pump(Function() IO.File.ReadAllText("/proc/" & rests.Id & "/comm").Trim() = "sleep", 20)
        Pump(Function() False, 1)
        Assert.Equal("ExitWindows PowerOff force=True", RunOut(5).Trim())
        ' This process was not started by Start, so Dispose would not kill it.
        rests.Kill()
    End Sub

    <Fact>
    Public Sub M2_ApplicationUsingProcessorTimeKeepsItFromRunning()
        ' Mono reads 0 for the processor time of a process that it started itself, so the test watches itself.
        Watch(Process.GetCurrentProcess())
        ' The test process keeps using processor time, so in 2 seconds nothing is printed. The
        ' label shows a non-zero time.
        Assert.Equal("", RunOut(2))
        Assert.Matches("^xunit Processor Time: [1-9]", Monitor.TSSLTotalProcessorTime.Text)
    End Sub

    <Fact>
    Public Sub M3_LowSystemCpuRunsShutDownCommand()
        ' Tab 1 selects the system CPU condition. With a threshold of 100 for one minute and
        ' passed=60, any reading is low enough.
        Monitor.tcCondition.SelectedIndex = 1
        Monitor.cboShutdownType.Text = "Hibernate"
        Monitor.nudTotalCPUTime.Value = 1
        Monitor.nudTotalCPUUsage.Value = 100
        Monitor.btnOK.PerformClick()
        Assert.Equal("ExitWindows Hibernate force=True", RunOut(5).Trim())
    End Sub

    <Fact>
    Public Sub M3_ReadingAtOrAboveTheThresholdStartsTheCountAgain()
        ' Two busy loops keep the usage at or above the threshold of 1. Each reading starts the
        ' count again, so instead of about 10 seconds left, 59 or 60 shows.
        Busy("busy1")
        Busy("busy2")
        Monitor.tcCondition.SelectedIndex = 1
        Monitor.nudTotalCPUTime.Value = 1
        Monitor.nudTotalCPUUsage.Value = 1
        Monitor.btnOK.PerformClick()
        Dim remain As String = ""
        Assert.Equal("", RunOut(2, Sub() remain = Monitor.TSSLRemainSecond.Text, 50))
        Assert.Matches("Remain: (59|60)s", remain)
    End Sub

    <Fact>
    Public Sub M4_KeyboardOrMouseInputStartsTheCountAgain()
        Watch(Idle)
        Dim remain As String = ""
        Dim x As Integer = 0
        Assert.Equal("", RunOut(2, Sub()
                                       ' x alternates 101, 0, 101, so each pump moves the mouse to
                                       ' a new spot and counts as fresh input.
                                       x = 101 - x
                                       Xdotool("mousemove " & x & " 100")
                                       remain = Monitor.TSSLRemainSecond.Text
                                   End Sub, 50))
        Assert.Matches("Remain: (59|60)s", remain)
    End Sub

    <Fact>
    Public Sub M5_StopTrayAndClose()
        Watch(Idle)
        Monitor.MIShow.PerformClick()
        Monitor.btnOK.PerformClick()
        Assert.Equal("Watch", Monitor.btnOK.Text)
        Assert.True(Monitor.Visible, "shown after Stop")
        Assert.False(Monitor.NotifyIcon1.Visible, "tray icon after Stop")
        Assert.Equal("Status: Unwatch", Monitor.TSSLStatus.Text)

        Monitor.Hide()
        ' OnDoubleClick is protected, so reflection raises the DoubleClick that a user's
        ' double-click on the tray icon would raise.
        GetType(NotifyIcon).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Monitor.NotifyIcon1, {EventArgs.Empty})
        Assert.True(Monitor.Visible, "shown on double-click")
        Monitor.Hide()
        Monitor.MIShow.PerformClick()
        Assert.True(Monitor.Visible, "shown by Show")

        Dim tab As Rectangle = Monitor.tcCondition.GetTabRect(1)
        ' The click waits until xdotool sees the window's title. The tab's centre is then turned
        ' into screen coordinates.
        Pump(Function() Shows("Monitor Shutdown 1.0"))
        Dim point As Point = Monitor.tcCondition.PointToScreen(New Point(tab.X + tab.Width \ 2, tab.Y + tab.Height \ 2))
        Xdotool("mousemove " & point.X & " " & point.Y & " click 1")
        ' Choosing the second tab shows the CPU usage label and hides the processor time label.
        Assert.True(Pump(Function() Monitor.TSSLTotalCPUUsage.Visible), "CPU usage label on the second tab")
        Assert.False(Monitor.TSSLTotalProcessorTime.Visible)

        Monitor.MIQuit.PerformClick()
        Assert.True(Monitor.IsDisposed)
    End Sub

    <Fact>
    Public Sub LicenceEndsMonitorShutdownAtStart()
        W7MPCL.MyClsDetermineRegister.Answer = "Expired"
        ' MonitorShutdown.exe runs as a child process, and only its exit code 0 is checked.
        Assert.Equal(0, Run("MonitorShutdown.exe", "").Code)
    End Sub

    <Fact>
    Public Sub M5_CloseButtonClosesTheWindow()
        ' The Close button disposes the window rather than hiding it.
        Monitor.btnClose.PerformClick()
        Assert.True(Monitor.IsDisposed)
    End Sub
End Class
