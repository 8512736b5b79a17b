''' <summary>
''' Runs a Counting Recall test on its items and gives the result data that the reports read; needs
''' no WPF type. An item is "Type,spots,spots,...": Type P is practice (not scored), T or K is
''' scored; each number is the count of spots (0 to 9) in one gallery, so the item's level is its
''' number of galleries (1 to 7). The student counts each gallery (part 1), then gives the counts in
''' order (part 2); the item is right when they all match. A level's scored items form a block: the
''' test stops once half of a block is wrong, and a block given in full with fewer wrong is a level
''' reached.
''' </summary>
Public Class CountingRecallSession
    Private ReadOnly _items As New List(Of CountingRecallTestItem)
    Private _index As Integer
    Private _stopped As Boolean

    Public Sub New(ByVal items As List(Of String))
        For Each entry In items
            If entry.Trim.Length = 0 Then Continue For
            Dim fields = entry.Split(","c)
            Dim item As New CountingRecallTestItem
            item.ItemType = fields(0).Trim
            item.Level = fields.Length - 1
            For gallery As Integer = 1 To fields.Length - 1
                item(gallery - 1) = CInt(fields(gallery))
            Next
            _items.Add(item)
        Next
    End Sub

    Public ReadOnly Property Finished() As Boolean
        Get
            Return _stopped OrElse _index >= _items.Count
        End Get
    End Property

    Public ReadOnly Property Current() As CountingRecallTestItem
        Get
            Return _items(_index)
        End Get
    End Property

    ''' <summary>
    ''' True once every gallery of the current item has been counted, so recall comes next.
    ''' </summary>
    Public ReadOnly Property Counted() As Boolean
        Get
            Return Current.GalleryCount >= Current.Level
        End Get
    End Property

    ''' <summary>
    ''' Part 1: the count given for the current gallery and the milliseconds it took.
    ''' </summary>
    Public Sub Count(ByVal spots As Integer, ByVal milliseconds As Integer)
        Dim item = Current
        Dim gallery = item.GalleryCount
        item.Choices1(gallery) = spots
        item.TimePart1(gallery) = milliseconds
        If spots = item(gallery) Then item.GalleriesAccurate += 1
        item.IncrementGalleryCount()
    End Sub

    ''' <summary>
    ''' Part 2: the next recalled count and the milliseconds since recall began. Returns True when
    ''' it was the item's last, and the test has moved on.
    ''' </summary>
    Public Function Recall(ByVal spots As Integer, ByVal milliseconds As Integer) As Boolean
        Dim item = Current
        item.Choices2(item.DigitClickCount) = spots
        If item.IncrementDigitClickCount() < item.Level Then Return False
        item.TimePart2 = milliseconds
        item.AttemptedItem = True
        item.Score = If(Enumerable.Range(0, item.Level).All(Function(g) item.Choices2(g) = item(g)), 1, 0)
        _index += 1
        Dim block = _items.Where(Function(i) i.ItemType <> "P" AndAlso i.Level = item.Level)
        If item.ItemType <> "P" AndAlso block.Count(Function(i) i.AttemptedItem AndAlso i.Score = 0) * 2 >= block.Count Then _stopped = True
        Return True
    End Function

    ''' <summary>
    ''' Score (scored items right), level reached, average part 1 milliseconds per gallery, average
    ''' part 2 milliseconds per item and the percent of galleries counted right, as whole numbers.
    ''' </summary>
    Public Function ResultData() As String
        Dim scored = _items.Where(Function(i) i.ItemType <> "P")
        Dim given = scored.Where(Function(i) i.AttemptedItem).ToList
        Dim galleries = given.Sum(Function(i) i.Level)
        Dim part1 = given.Sum(Function(i) Enumerable.Range(0, i.Level).Sum(Function(g) i.TimePart1(g)))
        Dim level = (From block In scored.GroupBy(Function(i) i.Level)
                     Where block.All(Function(i) i.AttemptedItem) AndAlso block.Count(Function(i) i.Score = 0) * 2 < block.Count
                     Select block.Key).DefaultIfEmpty(0).Max
        Return String.Format("COUNTING_SCORE={0}|COUNTING_LEVEL={1}|COUNTING_PART_1_AVERAGE_TIMINGS={2}|COUNTING_PART_2_AVERAGE_TIMINGS={3}|COUNTING_PERCENT_CORRECT={4}",
                             given.Sum(Function(i) i.Score), level,
                             If(galleries = 0, 0, part1 \ galleries),
                             If(given.Count = 0, 0, given.Sum(Function(i) i.TimePart2) \ given.Count),
                             If(galleries = 0, 0, given.Sum(Function(i) i.GalleriesAccurate) * 100 \ galleries))
    End Function

End Class
