' Stands in for the commercial DevComponents.DotNetBar library: a button on a Bar.

''' <summary>A button with an image and text; its SubItems drop down when it is clicked.</summary>
Public Class ButtonItem
    Inherits ToolStripMenuItem
    Implements BaseItem

    Private ReadOnly subItemList As BaseItemCollection
    Private group As Boolean
    Private style As eButtonStyle = eButtonStyle.Default
    Private originalImage As Image
    Private fixedSize As Size = Size.Empty

    Public Sub New()
        MyBase.New()
        Me.subItemList = New BaseItemCollection(Me.DropDownItems)
    End Sub

    ''' <summary>True puts a separator before the button.</summary>
    Public Property BeginGroup As Boolean Implements BaseItem.BeginGroup
        Get
            Return Me.group
        End Get
        Set(ByVal value As Boolean)
            Me.group = value
            GroupSeparator.Update(Me, value)
        End Set
    End Property

    ''' <summary>The items of the drop-down.</summary>
    Public ReadOnly Property SubItems As BaseItemCollection
        Get
            Return Me.subItemList
        End Get
    End Property

    ''' <summary>The drop-down opens on click (kept; a button with sub items always does).</summary>
    Public Property AutoExpandOnClick As Boolean

    ''' <summary>How the image and text are shown.</summary>
    Public Property ButtonStyle As eButtonStyle
        Get
            Return Me.style
        End Get
        Set(ByVal value As eButtonStyle)
            Me.style = value
            Me.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        End Set
    End Property

    ''' <summary>The text shown when the mouse rests on the button.</summary>
    Public Property Tooltip As String
        Get
            Return Me.ToolTipText
        End Get
        Set(ByVal value As String)
            Me.ToolTipText = value
        End Set
    End Property

    ''' <summary>The image, drawn at ImageFixedSize when that is set.</summary>
    Public Overrides Property Image As Image
        Get
            Return MyBase.Image
        End Get
        Set(ByVal value As Image)
            Me.originalImage = value
            Me.ShowImage()
        End Set
    End Property

    ''' <summary>The size the image is drawn at.</summary>
    Public Property ImageFixedSize As Size
        Get
            Return Me.fixedSize
        End Get
        Set(ByVal value As Size)
            Me.fixedSize = value
            Me.ShowImage()
        End Set
    End Property

    Private Sub ShowImage()
        If Me.originalImage Is Nothing OrElse Me.fixedSize.Width <= 0 OrElse Me.fixedSize.Height <= 0 Then
            MyBase.Image = Me.originalImage
        Else
            Me.ImageScaling = ToolStripItemImageScaling.None
            MyBase.Image = New Bitmap(Me.originalImage, Me.fixedSize)
        End If
    End Sub

End Class
