''' <summary>
''' Checks the CSV helpers. ParseFields fills the shared asData array, sized first by ReDim,
''' dropping extra fields and blanking missing ones. CountColumns counts delimiters outside quotes,
''' and FindField is zero-based and gives empty past the end.
''' </summary>
Public Class CsvTests
    <Fact>
    Sub ParseFields_SplitsQuotedFieldsAndIgnoresExtraOnes()
        ReDim asData(2)
        CSV.ParseFields("A-1,""Bolt, """"hex"""" 10mm"",2.50,extra")
        Assert.Equal({"A-1", "Bolt, ""hex"" 10mm", "2.50"}, asData)
    End Sub

    <Fact>
    Sub ParseFields_ClearsFieldsTheShorterLineLacks()
        ReDim asData(2)
        CSV.ParseFields("a,b,c")
        CSV.ParseFields("x")
        Assert.Equal({"x", "", ""}, asData)
    End Sub

    <Fact>
    Sub CountColumnsAndFindField_SkipDelimitersInsideQuotes()
        Assert.Equal(2, CSV.CountColumns("a,""b,c"",d"))
        Assert.Equal("b,c", CSV.FindField("a,""b,c"",d", 1))
        Assert.Equal("", CSV.FindField("a,""b,c"",d", 3))
    End Sub
End Class
