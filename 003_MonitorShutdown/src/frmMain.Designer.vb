<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label8 As Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ILFile = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MIShow = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MIQuit = New System.Windows.Forms.MenuItem()
        Me.chkLastInput = New System.Windows.Forms.CheckBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TSSLStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSLRemainSecond = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSLTotalCPUUsage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSLTotalProcessorTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboShutdownType = New System.Windows.Forms.ComboBox()
        Me.tcCondition = New System.Windows.Forms.TabControl()
        Me.tpMonitorApplication = New System.Windows.Forms.TabPage()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.livPrograms = New System.Windows.Forms.ListView()
        Me.CHProgramName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CHID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudMonitorApplication = New System.Windows.Forms.NumericUpDown()
        Me.tpMonitorSystem = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudTotalCPUUsage = New System.Windows.Forms.NumericUpDown()
        Me.nudTotalCPUTime = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        Me.tcCondition.SuspendLayout()
        Me.tpMonitorApplication.SuspendLayout()
        CType(Me.nudMonitorApplication, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMonitorSystem.SuspendLayout()
        CType(Me.nudTotalCPUUsage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalCPUTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ILFile
        '
        Me.ILFile.ImageStream = CType(resources.GetObject("ILFile.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ILFile.TransparentColor = System.Drawing.Color.Transparent
        Me.ILFile.Images.SetKeyName(0, "")
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(15, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(505, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Use this screen to specify that if a specific application or system stops using CP" & _
    "U resources for a certain period of time, Vista should be shutdown."
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Enabled = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(426, 421)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(94, 27)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Watch"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenu = Me.ContextMenu1
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MIShow, Me.MenuItem1, Me.MIQuit})
        '
        'MIShow
        '
        Me.MIShow.Index = 0
        Me.MIShow.Text = "显示主窗口"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'MIQuit
        '
        Me.MIQuit.Index = 2
        Me.MIQuit.Text = "退出"
        '
        'chkLastInput
        '
        Me.chkLastInput.AutoSize = True
        Me.chkLastInput.Checked = True
        Me.chkLastInput.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLastInput.Location = New System.Drawing.Point(26, 391)
        Me.chkLastInput.Name = "chkLastInput"
        Me.chkLastInput.Size = New System.Drawing.Size(336, 19)
        Me.chkLastInput.TabIndex = 5
        Me.chkLastInput.Text = "At the same time there is no input of keyboard and mouse "
        Me.chkLastInput.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSLStatus, Me.TSSLRemainSecond, Me.TSSLTotalCPUUsage, Me.TSSLTotalProcessorTime})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 454)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(535, 26)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TSSLStatus
        '
        Me.TSSLStatus.AutoSize = False
        Me.TSSLStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.TSSLStatus.Name = "TSSLStatus"
        Me.TSSLStatus.Size = New System.Drawing.Size(100, 21)
        Me.TSSLStatus.Text = "Status"
        Me.TSSLStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TSSLRemainSecond
        '
        Me.TSSLRemainSecond.AutoSize = False
        Me.TSSLRemainSecond.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.TSSLRemainSecond.Name = "TSSLRemainSecond"
        Me.TSSLRemainSecond.Size = New System.Drawing.Size(100, 21)
        Me.TSSLRemainSecond.Text = "Remain"
        Me.TSSLRemainSecond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TSSLTotalCPUUsage
        '
        Me.TSSLTotalCPUUsage.AutoSize = False
        Me.TSSLTotalCPUUsage.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.TSSLTotalCPUUsage.Name = "TSSLTotalCPUUsage"
        Me.TSSLTotalCPUUsage.Size = New System.Drawing.Size(130, 21)
        Me.TSSLTotalCPUUsage.Text = "Total CPU Usage"
        Me.TSSLTotalCPUUsage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TSSLTotalCPUUsage.Visible = False
        '
        'TSSLTotalProcessorTime
        '
        Me.TSSLTotalProcessorTime.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.TSSLTotalProcessorTime.Name = "TSSLTotalProcessorTime"
        Me.TSSLTotalProcessorTime.Size = New System.Drawing.Size(92, 21)
        Me.TSSLTotalProcessorTime.Text = "Processor Time"
        Me.TSSLTotalProcessorTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 15)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Shutdown Type"
        '
        'cboShutdownType
        '
        Me.cboShutdownType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShutdownType.FormattingEnabled = True
        Me.cboShutdownType.Items.AddRange(New Object() {"Power Off", "Turn Off", "Restart", "Logoff", "Hibernate", "Stand By"})
        Me.cboShutdownType.Location = New System.Drawing.Point(114, 59)
        Me.cboShutdownType.Name = "cboShutdownType"
        Me.cboShutdownType.Size = New System.Drawing.Size(121, 23)
        Me.cboShutdownType.TabIndex = 15
        '
        'tcCondition
        '
        Me.tcCondition.Controls.Add(Me.tpMonitorApplication)
        Me.tcCondition.Controls.Add(Me.tpMonitorSystem)
        Me.tcCondition.Location = New System.Drawing.Point(11, 99)
        Me.tcCondition.Name = "tcCondition"
        Me.tcCondition.SelectedIndex = 0
        Me.tcCondition.Size = New System.Drawing.Size(513, 284)
        Me.tcCondition.TabIndex = 18
        '
        'tpMonitorApplication
        '
        Me.tpMonitorApplication.Controls.Add(Me.btnRefresh)
        Me.tpMonitorApplication.Controls.Add(Me.livPrograms)
        Me.tpMonitorApplication.Controls.Add(Me.Label2)
        Me.tpMonitorApplication.Controls.Add(Me.Label3)
        Me.tpMonitorApplication.Controls.Add(Me.nudMonitorApplication)
        Me.tpMonitorApplication.Location = New System.Drawing.Point(4, 24)
        Me.tpMonitorApplication.Name = "tpMonitorApplication"
        Me.tpMonitorApplication.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMonitorApplication.Size = New System.Drawing.Size(505, 256)
        Me.tpMonitorApplication.TabIndex = 0
        Me.tpMonitorApplication.Text = "Monitor the application to shutdown"
        Me.tpMonitorApplication.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.Location = New System.Drawing.Point(392, 188)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(93, 27)
        Me.btnRefresh.TabIndex = 12
        Me.btnRefresh.Text = "Refresh"
        '
        'livPrograms
        '
        Me.livPrograms.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHProgramName, Me.CHID})
        Me.livPrograms.FullRowSelect = True
        Me.livPrograms.Location = New System.Drawing.Point(16, 15)
        Me.livPrograms.Name = "livPrograms"
        Me.livPrograms.Size = New System.Drawing.Size(355, 200)
        Me.livPrograms.SmallImageList = Me.ILFile
        Me.livPrograms.TabIndex = 10
        Me.livPrograms.UseCompatibleStateImageBehavior = False
        Me.livPrograms.View = System.Windows.Forms.View.Details
        '
        'CHProgramName
        '
        Me.CHProgramName.Text = "Application (Process)"
        Me.CHProgramName.Width = 321
        '
        'CHID
        '
        Me.CHID.Text = "ID"
        Me.CHID.Width = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 227)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(364, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Shutdown when the selected application do not use CPU more than"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(431, 228)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 15)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Minutes"
        '
        'nudMonitorApplication
        '
        Me.nudMonitorApplication.Location = New System.Drawing.Point(380, 224)
        Me.nudMonitorApplication.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudMonitorApplication.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMonitorApplication.Name = "nudMonitorApplication"
        Me.nudMonitorApplication.Size = New System.Drawing.Size(46, 23)
        Me.nudMonitorApplication.TabIndex = 13
        Me.nudMonitorApplication.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudMonitorApplication.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'tpMonitorSystem
        '
        Me.tpMonitorSystem.Controls.Add(Me.Label8)
        Me.tpMonitorSystem.Controls.Add(Me.Label4)
        Me.tpMonitorSystem.Controls.Add(Me.Label6)
        Me.tpMonitorSystem.Controls.Add(Me.nudTotalCPUUsage)
        Me.tpMonitorSystem.Controls.Add(Me.nudTotalCPUTime)
        Me.tpMonitorSystem.Controls.Add(Me.Label5)
        Me.tpMonitorSystem.Location = New System.Drawing.Point(4, 24)
        Me.tpMonitorSystem.Name = "tpMonitorSystem"
        Me.tpMonitorSystem.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMonitorSystem.Size = New System.Drawing.Size(505, 256)
        Me.tpMonitorSystem.TabIndex = 1
        Me.tpMonitorSystem.Text = "Monitor System to shutdown"
        Me.tpMonitorSystem.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(354, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 15)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "%,"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(54, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 15)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "and the duration more than"
        '
        'nudTotalCPUUsage
        '
        Me.nudTotalCPUUsage.Location = New System.Drawing.Point(301, 25)
        Me.nudTotalCPUUsage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTotalCPUUsage.Name = "nudTotalCPUUsage"
        Me.nudTotalCPUUsage.Size = New System.Drawing.Size(48, 23)
        Me.nudTotalCPUUsage.TabIndex = 20
        Me.nudTotalCPUUsage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTotalCPUUsage.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'nudTotalCPUTime
        '
        Me.nudTotalCPUTime.Location = New System.Drawing.Point(210, 50)
        Me.nudTotalCPUTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudTotalCPUTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTotalCPUTime.Name = "nudTotalCPUTime"
        Me.nudTotalCPUTime.Size = New System.Drawing.Size(46, 23)
        Me.nudTotalCPUTime.TabIndex = 18
        Me.nudTotalCPUTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTotalCPUTime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(260, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 15)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "minutes"
        '
        'btnClose
        '
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(326, 421)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(94, 27)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Close"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(37, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(258, 15)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Shutdown when system CPU useage lower than"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(535, 480)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tcCondition)
        Me.Controls.Add(Me.cboShutdownType)
        Me.Controls.Add(Me.chkLastInput)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tcCondition.ResumeLayout(False)
        Me.tpMonitorApplication.ResumeLayout(False)
        Me.tpMonitorApplication.PerformLayout()
        CType(Me.nudMonitorApplication, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMonitorSystem.ResumeLayout(False)
        Me.tpMonitorSystem.PerformLayout()
        CType(Me.nudTotalCPUUsage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalCPUTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MIShow As System.Windows.Forms.MenuItem
    Friend WithEvents MIQuit As System.Windows.Forms.MenuItem
    Friend WithEvents ILFile As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents chkLastInput As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TSSLTotalCPUUsage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSLTotalProcessorTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboShutdownType As System.Windows.Forms.ComboBox
    Friend WithEvents TSSLStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSLRemainSecond As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tcCondition As System.Windows.Forms.TabControl
    Friend WithEvents tpMonitorApplication As System.Windows.Forms.TabPage
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents livPrograms As System.Windows.Forms.ListView
    Friend WithEvents CHProgramName As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHID As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudMonitorApplication As System.Windows.Forms.NumericUpDown
    Friend WithEvents tpMonitorSystem As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudTotalCPUUsage As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTotalCPUTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
