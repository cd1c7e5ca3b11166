''' <summary>
''' Chooses an action from the command-line arguments. Exactly two arguments open the shutdown
''' pop-up with the first as text and the second converted to Short. Any other non-zero count
''' matches the first argument, ignoring case, either to show the reminder window or to call
''' W7MPCL.Shutdown. Any exception, such as a failed CShort, is swallowed and the program ends.
''' </summary>
Module subMain
    <STAThread()> _
    Public Sub Main(ByVal comArg() As String)
        Application.EnableVisualStyles()
        ' With no arguments nothing runs and the process exits at once.
        If comArg.Length <> 0 Then
            Try
                If comArg.Length = 2 Then
                    Dim PopWin As New frmShutdownPopWindow(comArg(0), CShort(comArg(1)))
                    PopWin.Show()
                    ' Run with no main form keeps the message loop alive until Application.Exit is
                    ' called, not merely when the window closes.
                    Application.Run()
                Else
                    ' For example, "Restart" becomes "restart"; unmatched words do nothing.
                    Select Case comArg(0).ToLower()
                        Case "reminder"
                            Application.DoEvents()
                            Dim Win As New frmReminderPopWindow()
                            Win.Show()
                            Application.Run()
                        Case "power off"
                            W7MPCL.Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.PowerOff, True)
                        Case "turn off"
                            W7MPCL.Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.ShutDown, True)
                        Case "restart"
                            W7MPCL.Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.Reboot, True)
                        Case "logoff"
                            W7MPCL.Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.LogOff, True)
                        Case "hibernate"
                            W7MPCL.Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.Hibernate, True)
                        Case "stand by"
                            W7MPCL.Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.Standby, True)
                        Case "lock workstation"
                            W7MPCL.Shutdown.LockSystem()
                    End Select
                End If
            Catch ex As Exception
                'Do nothing
            End Try

        End If
    End Sub

End Module
