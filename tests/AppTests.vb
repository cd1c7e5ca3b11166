''' <summary>
''' App's main window as StartupModule.Main shows it (W1 to W12), on pictures made for the test,
''' with a temporary home and registry (test.sh). Closing the window runs End, so the window is
''' closed, and the hidden run made, only in a child process (Tests.exe). Applying a picture goes
''' through WPF, which Mono lacks: TryApplyImage returns False, and the jobs stop there.
''' </summary>
Public Class AppTests
    Implements IDisposable

    ''' <summary>
    ''' The window's title and the sign-in task's name both come from this: W1 expects the title
    ''' plus " V1.0", and the tests create, check and delete the task under this name.
    ''' </summary>
    Private Const Title As String = "Wallpaper - Sign in Picture List"
    ' The sign-in background folder under Mono with MONO_IOMAP=all; made for the test if missing.
    Private Const Backgrounds As String = "/oobe/info/backgrounds"
    ''' <summary>
    ''' Field initialisers run before the constructor body, so this records whether /oobe was absent
    ''' before the constructor makes it, which is what allows Dispose to delete it.
    ''' </summary>
    Private ReadOnly MadeBackgrounds As Boolean = Not Directory.Exists("/oobe")
    ''' <summary>
    ''' Each test instance gets a new folder with a GUID name, so one test's pictures never mix with
    ''' another's; Dispose deletes it with its contents.
    ''' </summary>
    Private ReadOnly Pictures As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    ''' <summary>
    ''' InstallBingDesktop puts BingDesktop under this folder; Dispose removes it, so Bing Desktop
    ''' is missing again for the next test.
    ''' </summary>
    Private ReadOnly Bing As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Microsoft")
    ''' <summary>
    ''' Every window that Open makes is collected here so Dispose can hide and dispose it; W11 opens
    ''' two.
    ''' </summary>
    Private ReadOnly Opened As New List(Of Form)
    ''' <summary>
    ''' The tests write these settings to set up a run and read them back to check what the program
    ''' saved.
    ''' </summary>
    Private ReadOnly Settings As Wallpaper.RegistryModule.StartupSettings

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this runs before every test: it lets the
    ''' licence check pass, wipes the saved settings and the sign-in task, and clears the
    ''' no-lock-screen flag.
    ''' </summary>
    Public Sub New()
        ' With "Registered", RegisteredAndPasswordOK neither stops nor changes the title and goes
        ' on to the password check.
        W7MPCL.MyClsDetermineRegister.Answer = "Registered"
        ' The False argument makes this do nothing instead of throwing when the key is not there.
        Registry.CurrentUser.DeleteSubKeyTree("Software\In-House", False)
        ' DeleteTask returns False without deleting anything when no task is kept, so a clean
        ' registry needs no check first.
        W7MPCL.TaskScheduler.DeleteTask(Title)
        Settings = New Wallpaper.RegistryModule.StartupSettings()
        Settings.NoLockScreen = False
        If MadeBackgrounds Then
            ' The code names it in two spellings; here they are one folder, as on Windows.
            Directory.CreateDirectory(Backgrounds)
            ' These links make the capitalised names the program uses lead to the same folders;
            ' WaitForExit makes sure each link exists before the first window opens.
            Process.Start("ln", "-s info /oobe/Info").WaitForExit()
            Process.Start("ln", "-s backgrounds /oobe/info/Backgrounds").WaitForExit()
        End If
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test to hide and dispose every window, then delete the pictures,
    ''' Bing Desktop and a /oobe made by this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each main As Form In Opened
            main.Hide()
            main.Dispose()
        Next
        Directory.Delete(Pictures, True)
        If Directory.Exists(Bing) Then Directory.Delete(Bing, True)
        ' The folder is deleted only when the constructor made it, so a /oobe that was there
        ' before is left alone.
        If MadeBackgrounds Then Directory.Delete("/oobe", True)
        ' This restores the answer the licence class starts with, so the next test's constructor
        ' is the only place that changes it.
        W7MPCL.MyClsDetermineRegister.Answer = "Expired"
    End Sub

    ''' <summary>
    ''' Writes a 4 by 3 bitmap into folder, or into Pictures when folder is Nothing, creating
    ''' missing folders first, so name may hold subfolders such as sub/deeper/c.JPEG.
    ''' </summary>
    Private Function Picture(ByVal name As String, Optional ByVal folder As String = Nothing) As String
        Dim file As String = Path.Combine(If(folder, Pictures), name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using image As New Bitmap(4, 3)
            image.Save(file)
        End Using
        Return file
    End Function

    ''' <summary>Bing Desktop in the temporary home, with pictures in its theme folders.</summary>
    Private Sub InstallBingDesktop(ParamArray ByVal themePictures() As String)
        Dim desktop As String = Path.Combine(Bing, "BingDesktop")
        ' Only the program file's presence matters here, so an empty file named BingDesktop.exe is
        ' enough for W6 to find Bing Desktop.
        File.WriteAllText(Picture("BingDesktop.exe", desktop), "")
        For Each name As String In themePictures
            ' Each name lands under themes, so "two/sub/b.png" becomes themes/two/sub/b.png, a
            ' nested theme folder.
            Picture("themes/" & name, desktop)
        Next
    End Sub

    ''' <summary>Stores pictures a, b (missing) and c, as an earlier run left them.</summary>
    Private Function Stored() As String()
        ' b.png is only named and never written, so one stored path doesn't exist: W1 expects just
        ' a.png and c.png listed, while W7 writes b.png first to list all three.
        Dim files() As String = {Picture("a.png"), Path.Combine(Pictures, "b.png"), Picture("c.png")}
        ' The values are saved before any window opens, so Open reads them as a previous run left
        ' them.
        Settings.StoredValues = New ArrayList(files)
        Return files
    End Function

    Private Function Open() As LogonBackgroundChanger.frmMain
        Dim main As New LogonBackgroundChanger.frmMain()
        Opened.Add(main)
        main.Show()
        ' DoEvents handles the window's pending messages before the test reads its state.
        Application.DoEvents()
        Return main
    End Function

    Private Function StoredList() As String()
        ' Sorting makes the assertions independent of the order in which the registry returns the
        ' values.
        Return Settings.StoredValues.Cast(Of String)().OrderBy(Function(name) name).ToArray()
    End Function

    ''' <summary>The listed names in order; Mono's registry keeps the stored ones in an order of its own.</summary>
    Private Function Names(ByVal main As LogonBackgroundChanger.frmMain) As String()
        Return main.ImageBrowser.Items.Cast(Of Manina.Windows.Forms.ImageListViewItem)().Select(Function(item) item.Text).OrderBy(Function(name) name).ToArray()
    End Function

    ''' <summary>What the form's tooltip shows on the current sign-in picture label.</summary>
    Private Function Tooltip(ByVal main As LogonBackgroundChanger.frmMain) As DevComponents.DotNetBar.SuperTooltipInfo
        ' Takes the private "tips" dictionary of InfoTooltip, keyed by tool strip item, and picks
        ' the entry for CurrentBackgroundLabel.
        Return DirectCast(PrivateField(main.InfoTooltip, "tips"), Dictionary(Of ToolStripItem, DevComponents.DotNetBar.SuperTooltipInfo))(main.CurrentBackgroundLabel)
    End Function

    ''' <summary>
    ''' Saved index 1 selects the second listed picture; 5 is past the two listed ones, so the
    ''' selection falls back to index 0.
    ''' </summary>
    <Theory>
    <InlineData("1", 1)>
    <InlineData("5", 0)>
    Public Sub W1_OpenListsStoredPicturesThatExistAndSelectsTheSavedIndex(ByVal saved As String, ByVal index As Integer)
        Stored()
        Settings(Wallpaper.FileIndex) = saved
        Dim main As LogonBackgroundChanger.frmMain = Open()
        Dim selected As String = main.ImageBrowser.Items(index).Text
        Assert.Equal(Title & " V1.0", main.Text)
        Assert.Equal({"a.png", "c.png"}, Names(main))
        Assert.Equal({selected}, {main.ImageBrowser.SelectedItems(0).Text})
        Assert.Equal("Bilderanzahl: 2", main.TotalFilesLabel.Text)
        ' The expected text puts a backslash between folder and name, whatever the platform's
        ' separator.
        Assert.Equal("Ausgewählte Datei: " & Pictures & "\" & selected, main.SelectedFileLabel.Text)
        Assert.True(main.AutoChangeItem.Enabled AndAlso main.SetAsBackgroundItem.Enabled AndAlso main.PreviewItem.Enabled AndAlso main.RemoveItem.Enabled)
        Assert.False(main.StopItem.Enabled OrElse main.RestoreItem.Enabled)
        Assert.Equal("Kein aktuelles Bild vorhanden", Tooltip(main).HeaderText)
        ' With no saved view, the list opens in Details.
        Assert.Equal(Manina.Windows.Forms.View.Details, main.ImageBrowser.View)
    End Sub

    ''' <summary>
    ''' A kept background picture, the no-lock-screen flag and a sign-in task together make the
    ''' window enable Stop and Restore, disable Auto Change and show the picture in the tooltip.
    ''' </summary>
    <Fact>
    Public Sub W1_ButtonsFollowTheTaskStateAndTheTooltipShowsTheSignInPicture()
        Stored()
        Picture("backgroundDefault.jpg", Backgrounds)
        Settings.NoLockScreen = True
        W7MPCL.TaskScheduler.CreateTaskOnLog(Title, "App.exe", "-silence")
        Dim main As LogonBackgroundChanger.frmMain = Open()
        Assert.True(main.StopItem.Enabled AndAlso main.RestoreItem.Enabled)
        Assert.False(main.AutoChangeItem.Enabled)
        Assert.Equal("Aktuelles Bild", Tooltip(main).HeaderText)
        Assert.NotNull(Tooltip(main).BodyImage)
    End Sub

    <Fact>
    Public Sub W11_BoxesChangeTheListAndAreRestored()
        Dim main As LogonBackgroundChanger.frmMain = Open()
        main.ViewModeBox.SelectedIndex = main.ViewModeBox.FindStringExact("Gallery")
        main.ThumbnailSizeBox.SelectedIndex = main.ThumbnailSizeBox.FindStringExact("300")
        Assert.Equal(Manina.Windows.Forms.View.Gallery, main.ImageBrowser.View)
        Assert.False(main.RendererBox.Visible)
        Assert.Equal(New Size(300, 300), main.ImageBrowser.ThumbnailSize)
        ' The second window is opened after the boxes change, so it must pick up the view and size
        ' that the first window saved.
        Dim reopened As LogonBackgroundChanger.frmMain = Open()
        Assert.Equal("Gallery", reopened.ViewModeBox.SelectedValue)
        Assert.Equal("300", reopened.ThumbnailSizeBox.SelectedValue)
        Assert.Equal(Manina.Windows.Forms.View.Gallery, reopened.ImageBrowser.View)
    End Sub

    <Fact>
    Public Sub W11_UnknownSavedBoxesFallBack()
        ' These are values the boxes don't offer, so the window falls back to Detailed and 100,
        ' and the saved classic renderer is not offered or chosen.
        Settings(Wallpaper.ImageView) = "Huge"
        Settings(Wallpaper.TSize) = "700"
        Settings(Wallpaper.RendererSet) = "ClassicImageListViewRenderer"
        Dim main As LogonBackgroundChanger.frmMain = Open()
        Assert.Equal("Detailed", main.ViewModeBox.SelectedValue)
        Assert.Equal("100", main.ThumbnailSizeBox.SelectedValue)
        Assert.Equal({"MaterialFileExplorerItemImageListViewRenderer"}, main.RendererBox.Items.Cast(Of Object)().Select(Function(item) item.ToString()))
        Assert.Equal("MaterialFileExplorerItemImageListViewRenderer", main.RendererBox.Text)
    End Sub

    ''' <summary>
    ''' The seven pictures have mixed-case extensions in nested folders; notes.txt and h.jpe must be
    ''' skipped. Two clicks list 7 when FormatDate is unset and 14 when it is "True", yet the stored
    ''' list holds 7 both times.
    ''' </summary>
    <Theory>
    <InlineData("", 7)>
    <InlineData("True", 14)>
    Public Sub W6_AddFolderTakesThePicturesOfAllSubfoldersAndDuplicatesOnlyWhenAllowed(ByVal allowed As String, ByVal count As Integer)
        For Each name As String In {"a.BMP", "sub/b.jpg", "sub/deeper/c.JPEG", "d.Gif", "e.png", "f.tif", "sub/g.TIFF"}
            Picture(name)
        Next
        File.WriteAllText(Path.Combine(Pictures, "notes.txt"), "")
        Picture("h.jpe")
        Settings(Wallpaper.FormatDate) = allowed
        Dim main As LogonBackgroundChanger.frmMain = Open()
        main.FolderPicker.SelectedPath = Pictures
        ' Both clicks answer the folder dialog with OK, so both use the path set above.
        Answering(DialogResult.OK, Sub() main.AddFolderItem.PerformClick())
        Answering(DialogResult.OK, Sub() main.AddFolderItem.PerformClick())
        Assert.Equal(count, main.ImageBrowser.Items.Count)
        Assert.Equal(7, StoredList().Length)
        Assert.Equal("Bilderanzahl: " & count, main.TotalFilesLabel.Text)
    End Sub

    ''' <summary>Here Environment.SystemDirectory is empty: Add File stops before its picker.</summary>
    <Fact>
    Public Sub W6_AddFileStopsBeforeItsPickerHere()
        Dim main As LogonBackgroundChanger.frmMain = Open()
        ' The exception comes out of the click itself, and nothing is listed afterwards.
        Assert.Throws(Of ArgumentException)(Sub() main.AddFilesItem.PerformClick())
        Assert.Equal(0, main.ImageBrowser.Items.Count)
    End Sub

    <Fact>
    Public Sub W6_AddBingImagesImportsEveryThemeFolder()
        Dim main As LogonBackgroundChanger.frmMain = Open()
        ' Before Bing Desktop exists, the only message is the not-found one; once it is installed,
        ' the click shows nothing and lists the pictures of both theme folders, including the
        ' nested one.
        Assert.Equal({"Bing Desktop wurde nicht gefunden. Bitte installieren Sie zuerst Bing Desktop!"},
                     Answering(DialogResult.OK, Sub() main.AddBingImagesItem.PerformClick()))
        InstallBingDesktop("one/a.jpg", "two/sub/b.png")
        Assert.Empty(Answering(DialogResult.OK, Sub() main.AddBingImagesItem.PerformClick()))
        Assert.Equal({"a.jpg", "b.png"}, Names(main))
        Assert.Equal(2, StoredList().Length)
    End Sub

    ''' <summary>
    ''' Removing selected items shrinks the list and the stored values but keeps the files; deleting
    ''' asks first, keeps the file on No and removes it from disk on Yes.
    ''' </summary>
    <Fact>
    Public Sub W7_RemoveAndDeleteFilesShrinkTheStoredList()
        Dim files() As String = Stored()
        Picture("b.png")
        Dim main As LogonBackgroundChanger.frmMain = Open()
        For Each item As Manina.Windows.Forms.ImageListViewItem In main.ImageBrowser.Items
            item.Selected = item.Text <> "c.png"
        Next
        ' With two items selected, Preview is disabled.
        Assert.False(main.PreviewItem.Enabled)
        main.DeleteSelectedImageItem.PerformClick()
        ' Stored paths join folder and name with a backslash too.
        Assert.Equal({Pictures & "\c.png"}, StoredList())
        Assert.True(File.Exists(files(0)))
        main.ImageBrowser.Items(0).Selected = True
        Assert.Equal({"Sind sie sicher, daß Sie die ausgewählten Dateien löschen möchten?"},
                     Answering(DialogResult.No, Sub() main.DeleteFileMenuItem.PerformClick()))
        Assert.True(File.Exists(files(2)))
        Answering(DialogResult.Yes, Sub() main.DeleteFileMenuItem.PerformClick())
        Assert.False(File.Exists(files(2)))
        Assert.Empty(StoredList())
        Assert.Equal(0, main.ImageBrowser.Items.Count)
        ' Once the last item is gone, the whole OtherBar is disabled.
        Assert.False(main.OtherBar.Enabled)
    End Sub

    ''' <summary>
    ''' Mono's shell refuses to open a picture that isn't executable, so the picture opened here is
    ''' a script that notes each time it is opened.
    ''' </summary>
    <Fact>
    Public Sub W8_PreviewOpensTheFileWithItsProgram()
        ' Each opening appends one line here, so the line count tells how many times the picture
        ' was opened: by the toolbar item, by the menu item, then by a double click.
        Dim notes As String = Path.Combine(Pictures, "opened")
        Dim file As String = Path.Combine(Pictures, "show.png")
        IO.File.WriteAllText(file, "#!/bin/sh" & vbLf & "echo opened >> " & notes & vbLf)
        Process.Start("chmod", "+x " & file).WaitForExit()
        Settings.StoredValues = New ArrayList({file})
        Dim main As LogonBackgroundChanger.frmMain = Open()
        Dim times As Func(Of Integer) = Function() If(IO.File.Exists(notes), IO.File.ReadAllLines(notes).Length, 0)
        main.PreviewItem.PerformClick()
        Assert.True(Pump(Function() times() = 1))
        main.PreviewMenuItem.PerformClick()
        Assert.True(Pump(Function() times() = 2))
        Dim item As Rectangle = main.ImageBrowser.Items(0).Bounds
        Dim point As Point = main.ImageBrowser.PointToScreen(New Point(item.X + 20, item.Y + item.Height \ 2))
        ' The clicks go to the real screen, so this first waits until the window with the full
        ' title is shown.
        Pump(Function() Shows(Title & " V1.0"))
        ' xdotool moves the pointer 20 pixels into the first row, at its vertical middle, and
        ' clicks button 1 twice 80 ms apart, making a double click.
        Xdotool("mousemove " & point.X & " " & point.Y & " click --repeat 2 --delay 80 1")
        Assert.True(Pump(Function() times() = 3))
    End Sub

    <Fact>
    Public Sub W9_LockSystemLocksTheWorkstation()
        Dim main As LogonBackgroundChanger.frmMain = Open()
        ' Shutdown.LockSystem only writes "LockSystem" to standard output, so the printed line
        ' shows that EffectItem called it.
        Assert.Equal("LockSystem", Printed(Sub() main.EffectItem.PerformClick()).Trim())
    End Sub

    <Fact>
    Public Sub W10_OptionsAreSavedAndReadBack()
        Dim main As LogonBackgroundChanger.frmMain = Open()
        Dim shown As New List(Of Boolean)
        ' Each handler records the three boxes' states, sets all three to check, then presses OK
        ' or Cancel.
        Dim answer As Func(Of Boolean, Boolean, Action(Of Form)) =
            Function(check, ok) Sub(dialog)
                                    Dim options As LogonBackgroundChanger.frmOptions = DirectCast(dialog, LogonBackgroundChanger.frmOptions)
                                    For Each box As CheckBox In {options.RandomOrderBox, options.BingImportBox, options.DuplicateNamesBox}
                                        shown.Add(box.Checked)
                                        box.Checked = check
                                    Next
                                    If ok Then options.OKButton.PerformClick() Else options.CancelOptionsButton.PerformClick()
                                End Sub
        Dim saved As Func(Of String()) = Function() {Settings(Wallpaper.CurrentFile), Settings(Wallpaper.AutoChange), Settings(Wallpaper.FormatDate)}
        ' With OK the values are saved as "Random", "True", "True"; Cancel changes nothing; the
        ' last OK saves the unchecked state. The recorded states show each dialog opening with
        ' what was saved last: False three times, then True six times.
        Answering(answer(True, True), Sub() main.OptionsItem.PerformClick())
        Assert.Equal({"Random", "True", "True"}, saved())
        Answering(answer(False, False), Sub() main.OptionsItem.PerformClick())
        Assert.Equal({"Random", "True", "True"}, saved())
        Answering(answer(False, True), Sub() main.OptionsItem.PerformClick())
        Assert.Equal({"", "False", "False"}, saved())
        Assert.Equal({False, False, False, True, True, True, True, True, True}, shown)
    End Sub

    <Fact>
    Public Sub W3_AutoChangeStopsAtTheWpfStepHereAndStopClearsTheTask()
        Stored()
        Dim main As LogonBackgroundChanger.frmMain = Open()
        ' Auto Change ends quietly at the WPF step, with no message, flag or task, yet the saved
        ' index has already moved to 1.
        Assert.Empty(Answering(DialogResult.OK, Sub() main.AutoChangeItem.PerformClick()))
        Assert.False(Settings.NoLockScreen)
        Assert.False(W7MPCL.TaskScheduler.TaskExist(Title, False, ""))
        Assert.Equal("1", Settings(Wallpaper.FileIndex))
        ' As an auto change leaves them on Windows.
        Settings.NoLockScreen = True
        W7MPCL.TaskScheduler.CreateTaskOnLog(Title, "App.exe", "-silence")
        main.ImageBrowser.Items(1).Selected = True
        ' Stop shows its message, clears the flag and the task, and swaps the two buttons back.
        Assert.Equal({"Die automatische Veränderung ist damit beendet!"}, Answering(DialogResult.OK, Sub() main.StopItem.PerformClick()))
        Assert.False(Settings.NoLockScreen)
        Assert.False(W7MPCL.TaskScheduler.TaskExist(Title, False, ""))
        Assert.True(main.AutoChangeItem.Enabled)
        Assert.False(main.StopItem.Enabled)
    End Sub

    <Fact>
    Public Sub W4_SetAsBackgroundStopsAtTheWpfStepHere()
        Stored()
        W7MPCL.TaskScheduler.CreateTaskOnLog(Title, "App.exe", "-silence")
        Dim main As LogonBackgroundChanger.frmMain = Open()
        ' Neither entry shows a message, and the task made before opening is still there
        ' afterwards.
        Assert.Empty(Answering(DialogResult.OK, Sub() main.SetAsBackgroundItem.PerformClick()))
        Assert.Empty(Answering(DialogResult.OK, Sub() main.SetAsLogonMenuItem.PerformClick()))
        Assert.False(Settings.NoLockScreen)
        Assert.True(W7MPCL.TaskScheduler.TaskExist(Title, False, ""))
    End Sub

    <Fact>
    Public Sub W5_RestoreAsksThenClearsTheFlagTheTaskAndTheBackgroundFolder()
        Stored()
        Picture("backgroundDefault.jpg", Backgrounds)
        Settings.NoLockScreen = True
        W7MPCL.TaskScheduler.CreateTaskOnLog(Title, "App.exe", "-silence")
        Dim main As LogonBackgroundChanger.frmMain = Open()
        Dim question As String = "Möchten Sie das ursprüngliche Logonbackground wiederherstellen?"
        ' On No only the question is shown and the flag stays set; on Yes the flag, task and
        ' background folder are cleared, a confirmation follows, Restore is disabled and the
        ' tooltip reports no picture.
        Assert.Equal({question}, Answering(DialogResult.No, Sub() main.RestoreItem.PerformClick()))
        Assert.True(Settings.NoLockScreen)
        Assert.Equal({question, "Das ursprüngliche Logonbackground wurde wiederhergestellt!"},
                     Answering(DialogResult.Yes, Sub() main.RestoreItem.PerformClick()))
        Assert.False(Settings.NoLockScreen)
        Assert.False(W7MPCL.TaskScheduler.TaskExist(Title, False, ""))
        Assert.Empty(Directory.GetFiles(Backgrounds))
        Assert.False(main.RestoreItem.Enabled)
        Assert.Equal("Kein aktuelles Bild vorhanden", Tooltip(main).HeaderText)
    End Sub

    ''' <summary>The hidden run as the sign-in task starts it; Bing Desktop is missing, and nothing asks.</summary>
    <Theory>
    <InlineData("0", "1")>
    <InlineData("1", "0")>
    <InlineData("5", "0")>
    Public Sub W2_HiddenRunMovesTheIndexOnInOrder(ByVal before As String, ByVal after As String)
        ' The child process is run with -silence, as the sign-in task runs the program. With two
        ' existing pictures, index 0 moves to 1, 1 wraps to 0, and an out-of-range 5 starts again
        ' at 0.
        Stored()
        Settings(Wallpaper.FileIndex) = before
        Settings(Wallpaper.AutoChange) = "True"
        Assert.Equal(0, Run("Tests.exe", "-silence").Code)
        Assert.Equal(after, Settings(Wallpaper.FileIndex))
    End Sub

    <Fact>
    Public Sub W2_HiddenRunAtRandomStaysInRangeAndImportsBingImages()
        Stored()
        Settings(Wallpaper.CurrentFile) = "Random"
        Settings(Wallpaper.AutoChange) = "True"
        InstallBingDesktop("one/bing.jpg")
        Assert.Equal(0, Run("Tests.exe", "-silence").Code)
        ' At random, the new index still points at one of the two existing pictures, and the
        ' installed Bing Desktop's picture joins the stored list.
        Assert.InRange(CInt(Settings(Wallpaper.FileIndex)), 0, 1)
        Assert.Contains(StoredList(), Function(name) name.EndsWith("bing.jpg"))
    End Sub

    <Fact>
    Public Sub W2_AnyOtherArgumentEndsAtOnce()
        Stored()
        ' Any argument other than -silence ends the run before the index is touched, so it stays
        ' unset.
        Assert.Equal(0, Run("Tests.exe", "-other").Code)
        Assert.Equal("", Settings(Wallpaper.FileIndex))
    End Sub

    <Fact>
    Public Sub W12_ExitClosesTheWindowAndEndsTheProgram()
        ' The child clicks ExitItem once its window is open; exit code 0 shows that closing the
        ' window ended the program.
        Assert.Equal(0, Run("Tests.exe", "", click:="ExitItem").Code)
    End Sub

    ''' <summary>Without the test's own call the licence stand-in answers "Expired", and App ends at start.</summary>
    <Fact>
    Public Sub LicenceEndsAppAtStart()
        Stored()
        ' App.exe, unlike the test assembly, never sets the licence answer, so it stops at the
        ' licence check and leaves the index unset.
        Assert.Equal(0, Run("App.exe", "-silence").Code)
        Assert.Equal("", Settings(Wallpaper.FileIndex))
    End Sub
End Class
