Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf
Imports System.Drawing

''' <summary>
''' Lays out the three-page historical results report at fixed page coordinates. It uses PdfHelper
''' for aligned text and ReportData for the pupil's details and last four tests.
''' </summary>
Public Class HistoricalResultsProfile

    ''' <summary>
    ''' Selects the chart group a bar belongs to. It is separate from ReportData.StandardScore,
    ''' which carries the score values shown in the chart and tables.
    ''' </summary>
    Private Enum StandardScore
        ''' <summary>
        ''' Selects the first bar group, whose tick is at x 165. With DrawHistoricalBar's extra 10
        ''' points, its four bar slots start at 175.7, 190.4, 205.1 and 219.8.
        ''' </summary>
        WordRecall
        ''' <summary>
        ''' Selects the second group, tick at 243, so its bars start at 253.7 on the page. Every
        ''' group uses the same 78-point pitch, so this group's numbers are Word Recall's plus 78.
        ''' </summary>
        PatternRecall
        ''' <summary>
        ''' Selects the third group, tick at 321, with bars from 331.7. Its axis label and table
        ''' columns use the recall-item order Word, Pattern, Counting, the same order as these
        ''' members.
        ''' </summary>
        CountingRecall
        ''' <summary>
        ''' Selects the fourth group, tick at 399. On page one it sits under the "Working Memory"
        ''' caption together with the fifth group, and on page two it fills the 405 to 485 column.
        ''' </summary>
        WorkingMemoryComposite
        ''' <summary>
        ''' Selects the last group, tick at 477. Its fourth bar runs from 531.8 to 545.8, which
        ''' keeps it inside the right axis at 560.
        ''' </summary>
        WorkingMemoryProcessingSpeed
    End Enum

    ''' <summary>
    ''' Created once in the constructor and reused by every page and every call. It is the only
    ''' state that carries over from one GenerateReport call to the next.
    ''' </summary>
    Private _pdfHelper As PdfHelper
    ''' <summary>
    ''' Replaced on each GenerateReport call. DrawPageHeader and the three page methods read it, so
    ''' it has to be loaded before any of them run.
    ''' </summary>
    Private _reportData As ReportData
    ''' <summary>
    ''' Each page method appends its page to whatever document this field holds at that moment,
    ''' which is why GenerateReport assigns it before calling them.
    ''' </summary>
    Private _pdfDocument As PdfDocument

    ''' <summary>
    ''' Only the helper is built here. The document and data fields stay Nothing until
    ''' GenerateReport runs, so the private page methods depend on being reached through that
    ''' method.
    ''' </summary>
    Public Sub New()
        _pdfHelper = New PdfHelper
    End Sub

    ''' <summary>
    ''' Builds a new document and data set on each call and returns the document. Both are kept in
    ''' fields, so one instance must not serve two calls at once.
    ''' </summary>
    Public Function GenerateReport(connectionString As String, studentId As Integer) As PdfDocument
        ' A fresh document is made on every call. A document returned by an earlier call keeps its
        ' own pages and is not added to by a later call, although the field now points at the new
        ' one.
        _pdfDocument = New PdfDocument
        ' With zero margins every hard-coded coordinate in this class is measured from the page's
        ' top-left corner. Adding a margin would shift the whole layout.
        _pdfDocument.PageSettings.Margins = New Syncfusion.Pdf.Graphics.PdfMargins With {.All = 0}

        ' The same studentId is passed here and to each page method, where the header prints it as
        ' the identifier. The printed identifier is therefore the id the data was loaded for.
        _reportData = New ReportData(connectionString, studentId, 0)
        ' Every page enumerates this list in the same order, and each test's position in it fixes
        ' its bar slot, table row and comment block. Only positions 1 to 4 have a place in the
        ' layout. An empty list still yields three pages of empty grids.
        _reportData.HistoricalTestResults = _reportData.GetLastFourTests

        ' Pages are appended in this order, and each header prints its own fixed page number, so
        ' reordering these calls would misnumber the pages.
        GeneratePageOne(studentId)
        ' Page two enumerates the same list again from its start, so its rows follow the same test
        ' order as the bars and table on page one.
        GeneratePageTwo(studentId)
        ' Page three is appended last and uses the same list order again, so comment block n
        ' belongs to the same test as bar slot n and table row n.
        GeneratePageThree(studentId)

        ' The field still refers to this document until the next call replaces it.
        Return _pdfDocument
    End Function

    ''' <summary>
    ''' Returns the bar height in points for a standard score, measured up from the 50 baseline.
    ''' Values below 50 give a negative height. Callers pass 50 for "&lt;70", which gives a height
    ''' of zero.
    ''' </summary>
    Private Function GetBarHeight(value As Integer) As Single
        ' The chart spans 270 points from the 50 line (y 470) to the 140 line (y 200), but this
        ' factor is 269/90 rather than 3. A score of 140 therefore gives 269 points and, drawn up
        ' from y 469.5, tops out at 200.5, just inside the top axis line. Example: 100 gives 50 ×
        ' 2.98889 = 149.44, a bar top at 320.06, on the 100 gridline at 320.
        Return CSng(((value - 50) * 2.9888888888888889))
    End Function

    ''' <summary>
    ''' Draws one bar of the historical chart, coloured by the score, and labels it "&gt;140" when
    ''' the score is off the top. testNumber is the 1-based position of the test in
    ''' HistoricalTestResults and must be 1 to 4. Any other value leaves xPosition at 0, so the bar
    ''' lands at x 10, outside the chart.
    ''' </summary>
    Private Sub DrawHistoricalBar(graphics As PdfGraphics, value As Integer, testItem As StandardScore, testNumber As Byte)
        ' With bars 14 points wide, a group's fourth bar ends 68.8 points past its tick (165 to
        ' 233.8 for Word Recall). That leaves a 9.2-point gap before the next tick at +78.
        Dim barWidth As Single = 14
        Dim barHeight As Single
        ' Only the top is clamped. Callers pass 141 for ">140" so that the bar stops at the 140
        ' line and the orange label below is also drawn.
        If value > 140 Then
            ' Any value from 141 upward gets this same height, so the bar alone cannot show how
            ' far above 140 the score is. Only the label drawn further down marks it.
            barHeight = GetBarHeight(140)
        Else
            ' A parsed score below 50, which the page-one loop passes through from CInt, gives a
            ' negative height. With the negated size below, the rectangle then extends downward
            ' from the baseline.
            barHeight = GetBarHeight(value)
        End If
        ' Set only by the nested cases below. An enum value outside the five members, like a test
        ' number outside 1 to 4, leaves it at 0.
        Dim xPosition As Single
        ' 469.5 is the top edge of the 1-point baseline at 470, so bars sit on the line rather
        ' than over it.
        Dim yPosition As Single = 469.5F

        ' Group starts are 78 points apart, matching the tick marks at 165, 243, 321, 399 and 477.
        ' Within a group each test moves 14.7 points, just over the 14-point bar width, so
        ' neighbouring bars leave a 0.7-point gap.
        Select Case testItem
            ' A group's positions are its tick plus 0.7, 15.4, 30.1 and 44.8. Moving a group means
            ' changing all four numbers together with its tick, its label y base and its
            ' test-number labels on page one.
            Case StandardScore.WordRecall
                Select Case testNumber
                    Case 1
                        xPosition = 165.7F
                    Case 2
                        xPosition = 180.4F
                    Case 3
                        xPosition = 195.1F
                    Case 4
                        xPosition = 209.8F
                End Select
            ' Tick 243 plus the same four offsets used for Word Recall.
            Case StandardScore.PatternRecall
                Select Case testNumber
                    Case 1
                        xPosition = 243.7F
                    Case 2
                        xPosition = 258.4F
                    Case 3
                        xPosition = 273.1F
                    Case 4
                        xPosition = 287.8F
                End Select
            ' Tick 321 plus the same four offsets.
            Case StandardScore.CountingRecall
                Select Case testNumber
                    Case 1
                        xPosition = 321.7F
                    Case 2
                        xPosition = 336.4F
                    Case 3
                        xPosition = 351.1F
                    Case 4
                        xPosition = 365.8F
                End Select
            ' Tick 399 plus the same four offsets.
            Case StandardScore.WorkingMemoryComposite
                Select Case testNumber
                    Case 1
                        xPosition = 399.7F
                    Case 2
                        xPosition = 414.4F
                    Case 3
                        xPosition = 429.1F
                    Case 4
                        xPosition = 443.8F
                End Select
            ' Tick 477 plus the same four offsets.
            Case StandardScore.WorkingMemoryProcessingSpeed
                Select Case testNumber
                    Case 1
                        xPosition = 477.7F
                    Case 2
                        xPosition = 492.4F
                    Case 3
                        xPosition = 507.1F
                    Case 4
                        xPosition = 521.8F
                End Select
        End Select

        ' Used only for the ">140" label, though it is created on every call.
        Dim barFont = New PdfStandardFont(PdfFontFamily.Helvetica, 10, PdfFontStyle.Bold)
        Dim brush As PdfBrush

        ' 85 is the lower edge of the silver band on page one, so crimson marks bars that end
        ' below the band. The "<70" case is passed in as 50 and is therefore crimson.
        If value < 85 Then
            ' Parsed scores from 70 to 84 also land here, so crimson covers both the "<70" case
            ' and low scores that are still on the chart. A tie such as "84.5" rounds to 84 in
            ' CInt and is crimson.
            brush = PdfBrushes.Crimson
        Else
            ' Scores of 85 and above are blue, and so are clamped values over 140; the orange
            ' label is the only thing that tells those apart.
            brush = PdfBrushes.Blue
        End If

        ' The negative height draws the rectangle upward from the baseline. The extra 10 points
        ' put test 1 of a group 10.7 points right of its tick.
        graphics.DrawRectangle(brush, New RectangleF(New PointF(xPosition + 10, yPosition), New SizeF(barWidth, -barHeight)))

        ' The same x is used for every label, so whatever the bar's height the text starts at page
        ' y 330. That is the 100 gridline, so the label is drawn across the clamped bar, which
        ' spans 200.5 to 469.5.
        Dim x As Single = -330
        Dim y As Single

        ' After the -90 rotation the rotated y becomes the page x and the negated x becomes the
        ' page y. So 160 + 15 × testNumber follows the bars (175 for Word Recall test 1 against a
        ' bar starting at 175.7), and x = -330 places the label at page y 330, reading bottom to
        ' top.
        Select Case testItem
            ' Test 1 gives 175 and test 4 gives 220, against bar starts of 175.7 and 219.8. The
            ' 10-point text height, which runs toward larger page x after rotation, therefore fits
            ' inside the 14-point bar.
            Case StandardScore.WordRecall
                y = 160 + (testNumber * 15)
            ' From here on the base is the tick minus 4 rather than minus 5. The 15-point step
            ' also outpaces the bars' 14.7, so test 4's label starts 1.2 points right of its bar
            ' (299 against 297.8).
            Case StandardScore.PatternRecall
                y = 239 + (testNumber * 15)
            Case StandardScore.CountingRecall
                y = 317 + (testNumber * 15)
            Case StandardScore.WorkingMemoryComposite
                y = 395 + (testNumber * 15)
            Case StandardScore.WorkingMemoryProcessingSpeed
                y = 473 + (testNumber * 15)
        End Select

        ' The saved state must be restored before returning, otherwise every later drawing on the
        ' page, including the next bars, would be rotated.
        Dim state = graphics.Save()
        Dim angle As Single = -90
        graphics.RotateTransform(angle)

        ' Only scores above 140 get a label. Such bars are clamped at the 140 line, so the orange
        ' text tells the reader the true score is higher.
        If value >= 70 Then
            If value > 140 Then
                brush = PdfBrushes.Orange
                ' Because the point is given in the rotated frame, the text runs from page y 330
                ' toward the top of the page, across the clamped bar.
                graphics.DrawString(">140", barFont, brush, New PointF(x, y))
            End If
        End If

        ' Restoring here, inside each call, means each of the five calls per test starts from the
        ' untransformed page, whatever happened in the previous call.
        graphics.Restore(state)
    End Sub

    ''' <summary>
    ''' Draws the framed header shared by all three pages: logo and title on the left, and school,
    ''' pupil name, date of birth, identifier and print line on the right. It reads _reportData, so
    ''' it must run after GenerateReport has loaded it.
    ''' </summary>
    Private Sub DrawPageHeader(graphics As PdfGraphics, textBrush As PdfBrush, pen As PdfPen, pageNumber As Byte, studentId As Integer)
        ' The header box spans x 37 to 560 and y 41 to 141. Its right part is split into a school
        ' row (41 to 67), a label row (67 to 91), a value row (91 to 117) and a print row (117 to
        ' 141).
        graphics.DrawLine(pen, 37, 41, 560, 41)
        ' These lines start at 271, so they divide only the right-hand block and leave the logo
        ' cell on the left as one tall box.
        graphics.DrawLine(pen, 271, 67, 560, 67)
        graphics.DrawLine(pen, 271, 91, 560, 91)
        graphics.DrawLine(pen, 271, 117, 560, 117)
        graphics.DrawLine(pen, 37, 141, 560, 141)

        graphics.DrawLine(pen, 37, 41, 37, 141)
        graphics.DrawLine(pen, 271, 41, 271, 141)
        ' The columns are name 271 to 408, DOB 408 to 483.5 and identifier 483.5 to 560. The text
        ' rectangles below use widths 137, 75 and 75, while the school and print rows span the
        ' full 289 points.
        graphics.DrawLine(pen, 408, 67, 408, 117)
        graphics.DrawLine(pen, 483.5, 67, 483.5, 117)
        graphics.DrawLine(pen, 560, 41, 560, 141)

        ' The bitmap is read from the application's base directory for every page, so the file has
        ' to sit in an images folder there at run time.
        Dim belrirelLogo As PdfImage = New PdfBitmap(AppDomain.CurrentDomain.BaseDirectory & "images\TelvoRia 300x53.bmp")
        ' The bitmap is scaled to 200 × 40 points at x 53, y 60, inside the left cell (37 to 271,
        ' 41 to 141), whatever its pixel size.
        graphics.DrawImage(belrirelLogo, 53, 60, 200, 40)

        Dim font = New PdfStandardFont(PdfFontFamily.Helvetica, 26, PdfFontStyle.Bold)
        ' textBrush is passed by value, so these reassignments change only the local copy and the
        ' caller's brush stays black.
        textBrush = PdfBrushes.Red
        ' The logo ends at y 100, so the title is drawn from the logo's bottom edge, still inside
        ' the cell that ends at 141.
        graphics.DrawString("Results Profile", font, textBrush, New PointF(65, 100))

        textBrush = PdfBrushes.Black
        font = New PdfStandardFont(PdfFontFamily.Helvetica, 12, PdfFontStyle.Bold)
        ' The labels fill the 67 to 90 row, and their values below use the same x and width so
        ' each value sits under its label.
        _pdfHelper.DrawTextCentred(graphics, "Student's Name", font, textBrush, New PdfRectangle(271, 67, 137, 23))
        _pdfHelper.DrawTextCentred(graphics, "DOB", font, textBrush, New PdfRectangle(408, 67, 75, 23))
        _pdfHelper.DrawTextCentred(graphics, "Identifier", font, textBrush, New PdfRectangle(483.5, 67, 75, 23))

        font = New PdfStandardFont(PdfFontFamily.Helvetica, 12, PdfFontStyle.Regular)
        ' GetSchoolName, GetStudentName and GetDob are called again for every page, three times
        ' per report, so any work they do is repeated each time.
        With _reportData
            ' The school name fills the top row across the whole right block, from 271 to 560.
            _pdfHelper.DrawTextCentred(graphics, .GetSchoolName, font, textBrush, New PdfRectangle(271, 41, 289, 24))
            _pdfHelper.DrawTextCentred(graphics, .GetStudentName, font, textBrush, New PdfRectangle(271, 91, 137, 24))
            _pdfHelper.DrawTextCentred(graphics, .GetDob, font, textBrush, New PdfRectangle(408, 91, 75, 24))
        End With

        ' The identifier comes from the parameter rather than from _reportData, so it shows
        ' exactly what the caller passed to GenerateReport.
        _pdfHelper.DrawTextCentred(graphics, CStr(studentId), font, textBrush, New PdfRectangle(483.5, 91, 75, 24))
        ' The page total is written as a fixed 3 and must match the number of page-building calls
        ' in GenerateReport. Date and time come from two separate reads of the local clock.
        _pdfHelper.DrawTextCentred(graphics, "Page " & pageNumber.ToString & " of 3 Printed on " & Date.Now.ToShortDateString & " at " & TimeOfDay.ToShortTimeString, font, textBrush, New PdfRectangle(271, 119, 289, 20))
    End Sub

    ''' <summary>
    ''' Builds the first page. It walks HistoricalTestResults twice, once for the bars and once for
    ''' the comparative table, and both walks number positions from 1.
    ''' </summary>
    Private Sub GeneratePageOne(studentId As Integer)
        ' Pages.Add appends, so this page becomes page one only because GenerateReport calls this
        ' method first on a new document.
        Dim pdfPage As PdfPage = _pdfDocument.Pages.Add
        Dim xPosition, yPosition As Single
        Dim graphics = pdfPage.Graphics
        Dim brush As PdfBrush
        brush = New PdfSolidBrush(New PdfColor(Color.Black))
        ' This 12-point font serves the note and the chart labels. The variable is reassigned to
        ' 10-point bold, then 10-point regular for the table, and 8-point for the footer, so
        ' anything moved below those reassignments picks up a smaller font.
        Dim pdfFont As PdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 12)

        '=== SET THE BORDER FOR PAGE CONTENT =========================================== 

        Dim textBrush As PdfBrush = PdfBrushes.Black
        Dim pen = New PdfPen(PdfBrushes.Black, 1.0F)
        pen = New PdfPen(PdfBrushes.Black, 1.0F)
        ' The frame runs from (30, 30) to (565, 810). The header box at 37 to 560 sits inside it,
        ' and the footer text starts on its bottom edge.
        graphics.DrawLine(pen, 30, 30, 565, 30)
        graphics.DrawLine(pen, 565, 30, 565, 810)
        graphics.DrawLine(pen, 565, 810, 30, 810)
        graphics.DrawLine(pen, 30, 810, 30, 30)

        ' The pen is still 1 point wide here, so the header lines match the frame. The half-point
        ' width is set only later on this page.
        DrawPageHeader(graphics, textBrush, pen, 1, studentId)

        Dim contentText As String = "NOTE: As this is a historical report of the student's progress, and only contains the last four tests that they have completed, the may have done more tests that are not present on this report."
        ' The box spans y 150 to 200, and its bottom edge is the same y as the chart's top axis
        ' line drawn below.
        _pdfHelper.DrawTextMultiline(graphics, contentText, pdfFont, textBrush, New PdfRectangle(40, 150, 500, 50))

        '=== DRAW HISTORICAL BAR CHART =========================================== 

        brush = PdfBrushes.Silver
        ' The band runs from y 275 to 365, which on the 3-points-per-unit scale is scores 115 down
        ' to 85 (470 − 3 × (115 − 50) = 275; 470 − 3 × (85 − 50) = 365).
        graphics.DrawRectangle(brush, 160, 275, 400, 90)

        ' The axis maps score v to y = 470 − 3 × (v − 50). GetBarHeight, the band and the
        ' gridlines below all depend on these two end lines.
        graphics.DrawLine(pen, 160, 200, 560, 200) '140
        graphics.DrawLine(pen, 160, 470, 560, 470) '50

        ' The side axes at 160 and 560 bound the plot area. The five 78-point groups run from tick
        ' 165 to tick 555, inside it.
        graphics.DrawLine(pen, 160, 200, 160, 470)
        graphics.DrawLine(pen, 560, 200, 560, 470)

        ' These edges are drawn after the silver fill so they stay visible. Drawing the fill
        ' afterwards would cover them and the gridlines from 290 to 350.
        graphics.DrawLine(pen, 160, 275, 560, 275)
        graphics.DrawLine(pen, 160, 365, 560, 365)

        '=== DRAW THE DASHED LINES FOR EACH UNIT OF 10 =========================================== 
        pen.DashStyle = PdfDashStyle.DashDotDot
        ' The pen is shared, and this width of 0.5 is never set back. The tick marks and the
        ' comparative table lines drawn later with it are therefore also half a point wide.
        pen.Width = 0.5F
        ' Lines are 15 points apart, which is 5 score units, so the axis labels below fall on
        ' every other line.
        graphics.DrawLine(pen, 160, 215, 560, 215)
        graphics.DrawLine(pen, 160, 230, 560, 230)
        graphics.DrawLine(pen, 160, 245, 560, 245)
        graphics.DrawLine(pen, 160, 260, 560, 260)
        ' This redraws the band's top edge at 275 as a dashed half-point line over the solid
        ' 1-point line drawn earlier, which still shows beneath it.
        graphics.DrawLine(pen, 160, 275, 560, 275)
        graphics.DrawLine(pen, 160, 290, 560, 290)
        graphics.DrawLine(pen, 160, 305, 560, 305)
        graphics.DrawLine(pen, 160, 320, 560, 320)
        graphics.DrawLine(pen, 160, 335, 560, 335)
        graphics.DrawLine(pen, 160, 350, 560, 350)
        ' The band's lower edge at 365 likewise gets a dashed line over its solid one.
        graphics.DrawLine(pen, 160, 365, 560, 365)
        graphics.DrawLine(pen, 160, 380, 560, 380)
        graphics.DrawLine(pen, 160, 395, 560, 395)
        graphics.DrawLine(pen, 160, 410, 560, 410)
        graphics.DrawLine(pen, 160, 425, 560, 425)
        graphics.DrawLine(pen, 160, 440, 560, 440)
        graphics.DrawLine(pen, 160, 455, 560, 455)
        ' This pass also covers 470, placing a dashed half-point line over the solid baseline.
        ' Bars start at 469.5, so they are drawn on top of both.
        graphics.DrawLine(pen, 160, 470, 560, 470)

        '=== DRAW NUMBERING FOR X-AXIS =========================================== 
        pen.DashStyle = PdfDashStyle.Solid
        ' Ticks mark the group boundaries, 78 points apart, and each group holds four bar slots.
        graphics.DrawLine(pen, 165, 465, 165, 475)
        ' Each tick is 10 points tall, centred on the baseline from 465 to 475. Six ticks bound
        ' the five groups, and the tick at 555 closes the last one.
        graphics.DrawLine(pen, 243, 465, 243, 475)
        graphics.DrawLine(pen, 321, 465, 321, 475)
        graphics.DrawLine(pen, 399, 465, 399, 475)
        graphics.DrawLine(pen, 477, 465, 477, 475)
        graphics.DrawLine(pen, 555, 465, 555, 475)

        ' A local alias for the same helper instance, used for the axis labels below.
        Dim pdfHelper = _pdfHelper
        ' Labels run every 10 units, 30 points apart, each at the same y as its matching gridline.
        pdfHelper.DrawTextRight(graphics, "140", pdfFont, textBrush, 160, 200)
        pdfHelper.DrawTextRight(graphics, "130", pdfFont, textBrush, 160, 230)
        pdfHelper.DrawTextRight(graphics, "120", pdfFont, textBrush, 160, 260)
        pdfHelper.DrawTextRight(graphics, "110", pdfFont, textBrush, 160, 290)
        pdfHelper.DrawTextRight(graphics, "100", pdfFont, textBrush, 160, 320)
        pdfHelper.DrawTextRight(graphics, "90", pdfFont, textBrush, 160, 350)
        pdfHelper.DrawTextRight(graphics, "80", pdfFont, textBrush, 160, 380)
        pdfHelper.DrawTextRight(graphics, "70", pdfFont, textBrush, 160, 410)
        pdfHelper.DrawTextRight(graphics, "60", pdfFont, textBrush, 160, 440)
        ' 50 is the baseline. "<70" bars are drawn as 50 and so have zero height; their position
        ' gets no visible bar.
        pdfHelper.DrawTextRight(graphics, "50", pdfFont, textBrush, 160, 470)

        ' The first group's test numbers sit under its bar slots at the baseline y. Their x values
        ' step by about 15, roughly following the 14.7-point bar pitch.
        graphics.DrawString("1", pdfFont, textBrush, New PointF(179, 470))
        graphics.DrawString("2", pdfFont, textBrush, New PointF(194.4F, 470))
        graphics.DrawString("3", pdfFont, textBrush, New PointF(209.1F, 470))
        graphics.DrawString("4", pdfFont, textBrush, New PointF(224.8F, 470))

        ' From here on each group's numbers start at tick + 14 and step by 14 rather than 14.7.
        ' The fourth number therefore sits about 2 points further left of its bar's centre than
        ' the first does.
        graphics.DrawString("1", pdfFont, textBrush, New PointF(257, 470))
        graphics.DrawString("2", pdfFont, textBrush, New PointF(271, 470))
        graphics.DrawString("3", pdfFont, textBrush, New PointF(285, 470))
        graphics.DrawString("4", pdfFont, textBrush, New PointF(299, 470))

        graphics.DrawString("1", pdfFont, textBrush, New PointF(335, 470))
        graphics.DrawString("2", pdfFont, textBrush, New PointF(349, 470))
        graphics.DrawString("3", pdfFont, textBrush, New PointF(363, 470))
        graphics.DrawString("4", pdfFont, textBrush, New PointF(377, 470))

        graphics.DrawString("1", pdfFont, textBrush, New PointF(413, 470))
        graphics.DrawString("2", pdfFont, textBrush, New PointF(427, 470))
        graphics.DrawString("3", pdfFont, textBrush, New PointF(441, 470))
        graphics.DrawString("4", pdfFont, textBrush, New PointF(455, 470))

        ' This group's numbers start at tick + 16 (493 against 477), two points further right than
        ' the other groups.
        graphics.DrawString("1", pdfFont, textBrush, New PointF(493, 470))
        graphics.DrawString("2", pdfFont, textBrush, New PointF(507, 470))
        graphics.DrawString("3", pdfFont, textBrush, New PointF(521, 470))
        graphics.DrawString("4", pdfFont, textBrush, New PointF(535, 470))


        ' Spans the Composite and Processing Speed groups, from 399 to 549.
        _pdfHelper.DrawTextCentred(graphics, "Working Memory", pdfFont, textBrush, New PdfRectangle(399, 485, 150, 15))

        ' Each group-name box starts at its tick and is 75 points wide, ending 3 points before the
        ' next tick. The '|' marks where the name breaks onto a second line, as in the other
        ' two-line labels here.
        _pdfHelper.DrawTextMultilineCentred(graphics, "Word|Recall", pdfFont, textBrush, New PdfRectangle(165, 500, 75, 30))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Pattern|Recall", pdfFont, textBrush, New PdfRectangle(243, 500, 75, 30))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Counting|Recall", pdfFont, textBrush, New PdfRectangle(321, 500, 75, 30))
        ' A single word, because the "Working Memory" caption above supplies the rest of this
        ' group's name.
        _pdfHelper.DrawTextMultilineCentred(graphics, "Composite", pdfFont, textBrush, New PdfRectangle(399, 500, 75, 30))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Processing|Speed", pdfFont, textBrush, New PdfRectangle(477, 500, 75, 30))

        Dim state = graphics.Save()
        Dim angle As Single = -90
        ' The axis title is rotated separately from the bars. Each bar call saves and restores its
        ' own state, so the two rotations do not stack.
        graphics.RotateTransform(angle)

        ' Under the -90 rotation this point lands at page x 120, y 375, left of the axis labels,
        ' with the text reading upward and roughly centred on the chart's 200 to 470 height.
        xPosition = -375
        yPosition = 120
        ' The text starts at page y 375 and runs up toward 300, placing the title beside the 90 to
        ' 110 range of the axis labels.
        graphics.DrawString("Standard Score", pdfFont, textBrush, New PointF(xPosition, yPosition))

        ' Restored before the bars are drawn, so DrawHistoricalBar starts each call from an
        ' unrotated page.
        graphics.Restore(state)

        ' A Byte to match DrawHistoricalBar's parameter. It advances once per enumerated result,
        ' so more than 255 results would overflow it, although only 1 to 4 have a bar slot.
        Dim testCount As Byte = 1
        Dim standardScores As ReportData.StandardScore
        Dim historicalComparativeResult As ReportData.ComparativeResults
        Dim testResult As ReportData.TestResult

        ' Each score is a string. "N/A" and "Error" draw nothing. "<70" is drawn as 50, a
        ' zero-height bar on the baseline. ">140" is passed as 141 so the bar is clamped and
        ' labelled. Any other text containing < or > is skipped. Everything else goes through
        ' CInt, which throws on non-numeric text such as an empty string and rounds a decimal tie
        ' to the even integer. A Nothing value passes the equality tests and then throws at
        ' Contains.
        For Each testResult In _reportData.HistoricalTestResults
            ' One string per chart group is read here. The five blocks below test them
            ' independently, so one unusable score skips only its own bar.
            standardScores = testResult.NormativeResults.StandardScore
            '=== WORD RECALL ===
            If standardScores.WordRecall = "N/A" Or standardScores.WordRecall = "Error" Then
            ElseIf standardScores.WordRecall = "<70" Then
                DrawHistoricalBar(graphics, 50, StandardScore.WordRecall, testCount)
            ElseIf standardScores.WordRecall = ">140" Then
                DrawHistoricalBar(graphics, 141, StandardScore.WordRecall, testCount)
            ElseIf standardScores.WordRecall.Contains("<") Or standardScores.WordRecall.Contains(">") Then
            ' Do nothing, value not able to charted
            Else
                ' CInt rounds a decimal tie to the even integer, so "84.5" becomes 84 and is drawn
                ' crimson, while "85.5" becomes 86 and is drawn blue.
                DrawHistoricalBar(graphics, CInt(standardScores.WordRecall), StandardScore.WordRecall, testCount)
            End If

            '=== PATTERN RECALL ===
            If standardScores.PatternRecall = "N/A" Or standardScores.PatternRecall = "Error" Then
            ElseIf standardScores.PatternRecall = "<70" Then
                ' The same five-way test as Word Recall, with the bar placed in the Pattern Recall
                ' group at the same test slot.
                DrawHistoricalBar(graphics, 50, StandardScore.PatternRecall, testCount)
            ElseIf standardScores.PatternRecall = ">140" Then
                DrawHistoricalBar(graphics, 141, StandardScore.PatternRecall, testCount)
            ElseIf standardScores.PatternRecall.Contains("<") Or standardScores.PatternRecall.Contains(">") Then
            ' Do nothing, value not able to charted
            Else
                ' A parsed value is drawn here even if it is below 50 or above 140.
                ' DrawHistoricalBar clamps only the top.
                DrawHistoricalBar(graphics, CInt(standardScores.PatternRecall), StandardScore.PatternRecall, testCount)
            End If

            '=== COUNTING RECALL ===
            If standardScores.CountingRecall = "N/A" Or standardScores.CountingRecall = "Error" Then
            ElseIf standardScores.CountingRecall = "<70" Then
                DrawHistoricalBar(graphics, 50, StandardScore.CountingRecall, testCount)
            ElseIf standardScores.CountingRecall = ">140" Then
                DrawHistoricalBar(graphics, 141, StandardScore.CountingRecall, testCount)
            ElseIf standardScores.CountingRecall.Contains("<") Or standardScores.CountingRecall.Contains(">") Then
            ' Do nothing, value not able to charted
            Else
                ' Counting Recall follows the same rules and uses the third group's slot for this
                ' test.
                DrawHistoricalBar(graphics, CInt(standardScores.CountingRecall), StandardScore.CountingRecall, testCount)
            End If

            '=== WORKING MEMORY COMPOSITE ===
            If standardScores.WorkingMemoryComposite = "N/A" Or standardScores.WorkingMemoryComposite = "Error" Then
            ElseIf standardScores.WorkingMemoryComposite = "<70" Then
                DrawHistoricalBar(graphics, 50, StandardScore.WorkingMemoryComposite, testCount)
            ElseIf standardScores.WorkingMemoryComposite = ">140" Then
                DrawHistoricalBar(graphics, 141, StandardScore.WorkingMemoryComposite, testCount)
            ElseIf standardScores.WorkingMemoryComposite.Contains("<") Or standardScores.WorkingMemoryComposite.Contains(">") Then
            ' Do nothing, value not able to charted
            Else
                ' The composite is charted from its own score string; it is not derived from the
                ' three recall bars drawn above.
                DrawHistoricalBar(graphics, CInt(standardScores.WorkingMemoryComposite), StandardScore.WorkingMemoryComposite, testCount)
            End If

            '=== WORKING MEMORY PROCESSING SPEED ===
            If standardScores.WorkingMemoryProcessingSpeed = "N/A" Or standardScores.WorkingMemoryProcessingSpeed = "Error" Then
            ElseIf standardScores.WorkingMemoryProcessingSpeed = "<70" Then
                DrawHistoricalBar(graphics, 50, StandardScore.WorkingMemoryProcessingSpeed, testCount)
            ElseIf standardScores.WorkingMemoryProcessingSpeed = ">140" Then
                DrawHistoricalBar(graphics, 141, StandardScore.WorkingMemoryProcessingSpeed, testCount)
            ElseIf standardScores.WorkingMemoryProcessingSpeed.Contains("<") Or standardScores.WorkingMemoryProcessingSpeed.Contains(">") Then
            ' Do nothing, value not able to charted
            Else
                ' This is the last of the five groups for this test. The slot number is advanced
                ' only after all five have been tried.
                DrawHistoricalBar(graphics, CInt(standardScores.WorkingMemoryProcessingSpeed), StandardScore.WorkingMemoryProcessingSpeed, testCount)
            End If

            ' testCount counts enumerated results, not drawn bars, so a result whose scores are
            ' all skipped still takes its slot.
            testCount += 1
        Next

        ' Comparative table: header rows run from 550 to 610, then one 30-point row per test from
        ' 610 to 730. The 10-point strip from x 30 to 40 holds the row numbers.
        graphics.DrawLine(pen, 40, 550, 565, 550)

        ' The sub-header lines at 565 and 580 start at 115, so they divide only the results
        ' columns. The date column on the left stays one 60-point cell.
        graphics.DrawLine(pen, 115, 565, 565, 565)
        graphics.DrawLine(pen, 115, 580, 565, 580)

        ' The row lines start at 30, taking in the row-number strip. The lines above start at 40,
        ' so the strip has no header cell.
        graphics.DrawLine(pen, 30, 610, 565, 610)
        graphics.DrawLine(pen, 30, 640, 565, 640)
        graphics.DrawLine(pen, 30, 670, 565, 670)
        graphics.DrawLine(pen, 30, 700, 565, 700)
        graphics.DrawLine(pen, 30, 730, 565, 730)

        ' The lines at 40 and 115 run the full height of the table, framing the date column from
        ' 550 to 730.
        graphics.DrawLine(pen, 40, 550, 40, 730)
        graphics.DrawLine(pen, 115, 550, 115, 730)
        ' These lines start at 580, so "Memory Span (Items)" spans 115 to 340 as one cell above
        ' its three item columns.
        graphics.DrawLine(pen, 190, 580, 190, 730)
        graphics.DrawLine(pen, 265, 580, 265, 730)
        ' Starting at 565 separates the two groups, while the "Comparative Results" row above
        ' stays one cell from 115 to 565.
        graphics.DrawLine(pen, 340, 565, 340, 730)
        ' These lines also start at 580, leaving "Average Time (seconds)" as one cell from 340 to
        ' 565.
        graphics.DrawLine(pen, 415, 580, 415, 730)
        graphics.DrawLine(pen, 490, 580, 490, 730)

        pdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 10, PdfFontStyle.Bold)
        ' The date header's box starts at the table's top edge, 550, and is wider than its value
        ' cells below: 75 points from x 40.
        _pdfHelper.DrawTextMultilineCentred(graphics, "Date Test|Completed", pdfFont, textBrush, New PdfRectangle(40, 550, 75, 90))
        ' The title spans all six result columns, 450 points from 115.
        _pdfHelper.DrawTextCentred(graphics, "Comparative Results", pdfFont, textBrush, New PdfRectangle(115, 550, 450, 15))
        _pdfHelper.DrawTextCentred(graphics, "Memory Span (Items)", pdfFont, textBrush, New PdfRectangle(115, 565, 225, 15))
        _pdfHelper.DrawTextCentred(graphics, "Average Time (seconds)", pdfFont, textBrush, New PdfRectangle(340, 565, 225, 15))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Word|Recall", pdfFont, textBrush, New PdfRectangle(115, 580, 75, 30))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Pattern|Recall", pdfFont, textBrush, New PdfRectangle(190, 580, 75, 30))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Counting|Recall", pdfFont, textBrush, New PdfRectangle(265, 580, 75, 30))
        ' The item names repeat under Average Time, in the same order as under Memory Span, so
        ' column n + 3 holds the time for the item in column n.
        _pdfHelper.DrawTextMultilineCentred(graphics, "Word|Recall", pdfFont, textBrush, New PdfRectangle(340, 580, 75, 30))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Pattern|Recall", pdfFont, textBrush, New PdfRectangle(415, 580, 75, 30))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Counting|Recall", pdfFont, textBrush, New PdfRectangle(490, 580, 75, 30))

        ' The numbers 1 to 4 are printed whether or not four results exist. With fewer tests the
        ' later numbered rows stay empty.
        _pdfHelper.DrawTextCentred(graphics, "1", pdfFont, textBrush, New PdfRectangle(30, 610, 10, 30))
        _pdfHelper.DrawTextCentred(graphics, "2", pdfFont, textBrush, New PdfRectangle(30, 640, 10, 30))
        _pdfHelper.DrawTextCentred(graphics, "3", pdfFont, textBrush, New PdfRectangle(30, 670, 10, 30))
        _pdfHelper.DrawTextCentred(graphics, "4", pdfFont, textBrush, New PdfRectangle(30, 700, 10, 30))

        pdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 10, PdfFontStyle.Regular)
        ' The counter from the chart loop is reused, so it is reset here to start the table rows
        ' at 1.
        testCount = 1

        ' Row y is 610 + 30 × (testCount − 1). Results past the fourth match no Case and are left
        ' out.
        For Each testResult In _reportData.HistoricalTestResults
            ' Each test's comparative figures sit in two groups, memory span and average time,
            ' each with a value and a text for the three recall items.
            historicalComparativeResult = testResult.ComparativeResults

            Select Case testCount
                Case 1
                    With historicalComparativeResult
                        ' TestCompletedDate is passed straight to the helper, so its text form
                        ' comes from ReportData. The same value heads this test's rows on page two
                        ' and its comment on page three.
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 610, 75, 30))
                        ' The value and its text are joined with "|", the same separator the
                        ' two-line column headers use.
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.WordRecallValue & "|" & .MemorySpanItems.WordRecallText, pdfFont, textBrush, New PdfRectangle(115, 610, 75, 30))
                        ' If either part is Nothing, & treats it as an empty string, leaving that
                        ' line of the cell blank.
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.PatternRecallValue & "|" & .MemorySpanItems.PatternRecallText, pdfFont, textBrush, New PdfRectangle(190, 610, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.CountingRecallValue & "|" & .MemorySpanItems.CountingRecallText, pdfFont, textBrush, New PdfRectangle(265, 610, 75, 30))

                        ' The time cells follow at x 340, 415 and 490, using the same row y as the
                        ' span cells to their left.
                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.WordRecallValue & "|" & .AverageTimeSeconds.WordRecallText, pdfFont, textBrush, New PdfRectangle(340, 610, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.PatternRecallValue & "|" & .AverageTimeSeconds.PatternRecallText, pdfFont, textBrush, New PdfRectangle(415, 610, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.CountingRecallValue & "|" & .AverageTimeSeconds.CountingRecallText, pdfFont, textBrush, New PdfRectangle(490, 610, 75, 30))
                    End With
                ' Row 2 sits at 640, which is 610 + 30.
                Case 2
                    With historicalComparativeResult
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 640, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.WordRecallValue & "|" & .MemorySpanItems.WordRecallText, pdfFont, textBrush, New PdfRectangle(115, 640, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.PatternRecallValue & "|" & .MemorySpanItems.PatternRecallText, pdfFont, textBrush, New PdfRectangle(190, 640, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.CountingRecallValue & "|" & .MemorySpanItems.CountingRecallText, pdfFont, textBrush, New PdfRectangle(265, 640, 75, 30))

                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.WordRecallValue & "|" & .AverageTimeSeconds.WordRecallText, pdfFont, textBrush, New PdfRectangle(340, 640, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.PatternRecallValue & "|" & .AverageTimeSeconds.PatternRecallText, pdfFont, textBrush, New PdfRectangle(415, 640, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.CountingRecallValue & "|" & .AverageTimeSeconds.CountingRecallText, pdfFont, textBrush, New PdfRectangle(490, 640, 75, 30))
                    End With
                ' Row 3 sits at 670.
                Case 3
                    With historicalComparativeResult
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 670, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.WordRecallValue & "|" & .MemorySpanItems.WordRecallText, pdfFont, textBrush, New PdfRectangle(115, 670, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.PatternRecallValue & "|" & .MemorySpanItems.PatternRecallText, pdfFont, textBrush, New PdfRectangle(190, 670, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.CountingRecallValue & "|" & .MemorySpanItems.CountingRecallText, pdfFont, textBrush, New PdfRectangle(265, 670, 75, 30))

                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.WordRecallValue & "|" & .AverageTimeSeconds.WordRecallText, pdfFont, textBrush, New PdfRectangle(340, 670, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.PatternRecallValue & "|" & .AverageTimeSeconds.PatternRecallText, pdfFont, textBrush, New PdfRectangle(415, 670, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.CountingRecallValue & "|" & .AverageTimeSeconds.CountingRecallText, pdfFont, textBrush, New PdfRectangle(490, 670, 75, 30))
                    End With
                ' Row 4 sits at 700, and its cells end on the table's bottom line at 730.
                Case 4
                    With historicalComparativeResult
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 700, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.WordRecallValue & "|" & .MemorySpanItems.WordRecallText, pdfFont, textBrush, New PdfRectangle(115, 700, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.PatternRecallValue & "|" & .MemorySpanItems.PatternRecallText, pdfFont, textBrush, New PdfRectangle(190, 700, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .MemorySpanItems.CountingRecallValue & "|" & .MemorySpanItems.CountingRecallText, pdfFont, textBrush, New PdfRectangle(265, 700, 75, 30))

                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.WordRecallValue & "|" & .AverageTimeSeconds.WordRecallText, pdfFont, textBrush, New PdfRectangle(340, 700, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.PatternRecallValue & "|" & .AverageTimeSeconds.PatternRecallText, pdfFont, textBrush, New PdfRectangle(415, 700, 75, 30))
                        _pdfHelper.DrawTextMultilineCentred(graphics, .AverageTimeSeconds.CountingRecallValue & "|" & .AverageTimeSeconds.CountingRecallText, pdfFont, textBrush, New PdfRectangle(490, 700, 75, 30))
                    End With
            End Select
            ' The counter advances after the Select, so a fifth or later result still counts but
            ' matches no row.
            testCount += 1
        Next

        ' Clears only the local alias. _pdfHelper itself is still set and is used below and on the
        ' later pages.
        pdfHelper = Nothing

        ' Each page sets its own footer font and draws the same two strings at the same positions.
        pdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 8, PdfFontStyle.Regular)
        ' The footer starts on the bottom border line at y 810, so it prints just below the frame.
        graphics.DrawString("www.memory-reports.example", pdfFont, textBrush, New PointF(30, 810))
        ' The second footer string starts at x 330, at the same y as the first, below the frame.
        graphics.DrawString("TelvoRia © Example Assessments Co. 2013. All rights reserved.", pdfFont, textBrush, New PointF(330, 810))
    End Sub

    ''' <summary>
    ''' Builds the second page: a six-section table that shows every normative measure as text, one
    ''' row per test within each section.
    ''' </summary>
    Private Sub GeneratePageTwo(studentId As Integer)
        ' Appended after page one, so it becomes page two only when called second.
        Dim pdfPage As PdfPage = _pdfDocument.Pages.Add
        Dim graphics = pdfPage.Graphics
        Dim brush As PdfBrush
        brush = New PdfSolidBrush(New PdfColor(Color.Black))
        Dim pdfFont As PdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 12)

        '=== SET THE BORDER FOR PAGE CONTENT =========================================== 


        Dim textBrush As PdfBrush = PdfBrushes.Black
        Dim pen = New PdfPen(PdfBrushes.Black, 1.0F)
        pen = New PdfPen(PdfBrushes.Black, 1.0F)
        graphics.DrawLine(pen, 30, 30, 565, 30)
        graphics.DrawLine(pen, 565, 30, 565, 810)
        graphics.DrawLine(pen, 565, 810, 30, 810)
        graphics.DrawLine(pen, 30, 810, 30, 30)

        ' This page makes its own pen, so the 0.5 width set on page one does not carry over and
        ' every line here is 1 point.
        DrawPageHeader(graphics, textBrush, pen, 2, studentId)

        ' The table has six sections of 75 points each, starting at y 197. Each has a 15-point
        ' title row spanning the full width, then four 15-point data rows. The title rows get no
        ' column lines so their text can be centred across the table.
        graphics.DrawLine(pen, 30, 152, 565, 152)
        ' This line at 167 spans only 405 to 565, splitting the "Working Memory" cell from the
        ' Composite and Processing Speed cells beneath it.
        graphics.DrawLine(pen, 405, 167, 565, 167)

        ' The Standard Score title row runs from 197 to 212, and its four data rows follow at 212,
        ' 227, 242 and 257.
        graphics.DrawLine(pen, 30, 197, 565, 197)
        graphics.DrawLine(pen, 30, 212, 565, 212)
        graphics.DrawLine(pen, 30, 227, 565, 227)
        graphics.DrawLine(pen, 30, 242, 565, 242)
        graphics.DrawLine(pen, 30, 257, 565, 257)

        ' At 272 the Standard Score data ends and the Confidence Band title row begins. Title rows
        ' follow at 347, 422, 497 and 572.
        graphics.DrawLine(pen, 30, 272, 565, 272)

        graphics.DrawLine(pen, 30, 287, 565, 287)
        graphics.DrawLine(pen, 30, 302, 565, 302)
        graphics.DrawLine(pen, 30, 317, 565, 317)
        graphics.DrawLine(pen, 30, 332, 565, 332)
        graphics.DrawLine(pen, 30, 347, 565, 347)

        graphics.DrawLine(pen, 30, 362, 565, 362)

        graphics.DrawLine(pen, 30, 377, 565, 377)
        graphics.DrawLine(pen, 30, 392, 565, 392)
        graphics.DrawLine(pen, 30, 407, 565, 407)
        graphics.DrawLine(pen, 30, 422, 565, 422)
        graphics.DrawLine(pen, 30, 437, 565, 437)

        graphics.DrawLine(pen, 30, 452, 565, 452)

        graphics.DrawLine(pen, 30, 467, 565, 467)
        graphics.DrawLine(pen, 30, 482, 565, 482)
        graphics.DrawLine(pen, 30, 497, 565, 497)
        graphics.DrawLine(pen, 30, 512, 565, 512)
        graphics.DrawLine(pen, 30, 527, 565, 527)

        graphics.DrawLine(pen, 30, 542, 565, 542)

        graphics.DrawLine(pen, 30, 557, 565, 557)
        graphics.DrawLine(pen, 30, 572, 565, 572)
        graphics.DrawLine(pen, 30, 587, 565, 587)
        graphics.DrawLine(pen, 30, 602, 565, 602)
        graphics.DrawLine(pen, 30, 617, 565, 617)

        ' The lines at 632 and 647 close Test Age's fourth row, which is the table's bottom edge.
        graphics.DrawLine(pen, 30, 632, 565, 632)
        graphics.DrawLine(pen, 30, 647, 565, 647)

        ' The header's column lines run from 152 to 197, giving the header its 45-point height
        ' above the first title row.
        graphics.DrawLine(pen, 165, 152, 165, 197)
        graphics.DrawLine(pen, 245, 152, 245, 197)
        graphics.DrawLine(pen, 325, 152, 325, 197)
        graphics.DrawLine(pen, 405, 152, 405, 197)
        ' The 485 line starts at 167, not 152, so the top header row above Composite and
        ' Processing Speed stays a single "Working Memory" cell.
        graphics.DrawLine(pen, 485, 167, 485, 197)

        ' Each set of column lines covers only one section's four data rows, 212 to 272 here. The
        ' next set restarts below the next title row, at 287.
        graphics.DrawLine(pen, 165, 212, 165, 272)
        graphics.DrawLine(pen, 245, 212, 245, 272)
        graphics.DrawLine(pen, 325, 212, 325, 272)
        graphics.DrawLine(pen, 405, 212, 405, 272)
        graphics.DrawLine(pen, 485, 212, 485, 272)

        graphics.DrawLine(pen, 165, 287, 165, 347)
        graphics.DrawLine(pen, 245, 287, 245, 347)
        graphics.DrawLine(pen, 325, 287, 325, 347)
        graphics.DrawLine(pen, 405, 287, 405, 347)
        graphics.DrawLine(pen, 485, 287, 485, 347)

        graphics.DrawLine(pen, 165, 362, 165, 422)
        graphics.DrawLine(pen, 245, 362, 245, 422)
        graphics.DrawLine(pen, 325, 362, 325, 422)
        graphics.DrawLine(pen, 405, 362, 405, 422)
        graphics.DrawLine(pen, 485, 362, 485, 422)

        graphics.DrawLine(pen, 165, 437, 165, 497)
        graphics.DrawLine(pen, 245, 437, 245, 497)
        graphics.DrawLine(pen, 325, 437, 325, 497)
        graphics.DrawLine(pen, 405, 437, 405, 497)
        graphics.DrawLine(pen, 485, 437, 485, 497)

        graphics.DrawLine(pen, 165, 512, 165, 572)
        graphics.DrawLine(pen, 245, 512, 245, 572)
        graphics.DrawLine(pen, 325, 512, 325, 572)
        graphics.DrawLine(pen, 405, 512, 405, 572)
        graphics.DrawLine(pen, 485, 512, 485, 572)

        graphics.DrawLine(pen, 165, 587, 165, 647)
        graphics.DrawLine(pen, 245, 587, 245, 647)
        graphics.DrawLine(pen, 325, 587, 325, 647)
        graphics.DrawLine(pen, 405, 587, 405, 647)
        graphics.DrawLine(pen, 485, 587, 485, 647)

        Dim standardScores As ReportData.StandardScore
        Dim confidenceBand As ReportData.ConfidenceBand
        Dim centileScore As ReportData.CentileScore
        Dim ageEquivalent As ReportData.AgeEquivalent
        Dim rawScore As ReportData.RawScore
        Dim testAge As ReportData.TestAge
        Dim testResult As ReportData.TestResult

        ' It advances once per result, and the Select below gives a row only to values 1 to 4.
        Dim testCount As Byte = 1

        pdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 8, PdfFontStyle.Bold)
        ' The date header spans the full 135-point first column, while the dates below start ten
        ' points in.
        _pdfHelper.DrawTextMultilineCentred(graphics, "Date Test|Completed", pdfFont, textBrush, New PdfRectangle(30, 159, 135, 45))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Word|Recall", pdfFont, textBrush, New PdfRectangle(165, 158, 80, 45))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Pattern|Recall", pdfFont, textBrush, New PdfRectangle(245, 158, 80, 45))
        _pdfHelper.DrawTextMultilineCentred(graphics, "Counting|Recall", pdfFont, textBrush, New PdfRectangle(325, 158, 80, 45))
        ' Composite and Processing Speed sit in the lower half of the header (167 to 197), under
        ' the Working Memory cell.
        _pdfHelper.DrawTextMultilineCentred(graphics, "Processing|Speed", pdfFont, textBrush, New PdfRectangle(485, 167, 80, 30))
        _pdfHelper.DrawTextCentred(graphics, "Composite", pdfFont, textBrush, New PdfRectangle(405, 167, 80, 30))

        _pdfHelper.DrawTextCentred(graphics, "Working Memory", pdfFont, textBrush, New PdfRectangle(405, 152, 160, 15))
        ' Each section title spans 535 points, the table's full width, in its 15-point title row.
        _pdfHelper.DrawTextCentred(graphics, "Standard Score", pdfFont, textBrush, New PdfRectangle(30, 197, 535, 15))
        _pdfHelper.DrawTextCentred(graphics, "Confidence Band", pdfFont, textBrush, New PdfRectangle(30, 272, 535, 15))
        _pdfHelper.DrawTextCentred(graphics, "Centile Score", pdfFont, textBrush, New PdfRectangle(30, 347, 535, 15))
        _pdfHelper.DrawTextCentred(graphics, "Age Equivalent", pdfFont, textBrush, New PdfRectangle(30, 422, 535, 15))
        _pdfHelper.DrawTextCentred(graphics, "Raw Score", pdfFont, textBrush, New PdfRectangle(30, 497, 535, 15))
        _pdfHelper.DrawTextCentred(graphics, "Test Age", pdfFont, textBrush, New PdfRectangle(30, 572, 535, 15))

        ' Every data cell, dates included, uses this 8-point regular font.
        pdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 8, PdfFontStyle.Regular)

        ' Row y is 212 + 75 × section + 15 × (testCount − 1), with sections 0 to 5 running from
        ' Standard Score to Test Age. For example, test 3's centile row is 212 + 150 + 30 = 392.
        ' Results past the fourth are not drawn.
        For Each testResult In _reportData.HistoricalTestResults
            Select Case testCount
                Case 1
                    ' Test 1 takes the first row of every section: y 212, 287, 362, 437, 512 and
                    ' 587.
                    standardScores = testResult.NormativeResults.StandardScore
                    With standardScores
                        ' The date cell starts at x 40, ten points into the 30 to 165 column,
                        ' while its header spans the whole column.
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 212, 125, 15))
                        ' The five score columns start at 165, 245, 325, 405 and 485, each 80
                        ' wide, matching the vertical lines above.
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 212, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 212, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 212, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 212, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 212, 80, 15))
                    End With

                    ' Confidence band values come from their own object and are drawn as whatever
                    ' text it holds.
                    confidenceBand = testResult.NormativeResults.ConfidenceBand
                    With confidenceBand
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 287, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 287, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 287, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 287, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 287, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 287, 80, 15))
                    End With

                    ' The centile row for test 1 is at 362, the first data row below the Centile
                    ' Score title at 347.
                    centileScore = testResult.NormativeResults.CentileScore
                    With centileScore
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 362, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 362, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 362, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 362, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 362, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 362, 80, 15))
                    End With

                    ' Age equivalents go in the same five columns, starting at y 437.
                    ageEquivalent = testResult.NormativeResults.AgeEquivalent
                    With ageEquivalent
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 437, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 437, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 437, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 437, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 437, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 437, 80, 15))
                    End With

                    ' Raw scores use the same layout, with test 1 at 512.
                    rawScore = testResult.NormativeResults.RawScore
                    With rawScore
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 512, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 512, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 512, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 512, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 512, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 512, 80, 15))
                    End With

                    ' Test age is the last section, and test 1's row is at 587.
                    testAge = testResult.NormativeResults.TestAge
                    With testAge
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 587, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 587, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 587, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 587, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 587, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 587, 80, 15))
                    End With

                ' Test 2's rows are 15 points below test 1's: 227, 302, 377, 452, 527 and 602.
                Case 2
                    standardScores = testResult.NormativeResults.StandardScore
                    With standardScores
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 227, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 227, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 227, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 227, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 227, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 227, 80, 15))
                    End With

                    confidenceBand = testResult.NormativeResults.ConfidenceBand
                    With confidenceBand
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 302, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 302, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 302, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 302, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 302, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 302, 80, 15))
                    End With

                    centileScore = testResult.NormativeResults.CentileScore
                    With centileScore
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 377, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 377, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 377, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 377, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 377, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 377, 80, 15))
                    End With

                    ageEquivalent = testResult.NormativeResults.AgeEquivalent
                    With ageEquivalent
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 452, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 452, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 452, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 452, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 452, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 452, 80, 15))
                    End With

                    rawScore = testResult.NormativeResults.RawScore
                    With rawScore
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 527, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 527, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 527, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 527, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 527, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 527, 80, 15))
                    End With

                    testAge = testResult.NormativeResults.TestAge
                    With testAge
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 602, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 602, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 602, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 602, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 602, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 602, 80, 15))
                    End With

                ' Test 3's rows are 242, 317, 392, 467, 542 and 617.
                Case 3
                    standardScores = testResult.NormativeResults.StandardScore
                    With standardScores
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 242, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 242, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 242, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 242, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 242, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 242, 80, 15))
                    End With

                    confidenceBand = testResult.NormativeResults.ConfidenceBand
                    With confidenceBand
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 317, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 317, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 317, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 317, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 317, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 317, 80, 15))
                    End With

                    centileScore = testResult.NormativeResults.CentileScore
                    With centileScore
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 392, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 392, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 392, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 392, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 392, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 392, 80, 15))
                    End With

                    ageEquivalent = testResult.NormativeResults.AgeEquivalent
                    With ageEquivalent
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 467, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 467, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 467, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 467, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 467, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 467, 80, 15))
                    End With

                    rawScore = testResult.NormativeResults.RawScore
                    With rawScore
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 542, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 542, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 542, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 542, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 542, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 542, 80, 15))
                    End With

                    testAge = testResult.NormativeResults.TestAge
                    With testAge
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 617, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 617, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 617, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 617, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 617, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 617, 80, 15))
                    End With

                ' Test 4's rows are 257, 332, 407, 482, 557 and 632. Each is the last data row of
                ' its section.
                Case 4
                    standardScores = testResult.NormativeResults.StandardScore
                    With standardScores
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 257, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 257, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 257, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 257, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 257, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 257, 80, 15))
                    End With

                    confidenceBand = testResult.NormativeResults.ConfidenceBand
                    With confidenceBand
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 332, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 332, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 332, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 332, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 332, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 332, 80, 15))
                    End With

                    centileScore = testResult.NormativeResults.CentileScore
                    With centileScore
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 407, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 407, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 407, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 407, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 407, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 407, 80, 15))
                    End With

                    ageEquivalent = testResult.NormativeResults.AgeEquivalent
                    With ageEquivalent
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 482, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 482, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 482, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 482, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 482, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 482, 80, 15))
                    End With

                    rawScore = testResult.NormativeResults.RawScore
                    With rawScore
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 557, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 557, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 557, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 557, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 557, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 557, 80, 15))

                    End With

                    testAge = testResult.NormativeResults.TestAge
                    With testAge
                        _pdfHelper.DrawTextCentred(graphics, testResult.TestCompletedDate, pdfFont, textBrush, New PdfRectangle(40, 632, 125, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WordRecall, pdfFont, textBrush, New PdfRectangle(165, 632, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .PatternRecall, pdfFont, textBrush, New PdfRectangle(245, 632, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .CountingRecall, pdfFont, textBrush, New PdfRectangle(325, 632, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryComposite, pdfFont, textBrush, New PdfRectangle(405, 632, 80, 15))
                        _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeed, pdfFont, textBrush, New PdfRectangle(485, 632, 80, 15))

                    End With
            End Select

            ' The counter advances after the Select, so results past the fourth are counted but
            ' drawn nowhere.
            testCount += 1
        Next

        ' The footer repeats page one's, in the same font and at the same positions.
        pdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 8, PdfFontStyle.Regular)
        graphics.DrawString("www.memory-reports.example", pdfFont, textBrush, New PointF(30, 810))
        graphics.DrawString("TelvoRia © Example Assessments Co. 2013. All rights reserved.", pdfFont, textBrush, New PointF(330, 810))
    End Sub

    ''' <summary>
    ''' Builds the third page: a heading and a wrapped text block for each of the first four tests'
    ''' assessor comments.
    ''' </summary>
    Private Sub GeneratePageThree(studentId As Integer)
        ' Appended last, which matches the fixed page number 3 passed to the header below.
        Dim pdfPage As PdfPage = _pdfDocument.Pages.Add
        Dim graphics = pdfPage.Graphics
        Dim brush As PdfBrush
        brush = New PdfSolidBrush(New PdfColor(Color.Black))
        Dim pdfFont As PdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 10, PdfFontStyle.Bold)

        '=== SET THE BORDER FOR PAGE CONTENT =========================================== 
        Dim textBrush As PdfBrush = PdfBrushes.Black
        Dim pen = New PdfPen(PdfBrushes.Black, 1.0F)
        pen = New PdfPen(PdfBrushes.Black, 1.0F)
        graphics.DrawLine(pen, 30, 30, 565, 30)
        graphics.DrawLine(pen, 565, 30, 565, 810)
        graphics.DrawLine(pen, 565, 810, 30, 810)
        graphics.DrawLine(pen, 30, 810, 30, 30)
        ' As on page two, a fresh 1-point pen draws the frame and the header.
        DrawPageHeader(graphics, textBrush, pen, 3, studentId)

        ' Both the headings and the comment text below are drawn in this regular 10-point font.
        pdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 10, PdfFontStyle.Regular)

        ' An Integer here, because nothing on this page passes it on as a Byte.
        Dim testCount As Integer = 1
        Dim testResult As ReportData.TestResult
        Dim testResultDetail As ReportData.TestResult
        ' Comment blocks start 165 points apart (155, 320, 485, 650), and each heading sits 13
        ' points above its text box. Each box is 140 points high, so its text ends above the next
        ' heading, and the last box's above the border at 810.
        For Each testResult In _reportData.HistoricalTestResults
            ' Both variables refer to the same result object, so reading either one gives the same
            ' date and comment.
            testResultDetail = testResult
            Select Case testCount
                Case 1
                    ' If the date is Nothing, & treats it as an empty string, and the heading ends
                    ' after the colon.
                    graphics.DrawString("Assessor's Comment: " & testResultDetail.TestCompletedDate, pdfFont, brush, New PointF(35, 155))
                    ' The box spans x 35 to 560, inside the frame's 30 to 565, and runs from y 168
                    ' to 308, just above the second heading at 320.
                    _pdfHelper.DrawTextMultiline(graphics, testResultDetail.AssessorComment, pdfFont, textBrush, New PdfRectangle(35, 168, 525, 140))
                Case 2
                    ' The second block starts at 320, 165 points below the first.
                    graphics.DrawString("Assessor's Comment: " & testResultDetail.TestCompletedDate, pdfFont, brush, New PointF(35, 320))
                    _pdfHelper.DrawTextMultiline(graphics, testResultDetail.AssessorComment, pdfFont, textBrush, New PdfRectangle(35, 333, 525, 140))
                Case 3
                    ' The third heading is at 485 and its box runs from 498 to 638.
                    graphics.DrawString("Assessor's Comment: " & testResultDetail.TestCompletedDate, pdfFont, brush, New PointF(35, 485))
                    _pdfHelper.DrawTextMultiline(graphics, testResultDetail.AssessorComment, pdfFont, textBrush, New PdfRectangle(35, 498, 525, 140))
                Case 4
                    ' The fourth box runs from 663 to 803, just above the frame's bottom line at
                    ' 810.
                    graphics.DrawString("Assessor's Comment: " & testResultDetail.TestCompletedDate, pdfFont, brush, New PointF(35, 650))
                    _pdfHelper.DrawTextMultiline(graphics, testResultDetail.AssessorComment, pdfFont, textBrush, New PdfRectangle(35, 663, 525, 140))
            End Select

            ' The counter advances after the Select, so a fifth or later result gets no block.
            testCount += 1
        Next

        pdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 8, PdfFontStyle.Regular)
        ' The footer is the same as on the other two pages.
        graphics.DrawString("www.memory-reports.example", pdfFont, textBrush, New PointF(30, 810))
        graphics.DrawString("TelvoRia © Example Assessments Co. 2013. All rights reserved.", pdfFont, textBrush, New PointF(330, 810))
    End Sub


End Class
