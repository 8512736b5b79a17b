' Holds the details of one error as plain read-write properties with no validation, so callers
' fill in whichever fields they have and the rest stay Nothing or zero. Every detail, including
' the inner exception and target site, is stored as text or a number rather than an object. That
' lets XmlSerializer turn an instance into XML for the report email. The report form reads
' Message, InnerException, StackTrace and TargetSite to build its pages.
#Region " Namespaces "


#End Region

Public Class GenericException

#Region " Constructors "
    ''' <summary>
    ''' An explicit parameterless constructor; XmlSerializer needs one to handle the type, and no
    ''' other constructor is declared.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region " Properties "

    Private _ErrorCode As Integer
    Public Property ErrorCode() As Integer
        Get
            Return _ErrorCode
        End Get
        Set(ByVal Value As Integer)
            _ErrorCode = Value
        End Set
    End Property

    Private _HelpLink As String
    Public Property HelpLink() As String
        Get
            Return _HelpLink
        End Get
        Set(ByVal Value As String)
            _HelpLink = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as text rather than an exception object; the report form shows the literal Nothing
    ''' when this is unset.
    ''' </summary>
    Private _InnerException As String
    Public Property InnerException() As String
        Get
            Return _InnerException
        End Get
        Set(ByVal Value As String)
            _InnerException = Value
        End Set
    End Property

    Private _LineNumber As Integer
    Public Property LineNumber() As Integer
        Get
            Return _LineNumber
        End Get
        Set(ByVal Value As Integer)
            _LineNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' The report form also matches this text against known phrases to choose troubleshooting
    ''' advice.
    ''' </summary>
    Private _Message As String
    Public Property Message() As String
        Get
            Return _Message
        End Get
        Set(ByVal Value As String)
            _Message = Value
        End Set
    End Property

    Private _Procedure As String
    Public Property Procedure() As String
        Get
            Return _Procedure
        End Get
        Set(ByVal Value As String)
            _Procedure = Value
        End Set
    End Property

    ''' <summary>
    ''' A Byte limits values to 0 through 255, and converting a larger number to it throws an
    ''' OverflowException under default checked arithmetic.
    ''' </summary>
    Private _SeverityLevel As Byte
    Public Property SeverityLevel() As Byte
        Get
            Return _SeverityLevel
        End Get
        Set(ByVal Value As Byte)
            _SeverityLevel = Value
        End Set
    End Property

    Private _Server As String
    Public Property Server() As String
        Get
            Return _Server
        End Get
        Set(ByVal Value As String)
            _Server = Value
        End Set
    End Property

    Private _Source As String
    Public Property Source() As String
        Get
            Return _Source
        End Get
        Set(ByVal Value As String)
            _Source = Value
        End Set
    End Property


    Private _StackTrace As String
    Public Property StackTrace() As String
        Get
            Return _StackTrace
        End Get
        Set(ByVal Value As String)
            _StackTrace = Value
        End Set
    End Property

    Private _State As String
    Public Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal Value As String)
            _State = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing or an empty string here gives an empty TARGET SITE section in the report.
    ''' </summary>
    Private _TargetSite As String
    Public Property TargetSite() As String
        Get
            Return _TargetSite
        End Get
        Set(ByVal Value As String)
            _TargetSite = Value
        End Set
    End Property

#End Region

End Class
