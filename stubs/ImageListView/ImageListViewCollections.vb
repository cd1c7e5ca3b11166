' Stands in for the item and selected item collections of Manina.Windows.Forms.ImageListView.

Partial Public Class ImageListView

    ''' <summary>The selected items of an ImageListView; also what its item collection reads.</summary>
    Public Class ImageListViewSelectedItemCollection
        Implements IEnumerable(Of ImageListViewItem)

        Private ReadOnly _list As IList

        Friend Sub New(ByVal list As IList)
            _list = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ImageListViewItem
            Get
                Return CType(_list(index), ImageListViewItem)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of ImageListViewItem) Implements IEnumerable(Of ImageListViewItem).GetEnumerator
            Return _list.Cast(Of ImageListViewItem)().ToList().GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The items of an ImageListView.</summary>
    Public Class ImageListViewItemCollection
        Inherits ImageListViewSelectedItemCollection

        Private ReadOnly _owner As ImageListView

        Friend Sub New(ByVal owner As ImageListView)
            MyBase.New(owner.BaseItems)
            _owner = owner
        End Sub

        ''' <summary>Adds a file by its full path.</summary>
        Public Sub Add(ByVal fileName As String)
            _owner.AddFile(fileName)
        End Sub

        ''' <summary>Adds files by their full paths.</summary>
        Public Sub AddRange(ByVal fileNames As String())
            If fileNames Is Nothing Then Return
            _owner.BeginUpdate()
            Try
                For Each fileName As String In fileNames
                    _owner.AddFile(fileName)
                Next
            Finally
                _owner.EndUpdate()
            End Try
        End Sub

        Public Sub Remove(ByVal item As ImageListViewItem)
            If item Is Nothing Then Return
            _owner.BaseItems.Remove(item)
            item.ClearThumbnail()
        End Sub
    End Class
End Class
