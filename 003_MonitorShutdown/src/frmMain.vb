''' <summary>
''' Lets the user pick a running application, or the whole processor, to watch, then hides to the
''' tray and starts a shutdown helper program once that target has stayed idle long enough. Loading
''' the form runs the startup checks, sets up the processor counter and fills the program list.
''' Choosing a list item fixes the watched process and starts the timer. ReadyStart stamps the start
''' time and baseline, and Timer1_Tick checks them on each tick and pushes the stamp forward
''' whenever it sees activity. ResetStatus ends a watch from the button, after the helper is
''' started, or after an error.
''' </summary>
Public Class frmMain

#Region "< Internal variables >"

    ''' <summary>
    ''' The process chosen in the list, set by livPrograms_SelectedIndexChanged and read by
    ''' ReadyStart and the first-tab branch of the tick. GetAllApplication has its own local of the
    ''' same name, so its loop leaves this field alone.
    ''' </summary>
    Dim objProcess As Process
    ''' <summary>
    ''' Set up in frmMain_Load and read with NextValue by the second-tab branch of the tick.
    ''' </summary>
    Dim objPC As New PerformanceCounter
    ''' <summary>
    ''' True only between ReadyStart and ResetStatus; while false, the tick only refreshes the
    ''' status readouts and never starts a shutdown.
    ''' </summary>
    Dim blnStart As Boolean
    ''' <summary>
    ''' Start of the current idle stretch. The time elapsed since it is the idle time compared with
    ''' the chosen minutes, so moving it to now restarts the count.
    ''' </summary>
    Dim StartMonitorTime As Date
    ''' <summary>
    ''' Processor time of the watched process at the last reading; any change from it counts as
    ''' activity.
    ''' </summary>
    Dim StartTotalProcessorTime As TimeSpan

#End Region

#Region "< Initialize >"

    ''' <summary>
    ''' Runs the startup checks in order and ends the whole program with End on any failed check:
    ''' wrong Windows version, another instance running, an "Expired" registration, a failed
    ''' password check, or an exception from these checks, whose message is shown first. Any
    ''' registration state other than "Registered" or "Expired" goes into the title as the days
    ''' left.
    ''' </summary>
    Private Sub InitRegisterPWD()
        If W7MPCL.DetectWindowsVersion.WindowsVersionOK = False Then
            End
        End If

        ' The title is the product name plus major and minor version, so version 2.3 gives "Name
        ' 2.3". This text is reused in the instance message and the tray tooltip.
        Me.Text = My.Application.Info.ProductName + " " + CStr(My.Application.Info.Version.Major) + "." + _
        CStr(My.Application.Info.Version.Minor)

        If W7MPCL.InstanceRunning.prevInstance() Then
            MessageBox.Show(Me.Text & " is running!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        End If

        Try
            Dim RegState As String = W7MPCL.MyClsDetermineRegister.DetermineRegistered

            If RegState <> "Registered" Then
                If RegState <> "Expired" Then
                    Me.Text = Me.Text & " (Unregistered - " & RegState & " days left)"
                Else
                    End
                End If
            End If

            If Not W7MPCL.DeterminePassword.DeterminePWD Then
                End
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message)
            End

        End Try


    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The checks run first, so a failed one ends the program before the list is filled.
        InitRegisterPWD()

        ' The _Total instance of "% Processor Time" gives the load across all processors.
        objPC.CategoryName = "Processor"
        objPC.CounterName = "% Processor Time"
        objPC.InstanceName = "_Total"

        GetAllApplication()
        cboShutdownType.Text = "Power Off"

        TSSLStatus.Text = "Status: Unwatch"
        livPrograms.Focus()

    End Sub

    Private Sub frmMain_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Minimizing moves the window to the tray icon; double-clicking the icon or MIShow brings
        ' it back.
        If Me.WindowState = FormWindowState.Minimized Then
            NotifyIcon1.Icon = Me.Icon
            NotifyIcon1.Text = Me.Text
            NotifyIcon1.Visible = True
            Me.Hide()
        End If
    End Sub

#End Region

