''' <summary>
''' The lookups of Functions.vb, each on its own connection from sConn.
''' </summary>
Public Class LookupTests
    <Fact>
    Sub ExistsLookups_MatchCodesWithoutRegardToCase()
        ' Only sets sConn; each lookup below opens its own connection from it.
        OpenCompany().Dispose()
        Assert.True(ManufacturerExists("acme"))
        Assert.False(ManufacturerExists("NOPE"))
        Assert.True(VendorExists("supply1"))
        Assert.False(VendorExists("NOPE"))
        Assert.True(ItemExists("PARTS"))
        Assert.False(ItemExists("MONITOR"))
        ' More calls than the connection pool holds, as an import of many parts makes.
        For i As Integer = 1 To 101
            Assert.True(ProdExists("CAM") And ItemExists("PARTS"))
        Next
    End Sub

    <Fact>
    Sub SaveProd_AddsAProductLineThatProdExistsThenFinds()
        OpenCompany().Dispose()
        Assert.False(ProdExists("T-LINE"))
        SaveProd("T-LINE")
        Assert.True(ProdExists("T-LINE"))
        ' SaveProd stores the code as the description too.
        Assert.Equal("T-LINE", Scalar("select Description from IN_Product_Line where Product_Line_Code = @p0", "T-LINE"))
    End Sub

    <Fact>
    Sub GetPartCode_FindsByVendorOrManufacturerPartNumber()
        OpenCompany().Dispose()
        ' GetPartCode searches by "Vendor" or "Manuf" part number. An optional vendor or
        ' manufacturer code narrows the match, and no match gives an empty string.
        Assert.Equal("DOOR-200", GetPartCode("Vendor", "S1-DC200"))
        Assert.Equal("DOOR-200", GetPartCode("Vendor", "S1-DC200", "SUPPLY1"))
        Assert.Equal("", GetPartCode("Vendor", "S1-DC200", "WIRECO"))
        Assert.Equal("CAM-100", GetPartCode("Manuf", "AC-D100", "ACME"))
        Assert.Equal("", GetPartCode("Manuf", "AC-D100", "NORTH"))
    End Sub
End Class
