Module Module1
    Public Declare Function GetLastInputInfo Lib "User32.dll" (ByRef plii As LASTINPUTINFO) As Boolean

    Public Function GetFilePath(FilePath As String) As String
        Try
            ' InStr is one-based, so subtracting 2 lands on the drive letter: "x C:\a" gives 4,
            ' and Substring(2) returns "C:\a". With no ":\", the index is -2, which throws and
            ' ends in "".
            Return FilePath.Substring(InStr(FilePath, ":\") - 2)
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' cbSize must be set to the structure's size before GetLastInputInfo fills in dwTime.
    ''' </summary>
    Public Structure LASTINPUTINFO
        Public cbSize As Integer
        Public dwTime As Integer
    End Structure
End Module
