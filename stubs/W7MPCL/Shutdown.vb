' Stand-in for Windows' shutdown, log-off, suspend and lock calls: each prints one line naming the
' action to standard output and leaves this machine as it is.

Public Class Shutdown
    Public Enum RestartOptions
        LogOff
        PowerOff
        Reboot
        ShutDown
        Suspend
        Hibernate
        Standby
    End Enum

    Public Shared Sub ExitWindows(ByVal how As RestartOptions, ByVal force As Boolean)
        Console.WriteLine("ExitWindows " & how.ToString() & " force=" & force.ToString())
    End Sub

    Public Shared Sub LockSystem()
        Console.WriteLine("LockSystem")
    End Sub
End Class
