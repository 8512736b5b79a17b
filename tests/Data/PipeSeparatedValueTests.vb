Imports Belrirel.Libraries.Data.EDMs.BelrirelMain
Imports Xunit

Public Class PipeSeparatedValueTests

    <Fact>
    Public Sub GetMatchesKeysExactlyAndMissingKeyIsEmpty()
        ' The keys overlap as text: "low" sits inside "avgLow" and "70" sits inside "170". Only a
        ' whole-key match returns the right value. "7" matches no key and gives an empty string,
        ' and so does Nothing data.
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
        ' An existing key gets its value rewritten in place, and the other pairs keep their order.
        ' A new key is added at the end after a pipe. Empty data gets the bare pair with no
        ' leading pipe.
        Assert.Equal("CountingRecall=|PatternRecall=Excluded|WordRecall=", SetPipeSeparatedValue(data, "PatternRecall", "Excluded"))
        Assert.Equal("CountingRecall=|PatternRecall=x|WordRecall=|CommentBox1=Good", SetPipeSeparatedValue(data, "CommentBox1", "Good"))
        Assert.Equal("Password=secret", SetPipeSeparatedValue("", "Password", "secret"))
    End Sub

    <Fact>
    Public Sub EntityDataElementsMatchWholeNamesInAnyCaseAndKeepTheStoredText()
        Dim person As New Person()
        ' A new person with no data gives an empty string for any name.
        Assert.Equal("", person.GetDataElement("password"))
        person.Data = "note={x}"
        ' The second call replaces the first, although the name is written in another case from
        ' the read at the start. The pair is added after the existing note with a lower-case key,
        ' and a value holding "=" comes back whole.
        person.SetDataElement("Password", "UseDOB")
        person.SetDataElement("Password", "a=b")
        Assert.Equal("note={x}|password=a=b", person.Data)
        Assert.Equal("a=b", person.GetDataElement("Password"))
    End Sub

    <Fact>
    Public Sub EntityConnectionStringKeepsThePipesOfTheStoreConnectionString()
        ' Only the first pipe splits the provider from the store connection string. The pipes
        ' around DataDirectory stay inside the quoted provider connection string.
        Assert.EndsWith(";provider=System.Data.SqlServerCe.4.0;provider connection string=""Data Source=|DataDirectory|\Main.sdf""",
                        ConstructConnectionString("System.Data.SqlServerCe.4.0|Data Source=|DataDirectory|\Main.sdf"))
    End Sub

End Class
