''' <summary>
''' An overlay that lets what lies behind it show through but still takes the mouse, so it can
''' serve as a drag bar or block clicks to the controls it covers. Opacity (0 to 100) tints it
''' with its ForeColor; at 0 nothing is added to what shows through.
''' </summary>
Public Class TransparentLayer
    Inherits System.Windows.Forms.Control

    Public Sub New()
        Me.SetStyle(System.Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent
    End Sub

    Private _opacity As Integer
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("How much of the fore colour is laid over what shows through, from 0 (none) to 100.")> _
    Public Property Opacity() As Integer
        Get
            Return Me._opacity
        End Get
        Set(ByVal Value As Integer)
            Me._opacity = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The picture of what lies behind is taken when the layer paints, so the layer repaints
    ''' whenever a sibling does.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        MyBase.OnParentChanged(e)
        If Me.Parent Is Nothing Then Exit Sub
        For Each sibling As System.Windows.Forms.Control In Me.Parent.Controls
            If sibling IsNot Me Then AddHandler sibling.Invalidated, AddressOf SiblingInvalidated
        Next
        AddHandler Me.Parent.ControlAdded, Sub(sender, added) If added.Control IsNot Me Then AddHandler added.Control.Invalidated, AddressOf SiblingInvalidated
    End Sub

    Private Sub SiblingInvalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Paints the parent's background, then the siblings that lie behind the layer, bottom one
    ''' first, so the layer looks see-through.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        If Me.Parent Is Nothing Then Exit Sub
        For i As Integer = Me.Parent.Controls.Count - 1 To Me.Parent.Controls.GetChildIndex(Me) + 1 Step -1
            Dim behind As System.Windows.Forms.Control = Me.Parent.Controls(i)
            If behind.Bounds.IntersectsWith(Me.Bounds) Then DrawBehind(behind, e.Graphics)
        Next
    End Sub

    ''' <summary>
    ''' Paints a visible control where it lies under the layer, then the controls it holds, bottom
    ''' one first, within its client area (Mono's DrawToBitmap paints the control alone).
    ''' </summary>
    Private Sub DrawBehind(ByVal behind As System.Windows.Forms.Control, ByVal graphics As Graphics)
        If Not behind.Visible OrElse behind.Width = 0 OrElse behind.Height = 0 Then Exit Sub
        Using image As New Bitmap(behind.Width, behind.Height)
            behind.DrawToBitmap(image, New Rectangle(Point.Empty, behind.Size))
            graphics.DrawImage(image, Me.PointToClient(behind.Parent.PointToScreen(behind.Location)))
        End Using
        Dim state = graphics.Save()
        graphics.IntersectClip(Me.RectangleToClient(behind.RectangleToScreen(behind.ClientRectangle)))
        For i As Integer = behind.Controls.Count - 1 To 0 Step -1
            DrawBehind(behind.Controls(i), graphics)
        Next
        graphics.Restore(state)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Me._opacity > 0 Then
            Using brush As New SolidBrush(Color.FromArgb(Me._opacity * 255 \ 100, Me.ForeColor))
                e.Graphics.FillRectangle(brush, Me.ClientRectangle)
            End Using
        End If
        MyBase.OnPaint(e)
    End Sub

End Class
