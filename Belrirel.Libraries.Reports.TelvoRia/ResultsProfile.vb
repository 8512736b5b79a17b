' Builds a one-page PDF results profile for a student's test with the Syncfusion PDF library. The
' page has a header table with school, student and print details, a bar chart of five standard
' scores, a score table under the chart, and a free-text comment box. GenerateReport reads every
' value as text from a ReportData object and keeps the chart-related values in fields. It then
' draws everything at absolute page coordinates, passing each usable score to DrawBar, which uses
' GetBarHeight to turn the score into a bar on the chart's 50–140 scale. Drawing order matters
' because later shapes paint over earlier ones.
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports System.Drawing

Public Class ResultsProfile

    ''' <summary>
    ''' Identifies which of the five chart columns a bar belongs to. DrawBar maps each member to its
    ''' column's left edge, so a new member also needs a Case there and a matching table column.
    ''' </summary>
    Private Enum StandardScore
        WordRecall
        PatternRecall
        CountingRecall
        WorkingMemoryComposite
        WorkingMemoryProcessingSpeed
    End Enum

    ''' <summary>
    ''' Hold standard-score text as ReportData returns it. Besides numbers, the text can be "N/A",
    ''' "Error", "&lt;70" or "&gt;140", and GenerateReport handles these before any conversion.
    ''' </summary>
    Private _wordRecallStandardScore As String
    Private _patterRecallStandardScore As String
    Private _countingRecallStandardScore As String
    Private _workingMemoryCompositeStandardScore As String
    Private _workingMemoryProcessSpeedStandardScore As String

    ''' <summary>
    ''' A memory span and its level descriptor share one cell as "span descriptor", unless the span
    ''' is "N/A" or "Error", in which case the descriptor is left out.
    ''' </summary>
    Private _wordRecallMemorySpan As String
    Private _wordRecallLevelDescriptors As String

    Private _patternRecallMemorySpan As String
    Private _patternRecallLevelDescriptors As String

    Private _countingRecallMemorySpan As String
    Private _countingRecallLevelDescriptors As String

    ''' <summary>
    ''' Average timings pair with their time descriptors in the same way, in the Average Time
    ''' columns.
    ''' </summary>
    Private _wordRecallAverageTimings As String
    Private _wordRecallTimeDescriptors As String

    Private _patternRecallAverageTimings As String
    Private _patternRecallTimeDescriptors As String

    Private _countingRecallAverageTimings As String
    Private _countingRecallTimeDescriptors As String

    ''' <summary>
    ''' All aligned text goes through this helper; this class draws only plain strings, lines,
    ''' rectangles and the logo directly.
    ''' </summary>
    Private _pdfHelper As New PdfHelper()

    ''' <summary>
    ''' Creates the data source and draws the page in order: header, chart grid, bars, score tables,
    ''' comments and footer. It returns the document without saving or closing it, so the caller
    ''' owns that. The fields are overwritten on every call, so one instance should not build two
    ''' reports at once.
    ''' </summary>
    Public Function GenerateReport(ByVal connectionString As String, ByVal studentId As Integer, ByVal testId As Integer) As PdfDocument


        ' Every later value on the page comes from this object's methods, built from the
        ' connection string and both ids.
        Dim oReportData = New ReportData(connectionString, studentId, testId)

        Dim test = oReportData.GetTest()


        ' Create a new PDF document.

        Dim doc As New PdfDocument()

        ' Zero margins put the graphics origin at the page's top-left corner, so every coordinate
        ' below is an absolute page position in points.
        Dim _pageSetup As New PdfMargins()
        _pageSetup.All = 0
        doc.PageSettings.Margins = _pageSetup


        ' Add a page to the document.
        Dim page As PdfPage = doc.Pages.Add()

        ' Create PDF graphics for the page.
        Dim graphics As PdfGraphics = page.Graphics

        ' Set the brush.
        Dim brush As PdfBrush = New PdfSolidBrush(Color.Black)

        ' Set the font.
        Dim font As PdfFont = New PdfStandardFont(PdfFontFamily.Helvetica, 12)

        '
        ' Draw Standard Report
        '

        Dim secondaryGray As PdfBrush = PdfBrushes.Black

        Dim recPen = New PdfPen(PdfBrushes.Black, 1.0F)

        '
        ' Draw the border of the form
        '
        recPen = New PdfPen(PdfBrushes.Black, 1.0F)
        ' The outer border runs from (30,30) to (565,810) and is drawn as four separate lines.
        graphics.DrawLine(recPen, 30, 30, 565, 30)
        graphics.DrawLine(recPen, 565, 30, 565, 810)
        graphics.DrawLine(recPen, 565, 810, 30, 810)
        graphics.DrawLine(recPen, 30, 810, 30, 30)

        '
        ' Draw students details table
        '
        graphics.DrawLine(recPen, 37, 41, 560, 41)
        ' The header's left cell (37–271) holds the logo and title. The right side has rows at
        ' 41–67 (school), 67–91 (headings), 91–117 (values) and 117–141 (print time). It is split
        ' at x 408 and 483.5 only in the middle two rows.
        graphics.DrawLine(recPen, 271, 67, 560, 67)
        graphics.DrawLine(recPen, 271, 91, 560, 91)
        graphics.DrawLine(recPen, 271, 117, 560, 117)
        graphics.DrawLine(recPen, 37, 141, 560, 141)
        graphics.DrawLine(recPen, 37, 41, 37, 141)
        graphics.DrawLine(recPen, 271, 41, 271, 141)
        graphics.DrawLine(recPen, 408, 67, 408, 117)
        graphics.DrawLine(recPen, 483.5, 67, 483.5, 117)
        graphics.DrawLine(recPen, 560, 41, 560, 141)

        '
        ' Write the names of the tests at the top
        '

        ' logo
        Dim logoImg As PdfBitmap = New PdfBitmap(AppDomain.CurrentDomain.BaseDirectory & "images\TelvoRia 300x53.bmp")
        ' The logo is loaded from the images folder under the application's base directory and
        ' scaled into a 200 by 40 box.
        graphics.DrawImage(logoImg, 53, 60, 200, 40)

        ' The title is drawn in red 26-point bold at (65,100), under the logo in the header's left
        ' cell.
        font = New PdfStandardFont(PdfFontFamily.Helvetica, 26, PdfFontStyle.Bold)
        brush = PdfBrushes.Red
        graphics.DrawString(
            "Results Profile",
            font,
            brush,
            New PointF(65, 100))

        ' Back to black for all following text; DrawBar uses its own brushes for bars and markers.
        brush = PdfBrushes.Black

        font = New PdfStandardFont(PdfFontFamily.Helvetica, 12, PdfFontStyle.Bold)
        ' These rectangles match the header cells; for example, Student's Name covers x 271–408
        ' and y 67–90.
        _pdfHelper.DrawTextCentred(graphics, "Student's Name", font, brush, New PdfRectangle(271, 67, 137, 23))
        _pdfHelper.DrawTextCentred(graphics, "DOB", font, brush, New PdfRectangle(408, 67, 75, 23))
        _pdfHelper.DrawTextCentred(graphics, "Identifier", font, brush, New PdfRectangle(483.5, 67, 75, 23))

        font = New PdfStandardFont(PdfFontFamily.Helvetica, 12)
        _pdfHelper.DrawTextCentred(graphics, oReportData.GetSchoolName(), font, brush,
            New PdfRectangle(271, 41, 289, 24))
        _pdfHelper.DrawTextCentred(graphics, oReportData.GetStudentName(), font, brush,
            New PdfRectangle(271, 91, 137, 24))
        _pdfHelper.DrawTextCentred(graphics, oReportData.GetDob(), font, brush,
            New PdfRectangle(408, 91, 75, 24))
        ' The Identifier cell shows the studentId argument itself, not a value from ReportData.
        _pdfHelper.DrawTextCentred(graphics, studentId.ToString(), font, brush,
            New PdfRectangle(483.5, 91, 75, 24))
        ' Uses the current local date and time in the machine's short formats.
        _pdfHelper.DrawTextCentred(graphics, "Page 1 of 1 Printed on " & Today.ToShortDateString & " at " & TimeOfDay.ToShortTimeString, font, brush,
            New PdfRectangle(271, 119, 289, 20))

        ' start the bars
        Dim brushPen As PdfBrush = PdfBrushes.Silver
        ' The silver block spans y 225 to 315. On the chart scale (140 at y 150, 3 points per
        ' score unit) that is the band from 115 down to 85. It is drawn before the grid and bars
        ' so they paint over it.
        graphics.DrawRectangle(brushPen, 160, 225, 400, 90)


        '
        ' Draw graph table
        '

        graphics.DrawLine(recPen, 160, 150, 560, 150)
        ' The chart frame covers 160–560 by 150–420, with solid lines at the band edges y 225 and
        ' 315.
        graphics.DrawLine(recPen, 160, 420, 560, 420)
        graphics.DrawLine(recPen, 160, 150, 160, 420)
        graphics.DrawLine(recPen, 560, 150, 560, 420)
        graphics.DrawLine(recPen, 160, 225, 560, 225)
        graphics.DrawLine(recPen, 160, 315, 560, 315)

        ' draw dotted lines for the cut offs
        recPen.DashStyle = PdfDashStyle.DashDotDot
        ' Changing this shared pen affects every later line until it is reset to solid, width 1,
        ' before the lower table.
        recPen.Width = 0.5
        ' Dotted lines fall every 15 points, which is every 5 score units; for example, y 165 is
        ' 135 and y 405 is 55.
        graphics.DrawLine(recPen, 160, 165, 560, 165)
        graphics.DrawLine(recPen, 160, 180, 560, 180)
        graphics.DrawLine(recPen, 160, 195, 560, 195)
        graphics.DrawLine(recPen, 160, 210, 560, 210)
        graphics.DrawLine(recPen, 160, 240, 560, 240)
        graphics.DrawLine(recPen, 160, 255, 560, 255)
        graphics.DrawLine(recPen, 160, 270, 560, 270)
        graphics.DrawLine(recPen, 160, 285, 560, 285)
        graphics.DrawLine(recPen, 160, 300, 560, 300)
        graphics.DrawLine(recPen, 160, 330, 560, 330)
        graphics.DrawLine(recPen, 160, 345, 560, 345)
        graphics.DrawLine(recPen, 160, 360, 560, 360)
        graphics.DrawLine(recPen, 160, 375, 560, 375)
        graphics.DrawLine(recPen, 160, 390, 560, 390)
        graphics.DrawLine(recPen, 160, 405, 560, 405)

        ' Axis labels are placed every 30 points for each 10 score units, from 140 at y 150 to 50
        ' at y 420. GetBarHeight must keep this same scale.
        _pdfHelper.DrawTextRight(graphics, "140", font, brush, 160, 150)
        _pdfHelper.DrawTextRight(graphics, "130", font, brush, 160, 180)
        _pdfHelper.DrawTextRight(graphics, "120", font, brush, 160, 210)
        _pdfHelper.DrawTextRight(graphics, "110", font, brush, 160, 240)
        _pdfHelper.DrawTextRight(graphics, "100", font, brush, 160, 270)
        _pdfHelper.DrawTextRight(graphics, "90", font, brush, 160, 300)
        _pdfHelper.DrawTextRight(graphics, "80", font, brush, 160, 330)
        _pdfHelper.DrawTextRight(graphics, "70", font, brush, 160, 360)
        _pdfHelper.DrawTextRight(graphics, "60", font, brush, 160, 390)
        _pdfHelper.DrawTextRight(graphics, "50", font, brush, 160, 420)

        ' Saving the graphics state lets Restore undo the rotation; without it, every later
        ' drawing would also be rotated.
        Dim state = graphics.Save()
        Dim angle As Single = -90
        graphics.RotateTransform(angle)
        ' After the -90 degree rotation, the rotated point (-315, 120) lands at page x 120, y 315.
        ' The vertical caption therefore sits left of the axis numbers and starts at the lower
        ' band line.
        Dim x As Single = -315
        Dim y As Single = 120
        graphics.DrawString(
            "Standard Score",
            font,
            brush,
            New PointF(x, y))
        graphics.Restore(state)

        ' Values are cached in fields so the bar and cell logic below can test them several times
        ' without calling ReportData again.
        _wordRecallStandardScore = oReportData.WordRecallStandardScore()
        ' The pattern and processing-speed scores are written to NormativeResults members rather
        ' than to fields of this instance, and the checks below read them back from there.
        NormativeResults._patternRecallStandardScore = oReportData.PatternRecallStandardScore()
        _countingRecallStandardScore = oReportData.CountingRecallStandardScore()
        _workingMemoryCompositeStandardScore = oReportData.WorkingMemoryCompositeStandardScore()
        NormativeResults._workingMemoryProcessingSpeedStandardScore = oReportData.WorkingMemoryProcessingSpeedStandardScore()

        _wordRecallMemorySpan = oReportData.WordRecallMemorySpan()
        _wordRecallLevelDescriptors = oReportData.WordRecallLevelDescriptors()

        _patternRecallMemorySpan = oReportData.PatternRecallMemorySpan()
        _patternRecallLevelDescriptors = oReportData.PatternRecallLevelDescriptors()

        _countingRecallMemorySpan = oReportData.CountingRecallMemorySpan()
        _countingRecallLevelDescriptors = oReportData.CountingRecallLevelDescriptors()

        _wordRecallAverageTimings = oReportData.WordRecallAverageTimings()
        _wordRecallTimeDescriptors = oReportData.WordRecallTimeDescriptors()

        _patternRecallAverageTimings = oReportData.PatternRecallAverageTimings()
        _patternRecallTimeDescriptors = oReportData.PatternRecallTimeDescriptors()

        _countingRecallAverageTimings = oReportData.CountingRecallAverageTimings()
        _countingRecallTimeDescriptors = oReportData.CountingRecallTimeDescriptors()

        ' Every score follows the same rules. "N/A" or "Error" draws no bar, "<70" draws a bar for
        ' 50, and ">140" draws one for 141. Any other text without "<" or ">" goes through CInt,
        ' which raises an exception if the text is not numeric. Text such as "<60" matches none of
        ' these cases and draws nothing.
        If _wordRecallStandardScore = "N/A" Or _wordRecallStandardScore = "Error" Then
            ' do nothing
        Else
            If _wordRecallStandardScore = "<70" Then
                DrawBar(graphics, 50, StandardScore.WordRecall)
            End If
            If _wordRecallStandardScore = ">140" Then
                DrawBar(graphics, 141, StandardScore.WordRecall)
            End If
            If Not _wordRecallStandardScore.Contains("<") And Not _wordRecallStandardScore.Contains(">") Then
                ' For example, "97" becomes 97 and produces a blue bar about 140.5 points tall.
                DrawBar(graphics, CInt(_wordRecallStandardScore), StandardScore.WordRecall)
            End If
        End If
        If NormativeResults._patternRecallStandardScore = "N/A" Or NormativeResults._patternRecallStandardScore = "Error" Then
            ' do nothing
        Else
            If NormativeResults._patternRecallStandardScore = "<70" Then
                DrawBar(graphics, 50, StandardScore.PatternRecall)
            End If
            If NormativeResults._patternRecallStandardScore = ">140" Then
                DrawBar(graphics, 141, StandardScore.PatternRecall)
            End If
            If Not NormativeResults._patternRecallStandardScore.Contains("<") And Not NormativeResults._patternRecallStandardScore.Contains(">") Then
                DrawBar(graphics, CInt(NormativeResults._patternRecallStandardScore), StandardScore.PatternRecall)
            End If
        End If
        If _countingRecallStandardScore = "N/A" Or _countingRecallStandardScore = "Error" Then
            ' do nothing
        Else
            If _countingRecallStandardScore = "<70" Then
                DrawBar(graphics, 50, StandardScore.CountingRecall)
            End If
            If _countingRecallStandardScore = ">140" Then
                DrawBar(graphics, 141, StandardScore.CountingRecall)
            End If
            If Not _countingRecallStandardScore.Contains("<") And Not _countingRecallStandardScore.Contains(">") Then
                DrawBar(graphics, CInt(_countingRecallStandardScore), StandardScore.CountingRecall)
            End If
        End If
        If _workingMemoryCompositeStandardScore = "N/A" Or _workingMemoryCompositeStandardScore = "Error" Then
            ' do nothing
        Else
            If _workingMemoryCompositeStandardScore = "<70" Then
                DrawBar(graphics, 50, StandardScore.WorkingMemoryComposite)
            End If
            If _workingMemoryCompositeStandardScore = ">140" Then
                DrawBar(graphics, 141, StandardScore.WorkingMemoryComposite)
            End If
            If Not _workingMemoryCompositeStandardScore.Contains("<") And Not _workingMemoryCompositeStandardScore.Contains(">") Then
                DrawBar(graphics, CInt(oReportData.WorkingMemoryCompositeStandardScore()), StandardScore.WorkingMemoryComposite)
            End If
        End If
        If NormativeResults._workingMemoryProcessingSpeedStandardScore = "N/A" Or NormativeResults._workingMemoryProcessingSpeedStandardScore = "Error" Then
            ' do nothing
        Else
            If NormativeResults._workingMemoryProcessingSpeedStandardScore = "<70" Then
                DrawBar(graphics, 50, StandardScore.WorkingMemoryProcessingSpeed)
            End If
            If NormativeResults._workingMemoryProcessingSpeedStandardScore = ">140" Then
                DrawBar(graphics, 141, StandardScore.WorkingMemoryProcessingSpeed)
            End If
            If Not NormativeResults._workingMemoryProcessingSpeedStandardScore.Contains("<") And Not NormativeResults._workingMemoryProcessingSpeedStandardScore.Contains(">") Then
                DrawBar(graphics, CInt(NormativeResults._workingMemoryProcessingSpeedStandardScore), StandardScore.WorkingMemoryProcessingSpeed)
            End If
        End If

        '
        ' draw working memory table
        '
        recPen.DashStyle = PdfDashStyle.Solid
        ' Back to a solid 1-point pen for the score table.
        recPen.Width = 1
        ' The score table sits under the chart. Header rows run from 420 to 476, then seven
        ' 14-point data rows from 476 to 574. A two-row span and timing block (574–616) follows,
        ' with three columns in each half.
        graphics.DrawLine(recPen, 160, 434, 560, 434)

        graphics.DrawLine(recPen, 30, 448, 400, 448)
        graphics.DrawLine(recPen, 30, 476, 560, 476)
        graphics.DrawLine(recPen, 30, 490, 560, 490)
        graphics.DrawLine(recPen, 30, 504, 560, 504)
        graphics.DrawLine(recPen, 30, 518, 560, 518)
        graphics.DrawLine(recPen, 30, 532, 560, 532)
        graphics.DrawLine(recPen, 30, 546, 560, 546)
        graphics.DrawLine(recPen, 30, 560, 560, 560)
        graphics.DrawLine(recPen, 30, 574, 560, 574)
        graphics.DrawLine(recPen, 80, 588, 560, 588)
        graphics.DrawLine(recPen, 80, 602, 560, 602)
        graphics.DrawLine(recPen, 30, 616, 564, 616)

        ' Vertical lines at 160, 240, 320, 400, 480 and 560 make five score columns 80 points
        ' wide, with the same left edges DrawBar uses for its bars.
        graphics.DrawLine(recPen, 160, 420, 160, 574)
        graphics.DrawLine(recPen, 240, 434, 240, 574)
        graphics.DrawLine(recPen, 320, 434, 320, 574)
        graphics.DrawLine(recPen, 400, 420, 400, 574)
        graphics.DrawLine(recPen, 480, 434, 480, 574)
        graphics.DrawLine(recPen, 560, 420, 560, 616)
        graphics.DrawLine(recPen, 320, 574, 320, 616)
        graphics.DrawLine(recPen, 80, 574, 80, 616)
        graphics.DrawLine(recPen, 160, 588, 160, 616)
        graphics.DrawLine(recPen, 240, 588, 240, 616)
        graphics.DrawLine(recPen, 400, 588, 400, 616)
        graphics.DrawLine(recPen, 480, 588, 480, 616)

        font = New PdfStandardFont(PdfFontFamily.Helvetica, 10)
        ' Block headings: Memory Span covers 80–320 and Average Time covers 320–560, each split
        ' into Word, Pattern and Counting cells of 80 points.
        _pdfHelper.DrawTextCentred(graphics, "Memory Span (Items)", font, brush,
            New PdfRectangle(80, 574, 240, 13))
        _pdfHelper.DrawTextCentred(graphics, "Average Time (Seconds)", font, brush,
            New PdfRectangle(320, 574, 240, 13))
        _pdfHelper.DrawTextCentred(graphics, "Word", font, brush,
            New PdfRectangle(80, 588, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Pattern", font, brush,
            New PdfRectangle(160, 588, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Counting", font, brush,
            New PdfRectangle(240, 588, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Word", font, brush,
            New PdfRectangle(320, 588, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Pattern", font, brush,
            New PdfRectangle(400, 588, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Counting", font, brush,
            New PdfRectangle(480, 588, 80, 13))

        With (oReportData)

            ' Memory spans
            If _wordRecallMemorySpan = "N/A" Then
                ' Memory span values go in the 602–616 row; this cell holds the word span.
                _pdfHelper.DrawTextCentred(graphics, "N/A", font, brush,
                New PdfRectangle(80, 601, 80, 14))
            ElseIf _wordRecallMemorySpan = "Error" Then
                _pdfHelper.DrawTextCentred(graphics, "Error", font, brush,
                New PdfRectangle(80, 601, 80, 14))
            Else
                _pdfHelper.DrawTextCentred(graphics, _wordRecallMemorySpan & " " & _wordRecallLevelDescriptors, font,
                    brush, New PdfRectangle(80, 601, 80, 14))
            End If

            If _patternRecallMemorySpan = "N/A" Then
                _pdfHelper.DrawTextCentred(graphics, "N/A", font, brush,
                New PdfRectangle(160, 601, 80, 14))
            ElseIf _patternRecallMemorySpan = "Error" Then
                _pdfHelper.DrawTextCentred(graphics, "Error", font, brush,
                    New PdfRectangle(160, 601, 80, 14))
            Else
                _pdfHelper.DrawTextCentred(graphics, _patternRecallMemorySpan & " " & _patternRecallLevelDescriptors, font,
                    brush, New PdfRectangle(160, 601, 80, 14))
            End If
            If _countingRecallMemorySpan = "N/A" Then
                _pdfHelper.DrawTextCentred(graphics, "N/A", font, brush,
                New PdfRectangle(240, 601, 80, 14))
            ElseIf _countingRecallMemorySpan = "Error" Then
                _pdfHelper.DrawTextCentred(graphics, "Error", font, brush,
                    New PdfRectangle(240, 601, 80, 14))
            Else
                _pdfHelper.DrawTextCentred(graphics, _countingRecallMemorySpan & " " & _countingRecallLevelDescriptors, font,
                    brush, New PdfRectangle(240, 601, 80, 14))
            End If

            ' Average timings
            If _wordRecallAverageTimings = "N/A" Then
                ' Timing cells follow the same rule with the time descriptor, in the 320–560 half.
                _pdfHelper.DrawTextCentred(graphics, "N/A", font, brush,
                New PdfRectangle(320, 601, 80, 14))
            ElseIf _wordRecallAverageTimings = "Error" Then
                _pdfHelper.DrawTextCentred(graphics, "Error", font, brush,
                New PdfRectangle(320, 601, 80, 14))
            Else
                _pdfHelper.DrawTextCentred(graphics, _wordRecallAverageTimings & " " & _wordRecallTimeDescriptors, font,
                    brush, New PdfRectangle(320, 601, 80, 14))
            End If

            If _patternRecallAverageTimings = "N/A" Then
                _pdfHelper.DrawTextCentred(graphics, "N/A", font, brush,
                New PdfRectangle(400, 601, 80, 14))
            ElseIf _patternRecallAverageTimings = "Error" Then
                _pdfHelper.DrawTextCentred(graphics, "Error", font, brush,
                New PdfRectangle(400, 601, 80, 14))
            Else
                _pdfHelper.DrawTextCentred(graphics, _patternRecallAverageTimings & " " & _patternRecallTimeDescriptors, font,
                    brush, New PdfRectangle(400, 601, 80, 14))
            End If
            If _countingRecallAverageTimings = "N/A" Then
                _pdfHelper.DrawTextCentred(graphics, "N/A", font, brush,
                New PdfRectangle(480, 601, 80, 14))
            ElseIf _countingRecallAverageTimings = "Error" Then
                _pdfHelper.DrawTextCentred(graphics, "Error", font, brush,
                New PdfRectangle(480, 601, 80, 14))
            Else
                _pdfHelper.DrawTextCentred(graphics, _countingRecallAverageTimings & " " & _countingRecallTimeDescriptors, font,
                    brush, New PdfRectangle(480, 601, 80, 14))
            End If

        End With

        font = New PdfStandardFont(PdfFontFamily.Helvetica, 10, PdfFontStyle.Bold)
        ' Column headings sit in the 420–476 header band; two-word headings are split over two
        ' 13-point lines at y 448 and 462.
        _pdfHelper.DrawTextCentred(graphics, "Tests", font, brush,
            New PdfRectangle(160, 420, 220, 14))
        _pdfHelper.DrawTextCentred(graphics, "Working Memory", font, brush,
new PdfRectangle(400, 420, 160, 13))
        _pdfHelper.DrawTextCentred(graphics, "Word Recall", font, brush,
            New PdfRectangle(160, 434, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Pattern Recall", font, brush,
            New PdfRectangle(240, 434, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Counting Recall", font, brush,
            New PdfRectangle(320, 434, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Phonological", font, brush,
new PdfRectangle(160, 448, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Loop", font, brush,
new PdfRectangle(160, 462, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Visuo-Spatial", font, brush,
new PdfRectangle(240, 448, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Sketch Pad", font, brush,
new PdfRectangle(240, 462, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Executive", font, brush,
new PdfRectangle(320, 448, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Function", font, brush,
new PdfRectangle(320, 462, 80, 13))
        ' Composite gets one 39-point-tall box, from 434 to 473, instead of two lines.
        _pdfHelper.DrawTextCentred(graphics, "Composite", font, brush,
            New PdfRectangle(400, 434, 80, 39))
        _pdfHelper.DrawTextCentred(graphics, "Processing", font, brush,
new PdfRectangle(480, 440, 80, 13))
        _pdfHelper.DrawTextCentred(graphics, "Speed", font, brush,
new PdfRectangle(480, 455, 80, 13))

        font = New PdfStandardFont(PdfFontFamily.Helvetica, 10)
        ' Row labels are passed x 160, the left edge of the first score column. Each y is the
        ' middle of its row; for example, Standard Score is at 483 for the 476–490 row.
        _pdfHelper.DrawTextRight(graphics, "WM Function", font, brush, 160, 463)
        _pdfHelper.DrawTextRight(graphics, "Standard Score", font, brush, 160, 483)
        _pdfHelper.DrawTextRight(graphics, "Confidence Band", font, brush, 160, 497)
        _pdfHelper.DrawTextRight(graphics, "Centile Score", font, brush, 160, 511)
        _pdfHelper.DrawTextRight(graphics, "Age Equivalent", font, brush, 160, 525)
        _pdfHelper.DrawTextRight(graphics, "Raw Score", font, brush, 160, 539)
        _pdfHelper.DrawTextRight(graphics, "Test Date", font, brush, 160, 553)
        _pdfHelper.DrawTextRight(graphics, "Test Age", font, brush, 160, 567)

        With (oReportData)

            ' The table shows score text exactly as ReportData returns it. "<70", ">140", "N/A" or
            ' "Error" therefore appear here as written, while the chart shows only a bar or
            ' nothing.
            _pdfHelper.DrawTextCentred(graphics, .WordRecallStandardScore(), font, brush,
               New PdfRectangle(160, 476, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .PatternRecallStandardScore(), font, brush,
                New PdfRectangle(240, 476, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .CountingRecallStandardScore(), font, brush,
                New PdfRectangle(320, 476, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryCompositeStandardScore(), font, brush,
                New PdfRectangle(400, 476, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeedStandardScore(), font, brush,
                New PdfRectangle(480, 476, 80, 14))

            ' Each following group fills one row across the five columns in the same order: word,
            ' pattern, counting, composite, processing speed.
            _pdfHelper.DrawTextCentred(graphics, .WordRecallConfidenceBand(), font, brush,
                    New PdfRectangle(160, 490, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .PatternRecallConfidenceBand(), font, brush,
                New PdfRectangle(240, 490, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .CountingRecallConfidenceBand(), font, brush,
                New PdfRectangle(320, 490, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryCompositeConfidenceBand(), font, brush,
                New PdfRectangle(400, 490, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeedConfidenceBand(), font, brush,
                New PdfRectangle(480, 490, 80, 14))

            _pdfHelper.DrawTextCentred(graphics, .WordRecallCentileScore(), font, brush,
                New PdfRectangle(160, 504, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .PatternRecallCentileScore(), font, brush,
                New PdfRectangle(240, 504, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .CountingRecallCentileScore(), font, brush,
                New PdfRectangle(320, 504, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryCompositeCentileScore(), font, brush,
                New PdfRectangle(400, 504, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeedCentileScore(), font, brush,
                New PdfRectangle(480, 504, 80, 14))

            _pdfHelper.DrawTextCentred(graphics, .WordRecallAgeEquivalent(), font, brush,
                New PdfRectangle(160, 518, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .PatternRecallAgeEquivalent(), font, brush,
                New PdfRectangle(240, 518, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .CountingRecallAgeEquivalent(), font, brush,
                New PdfRectangle(320, 518, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryCompositeAgeEquivalent(), font, brush,
                New PdfRectangle(400, 518, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeedAgeEquivalent(), font, brush,
                New PdfRectangle(480, 518, 80, 14))

            _pdfHelper.DrawTextCentred(graphics, .WordRecallRawScore(), font, brush,
                New PdfRectangle(160, 532, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .PatternRecallRawScore(), font, brush,
                New PdfRectangle(240, 532, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .CountingRecallRawScore(), font, brush,
                New PdfRectangle(320, 532, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryCompositeRawScore(), font, brush,
                New PdfRectangle(400, 532, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeedRawScore(), font, brush,
                New PdfRectangle(480, 532, 80, 14))

            _pdfHelper.DrawTextCentred(graphics, .WordRecallTestDate(), font, brush,
                New PdfRectangle(160, 546, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .PatternRecallTestDate(), font, brush,
                New PdfRectangle(240, 546, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .CountingRecallTestDate(), font, brush,
                New PdfRectangle(320, 546, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryCompositeTestDate(), font, brush,
                New PdfRectangle(400, 546, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeedTestDate(), font, brush,
                New PdfRectangle(480, 546, 80, 14))

            _pdfHelper.DrawTextCentred(graphics, .WordRecallTestAge(), font, brush,
                New PdfRectangle(160, 560, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .PatternRecallTestAge(), font, brush,
                New PdfRectangle(240, 560, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .CountingRecallTestAge(), font, brush,
                New PdfRectangle(320, 560, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryCompositeTestAge(), font, brush,
                New PdfRectangle(400, 560, 80, 14))
            _pdfHelper.DrawTextCentred(graphics, .WorkingMemoryProcessingSpeedTestAge(), font, brush,
                New PdfRectangle(480, 560, 80, 14))

        End With

        '
        '   Assessors comments
        '
        font = New PdfStandardFont(PdfFontFamily.Helvetica, 10, PdfFontStyle.Bold)
        ' The heading sits just below the table's bottom line at 616.
        graphics.DrawString(
                "Assessor's Comment",
                font,
                brush,
                New PointF(35, 620))

        font = New PdfStandardFont(PdfFontFamily.Helvetica, 10)
        ' The comment box runs from y 635 to 805, inside the 810 bottom border, and is 525 points
        ' wide from x 35.
        _pdfHelper.DrawTextMultiline(graphics, oReportData.AssessorsComments(), font, brush, New PdfRectangle(35, 635, 525, 170))

        ' copyright
        font = New PdfStandardFont(PdfFontFamily.Helvetica, 8)
        ' Footer text starts on the border's bottom line at y 810, with the left text at x 30 and
        ' the notice at x 330.
        graphics.DrawString(
                "www.testpublisher.example",
                font,
                brush, New PointF(30, 810))
        graphics.DrawString(
            "TelvoRia © Example Assessments Ltd 2013. All rights reserved.",
                font,
                brush, New PointF(330, 810))

        Return doc

    End Function

    ' Note: value is greater than or equal to 50
    Private Function GetBarHeight(value As Integer) As Single
        ' Three points per unit would fill 270 points over the 90-unit range, but this factor
        ' gives 269 at 140. The top then lands at 419.5 − 269 = 150.5, just inside the chart top
        ' at 150. For 100, the height is 2.98888… × 50 ≈ 149.4, topping out near y 270, the "100"
        ' axis line. A value of 50 gives zero height.
        Return (2.988888888888889 * (value - 50))
    End Function

    ''' <summary>
    ''' Draws one filled bar for a score in its test's column and, for out-of-range scores, a text
    ''' marker inside that column.
    ''' </summary>
    Private Sub DrawBar(graphics As PdfGraphics, value As Integer, testItem As StandardScore)

        Dim barWidth = 60
        Dim barHeight As Single

        ' Capping at 140 makes the ">140" value of 141 stop at the chart top instead of running
        ' above it. Values below 50 are not clamped here.
        If value > 140 Then
            barHeight = GetBarHeight(140)
        Else
            barHeight = GetBarHeight(value)
        End If

        Dim left As Single
        ' The baseline is half a point above the 420 axis line, so the bar sits on the line rather
        ' than covering it.
        Dim bottom = 419.5
        ' Left edges equal the score table's column boundaries, 80 points apart.
        Select Case testItem
            Case StandardScore.WordRecall
                left = 160
            Case StandardScore.PatternRecall
                left = 240
            Case StandardScore.CountingRecall
                left = 320
            Case StandardScore.WorkingMemoryComposite
                left = 400
            Case StandardScore.WorkingMemoryProcessingSpeed
                left = 480
        End Select

        ' The marker font is set here and does not depend on the font variable in GenerateReport.
        Dim font = New PdfStandardFont(PdfFontFamily.Helvetica, 10, PdfFontStyle.Bold)
        ' set the colour of the bars
        Dim brushPen As PdfBrush
        ' Bars below 85, the lower edge of the silver band, are crimson; others are blue. The 50
        ' used for "<70" is therefore crimson, and 141 is blue.
        If value < 85 Then
            brushPen = PdfBrushes.Crimson
        Else
            brushPen = PdfBrushes.Blue
        End If

        ' The negated height makes the rectangle extend upward from the baseline. A 60-point width
        ' inset 10 points from the left edge leaves 10 points on each side of the 80-point column.
        Dim rectb = New RectangleF(New PointF(left + 10, bottom), New SizeF(barWidth, -barHeight))
        graphics.DrawRectangle(brushPen, rectb)
        ' Any value under 70 gets the "<70" marker, including a numeric score such as 65, not only
        ' the 50 used for "<70" text. The marker's y of 263 is fixed whatever the bar height.
        If value < 70 Then
            brushPen = PdfBrushes.Red
            graphics.DrawString(
                "<70",
                font,
                brushPen,
                New PointF(left + 35, 263))
        ElseIf value > 140 Then
            ' Only values of 141 or more reach here; the x offset of 29 instead of 35 allows for
            ' the longer ">140" text.
            brushPen = PdfBrushes.Orange
            graphics.DrawString(
                ">140",
                font,
                brushPen,
                New PointF(left + 29, 263))
        End If

    End Sub


End Class
