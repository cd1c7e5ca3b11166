' Stands in for the Manina.Windows.Forms.ImageListView control.

''' <summary>
''' A list of image files shown as thumbnails (Thumbnails, Gallery, Pane) or as rows with
''' columns (Details). Built on ListView, which gives selection, double-click, the context menu
''' and EnsureVisible; the items are drawn by the renderer set with SetRenderer.
''' </summary>
Partial Public Class ImageListView
    Inherits ListView

    Private ReadOnly _items As ImageListViewItemCollection
    Private ReadOnly _selectedItems As ImageListViewSelectedItemCollection
    Private ReadOnly _columns As New Dictionary(Of ColumnType, ColumnHeader)
    Private _view As View = View.Thumbnails
    Private _thumbnailSize As New Size(96, 96)
    Private _renderer As ImageListViewRenderer = New ClassicImageListViewRenderer()
    Private _headerFont As Font

    ''' <summary>Raised when items are selected or deselected.</summary>
    Public Event SelectionChanged As EventHandler
    ''' <summary>Raised when an item is double-clicked.</summary>
    Public Event ItemDoubleClick As EventHandler(Of ItemClickEventArgs)

    Public Sub New()
        _items = New ImageListViewItemCollection(Me)
        _selectedItems = New ImageListViewSelectedItemCollection(MyBase.SelectedItems)
        OwnerDraw = True
        DoubleBuffered = True
        FullRowSelect = True
        HideSelection = False
        MultiSelect = True
        AddColumn(ColumnType.Name, "Name", 150)
        AddColumn(ColumnType.FilePath, "Path", 250)
        AddColumn(ColumnType.FileSize, "Size", 80)
        AddColumn(ColumnType.DateModified, "Date Modified", 130)
        ApplyView()
    End Sub

    ' The columns are added in the order of ColumnType, so a column's index is the index of the
    ' item's sub item that it shows.
    Private Sub AddColumn(ByVal type As ColumnType, ByVal text As String, ByVal width As Integer)
        Dim header As New ColumnHeader()
        header.Text = text
        header.Width = width
        Columns.Add(header)
        _columns(type) = header
    End Sub

    ''' <summary>The items of the list.</summary>
    Public Shadows ReadOnly Property Items As ImageListViewItemCollection
        Get
            Return _items
        End Get
    End Property

    ''' <summary>The selected items, in list order.</summary>
    Public Shadows ReadOnly Property SelectedItems As ImageListViewSelectedItemCollection
        Get
            Return _selectedItems
        End Get
    End Property

    Friend ReadOnly Property BaseItems As ListViewItemCollection
        Get
            Return MyBase.Items
        End Get
    End Property

    ''' <summary>When False, Items.Add leaves out a file that is already in the list.</summary>
    Public Property AllowDuplicateFileNames As Boolean

    ''' <summary>Shown instead of a thumbnail when the file can't be read and ErrorImage is not set.</summary>
    Public Property DefaultImage As Image

    ''' <summary>Shown instead of a thumbnail when the file can't be read as an image.</summary>
    Public Property ErrorImage As Image

    ''' <summary>The font of the column headers in the Details view.</summary>
    Public Property HeaderFont As Font
        Get
            If _headerFont Is Nothing Then Return Font
            Return _headerFont
        End Get
        Set(ByVal value As Font)
            _headerFont = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The size the thumbnails are fitted into (drawn at most 256 x 256).</summary>
    Public Property ThumbnailSize As Size
        Get
            Return _thumbnailSize
        End Get
        Set(ByVal value As Size)
            If value = _thumbnailSize Then Return
            _thumbnailSize = value
            For Each item As ImageListViewItem In _items
                item.ClearThumbnail()
            Next
            ApplyView()
        End Set
    End Property

    ''' <summary>How the items are shown.</summary>
    Public Shadows Property View As View
        Get
            Return _view
        End Get
        Set(ByVal value As View)
            _view = value
            ApplyView()
        End Set
    End Property

    ' Details is the ListView's Details view. The thumbnail views are the ListView's LargeIcon
    ' view (its Tile view lays items out unreliably under Mono); an empty ImageList of the
    ' thumbnail size makes the items big enough for the thumbnail and the name under it.
    Private Sub ApplyView()
        If _view = View.Details Then
            MyBase.View = System.Windows.Forms.View.Details
        Else
            Dim old As ImageList = LargeImageList
            Dim layout As New ImageList()
            layout.ColorDepth = ColorDepth.Depth32Bit
            layout.ImageSize = DrawnThumbnailSize
            LargeImageList = layout
            If old IsNot Nothing Then old.Dispose()
            MyBase.View = System.Windows.Forms.View.LargeIcon
        End If
        Invalidate()
    End Sub

    ' The size the thumbnails are drawn at: ThumbnailSize, but at most 256 x 256, the largest
    ' image size of an ImageList.
    Private ReadOnly Property DrawnThumbnailSize As Size
        Get
            Return New Size(Math.Max(1, Math.Min(_thumbnailSize.Width, 256)), Math.Max(1, Math.Min(_thumbnailSize.Height, 256)))
        End Get
    End Property

    ''' <summary>Sets a column of the Details view; a column that is not visible gets no width.</summary>
    Public Sub SetColumnHeader(ByVal type As ColumnType, ByVal text As String, ByVal width As Integer, ByVal displayIndex As Integer, ByVal visible As Boolean)
        Dim header As ColumnHeader = _columns(type)
        header.Text = text
        header.Width = If(visible, width, 0)
        If displayIndex >= 0 AndAlso displayIndex < Columns.Count Then
            header.DisplayIndex = displayIndex
        End If
    End Sub

    ''' <summary>Sets the renderer that draws the items.</summary>
    Public Sub SetRenderer(ByVal renderer As ImageListViewRenderer)
        If renderer Is Nothing Then Return
        _renderer = renderer
        Invalidate()
    End Sub

    ' Adds a file unless duplicates are not allowed and it is listed already.
    Friend Sub AddFile(ByVal fileName As String)
        Dim item As New ImageListViewItem(fileName)
        If Not AllowDuplicateFileNames Then
            For Each listed As ImageListViewItem In _items
                If String.Equals(listed.FileName, item.FileName, StringComparison.OrdinalIgnoreCase) Then Return
            Next
        End If
        MyBase.Items.Add(item)
    End Sub

    ' The image drawn for an item: its thumbnail, or the error image when the file can't be read.
    Private Function ImageFor(ByVal item As ImageListViewItem) As Image
        Dim thumbnail As Image = item.GetThumbnail(DrawnThumbnailSize)
        If thumbnail IsNot Nothing Then Return thumbnail
        If ErrorImage IsNot Nothing Then Return ErrorImage
        Return DefaultImage
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            For Each item As ImageListViewItem In _items
                item.ClearThumbnail()
            Next
            If LargeImageList IsNot Nothing Then LargeImageList.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        RaiseEvent SelectionChanged(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        Dim item As ImageListViewItem = TryCast(HitTest(e.Location).Item, ImageListViewItem)
        If item IsNot Nothing Then
            RaiseEvent ItemDoubleClick(Me, New ItemClickEventArgs(item))
        End If
    End Sub

    Protected Overrides Sub OnDrawColumnHeader(ByVal e As DrawListViewColumnHeaderEventArgs)
        e.DrawBackground()
        Dim bounds As Rectangle = e.Bounds
        bounds.Inflate(-4, 0)
        TextRenderer.DrawText(e.Graphics, e.Header.Text, HeaderFont, bounds, ForeColor,
                              TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
        MyBase.OnDrawColumnHeader(e)
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawListViewItemEventArgs)
        Dim item As ImageListViewItem = TryCast(e.Item, ImageListViewItem)
        If item Is Nothing Then
            e.DrawDefault = True
        ElseIf _view <> View.Details Then
            _renderer.DrawItem(e.Graphics, item, e.Bounds, ImageFor(item), Font)
        End If
        MyBase.OnDrawItem(e)
    End Sub

    Protected Overrides Sub OnDrawSubItem(ByVal e As DrawListViewSubItemEventArgs)
        Dim item As ImageListViewItem = TryCast(e.Item, ImageListViewItem)
        If item Is Nothing Then
            e.DrawDefault = True
        Else
            _renderer.DrawDetailsCell(e.Graphics, item, e.Bounds, e.SubItem.Text, Font)
        End If
        MyBase.OnDrawSubItem(e)
    End Sub
End Class
