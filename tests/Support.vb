<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the programs' folder, child processes, the message loop, dialogs,
''' private state and xdotool.
''' </summary>
Public Module Support
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Runs a program of the folder as a user starts it, and user's actions meanwhile; returns its
    ''' exit code and what it printed.
    ''' </summary>
    Public Function Run(ByVal program As String, ByVal arguments As String, Optional ByVal user As Action = Nothing,
                        Optional ByVal click As String = "") As (Code As Integer, Output As String)
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(Folder, program) & """ " & arguments) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Folder}
        info.EnvironmentVariables("CLICK") = click
        Using child As Process = Process.Start(info)
            Dim output As Threading.Tasks.Task(Of String) = child.StandardOutput.ReadToEndAsync()
            If user IsNot Nothing Then user()
            If Not child.WaitForExit(30000) Then
                child.Kill()
                Throw New TimeoutException(program & " " & arguments & " did not end")
            End If
            Return (child.ExitCode, output.Result)
        End Using
    End Function

    ''' <summary>Runs the message loop until done or the seconds are over.</summary>
    Public Function Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Double = 5) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If done() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Date.Now < deadline
        Return False
    End Function

    ''' <summary>
    ''' Runs action and hands each modal window it opens (a message box is one under Mono) to
    ''' answer; returns the message boxes' texts.
    ''' </summary>
    Public Function Answering(ByVal answer As Action(Of Form), ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                                           If dialog.GetType().Name = "MessageBoxForm" Then texts.Add(CStr(PrivateField(dialog, "msgbox_text")))
                                           answer(dialog)
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

    Public Function Answering(ByVal result As DialogResult, ByVal action As Action) As List(Of String)
        Return Answering(Sub(dialog) dialog.DialogResult = result, action)
    End Function

    Public Function PrivateField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Public Sub SetPrivateField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    ''' <summary>Keyboard and mouse input on the X display, as a user makes it.</summary>
    Public Function Xdotool(ByVal arguments As String) As Boolean
        Using tool As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            If Not tool.WaitForExit(20000) Then tool.Kill()
            Return tool.HasExited AndAlso tool.ExitCode = 0
        End Using
    End Function

    Public Function Shows(ByVal text As String) As Boolean
        Return Xdotool("search --onlyvisible --name ""^" & text & "$""")
    End Function

    ''' <summary>Clicks at x, y from the window with that text, once it shows; under Mono each control is one.</summary>
    Public Sub ClickOn(ByVal text As String, ByVal x As Integer, ByVal y As Integer)
        Xdotool("search --sync --onlyvisible --name ""^" & text & "$"" mousemove --window %1 -- " & x & " " & y & " click 1")
    End Sub

    ''' <summary>What the code prints to the console meanwhile.</summary>
    Public Function Printed(ByVal action As Action) As String
        Dim saved As TextWriter = Console.Out
        Dim writer As New StringWriter()
        Console.SetOut(writer)
        Try
            action()
        Finally
            Console.SetOut(saved)
        End Try
        Return writer.ToString()
    End Function
End Module
