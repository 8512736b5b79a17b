''' <summary>
''' Runs a Pattern Recall test on its items and gives the result data that the reports read; needs
''' no WPF type. An item is "Type,width,tile,tile,...": Type P is practice (not scored), T or K is
''' scored; width is the side of the square grid (2 to 5); each tile is the index of a square of the
''' pattern, row by row from 0, so the item's level is its number of tiles. The pattern is shown,
''' then hidden, and the student clicks squares until as many are chosen as it holds; the item is
''' right when they are the pattern's. A level's scored items form a block: the test stops once half
''' of a block is wrong, and a block given in full with fewer wrong is a level reached.
''' </summary>
Public Class PatternRecallSession
    Private ReadOnly _items As New List(Of Rectangles)
    Private _index As Integer
    Private _stopped As Boolean

    Public Sub New(ByVal items As List(Of String))
        For Each entry In items
            If entry.Trim.Length = 0 Then Continue For
            Dim fields = entry.Split(","c)
            Dim item As New Rectangles
            item.ItemType = fields(0).Trim
            item.Width = CInt(fields(1))
            item.Level = fields.Length - 2
            For tile As Integer = 2 To fields.Length - 1
                item(CInt(fields(tile))) = 1
            Next
            _items.Add(item)
        Next
    End Sub

    Public ReadOnly Property Finished() As Boolean
        Get
            Return _stopped OrElse _index >= _items.Count
        End Get
    End Property

    Public ReadOnly Property Current() As Rectangles
        Get
            Return _items(_index)
        End Get
    End Property

    ''' <summary>
    ''' Marks a square chosen, with the milliseconds since the squares were offered. Returns True
    ''' when it was the item's last, and the test has moved on; a square chosen again counts once.
    ''' </summary>
    Public Function Choose(ByVal tile As Integer, ByVal milliseconds As Integer) As Boolean
        Dim item = Current
        item.Chosen(tile) = 1
        If Enumerable.Range(0, 25).Count(Function(t) item.Chosen(t) = 1) < item.Level Then Return False
        item.Time = milliseconds
        item.Score = If(Enumerable.Range(0, 25).All(Function(t) item.Chosen(t) = item(t)), 1, 0)
        _index += 1
        Dim given = _items.Take(_index).Where(Function(i) i.ItemType <> "P" AndAlso i.Level = item.Level)
        Dim block = _items.Where(Function(i) i.ItemType <> "P" AndAlso i.Level = item.Level)
        If item.ItemType <> "P" AndAlso given.Count(Function(i) i.Score = 0) * 2 >= block.Count Then _stopped = True
        Return True
    End Function

    ''' <summary>
    ''' Score (scored items right), level reached and average milliseconds per item, as whole
    ''' numbers.
    ''' </summary>
    Public Function ResultData() As String
        Dim given = _items.Take(_index).Where(Function(i) i.ItemType <> "P").ToList
        Dim level = (From block In _items.Where(Function(i) i.ItemType <> "P").GroupBy(Function(i) i.Level)
                     Where block.All(Function(i) given.Contains(i)) AndAlso block.Count(Function(i) i.Score = 0) * 2 < block.Count
                     Select block.Key).DefaultIfEmpty(0).Max
        Return String.Format("PATTERNS_SCORE={0}|PATTERNS_LEVEL={1}|PATTERNS_AVERAGE_TIMINGS={2}",
                             given.Sum(Function(i) i.Score), level,
                             If(given.Count = 0, 0, given.Sum(Function(i) i.Time) \ given.Count))
    End Function

End Class
