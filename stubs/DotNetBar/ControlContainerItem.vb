' Stands in for the commercial DevComponents.DotNetBar library: an item that hosts a control.

''' <summary>An item of a Bar that shows a control, such as a ComboBox.</summary>
Public Class ControlContainerItem
    Inherits ToolStripControlHost
    Implements BaseItem

    Private group As Boolean
    Private hosted As Control
    Private itemAlign As eItemAlignment = eItemAlignment.Near

    Public Sub New()
        ' The control is set later, so the item hosts a panel that will hold it.
        MyBase.New(New Panel())
        Me.AutoSize = False
    End Sub

    ''' <summary>True puts a separator before the item.</summary>
    Public Property BeginGroup As Boolean Implements BaseItem.BeginGroup
        Get
            Return Me.group
        End Get
        Set(ByVal value As Boolean)
            Me.group = value
            GroupSeparator.Update(Me, value)
        End Set
    End Property

    ''' <summary>The hosted control; it is moved into the item and the item takes its size.</summary>
    Public Shadows Property Control As Control
        Get
            Return Me.hosted
        End Get
        Set(ByVal value As Control)
            Dim panel As Control = MyBase.Control
            If Me.hosted IsNot Nothing Then
                RemoveHandler Me.hosted.SizeChanged, AddressOf Me.Hosted_SizeChanged
                panel.Controls.Remove(Me.hosted)
            End If
            Me.hosted = value
            If value IsNot Nothing Then
                value.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                panel.Controls.Add(value)
                value.Location = New Point(0, 0)
                Me.FitToControl()
                AddHandler value.SizeChanged, AddressOf Me.Hosted_SizeChanged
            End If
        End Set
    End Property

    Private Sub Hosted_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.FitToControl()
    End Sub

    ' The panel never gets smaller than the hosted control, so the bar cannot cut it off.
    Private Sub FitToControl()
        Dim panel As Control = MyBase.Control
        panel.MinimumSize = Me.hosted.Size
        panel.Size = Me.hosted.Size
        Me.Size = Me.hosted.Size
    End Sub

    ''' <summary>Whether the user may resize the item (kept only).</summary>
    Public Property AllowItemResize As Boolean = True

    ''' <summary>Far puts the item at the right end of the bar.</summary>
    Public Property ItemAlignment As eItemAlignment
        Get
            Return Me.itemAlign
        End Get
        Set(ByVal value As eItemAlignment)
            Me.itemAlign = value
            If value = eItemAlignment.Far Then
                Me.Alignment = ToolStripItemAlignment.Right
            Else
                Me.Alignment = ToolStripItemAlignment.Left
            End If
        End Set
    End Property

    ''' <summary>When the item shows in a menu (kept only).</summary>
    Public Property MenuVisibility As eMenuVisibility = eMenuVisibility.VisibleAlways

    ' The bar's controls collection is a plain one, so the panel is put on the bar here.
    Protected Overrides Sub OnParentChanged(ByVal oldParent As ToolStrip, ByVal newParent As ToolStrip)
        MyBase.OnParentChanged(oldParent, newParent)
        Dim panel As Control = MyBase.Control
        If newParent IsNot Nothing AndAlso panel.Parent IsNot newParent Then
            newParent.Controls.Add(panel)
        End If
    End Sub

End Class
