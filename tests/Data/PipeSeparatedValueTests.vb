Imports Xunit

Public Class PipeSeparatedValueTests

    <Fact>
    Public Sub GetMatchesKeysExactlyAndMissingKeyIsEmpty()
        Dim data = "low=1|avgLow=2|70=3|170=4"
        Assert.Equal("2", GetPipeSeparatedValue(data, "avgLow"))
        Assert.Equal("1", GetPipeSeparatedValue(data, "low"))
        Assert.Equal("3", GetPipeSeparatedValue(data, "70"))
        Assert.Equal("4", GetPipeSeparatedValue(data, "170"))
        Assert.Equal("", GetPipeSeparatedValue(data, "7"))
        Assert.Equal("", GetPipeSeparatedValue(Nothing, "low"))
    End Sub

    <Fact>
    Public Sub SetReplacesOneKeyAndKeepsTheOthers()
        Dim data = "CountingRecall=|PatternRecall=x|WordRecall="
        Assert.Equal("CountingRecall=|PatternRecall=Excluded|WordRecall=", SetPipeSeparatedValue(data, "PatternRecall", "Excluded"))
        Assert.Equal("CountingRecall=|PatternRecall=x|WordRecall=|CommentBox1=Good", SetPipeSeparatedValue(data, "CommentBox1", "Good"))
        Assert.Equal("Password=secret", SetPipeSeparatedValue("", "Password", "secret"))
    End Sub

End Class
