''' <summary>
''' The part, supplier, user-defined, warehouse, manufacturer and setup classes as FileOnePart uses
''' them, on one open connection.
''' </summary>
Public Class ClassesTests
    ''' <summary>
    ''' Creates a part with Part_Add on the caller's open connection and returns the object. Its
    ''' Part_Id is the key the tests then use for supplier, user-defined and warehouse rows. The
    ''' quantity of 6 is read back from IN_Part_Unit by the first test.
    ''' </summary>
    Private Shared Function NewPart(ByVal code As String, ByVal connection As SqlClient.SqlConnection) As clParts
        Dim part As New clParts With {.PartConnection = connection, .Part_Code = code, .Description = "Test part",
            .ItemCode = "PARTS", .ProductCode = "CAM", .UnitOfMeasureCode = "BX", .PurchaseUOMCode = "EA", .IssueUOMCode = "EA",
            .ManufacturerCode = "ACME", .PrimaryVendorCode = "SUPPLY1", .PurchaseCost = 12.5D, .PPVAccountCode = "5100",
            .DirExpAccountCode = "5000", .IncomeAccountCode = "4000", .CostingMethod = "Standard",
            .ManufacturerWarranty = "1 Year", .Quantity = 6}
        part.Part_Add()
        Return part
    End Function

    <Fact>
    Sub Parts_AddGetAndUpdateThroughTheStoredProcedures()
        Using connection = OpenCompany()
            Dim added = NewPart("T-PART-1", connection)
            Assert.True(added.Part_Id > 3)
            ' The quantity is stored in IN_Part_Unit under unit-of-measure id 2, not on the
            ' IN_Part row.
            Assert.Equal(6L, CLng(Scalar("select Quantity from IN_Part_Unit where Part_Id = @p0 and Unit_Of_Measure_Id = 2", added.Part_Id)))

            Dim part As New clParts With {.PartConnection = connection}
            ' The code is passed in lower case, so PartId_From_Part_Code must match codes without
            ' regard to case.
            Assert.Equal(added.Part_Id, part.PartId_From_Part_Code("t-part-1"))
            part.Get_Part_By_PartId(added.Part_Id)
            Assert.Equal({"ACME", "CAM", "BX", "SUPPLY1", "5100", "1 Year", "Standard"},
                         {part.ManufacturerCode, part.ProductCode, part.UnitOfMeasureCode, part.PrimaryVendorCode, part.PPVAccountCode, part.ManufacturerWarranty, part.CostingMethod})
            Assert.Equal(12.5D, part.PurchaseCost)
            ' A NULL Customer_Equipment column must load as an empty string rather than throw.
            ' This is unlike clPart_Userdef.GetUserdef, where a NULL conversion throws.
            Scalar("update IN_Part set Customer_Equipment = null where Part_Id = @p0", added.Part_Id)
            part.Get_Part_By_PartId(added.Part_Id)
            Assert.Equal("", part.CustomerEquipment)

            ' NewPartCode carries the rename into Part_Update, while the row is still the one
            ' loaded for added.Part_Id.
            part.NewPartCode = "T-PART-1B"
            part.Description = "Renamed"
            ' An account given as "code : description" must be stored as the code alone, here
            ' 5010.
            part.DirExpAccountCode = "5010 : Job Cost of Goods"
            part.Part_Update()
            part.Get_Part_By_PartId(added.Part_Id)
            Assert.Equal({"T-PART-1B", "Renamed", "5010"}, {part.Part_Code, part.Description, part.DirExpAccountCode})
            ' After the rename the old code no longer resolves, and an unknown code gives 0.
            Assert.Equal(0, part.PartId_From_Part_Code("T-PART-1"))
        End Using
    End Sub

    <Fact>
    Sub Supplier_AddFindUpdateAndClearPrimary()
        Using connection = OpenCompany()
            Dim part = NewPart("T-SUPP-1", connection)
            ' IsPrimary is "Y", so PrimarySupplierExists reports true after the add until
            ' ClearPrimarySupplier runs.
            Dim supplier As New clSupplier With {.Connection = connection, .Part_Id = part.Part_Id, .Quantity = 1, .IsPrimary = "Y", .Cost = 3.25D}
            ' SetVendor resolves a vendor code to Vendor_Id; in this database WIRECO gives 3 and
            ' SUPPLY1 gives 2.
            supplier.SetVendor("WIRECO")
            Assert.Equal(3, supplier.Vendor_Id)
            Dim id = supplier.Supplier_ADD()
            Assert.True(id > 0)
            ' The vendor code is matched in lower case, and the result is the row's
            ' Part_Supplier_Id.
            Assert.Equal(id, supplier.SupplierExistsforThisPart(part.Part_Id, "wireco"))
            Assert.Equal(id, supplier.GetSupplier_Id())
            Assert.True(supplier.PrimarySupplierExists())

            supplier.Cost = 4D
            supplier.Update()
            ' The cost is read straight from IN_Part_Supplier, so Update must have written to the
            ' row that Supplier_ADD created.
            Assert.Equal(4D, CDec(Scalar("select Cost from IN_Part_Supplier where Part_Supplier_Id = @p0", id)))
            supplier.ClearPrimarySupplier()
            Assert.False(supplier.PrimarySupplierExists())

            Dim other As New clSupplier With {.Connection = connection, .Part_Id = part.Part_Id, .Quantity = 1}
            other.SetVendor("SUPPLY1")
            ' This part has no SUPPLY1 row yet, so SupplierExists returns 0.
            Assert.Equal(0, other.SupplierExists())

            ' A row of quantity 0 is found for any quantity and loaded with its own part number.
            Dim anyQuantity As New clSupplier With {.Connection = connection, .Part_Id = part.Part_Id, .Quantity = 0, .Vendor_Part_Number = "S-ANY", .Description = "Any quantity", .IsPrimary = "N"}
            anyQuantity.SetVendor("SUPPLY1")
            Dim anyId = anyQuantity.Supplier_ADD()
            ' Although quantity 5 is asked for, SupplierExists finds the quantity-0 row. It loads
            ' that row's key, vendor and part number into found, so the Update below changes that
            ' row.
            Dim found As New clSupplier With {.Connection = connection, .Part_Id = part.Part_Id, .Quantity = 5}
            found.SetVendor("SUPPLY1")
            Assert.Equal(anyId, found.SupplierExists())
            Assert.Equal({anyId, 2}, {found.Part_Supplier_Id, found.Vendor_Id})
            Assert.Equal("S-ANY", found.Vendor_Part_Number)
            found.Cost = 9D
            found.Update()
            Assert.Equal(9D, CDec(Scalar("select Cost from IN_Part_Supplier where Part_Supplier_Id = @p0", anyId)))
        End Using
    End Sub

    <Fact>
    Sub Userdef_AddGetAndUpdate()
        Using connection = OpenCompany()
            Dim part = NewPart("T-UDEF-1", connection)
            Dim udef As New clPart_Userdef With {.Connection = connection}
            ' GetUserdef leaves fields untouched when no row exists, so Clear resets them first. A
            ' new part has no row, so Userdef_Id stays 0.
            udef.Clear()
            udef.GetUserdef("T-UDEF-1")
            Assert.Equal(0, udef.Userdef_Id)
            udef.Part_Id = part.Part_Id
            udef.Table1Code = "OUTDOOR"
            udef.Text1 = "First"
            udef.Money1 = 7.5D
            ' AddUserdef needs Part_Id and puts the output key in Userdef_Id, which
            ' Get_Userdef_rec_Id must then find for the same part.
            udef.AddUserdef()
            Assert.Equal(udef.Userdef_Id, udef.Get_Userdef_rec_Id(part.Part_Id))

            udef.Text1 = "Second"
            udef.Table2Code = "WIRELESS"
            ' UpdateUserdef keys on the Userdef_Id set by AddUserdef and sends every field again,
            ' so Money1 keeps 7.5.
            udef.UpdateUserdef()
            ' A fresh object reads the row back, so the check cannot pass on values left in udef.
            Dim again As New clPart_Userdef With {.Connection = connection}
            again.Clear()
            again.GetUserdef("T-UDEF-1")
            Assert.Equal({"OUTDOOR", "WIRELESS", "Second"}, {again.Table1Code, again.Table2Code, again.Text1})
            Assert.Equal(7.5D, again.Money1)

            ' A NULL that fails to convert leaves the shared connection free for the next command.
            Scalar("update IN_Part_Userdef set Text5 = null where Part_Id = @p0", part.Part_Id)
            ' The NULL Text5 makes GetUserdef's CStr throw. Its Finally block still closes the
            ' reader, which is why the next command on the same connection can run.
            Assert.ThrowsAny(Of InvalidCastException)(Sub() again.GetUserdef("T-UDEF-1"))
            Assert.Equal(udef.Userdef_Id, again.Get_Userdef_rec_Id(part.Part_Id))
        End Using
    End Sub

    <Fact>
    Sub WarehouseManufacturerAndSetup()
        Using connection = OpenCompany()
            Dim setup As New INSetup With {.ActiveConnection = connection}
            ' Refresh loads the IN_Setup defaults. The expected values are those of the test
            ' company: warehouse MAIN, stock tracking on, average costing and no material
            ' handlers.
            setup.Refresh()
            Assert.Equal({"MAIN", "Y", "Average", "N"}, {setup.Warehouse, setup.TrackStockQTY, setup.CostingMethod, setup.UseMaterialHandlers})

            Dim part = NewPart("T-WHSE-1", connection)
            Dim warehouse As New clWarehouse With {.Connection = connection, .Part_Id = part.Part_Id, .Warehouse_Code = "TRUCK1", .StandardCost = 2D}
            ' Add returns the new Inventory_Id. Warehouse code TRUCK1 resolves to Warehouse_Id 2
            ' in IN_Inventory.
            Dim inventoryId = warehouse.Add()
            Assert.Equal(2L, CLng(Scalar("select Warehouse_Id from IN_Inventory where Inventory_Id = @p0 and Part_Id = @p1", inventoryId, part.Part_Id)))

            Dim maker As New clMan With {.Connection = connection}
            ' Exists gives 0 for an unknown code and the manufacturer's id otherwise. The
            ' lower-case check after Add shows the match ignores case.
            Assert.Equal(0, maker.Exists("T-MAKER"))
            maker.Manufacturer_Code = "T-MAKER"
            maker.Description = "Test maker"
            maker.Inactive = "N"
            maker.Add()
            Assert.True(maker.Exists("t-maker") > 3)
        End Using
    End Sub
End Class
