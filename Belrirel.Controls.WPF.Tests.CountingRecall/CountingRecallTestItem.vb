''' <summary>
''' Holds the state and results of one counting-recall item: its level, item type, score, timings,
''' and byte arrays of requested spots and two sets of chosen spots for each go. Callers fill the
''' indexed arrays through Targets, Choices1, Choices2 and TimePart1, and read them back as Integer.
''' The two Increment functions advance the gallery and digit-click counters but never past Level +
''' 1. The plain setters for those counters assign any value without that cap.
''' </summary>
Public Class CountingRecallTestItem
    Private m_intLevel As Integer
    Private m_intScore As Integer
    Private m_intGalleryCount As Integer
    Private m_intDigitClickCount As Integer
    Private m_intGalleriesAccurate As Integer
    ' Maximum number of goes at the same level
    Private m_constMaxGoes As Integer = 6
    Private m_strItemType As String
    Private m_bolAttempted As Boolean

    ''' <summary>
    ''' The upper bound is m_constMaxGoes, and field initializers run in declaration order, so each
    ''' spot array has 7 entries, indices 0 to 6.
    ''' </summary>
    Private m_bytRequestedSpots(m_constMaxGoes) As Byte
    Private m_bytChosenSpots1(m_constMaxGoes) As Byte
    Private m_bytChosenSpots2(m_constMaxGoes) As Byte

    ''' <summary>
    ''' This array is one slot larger than the spot arrays: 8 entries, indices 0 to 7. Any index
    ''' outside that range throws IndexOutOfRangeException.
    ''' </summary>
    Private m_intTimePart1(m_constMaxGoes + 1) As Integer
    Private m_intTimePart2 As Integer

    Public Sub New()
        Dim intTargetCounter As Integer
        m_intLevel = 0
        m_intScore = 0
        m_intTimePart2 = 0
        ' K is one of the three values the ItemType setter accepts, so a new item starts in a
        ' valid state.
        m_strItemType = "K"
        m_intGalleryCount = 0
        m_intDigitClickCount = 0
        m_intGalleriesAccurate = 0
        m_bolAttempted = False

        For intTargetCounter = 0 To m_constMaxGoes - 1
            m_bytRequestedSpots(intTargetCounter) = 0
            m_bytChosenSpots1(intTargetCounter) = 0
            m_bytChosenSpots2(intTargetCounter) = 0
            m_intTimePart1(intTargetCounter) = 0

        Next
    End Sub
    Public Property Level() As Integer
        Get
            Return m_intLevel
        End Get
        Set(ByVal value As Integer)
            m_intLevel = value
        End Set
    End Property
    Public Property GalleryCount() As Integer
        Get
            Return m_intGalleryCount
        End Get
        Set(ByVal value As Integer)
            m_intGalleryCount = value
        End Set
    End Property
    Public Property GalleriesAccurate() As Integer
        Get
            Return m_intGalleriesAccurate
        End Get
        Set(ByVal value As Integer)
            m_intGalleriesAccurate = value
        End Set
    End Property
    Public Property AttemptedItem() As Boolean
        Get
            Return m_bolAttempted
        End Get
        Set(ByVal value As Boolean)
            m_bolAttempted = value
        End Set
    End Property
    Public Property DigitClickCount() As Integer
        Get
            Return m_intDigitClickCount
        End Get
        Set(ByVal value As Integer)
            m_intDigitClickCount = value
        End Set
    End Property
    Public Property ItemType() As String
        Get
            Return m_strItemType
        End Get
        Set(ByVal value As String)

            ' Anything other than exactly P, T or K throws, including an empty string, and the
            ' stored type stays as it was.
            If value <> "P" And value <> "T" And value <> "K" Then
                Throw New Exception("Incorrect value for ItemType - must be one of P,T,K")
            Else
                m_strItemType = value
            End If

        End Set
    End Property

    Default Public Property Targets(ByVal intIndex As Integer) As Integer
        Get
            Return CInt(m_bytRequestedSpots(intIndex))
        End Get
        Set(ByVal value As Integer)
            ' CByte throws OverflowException for values outside 0 to 255, so a target must fit in
            ' a byte. Choices1 and Choices2 apply the same rule.
            m_bytRequestedSpots(intIndex) = CByte(value)
        End Set
    End Property

    Public Property Choices1(ByVal intIndex As Integer) As Integer
        Get
            Return CInt(m_bytChosenSpots1(intIndex))
        End Get
        Set(ByVal value As Integer)
            m_bytChosenSpots1(intIndex) = CByte(value)
        End Set
    End Property

    Public Property Choices2(ByVal intIndex As Integer) As Integer
        Get
            Return CInt(m_bytChosenSpots2(intIndex))
        End Get
        Set(ByVal value As Integer)
            m_bytChosenSpots2(intIndex) = CByte(value)
        End Set
    End Property

    Public Property Score() As Integer
        Get
            Return m_intScore
        End Get
        Set(ByVal value As Integer)
            m_intScore = value
        End Set
    End Property

    Public Property TimePart1(ByVal intIndex As Integer) As Integer
        Get
            Return m_intTimePart1(intIndex)
        End Get
        Set(ByVal value As Integer)
            m_intTimePart1(intIndex) = value
        End Set
    End Property

    Public Property TimePart2() As Integer
        Get
            Return m_intTimePart2
        End Get
        Set(ByVal value As Integer)
            m_intTimePart2 = value
        End Set
    End Property

    Public Function IncrementGalleryCount() As Integer

        ' The counter is capped at Level + 1. For example, at Level 2 successive calls return 1,
        ' 2, 3, 3 and so on. The value after the step is returned either way.
        If Me.m_intGalleryCount < Me.m_intLevel + 1 Then

            Me.m_intGalleryCount = Me.m_intGalleryCount + 1
        End If
        Return Me.m_intGalleryCount

    End Function
    Public Function IncrementDigitClickCount() As Integer

        ' This has the same cap as the gallery counter, so a call at the limit just returns the
        ' current count.
        If Me.m_intDigitClickCount < Me.m_intLevel + 1 Then

            Me.m_intDigitClickCount = Me.m_intDigitClickCount + 1
        End If
        Return Me.m_intDigitClickCount

    End Function
    ' end of CountingRecall code

End Class
