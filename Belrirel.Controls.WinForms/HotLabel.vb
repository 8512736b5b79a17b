''' <summary>
''' A label used as a clickable link; the host handles its Click.
''' </summary>
Public Class HotLabel
    Inherits System.Windows.Forms.Label

End Class
