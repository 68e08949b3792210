''' <summary>
''' Checks the value converters. IntVal rounds numeric text, turning 7.6 into 8, and gives 0
''' otherwise, while CurVal gives 0 for Nothing. chkVal accepts Y or N in any case and logs other
''' values as N.
''' </summary>
Public Class ValueTests
    <Fact>
    Sub IntValAndCurVal_GiveZeroForNonNumericText()
        Assert.Equal(8, IntVal("7.6", "P1", "Qty"))
        Assert.Equal(0, IntVal("abc", "P1", "Qty"))
        Assert.Equal(12.5D, CurVal("12.50", "P1", "Price"))
        Assert.Equal(0D, CurVal(Nothing, "P1", "Price"))
    End Sub

    <Fact>
    Sub ChkVal_AcceptsYOrNInAnyCaseAndLogsOtherValuesAsN()
        TestHelpers.Open()
        Assert.Equal("Y", chkVal("y", "P1", "Inactive"))
        Assert.Equal("N", chkVal("n", "P1", "Inactive"))
        Assert.Equal("N", chkVal("maybe", "P1", "Inactive"))
    End Sub
End Class
