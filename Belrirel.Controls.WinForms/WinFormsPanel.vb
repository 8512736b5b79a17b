''' <summary>
''' A panel that draws a 2 px border: HighlightColor on the top/left, ShadowColor on the
''' bottom/right.
''' </summary>
Public Class WinFormsPanel
    Inherits System.Windows.Forms.Panel

    Public Sub New()
        ' ResizeRedraw repaints the whole panel on each resize, so the bottom and right border
        ' lines follow the edges instead of leaving old copies where the edges were.
        Me.SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>
    ''' Both colours start black, so a panel whose colours are never set shows a plain black frame.
    ''' </summary>
    Private _highlightColor As Color = Color.Black
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Sets and gets color of controls top/left border.")> _
    Public Property HighlightColor() As Color
        Get
            Return Me._highlightColor
        End Get
        Set(ByVal Value As Color)
            Me._highlightColor = Value
            ' Invalidating repaints the border at once in the new colour.
            Me.Invalidate()
        End Set
    End Property

    Private _shadowColor As Color = Color.Black
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Sets and gets color of controls bottom/right border.")> _
    Public Property ShadowColor() As Color
        Get
            Return Me._shadowColor
        End Get
        Set(ByVal Value As Color)
            Me._shadowColor = Value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' The border is drawn after the base paint so it lies over the background; it sits inside
        ' ClientRectangle, where child controls at the edges can cover it.
        DrawBorder(e.Graphics, Me.ClientRectangle, Me._highlightColor, Me._shadowColor)
    End Sub

    ''' <summary>
    ''' The 2 px border that this panel and CleanFrame draw.
    ''' </summary>
    Friend Shared Sub DrawBorder(ByVal graphics As Graphics, ByVal bounds As Rectangle, ByVal highlightColor As Color, ByVal shadowColor As Color)
        ' The colour, width and style triples run left, top, right, bottom.
        System.Windows.Forms.ControlPaint.DrawBorder(graphics, bounds, _
            highlightColor, 2, System.Windows.Forms.ButtonBorderStyle.Solid, highlightColor, 2, System.Windows.Forms.ButtonBorderStyle.Solid, _
            shadowColor, 2, System.Windows.Forms.ButtonBorderStyle.Solid, shadowColor, 2, System.Windows.Forms.ButtonBorderStyle.Solid)
    End Sub

End Class
