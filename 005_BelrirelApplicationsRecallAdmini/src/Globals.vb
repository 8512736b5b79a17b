Imports System.IO
Imports ExtCursors

''' <summary>
''' The values the whole program shares. Program sets the connection string and the mode at the
''' start.
''' </summary>
Module Globals

    Public Enum ApplicationModes
        Trial
        Expired
        Activated
    End Enum

    Public Enum FormMode
        Add
        Edit
    End Enum

    ''' <summary>
    ''' "provider|provider connection string" of the database.
    ''' </summary>
    Public _connectionString As String
    Public _applicationTitle As String = "Belrirel Recall"
    ''' <summary>
    ''' The Name of the tests that PersonForm writes and the test menu looks for.
    ''' </summary>
    Public _productTitle As String = "Belrirel Recall"
    ''' <summary>
    ''' The absolute URI of the help file in the program folder.
    ''' </summary>
    Public ReadOnly HELPFILE As String = New Uri(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Help", "RecallAdministrator.htm")).AbsoluteUri
    Public _pointer As New ExtCursor(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pointer.cur"))

    Private _mode As ApplicationModes
    ''' <summary>
    ''' The licence mode, decided at the start.
    ''' </summary>
    Public Property Mode As ApplicationModes
        Get
            Return _mode
        End Get
        Set(value As ApplicationModes)
            _mode = value
        End Set
    End Property

End Module
