' Stand-in for Syncfusion.Pdf's PdfDocument, PdfPageSettings, PdfPageCollection and PdfPage
' (the members the reports call), handing on to PDFsharp.
Imports Syncfusion.Pdf.Graphics

Public Class PdfDocument

    Private ReadOnly _document As New PdfSharp.Pdf.PdfDocument()
    Private ReadOnly _pages As PdfPageCollection
    Private _saved As Byte()

    Public Sub New()
        _pages = New PdfPageCollection(Me)
    End Sub

    Public ReadOnly Property PageSettings As New PdfPageSettings()

    Public ReadOnly Property Pages As PdfPageCollection
        Get
            Return _pages
        End Get
    End Property

    Friend ReadOnly Property Document As PdfSharp.Pdf.PdfDocument
        Get
            Return _document
        End Get
    End Property

    Public Sub Save(ByVal fileName As String)
        File.WriteAllBytes(fileName, GetBytes())
    End Sub

    Public Sub Save(ByVal stream As Stream)
        Dim bytes = GetBytes()
        stream.Write(bytes, 0, bytes.Length)
    End Sub

    ' PDFsharp writes a document once; later saves hand on the same file.
    Private Function GetBytes() As Byte()
        If _saved Is Nothing Then
            _pages.EndDrawing()
            Using buffer As New MemoryStream()
                _document.Save(buffer, False)
                _saved = buffer.ToArray()
            End Using
        End If
        Return _saved
    End Function

End Class

Public Class PdfPageSettings

    Public Property Margins As New PdfMargins()

End Class

Public Class PdfPageCollection

    Private ReadOnly _owner As PdfDocument
    Private ReadOnly _pages As New List(Of PdfPage)

    Friend Sub New(ByVal owner As PdfDocument)
        _owner = owner
    End Sub

    ''' <summary>Adds an A4 page whose drawing origin sits at the document's current margins.</summary>
    Public Function Add() As PdfPage
        Dim page As New PdfPage(_owner.Document.AddPage(), _owner.PageSettings.Margins.All)
        _pages.Add(page)
        Return page
    End Function

    ' Writes what was drawn so far into the pages' content, so the document can be saved.
    Friend Sub EndDrawing()
        For Each page In _pages
            page.Graphics.EndDrawing()
        Next
    End Sub

End Class

Public Class PdfPage

    Private ReadOnly _graphics As PdfGraphics

    Friend Sub New(ByVal page As PdfSharp.Pdf.PdfPage, ByVal margin As Single)
        page.Size = PdfSharp.PageSize.A4
        _graphics = New PdfGraphics(page, margin)
    End Sub

    Public ReadOnly Property Graphics As PdfGraphics
        Get
            Return _graphics
        End Get
    End Property

End Class
