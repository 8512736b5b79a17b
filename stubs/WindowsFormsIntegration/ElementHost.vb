' Stands for System.Windows.Forms.Integration.ElementHost (WindowsFormsIntegration), the Windows
' Forms control that hosts a WPF element. Mono has neither WPF nor WindowsFormsIntegration, so this
' plain stand-in only holds the element it is given; nothing is drawn for it.
Public Class ElementHost
    Inherits Control

    Public Property Child As Object

End Class
