''' <summary>
''' A panel that draws a 2 px border: HighlightColor on the top/left, ShadowColor on the
''' bottom/right.
''' </summary>
Public Class WinFormsPanel
    Inherits System.Windows.Forms.Panel

    Public Sub New()
        Me.SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw, True)
    End Sub

    Private _highlightColor As Color = Color.Black
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Sets and gets color of controls top/left border.")> _
    Public Property HighlightColor() As Color
        Get
            Return Me._highlightColor
        End Get
        Set(ByVal Value As Color)
            Me._highlightColor = Value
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
        System.Windows.Forms.ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, _
            Me._highlightColor, 2, System.Windows.Forms.ButtonBorderStyle.Solid, Me._highlightColor, 2, System.Windows.Forms.ButtonBorderStyle.Solid, _
            Me._shadowColor, 2, System.Windows.Forms.ButtonBorderStyle.Solid, Me._shadowColor, 2, System.Windows.Forms.ButtonBorderStyle.Solid)
    End Sub

End Class
