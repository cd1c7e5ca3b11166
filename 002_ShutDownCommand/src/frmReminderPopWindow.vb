' Shows a topmost alert sliding up at the bottom-right of the working area, loads its message from
' the ShutdownTip entry under Remembrancer in Config.xml beside the executable, and repeats a
' clock sound until dismissed; closing it by any means exits the whole application.
Imports W7MPCL

Public Class frmReminderPopWindow
    Private ConfigFile As String = Application.StartupPath + "\Config.xml"
    Public Sub New()
        Me.InitializeComponent()
        Me.InitForm()
    End Sub

    Private Sub InitForm()
        Dim wind As Rectangle = Screen.GetWorkingArea(Me)
        Me.Location = New Point(wind.Right - Me.Width, wind.Bottom - Me.Height)
        Me.AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.BottomToTop
        Me.TopMost = True
        Try
            Me.txtTip.Text = W7MPCL.MyClsAccessINI.INIRead(Me.ConfigFile, "Remembrancer", "ShutdownTip")
        Catch ex As Exception
        End Try
        Me.Timer1.Enabled = True
    End Sub

    Private Sub llOK_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llOK.LinkClicked
        Me.Close()
    End Sub

    Private Sub frmReminderPopWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Play blocks until the sound ends, so the timer is paused meanwhile and restarted after,
        ' so each next interval is counted only from the end of the previous playback.
        Me.Timer1.Enabled = False
        My.Computer.Audio.Play(My.Resources.CLOCK_CH, AudioPlayMode.WaitToComplete)
        Me.Timer1.Enabled = True
    End Sub

End Class
