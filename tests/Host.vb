''' <summary>
''' Tests.exe runs App.exe in a child process as it starts, behind the licence stand-in, which the
''' test's own call lets through. App.exe runs in its own application domain, so it is the entry
''' assembly there (App reads its title from it). With CLICK set, that button of the main window is
''' clicked once it has loaded.
''' </summary>
Public Module Host
    Public Sub Main(ByVal args() As String)
        Dim domain As AppDomain = AppDomain.CreateDomain("App")
        domain.SetData("click", Environment.GetEnvironmentVariable("CLICK"))
        domain.DoCallBack(AddressOf LetThrough)
        domain.ExecuteAssembly(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App.exe"), args)
    End Sub

    Private Sub LetThrough()
        W7MPCL.MyClsDetermineRegister.Answer = "Registered"
        Dim item As String = CStr(AppDomain.CurrentDomain.GetData("click"))
        If item = "" Then Return
        Dim timer As New Timer With {.Interval = 500, .Enabled = True}
        AddHandler timer.Tick, Sub()
                                   Dim form As Form = Application.OpenForms.OfType(Of LogonBackgroundChanger.frmMain)().FirstOrDefault()
                                   If form Is Nothing Then Return
                                   timer.Stop()
                                   form.GetType().GetProperty(item, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form).PerformClick()
                               End Sub
    End Sub
End Module
