' Counts down seconds in a topmost bottom-right alert, then runs the chosen power action through
' W7MPCL.Shutdown before ending the process. The constructor stores the action name and start
' count before InitForm, which shows both. OK and the close button only hide the window, so the
' countdown keeps running; Cancel exits the application, the only way here to stop the action.
Imports W7MPCL
Public Class frmShutdownPopWindow

    ''' <summary>
    ''' Compared in lower case with fixed phrases in Timer1_Tick; a name matching none ends the
    ''' process with no action.
    ''' </summary>
    Private STType As String
    Private intRemainSec As Short

    Public Sub New(ByVal ShutdownType As String, ByVal remainSec As Short)
        Me.InitializeComponent()
        Me.STType = ShutdownType
        Me.intRemainSec = remainSec
        Me.InitForm()
    End Sub
    Private Sub InitForm()
        Dim wind As Rectangle = Screen.GetWorkingArea(Me)
        Me.Location = New Point(wind.Right - Me.Width, wind.Bottom - Me.Height)
        Me.AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.BottomToTop
        Me.TopMost = True
        Me.lblTip.Text = "Will " & Me.STType & ", please save your works..."
        ' The label, not intRemainSec, holds the live count from here on.
        Me.lblRemainSec.Text = Me.intRemainSec
        Me.Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Timer1.Enabled = False
        ' The label holds the countdown. It triggers the action at 0, or at the first tick from a
        ' start at 0 or below.
        Me.lblRemainSec.Text = CInt(Me.lblRemainSec.Text) - 1
        If CInt(Me.lblRemainSec.Text) <= 0 Then
            ' For example, "Restart" becomes "restart" and selects Reboot.
            Select Case Me.STType.ToLower
                Case "power off" : Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.PowerOff, True)
                Case "turn off" : Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.ShutDown, True)
                Case "restart" : Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.Reboot, True)
                Case "logoff" : Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.LogOff, True)
                Case "hibernate" : Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.Hibernate, True)
                Case "stand by" : Shutdown.ExitWindows(W7MPCL.Shutdown.RestartOptions.Suspend, True)
                Case "lock workstation" : Shutdown.LockSystem()
            End Select
            End
        End If
        ' Reached only while the count is above zero, because End stops the process otherwise.
        Me.Timer1.Enabled = True
    End Sub

    Private Sub llCancel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCancel.LinkClicked
        Application.Exit()
    End Sub

    Private Sub llOK_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llOK.LinkClicked
        Me.Hide()
    End Sub

    Private Sub frmShutdownPopWindow_CloseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CloseButtonClick
        Me.Hide()
    End Sub
End Class
