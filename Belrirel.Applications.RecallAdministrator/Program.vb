Imports System.IO
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Belrirel.Libraries.Security

''' <summary>
''' The program's start: the database and its first rows, the licence mode (with the offer of
''' activation in Trial), the administrator password, then the administrator window.
''' </summary>
Module Program

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        ' With no connection string set, the database is a SQLite file beside the archives in the
        ' all-users data folder.
        Dim connectionString = My.Settings.ConnectionString
        If connectionString = "" Then
            Dim dataDirectory = Path.Combine(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, "Data")
            Directory.CreateDirectory(dataDirectory)
            connectionString = "Mono.Data.Sqlite|Data Source=" & Path.Combine(dataDirectory, "BelrirelMain.db")
        End If
        StartUp(connectionString)
        If Mode = ApplicationModes.Trial Then OfferActivation()

        Dim loggedIn As Boolean
        Using loginForm As New LoginConfirmationForm()
            loggedIn = (loginForm.ShowDialog() = DialogResult.OK)
        End Using
        If loggedIn Then Application.Run(My.Forms.AdministratorForm)
    End Sub

    ''' <summary>
    ''' Opens the database (a missing file is created from the schema), adds the rows the program
    ''' reads before anyone can enter them, and decides the licence mode from the stored activation.
    ''' </summary>
    Friend Sub StartUp(ByVal connectionString As String)
        _connectionString = connectionString
        Dim context As New Context(_connectionString)
        ' The three tests' items, one scored item each in the form their sessions read: the words in
        ' order, the grid width and the pattern's squares, the spots in each gallery.
        Dim firstRows As New Dictionary(Of String, String) From {
            {"TelvoRia.Activation", "SerialNumber=|ActivationCode="},
            {"TelvoRia.Administrator.Password", "Password="},
            {"TelvoRia.ScrambleKey", ""},
            {"TelvoRia.WordRecall", "T,cat,dog"},
            {"TelvoRia.PatternRecall", "T,2,0,3"},
            {"TelvoRia.CountingRecall", "T,3,5"}}
        For Each row In firstRows
            If Not context.Resources.Any(Function(r) r.Name = row.Key) Then
                context.Resources.AddObject(New Resource(row.Key, "", row.Value))
            End If
        Next
        context.SaveChanges()

        Dim activation = context.Resources.First(Function(r) r.Name = "TelvoRia.Activation").Data
        Dim errorCode As Integer
        Dim checkResult = ValidateActivationCode(GetPipeSeparatedValue(activation, "ActivationCode"), activation, errorCode)
        Mode = If(checkResult.StartsWith("error"), ApplicationModes.Trial, ApplicationModes.Activated)
    End Sub

    ''' <summary>
    ''' Offers the security library's activation form. A new activation is stored and the mode
    ''' decided again from it; Skip and Cancel go on in the mode there is.
    ''' </summary>
    Friend Sub OfferActivation()
        Dim context As New Context(_connectionString)
        Dim activation = context.Resources.First(Function(r) r.Name = "TelvoRia.Activation")
        Dim result = ShowActivationForm(_productTitle, activation.Data, activation.Data)
        If result IsNot Nothing AndAlso Not result.StartsWith("error") AndAlso result <> "skipped" Then
            activation.Data = result
            context.SaveChanges()
            StartUp(_connectionString)
        End If
    End Sub

End Module
