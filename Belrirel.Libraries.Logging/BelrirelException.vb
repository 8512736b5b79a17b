' Copies a caught exception's details into a GenericException record, then can show them in an
' ExceptionReportForm and write them as XML to a Logs folder under the application's base
' directory. One of the AssignExceptionData overloads has to run before LogException or ToString,
' because both read _genericException, which stays Nothing until then. LogException shows the
' report first and then saves. If saving fails, the record is replaced by one that describes the
' save failure, and that record is shown. SaveDebugInfo works on its own, appending text to a
' per-day file in the same folder.
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

Public Class BelrirelException

#Region " Private Variables "

    ''' <summary>
    ''' Holds the captured details. Each AssignExceptionData call and each failed save replaces it
    ''' with a new instance, so only the latest record is kept.
    ''' </summary>
    Private _genericException As GenericException

    ''' <summary>
    ''' These folder paths are read once, when the instance is created, and are fixed from then on.
    ''' </summary>
    Private ReadOnly _applicationDataFolder As String = _
        Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

    Private ReadOnly _commonApplicationDataFolder As String = _
        Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

    Private ReadOnly _myDocumentsFolder As String = _
        Environment.GetFolderPath(Environment.SpecialFolder.Personal)

    Private ReadOnly _systemFolder As String = _
        Environment.GetFolderPath(Environment.SpecialFolder.System)

    Private ReadOnly _systemX86Folder As String = _
        Environment.GetFolderPath(Environment.SpecialFolder.SystemX86)

#End Region

#Region " Internal Properties "

    Friend ReadOnly Property ApplicationDataFolder As String
        Get
            Return _applicationDataFolder
        End Get
    End Property

    Friend ReadOnly Property CommonApplicationDataFolder As String
        Get
            Return _commonApplicationDataFolder
        End Get
    End Property

    Friend ReadOnly Property MyDocumentsFolder As String
        Get
            Return _myDocumentsFolder
        End Get
    End Property

    Friend ReadOnly Property SystemFolder As String
        Get
            Return _systemFolder
        End Get
    End Property

#End Region

#Region " Protected Properties "

    Protected ReadOnly Property SystemX86Folder As String
        Get
            Return _systemX86Folder
        End Get
    End Property

#End Region

#Region " Internal Methods "

    ''' <summary>
    ''' Overload resolution picks this one for a DirectoryNotFoundException; it copies the same
    ''' fields as the general Exception overload below.
    ''' </summary>
    Friend Sub AssignExceptionData(ByVal exception As DirectoryNotFoundException)

        _genericException = New GenericException
        With _genericException
            .HelpLink = exception.HelpLink
            ' Only the inner exception's message text is kept. Inner exception and TargetSite are
            ' left unassigned when the source value is Nothing.
            If Not IsNothing(exception.InnerException) Then
                .InnerException = exception.InnerException.Message
            End If
            .Message = exception.Message
            .Source = exception.Source
            .StackTrace = exception.StackTrace
            If Not IsNothing(exception.TargetSite) Then
                .TargetSite = exception.TargetSite.ToString
            End If
        End With

    End Sub

    Friend Sub AssignExceptionData(ByVal exception As Exception)

        _genericException = New GenericException
        With _genericException
            .HelpLink = exception.HelpLink
            If Not IsNothing(exception.InnerException) Then
                .InnerException = exception.InnerException.Message
            End If
            .Message = exception.Message
            .Source = exception.Source
            .StackTrace = exception.StackTrace
            If Not IsNothing(exception.TargetSite) Then
                .TargetSite = exception.TargetSite.ToString
            End If
        End With

    End Sub

    ''' <summary>
    ''' Besides the common fields, this keeps the SQL Server details: SqlException.Class is stored
    ''' as SeverityLevel, along with error code, line number, procedure, server and state.
    ''' </summary>
    Friend Sub AssignExceptionData(ByVal sqlException As SqlClient.SqlException)

        _genericException = New GenericException
        With _genericException
            .ErrorCode = sqlException.ErrorCode
            .HelpLink = sqlException.HelpLink
            If Not IsNothing(sqlException.InnerException) Then
                .InnerException = sqlException.InnerException.Message
            End If
            .LineNumber = sqlException.LineNumber
            .Message = sqlException.Message
            .Procedure = sqlException.Procedure
            .SeverityLevel = sqlException.Class
            .Server = sqlException.Server
            .Source = sqlException.Source
            .StackTrace = sqlException.StackTrace
            .State = sqlException.State
            If Not IsNothing(sqlException.TargetSite) Then
                .TargetSite = sqlException.TargetSite.ToString
            End If
        End With

    End Sub

#End Region

#Region " Private Methods "

    Private Function GetBelrirelException() As BelrirelException

        Return Me

    End Function

    ''' <summary>
    ''' The report is shown before saving. A save failure then overwrites _genericException and
    ''' shows a second report about that failure, so the original details are no longer held.
    ''' </summary>
    Friend Sub LogException(Optional displayMessage As Boolean = True)

        If displayMessage Then
            DisplayDetailedErrorReport()
        End If

        SaveAsXml()

    End Sub

    Private Sub SaveAsXml()

        ' The log folder is built by plain string concatenation onto the base directory.
        Dim fileDirectory As String = AppDomain.CurrentDomain.BaseDirectory & "Logs\"
        ' The time goes down to the millisecond, so each error logged gets a file of its own.
        Dim filename As String = "Exception " & Date.Now.Year.ToString & "-" & _
            Date.Now.Month.ToString & "-" & Date.Now.Day.ToString & " " & _
            Date.Now.Hour.ToString("00") & Date.Now.Minute.ToString("00") & Date.Now.Second.ToString("00") & "." & _
            Date.Now.Millisecond.ToString("000") & ".xml"
        Dim streamWriter As StreamWriter
        Dim xmlSerializer As XmlSerializer

        Try
            ' File.Create makes an empty file and closes it at once so the StreamWriter below can
            ' open the same path. The folder is created first only when it is missing.
            If Directory.Exists(fileDirectory) Then
                File.Create(fileDirectory & filename).Close()
            Else
                Directory.CreateDirectory(fileDirectory)
                File.Create(fileDirectory & filename).Close()
            End If

            streamWriter = New StreamWriter(fileDirectory & filename)
            ' The serializer is built from the record's runtime type, so the XML follows
            ' GenericException's serializable members.
            xmlSerializer = New XmlSerializer(_genericException.GetType)

            xmlSerializer.Serialize(streamWriter, _genericException)

            streamWriter.Close()
        Catch dirNotFoundEx As DirectoryNotFoundException
            ' Unable to Store Error Message
            ' Therefore use the info found within the exception
            _genericException = New GenericException
            ' Nothing is written in this case. The record is replaced with a message naming the
            ' folder, and this method is given as the target, then it is shown.
            With _genericException
                .Message = "Invalid Directory: " & fileDirectory
                .TargetSite = "BelrirelException.SaveAsXml"
            End With

            DisplayDetailedErrorReport()
        Catch ex As Exception
            ' Assign the properties from
            ' the Exception to the Generic Exception
            _genericException = New GenericException
            ' Any other failure replaces the record with that failure's own message, target and
            ' stack trace before showing it.
            With _genericException
                .Message = ex.Message
                .TargetSite = ex.TargetSite.ToString
                .StackTrace = ex.StackTrace
            End With

            DisplayDetailedErrorReport()
        End Try

    End Sub

    Private Sub DisplayDetailedErrorReport()

        ' The form gets whatever record the last assignment or failed save left behind.
        Dim exceptionReportForm As ExceptionReportForm = _
            New ExceptionReportForm(True, _genericException, True)

        exceptionReportForm.ViewReport()

    End Sub

    Public Overrides Function ToString() As String

        ' Each section is a row of hashes, a heading and a blank line, then the value. The inner
        ' exception section is added only when inner text was captured.
        Dim stringBuilder As New StringBuilder
        With stringBuilder
            .AppendLine("################################################################################")
            .AppendLine("Message:")
            .AppendLine(String.Empty)
            .AppendLine(_genericException.Message)
            .AppendLine("################################################################################")
            .AppendLine("Source:")
            .AppendLine(String.Empty)
            .AppendLine(_genericException.Source)
            .AppendLine("################################################################################")
            .AppendLine("Stack Trace:")
            .AppendLine(String.Empty)
            .AppendLine(_genericException.StackTrace)
            If Not IsNothing(_genericException.InnerException) Then
                .AppendLine("################################################################################")
                .AppendLine("Inner Exception:")
                .AppendLine(String.Empty)
                ' This holds the inner exception's message text captured by AssignExceptionData,
                ' not the inner exception itself.
                .AppendLine(_genericException.InnerException.ToString)
            End If
        End With

        Return stringBuilder.ToString

    End Function

    ''' <summary>
    ''' Appends the text to the day's debug file beside the exception logs.
    ''' </summary>
    Public Sub SaveDebugInfo(debugInfo As String)
        ' All errors are swallowed, so writing debug text never throws into the caller.
        Try
            Dim fileDirectory As String = AppDomain.CurrentDomain.BaseDirectory & "Logs\"
            ' CreateDirectory does nothing when the folder already exists, so no existence check
            ' is needed.
            Directory.CreateDirectory(fileDirectory)
            ' The name carries only year, month and day, with no zero padding. For example, day 7
            ' of month 3 ends in "-3-7.txt". Every call on the same day appends to one file, and
            ' each text is followed by a newline.
            File.AppendAllText(fileDirectory & "Debug " & Date.Now.Year.ToString & "-" & _
                Date.Now.Month.ToString & "-" & Date.Now.Day.ToString & ".txt", debugInfo & Environment.NewLine)
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

#End Region


End Class
