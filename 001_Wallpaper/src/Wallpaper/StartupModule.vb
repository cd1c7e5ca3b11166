' Entry point that decides from the command line how the main form starts, then runs the message
' loop. With no arguments the form is shown normally, with -silence it is shown invisibly and
' RunHidden is set, and any other first argument ends the process.
Namespace Wallpaper

    Module StartupModule
        ''' <summary>
        ''' Set before the form is constructed, so it is already True when any form code runs.
        ''' </summary>
        Public RunHidden As Boolean = False

        ''' <summary>
        ''' WinForms and the WPF imaging types used in ImageTools need a single-threaded apartment.
        ''' </summary>
        <STAThread()>
        Public Sub Main(ByVal args() As String)
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            W7MPCL.DotNetBarColorSchemeType.SetDotNetBarColorSchemeStyle(New DevComponents.DotNetBar.StyleManager())
            If args.Length = 0 Then
                Dim uf As New LogonBackgroundChanger.frmMain
                uf.Show()
            Else
                ' Matched case-insensitively, and only the first argument is examined.
                If args(0).ToLower = "-silence" Then
                    RunHidden = True
                    Dim uf As New LogonBackgroundChanger.frmMain
                    uf.Opacity = 0
                    uf.WindowState = FormWindowState.Minimized
                    uf.ShowInTaskbar = False
                    uf.Show()
                Else
                    End
                End If

            End If
            ' Run is called without a form, so closing the form does not by itself end this loop.
            Application.Run()
        End Sub
    End Module
End Namespace
