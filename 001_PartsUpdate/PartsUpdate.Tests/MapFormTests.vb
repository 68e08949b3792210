''' <summary>
''' The mapping form as Module1.Main opens it: a CSV file in sFile, sConn on the company database of
''' the SQL Server stand-in, shown under Xvfb.
''' </summary>
Public Class MapFormTests
    Private Shared Function OpenForm(ByVal ParamArray lines() As String) As frmMap2
        OpenCompany().Dispose()
        bPSA = False
        bErrors = False
        sFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        sTable = sFile
        File.WriteAllText(sFile, String.Join(vbCrLf, lines) & vbCrLf)
        Dim form As New frmMap2
        form.Show()
        Return form
    End Function

    Private Shared Sub RunUpdate(ByVal form As frmMap2)
        Assert.True(form.cmdUpdate.Enabled)
        Dialogs.Answer("", Sub() form.cmdUpdate.PerformClick())
    End Sub

    <Fact>
    Sub Update_IsEnabledOnlyWhenRequiredFieldsAndDefaultsAreMet()
        Using form = OpenForm("Part Code,Description,Supplier")
            Assert.False(form.cmdUpdate.Enabled)
            form.FieldMapper1.Source = "Part Code"
            Assert.True(form.cmdUpdate.Enabled)

            form.FieldMapper17.Source = "Supplier"
            Assert.False(form.cmdUpdate.Enabled)
            form.FieldMapper17.DefaultEntry = "SUPPLY1 : Alarm Supply House"
            Assert.True(form.cmdUpdate.Enabled)

            form.optAddNew.Checked = True
            Assert.False(form.cmdUpdate.Enabled)
        End Using
    End Sub

    <Fact>
    Sub Update_ChangesTheMatchingPartAndLeavesTheOthers()
        Using form = OpenForm("Part Code,Description", "WIRE-22,Wire 22/4 shielded", "NOPE-1,Not a part")
            form.FieldMapper1.Source = "Part Code"
            form.FieldMapper2.Source = "Description"
            RunUpdate(form)
            Assert.Equal("2 Parts updated without errors.", form.txtStatus.Text)
        End Using
        Assert.False(bErrors)
        Assert.Equal("Wire 22/4 shielded", Scalar("select Description from IN_Part where Part_Code = 'WIRE-22'"))
        Assert.Equal("Dome camera", Scalar("select Description from IN_Part where Part_Code = 'CAM-100'"))
        Assert.Equal(0L, CLng(Scalar("select count(*) from IN_Part where Part_Code = 'NOPE-1'")))
    End Sub
End Class
