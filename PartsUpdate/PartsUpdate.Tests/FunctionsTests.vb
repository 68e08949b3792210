''' <summary>
''' Checks FieldPrep, CleanInput and DataExists. FieldPrep trims, turns pipes and line breaks into
''' spaces and cuts to length, so "  AB|C" with a CRLF and "D " becomes "AB C " at 5. DataExists
''' needs UpdateIt plus a default, unless blanks are allowed.
''' </summary>
Public Class FunctionsTests
    <Fact>
    Sub FieldPrep_TrimsReplacesLineBreaksAndPipesAndCuts()
        Assert.Equal("AB C ", FieldPrep("  AB|C" & vbCrLf & "D ", 5))
        Assert.Equal("short", FieldPrep("short", 126))
    End Sub

    <Fact>
    Sub CleanInput_DropsCharactersOutsideTheAllowedSet()
        Assert.Equal("A1 2", CleanInput("A-1 #2"))
        Assert.Equal("me@x.com, ""q""!", CleanInput("me@x.com, ""q""!"))
    End Sub

    <Fact>
    Sub DataExists_NeedsUpdateItAndASourceOrDefaultUnlessBlanksAreOK()
        Dim fm As New FieldMapper
        fm.InitDefault(7, "")
        Assert.False(DataExists(fm))
        fm.UpdateIt = True
        Assert.False(DataExists(fm))
        Assert.True(DataExists(fm, True))
        fm.DefaultEntry = "0"
        Assert.True(DataExists(fm))
    End Sub
End Class
