' Stand-in for Syncfusion.Pdf.Graphics' PdfRectangle and PdfMargins (the members the reports call).

Namespace Graphics

    Public Class PdfRectangle

        Public Sub New(ByVal width As Single, ByVal height As Single)
            Me.New(0, 0, width, height)
        End Sub

        Public Sub New(ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)
            Me.X = x
            Me.Y = y
            Me.Width = width
            Me.Height = height
        End Sub

        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single

        Public ReadOnly Property Bounds As RectangleF
            Get
                Return New RectangleF(X, Y, Width, Height)
            End Get
        End Property

    End Class

    ''' <summary>The page margins in points, the same on every side (40 unless set).</summary>
    Public Class PdfMargins

        Public Property All As Single = 40

    End Class

End Namespace
