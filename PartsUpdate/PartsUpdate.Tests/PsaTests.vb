Imports System.Xml
Imports CalteLin

''' <summary>
''' The PSA source: the wizard's connection string handed to the download dialog, and an update over
''' the PSA_Import rows that the wizard's filter selects.
''' </summary>
Public Class PsaTests
    <Fact>
    Sub MakePSAconn_TakesTheWizardsStringAndTheProviderForm()
        TestHelpers.Open()
        Dim wizard = "Data Source=127.0.0.1,14330;Initial Catalog=DemoSecurity;User ID=QualelixUser;Password=YOUR_DB_PASSWORD"
        ' A plain SqlClient string is kept unchanged.
        MakePSAconn(wizard)
        Assert.Equal("Data Source=127.0.0.1,14330;Initial Catalog=DemoSecurity;User ID=QualelixUser;Password=YOUR_DB_PASSWORD", sPSAconn)
        Dim provider = "Provider=SQLOLEDB.1;Data Source=srv;Initial Catalog=db; OLE DB Services=-2"
        ' A provider string loses its Provider and OLE DB Services parts along with the
        ' surrounding spaces.
        MakePSAconn(provider)
        Assert.Equal("Data Source=srv;Initial Catalog=db", sPSAconn)
    End Sub

    <Fact>
    Sub Update_RunsOverExactlyTheFilteredPsaRows()
        OpenCompany().Dispose()
        Dim catalog As New XmlDocument
        ' The two catalog parts have different vendors, and the filter below keeps only V1's, so
        ' DOOR-200 must be left alone.
        catalog.LoadXml("<catalog><part id='1'><vendor>V1</vendor><manPartNo>012345678905</manPartNo><partNo>CAM-100</partNo><desc>PSA camera</desc></part>" &
                        "<part id='2'><vendor>V2</vendor><partNo>DOOR-200</partNo><desc>PSA contact</desc></part></catalog>")
        ' PartsInserter loads the catalog into PSA_Import in the database that sConn names.
        Assert.True(New PartsInserter().Insert(sConn, "PSA_Import", catalog))
        ' With bPSA set and no file, the form reads its rows through sPSAquery instead of a CSV.
        bPSA = True
        bErrors = False
        sFile = Nothing
        sPSAquery = "Select * From PSA_Import where Vendor = 'V1'"

        Using form As New frmMap2
            form.Show()
            ' Mapper sources take PSA_Import column names in place of CSV headers.
            form.FieldMapper1.Source = "PartNo"
            form.FieldMapper2.Source = "Desc"
            form.FieldMapper49.Source = "ManPartNo"
            Dialogs.Answer("", Sub() form.cmdUpdate.PerformClick())
            Assert.Equal("1 Parts updated without errors.", form.txtStatus.Text)
        End Using
        ' The manufacturer part number mapped through FieldMapper49 is stored as the part's UPC.
        Assert.Equal({"PSA camera", "012345678905"}, {Scalar("select Description from IN_Part where Part_Code = 'CAM-100'"),
                                            Scalar("select UPC from IN_Part where Part_Code = 'CAM-100'")})
        ' DOOR-200 was filtered out, so its description is unchanged.
        Assert.Equal("Door contact", Scalar("select Description from IN_Part where Part_Code = 'DOOR-200'"))
    End Sub
End Class
