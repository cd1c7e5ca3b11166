<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShutdownPopWindow
    Inherits DevComponents.DotNetBar.Balloon

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents lblRemainSec As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents llCancel As System.Windows.Forms.LinkLabel
    Friend WithEvents llOK As System.Windows.Forms.LinkLabel

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShutdownPopWindow))
        Me.lblTip = New System.Windows.Forms.Label
        Me.lblRemainSec = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.llCancel = New System.Windows.Forms.LinkLabel
        Me.llOK = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'lblTip
        '
        Me.lblTip.BackColor = System.Drawing.Color.Transparent
        Me.lblTip.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTip.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTip.Location = New System.Drawing.Point(17, 28)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(208, 38)
        Me.lblTip.TabIndex = 11
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRemainSec
        '
        Me.lblRemainSec.BackColor = System.Drawing.Color.Transparent
        Me.lblRemainSec.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.lblRemainSec.ForeColor = System.Drawing.Color.Chocolate
        Me.lblRemainSec.Location = New System.Drawing.Point(14, 66)
        Me.lblRemainSec.Name = "lblRemainSec"
        Me.lblRemainSec.Size = New System.Drawing.Size(208, 30)
        Me.lblRemainSec.TabIndex = 12
        Me.lblRemainSec.Text = "Remain"
        Me.lblRemainSec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'llCancel
        '
        Me.llCancel.BackColor = System.Drawing.Color.Transparent
        Me.llCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.llCancel.Image = CType(resources.GetObject("llCancel.Image"), System.Drawing.Image)
        Me.llCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.llCancel.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.llCancel.LinkColor = System.Drawing.SystemColors.ControlText
        Me.llCancel.Location = New System.Drawing.Point(26, 96)
        Me.llCancel.Name = "llCancel"
        Me.llCancel.Size = New System.Drawing.Size(60, 30)
        Me.llCancel.TabIndex = 15
        Me.llCancel.TabStop = True
        Me.llCancel.Text = "Abort"
        Me.llCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'llOK
        '
        Me.llOK.BackColor = System.Drawing.Color.Transparent
        Me.llOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.llOK.Image = CType(resources.GetObject("llOK.Image"), System.Drawing.Image)
        Me.llOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.llOK.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.llOK.LinkColor = System.Drawing.SystemColors.ControlText
        Me.llOK.Location = New System.Drawing.Point(134, 96)
        Me.llOK.Name = "llOK"
        Me.llOK.Size = New System.Drawing.Size(74, 30)
        Me.llOK.TabIndex = 16
        Me.llOK.TabStop = True
        Me.llOK.Text = "I Known"
        Me.llOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmShutdownPopWindow
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.BackColor2 = System.Drawing.Color.White
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.CaptionImage = CType(resources.GetObject("$this.CaptionImage"), System.Drawing.Image)
        Me.CaptionText = "Windows 7 Manager Shutdown"
        Me.ClientSize = New System.Drawing.Size(243, 134)
        Me.Controls.Add(Me.llOK)
        Me.Controls.Add(Me.llCancel)
        Me.Controls.Add(Me.lblRemainSec)
        Me.Controls.Add(Me.lblTip)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmShutdownPopWindow"
        Me.Style = DevComponents.DotNetBar.eBallonStyle.Alert
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
