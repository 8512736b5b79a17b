' Stand-in for PopupControl.Popup of the outside PopupControl library: a drop-down window that
' shows one control just below another. Only the members that callers use.
Public Class Popup
    Inherits ToolStripDropDown

    Private ReadOnly _host As ToolStripControlHost

    Public Sub New(ByVal content As Control)
        _host = New ToolStripControlHost(content)
        _host.Margin = Padding.Empty
        _host.Padding = Padding.Empty
        Me.Padding = Padding.Empty
        Me.AutoSize = False
        Me.Size = content.Size
        Me.Items.Add(_host)
    End Sub

    ''' <summary>
    ''' Opens the pop-up under the given control's bottom-left corner.
    ''' </summary>
    Public Overloads Sub Show(ByVal control As Control)
        Me.Show(control, New Point(0, control.Height))
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        If _host IsNot Nothing Then _host.Size = Me.Size
    End Sub

End Class
