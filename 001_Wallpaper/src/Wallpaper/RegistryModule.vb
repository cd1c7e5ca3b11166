' Keeps the application's settings in the registry and manages the machine-wide NoLockScreen
' value. StartupSettings builds a per-user key path from the application's company and title,
' reads and writes string values under it by name, and stores a list as the value names of a
' HistoryDir subkey. TryApplyImage hands an image to ImageTools.WallpaperImage. IsCleanedUp checks
' or undoes the changes by clearing NoLockScreen, deleting a scheduled task named after the title
' and emptying the oobe\Info\Backgrounds folder.
Imports System.IO
Imports Microsoft.Win32
Imports W7MPCL

Namespace Wallpaper

    Module RegistryModule
        ' Names of the registry values that hold the settings.
        Public Const TSize As String = "TSize"
        Public Const ImageView As String = "ImageView"
        Public Const RendererSet As String = "RendererSet"
        Public Const FileIndex As String = "FileIndex"
        Public Const CurrentFile As String = "CurrentFile"
        Public Const AutoChange As String = "AutoChange"
        Public Const FormatDate As String = "FormatDate"

        Public Class StartupSettings
            ''' <summary>
            ''' Holds the HistoryDir key only during a StoredValues get or set; each call opens or
            ''' creates it and closes it again.
            ''' </summary>
            Private regOBJ As RegistryKey
            Private RegistrySoftwarePath As String
            Public Sub New()
                ' The title must contain a '-' or index 1 throws. For example, title 'Name -
                ' Edition' with company 'Co' gives Software\Co\Name\Edition.
                RegistrySoftwarePath = "Software\" + Trim(My.Application.Info.CompanyName) + "\" + Trim(My.Application.Info.Title.Split("-"c)(0)) + "\" + Trim(My.Application.Info.Title.Split("-"c)(1))
            End Sub

            Public Property NoLockScreen() As Boolean
                Get
                    ' Stored under HKEY_LOCAL_MACHINE, so this flag is machine-wide, unlike the
                    ' per-user values below.
                    Return MyClsBlnREG_DWORD.RegIsSeted(Registry.LocalMachine, "System\CurrentControlSet\Control\Personalization", "NoLockScreen")
                End Get
                Set(ByVal value As Boolean)

                    MyClsBlnREG_DWORD.SetRegValue(Registry.LocalMachine, "System\CurrentControlSet\Control\Personalization", "NoLockScreen", value)
                End Set
            End Property
            Public Function TryApplyImage(ByVal imagePath As String) As Boolean
                Try
                    Dim logonImage As New ImageTools.WallpaperImage(imagePath)
                    ' The outer Try also covers the constructor; the returned Boolean is
                    ' WallpaperImage's own result.
                    Return logonImage.TryCreateWallpaper()
                Catch ex As Exception
                    Return False
                End Try
            End Function

            Public Property IsCleanedUp() As Boolean
                Get
                    Dim PicturesDir As String = Environment.GetFolderPath(System.Environment.SpecialFolder.System) + "\oobe\Info\Backgrounds"
                    ' Reports False only when NoLockScreen is set and the Backgrounds folder holds
                    ' at least one file; the folder is listed only in that case.
                    If NoLockScreen Then
                        If Directory.GetFiles(PicturesDir).Length > 0 Then
                            Return False
                        End If
                    End If
                    Return True
                End Get
                Set(ByVal value As Boolean)
                    ' Assigning False does nothing. True clears the flag, removes the task and
                    ' deletes each file, leaving the folder itself in place.
                    If value Then
                        NoLockScreen = False
                        W7MPCL.TaskScheduler.DeleteTask(My.Application.Info.Title)
                        Dim PicturesDir As String = Environment.GetFolderPath(System.Environment.SpecialFolder.System) + "\oobe\Info\Backgrounds"
                        For Each str As String In Directory.GetFiles(PicturesDir)
                            File.Delete(str)
                        Next
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Default property, so an instance can be indexed by a value name such as one of the
            ''' constants above; values live under HKEY_CURRENT_USER at the constructor's path.
            ''' </summary>
            Default Public Property Setting(ByVal name As String) As String
                Get
                    Return MyClsREG_SZ.GetRegValue(Registry.CurrentUser, RegistrySoftwarePath, name, "")

                End Get
                Set(ByVal value As String)
                    MyClsREG_SZ.SetRegValue(Registry.CurrentUser, RegistrySoftwarePath, name, value)
                End Set
            End Property
            Public Property StoredValues() As ArrayList
                Get
                    Dim result As New ArrayList
                    Try
                        regOBJ = Registry.CurrentUser.OpenSubKey(RegistrySoftwarePath + "\HistoryDir")
                        ' Only the value names are collected; their data is ignored.
                        For Each v As String In regOBJ.GetValueNames()
                            result.Add(v)
                        Next
                        regOBJ.Close()
                        Return result
                    Catch

                    End Try
                    ' Any failure, including a missing HistoryDir key (OpenSubKey then returns
                    ' Nothing), yields Nothing rather than an empty list.
                    Return Nothing
                End Get
                Set(ByVal value As ArrayList)
                    Try
                        ' The subkey is rebuilt from scratch so that names absent from the new
                        ' list disappear; False stops DeleteSubKey from throwing when the subkey
                        ' is absent.
                        Registry.CurrentUser.DeleteSubKey(RegistrySoftwarePath + "\HistoryDir", False)
                        Application.DoEvents()
                        regOBJ = Registry.CurrentUser.CreateSubKey(RegistrySoftwarePath + "\HistoryDir")
                        Dim s As String
                        For Each s In value
                            ' Each entry becomes a value name with empty data, so duplicate
                            ' strings collapse into a single value.
                            regOBJ.SetValue(s, "")
                        Next
                        regOBJ.Close()
                    Catch ex As Exception

                    End Try
                End Set
            End Property
        End Class
    End Module
End Namespace
