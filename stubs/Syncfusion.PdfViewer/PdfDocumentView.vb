' Stand-in for Syncfusion's Windows Forms PDF viewer (PdfDocumentView and PdfViewerControl). The
' viewer is a renderer: this plain control holds the loaded document, its page count, the current
' page and the zoom, and draws nothing of the pages.
Imports Syncfusion.Pdf.Parsing

Public Class PdfDocumentView
    Inherits Control

    Private _document As PdfLoadedDocument
    Private _currentPageIndex As Integer
    Private _zoomPercentage As Integer = 100

    ''' <summary>Shows the document from its first page.</summary>
    Public Sub Load(ByVal document As PdfLoadedDocument)
        _document = document
        _currentPageIndex = If(PageCount > 0, 1, 0)
    End Sub

    ''' <summary>Empties the view: no document, no pages.</summary>
    Public Sub Unload()
        _document = Nothing
        _currentPageIndex = 0
    End Sub

    Public ReadOnly Property PageCount As Integer
        Get
            Return If(_document Is Nothing, 0, _document.Pages.Count)
        End Get
    End Property

    ''' <summary>The page shown, counted from 1; 0 when no document is loaded.</summary>
    Public ReadOnly Property CurrentPageIndex As Integer
        Get
            Return _currentPageIndex
        End Get
    End Property

    Public ReadOnly Property ZoomPercentage As Integer
        Get
            Return _zoomPercentage
        End Get
    End Property

    Public Sub GoToNextPage()
        If _currentPageIndex < PageCount Then _currentPageIndex += 1
    End Sub

    Public Sub GoToPreviousPage()
        If _currentPageIndex > 1 Then _currentPageIndex -= 1
    End Sub

    ''' <summary>Sets the zoom, kept from 25% to 400%.</summary>
    Public Sub ZoomTo(ByVal percentage As Integer)
        _zoomPercentage = Math.Max(25, Math.Min(400, percentage))
    End Sub

    ''' <summary>
    ''' Sends one sheet a page to the named printer (blank sheets: nothing here renders the pages).
    ''' Where no such printer exists, as on a machine with none, nothing is sent.
    ''' </summary>
    Public Sub Print(ByVal printerName As String)
        Dim printDocument As New PrintDocument()
        printDocument.PrinterSettings.PrinterName = printerName
        If _document Is Nothing OrElse Not printDocument.PrinterSettings.IsValid Then Return

        Dim page = 0
        AddHandler printDocument.PrintPage, Sub(sender, e)
                                                page += 1
                                                e.HasMorePages = page < PageCount
                                            End Sub
        printDocument.Print()
    End Sub

End Class

''' <summary>The viewer: the document view, without the toolbar the real control adds.</summary>
Public Class PdfViewerControl
    Inherits PdfDocumentView
End Class
