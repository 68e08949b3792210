''' <summary>
''' The mapping form as Module1.Main opens it: a CSV file in sFile, sConn on the company database of
''' the SQL Server stand-in, shown under Xvfb.
''' </summary>
Public Class MapFormTests
    ''' <summary>
    ''' Sets the shared state that frmMap2 reads when it loads. OpenCompany sets sConn, the PSA and
    ''' error flags are cleared, and a fresh temporary CSV goes into both sFile and sTable. Lines
    ''' are joined with CRLF and end with one; Show loads the header into lstFields.
    ''' </summary>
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
        ' A message box the click opens is closed by Dialogs.Answer. The click returns only when
        ' the update is done, so the status can be checked right after.
        Dialogs.Answer("", Sub() form.cmdUpdate.PerformClick())
    End Sub

    <Fact>
    Sub Update_IsEnabledOnlyWhenRequiredFieldsAndDefaultsAreMet()
        Using form = OpenForm("Part Code,Description,Supplier")
            Assert.Equal({"Part Code", "Description", "Supplier"}, form.lstFields.Items.Cast(Of String)())
            ' No required field is mapped yet, so Update stays disabled until FieldMapper1 gets
            ' the part code column.
            Assert.False(form.cmdUpdate.Enabled)
            form.FieldMapper1.Source = "Part Code"
            Assert.True(form.cmdUpdate.Enabled)

            form.FieldMapper17.Source = "Supplier"
            ' Mapping the supplier column disables Update until that mapper also has a default
            ' entry.
            Assert.False(form.cmdUpdate.Enabled)
            form.FieldMapper17.DefaultEntry = "SUPPLY1 : Alarm Supply House"
            Assert.True(form.cmdUpdate.Enabled)

            form.optAddNew.Checked = True
            ' Adding new parts needs more than updating, so the same mappings no longer enable
            ' Update.
            Assert.False(form.cmdUpdate.Enabled)
        End Using
    End Sub

    <Fact>
    Sub Update_ChangesTheMatchingPartAndLeavesTheOthers()
        ' Rows that end with a line feed alone.
        Using form = OpenForm(String.Join(vbLf, "Part Code,Description", "WIRE-22,Wire 22/4 shielded", "NOPE-1,Not a part"))
            form.FieldMapper1.Source = "Part Code"
            form.FieldMapper2.Source = "Description"
            RunUpdate(form)
            ' NOPE-1 matches no part, so only one part is counted and no part is added for it, as
            ' the count query below confirms.
            Assert.Equal("1 Parts updated without errors.", form.txtStatus.Text)
        End Using
        Assert.False(bErrors)
        Assert.Equal("Wire 22/4 shielded", Scalar("select Description from IN_Part where Part_Code = 'WIRE-22'"))
        Assert.Equal("Door contact", Scalar("select Description from IN_Part where Part_Code = 'DOOR-200'"))
        Assert.Equal(0L, CLng(Scalar("select count(*) from IN_Part where Part_Code = 'NOPE-1'")))
    End Sub

    <Fact>
    Sub Update_HaltsAtAFailingRowOnlyWhenHaltOnErrorsIsTicked()
        ' With Halt on errors ticked, the bad date on the CAM-100 row stops the run before
        ' WIRE-22. Unticked, WIRE-22 is still updated. Both passes end with errors and set
        ' bErrors.
        For Each halt In {True, False}
            ' Each pass writes its own description, so the second pass cannot pass on the first
            ' pass's result.
            Dim suffix = If(halt, " halted", " went on")
            Using form = OpenForm("Part Code,Description,Date", "CAM-100,Camera" & suffix & ",not a date", "WIRE-22,Wire" & suffix & ",1/2/2026")
                form.chkErrors.Checked = halt
                form.FieldMapper1.Source = "Part Code"
                form.FieldMapper2.Source = "Description"
                form.FieldMapper46.Source = "Date"
                ' A default date is given, yet "not a date" in the column still fails, so a bad
                ' source value is not replaced by the default.
                form.FieldMapper46.DefaultEntry = "1/1/2026"
                RunUpdate(form)
                Assert.EndsWith("Parts updated with errors. Check " & LogFile & " for details.", form.txtStatus.Text)
            End Using
            Assert.True(bErrors)
            ' WIRE-22 carries this pass's description exactly when the run did not halt.
            Assert.Equal(Not halt, "Wire" & suffix = CStr(Scalar("select Description from IN_Part where Part_Code = 'WIRE-22'")))
        Next
    End Sub

    <Fact>
    Sub Update_UpdatesAnExistingSupplierAndAddsNoneWithoutTheAddOption()
        ' CAM-100 already has a SUPPLY1 supplier row and WIRE-22 has none. The update must change
        ' the first and add nothing for the second.
        Using form = OpenForm("Part Code,Cost,Supplier", "CAM-100,41.25,SUPPLY1", "WIRE-22,0.12,SUPPLY1")
            form.FieldMapper1.Source = "Part Code"
            form.FieldMapper16.Source = "Cost"
            form.FieldMapper17.Source = "Supplier"
            form.FieldMapper17.DefaultEntry = "SUPPLY1 : Alarm Supply House"
            form.FieldMapper26.DefaultEntry = "1"
            RunUpdate(form)
        End Using
        Assert.False(bErrors)
        ' Vendor_Id 2 is SUPPLY1, as SetVendor resolves it in ClassesTests.
        Assert.Equal(41.25D, CDec(Scalar("select Cost from IN_Part_Supplier s inner join IN_Part p on s.Part_Id = p.Part_Id " &
                                        "where Part_Code = 'CAM-100' and Vendor_Id = 2")))
        Assert.Equal(0L, CLng(Scalar("select count(*) from IN_Part_Supplier s inner join IN_Part p on s.Part_Id = p.Part_Id " &
                                     "where Part_Code = 'WIRE-22' and Vendor_Id = 2")))
    End Sub

    <Fact>
    Sub AddNew_WritesEveryRowOfTheNewPartAndCreatesMissingLookups()
        ' NEWMAKER and NEWLINE do not exist yet, so adding this part must create the manufacturer
        ' and product line.
        Using form = OpenForm("Part Code,Description,Cost,Manufacturer,Product Line,Supplier", "NEW-900,New keypad,20.00,NEWMAKER,NEWLINE,WIRECO")
            form.optAddNew.Checked = True
            ' Zip pairs each mapper with its column header by position.
            For Each mapping In {form.FieldMapper1, form.FieldMapper2, form.FieldMapper16, form.FieldMapper21, form.FieldMapper20, form.FieldMapper17}.Zip(
                    {"Part Code", "Description", "Cost", "Manufacturer", "Product Line", "Supplier"}, Function(m, c) Tuple.Create(m, c))
                mapping.Item1.Source = mapping.Item2
            Next
            form.FieldMapper4.DefaultEntry = "N"
            form.FieldMapper8.DefaultEntry = "Y"
            form.FieldMapper11.DefaultEntry = "Y"
            form.FieldMapper14.DefaultEntry = "Active"
            form.FieldMapper15.DefaultEntry = "PARTS : Parts"
            form.FieldMapper17.DefaultEntry = "SUPPLY1 : Alarm Supply House"
            form.FieldMapper20.DefaultEntry = "CAM : Cameras"
            form.FieldMapper21.DefaultEntry = "ACME : Acme Devices"
            form.FieldMapper27.DefaultEntry = "5100 : Purchase Price Variance"
            ' With standard costing the warehouse row takes the imported cost.
            Scalar("update IN_Setup set Default_Costing_Method_Id = 2")
            Try
                RunUpdate(form)
            Finally
                Scalar("update IN_Setup set Default_Costing_Method_Id = 1")
            End Try
        End Using
        Assert.False(bErrors)
        ' The query finds the part only if it is linked to the newly created manufacturer and
        ' product line.
        Dim partId = CLng(Scalar("select Part_Id from IN_Part p inner join IN_Manufacturer m on p.Manufacturer_Id = m.Manufacturer_Id " &
                                 "inner join IN_Product_Line l on p.Product_Line_Id = l.Product_Line_Id " &
                                 "where Part_Code = 'NEW-900' and Manufacturer_Code = 'NEWMAKER' and Product_Line_Code = 'NEWLINE'"))
        ' Adding a part writes exactly one row each to units, user-defined fields and inventory.
        For Each table In {"IN_Part_Unit", "IN_Part_Userdef", "IN_Inventory"}
            Assert.Equal(1L, CLng(Scalar("select count(*) from " & table & " where Part_Id = @p0", partId)))
        Next
        Assert.Equal(20D, CDec(Scalar("select Standard_Cost from IN_Inventory where Part_Id = @p0", partId)))
        ' The supplier from the column, not the SUPPLY1 default, becomes primary with the imported
        ' cost of 20.
        Assert.Equal("Y", Scalar("select Is_Primary from IN_Part_Supplier s inner join AP_Vendor v on s.Vendor_Id = v.Vendor_Id " &
                                 "where Part_Id = @p0 and Vendor_Code = 'WIRECO' and Cost = 20", partId))
    End Sub

    <Fact>
    Sub Layout_SavedAndLoadedIntoAFreshFormRestoresOptionsAndMappings()
        ' The same path is typed into the save dialog of the first form and the open dialog of the
        ' second.
        Dim layout = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Using form = OpenForm("Part Code,Description,Supplier,""Price, USD""")
            form.optManufacturerCode.Checked = True
            form.chkPriceDefault.Checked = False
            form.FieldMapper2.Source = "Description"
            form.FieldMapper17.Source = "Supplier"
            ' A header containing a comma must survive being written to and read back from the
            ' layout file.
            form.FieldMapper10.Source = "Price, USD"
            form.FieldMapper6.DefaultEntry = "1.6"
            form.FieldMapper34.DefaultEntry = "Imported, checked"
            Dialogs.Answer(layout, Sub() form.cmdSave.PerformClick())
        End Using
        Using form = OpenForm("Part Code,Description,Supplier,""Price, USD""")
            Dialogs.Answer(layout, Sub() form.cmdLoad.PerformClick())
            Assert.True(form.optManufacturerCode.Checked)
            Assert.False(form.chkPriceDefault.Checked)
            ' FieldMapper3 was never mapped, so it must load empty rather than take another
            ' mapper's value.
            Assert.Equal({"Description", "Supplier", "Price, USD", ""}, {form.FieldMapper2.Source, form.FieldMapper17.Source, form.FieldMapper10.Source, form.FieldMapper3.Source})
            Assert.True(form.FieldMapper17.UpdateIt)
            Assert.Equal({"1.6", "Imported, checked"}, {form.FieldMapper6.DefaultEntry, form.FieldMapper34.DefaultEntry})
        End Using
    End Sub

    <Fact>
    Sub GetNewData_TakesTheColumnOrElseTheDefault()
        Using form = OpenForm("Part Code,Description,Sales Price")
            ' ParseFields fills asData directly in the form's column order, so GetNewData can be
            ' tried without running an update.
            CSV.ParseFields("CAM-100,,12.50")
            form.FieldMapper10.Source = "Sales Price"
            form.FieldMapper9.Source = "Description"
            form.FieldMapper6.DefaultEntry = "1.6"
            form.FieldMapper6.Source = "Description"
            ' The column text "12.50" comes back as "12.5".
            Assert.Equal("12.5", form.GetNewData(form.FieldMapper10, 4))
            ' The mapped Description column is empty in this row and FieldMapper9 has no default,
            ' so the result is empty.
            Assert.Equal("", form.GetNewData(form.FieldMapper9, 50))
            ' FieldMapper6's source column is empty in this row, so its default 1.6 is used
            ' instead.
            Assert.Equal("1.6", form.GetNewData(form.FieldMapper6, 25))
            ' An unmapped mapper with no default gives an empty string.
            Assert.Equal("", form.GetNewData(form.FieldMapper12, 25))
        End Using
    End Sub

    <Fact>
    Sub SaveLog_WritesTheLogTextToTheChosenFile()
        Dim logFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Using form = OpenForm("Part Code")
            form.txtLog.Text = "Update operation started"
            form.TabMap.SelectedTab = form.TabLog
            Dialogs.Answer(logFile, Sub() form.cmdSaveLog.PerformClick())
        End Using
        ' The file holds the log text followed by a single newline.
        Assert.Equal("Update operation started" & Environment.NewLine, File.ReadAllText(logFile))
    End Sub

    <Fact>
    Sub OpenBarcodes_RunsTheBarcodeUpdaterWithTheConnectionAfterAnUpdate()
        ' The barcode program writes its log beside the tests; the old log is deleted so the check
        ' sees only this run.
        Dim log = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PartUpdaterBarcode.log")
        File.Delete(log)
        Using form = OpenForm("Part Code", "CAM-100")
            form.chkBarCoding.Checked = True
            form.FieldMapper1.Source = "Part Code"
            RunUpdate(form)
            ' With bar coding ticked, a successful update turns the Update button into Open
            ' Barcodes, and a second click launches that program.
            Assert.Equal("Open Barcodes", form.cmdUpdate.Text)
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            form.cmdUpdate.PerformClick()
        End Using
        ' The connection string handed on is sConn prefixed with the OLE DB provider settings.
        Assert.Contains("Provider=SQLOLEDB.1;Persist Security Info=False;" & sConn, File.ReadAllText(log))
    End Sub
End Class
