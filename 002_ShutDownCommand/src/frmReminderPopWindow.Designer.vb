<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReminderPopWindow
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReminderPopWindow))
        Me.llOK = New System.Windows.Forms.LinkLabel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'llOK
        '
        Me.llOK.BackColor = System.Drawing.Color.Transparent
        Me.llOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.llOK.Image = CType(resources.GetObject("llOK.Image"), System.Drawing.Image)
        Me.llOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.llOK.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.llOK.LinkColor = System.Drawing.SystemColors.ControlText
        Me.llOK.Location = New System.Drawing.Point(175, 157)
        Me.llOK.Name = "llOK"
        Me.llOK.Size = New System.Drawing.Size(76, 29)
        Me.llOK.TabIndex = 17
        Me.llOK.TabStop = True
        Me.llOK.Text = "I Known!"
        Me.llOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'txtTip
        '
        Me.txtTip.BackColor = System.Drawing.SystemColors.Window
        Me.txtTip.Location = New System.Drawing.Point(16, 35)
        Me.txtTip.Multiline = True
        Me.txtTip.Name = "txtTip"
        Me.txtTip.ReadOnly = True
        Me.txtTip.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTip.Size = New System.Drawing.Size(244, 113)
        Me.txtTip.TabIndex = 18
        '
        'frmReminderPopWindow
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.BackColor2 = System.Drawing.Color.White
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.CaptionImage = CType(resources.GetObject("$this.CaptionImage"), System.Drawing.Image)
        Me.CaptionText = "Windows 7 Manager Auto Reminder"
        Me.ClientSize = New System.Drawing.Size(272, 195)
        Me.Controls.Add(Me.txtTip)
        Me.Controls.Add(Me.llOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmReminderPopWindow"
        Me.Style = DevComponents.DotNetBar.eBallonStyle.Alert
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents llOK As System.Windows.Forms.LinkLabel

End Class
