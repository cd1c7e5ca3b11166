' Stands in for the commercial DevComponents.DotNetBar library: a text on a Bar.

''' <summary>A text shown on a Bar.</summary>
Public Class LabelItem
    Inherits ToolStripLabel
    Implements BaseItem

    Private group As Boolean

    ''' <summary>True puts a separator before the label.</summary>
    Public Property BeginGroup As Boolean Implements BaseItem.BeginGroup
        Get
            Return Me.group
        End Get
        Set(ByVal value As Boolean)
            Me.group = value
            GroupSeparator.Update(Me, value)
        End Set
    End Property

    ''' <summary>The label may take the rest of the bar (kept only).</summary>
    Public Property Stretch As Boolean

End Class
