' Stands in for the commercial DevComponents.DotNetBar library: the common item type and item lists.

''' <summary>An item of a Bar or of a ButtonItem's drop-down.</summary>
Public Interface BaseItem
    ''' <summary>True puts a separator before the item.</summary>
    Property BeginGroup As Boolean
End Interface

''' <summary>The items of a Bar or the sub items of a ButtonItem.</summary>
Public Class BaseItemCollection

    Private ReadOnly list As ToolStripItemCollection

    Friend Sub New(ByVal list As ToolStripItemCollection)
        Me.list = list
    End Sub

    ''' <summary>Adds the items in order.</summary>
    Public Sub AddRange(ByVal items() As BaseItem)
        For Each item As BaseItem In items
            Dim stripItem As ToolStripItem = CType(item, ToolStripItem)
            Me.list.Add(stripItem)
            GroupSeparator.Update(stripItem, item.BeginGroup)
        Next
    End Sub

End Class

''' <summary>Puts a separator before an item whose BeginGroup is set, or takes it away.</summary>
Friend Module GroupSeparator

    Friend Sub Update(ByVal item As ToolStripItem, ByVal beginGroup As Boolean)
        If item.Owner Is Nothing Then Return
        Dim items As ToolStripItemCollection = item.Owner.Items
        Dim index As Integer = items.IndexOf(item)
        If index < 0 Then Return
        Dim hasSeparator As Boolean = index > 0 AndAlso TypeOf items(index - 1) Is ToolStripSeparator AndAlso items(index - 1).Tag Is item
        If beginGroup AndAlso Not hasSeparator Then
            Dim separator As New ToolStripSeparator()
            separator.Tag = item
            items.Insert(index, separator)
        ElseIf Not beginGroup AndAlso hasSeparator Then
            items.RemoveAt(index - 1)
        End If
    End Sub

End Module
