' Stand-in for Syncfusion.Pdf.Parsing's PdfLoadedDocument: a saved PDF opened again (for the
' report viewer), handing on to PDFsharp's PdfReader.
Imports PdfSharp.Pdf.IO

Namespace Parsing

    Public Class PdfLoadedDocument

        Public Sub New(ByVal stream As Stream)
            Pages = New PdfLoadedPageCollection(PdfReader.Open(stream, PdfDocumentOpenMode.Import))
        End Sub

        Public ReadOnly Property Pages As PdfLoadedPageCollection

    End Class

    Public Class PdfLoadedPageCollection

        Private ReadOnly _document As PdfSharp.Pdf.PdfDocument

        Friend Sub New(ByVal document As PdfSharp.Pdf.PdfDocument)
            _document = document
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _document.PageCount
            End Get
        End Property

    End Class

End Namespace
