' Stands in for ImageListView.ImageListViewRenderer, the renderer base class of Manina.Windows.Forms.ImageListView.

Partial Public Class ImageListView

    ''' <summary>
    ''' Draws the items of an ImageListView: a tile with the thumbnail and the name in the thumbnail
    ''' views, the cells of a row in the Details view. Renderers derive from it and set their colours.
    ''' </summary>
    Public MustInherit Class ImageListViewRenderer

        Public Property BackColor As Color = SystemColors.Window
        Public Property ForeColor As Color = SystemColors.WindowText
        Public Property SelectionBackColor As Color = SystemColors.Highlight
        Public Property SelectionForeColor As Color = SystemColors.HighlightText
        Public Property BorderColor As Color = SystemColors.Highlight

        ''' <summary>Draws one item of a thumbnail view; image is the thumbnail (or error image).</summary>
        Public Overridable Sub DrawItem(ByVal g As Graphics, ByVal item As ImageListViewItem, ByVal bounds As Rectangle, ByVal image As Image, ByVal font As Font)
            Dim selected As Boolean = item.Selected
            Using brush As New SolidBrush(If(selected, SelectionBackColor, BackColor))
                g.FillRectangle(brush, bounds)
            End Using
            Dim textHeight As Integer = font.Height + 2
            Dim imageArea As New Rectangle(bounds.X + 2, bounds.Y + 2, bounds.Width - 4, bounds.Height - 4 - textHeight)
            If image IsNot Nothing AndAlso imageArea.Width > 0 AndAlso imageArea.Height > 0 Then
                g.DrawImage(image, FitInto(image.Size, imageArea))
            End If
            Dim textArea As New Rectangle(bounds.X + 2, bounds.Bottom - 2 - textHeight, bounds.Width - 4, textHeight)
            TextRenderer.DrawText(g, item.Text, font, textArea, If(selected, SelectionForeColor, ForeColor),
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
            If selected Then
                Using pen As New Pen(BorderColor)
                    g.DrawRectangle(pen, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
                End Using
            End If
        End Sub

        ''' <summary>Draws one cell of a row in the Details view.</summary>
        Public Overridable Sub DrawDetailsCell(ByVal g As Graphics, ByVal item As ImageListViewItem, ByVal bounds As Rectangle, ByVal text As String, ByVal font As Font)
            Dim selected As Boolean = item.Selected
            Using brush As New SolidBrush(If(selected, SelectionBackColor, BackColor))
                g.FillRectangle(brush, bounds)
            End Using
            Dim textArea As Rectangle = bounds
            textArea.Inflate(-4, 0)
            TextRenderer.DrawText(g, text, font, textArea, If(selected, SelectionForeColor, ForeColor),
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
        End Sub

        ''' <summary>The largest rectangle of the image's proportions, centred in the area and not larger than the image.</summary>
        Protected Shared Function FitInto(ByVal imageSize As Size, ByVal area As Rectangle) As Rectangle
            Dim scale As Double = Math.Min(1.0, Math.Min(area.Width / imageSize.Width, area.Height / imageSize.Height))
            Dim width As Integer = Math.Max(1, CInt(imageSize.Width * scale))
            Dim height As Integer = Math.Max(1, CInt(imageSize.Height * scale))
            Return New Rectangle(area.X + (area.Width - width) \ 2, area.Y + (area.Height - height) \ 2, width, height)
        End Function
    End Class
End Class
