' Stand-in for Syncfusion.Pdf.Graphics' PdfImage and PdfBitmap (the members the reports call),
' handing on to PDFsharp's XImage.
Imports PdfSharp.Drawing

Namespace Graphics

    Public MustInherit Class PdfImage

        Friend MustOverride ReadOnly Property XImage As XImage

    End Class

    Public Class PdfBitmap
        Inherits PdfImage

        Private ReadOnly _image As XImage

        Public Sub New(ByVal path As String)
            _image = XImage.FromStream(New MemoryStream(File.ReadAllBytes(path)))
        End Sub

        Friend Overrides ReadOnly Property XImage As XImage
            Get
                Return _image
            End Get
        End Property

    End Class

End Namespace
