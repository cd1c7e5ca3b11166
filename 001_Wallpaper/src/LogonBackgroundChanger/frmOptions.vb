Namespace LogonBackgroundChanger
''' <summary>
''' The three settings frmMain reads but never writes: CurrentFile (empty steps through the list
''' in order, any other value picks at random), AutoChange (imports Bing Desktop images at every
''' start) and FormatDate (allows duplicate file names). OK saves them, Cancel leaves them.
''' </summary>
Public Class frmOptions
    Private _RegSettings As New Wallpaper.RegistryModule.StartupSettings()

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RandomOrderBox.Checked = _RegSettings(Wallpaper.CurrentFile) <> ""
        BingImportBox.Checked = ReadFlag(Wallpaper.AutoChange)
        DuplicateNamesBox.Checked = ReadFlag(Wallpaper.FormatDate)
    End Sub

    ''' <summary>
    ''' A missing or unreadable value counts as off, as frmMain reads it.
    ''' </summary>
    Private Function ReadFlag(ByVal name As String) As Boolean
        Try
            Return CType(_RegSettings(name), Boolean)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        _RegSettings(Wallpaper.CurrentFile) = If(RandomOrderBox.Checked, "Random", "")
        _RegSettings(Wallpaper.AutoChange) = BingImportBox.Checked.ToString()
        _RegSettings(Wallpaper.FormatDate) = DuplicateNamesBox.Checked.ToString()
    End Sub
End Class
End Namespace
