' Stands in for the commercial DevComponents.DotNetBar library: a borderless pop-up window.

''' <summary>A borderless, top-most window with a gradient, a caption and a close button.</summary>
Public Class Balloon
    Inherits Form

    Private WithEvents closeButtonControl As Button
    Private secondColor As Color = Color.White
    Private captionFontValue As Font
    Private captionImageValue As Image
    Private captionTextValue As String = ""

    ''' <summary>Raised when the close button at the top-right is clicked.</summary>
    Public Event CloseButtonClick As EventHandler

    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.StartPosition = FormStartPosition.Manual
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)

        Me.closeButtonControl = New Button()
        Me.closeButtonControl.Name = "CloseButton"
        Me.closeButtonControl.Text = ChrW(&HD7)
        Me.closeButtonControl.TabStop = False
        Me.closeButtonControl.FlatStyle = FlatStyle.Flat
        Me.closeButtonControl.FlatAppearance.BorderSize = 0
        Me.closeButtonControl.BackColor = Color.Transparent
        Me.closeButtonControl.UseVisualStyleBackColor = False
        Me.closeButtonControl.Font = New Font(FontFamily.GenericSansSerif, 8.0!, FontStyle.Bold)
        Me.closeButtonControl.Size = New Size(20, 20)
        Me.Controls.Add(Me.closeButtonControl)
    End Sub

    ''' <summary>The second colour of the gradient; BackColor is at the top, BackColor2 at the bottom.</summary>
    Public Property BackColor2 As Color
        Get
            Return Me.secondColor
        End Get
        Set(ByVal value As Color)
            Me.secondColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>The font of the caption; the form's Font when Nothing.</summary>
    Public Property CaptionFont As Font
        Get
            Return Me.captionFontValue
        End Get
        Set(ByVal value As Font)
            Me.captionFontValue = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>The small picture before the caption.</summary>
    Public Property CaptionImage As Image
        Get
            Return Me.captionImageValue
        End Get
        Set(ByVal value As Image)
            Me.captionImageValue = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>The text drawn at the top.</summary>
    Public Property CaptionText As String
        Get
            Return Me.captionTextValue
        End Get
        Set(ByVal value As String)
            Me.captionTextValue = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>The kind of balloon (kept only).</summary>
    Public Property Style As eBallonStyle = eBallonStyle.Balloon

    ''' <summary>How an alert appears (kept only).</summary>
    Public Property AlertAnimation As eAlertAnimation = eAlertAnimation.None

    Private Sub closeButtonControl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles closeButtonControl.Click
        RaiseEvent CloseButtonClick(Me, EventArgs.Empty)
    End Sub

    ' Keeps the close button at the top-right corner whatever size the form is given.
    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        MyBase.OnLayout(e)
        Me.closeButtonControl.Location = New Point(Me.ClientSize.Width - Me.closeButtonControl.Width - 3, 3)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        Dim area As Rectangle = Me.ClientRectangle
        If area.Width <= 0 OrElse area.Height <= 0 Then Return
        Using brush As New LinearGradientBrush(area, Me.BackColor, Me.BackColor2, LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(brush, area)
        End Using
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim textLeft As Integer = 6
        If Me.CaptionImage IsNot Nothing Then
            e.Graphics.DrawImage(Me.CaptionImage, New Rectangle(6, 5, 16, 16))
            textLeft = 26
        End If
        If Me.CaptionText <> "" Then
            Dim textArea As New Rectangle(textLeft, 3, Me.ClientSize.Width - textLeft - 24, 20)
            TextRenderer.DrawText(e.Graphics, Me.CaptionText, If(Me.CaptionFont, Me.Font), textArea, Me.ForeColor,
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End If
        Using pen As New Pen(SystemColors.ControlDark)
            e.Graphics.DrawRectangle(pen, 0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)
        End Using
    End Sub

End Class
