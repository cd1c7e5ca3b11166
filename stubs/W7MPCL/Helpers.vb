' The maker's shared class library: INI files, icons, combo boxes, bar height and colour scheme.

Public Class MyClsAccessINI
    ''' <summary>The value of key in [section]; "" when the file, section or key is missing.</summary>
    Public Shared Function INIRead(ByVal file As String, ByVal section As String, ByVal key As String) As String
        If Not IO.File.Exists(file) Then Return ""
        Dim inSection As Boolean = False
        For Each line As String In IO.File.ReadAllLines(file)
            line = line.Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                inSection = String.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso line.Contains("=") Then
                Dim parts() As String = line.Split(New Char() {"="c}, 2)
                If String.Equals(parts(0).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return parts(1).Trim()
            End If
        Next
        Return ""
    End Function
End Class

Public Class MyClsIcon
    Public Enum IconSize
        SmallIcon
        LargeIcon
    End Enum

    ''' <summary>The file's icon at the size, else the fallback file's; Nothing when none can be had.</summary>
    Public Shared Function GetDefaultIcon(ByVal path As String, ByVal size As IconSize, ByVal fallbackPath As String) As Icon
        For Each file As String In New String() {path, fallbackPath}
            Try
                If file <> "" AndAlso IO.File.Exists(file) Then
                    Dim side As Integer = If(size = IconSize.SmallIcon, 16, 32)
                    Return New Icon(Icon.ExtractAssociatedIcon(file), side, side)
                End If
            Catch ex As Exception
            End Try
        Next
        Return Nothing
    End Function
End Class

Public Class ComboBoxSetting
    ''' <summary>Binds the list, so that SelectedValue is the chosen item.</summary>
    Public Shared Sub AddDataToComboBox(ByVal combo As ComboBox, ByVal list As ArrayList)
        ' A list is bound only through a binding context; a box not yet on a form has none.
        If combo.BindingContext Is Nothing Then combo.BindingContext = New BindingContext()
        combo.DataSource = list
    End Sub

    ''' <summary>Selects the item whose value (byValue) or shown text (byDisplay) is value, else the fallback.</summary>
    Public Shared Sub MatchComboBoxValueMemberOrDisplayMember(ByVal combo As ComboBox, ByVal byValue As Boolean, ByVal byDisplay As Boolean, ByVal value As String, ByVal fallback As String)
        Dim index As Integer = FindItem(combo, byValue, byDisplay, value)
        If index < 0 Then index = FindItem(combo, byValue, byDisplay, fallback)
        combo.SelectedIndex = index
    End Sub

    Private Shared Function FindItem(ByVal combo As ComboBox, ByVal byValue As Boolean, ByVal byDisplay As Boolean, ByVal value As String) As Integer
        For i As Integer = 0 To combo.Items.Count - 1
            Dim item As Object = combo.Items(i)
            Dim itemValue As Object = If(combo.ValueMember = "", item, CallByName(item, combo.ValueMember, CallType.Get))
            If (byValue AndAlso CStr(itemValue) = value) OrElse (byDisplay AndAlso combo.GetItemText(item) = value) Then Return i
        Next
        Return -1
    End Function
End Class

Public Class DPI
    ''' <summary>Makes the bar tall enough for its items at the screen's DPI; shrinks it only when asked.</summary>
    Public Shared Sub SetBarHeight(ByVal bar As DevComponents.DotNetBar.Bar, ByVal allowShrink As Boolean)
        Dim needed As Integer = bar.GetPreferredSize(Size.Empty).Height
        If allowShrink OrElse needed > bar.Height Then bar.Height = needed
    End Sub
End Class

Public Class DotNetBarColorSchemeType
    ''' <summary>The programs' colour scheme, the light blue of their pop-up windows.</summary>
    Public Shared Sub SetDotNetBarColorSchemeStyle(ByVal manager As DevComponents.DotNetBar.StyleManager)
        manager.ManagerColorTint = Color.FromArgb(207, 221, 244)
    End Sub
End Class
