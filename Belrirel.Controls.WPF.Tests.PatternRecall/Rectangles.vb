' Holds the state of one pattern-recall round on a 5x5 grid. Two 25-byte arrays record requested
' and chosen tiles, next to level, score, width, time and an item type limited to P, T or K. The
' default indexer reads and writes requested tiles and Chosen reads and writes chosen ones; both
' pass the index straight to the array, so only 0 to 24 are valid. IncrementItemCount advances the
' go counter but stops at 12.
Imports System

Public Class Rectangles
    Private _TestItemCount As Integer
    Private _level As Integer
    Private _score As Integer
    Private _width As Integer
    Private Const MaxGoes As Integer = 12		' there are 12 goes!
    Private ReadOnly _requestedTiles As Byte()
    Private ReadOnly _chosenTiles As Byte()
    Private _itemCount As Integer
    Private _itemType As Char
    Private _timeTaken As Integer


    Public Sub New()
        Dim count As Integer

        ' Byte(24) allocates 25 elements, indexes 0 to 24.
        _requestedTiles = New Byte(24) {}
        _chosenTiles = New Byte(24) {}
        Me.TestItemCount = 0
        _level = 0
        _score = 0
        _width = 0
        ' For a 5x5 grid, there are 25 tiles
        _itemCount = 0
        ' K is one of the three values the ItemType setter accepts.
        _itemType = "K"c
        _timeTaken = 0
        count = 0
        ' The loop covers 0 to 23; index 24 is still zero because new Byte arrays start zeroed.
        Do While count <= 23
            _requestedTiles(count) = 0
            _chosenTiles(count) = 0
            count += 1
        Loop
    End Sub ' New

    Public Property TestItemCount() As Integer
        Get
            Return _TestItemCount
        End Get
        Set(ByVal value As Integer)
            _TestItemCount = value
        End Set
    End Property 'TestItemCount


    Public Property Width() As Integer
        Get
            Return _width
        End Get
        Set(ByVal value As Integer)
            _width = value
        End Set
    End Property 'Width

    Public Property Score() As Integer
        Get
            Return _score
        End Get
        Set(ByVal value As Integer)
            _score = value
        End Set
    End Property 'Score

    Public Property Level() As Integer
        Get
            Return _level
        End Get
        Set(ByVal value As Integer)
            _level = value
        End Set
    End Property 'Level

    Public Property ItemCount() As Integer

        Get
            Return _itemCount
        End Get
        Set(ByVal value As Integer)
            _itemCount = value
        End Set
    End Property


    ''' <summary>
    ''' Default lets r(i) stand for r.Requested(i); an index outside 0 to 24 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Public Property Requested(ByVal index As Integer) As Byte
        Get
            Return _requestedTiles(index)
        End Get
        Set(ByVal value As Byte)
            _requestedTiles(index) = value
        End Set
    End Property

    Public Property Chosen(ByVal index As Integer) As Byte
        Get
            Return _chosenTiles(index)
        End Get
        Set(ByVal value As Byte)
            _chosenTiles(index) = value
        End Set
    End Property

    Public Property ItemType() As Char
        Get
            Return _itemType
        End Get
        Set(ByVal value As Char)
            ' A rejected value throws before the assignment, so _itemType keeps its previous
            ' value.
            If value <> "P" And value <> "T" And value <> "K" Then
                Throw New Exception("Incorrect value for ItemType - must be one of P,T,K")
            End If
            _itemType = value
        End Set
    End Property ' ItemType

    Public Property Time() As Integer
        Get
            Return _timeTaken
        End Get
        Set(ByVal value As Integer)
            _timeTaken = value
        End Set
    End Property ' Time

    Public Function IncrementItemCount() As Integer
        ' Called at 11 it returns 12; every later call also returns 12.
        If _itemCount < MaxGoes Then
            _itemCount = _itemCount + 1
        End If
        Return _itemCount

    End Function
End Class
