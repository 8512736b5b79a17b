' Provides drawing helpers that place text on a Syncfusion PDF page centred in a box,
' right-aligned against a point, wrapped inside a box, or split into stacked centred lines. Each
' helper measures the text with the font it is given, then works out the draw position from that
' size. DrawGuideLines overlays a measuring grid for lining up those positions. The text helpers
' share no state, and any exception stops that one draw without reaching the caller.
Imports System.Drawing
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics


Public Class PdfHelper


    Public Sub DrawTextCentred(ByVal graphics As PdfGraphics, ByVal text As String, ByVal font As PdfFont, ByVal textBrush As PdfBrush, _
                               ByVal rectangle As PdfRectangle)

        Try

            Dim textSize As SizeF = font.MeasureString(text)
            ' The free width is split evenly on both sides. For example, a box 100 wide at Left 20
            ' with text 40 wide gives 30 + 20 = 50.
            Dim x As Single = ((rectangle.Width - textSize.Width) / 2) + rectangle.Bounds.Left
            Dim y As Single = ((rectangle.Height - textSize.Height) / 2) + rectangle.Bounds.Top

            graphics.DrawString(text, font, textBrush, New PointF(x, y))

        Catch
        End Try

    End Sub

    Public Sub DrawTextRight(ByVal graphics As PdfGraphics, ByVal text As String, ByVal font As PdfFont, ByVal textBrush As PdfBrush, _
                             ByVal x As Single, ByVal y As Single)

        Try

            Dim textSize As SizeF = font.MeasureString(text)
            ' x is taken as the right edge. The text width and a further 3-unit gap are
            ' subtracted, so x = 200 and text 50 wide draws from 147.
            x = x - textSize.Width - 3
            ' y is treated as the vertical middle of the text.
            y = y - (textSize.Height / 2)

            graphics.DrawString(text, font, textBrush, New PointF(x, y))

        Catch
        End Try

    End Sub


    ' Draws text with line breaks
    Public Sub DrawTextMultiline(ByVal graphics As PdfGraphics, ByVal text As String, ByVal font As PdfFont, ByVal textBrush As PdfBrush, ByVal rectangle As PdfRectangle)

        Try

            Dim size As SizeF = font.MeasureString(text)

            ' Drawing into a rectangle rather than a point lets the library wrap the text to the
            ' rectangle's width.
            Dim layoutArea As New RectangleF(New PointF(rectangle.X, rectangle.Y), New SizeF(rectangle.Width, rectangle.Height))

            graphics.DrawString(text, font, textBrush, layoutArea)

        Catch
        End Try

    End Sub


    ' Draws text with line breaks
    Public Sub DrawTextMultilineCentred(ByVal graphics As PdfGraphics, ByVal text As String, ByVal font As PdfFont, ByVal textBrush As PdfBrush, _
                                        ByVal rectangle As PdfRectangle)

        Try

            ' A '|' in the text marks each line break. Text with no '|' gives a single line.
            Dim textStrings As String() = text.Split("|"c)

            Dim textAddY As Single = 0

            For i As Integer = 0 To textStrings.Length - 1

                Dim textSize As SizeF

                Dim w As Single = rectangle.Width
                ' Each line is centred vertically in a band of height/count, but the bands are not
                ' stacked by that height.
                Dim h As Single = rectangle.Height / textStrings.Length
                Dim x As Single
                Dim y As Single

                textSize = font.MeasureString(textStrings(i))

                x = ((w - textSize.Width) / 2) + (New PdfRectangle(w, h)).Bounds.Left + rectangle.X
                ' Lines are spaced by a fixed 15 units, less 5 after the first, so the offsets run
                ' 0, 10, 25, 40.
                y = ((h - textSize.Height) / 2) + (New PdfRectangle(w, h)).Bounds.Top + rectangle.Y + (i * 15) + textAddY

                Dim layoutArea As New RectangleF(New PointF(x, y), New SizeF(w, h))

                graphics.DrawString(textStrings(i), font, textBrush, layoutArea)

                textAddY = -5

            Next

        Catch
        End Try

    End Sub


    ' Draws a guide grid every 5 units
    Public Sub DrawGuideLines(ByVal pen As PdfPen, ByVal graphics As PdfGraphics)

        pen = New PdfPen(PdfBrushes.DodgerBlue, 1)

        ' Thin lines every 5 units cover 0 to 590 across and 0 to 840 down, since 118×5 = 590 and
        ' 168×5 = 840.
        For i As Integer = 0 To 118

            graphics.DrawLine(pen, (i * 5), 0, (i * 5), 840)

        Next

        For i As Integer = 0 To 168

            graphics.DrawLine(pen, 0, (i * 5), 590, (i * 5))

        Next

        ' A 2-unit pen marks every 100 units and the outer edges at 590 and 840.
        pen = New PdfPen(PdfBrushes.DodgerBlue, 2)

        graphics.DrawLine(pen, 0, 0, 590, 0)
        graphics.DrawLine(pen, 0, 100, 590, 100)
        graphics.DrawLine(pen, 0, 200, 590, 200)
        graphics.DrawLine(pen, 0, 300, 590, 300)
        graphics.DrawLine(pen, 0, 400, 590, 400)
        graphics.DrawLine(pen, 0, 500, 590, 500)
        graphics.DrawLine(pen, 0, 600, 590, 600)
        graphics.DrawLine(pen, 0, 700, 590, 700)
        graphics.DrawLine(pen, 0, 800, 590, 800)
        graphics.DrawLine(pen, 0, 840, 590, 840)

        graphics.DrawLine(pen, 0, 0, 0, 840)
        graphics.DrawLine(pen, 100, 0, 100, 840)
        graphics.DrawLine(pen, 200, 0, 200, 840)
        graphics.DrawLine(pen, 300, 0, 300, 840)
        graphics.DrawLine(pen, 400, 0, 400, 840)
        graphics.DrawLine(pen, 500, 0, 500, 840)
        graphics.DrawLine(pen, 590, 0, 590, 840)

    End Sub

End Class
