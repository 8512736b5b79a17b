' Edits the assessor comment kept under the key "CommentBox1" in a test's pipe-separated Data
' field. The constructor loads the test by id, fills the rich text box and records that text as
' accepted. Each text change measures the whole text in 12-point Segoe UI and, when width times
' height reaches 150000, puts back the last accepted text. Save reads the test again through the
' same context, writes the box text back, saves and closes. Errors in saving or measuring go to
' the logging exception handler.
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class TeacherCommentsForm
    Private _testId As Integer
    ''' <summary>
    ''' One context serves both the constructor's read and Save, so the SaveChanges call in Save
    ''' writes the change made there.
    ''' </summary>
    Private _dataContext As New Context(_connectionString)
    ''' <summary>
    ''' The text as it stood after the last change within the limit; Nothing until the stored
    ''' comment is loaded.
    ''' </summary>
    Private _acceptedComments As String

    Sub New(ByVal testId As Integer)

        InitializeComponent()

        ' The designer's title acts as a format string: the application title and the screen name
        ' fill its placeholders.
        MainCleanFrame.Title = String.Format(MainCleanFrame.Title, _applicationTitle, "Add/Edit Assessor's Comment")

        _testId = testId
        ' Single throws when no test, or more than one, has this id, and the constructor does not
        ' catch it.
        Dim currentTest As Test = _dataContext.Tests.Single(Function(t) t.Id = _testId)

        TeachersCommentsRichTextBox1.Text = GetPipeSeparatedValue(currentTest.Data, "CommentBox1")
        ' Loading the text raises TextChanged while this field is still Nothing, so a stored
        ' comment over the limit is accepted and not rolled back.
        _acceptedComments = TeachersCommentsRichTextBox1.Text

    End Sub
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.Close()

    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Try
            Dim currentTest As Test = _dataContext.Tests.Single(Function(t) t.Id = _testId)

            ' Writes under the same key the constructor read, so reopening the form shows the
            ' saved comment.
            currentTest.Data = SetPipeSeparatedValue(currentTest.Data, "CommentBox1", TeachersCommentsRichTextBox1.Text)

            _dataContext.SaveChanges()

            ' The form closes only after a successful save; on failure it stays open and keeps the
            ' text.
            Me.Close()

        Catch ex As Exception
            Dim exceptionHandler = New Belrirel.Libraries.Logging.ExceptionHandler

            exceptionHandler.HandleError(Me, ex)
        End Try

    End Sub
    Private Sub TeachersCommentsRichTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TeachersCommentsRichTextBox1.TextChanged
        Try
            Dim remaining As Integer
            Dim width As Single
            Dim height As Single
            Dim size As Integer

            remaining = TeachersCommentsRichTextBox1.MaxLength - TeachersCommentsRichTextBox1.TextLength

            Dim comments As String = TeachersCommentsRichTextBox1.Text
            ' measure the comments
            Measure(TeachersCommentsRichTextBox1.Text, "Segoe UI", 12, width, height)
            ' Worked case: 800 wide by 200 high gives 160000, which is rolled back; 600 by 200
            ' gives 120000, which is accepted.
            size = width * height
            If size >= 150000 AndAlso _acceptedComments IsNot Nothing Then
                ' The change that went past the limit is taken back whole, typed or pasted, and
                ' the caret stays where it was.
                Dim caret = TeachersCommentsRichTextBox1.SelectionStart - (TeachersCommentsRichTextBox1.TextLength - _acceptedComments.Length)
                ' Without detaching, setting Text would run this handler again.
                RemoveHandler TeachersCommentsRichTextBox1.TextChanged, AddressOf TeachersCommentsRichTextBox_TextChanged
                TeachersCommentsRichTextBox1.Text = _acceptedComments
                AddHandler TeachersCommentsRichTextBox1.TextChanged, AddressOf TeachersCommentsRichTextBox_TextChanged
                TeachersCommentsRichTextBox1.SelectionStart = Math.Max(caret, 0)
                MessageBox.Show("You have entered the maximum amount of text.", "Text Limit Reached", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Becomes the rollback point for the next change.
                _acceptedComments = TeachersCommentsRichTextBox1.Text
            End If
        Catch ex As Exception
            Dim exceptionHandler = New Belrirel.Libraries.Logging.ExceptionHandler

            exceptionHandler.HandleError(Me, ex)
        End Try
    End Sub

    Private Sub TeacherCommentsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' MeasureString is given no layout width, so only explicit line breaks add height, not the
    ''' box's word wrap.
    ''' </summary>
    Private Sub Measure(ByVal BannerText As String, ByVal FontName As String, ByVal FontSize As Single, _
     ByRef Width As Single, ByRef Height As Single)

        ' Make a font object.
        Dim ThisFont As Font = New Font(FontName, FontSize)

        ' Make a bitmap and Graphics object.
        Dim bm As New Bitmap(1, 1, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        ' The 1x1 bitmap only supplies a Graphics to measure with; nothing is drawn on it.
        Dim gr As Graphics = Graphics.FromImage(bm)

        ' Measure the text.
        Dim sz As SizeF = gr.MeasureString(BannerText, ThisFont)

        ' Save the result.
        Width = sz.Width
        Height = sz.Height

        ' Clean up.
        gr.Dispose()
        bm.Dispose()
        ThisFont.Dispose()
    End Sub

    Private Sub TeachersCommentsRichTextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TeachersCommentsRichTextBox1.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then

            ' New Uri with UriKind.Absolute throws when HELPFILE is not an absolute path, and this
            ' handler has no Try.
            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "39")
        End If

    End Sub

    Private Sub SaveButton_KeyDown(sender As Object, e As KeyEventArgs) Handles SaveButton.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then

            ' The same topic opens from the buttons, so F1 works whichever control has focus.
            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "39")
        End If
    End Sub

    Private Sub CancelButton_KeyDown(sender As Object, e As KeyEventArgs) Handles CancelButton.KeyDown
        If e.KeyCode.Equals(Keys.F1) Then

            Help.ShowHelp(Me, New Uri(HELPFILE, UriKind.Absolute).ToString, HelpNavigator.TopicId, "39")
        End If
    End Sub
End Class
