Imports System.IO
Imports Belrirel.Applications.RecallAdministrator
Imports Belrirel.Controls.WPF.Tests.CountingRecall
Imports Belrirel.Controls.WPF.Tests.PatternRecall
Imports Belrirel.Controls.WPF.Tests.WordRecall
Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Xunit

' The scoring behind the three recall tests that the test menu starts, run on made-up answers; the
' result data is read the way the reports read it.
Public Class RecallSessionTests

    ' The items that the start seeds, split as the test menu splits a Resources row's Data, run
    ' each test to its end with every answer right.
    <Fact>
    Public Sub TheStartsItemsRunEachTestToItsEndAndScore()
        ' Each run gets its own folder under the temp path, so the SQLite file starts empty and
        ' the Finally below removes it whatever the asserts do.
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Try
            ' StartUp takes a provider name and a connection string joined by "|", and it must run
            ' before the Context below opens the new file.
            Program.StartUp("Mono.Data.Sqlite|Data Source=" & Path.Combine(folder, "main.db"))
            Dim context As New Context(_connectionString)
            ' First throws if a test's row is missing; Data is split on "|" with no trimming, so
            ' each piece is one item string such as "T,cat,dog".
            Dim items = Function(name As String) context.Resources.First(Function(r) r.Name = name).Data.Split("|").ToList()

            Dim words As New WordRecallSession(items("TelvoRia.WordRecall"))
            Do Until words.Finished
                ' ToList takes the current item's words once, before any Choose, so every answer
                ' goes to this item even though the last one moves Current on.
                For Each word In words.Current.Words.ToList() : words.Choose(word, 1000) : Next
            Loop
            Dim patterns As New PatternRecallSession(items("TelvoRia.PatternRecall"))
            Do Until patterns.Finished
                Dim pattern = patterns.Current
                ' Current is read as a grid of up to 25 squares, indexed 0 to 24, where 1 marks a
                ' square of the pattern; choosing just those squares answers the item right.
                For Each tile In Enumerable.Range(0, 25).Where(Function(t) pattern(t) = 1).ToList() : patterns.Choose(tile, 1000) : Next
            Loop
            Dim counting As New CountingRecallSession(items("TelvoRia.CountingRecall"))
            Do Until counting.Finished
                Dim item = counting.Current
                ' Every gallery is counted before any is recalled, and the recalls go in gallery
                ' order, which the session scores as right.
                For gallery = 0 To item.Level - 1 : counting.Count(item(gallery), 1000) : Next
                For gallery = 0 To item.Level - 1 : counting.Recall(item(gallery), 2000) : Next
            Loop

            ' With every answer timed at 1000 ms, each average is 1000 however many items there
            ' are; score 1 and level 2 are what the seeded items give.
            Assert.Equal("WORDS_SCORE=1|WORDS_LEVEL=2|WORDS_AVERAGE_TIMINGS=1000", words.ResultData())
            Assert.Equal("PATTERNS_SCORE=1|PATTERNS_LEVEL=2|PATTERNS_AVERAGE_TIMINGS=1000", patterns.ResultData())
            Assert.Equal("COUNTING_SCORE=1|COUNTING_LEVEL=2|COUNTING_PART_1_AVERAGE_TIMINGS=1000|COUNTING_PART_2_AVERAGE_TIMINGS=2000|COUNTING_PERCENT_CORRECT=100", counting.ResultData())
        Finally
            ' The delete is recursive because the database file is still in the folder.
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub CountingSkipsPracticeStopsOnHalfABlockWrongAndGivesTheReportKeys()
        ' An empty Data gives one empty item; the practice item is not scored.
        Dim session As New CountingRecallSession(New List(Of String) From {"", "P,2", "T,3", "T,1", "T,2,4", "T,5,1", "T,1,1,1"})
        ' The first answers go to "P,2", so the "" item asks for none; the 999 ms timings and this
        ' count appear in none of the figures below.
        session.Count(2, 999) : Assert.True(session.Counted) : Assert.True(session.Recall(2, 999))
        session.Count(3, 1000) : Assert.True(session.Recall(3, 2000))
        session.Count(2, 3000) : Assert.True(session.Recall(1, 4000))          ' miscounted, recalled right
        ' Counted stays False until every gallery of "T,2,4" has its count, so after the first of
        ' two counts it is False.
        session.Count(2, 1000) : Assert.False(session.Counted) : session.Count(4, 1000)
        ' Recall returns True only on the item's last gallery; the item is right because 2 and
        ' then 4 follow the gallery order.
        Assert.False(session.Recall(2, 3000)) : Assert.True(session.Recall(4, 6000))
        session.Count(5, 2000) : session.Count(1, 2000)
        session.Recall(1, 4000) : Assert.True(session.Recall(5, 8000))         ' wrong order: half of level 2 wrong
        ' Level 2's block is "T,2,4" and "T,5,1"; one wrong of two is half, which stops the test,
        ' so "T,1,1,1" is never shown.
        Assert.True(session.Finished)

        Dim data = session.ResultData()
        ' Score 3 counts the right recalls of "T,3", "T,1" and "T,2,4", and level 1 is the last
        ' block passed. Part 1 averages every Count call: (1000+3000+1000+1000+2000+2000)/6 =
        ' 1666.67, kept as 1666. Part 2 averages each item's last recall: (2000+4000+6000+8000)/4
        ' = 5000. Five of the six counts were right, so 83.3 is kept as 83.
        Assert.Equal("COUNTING_SCORE=3|COUNTING_LEVEL=1|COUNTING_PART_1_AVERAGE_TIMINGS=1666|COUNTING_PART_2_AVERAGE_TIMINGS=5000|COUNTING_PERCENT_CORRECT=83", data)
        ' Read back and added as a total time, the two part averages give 1666 + 5000 = 6666.
        Assert.Equal(6666.0, Double.Parse(GetPipeSeparatedValue(data, "COUNTING_PART_1_AVERAGE_TIMINGS")) + Double.Parse(GetPipeSeparatedValue(data, "COUNTING_PART_2_AVERAGE_TIMINGS")))
        Assert.Equal(83, CInt(GetPipeSeparatedValue(data, "COUNTING_PERCENT_CORRECT")))

        ' No resource gives no items: a finished test with zeros, no division by zero.
        Dim none As New CountingRecallSession(New List(Of String))
        Assert.True(none.Finished)
        Assert.Equal("COUNTING_SCORE=0|COUNTING_LEVEL=0|COUNTING_PART_1_AVERAGE_TIMINGS=0|COUNTING_PART_2_AVERAGE_TIMINGS=0|COUNTING_PERCENT_CORRECT=0", none.ResultData())
    End Sub

    <Fact>
    Public Sub PatternCountsARepeatedSquareOnceAndPassesABlockWithLessThanHalfWrong()
        Dim session As New PatternRecallSession(New List(Of String) From {"P,2,0", "T,3,0,4", "T,3,2,6", "T,3,1,7", "T,3,0,1,2", "T,3,3,4,5", "T,3,6,7,8", "T,4,0,1,2,3"})
        ' The practice "P,2,0" has one square, so choosing 0 ends it; Current then holds
        ' "T,3,0,4", whose second field is its width.
        Assert.True(session.Choose(0, 500))
        Assert.Equal(3, session.Current.Width)
        ' Choosing 4 twice still leaves one of the two squares to find, and 0 then ends the item
        ' with 1000 ms.
        Assert.False(session.Choose(4, 100)) : Assert.False(session.Choose(4, 200)) : Assert.True(session.Choose(0, 1000))
        session.Choose(2, 100) : Assert.True(session.Choose(5, 2000))         ' wrong: 1 of 3 at level 2
        session.Choose(7, 100) : Assert.True(session.Choose(1, 3000))
        ' One of level 2's three items was wrong, fewer than half, so the level 3 block follows.
        Assert.False(session.Finished)
        session.Choose(0, 100) : session.Choose(1, 100) : Assert.True(session.Choose(2, 4000))
        session.Choose(3, 100) : session.Choose(4, 100) : Assert.True(session.Choose(8, 5000))
        session.Choose(0, 100) : session.Choose(7, 100) : Assert.True(session.Choose(8, 6000))   ' 2 of 3 wrong: stops
        Assert.True(session.Finished)

        Dim data = session.ResultData()
        ' Score 3 counts the right items at levels 2 and 3, and level 2 is the last block passed.
        ' The average takes the last choice of each of the six scored items,
        ' (1000+2000+3000+4000+5000+6000)/6 = 3500, and leaves out the practice's 500.
        Assert.Equal("PATTERNS_SCORE=3|PATTERNS_LEVEL=2|PATTERNS_AVERAGE_TIMINGS=3500", data)
        Assert.Equal(2, CInt(GetPipeSeparatedValue(data, "PATTERNS_LEVEL")))
    End Sub

    <Fact>
    Public Sub WordsRunToTheEndAndReachTheTopLevel()
        ' The test expects "map" to complete "T,sun, map" despite the space after the comma, and
        ' it expects the trailing "" not to hold the session open after the three items.
        Dim session As New WordRecallSession(New List(Of String) From {"T,cat,dog", "T,sun, map", "T,red,cup,box", ""})
        session.Choose("cat", 500) : Assert.True(session.Choose("dog", 1000))
        ' Choose returns False until the item's last word is chosen.
        Assert.False(session.Choose("sun", 500)) : Assert.True(session.Choose("map", 2000))
        Assert.False(session.Finished)
        session.Choose("red", 500) : session.Choose("cup", 500) : Assert.True(session.Choose("box", 3000))
        Assert.True(session.Finished)
        ' (1000+2000+3000)/3 = 2000 uses the timing of each item's final choice; level 3 is the
        ' word count of the last item passed.
        Assert.Equal("WORDS_SCORE=3|WORDS_LEVEL=3|WORDS_AVERAGE_TIMINGS=2000", session.ResultData())
    End Sub

    ' Vertex 1 lies at distance 0 from the source; vertex 2 is reached only through it.
    <Fact>
    Public Sub DijkstraReachesAVertexThroughAZeroWeightEdge()
        ' Row i, column j holds the weight from vertex i to vertex j, with -1 where no edge runs;
        ' the expected {0, 0, 5} holds only if a 0 entry counts as an edge.
        Dim graph As New Dijkstra(3, {{-1, 0, -1}, {-1, -1, 5}, {-1, -1, -1}})
        graph.Run()
        Assert.Equal({0, 0, 5}, graph.D)
    End Sub

End Class
