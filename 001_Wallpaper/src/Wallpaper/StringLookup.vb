Namespace Wallpaper

    ''' <summary>
    ''' Strings the program keeps hidden from a reader. Their table is not part of these sources,
    ''' so every lookup fails.
    ''' </summary>
    Module StringLookup
        Public Function GetString(ByVal id As Integer) As String
            Throw New KeyNotFoundException("String " & id & " is not available.")
        End Function
    End Module

End Namespace
