''' <summary>
''' Runs a Word Recall test on its items and gives the result data that the reports read; needs no
''' WPF type. An item is "Type,word,word,...": Type P is practice (not scored), T or K is scored;
''' the item's level is its number of words. The words are shown one at a time, then offered in
''' alphabetical order, and the student clicks them in the order given; the item is right when the
''' order matches. A level's scored items form a block: the test stops once half of a block is
''' wrong, and a block given in full with fewer wrong is a level reached.
''' </summary>
Public Class WordRecallSession
    Private ReadOnly _items As New List(Of WordRecallTestItem)
    Private _index As Integer
    Private _stopped As Boolean

    Public Sub New(ByVal items As List(Of String))
        For Each entry In items
            If entry.Trim.Length = 0 Then Continue For
            Dim fields = entry.Split(","c).Select(Function(f) f.Trim).ToArray
            _items.Add(New WordRecallTestItem With {.ItemType = fields(0), .Words = fields.Skip(1).ToArray})
        Next
    End Sub

    Public ReadOnly Property Finished() As Boolean
        Get
            Return _stopped OrElse _index >= _items.Count
        End Get
    End Property

    Public ReadOnly Property Current() As WordRecallTestItem
        Get
            Return _items(_index)
        End Get
    End Property

    ''' <summary>
    ''' The next word chosen, with the milliseconds since the words were offered. Returns True when
    ''' it was the item's last, and the test has moved on.
    ''' </summary>
    Public Function Choose(ByVal word As String, ByVal milliseconds As Integer) As Boolean
        Dim item = Current
        item.Chosen.Add(word)
        If item.Chosen.Count < item.Level Then Return False
        item.Time = milliseconds
        item.Score = If(item.Chosen.SequenceEqual(item.Words), 1, 0)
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
        Return String.Format("WORDS_SCORE={0}|WORDS_LEVEL={1}|WORDS_AVERAGE_TIMINGS={2}",
                             given.Sum(Function(i) i.Score), level,
                             If(given.Count = 0, 0, given.Sum(Function(i) i.Time) \ given.Count))
    End Function

End Class
