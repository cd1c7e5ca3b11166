' The maker's shared class library: the start checks of its programs.

Public Class DetectWindowsVersion
    ''' <summary>Windows 7 or later; the stand-in host (Unix under Mono) counts as a supported Windows.</summary>
    Public Shared Function WindowsVersionOK() As Boolean
        Dim os As OperatingSystem = Environment.OSVersion
        Return os.Platform = PlatformID.Unix OrElse (os.Platform = PlatformID.Win32NT AndAlso os.Version >= New Version(6, 1))
    End Function
End Class

Public Class InstanceRunning
    ''' <summary>True when another process of the same program is running.</summary>
    Public Shared Function InstanceRunning() As Boolean
        Dim current As Process = Process.GetCurrentProcess()
        Return Process.GetProcessesByName(current.ProcessName).Any(Function(p) p.Id <> current.Id)
    End Function

    Public Shared Function prevInstance() As Boolean
        Return InstanceRunning()
    End Function
End Class

' Licence stand-in: the licence server can't be reached, so every program counts as "Expired".
' Only a test's own call (Answer is Friend, seen by the Tests assembly alone) sets another answer.
Public Class MyClsDetermineRegister
    Friend Shared Answer As String = "Expired"

    ''' <summary>"Registered", "Expired" or the number of trial days left.</summary>
    Public Shared Function DetermineRegistered() As String
        Return Answer
    End Function
End Class

Public Class DeterminePassword
    Public Const SettingsPath As String = "Software\W7MPCL"

    ''' <summary>True when no password is kept, otherwise when the user types it.</summary>
    Public Shared Function DeterminePWD() As Boolean
        Dim password As String = MyClsREG_SZ.GetRegValue(Registry.CurrentUser, SettingsPath, "Password", "")
        If password = "" Then Return True
        Return InputBox("Password:", "Password") = password
    End Function
End Class

Public Class RegisterPWDOK
    ''' <summary>False when expired; a trial adds the days left to the form's title.</summary>
    Public Shared Function RegisteredAndPasswordOK(ByVal form As Form) As Boolean
        Dim state As String = MyClsDetermineRegister.DetermineRegistered()
        If state = "Expired" Then Return False
        If state <> "Registered" Then form.Text = form.Text & " (Unregistered - " & state & " days left)"
        Return DeterminePassword.DeterminePWD()
    End Function
End Class
