' Stand-in for Syncfusion.Pdf.Graphics' PdfGraphics and PdfGraphicsState (the members the reports
' call), drawing through PDFsharp's XGraphics. Coordinates are points from the top-left corner of
' the page's margin box; text drawn at a point has its top at that point.
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout

Namespace Graphics

    Public Class PdfGraphics

        Private ReadOnly _page As PdfSharp.Pdf.PdfPage
        Private ReadOnly _margin As Single
        Private _gfx As XGraphics

        Friend Sub New(ByVal page As PdfSharp.Pdf.PdfPage, ByVal margin As Single)
            _page = page
            _margin = margin
        End Sub

        ' Opens (again) the page's XGraphics, appending to what was drawn before.
        Private ReadOnly Property G As XGraphics
            Get
                If _gfx Is Nothing Then
                    _gfx = XGraphics.FromPdfPage(_page, XGraphicsPdfPageOptions.Append)
                    _gfx.TranslateTransform(_margin, _margin)
                End If
                Return _gfx
            End Get
        End Property

        Friend Sub EndDrawing()
            If _gfx IsNot Nothing Then
                _gfx.Dispose()
                _gfx = Nothing
            End If
        End Sub

        Public Sub DrawLine(ByVal pen As PdfPen, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
            G.DrawLine(pen.ToXPen(), x1, y1, x2, y2)
        End Sub

        Public Sub DrawRectangle(ByVal brush As PdfBrush, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)
            G.DrawRectangle(brush.ToXBrush(), x, y, width, height)
        End Sub

        Public Sub DrawRectangle(ByVal brush As PdfBrush, ByVal rectangle As RectangleF)
            DrawRectangle(brush, rectangle.X, rectangle.Y, rectangle.Width, rectangle.Height)
        End Sub

        Public Sub DrawString(ByVal s As String, ByVal font As PdfFont, ByVal brush As PdfBrush, ByVal point As PointF)
            G.DrawString(s, font.XFont, brush.ToXBrush(), point.X, point.Y, XStringFormats.TopLeft)
        End Sub

        ''' <summary>Draws the text from the box's top-left corner, wrapped at the box width; lines
        ''' that do not fit the box height are left out.</summary>
        Public Sub DrawString(ByVal s As String, ByVal font As PdfFont, ByVal brush As PdfBrush, ByVal layoutRectangle As RectangleF)
            Dim formatter As New XTextFormatter(G)
            formatter.DrawString(s, font.XFont, brush.ToXBrush(),
                New XRect(layoutRectangle.X, layoutRectangle.Y, layoutRectangle.Width, layoutRectangle.Height), XStringFormats.TopLeft)
        End Sub

        Public Sub DrawImage(ByVal image As PdfImage, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)
            G.DrawImage(image.XImage, x, y, width, height)
        End Sub

        Public Function Save() As PdfGraphicsState
            Return New PdfGraphicsState(G.Save())
        End Function

        Public Sub Restore(ByVal state As PdfGraphicsState)
            G.Restore(state.State)
        End Sub

        ''' <summary>Rotates later drawing clockwise on the page by angle degrees (so -90 makes
        ''' text read upwards).</summary>
        Public Sub RotateTransform(ByVal angle As Single)
            G.RotateTransform(angle)
        End Sub

    End Class

    Public NotInheritable Class PdfGraphicsState

        Friend ReadOnly State As XGraphicsState

        Friend Sub New(ByVal state As XGraphicsState)
            Me.State = state
        End Sub

    End Class

End Namespace
