' Main window of a logon-background tool. It keeps a list of picture files stored through
' RegistryModule.StartupSettings, shows them in a Manina ImageListView, and applies a chosen one
' with TryApplyImage. On load it either builds the visible UI and list, or, when
' StartupModule.RunHidden is set, counts the stored files that exist, applies the one at the saved
' index, advances that index and closes. CurrentFileIndex is the shared state: selection sets it,
' SetNewBackground applies and advances it, and it is saved under FileIndex for the next hidden
' run. Each add or remove command calls SaveLWFilesToRegistry and then SetToolTipAndStatusStrip,
' so the stored list and the enabled commands follow the view.
Imports System.Reflection
Imports Manina.Windows.Forms
Imports Wallpaper

Namespace LogonBackgroundChanger
Public Class frmMain
    ''' <summary>
    ''' Created in New before InitializeComponent, so handlers reached while the controls are set up
    ''' can already read settings through its indexer.
    ''' </summary>
    Private _RegSettings As RegistryModule.StartupSettings
    ''' <summary>
    ''' Holds the CurrentFile setting. SetNewBackground only tests whether it is empty. If reading
    ''' it fails it stays Nothing, which VB compares equal to "".
    ''' </summary>
    Private ImagePath As String
    ''' <summary>
    ''' Set only in hidden mode by ReadCurrentBGFormRegistry. It stays Nothing when fewer existing
    ''' files than the saved index are found, and SetNewBackground then applies nothing.
    ''' </summary>
    Private pathtoshow As String
    ''' <summary>
    ''' Count of stored files that still exist, set only in hidden mode, and used there as the
    ''' length for wrapping the index.
    ''' </summary>
    Private ImageCount As Integer
    ''' <summary>
    ''' Read from the AutoChange setting. When True, loading also scans the themes folders of the
    ''' external desktop app for more pictures.
    ''' </summary>
    Private AutoChangeBG As Boolean
    Private CurrentThumbnail As ListViewItem
    Private CurrentFileIndex As Integer = 0
    ''' <summary>
    ''' Becomes True only at the end of Load. The combo handlers write to the registry only after
    ''' that, so filling the combos from stored values does not write them back.
    ''' </summary>
    Private FormLoaded As Boolean
    ''' <summary>
    ''' Wraps a renderer Type so the combo box shows its short name through ToString, while
    ''' cboRenderer_SelectedIndexChanged can still create it by FullName.
    ''' </summary>
    Private Structure RendererInfo
        Public RendererType As Type
        Public Sub New(ByVal value As Type)
            Me.RendererType = value
        End Sub
        Public Overrides Function ToString() As String
            Return Me.RendererType.Name
        End Function
    End Structure

    Public Sub New()
        _RegSettings = New RegistryModule.StartupSettings()
        InitializeComponent()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        Me.Text = My.Application.Info.Title + " V" + My.Application.Info.Version.Major.ToString + "." _
                  + My.Application.Info.Version.Minor.ToString
        ' Each failed check ends the process at once with End, before any setting is read. The
        ' registration check runs only when no other instance is running.
        If Not W7MPCL.DetectWindowsVersion.WindowsVersionOK() Then
            End
        End If
        If W7MPCL.InstanceRunning.InstanceRunning() Then
            End
        Else
            If Not W7MPCL.RegisterPWDOK.RegisteredAndPasswordOK(Me) Then
                End
            End If
        End If
        AdjustBarHeight()
        ' Hidden runs show no window, so the columns, combo boxes and renderer list are not built.
        If Not StartupModule.RunHidden Then
            SetLWList()
        End If
        LoadBGImage(StartupModule.RunHidden)
        If Not StartupModule.RunHidden Then
            If ImageBrowser.Items.Count > 0 Then
                Try
                    ' A stale saved index only raises an error that is ignored. With an empty list
                    ' the commands are refreshed directly, so they start out disabled.
                    ImageBrowser.Items(CurrentFileIndex).Selected = True
                    ImageBrowser.EnsureVisible(CurrentFileIndex)
                Catch ex As Exception
                End Try
            Else
                SetToolTipAndStatusStrip()
            End If
            If AutoChangeBG Then
                ' Handlers are called with Nothing because none of them read sender or e.
                btiAddBingImages_Click(Nothing, Nothing)
            End If
        Else
            ' Hidden path: apply the chosen file, advance and save the index, scan if auto-change
            ' is on, then Close. Closing runs frmMain_FormClosed, which ends the process.
            SetNewBackground(StartupModule.RunHidden)
            If AutoChangeBG Then
                btiAddBingImages_Click(Nothing, Nothing)
            End If
            Close()
        End If
        FormLoaded = True
    End Sub

    Private Sub AdjustBarHeight()
        W7MPCL.DPI.SetBarHeight(MainBar, False)
    End Sub

    Private Sub SetLWList()
        ' Four columns in display order 0 to 3.
        ImageBrowser.SetColumnHeader(ColumnType.Name, "Bilddateiname", 150, 0, True)
        ImageBrowser.SetColumnHeader(ColumnType.FilePath, "Verzeichnis", 350, 1, True)
        ImageBrowser.SetColumnHeader(ColumnType.FileSize, "Dateigröße", 100, 2, True)
        ImageBrowser.SetColumnHeader(ColumnType.DateModified, "Änderungsdatum", 150, 3, True)
        SetCMBOThumbnail()
        SetCMBORenderer()
    End Sub

    Private Sub SetCMBOThumbnail()
        Try
            ' The sizes are strings so they can match the stored TSize text. The thumbnail handler
            ' later parses the chosen one as the edge of a square thumbnail.
            Dim ThumbSizeList = New ArrayList

            ThumbSizeList.Add("100")
            ThumbSizeList.Add("200")
            ThumbSizeList.Add("300")
            ThumbSizeList.Add("400")
            ThumbSizeList.Add("500")
            ThumbSizeList.Add("600")
            W7MPCL.ComboBoxSetting.AddDataToComboBox(ThumbnailSizeBox, ThumbSizeList)

            Dim ThumbSetting As String
            ThumbSetting = _RegSettings(TSize)
            ' The stored TSize text picks the entry, with "100" passed as the default. Each list
            ' sits in its own Try, so a failure here does not stop the view list from being built.
            W7MPCL.ComboBoxSetting.MatchComboBoxValueMemberOrDisplayMember(ThumbnailSizeBox, True, False, ThumbSetting, "100")
        Catch ex As Exception
        End Try

        Try
            Dim ViewList = New ArrayList
            ' These four strings must equal the literals tested in cboView_SelectedIndexChanged. A
            ' new entry needs a branch there too.
            ViewList.Add("Detailed")
            ViewList.Add("ThumbStrip")
            ViewList.Add("Gallery")
            ViewList.Add("Pane")
            W7MPCL.ComboBoxSetting.AddDataToComboBox(ViewModeBox, ViewList)

            Dim ViewSetting As String
            ViewSetting = _RegSettings(ImageView)
            W7MPCL.ComboBoxSetting.MatchComboBoxValueMemberOrDisplayMember(ViewModeBox, True, False, ViewSetting, "Detailed")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetCMBORenderer()
        Try
            Dim asm As Assembly = System.Reflection.Assembly.GetAssembly(GetType(Manina.Windows.Forms.ImageListView))
            ' BaseType is compared for identity, so only direct subclasses of
            ' ImageListViewRenderer are listed. The classic renderer is left out by its short
            ' name.
            For Each asmType As Type In asm.GetTypes()
                If asmType.BaseType Is GetType(ImageListView.ImageListViewRenderer) Then
                    Dim data As RendererInfo = New RendererInfo(asmType)

                    If data.ToString <> "ClassicImageListViewRenderer" Then
                        RendererBox.Items.Add(New RendererInfo(asmType))
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        Dim isfound As Boolean = False
        Try
            Dim sett As String = _RegSettings(RendererSet)
            ' The stored RendererSet value is matched against short type names. If it is missing
            ' or unmatched, the Material renderer name is set as the fallback.
            For Each item As RendererInfo In RendererBox.Items
                If item.ToString() = sett Then
                    RendererBox.Text = sett
                    isfound = True
                End If
            Next
        Catch ex As Exception
        End Try
        If Not isfound Then
            RendererBox.Text = "MaterialFileExplorerItemImageListViewRenderer"
        End If
    End Sub

    Private Sub LoadBGImage(ByVal hidden As Boolean)
        Try
            ' Each setting is read in its own Try. A missing or non-numeric value leaves the
            ' earlier value (index 0, False) and does not skip the reads that follow.
            CurrentFileIndex = CType(_RegSettings(FileIndex), Integer)
        Catch ex As Exception
        End Try
        Try
            ImagePath = _RegSettings(CurrentFile)
        Catch ex As Exception
        End Try
        Try
            AutoChangeBG = CType(_RegSettings(AutoChange), Boolean)
        Catch ex As Exception
        End Try
        If Not hidden Then
            ' Visible mode fills the list, refreshes the preview tooltip, then resets an
            ' out-of-range index. For example, a saved 5 with 3 items becomes 0.
            ReadCurrentBGFormRegistry(hidden)
            SetDefaultLogonImage()
            If ImageBrowser.Items.Count = 0 OrElse CurrentFileIndex > ImageBrowser.Items.Count - 1 Then
                CurrentFileIndex = 0
            End If
        Else
            ' Hidden mode passes the saved index, so only that existing file's path is kept, with
            ' nothing added to the view.
            ReadCurrentBGFormRegistry(hidden, CurrentFileIndex)
        End If
    End Sub

    ''' <summary>
    ''' Visible mode adds every stored file that still exists to the list view. Hidden mode adds
    ''' nothing and only counts existing files. It keeps the one at position searchindex among them.
    ''' Example: stored a, b (missing), c with searchindex 1 gives pathtoshow = c and ImageCount =
    ''' 2.
    ''' </summary>
    Private Sub ReadCurrentBGFormRegistry(ByVal hidden As Boolean, Optional ByVal searchindex As Integer = 0)
        Try
            Dim filelist As ArrayList = _RegSettings.StoredValues
            Dim fileindx As Integer = 0
            For index As Integer = 0 To filelist.Count - 1
                ' Missing files are skipped in both modes, so positions count only existing files.
                ' The visible list drops them, and the next SaveLWFilesToRegistry removes them
                ' from storage.
                If IO.File.Exists(filelist.Item(index).ToString()) Then
                    If Not hidden Then
                        ImageBrowser.Items.Add(filelist.Item(index).ToString())
                    Else
                        If fileindx = searchindex Then
                            pathtoshow = CStr(filelist.Item(index))
                        End If
                        fileindx += 1
                    End If
                End If
            Next
            If hidden Then
                ImageCount = fileindx
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
        Handles Me.FormClosed
        ' Exit, then DoEvents, then End ends the process even if other forms or threads are still
        ' alive.
        Application.Exit()
        Application.DoEvents()
        End
    End Sub

    ''' <summary>
    ''' The registry flag and the sign-in task are set only if applying the current picture
    ''' succeeded. The task runs this executable with the argument "-silence".
    ''' </summary>
    Private Sub BIAutoChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles AutoChangeItem.Click
        Cursor = Cursors.WaitCursor
        Try
            ' Applies the picture at CurrentFileIndex and advances the index, so the scheduled
            ' hidden run starts from the next picture.
            If SetNewBackground(False) Then
                _RegSettings.NoLockScreen = True
                If W7MPCL.TaskScheduler.CreateTaskOnLog(My.Application.Info.Title, Application.ExecutablePath, "-silence") Then
                    MessageBox.Show("Nach der Anmeldung   wird das Logonbackground automatisch ausgetauscht!",
                                    My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
        End Try
        SetToolTipAndStatusStrip()
        Cursor = Cursors.Default
    End Sub


    Private Sub BIStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopItem.Click
        Try
            ' The flag is cleared even if deleting the task fails. The message appears only when
            ' DeleteTask reports success.
            _RegSettings.NoLockScreen = False
            If W7MPCL.TaskScheduler.DeleteTask(My.Application.Info.Title) Then
                MessageBox.Show("Die automatische Veränderung ist damit beendet!", My.Application.Info.Title,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
        End Try
        SetToolTipAndStatusStrip()
    End Sub

    Private Sub BIAsBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAsBackgroundItem.Click
        Cursor = Cursors.WaitCursor
        Try

            ' Full path is rebuilt as folder plus "\" plus the item text, the same form
            ' SaveLWFilesToRegistry stores.
            Dim fullfile As String = ImageBrowser.Items(CurrentFileIndex).FilePath + "\" +
                                     ImageBrowser.Items(CurrentFileIndex).Text
            If _RegSettings.TryApplyImage(fullfile) Then
                SetDefaultLogonImage()
                _RegSettings.NoLockScreen = True
                ' For a single fixed picture the scheduled task is removed, so later sign-ins do
                ' not replace it, while NoLockScreen stays True.
                W7MPCL.TaskScheduler.DeleteTask(My.Application.Info.Title)
                MessageBox.Show(
                    "Dieses Bild wurde als Hintergrundbild gesetzt und wird durch das Programm ersetzt. Zum Aufheben des Eintrages drücken sie die Tasten STRG+ALT+ENTFERNEN und melden sich an Sie erhalten den ursprünglichen Hintergrund. Nach der Anmeldung   wird das Logonbackground automatisch ausgetauscht!",
                    My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
        End Try
        SetToolTipAndStatusStrip()
        Cursor = Cursors.Default
    End Sub

    Private Sub BIRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreItem.Click
        If MessageBox.Show("Möchten Sie das ursprüngliche Logonbackground wiederherstellen?",
                           My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
            = Windows.Forms.DialogResult.Yes Then
            Try
                ' Afterwards SetToolTipAndStatusStrip disables Restore, because it enables it only
                ' while IsCleanedUp is False. Unlike most handlers, errors here are shown to the
                ' user.
                _RegSettings.IsCleanedUp = True
                SetDefaultLogonImage()
                MessageBox.Show("Das ursprüngliche Logonbackground wurde wiederhergestellt!",
                                My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            SetToolTipAndStatusStrip()
        End If
    End Sub

    Private Sub BIAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFilesItem.Click
        Try
            ImageBrowser.AllowDuplicateFileNames = CType(_RegSettings(FormatDate), Boolean)
        Catch ex As Exception
        End Try
        FilePicker.InitialDirectory = IO.Directory.GetParent(Environment.SystemDirectory).ToString + "\WinDOW"
        FilePicker.Filter = "Bilddateien (*.bmp;*.jpg;*.gif;*.Jpeg;*.Jpe;*.Png)|*.bmp;*.jpg;*.gif;*.Jpeg;*.Jpe;*.Png"
        FilePicker.Multiselect = True
        If FilePicker.ShowDialog = Windows.Forms.DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            ImageBrowser.Items.AddRange(FilePicker.FileNames)
            ' The whole view list is written back after adding, then the counts and commands are
            ' refreshed.
            SaveLWFilesToRegistry()
            SetToolTipAndStatusStrip()
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub BIAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFolderItem.Click
        Try
            ImageBrowser.AllowDuplicateFileNames = CType(_RegSettings(FormatDate), Boolean)
        Catch ex As Exception
        End Try
        If FolderPicker.ShowDialog = DialogResult.OK Then
            AddFolder(FolderPicker.SelectedPath)
        End If
    End Sub

    Private Sub AddFolder(ByVal choosenfolder As String)
        Cursor = Cursors.WaitCursor
        ' Searches all subfolders. The extension is lower-cased, so matching ignores case. This
        ' also admits .tif and .tiff, which the file dialog filter does not offer.
        For Each files As String In IO.Directory.GetFiles(choosenfolder, "*.*", IO.SearchOption.AllDirectories)
            Dim extension As String
            Try
                extension = IO.Path.GetExtension(files).ToLower
                Select Case extension
                    Case ".bmp" : ImageBrowser.Items.Add(files)
                    Case ".jpg" : ImageBrowser.Items.Add(files)
                    Case ".jpeg" : ImageBrowser.Items.Add(files)
                    Case ".gif" : ImageBrowser.Items.Add(files)
                    Case ".png" : ImageBrowser.Items.Add(files)
                    Case ".tiff" : ImageBrowser.Items.Add(files)
                    Case ".tif" : ImageBrowser.Items.Add(files)
                End Select
            Catch ex As Exception
                ' A file whose extension cannot be read is skipped, and the loop goes on with the
                ' rest.
                Continue For
            End Try
        Next
        If ImageBrowser.Items.Count > 0 Then
            ' Selects the first item in the whole list, not the first new one. Saving and
            ' refreshing run even when nothing matched.
            ImageBrowser.Items.Item(0).Selected = True
        End If
        SaveLWFilesToRegistry()
        SetToolTipAndStatusStrip()
        Cursor = Cursors.Default
    End Sub

    Private Sub btiAddBingImages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddBingImagesItem.Click
        Dim bingapp As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) +
                                "\Microsoft\BingDesktop\BingDesktop.exe"
        ' The message appears only in visible mode, because a hidden run shows no window.
        If Not IO.File.Exists(bingapp) Then
            If Not StartupModule.RunHidden Then
                MessageBox.Show("Bing Desktop wurde nicht gefunden. Bitte installieren Sie zuerst Bing Desktop!",
                                My.Application.Info.Title, MessageBoxButtons.OK)
            End If
        Else
            Dim bingfolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) +
                                       "\Microsoft\BingDesktop\themes"
            ' Each subfolder of the themes folder goes through AddFolder separately, so the list
            ' is saved and refreshed once per folder.
            For Each folder As String In IO.Directory.GetDirectories(bingfolder, "*")
                AddFolder(folder)
            Next
        End If
    End Sub

    Private Sub BIDeleteSelectedImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles DeleteSelectedImageItem.Click
        Try
            ' Walks SelectedItems from last to first, so removing an item does not shift positions
            ' not yet visited. For example, with 3 selected, positions 2, 1 and 0 are removed in
            ' turn.
            For item As Integer = ImageBrowser.SelectedItems.Count - 1 To 0 Step -1
                ImageBrowser.Items.Remove(ImageBrowser.SelectedItems.Item(item))
            Next
            SaveLWFilesToRegistry()
            SetToolTipAndStatusStrip()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BIDeleteSelectedFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles DeleteSelectedFilesItem.Click
        If MessageBox.Show("Sind sie sicher, daß Sie die ausgewählten Dateien löschen möchten?",
                           My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
            = Windows.Forms.DialogResult.Yes Then
            Try
                ' Files are deleted on disk first, then the remove handler drops the items and
                ' saves. If a delete throws, the message is shown and the list removal is skipped.
                For item As Integer = ImageBrowser.SelectedItems.Count - 1 To 0 Step -1
                    IO.File.Delete(ImageBrowser.SelectedItems.Item(item).FilePath + "\" +
                                   ImageBrowser.SelectedItems.Item(item).Text)
                Next
                BIDeleteSelectedImage_Click(Nothing, Nothing)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub BIPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Dim FullFilename As String = ImageBrowser.SelectedItems.Item(0).FilePath + "\" +
                                         ImageBrowser.SelectedItems(0).Text
            ' Only the first selected item is opened. Process.Start hands the path to the program
            ' registered for its file type.
            Process.Start(FullFilename)
        Catch ex As Exception
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BIEffect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EffectItem.Click
        W7MPCL.Shutdown.LockSystem()
    End Sub


    Private Sub BIOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsItem.Click
        Dim FO As New frmOptions()
        FO.ShowDialog()
    End Sub

    Private Sub BIExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' These context-menu handlers reuse the toolbar handlers and share their enabling rules from
    ''' SetToolTipAndStatusStrip.
    ''' </summary>
    Private Sub mnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewMenuItem.Click
        BIPreview_Click(Nothing, Nothing)
    End Sub

    Private Sub mnuSetLogonbackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAsLogonMenuItem.Click
        BIAsBackground_Click(Nothing, Nothing)
    End Sub

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveMenuItem.Click
        BIDeleteSelectedImage_Click(Nothing, Nothing)
    End Sub

    Private Sub mnuDelete_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFileMenuItem.Click
        BIDeleteSelectedFiles_Click(Nothing, Nothing)
    End Sub

    Private Function SetNewBackground(ByVal hidden As Boolean) As Boolean
        Dim count As Integer
        Dim result As Boolean = False
        If Not hidden Then
            ' Visible mode applies the item at CurrentFileIndex and refreshes the preview. Hidden
            ' mode applies pathtoshow unless it is empty or Nothing. The result stays False when
            ' nothing was applied.
            result = _RegSettings.TryApplyImage(ImageBrowser.Items(CurrentFileIndex).FileName)
            SetDefaultLogonImage()
        ElseIf pathtoshow <> "" Then
            result = _RegSettings.TryApplyImage(pathtoshow)
        End If

        If Not hidden Then
            count = ImageBrowser.Items.Count
        Else
            count = ImageCount
        End If
        If count > 0 Then
            ' An empty CurrentFile setting steps through the list in order and wraps; any other
            ' value picks at random. Example: count 3 and index 2 gives 3, which wraps to 0, as
            ' does a saved index already past the end.
            If ImagePath = "" Then
                CurrentFileIndex += 1
                If CurrentFileIndex >= count Then
                    CurrentFileIndex = 0
                End If
            Else
                ' The random pick covers the whole range, including the current index. For
                ' example, count 3 can return 0, 1 or 2.
                CurrentFileIndex = GetOneRND(0, count - 1)
            End If
            ' Stored for the next run. A hidden run reads it back in LoadBGImage as the position
            ' among files that still exist.
            _RegSettings(FileIndex) = CurrentFileIndex.ToString()
        End If
        Return result
    End Function

    ''' <summary>
    ''' legt ein previewing des Bildes an
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDefaultLogonImage()
        Try
            ' Re-reads the file on each call, so callers run it after applying or restoring to
            ' refresh the preview.
            Dim bgfilename = Environment.SystemDirectory + "\oobe\info\backgrounds\backgroundDefault.jpg"
            If IO.File.Exists(bgfilename) Then
                ' The stream is opened read-only and disposed. GetThumbnailImage builds a separate
                ' 400×300 image, so the tooltip keeps a picture after the original and the stream
                ' are closed.
                Using fs As IO.FileStream = New IO.FileStream(bgfilename, IO.FileMode.Open, IO.FileAccess.Read)
                    Using original As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
                        Dim tmpimg As System.Drawing.Image = original.GetThumbnailImage(400, 300, Nothing, IntPtr.Zero)
                        InfoTooltip.SetSuperTooltip(CurrentBackgroundLabel,
                            New DevComponents.DotNetBar.SuperTooltipInfo("Aktuelles Bild", "", "", tmpimg, Nothing,
                                                                         CType(18, DevComponents.DotNetBar.eTooltipColor), True, False, New System.Drawing.Size(0, 0)))
                    End Using
                End Using
            Else
                InfoTooltip.SetSuperTooltip(CurrentBackgroundLabel,
                    New DevComponents.DotNetBar.SuperTooltipInfo("Kein aktuelles Bild vorhanden", "", "", Nothing, Nothing,
                                                                 CType(18, DevComponents.DotNetBar.eTooltipColor), True, False, New System.Drawing.Size(0, 0)))
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ImageListView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ImageBrowser.SelectionChanged
        ' Every selection change recomputes CurrentFileIndex and the enabled commands.
        SetToolTipAndStatusStrip()
    End Sub

    Private Sub ImageListView1_ItemDoubleClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) _
        Handles ImageBrowser.ItemDoubleClick
        Try
            ' Opens the double-clicked file the same way as Preview, with any error ignored.
            Dim FullFilename As String = e.Item.FilePath + "\" + e.Item.Text
            Process.Start(FullFilename)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ImageListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ImageBrowser.MouseUp
        ' A right click with nothing selected hides the context menu, because every action in it
        ' needs a selection.
        If e.Button = MouseButtons.Right Then
            If ImageBrowser.SelectedItems.Count = 0 Then
                ImageContextMenu.Visible = False
            End If
        End If
    End Sub

    Private Sub cboThumbnailSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ThumbnailSizeBox.SelectedIndexChanged
        Cursor = Cursors.WaitCursor
        Try
            ' The chosen string is parsed as both width and height. Saving waits for FormLoaded,
            ' so the initial match from the registry is not written back.
            ImageBrowser.ThumbnailSize = New System.Drawing.Size(CType(ThumbnailSizeBox.SelectedValue.ToString(), Integer), CType(ThumbnailSizeBox.SelectedValue.ToString(), Integer))
            If FormLoaded Then
                _RegSettings(TSize) = ThumbnailSizeBox.SelectedValue.ToString()
            End If
        Catch ex As Exception
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub cboView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ViewModeBox.SelectedIndexChanged
        Cursor = Cursors.WaitCursor
        Try
            ' ThumbStrip hides both other boxes. The renderer box is visible only in Detailed, the
            ' one view the chosen renderer serves.
            If ViewModeBox.SelectedValue.ToString() = "Detailed" Then
                ImageBrowser.View = Manina.Windows.Forms.View.Details
                ThumbnailSizeBox.Visible = True
                RendererBox.Visible = True
            ElseIf ViewModeBox.SelectedValue.ToString() = "Gallery" Then
                ImageBrowser.View = Manina.Windows.Forms.View.Gallery
                ThumbnailSizeBox.Visible = True
                RendererBox.Visible = False
            ElseIf ViewModeBox.SelectedValue.ToString() = "Pane" Then
                ImageBrowser.View = Manina.Windows.Forms.View.Pane
                ThumbnailSizeBox.Visible = True
                RendererBox.Visible = False
            ElseIf ViewModeBox.SelectedValue.ToString() = "ThumbStrip" Then
                ImageBrowser.View = Manina.Windows.Forms.View.Thumbnails
                ThumbnailSizeBox.Visible = False
                RendererBox.Visible = False
            End If
            If FormLoaded Then
                _RegSettings(ImageView) = ViewModeBox.SelectedValue.ToString()
            End If
        Catch ex As Exception
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub cboRenderer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RendererBox.SelectedIndexChanged
        Cursor = Cursors.WaitCursor
        Try
            Dim asm As Assembly = System.Reflection.Assembly.GetAssembly(GetType(Manina.Windows.Forms.ImageListView))
            Dim selected As RendererInfo = CType(RendererBox.SelectedItem, RendererInfo)
            If FormLoaded Then
                ' The name is saved before the renderer is created, so it is stored even if
                ' creation fails.
                _RegSettings(RendererSet) = RendererBox.SelectedItem.ToString()
            End If
            Dim renderer As ImageListView.ImageListViewRenderer =
            CType(asm.CreateInstance(selected.RendererType.FullName), ImageListView.ImageListViewRenderer)
            ImageBrowser.SetRenderer(renderer)
            ImageBrowser.Focus()
        Catch ex As Exception
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub SaveLWFilesToRegistry()
        Dim Filelist As ArrayList = New ArrayList()
        ' Rebuilds and replaces the whole stored list in view order. Saved indexes therefore line
        ' up with ReadCurrentBGFormRegistry's count on the next run while every file still exists.
        For Each imglwitem As ImageListViewItem In ImageBrowser.Items
            If (imglwitem.FilePath + "\" + imglwitem.Text) <> "" Then
                Filelist.Add(imglwitem.FilePath + "\" + imglwitem.Text)
            End If
        Next
        _RegSettings.StoredValues = Filelist
    End Sub

    ''' <summary>
    ''' AutoChange needs at least two pictures and is offered unless both the task exists and the
    ''' NoLockScreen flag is set. Stop needs both. The first selected item sets CurrentFileIndex, which
    ''' is the picture the set and auto-change actions apply.
    ''' </summary>
    Private Sub SetToolTipAndStatusStrip()
        Try
            If ImageBrowser.Items.Count > 1 Then
                ' TaskExist is queried twice per refresh, once here and once for StopItem.
                If Not W7MPCL.TaskScheduler.TaskExist(My.Application.Info.Title, False, "") OrElse Not _RegSettings.NoLockScreen Then
                    AutoChangeItem.Enabled = True
                Else
                    AutoChangeItem.Enabled = False
                End If
            Else
                AutoChangeItem.Enabled = False
            End If
            StopItem.Enabled = W7MPCL.TaskScheduler.TaskExist(My.Application.Info.Title, False, "") AndAlso _RegSettings.NoLockScreen
            RestoreItem.Enabled = Not _RegSettings.IsCleanedUp
            If ImageBrowser.Items.Count = 0 Then
                OtherBar.Enabled = False
            Else
                OtherBar.Enabled = True
            End If
            ' No selection disables the single-item actions. Several selected allow only removal,
            ' while the label and index follow the first selected item.
            If ImageBrowser.Items.Count = 0 OrElse ImageBrowser.SelectedItems.Count = 0 Then
                PreviewItem.Enabled = False
                PreviewMenuItem.Enabled = False
                RemoveItem.Enabled = False
                RemoveMenuItem.Enabled = False
                SetAsBackgroundItem.Enabled = False
                SetAsLogonMenuItem.Enabled = False
                SelectedFileLabel.Text = "Ausgewählte Datei: keine"
            Else
                If ImageBrowser.SelectedItems.Count = 1 Then
                    PreviewItem.Enabled = True
                    PreviewMenuItem.Enabled = True
                    RemoveItem.Enabled = True
                    RemoveMenuItem.Enabled = True
                    SetAsBackgroundItem.Enabled = True
                    SetAsLogonMenuItem.Enabled = True
                    SelectedFileLabel.Text = "Ausgewählte Datei: " + ImageBrowser.SelectedItems(0).FilePath + "\" +
                                             ImageBrowser.SelectedItems(0).Text
                    CurrentFileIndex = ImageBrowser.SelectedItems(0).Index
                ElseIf ImageBrowser.SelectedItems.Count > 1 Then
                    PreviewItem.Enabled = False
                    PreviewMenuItem.Enabled = False
                    RemoveItem.Enabled = True
                    RemoveMenuItem.Enabled = True
                    SetAsBackgroundItem.Enabled = False
                    SetAsLogonMenuItem.Enabled = False
                    SelectedFileLabel.Text = "Ausgewählte Datei: " + ImageBrowser.SelectedItems(0).FilePath + "\" +
                                             ImageBrowser.SelectedItems(0).Text
                    CurrentFileIndex = ImageBrowser.SelectedItems(0).Index
                End If
            End If
            ' Total count is shown after the branches, whatever the selection.
            TotalFilesLabel.Text = "Bilderanzahl: " + CType(ImageBrowser.Items.Count, String)
            ' Resets a stale index after removals. For example, index 4 with 2 items left becomes
            ' 0.
            If CurrentFileIndex > ImageBrowser.Items.Count - 1 Then
                CurrentFileIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns an integer from minValue to maxValue inclusive. For example, 0 and 2 give Int(3 ×
    ''' Rnd) with Rnd below 1, so 0, 1 or 2. Randomize reseeds from the timer on every call.
    ''' </summary>
    Public Function GetOneRND(ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        Randomize()
        Return CInt(Int((((maxValue - minValue) + 1) * Rnd()) + minValue))
    End Function

End Class
End Namespace
