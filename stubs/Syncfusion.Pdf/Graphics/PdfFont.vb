' Stand-in for Syncfusion.Pdf.Graphics' PdfFont, PdfStandardFont, PdfFontFamily and PdfFontStyle
' (the members the reports call), handing on to PDFsharp's XFont. The standard Helvetica face is
' embedded from Liberation Sans, its metric twin (Debian's fonts-liberation).
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts

Namespace Graphics

    Public Enum PdfFontFamily
        Helvetica
    End Enum

    Public Enum PdfFontStyle
        Regular = XFontStyleEx.Regular
        Bold = XFontStyleEx.Bold
    End Enum

    Public MustInherit Class PdfFont

        Private Shared ReadOnly _measureLock As New Object
        Private Shared _measure As XGraphics

        Friend MustOverride ReadOnly Property XFont As XFont

        ''' <summary>Width of the text on one line and the font's line height, in points.</summary>
        Public Function MeasureString(ByVal text As String) As SizeF
            SyncLock _measureLock
                If _measure Is Nothing Then
                    _measure = XGraphics.CreateMeasureContext(New XSize(595, 842), XGraphicsUnit.Point, XPageDirection.Downwards)
                End If
                Dim size = _measure.MeasureString(text, XFont)
                Return New SizeF(CSng(size.Width), CSng(XFont.GetHeight()))
            End SyncLock
        End Function

    End Class

    Public Class PdfStandardFont
        Inherits PdfFont

        Private ReadOnly _font As XFont

        Public Sub New(ByVal fontFamily As PdfFontFamily, ByVal size As Single)
            Me.New(fontFamily, size, PdfFontStyle.Regular)
        End Sub

        Public Sub New(ByVal fontFamily As PdfFontFamily, ByVal size As Single, ByVal style As PdfFontStyle)
            StandardFontResolver.Register()
            _font = New XFont(fontFamily.ToString(), size, CType(style, XFontStyleEx))
        End Sub

        Friend Overrides ReadOnly Property XFont As XFont
            Get
                Return _font
            End Get
        End Property

    End Class

    ''' <summary>Finds the faces of the standard font families in the machine's font folders.</summary>
    Friend Class StandardFontResolver
        Implements IFontResolver

        Private Shared ReadOnly _registerLock As New Object

        Friend Shared Sub Register()
            SyncLock _registerLock
                If GlobalFontSettings.FontResolver Is Nothing Then
                    GlobalFontSettings.FontResolver = New StandardFontResolver()
                End If
            End SyncLock
        End Sub

        Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            If Not String.Equals(familyName, PdfFontFamily.Helvetica.ToString(), StringComparison.OrdinalIgnoreCase) Then
                Return Nothing
            End If
            Return New FontResolverInfo(If(bold, "LiberationSans-Bold", "LiberationSans-Regular"))
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            For Each folder In {"/usr/share/fonts", "/usr/local/share/fonts",
                                Environment.GetFolderPath(Environment.SpecialFolder.Fonts)}
                If folder <> String.Empty AndAlso Directory.Exists(folder) Then
                    Dim files = Directory.GetFiles(folder, faceName & ".ttf", SearchOption.AllDirectories)
                    If files.Length > 0 Then Return File.ReadAllBytes(files(0))
                End If
            Next
            ' Unlike Syncfusion, whose standard fonts need no font file, this stub embeds the face
            ' and throws when its .ttf is in none of these folders, so a machine without
            ' fonts-liberation fails on the first drawn or measured text.
            Throw New FileNotFoundException("Font file not found (install fonts-liberation).", faceName & ".ttf")
        End Function

    End Class

End Namespace
