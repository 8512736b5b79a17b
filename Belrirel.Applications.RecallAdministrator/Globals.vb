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

    ''' <summary>
    ''' The administrator password is stored as "salt:hash" in hex, the hash being PBKDF2
    ''' (SHA-256, 10000 rounds) of the password with a random salt.
    ''' </summary>
    Public Function HashPassword(ByVal password As String, Optional ByVal salt As Byte() = Nothing) As String
        If salt Is Nothing Then
            salt = New Byte(15) {}
            Using random = System.Security.Cryptography.RandomNumberGenerator.Create()
                random.GetBytes(salt)
            End Using
        End If
        Using pbkdf2 As New System.Security.Cryptography.Rfc2898DeriveBytes(password, salt, 10000, System.Security.Cryptography.HashAlgorithmName.SHA256)
            Return BitConverter.ToString(salt).Replace("-", "") & ":" & BitConverter.ToString(pbkdf2.GetBytes(32)).Replace("-", "")
        End Using
    End Function

    ''' <summary>
    ''' Checks a password against the stored value: a hash that HashPassword made, or else a
    ''' password stored as typed (the empty one of a new database, or one kept before hashing).
    ''' </summary>
    Public Function PasswordMatches(ByVal stored As String, ByVal password As String) As Boolean
        If Not Text.RegularExpressions.Regex.IsMatch(stored, "^[0-9A-F]{32}:[0-9A-F]{64}$") Then Return stored = password
        Dim salt = Enumerable.Range(0, 16).Select(Function(i) Convert.ToByte(stored.Substring(i * 2, 2), 16)).ToArray()
        Return HashPassword(password, salt) = stored
    End Function

End Module
