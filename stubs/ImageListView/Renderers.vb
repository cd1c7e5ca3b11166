' Stands in for the ClassicImageListViewRenderer and MaterialFileExplorerItemImageListViewRenderer of Manina.Windows.Forms.ImageListView.

''' <summary>Draws the items in the system colours.</summary>
Public Class ClassicImageListViewRenderer
    Inherits ImageListView.ImageListViewRenderer

    Public Sub New()
    End Sub
End Class

''' <summary>Draws the items on white with a light blue selection, like a file explorer.</summary>
Public Class MaterialFileExplorerItemImageListViewRenderer
    Inherits ImageListView.ImageListViewRenderer

    Public Sub New()
        BackColor = Color.White
        ForeColor = Color.FromArgb(33, 33, 33)
        SelectionBackColor = Color.FromArgb(204, 232, 255)
        SelectionForeColor = Color.FromArgb(33, 33, 33)
        BorderColor = Color.FromArgb(153, 209, 255)
    End Sub
End Class
