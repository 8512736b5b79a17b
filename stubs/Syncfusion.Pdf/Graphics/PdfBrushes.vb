' Stand-in for Syncfusion.Pdf.Graphics' PdfColor, PdfBrush, PdfSolidBrush, PdfBrushes, PdfPen and
' PdfDashStyle (the members the reports call), handing on to PDFsharp's XColor, XSolidBrush and XPen.
Imports PdfSharp.Drawing

Namespace Graphics

    Public Structure PdfColor

        Private ReadOnly _color As Color

        Public Sub New(ByVal color As Color)
            _color = color
        End Sub

        Friend Function ToXColor() As XColor
            Return XColor.FromArgb(_color.A, _color.R, _color.G, _color.B)
        End Function

        Public Shared Widening Operator CType(ByVal color As Color) As PdfColor
            Return New PdfColor(color)
        End Operator

    End Structure

    Public MustInherit Class PdfBrush

        Friend MustOverride Function ToXBrush() As XBrush

        Friend MustOverride ReadOnly Property Color As PdfColor

    End Class

    Public Class PdfSolidBrush
        Inherits PdfBrush

        Private ReadOnly _color As PdfColor

        Public Sub New(ByVal color As PdfColor)
            _color = color
        End Sub

        ''' <summary>
        ''' The colour is fixed once the brush is made in this stub, unlike Syncfusion's
        ''' PdfSolidBrush, whose public Color property can also be set afterwards.
        ''' </summary>
        Friend Overrides ReadOnly Property Color As PdfColor
            Get
                Return _color
            End Get
        End Property

        Friend Overrides Function ToXBrush() As XBrush
            Return New XSolidBrush(_color.ToXColor())
        End Function

    End Class

    Public NotInheritable Class PdfBrushes

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Black As PdfBrush = New PdfSolidBrush(Color.Black)
        Public Shared ReadOnly Property Blue As PdfBrush = New PdfSolidBrush(Color.Blue)
        Public Shared ReadOnly Property Crimson As PdfBrush = New PdfSolidBrush(Color.Crimson)
        Public Shared ReadOnly Property DodgerBlue As PdfBrush = New PdfSolidBrush(Color.DodgerBlue)
        Public Shared ReadOnly Property Orange As PdfBrush = New PdfSolidBrush(Color.Orange)
        Public Shared ReadOnly Property Red As PdfBrush = New PdfSolidBrush(Color.Red)
        Public Shared ReadOnly Property Silver As PdfBrush = New PdfSolidBrush(Color.Silver)

    End Class

    Public Enum PdfDashStyle
        Solid = XDashStyle.Solid
        DashDotDot = XDashStyle.DashDotDot
    End Enum

    Public Class PdfPen

        Private ReadOnly _brush As PdfBrush

        Public Sub New(ByVal brush As PdfBrush, ByVal width As Single)
            _brush = brush
            Me.Width = width
        End Sub

        Public Property Width As Single

        Public Property DashStyle As PdfDashStyle = PdfDashStyle.Solid

        Friend Function ToXPen() As XPen
            Return New XPen(_brush.Color.ToXColor(), Width) With {.DashStyle = CType(DashStyle, XDashStyle)}
        End Function

    End Class

End Namespace
