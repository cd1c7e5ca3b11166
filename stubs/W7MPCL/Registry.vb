' The maker's shared class library: registry values, read and written through Microsoft.Win32.Registry.

''' <summary>String values; a missing key or value reads as the default.</summary>
Public Class MyClsREG_SZ
    Public Shared Function GetRegValue(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal defaultValue As String) As String
        Using key As RegistryKey = root.OpenSubKey(path)
            If key Is Nothing Then Return defaultValue
            Return CStr(key.GetValue(name, defaultValue))
        End Using
    End Function

    Public Shared Sub SetRegValue(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal value As String)
        Using key As RegistryKey = root.CreateSubKey(path)
            key.SetValue(name, value, RegistryValueKind.String)
        End Using
    End Sub
End Class

''' <summary>Flags kept as DWORD 1 or 0; a missing key or value reads as False.</summary>
Public Class MyClsBlnREG_DWORD
    Public Shared Function RegIsSeted(ByVal root As RegistryKey, ByVal path As String, ByVal name As String) As Boolean
        Using key As RegistryKey = root.OpenSubKey(path)
            If key Is Nothing Then Return False
            Return CInt(key.GetValue(name, 0)) = 1
        End Using
    End Function

    Public Shared Sub SetRegValue(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal value As Boolean)
        Using key As RegistryKey = root.CreateSubKey(path)
            key.SetValue(name, If(value, 1, 0), RegistryValueKind.DWord)
        End Using
    End Sub
End Class