#Region "< Start >"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The button text doubles as the state: "Watch" starts a watch, and any other text stops
        ' it.
        If btnOK.Text = "Watch" Then ReadyStart() Else ResetStatus()
    End Sub

    ''' <summary>
    ''' Locks the condition tabs and shutdown type, so the settings the tick reads stay fixed during
    ''' a watch, then hides the form to the tray.
    ''' </summary>
    Private Sub ReadyStart()
        blnStart = True
        btnOK.Text = "Stop"
        tcCondition.Enabled = False
        cboShutdownType.Enabled = False
        NotifyIcon1.Icon = Me.Icon
        NotifyIcon1.Text = Me.Text
        NotifyIcon1.Visible = True
        StartMonitorTime = Date.Now

        ' On the application tab the baseline is taken now. If the process has already exited, the
        ' old baseline is kept, and the tick treats the exited process as idle.
        If tcCondition.SelectedTab Is tcCondition.TabPages.Item(0) AndAlso Not objProcess.HasExited Then StartTotalProcessorTime = objProcess.TotalProcessorTime

        TSSLStatus.Text = "Status: Watching"
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Undoes ReadyStart but leaves the timer running, so the status readouts keep updating.
    ''' </summary>
    Private Sub ResetStatus()
        blnStart = False
        btnOK.Text = "Watch"
        tcCondition.Enabled = True
        cboShutdownType.Enabled = True
        NotifyIcon1.Visible = False
        TSSLStatus.Text = "Status: Unwatch"
        TSSLRemainSecond.Text = "Remain"
        Me.Show()
    End Sub

#End Region

#Region "< Shutdown condition >"

#Region "( Monitor the application to shutdown )"

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        livPrograms.Items.Clear()
        ' Keeps only the default image at index 0; the icons are added again.
        For i As Integer = ILFile.Images.Count - 1 To 1 Step -1
            ILFile.Images.RemoveAt(i)
        Next
        GetAllApplication()
    End Sub

    ''' <summary>
    ''' Adds one row per process not matched by BlnSystemProcess. Column 0 holds the module file
    ''' name, or the process name when the module can't be read, and column 1 holds the id that
    ''' livPrograms_SelectedIndexChanged reads back. Each found icon is appended to ILFile and its
    ''' row points at the last index; rows with no path or no icon use image 0.
    ''' </summary>
    Private Sub GetAllApplication()
        Dim ListStringArray(1) As String
        Dim objItem As ListViewItem
        Dim AstrPath As String
        Dim objProcess As Process

        For Each objProcess In Process.GetProcesses
            Try
                ListStringArray(0) = objProcess.MainModule.ModuleName
            Catch ex As Exception
                ' A process that has exited meanwhile has no name to read either, and is left out.
                Try
                    ListStringArray(0) = objProcess.ProcessName
                Catch
                    Continue For
                End Try

            End Try

            If BlnSystemProcess(ListStringArray(0)) = False Then

                ListStringArray(1) = objProcess.Id
                objItem = New ListViewItem(ListStringArray)

                Try
                    AstrPath = objProcess.MainModule.FileName
                Catch ex As Exception
                    AstrPath = ""
                End Try

                If AstrPath <> "" Then

                    Dim TIcon As Icon = W7MPCL.MyClsIcon.GetDefaultIcon(GetFilePath(AstrPath), W7MPCL.MyClsIcon.IconSize.SmallIcon, "")
                    If TIcon IsNot Nothing Then
                        ILFile.Images.Add(TIcon)
                        objItem.ImageIndex = ILFile.Images.Count - 1
                    Else
                        objItem.ImageIndex = 0
                    End If
                Else
                    objItem.ImageIndex = 0
                End If

                livPrograms.Items.Add(objItem)
            End If
        Next
        ' Selecting the top item raises SelectedIndexChanged, which picks that process and starts
        ' the timer.
        livPrograms.TopItem.Selected = True
    End Sub

    ''' <summary>
    ''' Matches the lowercased name whole against a fixed list, and matches are left out of the
    ''' program list. A name without extension, as ProcessName gives, matches only where it is
    ''' listed that way, like "idle" or "system".
    ''' </summary>
    Private Function BlnSystemProcess(ByVal ProcessName As String) As Boolean
        ProcessName = ProcessName.ToLower
        If ProcessName = "winlogon.exe" OrElse ProcessName = "svchost.exe" OrElse ProcessName = "spoolsv.exe" OrElse _
            ProcessName = "smss.exe" OrElse ProcessName = "services.exe" OrElse ProcessName = "lsass.exe" OrElse _
            ProcessName = "inetinfo.exe" OrElse ProcessName = "csrss.exe" OrElse ProcessName = "idle" OrElse ProcessName = "system" OrElse _
            ProcessName = "alg.exe" OrElse ProcessName = "mdm.exe" OrElse ProcessName = "explorer.exe" OrElse ProcessName = "wudfhost.exe" OrElse _
            ProcessName = "dwm.exe" OrElse ProcessName = "cftmon.exe" OrElse ProcessName = "dllhost.exe" OrElse ProcessName = "ehmsas.exe" OrElse _
            ProcessName = "ehtray.exe" OrElse ProcessName = "taskeng.exe" OrElse ProcessName = "slsvc.exe" OrElse ProcessName = "unsecapp.exe" OrElse _
            ProcessName = "wmiprvse.exe" OrElse ProcessName = "audiodg" OrElse ProcessName = "wininit.exe" OrElse ProcessName = "lsm.exe" OrElse _
            ProcessName = "conime" OrElse ProcessName = "usnsvc.exe" OrElse ProcessName = "ctfmon.exe" OrElse ProcessName = "dllhost" OrElse _
            ProcessName = "monitorshutdown.exe" Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub livPrograms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livPrograms.SelectedIndexChanged
        Try
            If livPrograms.SelectedItems.Count > 0 Then
                ' The id is parsed back from the second column and looked up again. A process that
                ' has gone away throws, and the catch reports it and disables the button.
                Dim TPID As Integer = CInt(livPrograms.SelectedItems.Item(0).SubItems(1).Text)
                objProcess = Process.GetProcessById(TPID)
                btnOK.Enabled = True
                ' The timer starts here rather than in ReadyStart, so the readouts update before a
                ' watch begins.
                Timer1.Enabled = True
            Else
                btnOK.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ResetStatus()
            btnOK.Enabled = False
        End Try
    End Sub

