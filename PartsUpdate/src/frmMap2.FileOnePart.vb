' Imports one row of source data as a part record, or updates the existing one: each enabled field
' mapping is copied onto a parts object, which is then updated or added. After that the method
' writes the part's user-defined record, adds a default warehouse row for new parts and adds or
' updates the supplier row. The part must be saved first, because the user-defined, warehouse and
' supplier records all use the part id it yields. The string sFieldLast follows each step, so the
' shared error handler can report where a failure happened.
Option Strict Off
Option Explicit On

Imports PartsUpdate.Module1
Imports PartsUpdate.Functions
Imports PartsUpdate.clParts
Imports PartsUpdate.clPart_Userdef
Imports PartsUpdate.clSupplier
Imports PartsUpdate.clWarehouse
Imports PartsUpdate.clMan

Partial Public Class frmMap2
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' bExists says whether sPartCode is already in the parts table, and lcurrent is the source
    ''' data line number, used only in error messages. The method ends either at the exit label or
    ''' in the error handler; it returns nothing and reports failure through the shared bErrors
    ''' flag.
    ''' </summary>
    Private Sub FileOnePart(ByVal bExists As Boolean, ByVal sPartCode As String, ByVal lcurrent As Integer)

        Dim oPart As New clParts
        Dim oWhse As New clWarehouse
        Dim oSupp As New clSupplier
        Dim oMAN As New clMan
        Dim lX As Integer
        Dim sPart As String
        Dim lPartID As Integer
        Dim lrow As Integer
        Dim sCode As String
        Dim oUDef As New clPart_Userdef
        Dim newsupp As Boolean
        Dim iSuppId As Integer = 0
        Dim PayThis As Decimal
        Dim sFieldLast As String


        ' sFieldLast is reassigned before each step, so the error handler's "Program Location"
        ' line names the last step that began before the failure.
        sFieldLast = "File One Part"

        ' Any runtime error in the rest of the method jumps to File_OnePartErr, which logs the
        ' error and then leaves the sub without resuming.
        On Error GoTo File_OnePartErr

        oPart.PartConnection = oConn
        oUDef.Connection = oConn

        ' For a new part this lookup is only provisional: lPartID is replaced by the id that
        ' Part_Add returns further down.
        lPartID = oPart.PartId_From_Part_Code(sPartCode)

        ' A part not in the database is skipped unless the add-new option is selected; this is
        ' logged but does not set bErrors.
        If Not bExists And Not optAddNew.Checked Then
            LAS("WriteLine", " Part not found. Add new parts not selected. Skipped.")
            GoTo File_OnePartExit
        End If

        sFieldLast = "Processing part"

        If bVerbose Then LAS("writeline", sFieldLast)

        ' Clear resets the parts object before the code is set and the existing record (if any) is
        ' loaded, so a new part starts from cleared values rather than leftovers.
        oPart.Clear()

        oPart.Part_Code = sPartCode
        ' Yields to the message loop so the form stays responsive while a long import runs part by
        ' part.
        System.Windows.Forms.Application.DoEvents()

        If bExists Then
            lPartID = oPart.PartId_From_Part_Code(sPartCode)
            sFieldLast = "Getting existing Part"
            If bVerbose Then LAS("writeline", sFieldLast)
            oPart.Get_Part_By_PartId(lPartID)
        End If

        ' The part is renamed only when mapping 48 is enabled and has a non-empty source;
        ' otherwise the new code equals the current code and the part keeps its code.
        If FieldMapper48.UpdateIt And FieldMapper48.Source <> "" Then
            oPart.NewPartCode = GetNewData(FieldMapper48, 126)
        Else
            oPart.NewPartCode = sPartCode
        End If

        If bVerbose Then LAS("writeline", "")

        sFieldLast = "Filling in part fields"
        'fieldMapper2 = Description
        If FieldMapper2.UpdateIt Then
            sFieldLast = "Description"
            sPart = GetNewData(FieldMapper2, 50)
            oPart.Description = sPart
            If bVerbose Then LAS("writeline", "Update Deacription")
        End If

        'fieldMapper3 = Detail
        If FieldMapper3.UpdateIt Then
            sFieldLast = "Detail"
            sPart = GetNewData(FieldMapper3, 255)
            ' An empty Detail falls back to Description, which already holds the mapped value if
            ' Description was updated above.
            If sPart = "" Then sPart = oPart.Description
            oPart.Detail = sPart
        End If
        If bVerbose Then LAS("writeline", "Update Detail")

        'fieldMapper15 = Invoice Item
        If FieldMapper15.UpdateIt Then
            sFieldLast = "Invoice Item"
            sPart = GetNewData(FieldMapper15, 25)
            ' If the mapped invoice item is not a known item, the value is read again with
            ' GetNewData's fourth argument set.
            If Not ItemExists(sPart) Then sPart = GetNewData(FieldMapper15, 25, False, True)
            oPart.ItemCode = sPart
            If bVerbose Then LAS("writeline", "Invoice Item")
        End If

        If FieldMapper20.UpdateIt Then
            sFieldLast = "Product Line"
            sPart = GetNewData(FieldMapper20, 25)
            If sPart = "" Then sPart = GetNewData(FieldMapper20, 25, , True)

            ' An unknown product line is created with SaveProd before it is assigned, so the part
            ' always refers to a product line that exists.
            If Not ProdExists(sPart) Then SaveProd(sPart)
            oPart.ProductCode = sPart

            If bVerbose Then LAS("writeline", "Product line")
        End If

        If FieldMapper21.UpdateIt Then
            sFieldLast = "Manufacturer"
            sPart = GetNewData(FieldMapper21, 25)

            ' Only text before the first colon is kept, e.g. "ABC:Some Maker" becomes "ABC". A
            ' colon at position 0 leaves the value unchanged because the test is lX > 0.
            lX = sPart.IndexOf(":")
            If lX > 0 Then
                sPart = sPart.Substring(0, lX)
            End If

            oMAN.Connection = oConn

            ' Exists returning 0 means no such manufacturer; one is added as active, using the
            ' code as its description.
            If (oMAN.Exists(sPart) = 0) Then
                oMAN.Manufacturer_Code = sPart
                oMAN.Description = sPart
                oMAN.Inactive = "N"
                oMAN.Add()
            End If

            oPart.ManufacturerCode = sPart

            If bVerbose Then LAS("writeline", "Manufacturer")

        End If

        If FieldMapper50.UpdateIt Then
            sFieldLast = "Non-value part"
            sPart = GetNewData(FieldMapper50, 1)
            oPart.NonValuePart = sPart
            If bVerbose Then LAS("writeline", "Non-Value Part")
        End If

        ' The primary vendor is written only for a new part or when make-primary is checked, so an
        ' update run leaves an existing part's primary vendor alone otherwise.
        If FieldMapper17.UpdateIt And (chkMakePrimary.Checked Or Not bExists) Then
            sFieldLast = "Primary vendor"
            sPart = GetNewData(FieldMapper17, 25)

            If Not VendorExists(sPart) Then sPart = GetNewData(FieldMapper17, 25, , True)
            oPart.PrimaryVendorCode = sPart
            If bVerbose Then LAS("writeline", "Primary Vendor")
        End If

        If FieldMapper18.UpdateIt Then
            sFieldLast = "Vendor part Code"
            sPart = GetNewData(FieldMapper18, 126)
            oPart.VendorPart = sPart
            If bVerbose Then LAS("writeline", "Vendor Part Number")
        End If

        If FieldMapper4.UpdateIt Then
            sFieldLast = "Customer equipment"
            sPart = GetNewData(FieldMapper4, 1)
            oPart.CustomerEquipment = sPart
            If bVerbose Then LAS("writeline", "Customer Equipment")
        End If

        If FieldMapper16.UpdateIt Then
            sFieldLast = "Purchase cost"
            ' The old cost, the new cost and later the prices are written with Write on one log
            ' line; the line is ended after Part_Update.
            LAS("Write", " cost: " + oPart.PurchaseCost.ToString("  ###,##0.00"))
            sPart = GetNewData(FieldMapper16, 25)
            oPart.PurchaseCost = CurVal(sPart, sPartCode, "Purchase Cost")
            LAS("Write", " updated to: " + oPart.PurchaseCost.ToString("  ###,##0.00"))
            If bVerbose Then LAS("writeline", "Purchase Cost")
        End If

        If FieldMapper6.UpdateIt Then
            sFieldLast = "Service price"
            LAS("Write", " Service Price: " + oPart.ServicePrice.ToString("  ###,##0.00"))
            ' Purchase cost is set above, before this block, so the default-multiplier branch uses
            ' the newly imported cost.
            sPart = GetNewData(FieldMapper6, 25, True)
            ' Source is used only if it is numeric and non-zero. Otherwise the price is the
            ' default entry times the purchase cost when chkPriceDefault is checked, or 0 when it
            ' isn't. Example: cost 10.00 with default "1.5" gives 15.00.
            If (sPart = "" Or Not IsNumeric(sPart)) Or (CurVal(sPart, sPartCode, "Service Price") = 0) Then
                PayThis = 0
                sPart = FieldPrep$(FieldMapper6.DefaultEntry, 25)
                If Not chkPriceDefault.Checked Then
                    PayThis = 0
                    LAS("write", " updated to")
                Else
                    PayThis = oPart.PurchaseCost * CDec(sPart)
                    LAS("write", " updated to default multiplier")
                End If
            Else
                PayThis = GetNewData(FieldMapper6, 25, False)
                LAS("write", " updated to source")
            End If
            ' Rounds to cents by scaling by 100, adding 0.4 and converting with CInt. For example,
            ' 12.342 becomes 1234.2, then 1234.6, then 1235, giving 12.35, while 12.34 becomes
            ' 1234.4, then 1234, so 12.34 is kept.
            PayThis = PayThis * 100
            PayThis = CInt(PayThis + 0.4) '.4 is rounding factor
            PayThis = PayThis / 100
            oPart.ServicePrice = PayThis  'Truncate at 2 digits round up
            LAS("Write", " " + oPart.ServicePrice.ToString("  ###,##0.00"))
            If bVerbose Then LAS("writeline", "Service Price")
        End If


        If FieldMapper7.UpdateIt Then
            sFieldLast = "Service price 2"
            LAS("Write", " Service Price 2: " + oPart.ServicePrice2.ToString("  ###,##0.00"))
            sPart = GetNewData(FieldMapper7, 25, True)
            ' Same rule as the first service price: source if numeric and non-zero, else the
            ' default multiplier times purchase cost, or 0.
            If (sPart = "" Or Not IsNumeric(sPart)) Or (CurVal(sPart, sPartCode, "Service Price2") = 0) Then
                PayThis = 0
                sPart = FieldPrep$(FieldMapper7.DefaultEntry, 25)
                If Not chkPriceDefault.Checked Then
                    PayThis = 0
                    LAS("write", " updated to")
                Else
                    PayThis = oPart.PurchaseCost * CDec(sPart)
                    LAS("write", " updated to default multiplier")
                End If
            Else
                PayThis = GetNewData(FieldMapper7, 25, False)
                LAS("write", " updated to source")
            End If
            ' Same cent rounding as above: scale by 100, add 0.4, CInt, divide by 100.
            PayThis = PayThis * 100
            PayThis = CInt(PayThis + 0.4) '.4 is rounding factor
            PayThis = PayThis / 100
            oPart.ServicePrice2 = PayThis  'Truncate at 2 digits round up
            LAS("Write", " " + oPart.ServicePrice2.ToString("  ###,##0.00"))
            If bVerbose Then LAS("writeline", "Service Price2")
        End If


        If FieldMapper5.UpdateIt Then
            sFieldLast = "Service description in the SedonaOffice data"
            sPart = GetNewData(FieldMapper5, 50)
            oPart.ServiceDescription = sPart
            If bVerbose Then LAS("writeline", "Service Description")
        End If


        If FieldMapper8.UpdateIt Then
            sFieldLast = "Service Part"
            sPart = GetNewData(FieldMapper8, 1)
            ' An empty flag takes the mapping's default entry. If chkVal gives an empty result for
            ' that entry, the part is marked "Y".
            If sPart = "" Then
                sPart = FieldPrep$(FieldMapper8.DefaultEntry, 1)
                If chkVal(sPart, sPartCode, "Service Part") = "" Then sPart = "Y"
            End If
            oPart.ServicePart = sPart
            If bVerbose Then LAS("writeline", "Service Part")
        End If


        If FieldMapper10.UpdateIt Then
            sFieldLast = "Sales price"
            LAS("Write", " Sales price: " + oPart.SalesPrice.ToString("  ###,##0.00"))
            sPart = GetNewData(FieldMapper10, 25, True)
            ' Same source-or-default-multiplier rule as the service prices, again based on the
            ' purchase cost set earlier.
            If (sPart = "" Or Not IsNumeric(sPart)) Or (CurVal(sPart, sPartCode, "Sales Price") = 0) Then
                PayThis = 0
                sPart = FieldPrep$(FieldMapper10.DefaultEntry, 25)
                If Not chkPriceDefault.Checked Then
                    PayThis = 0
                    LAS("write", " updated to")
                Else
                    PayThis = oPart.PurchaseCost * CDec(sPart)
                    LAS("write", " updated to default multiplier")
                End If
            Else
                PayThis = GetNewData(FieldMapper10, 25, False)
                LAS("write", " updated to source")
            End If
            ' Cent rounding identical to the service price blocks.
            PayThis = PayThis * 100
            PayThis = CInt(PayThis + 0.4) '.4 is rounding factor
            PayThis = PayThis / 100
            oPart.SalesPrice = PayThis  'Truncate at 2 digits round up
            LAS("Write", " " + oPart.SalesPrice.ToString("  ###,##0.00"))
            If bVerbose Then LAS("writeline", "Sales Price")
        End If


        If FieldMapper9.UpdateIt Then
            sFieldLast = "Sales description"
            sPart = GetNewData(FieldMapper9, 50)
            oPart.SalesDescription = sPart
            If bVerbose Then LAS("writeline", "Sales Description")
        End If


        If FieldMapper11.UpdateIt Then
            sFieldLast = "Sales Part"
            sPart = GetNewData(FieldMapper11, 1)
            ' Same fallback as Service Part: default entry first, then "Y" when chkVal yields an
            ' empty string.
            If sPart = "" Then
                sPart = FieldPrep$(FieldMapper11.DefaultEntry, 1)
                If chkVal(sPart, sPartCode, "Sales Part") = "" Then sPart = "Y"
            End If
            oPart.SalesPart = sPart
            If bVerbose Then LAS("writeline", "Sales Part")
        End If


        If FieldMapper14.UpdateIt Then
            sFieldLast = "Inactive"
            sPart = GetNewData(FieldMapper14, 1)
            ' An empty source value takes the default entry before mapping.
            If sPart = "" Then sPart = FieldPrep$(FieldMapper14.DefaultEntry, 1)
            ' "Inactive" or "Y" gives "Y", and "No Change" or an empty value keeps the part's
            ' current flag. Any other text, "N" included, gives "N".
            Select Case sPart
                Case "Inactive", "Y"
                    sPart = "Y"
                Case "No Change", ""
                    sPart = oPart.Inactive
                Case Else
                    sPart = "N"
            End Select
            oPart.Inactive = sPart
            If bVerbose Then LAS("writeline", "Inactive")
        End If

        If FieldMapper19.UpdateIt Then
            sFieldLast = "Purchase description"
            sPart = GetNewData(FieldMapper19, 50)
            oPart.PurchaseDescription = sPart
            If bVerbose Then LAS("writeline", "Purchase Description")
        End If


        If FieldMapper12.UpdateIt Then
            sFieldLast = "Labor units in the SedonaOffice data"
            sPart = GetNewData(FieldMapper12, 25)
            ' A non-numeric or empty value is read again with GetNewData's fourth argument set and
            ' converted by CurVal. A numeric value is assigned directly, relying on Option Strict
            ' Off for the string-to-Decimal conversion.
            If (sPart = "" Or Not IsNumeric(sPart)) Then
                sPart = GetNewData(FieldMapper12, 25, , True)
                PayThis = CurVal(sPart, sPartCode, "Labor Units")
                If PayThis = 0 Then sPart = "0.0"
            Else
                PayThis = sPart
            End If
            oPart.LaborUnits = PayThis
            If bVerbose Then LAS("writeline", "Labor Units")
        End If

        If FieldMapper22.UpdateIt Then
            sFieldLast = "Manufacturer part"
            sPart = GetNewData(FieldMapper22, 126)
            oPart.ManufacturerPartCode = sPart
            If bVerbose Then LAS("writeline", "Manufacturer Part Number")
        End If

        If FieldMapper49.UpdateIt Then
            sFieldLast = "UPC"
            sPart = GetNewData(FieldMapper49, 50)
            oPart.UPC = sPart
            If bVerbose Then LAS("writeline", "UPC")
        End If

        If FieldMapper13.UpdateIt Then
            sFieldLast = "Notes"
            sPart = GetNewData(FieldMapper13, 255)
            oPart.Notes = sPart
            If bVerbose Then LAS("writeline", "Notes")
        End If


        If FieldMapper24.UpdateIt Then
            sFieldLast = "Special order"
            sPart = GetNewData(FieldMapper24, 1)
            oPart.SpecialOrder = sPart
            If bVerbose Then LAS("writeline", "Special order")
        End If

        If FieldMapper27.UpdateIt Then
            sFieldLast = "PPV Account"
            sPart = GetNewData(FieldMapper27, 30)
            oPart.PPVAccountCode = sPart
            If bVerbose Then LAS("writeline", "PPV account")
        End If

        If FieldMapper28.UpdateIt Then
            sFieldLast = "Direct Expense Account"
            sPart = GetNewData(FieldMapper28, 30)
            oPart.DirExpAccountCode = sPart
            If bVerbose Then LAS("writeline", "Direct expense account")
        End If

        If FieldMapper29.UpdateIt Then
            sFieldLast = "Vendor income account"
            sPart = GetNewData(FieldMapper29, 30)
            oPart.IncomeAccountCode = sPart
            If bVerbose Then LAS("writeline", "Vendor income account")
        End If

        If FieldMapper30.UpdateIt Then
            sFieldLast = "Job use default"
            sPart = GetNewData(FieldMapper30, 1)
            ' Matching is case-insensitive: "stock" or "S" gives "S", and every other value,
            ' including empty, gives "O".
            If sPart.ToUpper = "STOCK" Or sPart.ToUpper = "S" Then sPart = "S" Else sPart = "O"
            oPart.JobUseDefault = sPart
            If bVerbose Then LAS("writeline", "Job use default")
        End If

        If FieldMapper23.UpdateIt Then
            sFieldLast = "Manufacturer warranty"
            sPart = GetNewData(FieldMapper23, 50)
            oPart.ManufacturerWarranty = sPart 'above completes part table entries
            If bVerbose Then LAS("writeline", "Manufacturer warranty")
        End If

        ' An existing part is updated in place. A new part gets the global costing method and is
        ' added, and its new id replaces lPartID for the records below.
        If bExists Then
            oPart.Part_Update()
            ' When a price or cost was logged, the log line already holds the before and after
            ' values, so it is only ended here.
            If FieldMapper6.UpdateIt Or FieldMapper10.UpdateIt Or FieldMapper16.UpdateIt Then
                LAS("Writeline", "")
            Else
                LAS("Writeline", " updated. ")
            End If
        Else
            oPart.CostingMethod = sCostingMethod
            lPartID = oPart.Part_Add()
            LAS("Write", " added. ")
        End If

        ' The user-defined record is looked up by part code after the part is saved, so it can be
        ' linked to the id of a part that has just been added.
        oUDef.Clear()
        oUDef.Connection = oConn 'set to new connector if SO

        oUDef.GetUserdef(sPartCode)

        sFieldLast = "PartUserDef table fields"

        If FieldMapper31.UpdateIt Then oUDef.Table1Code = GetNewData(FieldMapper31, 25)
        If FieldMapper32.UpdateIt Then oUDef.Table2Code = GetNewData(FieldMapper32, 25)
        If FieldMapper33.UpdateIt Then oUDef.Table3Code = GetNewData(FieldMapper33, 25)


        sFieldLast = "PartUserDef text fields"
        If FieldMapper34.UpdateIt Then oUDef.Text1 = GetNewData(FieldMapper34, 50)
        If FieldMapper35.UpdateIt Then oUDef.Text2 = GetNewData(FieldMapper35, 50)
        If FieldMapper36.UpdateIt Then oUDef.Text3 = GetNewData(FieldMapper36, 50)
        If FieldMapper37.UpdateIt Then oUDef.Text4 = GetNewData(FieldMapper37, 50)
        If FieldMapper38.UpdateIt Then oUDef.Text5 = GetNewData(FieldMapper38, 50)

        sFieldLast = "PartUserDef money fields"

        ' Money values go through CurVal with a label like the part's own cost and price fields;
        ' the other user-defined fields are assigned as GetNewData returns them.
        If FieldMapper39.UpdateIt Then oUDef.Money1 = CurVal(GetNewData(FieldMapper39, 25), sPartCode, "Money 1")
        If FieldMapper40.UpdateIt Then oUDef.Money2 = CurVal(GetNewData(FieldMapper40, 25), sPartCode, "Money 2")

        sFieldLast = "PartUserDef check fields"
        If FieldMapper41.UpdateIt Then oUDef.Check1 = GetNewData(FieldMapper41, 1)
        If FieldMapper42.UpdateIt Then oUDef.Check2 = GetNewData(FieldMapper42, 1)
        If FieldMapper43.UpdateIt Then oUDef.Check3 = GetNewData(FieldMapper43, 1)
        If FieldMapper44.UpdateIt Then oUDef.Check4 = GetNewData(FieldMapper44, 1)
        If FieldMapper45.UpdateIt Then oUDef.Check5 = GetNewData(FieldMapper45, 1)

        sFieldLast = "PartUserDef date fields"
        If FieldMapper46.UpdateIt Then oUDef.Date1 = GetNewData(FieldMapper46, 25)
        If FieldMapper47.UpdateIt Then oUDef.Date2 = GetNewData(FieldMapper47, 25)

        ' Userdef_Id of 0 means GetUserdef found no record, so a new one is linked to lPartID and
        ' added; otherwise the loaded record is updated.
        If oUDef.Userdef_Id = 0 Then
            oUDef.Part_Id = lPartID
            oUDef.AddUserdef()
        Else
            oUDef.UpdateUserdef()
        End If
        ' Only a newly added part gets a row for the default warehouse sDefWhse.
        If Not bExists Then
            'add default warehouse
            sFieldLast = "Warehouse"
            If bVerbose Then LAS("writeline", sFieldLast)

            oWhse.Connection = oConn
            oWhse.Part_Id = lPartID
            oWhse.Warehouse_Code = sDefWhse
            ' Under Standard costing the warehouse standard cost starts at the part's purchase
            ' cost; under any other method it is 0.
            If sCostingMethod = "Standard" Then
                oWhse.StandardCost = oPart.PurchaseCost
            Else
                oWhse.StandardCost = 0
            End If
            lrow = oWhse.Add()
            ' A failed warehouse add sets bErrors, but the import of this part carries on into the
            ' supplier step.
            If lrow = 0 Then bErrors = True

        End If

        ' NeedSupplier decides whether a supplier row is handled at all; everything below works on
        ' the vendor named by mapping 17.
        If NeedSupplier() Then
            sFieldLast = "Supplier"

            If bVerbose Then LAS("writeline", sFieldLast)

            oSupp.Connection = oConn
            oSupp.Part_Id = lPartID

            'fieldMapper17 = Primary vendor

            sCode = GetNewData(FieldMapper17, 50)
            ' The vendor code is cut at the first colon, as for the manufacturer. If that vendor
            ' is unknown, a second read is made and cut the same way.
            lX = sCode.IndexOf(":")
            If lX > 0 Then
                sCode = sCode.Substring(0, lX)
            End If

            If Not VendorExists(sCode) Then
                sCode = GetNewData(FieldMapper17, 50, , True)
                lX = sCode.IndexOf(":")
                If lX > 0 Then
                    sCode = sCode.Substring(0, lX)
                End If
            End If
            oSupp.SetVendor(sCode)

            ' The purchase quantity is forced to at least 1, so a missing, zero or negative
            ' quantity becomes 1.
            qty = IntVal(GetNewData(FieldMapper26, 25), sPartCode, "Purchase Quantity")
            If qty <= 0 Then qty = 1
            oSupp.Quantity = CInt(qty)

            ' SupplierExists returns the id of the matching supplier row, or 0 when there is none.
            iSuppId = oSupp.SupplierExists()
            ' Part id, vendor and quantity are set before SupplierExists, so the lookup runs
            ' against those values.
            If iSuppId = 0 Then newsupp = True Else newsupp = False

            ' Supplier fields are copied for an existing supplier, or for a new one when adding new
            ' suppliers is selected.
            If Not newsupp Or optAddNewSuppliers.Checked Then

                ' These values are set again so that both branches of the add/update step below
                ' start from the same part, vendor and quantity.
                oSupp.Part_Id = lPartID
                oSupp.SetVendor(sCode)
                oSupp.Quantity = CInt(qty)

                If FieldMapper18.UpdateIt Then oSupp.Vendor_Part_Number = GetNewData(FieldMapper18, 126)
                If FieldMapper16.UpdateIt Then oSupp.Cost = CurVal(GetNewData(FieldMapper16, 25), sPartCode, "Supplier cost")
                If FieldMapper25.UpdateIt Then oSupp.List_Price = CurVal(GetNewData(FieldMapper25, 25), sPartCode, "Supplier list price")
                If FieldMapper26.UpdateIt Then oSupp.Quantity = CInt(qty)
                If FieldMapper19.UpdateIt Then oSupp.Description = GetNewData(FieldMapper19, 50)

                ' The row is made primary for a new part added under add-new, when make-primary is
                ' checked, or when the existing row is already primary; otherwise it is marked not
                ' primary.
                If (optAddNew.Checked And Not bExists) Or chkMakePrimary.Checked Or oSupp.IsPrimary = "Y" Then
                    oSupp.IsPrimary = "Y"
                Else
                    oSupp.IsPrimary = "N"
                End If
            End If
            If bVerbose Then
                LAS("writeline", "Part Supplier Id, Part Id, Vendor Code, Vendor Id,  Quantity: " & vbCrLf & vbTab & oSupp.Part_Id.ToString & vbTab & oSupp.Vendor_Code & vbTab & oSupp.Vendor_Id.ToString & vbTab & oSupp.Quantity.ToString)
            End If

            ' A new supplier is added only with the add-new-suppliers option. An existing one is
            ' updated.
            If optAddNewSuppliers.Checked And newsupp Then
                ' When this row is to be primary, ClearPrimarySupplier is called before the insert
                ' so that the new row's flag is written after any existing primary is cleared.
                If oSupp.IsPrimary = "Y" Then oSupp.ClearPrimarySupplier()
                lrow = oSupp.Supplier_ADD()
                If lrow = 0 Then
                    bErrors = True
                    LAS("writeline", "ERROR New Supplier NOT created")
                Else
                    LAS("WriteLine", "New supplier added")
                End If
            Else
                If Not newsupp Then
                    ' Existing rows get the same primary handling before Update; a new supplier
                    ' without the add-new-suppliers option is only logged and not saved.
                    If oSupp.IsPrimary = "Y" Then oSupp.ClearPrimarySupplier()
                    oSupp.Update()
                    If bVerbose Then LAS("writeline", "Existing Supplier updated")
                Else
                    LAS("writeline", " new supplier option not selected")
                End If
            End If


        End If

    File_OnePartExit:

        Exit Sub
    ' The error is logged with the step, the data line and the part code, and bErrors is set.
    ' Without chkErrors the sub just returns, so the caller can go on to the next part.
    File_OnePartErr:
        LAS("Write", " - ERROR:")
        LAS("WriteLine", "Program Location: FileOnePart: " & sFieldLast)
        LAS("WriteLine", "Data line: " & Str(lcurrent))
        LAS("WriteLine", "Part Code: " & sPartCode)
        LAS("WriteLine", "Error: " & Err.Number & " " & Err.Description)

        bErrors = True
        ' With chkErrors checked the whole run halts: the status reports lcurrent - 1 parts
        ' imported, the log is flushed, Update is enabled again and the rPSA reader is closed if
        ' bPSA is set.
        If chkErrors.Checked Then
            LAS("WriteLine", "Operation halted due to an error. " & Now)
            Me.cmdCancel.Text = "&Done"
            Me.txtStatus.Text = "Operation halted due to an error, " & Str(lcurrent - 1) & " parts were imported. Check " & My.Application.Info.DirectoryPath & "\ErrorLog.txt for more information."
            ErrorLog.Flush()
            bComplete = False
            Me.cmdUpdate.Enabled = True
            If bPSA Then rPSA.Close()
            Exit Sub
        End If


    End Sub

End Class
