' Stands in for the commercial DevComponents.DotNetBar library: rich tooltips for items.

''' <summary>What a super tooltip shows: a header, a body text and image, a footer.</summary>
Public Class SuperTooltipInfo

    Friend ReadOnly FooterText As String
    Friend ReadOnly BodyText As String
    Friend ReadOnly HeaderVisible As Boolean
    Friend ReadOnly FooterVisible As Boolean
    Friend ReadOnly CustomSize As Size

    ' The footer image and the colour are accepted but not shown.
    Public Sub New(ByVal headerText As String, ByVal footerText As String, ByVal bodyText As String,
                   ByVal bodyImage As Image, ByVal footerImage As Image, ByVal color As eTooltipColor,
                   ByVal headerVisible As Boolean, ByVal footerVisible As Boolean, ByVal customSize As Size)
        Me.HeaderText = headerText
        Me.FooterText = footerText
        Me.BodyText = bodyText
        Me.BodyImage = bodyImage
        Me.HeaderVisible = headerVisible
        Me.FooterVisible = footerVisible
        Me.CustomSize = customSize
    End Sub

    ''' <summary>The bold first line.</summary>
    Public Property HeaderText As String

    ''' <summary>The picture under the header; may be Nothing.</summary>
    Public Property BodyImage As Image

End Class

''' <summary>Shows a SuperTooltipInfo while the mouse is on an item.</summary>
Public Class SuperTooltip
    Inherits Component

    Private ReadOnly tips As New Dictionary(Of ToolStripItem, SuperTooltipInfo)
    Private popup As TipWindow
    Private WithEvents hideTimer As New System.Windows.Forms.Timer()

    ''' <summary>The font of the tooltip text.</summary>
    Public Property DefaultFont As Font

    ''' <summary>0 shows the tooltip as soon as the mouse enters the item, otherwise after the hover delay.</summary>
    Public Property HoverDelayMultiplier As Integer = 1

    ''' <summary>Seconds the tooltip stays; 0 keeps it until the mouse leaves.</summary>
    Public Property TooltipDuration As Integer = 20

    ''' <summary>Gives the item a tooltip (Nothing takes it away).</summary>
    Public Sub SetSuperTooltip(ByVal item As ToolStripItem, ByVal info As SuperTooltipInfo)
        If Not Me.tips.ContainsKey(item) Then
            AddHandler item.MouseEnter, AddressOf Me.Item_MouseEnter
            AddHandler item.MouseHover, AddressOf Me.Item_MouseHover
            AddHandler item.MouseLeave, AddressOf Me.Item_MouseLeave
        End If
        Me.tips(item) = info
    End Sub

    Private Sub Item_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        If Me.HoverDelayMultiplier = 0 Then Me.ShowTip(CType(sender, ToolStripItem))
    End Sub

    Private Sub Item_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
        If Me.popup Is Nothing Then Me.ShowTip(CType(sender, ToolStripItem))
    End Sub

    Private Sub Item_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        Me.HideTip()
    End Sub

    Private Sub hideTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles hideTimer.Tick
        Me.HideTip()
    End Sub

    Private Sub ShowTip(ByVal item As ToolStripItem)
        Dim info As SuperTooltipInfo = Nothing
        If Not Me.tips.TryGetValue(item, info) OrElse info Is Nothing OrElse item.Owner Is Nothing Then Return
        Me.HideTip()
        Me.popup = New TipWindow(info, If(Me.DefaultFont, item.Font))
        Me.popup.Location = item.Owner.PointToScreen(New Point(item.Bounds.Left, item.Bounds.Bottom + 2))
        Me.popup.Show()
        If Me.TooltipDuration > 0 Then
            Me.hideTimer.Interval = Me.TooltipDuration * 1000
            Me.hideTimer.Start()
        End If
    End Sub

    Private Sub HideTip()
        Me.hideTimer.Stop()
        If Me.popup IsNot Nothing Then
            Me.popup.Close()
            Me.popup.Dispose()
            Me.popup = Nothing
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            Me.HideTip()
            Me.hideTimer.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' A small borderless window that draws the header, body text, body image and footer one under another.
    Private Class TipWindow
        Inherits Form

        Private Const Gap As Integer = 6
        Private ReadOnly info As SuperTooltipInfo
        Private ReadOnly boldFont As Font

        Public Sub New(ByVal info As SuperTooltipInfo, ByVal textFont As Font)
            MyBase.New()
            Me.info = info
            Me.Font = textFont
            Me.boldFont = New Font(textFont, FontStyle.Bold)
            Me.FormBorderStyle = FormBorderStyle.None
            Me.ShowInTaskbar = False
            Me.TopMost = True
            Me.StartPosition = FormStartPosition.Manual
            Me.BackColor = SystemColors.Info
            Me.ForeColor = SystemColors.InfoText
            If info.CustomSize.Width > 0 AndAlso info.CustomSize.Height > 0 Then
                Me.ClientSize = info.CustomSize
            Else
                Using g As Graphics = Me.CreateGraphics()
                    Me.ClientSize = Me.DrawParts(g, False)
                End Using
            End If
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Me.DrawParts(e.Graphics, True)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
        End Sub

        ' Draws (or only measures) the parts; returns the size they need.
        Private Function DrawParts(ByVal g As Graphics, ByVal draw As Boolean) As Size
            Dim y As Integer = Gap
            Dim widest As Integer = 0
            If Me.info.HeaderVisible AndAlso Me.info.HeaderText <> "" Then
                Me.DrawText(g, Me.info.HeaderText, Me.boldFont, y, widest, draw)
            End If
            If Me.info.BodyText <> "" Then Me.DrawText(g, Me.info.BodyText, Me.Font, y, widest, draw)
            If Me.info.BodyImage IsNot Nothing Then
                If draw Then g.DrawImage(Me.info.BodyImage, Gap, y, Me.info.BodyImage.Width, Me.info.BodyImage.Height)
                y += Me.info.BodyImage.Height + Gap
                widest = Math.Max(widest, Me.info.BodyImage.Width)
            End If
            If Me.info.FooterVisible AndAlso Me.info.FooterText <> "" Then
                Me.DrawText(g, Me.info.FooterText, Me.Font, y, widest, draw)
            End If
            Return New Size(widest + 2 * Gap, Math.Max(y, 2 * Gap))
        End Function

        Private Sub DrawText(ByVal g As Graphics, ByVal line As String, ByVal textFont As Font, ByRef y As Integer, ByRef widest As Integer, ByVal draw As Boolean)
            Dim lineSize As Size = TextRenderer.MeasureText(g, line, textFont)
            If draw Then TextRenderer.DrawText(g, line, textFont, New Point(Gap, y), Me.ForeColor)
            y += lineSize.Height + Gap
            widest = Math.Max(widest, lineSize.Width)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Me.boldFont.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Class
