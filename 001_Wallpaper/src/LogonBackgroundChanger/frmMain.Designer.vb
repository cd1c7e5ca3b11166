Namespace LogonBackgroundChanger
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MainBar = New DevComponents.DotNetBar.Bar()
        Me.AutoChangeItem = New DevComponents.DotNetBar.ButtonItem()
        Me.StopItem = New DevComponents.DotNetBar.ButtonItem()
        Me.SetAsBackgroundItem = New DevComponents.DotNetBar.ButtonItem()
        Me.RestoreItem = New DevComponents.DotNetBar.ButtonItem()
        Me.AddItem = New DevComponents.DotNetBar.ButtonItem()
        Me.AddFilesItem = New DevComponents.DotNetBar.ButtonItem()
        Me.AddFolderItem = New DevComponents.DotNetBar.ButtonItem()
        Me.AddBingImagesItem = New DevComponents.DotNetBar.ButtonItem()
        Me.RemoveItem = New DevComponents.DotNetBar.ButtonItem()
        Me.DeleteSelectedImageItem = New DevComponents.DotNetBar.ButtonItem()
        Me.DeleteSelectedFilesItem = New DevComponents.DotNetBar.ButtonItem()
        Me.PreviewItem = New DevComponents.DotNetBar.ButtonItem()
        Me.EffectItem = New DevComponents.DotNetBar.ButtonItem()
        Me.OptionsItem = New DevComponents.DotNetBar.ButtonItem()
        Me.ExitItem = New DevComponents.DotNetBar.ButtonItem()
        Me.OtherBar = New DevComponents.DotNetBar.Bar()
        Me.RendererBox = New System.Windows.Forms.ComboBox()
        Me.ThumbnailSizeBox = New System.Windows.Forms.ComboBox()
        Me.ViewModeBox = New System.Windows.Forms.ComboBox()
        Me.CurrentBackgroundLabel = New DevComponents.DotNetBar.LabelItem()
        Me.ThumbnailSizeContainer = New DevComponents.DotNetBar.ControlContainerItem()
        Me.ViewModeContainer = New DevComponents.DotNetBar.ControlContainerItem()
        Me.RendererContainer = New DevComponents.DotNetBar.ControlContainerItem()
        Me.StatusBar = New DevComponents.DotNetBar.Bar()
        Me.TotalFilesLabel = New DevComponents.DotNetBar.LabelItem()
        Me.SelectedFileLabel = New DevComponents.DotNetBar.LabelItem()
        Me.FilePicker = New System.Windows.Forms.OpenFileDialog()
        Me.FolderPicker = New System.Windows.Forms.FolderBrowserDialog()
        Me.ImageContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SetAsLogonMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetAsBackgroundSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteFileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageBrowser = New Manina.Windows.Forms.ImageListView()
        Me.InfoTooltip = New DevComponents.DotNetBar.SuperTooltip()
        CType(Me.MainBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OtherBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OtherBar.SuspendLayout()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImageContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainBar
        '
        Me.MainBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainBar.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MainBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.AutoChangeItem, Me.StopItem, Me.SetAsBackgroundItem, Me.RestoreItem, Me.AddItem, Me.RemoveItem, Me.PreviewItem, Me.EffectItem, Me.OptionsItem, Me.ExitItem})
        Me.MainBar.Location = New System.Drawing.Point(0, 0)
        Me.MainBar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MainBar.Name = "Bar1"
        Me.MainBar.Size = New System.Drawing.Size(909, 33)
        Me.MainBar.Stretch = True
        Me.MainBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.MainBar.TabIndex = 0
        Me.MainBar.TabStop = False
        Me.MainBar.Text = "Bar1"
        '
        'AutoChangeItem
        '
        Me.AutoChangeItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.AutoChangeItem.Image = CType(resources.GetObject("BIAutoChange.Image"), System.Drawing.Image)
        Me.AutoChangeItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.AutoChangeItem.Name = "BIAutoChange"
        Me.AutoChangeItem.Text = "AutoChange"
        Me.AutoChangeItem.Tooltip = "Automatisches Verändern"
        '
        'StopItem
        '
        Me.StopItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.StopItem.Image = CType(resources.GetObject("BIStop.Image"), System.Drawing.Image)
        Me.StopItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.StopItem.Name = "BIStop"
        Me.StopItem.Text = "Stop"
        Me.StopItem.Tooltip = "Automatisches Verändern   beenden."
        '
        'SetAsBackgroundItem
        '
        Me.SetAsBackgroundItem.BeginGroup = True
        Me.SetAsBackgroundItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.SetAsBackgroundItem.Image = CType(resources.GetObject("BIAsBackground.Image"), System.Drawing.Image)
        Me.SetAsBackgroundItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.SetAsBackgroundItem.Name = "BIAsBackground"
        Me.SetAsBackgroundItem.Text = "Set as Background"
        Me.SetAsBackgroundItem.Tooltip = "Als Logonbackground übernehmen"
        '
        'RestoreItem
        '
        Me.RestoreItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.RestoreItem.Image = CType(resources.GetObject("BIRestore.Image"), System.Drawing.Image)
        Me.RestoreItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.RestoreItem.Name = "BIRestore"
        Me.RestoreItem.Text = "Restore Background"
        Me.RestoreItem.Tooltip = "Originales Logonbackground wiederherstellen"
        '
        'AddItem
        '
        Me.AddItem.AutoExpandOnClick = True
        Me.AddItem.BeginGroup = True
        Me.AddItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.AddItem.Image = CType(resources.GetObject("BIAdd.Image"), System.Drawing.Image)
        Me.AddItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.AddItem.Name = "BIAdd"
        Me.AddItem.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.AddFilesItem, Me.AddFolderItem, Me.AddBingImagesItem})
        Me.AddItem.Text = "Add"
        Me.AddItem.Tooltip = "Verzeichnisse hinzufügen"
        '
        'AddFilesItem
        '
        Me.AddFilesItem.Name = "BIAddFiles"
        Me.AddFilesItem.Text = "Add File"
        Me.AddFilesItem.Tooltip = "Hinzufügen von einzelnen Bilddateien zur Verzeichnisliste"
        '
        'AddFolderItem
        '
        Me.AddFolderItem.Name = "BIAddFolder"
        Me.AddFolderItem.Text = "Add Folder"
        Me.AddFolderItem.Tooltip = "Hinzufügen der Bilddateien von hier und allen untertieligen Verzeichnissen zur Ve" &
                                   "rzeichnisliste "
        '
        'AddBingImagesItem
        '
        Me.AddBingImagesItem.BeginGroup = True
        Me.AddBingImagesItem.Name = "btiAddBingImages"
        Me.AddBingImagesItem.Text = "Add Bing Images"
        Me.AddBingImagesItem.Tooltip = "Bilder von Bing Desktop zur Verzeichnisliste hinzufügen"
        '
        'RemoveItem
        '
        Me.RemoveItem.AutoExpandOnClick = True
        Me.RemoveItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.RemoveItem.Image = CType(resources.GetObject("BIRemove.Image"), System.Drawing.Image)
        Me.RemoveItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.RemoveItem.Name = "BIRemove"
        Me.RemoveItem.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.DeleteSelectedImageItem, Me.DeleteSelectedFilesItem})
        Me.RemoveItem.Text = "Remove"
        Me.RemoveItem.Tooltip = "Ausgewählte Dateien entfernen"
        '
        'DeleteSelectedImageItem
        '
        Me.DeleteSelectedImageItem.Name = "BIDeleteSelectedImage"
        Me.DeleteSelectedImageItem.Text = "Remove Image"
        Me.DeleteSelectedImageItem.Tooltip = "Dateien von der Anzeige entfernen. "
        '
        'DeleteSelectedFilesItem
        '
        Me.DeleteSelectedFilesItem.Name = "BIDeleteSelectedFiles"
        Me.DeleteSelectedFilesItem.Text = "Delete Files"
        Me.DeleteSelectedFilesItem.Tooltip = "ACHTUNG! Ausgewählte Dateien löschen, auch von der Festplatte oder dem Medium. " &
                                             "Nur zu echten Bilddateien, kein Kachelbilder oder Video-Kacheln löschen. "
        '
        'PreviewItem
        '
        Me.PreviewItem.BeginGroup = True
        Me.PreviewItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.PreviewItem.Image = CType(resources.GetObject("BIPreview.Image"), System.Drawing.Image)
        Me.PreviewItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.PreviewItem.Name = "BIPreview"
        Me.PreviewItem.Text = "Preview"
        Me.PreviewItem.Tooltip = "Bild anzeigen"
        '
        'EffectItem
        '
        Me.EffectItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.EffectItem.Image = CType(resources.GetObject("BIEffect.Image"), System.Drawing.Image)
        Me.EffectItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.EffectItem.Name = "BIEffect"
        Me.EffectItem.Text = "Lock System"
        Me.EffectItem.Tooltip = "Rechner jetzt sperren."
        '
        'OptionsItem
        '
        Me.OptionsItem.BeginGroup = True
        Me.OptionsItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.OptionsItem.Image = CType(resources.GetObject("BIOptions.Image"), System.Drawing.Image)
        Me.OptionsItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.OptionsItem.Name = "BIOptions"
        Me.OptionsItem.Text = "Einstellungen"
        Me.OptionsItem.Tooltip = "Einstellungen"
        '
        'ExitItem
        '
        Me.ExitItem.BeginGroup = True
        Me.ExitItem.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ExitItem.Image = CType(resources.GetObject("BIExit.Image"), System.Drawing.Image)
        Me.ExitItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.ExitItem.Name = "BIExit"
        Me.ExitItem.Text = "Exit"
        Me.ExitItem.Tooltip = "Schließen"
        '
        'OtherBar
        '
        Me.OtherBar.BarType = DevComponents.DotNetBar.eBarType.DockWindow
        Me.OtherBar.Controls.Add(Me.RendererBox)
        Me.OtherBar.Controls.Add(Me.ThumbnailSizeBox)
        Me.OtherBar.Controls.Add(Me.ViewModeBox)
        Me.OtherBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.OtherBar.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.OtherBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.CurrentBackgroundLabel, Me.ThumbnailSizeContainer, Me.ViewModeContainer, Me.RendererContainer})
        Me.OtherBar.Location = New System.Drawing.Point(0, 33)
        Me.OtherBar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OtherBar.Name = "BarOther"
        Me.OtherBar.Size = New System.Drawing.Size(909, 30)
        Me.OtherBar.Stretch = True
        Me.OtherBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.OtherBar.TabIndex = 1
        Me.OtherBar.TabStop = False
        '
        'RendererBox
        '
        Me.RendererBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RendererBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RendererBox.FormattingEnabled = True
        Me.RendererBox.Location = New System.Drawing.Point(528, 2)
        Me.RendererBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RendererBox.Name = "cboRenderer"
        Me.RendererBox.Size = New System.Drawing.Size(170, 25)
        Me.RendererBox.TabIndex = 57
        '
        'ThumbnailSizeBox
        '
        Me.ThumbnailSizeBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ThumbnailSizeBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ThumbnailSizeBox.FormattingEnabled = True
        Me.ThumbnailSizeBox.Location = New System.Drawing.Point(702, 2)
        Me.ThumbnailSizeBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ThumbnailSizeBox.Name = "cboThumbnailSize"
        Me.ThumbnailSizeBox.Size = New System.Drawing.Size(100, 25)
        Me.ThumbnailSizeBox.TabIndex = 59
        '
        'ViewModeBox
        '
        Me.ViewModeBox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ViewModeBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ViewModeBox.FormattingEnabled = True
        Me.ViewModeBox.Location = New System.Drawing.Point(806, 2)
        Me.ViewModeBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ViewModeBox.Name = "cboView"
        Me.ViewModeBox.Size = New System.Drawing.Size(100, 25)
        Me.ViewModeBox.TabIndex = 58
        '
        'CurrentBackgroundLabel
        '
        Me.CurrentBackgroundLabel.Name = "LICurrentLogonBGPreview"
        Me.CurrentBackgroundLabel.Text = "Current BGPicture:"
        '
        'ThumbnailSizeContainer
        '
        Me.ThumbnailSizeContainer.AllowItemResize = False
        Me.ThumbnailSizeContainer.Control = Me.RendererBox
        Me.ThumbnailSizeContainer.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.ThumbnailSizeContainer.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ThumbnailSizeContainer.Name = "ControlContainerItem1"
        '
        'ViewModeContainer
        '
        Me.ViewModeContainer.AllowItemResize = False
        Me.ViewModeContainer.Control = Me.ThumbnailSizeBox
        Me.ViewModeContainer.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ViewModeContainer.Name = "ControlContainerItem2"
        '
        'RendererContainer
        '
        Me.RendererContainer.AllowItemResize = False
        Me.RendererContainer.Control = Me.ViewModeBox
        Me.RendererContainer.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.RendererContainer.Name = "ControlContainerItem3"
        '
        'StatusBar
        '
        Me.StatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.StatusBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.TotalFilesLabel, Me.SelectedFileLabel})
        Me.StatusBar.Location = New System.Drawing.Point(0, 600)
        Me.StatusBar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.StatusBar.Name = "BarStatus"
        Me.StatusBar.Size = New System.Drawing.Size(909, 22)
        Me.StatusBar.Stretch = True
        Me.StatusBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.StatusBar.TabIndex = 2
        Me.StatusBar.TabStop = False
        Me.StatusBar.Text = "Bar1"
        '
        'TotalFilesLabel
        '
        Me.TotalFilesLabel.Name = "LIStatusTotalFiles"
        '
        'SelectedFileLabel
        '
        Me.SelectedFileLabel.BeginGroup = True
        Me.SelectedFileLabel.Name = "LIStatusSelectedFile"
        Me.SelectedFileLabel.Stretch = True
        '
        'ImageContextMenu
        '
        Me.ImageContextMenu.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.ImageContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewMenuItem, Me.PreviewSeparator, Me.SetAsLogonMenuItem, Me.SetAsBackgroundSeparator, Me.RemoveMenuItem, Me.RemoveSeparator, Me.DeleteFileMenuItem})
        Me.ImageContextMenu.Name = "CMSRightClick"
        Me.ImageContextMenu.Size = New System.Drawing.Size(230, 110)
        '
        'PreviewMenuItem
        '
        Me.PreviewMenuItem.Image = CType(resources.GetObject("mnuPreview.Image"), System.Drawing.Image)
        Me.PreviewMenuItem.Name = "mnuPreview"
        Me.PreviewMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.PreviewMenuItem.Text = "Preview"
        '
        'PreviewSeparator
        '
        Me.PreviewSeparator.Name = "ToolStripSeparator2"
        Me.PreviewSeparator.Size = New System.Drawing.Size(226, 6)
        '
        'SetAsLogonMenuItem
        '
        Me.SetAsLogonMenuItem.Image = CType(resources.GetObject("mnuSetAsLogonBackground.Image"), System.Drawing.Image)
        Me.SetAsLogonMenuItem.Name = "mnuSetAsLogonBackground"
        Me.SetAsLogonMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SetAsLogonMenuItem.Text = "Set as Background"
        '
        'SetAsBackgroundSeparator
        '
        Me.SetAsBackgroundSeparator.Name = "ToolStripSeparator10"
        Me.SetAsBackgroundSeparator.Size = New System.Drawing.Size(226, 6)
        '
        'RemoveMenuItem
        '
        Me.RemoveMenuItem.Image = CType(resources.GetObject("mnuRemove.Image"), System.Drawing.Image)
        Me.RemoveMenuItem.Name = "mnuRemove"
        Me.RemoveMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.RemoveMenuItem.Text = "Remove"
        '
        'RemoveSeparator
        '
        Me.RemoveSeparator.Name = "ToolStripSeparator8"
        Me.RemoveSeparator.Size = New System.Drawing.Size(226, 6)
        '
        'DeleteFileMenuItem
        '
        Me.DeleteFileMenuItem.Image = CType(resources.GetObject("mnuDeleteFile.Image"), System.Drawing.Image)
        Me.DeleteFileMenuItem.Name = "mnuDeleteFile"
        Me.DeleteFileMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.DeleteFileMenuItem.Text = "Delete Files"
        '
        'ImageBrowser
        '
        Me.ImageBrowser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ImageBrowser.ContextMenuStrip = Me.ImageContextMenu
        Me.ImageBrowser.DefaultImage = CType(resources.GetObject("ImageListView1.DefaultImage"), System.Drawing.Image)
        Me.ImageBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImageBrowser.ErrorImage = CType(resources.GetObject("ImageListView1.ErrorImage"), System.Drawing.Image)
        Me.ImageBrowser.HeaderFont = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ImageBrowser.Location = New System.Drawing.Point(0, 63)
        Me.ImageBrowser.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ImageBrowser.Name = "ImageListView1"
        Me.ImageBrowser.Size = New System.Drawing.Size(909, 537)
        Me.ImageBrowser.TabIndex = 7
        Me.ImageBrowser.Text = ""
        '
        'InfoTooltip
        '
        Me.InfoTooltip.DefaultFont = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.InfoTooltip.HoverDelayMultiplier = 0
        Me.InfoTooltip.TooltipDuration = 30
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(909, 622)
        Me.Controls.Add(Me.ImageBrowser)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.OtherBar)
        Me.Controls.Add(Me.MainBar)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.MainBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OtherBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OtherBar.ResumeLayout(False)
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImageContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainBar As DevComponents.DotNetBar.Bar
    Friend WithEvents AutoChangeItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StopItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SetAsBackgroundItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RestoreItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents AddItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RemoveItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PreviewItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EffectItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents OptionsItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExitItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents AddFilesItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents AddFolderItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents DeleteSelectedImageItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents DeleteSelectedFilesItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents OtherBar As DevComponents.DotNetBar.Bar
    Friend WithEvents StatusBar As DevComponents.DotNetBar.Bar
    Friend WithEvents TotalFilesLabel As DevComponents.DotNetBar.LabelItem
    Friend WithEvents SelectedFileLabel As DevComponents.DotNetBar.LabelItem
    Friend WithEvents FilePicker As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderPicker As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ImageContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PreviewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetAsLogonMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetAsBackgroundSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageBrowser As Manina.Windows.Forms.ImageListView
    Friend WithEvents ThumbnailSizeBox As System.Windows.Forms.ComboBox
    Friend WithEvents ViewModeBox As System.Windows.Forms.ComboBox
    Friend WithEvents RendererBox As System.Windows.Forms.ComboBox
    Friend WithEvents InfoTooltip As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents CurrentBackgroundLabel As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ThumbnailSizeContainer As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents ViewModeContainer As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents RendererContainer As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents AddBingImagesItem As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
