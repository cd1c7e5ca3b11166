' Stands in for the commercial DevComponents.DotNetBar library: the colour of the bars.

''' <summary>Sets the colour of every Bar whose Style is StyleManagerControlled.</summary>
Public Class StyleManager
    Inherits Component

    Private Shared colorTint As Color = Color.Empty

    Friend Shared ReadOnly Property CurrentColorTint As Color
        Get
            Return colorTint
        End Get
    End Property

    ''' <summary>The colour the bars take as their BackColor.</summary>
    Public Property ManagerColorTint As Color
        Get
            Return colorTint
        End Get
        Set(ByVal value As Color)
            colorTint = value
            Bar.ApplyManagerColorToAll()
        End Set
    End Property

End Class
