''' <summary>
''' Holds one tiles item: grid width, level, score, item type, time taken, and two 25-entry byte
''' arrays of requested and chosen tiles, enough for a 5 x 5 grid. The default indexer reads and
''' writes the requested tiles, and Chosen reads and writes the chosen ones. IncrementItemCount
''' steps the item counter up to a limit of 12, while the ItemCount setter assigns any value without
''' that limit.
''' </summary>
Public Class Tiles

    Private m_intLevel As Integer
    Private m_intScore As Integer
    ' The width of a tile, e.g. a width of 3 means 3 x 3, i.e. 3 squares across by 3 squares down
    Private m_intWidth As Integer

    ' Allow for 5 x 5 tiles
    Private m_bytRequestedTiles(24) As Byte
    ''' <summary>
    ''' An upper bound of 24 gives 25 slots, indices 0 to 24, so a 5 x 5 grid uses all of them. Any
    ''' other index throws IndexOutOfRangeException.
    ''' </summary>
    Private m_bytChosenTiles(24) As Byte

    ' Maximum number of tiles available in a set
    Private m_constMaxGoes As Integer = 12

    ''' <summary>
    ''' IncrementItemCount keeps this count at most m_constMaxGoes, but the setter does not check
    ''' it.
    ''' </summary>
    Private m_intItemCount As Integer

    Private m_strItemType As String

    Private m_intTimeTaken As Integer

    Public Sub New()

        Dim intTargetCounter As Integer
        m_intLevel = 0
        m_intScore = 0
        m_intWidth = 0
        m_intItemCount = 0
        ' K is one of the three values the ItemType setter accepts.
        m_strItemType = "K"
        m_intTimeTaken = 0
        For intTargetCounter = 0 To 23
            m_bytRequestedTiles(intTargetCounter) = 0
            m_bytChosenTiles(intTargetCounter) = 0
        Next
    End Sub

    Public Property Width() As Integer
        Get
            Return m_intWidth
        End Get
        Set(ByVal value As Integer)
            m_intWidth = value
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

    Public Property Level() As Integer
        Get
            Return m_intLevel
        End Get
        Set(ByVal value As Integer)
            m_intLevel = value
        End Set
    End Property


    Public Property ItemCount() As Integer
        Get
            Return m_intItemCount
        End Get
        Set(ByVal value As Integer)

            m_intItemCount = value
        End Set
    End Property

    ''' <summary>
    ''' This indexer takes and returns Byte directly, so callers holding Integer values must convert
    ''' them, and values must fit in 0 to 255.
    ''' </summary>
    Default Public Property Requested(ByVal intIndex As Integer) As Byte
        Get
            Return m_bytRequestedTiles(intIndex)
        End Get
        Set(ByVal value As Byte)
            m_bytRequestedTiles(intIndex) = value
        End Set
    End Property

    Public Property Chosen(ByVal index As Integer) As Byte
        Get
            Return m_bytChosenTiles(index)
        End Get
        Set(ByVal value As Byte)
            m_bytChosenTiles(index) = value
        End Set
    End Property


    Public Property ItemType() As String
        Get
            Return m_strItemType
        End Get
        Set(ByVal value As String)

            ' Only P, T or K is accepted. Anything else throws and keeps the previous type.
            If value <> "P" And value <> "T" And value <> "K" Then
                Throw New Exception("Incorrect value for ItemType - must be one of P,T,K")
            Else
                m_strItemType = value
            End If

        End Set
    End Property

    Public Property Time() As Integer
        Get
            Return m_intTimeTaken
        End Get
        Set(ByVal value As Integer)
            m_intTimeTaken = value
        End Set
    End Property
    Public Function IncrementItemCount() As Integer

        ' The count stops at m_constMaxGoes. For example, from 11 a call returns 12, and every
        ' later call returns 12 again.
        If Me.m_intItemCount < Me.m_constMaxGoes Then

            Me.m_intItemCount = Me.m_intItemCount + 1
        End If
        Return Me.m_intItemCount

    End Function
    ' End of tiles specific code

End Class