#End Region

#Region "( Processing )"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is stopped during the body and restarted only at the end, so the DoEvents
        ' calls can't start a second tick inside this one. After an error it stays stopped.
        Timer1.Enabled = False
        Try
            ' First tab: shut down only during a watch, when the process has used no new CPU time,
            ' or has exited, for at least the set minutes.
            If tcCondition.SelectedTab Is tcCondition.TabPages.Item(0) Then
                ' The baseline is the processor time last read, so any CPU time used since then
                ' keeps this false. An application that has exited uses none.
                If blnStart = True AndAlso (objProcess.HasExited OrElse objProcess.TotalProcessorTime = StartTotalProcessorTime) AndAlso Date.Now.Subtract(StartMonitorTime).TotalMinutes >= Convert.ToDouble(nudMonitorApplication.Value) Then
                    ' The shutdown type is passed in double quotes, so "Power Off" stays one
                    ' argument with its space.
                    Process.Start("ShutDownCommand.exe", """" & cboShutdownType.Text & """")
                    ResetStatus()
                ElseIf Not objProcess.HasExited Then
                    Dim UsedProcessorTime As TimeSpan = objProcess.TotalProcessorTime
                    If livPrograms.SelectedItems.Count > 0 Then TSSLTotalProcessorTime.Text = livPrograms.SelectedItems.Item(0).Text.Split(".")(0) & " Processor Time: " & UsedProcessorTime.TotalSeconds.ToString
                    ' CPU time used since the baseline starts the count again from a new baseline.
                    If UsedProcessorTime <> StartTotalProcessorTime Then
                        StartTotalProcessorTime = UsedProcessorTime
                        StartMonitorTime = Date.Now
                    End If
                End If

                If blnStart = True Then
                    ' Remaining seconds are the set minutes times 60 less the seconds since
                    ' StartMonitorTime; for example, 5 minutes with 200 s passed gives 100.
                    Dim RemainSecond As Integer = CInt(Convert.ToDouble(nudMonitorApplication.Value * 60) - Date.Now.Subtract(StartMonitorTime).TotalSeconds)
                    TSSLRemainSecond.Text = "Remain: " & RemainSecond & "s"
                    Application.DoEvents()
                    ' Beeps on every tick once 60 or fewer seconds remain.
                    If RemainSecond <= 60 Then Console.Beep()
                End If
            ElseIf tcCondition.SelectedTab Is tcCondition.TabPages.Item(1) Then
                ' Second tab: shut down once the load has stayed below the usage threshold for the
                ' set minutes. The counter is read only when this branch doesn't fire.
                If blnStart = True AndAlso Date.Now.Subtract(StartMonitorTime).TotalMinutes >= Convert.ToDouble(nudTotalCPUTime.Value) Then
                    Process.Start("ShutDownCommand.exe", """" & cboShutdownType.Text & """")
                    ResetStatus()
                Else
                    ' CByte rounds the percentage to a whole number, so 37.6 becomes 38 before it
                    ' is compared with the threshold, and reaching the threshold restarts the
                    ' count.
                    Dim i As Byte = CByte(objPC.NextValue)
                    TSSLTotalCPUUsage.Text = "Total CPU Usage: " & i.ToString & "%"
                    If i >= nudTotalCPUUsage.Value Then StartMonitorTime = Date.Now
                End If

                If blnStart = True Then
                    Dim RemainSecond As Integer = CInt(Convert.ToDouble(nudTotalCPUTime.Value * 60) - Date.Now.Subtract(StartMonitorTime).TotalSeconds)
                    TSSLRemainSecond.Text = "Remain: " & RemainSecond & "s"
                    Application.DoEvents()
                    If RemainSecond <= 60 Then Console.Beep()
                End If
            End If
            ' Extra condition on either tab: recent keyboard or mouse input restarts the count.
            If chkLastInput.Checked Then
                If blnStart = True Then
                    Dim intLastInputTicks As Integer = 0
                    Dim intTickCount As Integer = Environment.TickCount
                    Dim intIdleTime As Integer = 0
                    Dim objLastInput As New LASTINPUTINFO
                    ' cbSize must hold the structure size before GetLastInputInfo, which fills
                    ' dwTime with the tick count of the last input.
                    objLastInput.cbSize = Runtime.InteropServices.Marshal.SizeOf(objLastInput)
                    objLastInput.dwTime = 0
                    ' If the call fails, the idle time stays 0 and the count restarts.
                    If GetLastInputInfo(objLastInput) Then
                        intLastInputTicks = objLastInput.dwTime
                        intIdleTime = intTickCount - intLastInputTicks   ' milliseconds of idle
                    End If
                    ' CInt rounds half to even, so idle times up to 500 ms give 0 and restart the
                    ' count, and 1500 ms gives 2.
                    If CInt(intIdleTime / 1000) = 0 Then
                        StartMonitorTime = Date.Now
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ResetStatus()
            Exit Sub
        End Try
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows only the status readout that belongs to the selected tab.
    ''' </summary>
    Private Sub tcCondition_Click(sender As Object, e As EventArgs) Handles tcCondition.Click
        If tcCondition.SelectedTab Is tcCondition.TabPages.Item(0) Then
            TSSLTotalProcessorTime.Visible = True
            TSSLTotalCPUUsage.Visible = False
        Else
            TSSLTotalProcessorTime.Visible = False
            TSSLTotalCPUUsage.Visible = True
        End If
    End Sub

#End Region

#End Region

#Region "< Other >"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        ' Hides the tray icon again; MIShow shows the form but leaves the icon visible.
        NotifyIcon1.Visible = False
        Me.Show()
    End Sub

    Private Sub MIShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MIShow.Click
        Me.Show()
    End Sub

    Private Sub MIQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MIQuit.Click
        Me.Close()
    End Sub

#End Region

End Class
