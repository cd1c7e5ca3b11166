' Stands in for Manina.Windows.Forms.ItemClickEventArgs.

''' <summary>Carries the item that was clicked.</summary>
Public Class ItemClickEventArgs
    Inherits EventArgs

    Private ReadOnly _item As ImageListViewItem

    Public Sub New(ByVal item As ImageListViewItem)
        _item = item
    End Sub

    Public ReadOnly Property Item As ImageListViewItem
        Get
            Return _item
        End Get
    End Property
End Class
