' Stands in for the commercial DevComponents.DotNetBar library: a strip of items.

''' <summary>A strip that shows its Items in order.</summary>
Public Class Bar
    Inherits ToolStrip
    Implements ISupportInitialize

    ' Every Bar alive, so that a new StyleManager colour reaches them.
    Private Shared ReadOnly allBars As New List(Of Bar)

    Private ReadOnly itemList As BaseItemCollection
    Private barStyle As eDotNetBarStyle = eDotNetBarStyle.Default

    Public Sub New()
        MyBase.New()
        Me.itemList = New BaseItemCollection(MyBase.Items)
        Me.GripStyle = ToolStripGripStyle.Hidden
        Me.Renderer = New BarRenderer()
        SyncLock allBars
            allBars.Add(Me)
        End SyncLock
    End Sub

    ''' <summary>The items shown on the bar.</summary>
    Public Shadows ReadOnly Property Items As BaseItemCollection
        Get
            Return Me.itemList
        End Get
    End Property

    ''' <summary>The kind of bar (kept only).</summary>
    Public Property BarType As eBarType = eBarType.Toolbar

    ''' <summary>StyleManagerControlled gives the bar the StyleManager's colour.</summary>
    Public Property Style As eDotNetBarStyle
        Get
            Return Me.barStyle
        End Get
        Set(ByVal value As eDotNetBarStyle)
            Me.barStyle = value
            Me.ApplyManagerColor()
        End Set
    End Property

    Friend Sub ApplyManagerColor()
        If Me.barStyle = eDotNetBarStyle.StyleManagerControlled AndAlso Not StyleManager.CurrentColorTint.IsEmpty Then
            Me.BackColor = StyleManager.CurrentColorTint
        End If
    End Sub

    Friend Shared Sub ApplyManagerColorToAll()
        SyncLock allBars
            For Each b As Bar In allBars
                b.ApplyManagerColor()
            Next
        End SyncLock
    End Sub

    ' A plain collection, so that controls can be added to the bar before an item hosts them.
    Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
        Return New Control.ControlCollection(Me)
    End Function

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        Me.SuspendLayout()
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        Me.ResumeLayout(True)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        SyncLock allBars
            allBars.Remove(Me)
        End SyncLock
        MyBase.Dispose(disposing)
    End Sub

    ' Paints the bar in its BackColor instead of the renderer's own colours.
    Private Class BarRenderer
        Inherits ToolStripProfessionalRenderer

        Protected Overrides Sub OnRenderToolStripBackground(ByVal e As ToolStripRenderEventArgs)
            If TypeOf e.ToolStrip Is Bar Then
                Using brush As New SolidBrush(e.ToolStrip.BackColor)
                    e.Graphics.FillRectangle(brush, e.AffectedBounds)
                End Using
            Else
                MyBase.OnRenderToolStripBackground(e)
            End If
        End Sub
    End Class

End Class
