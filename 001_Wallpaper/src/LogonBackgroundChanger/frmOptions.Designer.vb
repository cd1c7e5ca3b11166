Namespace LogonBackgroundChanger
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RandomOrderBox = New System.Windows.Forms.CheckBox()
        Me.BingImportBox = New System.Windows.Forms.CheckBox()
        Me.DuplicateNamesBox = New System.Windows.Forms.CheckBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CancelOptionsButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RandomOrderBox
        '
        Me.RandomOrderBox.AutoSize = True
        Me.RandomOrderBox.Location = New System.Drawing.Point(12, 12)
        Me.RandomOrderBox.Name = "chkRandom"
        Me.RandomOrderBox.TabIndex = 0
        Me.RandomOrderBox.Text = "Bilder in zufälliger Reihenfolge wechseln"
        '
        'BingImportBox
        '
        Me.BingImportBox.AutoSize = True
        Me.BingImportBox.Location = New System.Drawing.Point(12, 40)
        Me.BingImportBox.Name = "chkBingImport"
        Me.BingImportBox.TabIndex = 1
        Me.BingImportBox.Text = "Bilder von Bing Desktop bei jedem Start hinzufügen"
        '
        'DuplicateNamesBox
        '
        Me.DuplicateNamesBox.AutoSize = True
        Me.DuplicateNamesBox.Location = New System.Drawing.Point(12, 68)
        Me.DuplicateNamesBox.Name = "chkDuplicateNames"
        Me.DuplicateNamesBox.TabIndex = 2
        Me.DuplicateNamesBox.Text = "Doppelte Dateinamen erlauben"
        '
        'OKButton
        '
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.Location = New System.Drawing.Point(196, 104)
        Me.OKButton.Name = "btnOK"
        Me.OKButton.Size = New System.Drawing.Size(80, 27)
        Me.OKButton.TabIndex = 3
        Me.OKButton.Text = "OK"
        '
        'CancelOptionsButton
        '
        Me.CancelOptionsButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelOptionsButton.Location = New System.Drawing.Point(282, 104)
        Me.CancelOptionsButton.Name = "btnCancel"
        Me.CancelOptionsButton.Size = New System.Drawing.Size(80, 27)
        Me.CancelOptionsButton.TabIndex = 4
        Me.CancelOptionsButton.Text = "Abbrechen"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.OKButton
        Me.CancelButton = Me.CancelOptionsButton
        Me.ClientSize = New System.Drawing.Size(374, 143)
        Me.Controls.Add(Me.RandomOrderBox)
        Me.Controls.Add(Me.BingImportBox)
        Me.Controls.Add(Me.DuplicateNamesBox)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelOptionsButton)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Einstellungen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RandomOrderBox As System.Windows.Forms.CheckBox
    Friend WithEvents BingImportBox As System.Windows.Forms.CheckBox
    Friend WithEvents DuplicateNamesBox As System.Windows.Forms.CheckBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CancelOptionsButton As System.Windows.Forms.Button
End Class
End Namespace
