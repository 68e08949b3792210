' Loads, inserts and updates inventory part records in a SQL Server database through the shared
' PartConnection, which must be set and open before any method runs. Callers fill the public
' properties, either by hand after Clear or from the database with Get_Part_By_PartId, then call
' Part_Add or Part_Update, which pass those properties to stored procedures. Reads turn foreign
' keys into their code or description text through joins, and writes send codes back, so the
' properties hold codes rather than ids. Part_Add then writes a part unit row from the unit of
' measure id looked up for UnitOfMeasureCode and the Quantity property.
Imports System.Data.SqlClient

Public Class clParts
#Region "Parameters"
    Public Property Part_Id As Integer
    Public Property Part_Code As String
    Public Property Description As String
    Public Property Detail As String
    Public Property ItemCode As String
    Public Property ProductCode As String
    Public Property UnitOfMeasureCode As String
    Public Property ManufacturerCode As String
    Public Property NonValuePart As String
    Public Property PurchaseCost As Decimal
    Public Property PurchaseUOMCode As String
    Public Property PrimaryVendorCode As String
    Public Property VendorPart As String
    Public Property IssueUOMCode As String
    Public Property CustomerEquipment As String
    Public Property ServicePrice As Decimal
    Public Property ServiceDescription As String
    Public Property SalesPrice As Decimal
    Public Property SalesDescription As String
    Public Property Inactive As String
    Public Property PurchaseDescription As String
    Public Property LaborUnits As Decimal
    Public Property ManufacturerPartCode As String
    Public Property UPC As String
    Public Property Notes As String
    Public Property ServicePart As String
    Public Property SalesPart As String
    Public Property SpecialOrder As String
    ''' <summary>
    ''' Held as text even though the database column is numeric; Get_Part_By_PartId fills it with
    ''' CStr of that number.
    ''' </summary>
    Public Property StandardCost As String
    Public Property PPVAccountCode As String
    Public Property DirExpAccountCode As String
    Public Property CustomerEquipmentBreakout As String
    Public Property CostingMethod As String
    Public Property JobUseDefault As String
    Public Property ServicePrice2 As Decimal
    Public Property FreezePurchasing As String
    Public Property ManufacturerWarranty As String
    ''' <summary>
    ''' Every command in the class runs on this connection; the class never opens, closes or
    ''' disposes it, so the caller owns its lifetime.
    ''' </summary>
    Public Property PartConnection As SqlConnection
    ''' <summary>
    ''' Read only by Part_Update as the code the part is renamed to, while Part_Code names the row
    ''' to change; Clear does not reset it.
    ''' </summary>
    Public Property NewPartCode As String
    ''' <summary>
    ''' Read only by Part_Add, as the quantity of the part unit row; Clear does not reset it.
    ''' </summary>
    Public Property Quantity As Integer
    Public Property IncomeAccountCode As String
    ''' <summary>
    ''' Set by Part_Add from GetUOMId just before the part unit row is written.
    ''' </summary>
    Private UOM_Id As Integer = 0
    Private GL_Code As String
#End Region

    ''' <summary>
    ''' Starts every property that Clear covers at its empty or zero value, so a new object can be
    ''' filled field by field before Part_Add.
    ''' </summary>
    Public Sub New()
        Clear()
    End Sub

#Region "Get Part Info"
    ''' <summary>
    ''' Fills the properties from one IN_Part row and its joined lookup tables; on a miss it changes
    ''' nothing, including Part_Id.
    ''' </summary>
    Public Sub Get_Part_By_PartId(ByVal pPart_Id As Integer)
        Dim select_string As String

        ' IsNull maps null columns to '' or 0 so the CStr and CDec casts below never meet DBNull.
        select_string = "Select" & vbCrLf
        select_string &= "IsNull(p.Part_Code,'') as 'Part_Code'," & vbCrLf
        select_string &= "IsNull(p.Description,'') as 'Description'," & vbCrLf
        select_string &= "IsNull(p.Detail,'') as 'Detail'," & vbCrLf
        select_string &= "IsNull(pit.Item_Code,'') as 'Item_Code'," & vbCrLf
        ' The alias is spelled this way, and the reader below looks it up by the same spelling;
        ' changing one means changing the other.
        select_string &= "IsNull(pl.Product_Line_Code,'') as 'Pruduct_Line_Code'," & vbCrLf
        select_string &= "IsNull(uom.Unit_of_Measure_Code,'') as 'uom'," & vbCrLf
        select_string &= "IsNull(p.Non_Value_Part,'') as 'Non_Value_Part'," & vbCrLf
        select_string &= "IsNull(mf.Manufacturer_Code,'') as 'Manufacturer_Code'," & vbCrLf
        select_string &= "IsNull(p.Purchase_Cost,0) as 'Purchase_Cost'," & vbCrLf
        select_string &= "IsNull(puom.Unit_of_Measure_Code,'') as 'puom'," & vbCrLf
        select_string &= "IsNull(pv.Vendor_Code,'') as 'Vendor_Code'," & vbCrLf
        select_string &= "IsNull(p.Vendor_Part,'') as 'Vendor_Part'," & vbCrLf
        select_string &= "IsNull(iuom.Unit_of_Measure_Code,'') as 'iuom'," & vbCrLf
        select_string &= "IsNull(p.Customer_Equipment,'') as 'Customer_Equipment'," & vbCrLf
        select_string &= "IsNull(p.Service_Price,0) as 'Service_Price'," & vbCrLf
        select_string &= "IsNull(p.Service_Description,'') as 'Service_Description'," & vbCrLf
        select_string &= "IsNull(p.Sales_Price,0) as 'Sales_Price'," & vbCrLf
        select_string &= "IsNull(p.Sales_Description,'') as 'Sales_Description'," & vbCrLf
        select_string &= "IsNull(p.Inactive,'') as 'Inactive'," & vbCrLf
        select_string &= "IsNull(p.Purchase_Description,'') as 'Purchase_Description'," & vbCrLf
        select_string &= "IsNull(p.Labor_Units,0) as 'Labor_Units'," & vbCrLf
        select_string &= "IsNull(p.Manufacturer_Part_Code,'') as 'Manufacturer_Part_Code'," & vbCrLf
        select_string &= "IsNull(p.UPC,'') as 'UPC'," & vbCrLf
        select_string &= "IsNull(p.Notes,'') as 'Notes'," & vbCrLf
        select_string &= "IsNull(p.Service_Part,'') as 'Service_Part'," & vbCrLf
        select_string &= "IsNull(p.Sales_Part,'') as 'Sales_Part'," & vbCrLf
        select_string &= "IsNull(p.Special_Order,'') as 'Special_Order'," & vbCrLf
        ' This numeric value becomes text through CStr because StandardCost is a String property.
        select_string &= "IsNull(p.Standard_Cost,0) as 'Standard_Cost'," & vbCrLf
        select_string &= "IsNull(ppv.Account_Code,'') as 'PPV'," & vbCrLf
        select_string &= "IsNull(DEx.Account_Code,'') as 'DEX'," & vbCrLf
        select_string &= "IsNull(p.Customer_Equipment_Breakout,'') as 'Customer_Equipment_Breakout'," & vbCrLf
        select_string &= "IsNull(cm.Description,'') as 'Costing_Method'," & vbCrLf
        select_string &= "IsNull(p.Job_Use_Default,'') as 'Job_Use_Default'," & vbCrLf
        select_string &= "IsNull(p.Service_Price_2,0) as 'Service_Price_2'," & vbCrLf
        select_string &= "IsNull(p.Freeze_Purchasing,'') as 'Freeze_Purchasing'," & vbCrLf
        select_string &= "IsNull(mw.Description,'') as 'ManWar'," & vbCrLf
        select_string &= "IsNull(inc.Account_Code,'') as 'INC'" & vbCrLf
        select_string &= "From" & vbCrLf
        select_string &= "IN_Part p" & vbCrLf
        ' All twelve joins are inner joins, so a part whose item, product line, any of its three
        ' units of measure, manufacturer, vendor, any of its three GL accounts, costing method or
        ' warranty is missing gets no row and leaves the object untouched.
        select_string &= "Inner JOIN AR_Item pit On p.Item_Id = pit.Item_Id" & vbCrLf
        select_string &= "Inner JOIN IN_Product_Line pl On p.Product_Line_id = pl.Product_Line_Id" & vbCrLf
        select_string &= "Inner JOIN IN_Unit_Of_Measure uom On p.Unit_Of_Measure_Id = uom.Unit_Of_Measure_Id" & vbCrLf
        select_string &= "Inner JOIN IN_Unit_Of_Measure iuom On p.Issue_UOM_Id = iuom.Unit_Of_Measure_Id" & vbCrLf
        select_string &= "Inner JOIN IN_Manufacturer mf On p.Manufacturer_Id = mf.Manufacturer_Id" & vbCrLf
        select_string &= "Inner JOIN IN_Unit_Of_Measure puom On p.Purchase_UOM_Id = puom.Unit_Of_Measure_Id" & vbCrLf
        select_string &= "Inner JOIN AP_Vendor pv On p.Primary_Vendor_Id = pv.Vendor_Id" & vbCrLf
        select_string &= "Inner JOIN GL_Account PPV on p.PPV_Account_Id = ppv.Account_Id" & vbCrLf
        select_string &= "Inner JOIN GL_Account INC on p.Income_Account_Id = INC.Account_Id" & vbCrLf
        select_string &= "Inner JOIN GL_Account DEx on p.Dir_Expense_Account_Id = DEx.Account_Id" & vbCrLf
        select_string &= "Inner JOIN SS_Costing_Method cm On p.Costing_Method_Id = cm.Costing_Method_Id" & vbCrLf
        select_string &= "Inner JOIN IN_Manufacturer_Warranty mw on p.Manufacturer_Warranty_Id = mw.Manufacturer_Warranty_Id" & vbCrLf
        select_string &= "Where" & vbCrLf
        select_string &= "p.Part_Id = @part_id" & vbCrLf

        Dim select_command As New SqlCommand(select_string, PartConnection)
        select_command.Parameters.AddWithValue("@part_id", pPart_Id)
        ' The reader must be closed before any other command runs on the same connection, because
        ' a SqlConnection allows only one open reader unless multiple active result sets are
        ' enabled.
        Dim reader As SqlDataReader = select_command.ExecuteReader
        Dim found As Boolean = reader.Read
        ' Part_Id is a key, so at most one row comes back; when none does, all properties keep
        ' their previous values.
        If found Then
            Part_Code = CStr(reader("Part_Code"))
            Description = CStr(reader("Description"))
            Detail = CStr(reader("Detail"))
            ItemCode = CStr(reader("Item_Code"))
            ProductCode = CStr(reader("Pruduct_Line_Code"))
            UnitOfMeasureCode = CStr(reader("uom"))
            ManufacturerCode = CStr(reader("Manufacturer_Code"))
            NonValuePart = CStr(reader("Non_Value_Part"))
            PurchaseCost = CDec(reader("Purchase_Cost"))
            PurchaseUOMCode = CStr(reader("puom"))
            PrimaryVendorCode = CStr(reader("Vendor_Code"))
            VendorPart = CStr(reader("Vendor_Part"))
            IssueUOMCode = CStr(reader("iuom"))
            CustomerEquipment = CStr(reader("Customer_Equipment"))
            ServicePrice = CDec(reader("Service_Price"))
            ServiceDescription = CStr(reader("Service_Description"))
            SalesPrice = CDec(reader("Sales_Price"))
            SalesDescription = CStr(reader("Sales_Description"))
            Inactive = CStr(reader("Inactive"))
            PurchaseDescription = CStr(reader("Purchase_Description"))
            LaborUnits = CDec(reader("Labor_Units"))
            ManufacturerPartCode = CStr(reader("Manufacturer_Part_Code"))
            UPC = CStr(reader("UPC"))
            Notes = CStr(reader("Notes"))
            ServicePart = CStr(reader("Service_Part"))
            SalesPart = CStr(reader("Sales_Part"))
            SpecialOrder = CStr(reader("Special_Order"))
            StandardCost = CStr(reader("Standard_Cost"))
            PPVAccountCode = CStr(reader("PPV"))
            DirExpAccountCode = CStr(reader("DEX"))
            CustomerEquipmentBreakout = CStr(reader("Customer_Equipment_Breakout"))
            CostingMethod = CStr(reader("Costing_Method"))
            JobUseDefault = CStr(reader("Job_Use_Default"))
            ServicePrice2 = CDec(reader("Service_Price_2"))
            FreezePurchasing = CStr(reader("Freeze_Purchasing"))
            IncomeAccountCode = CStr(reader("INC"))
            ManufacturerWarranty = CStr(reader("ManWar"))
            ' Part_Id is assigned only after every field has loaded, so a cast failure above
            ' leaves it at its old value.
            Part_Id = pPart_Id
        End If
        reader.Close()
        select_command.Dispose()
    End Sub
#End Region

#Region "Add Part"
    ''' <summary>
    ''' Resets strings to "" and numbers to 0, but sets Part_Id to 1 and leaves PartConnection,
    ''' NewPartCode and Quantity as they are.
    ''' </summary>
    Public Sub Clear()
        Part_Id = 1
        Part_Code = ""
        Description = ""
        Detail = ""
        ItemCode = ""
        ProductCode = ""
        UnitOfMeasureCode = ""
        ManufacturerCode = ""
        NonValuePart = ""
        PurchaseCost = 0
        PurchaseUOMCode = ""
        PrimaryVendorCode = ""
        VendorPart = ""
        IssueUOMCode = ""
        CustomerEquipment = ""
        ServicePrice = 0
        ServiceDescription = ""
        SalesPrice = 0
        SalesDescription = ""
        Inactive = ""
        PurchaseDescription = ""
        LaborUnits = 0
        ManufacturerPartCode = ""
        UPC = ""
        Notes = ""
        ServicePart = ""
        SalesPart = ""
        SpecialOrder = ""
        StandardCost = ""
        PPVAccountCode = ""
        DirExpAccountCode = ""
        CustomerEquipmentBreakout = ""
        CostingMethod = ""
        JobUseDefault = ""
        ServicePrice2 = 0
        FreezePurchasing = ""
        ManufacturerWarranty = ""
        IncomeAccountCode = ""
    End Sub

    ''' <summary>
    ''' Inserts the part through the Part_Add stored procedure, reads the new id from its output
    ''' parameter into Part_Id, then adds the IN_Part_Unit row for that id and returns it.
    ''' </summary>
    Public Function Part_Add() As Integer
        Dim insert_command As New SqlCommand
        insert_command.Connection = PartConnection
        insert_command.CommandType = CommandType.StoredProcedure
        insert_command.CommandText = "Part_Add"
        ' With CommandType.StoredProcedure, SqlClient binds these by name, so their order does not
        ' matter, but each name must match the procedure's parameters.
        insert_command.Parameters.AddWithValue("@part_code", Part_Code)
        insert_command.Parameters.AddWithValue("@description", Description)
        insert_command.Parameters.AddWithValue("@detail", Detail)
        insert_command.Parameters.AddWithValue("@item_code", ItemCode)
        insert_command.Parameters.AddWithValue("@product_line_code", ProductCode)
        insert_command.Parameters.AddWithValue("@unit_of_measure_code", UnitOfMeasureCode)
        insert_command.Parameters.AddWithValue("@non_value_part", NonValuePart)
        insert_command.Parameters.AddWithValue("@purchase_cost", PurchaseCost)
        insert_command.Parameters.AddWithValue("@purchase_uom_code", PurchaseUOMCode)
        insert_command.Parameters.AddWithValue("@purchase_description", PurchaseDescription)
        insert_command.Parameters.AddWithValue("@primary_vendor_code", PrimaryVendorCode)
        insert_command.Parameters.AddWithValue("@vendor_part", VendorPart)
        insert_command.Parameters.AddWithValue("@issue_uom_code", IssueUOMCode)
        insert_command.Parameters.AddWithValue("@customer_equipment", CustomerEquipment)
        insert_command.Parameters.AddWithValue("@service_price", ServicePrice)
        insert_command.Parameters.AddWithValue("@service_description", ServiceDescription)
        insert_command.Parameters.AddWithValue("@sales_price", SalesPrice)
        insert_command.Parameters.AddWithValue("@sales_description", SalesDescription)
        insert_command.Parameters.AddWithValue("@inactive", Inactive)
        insert_command.Parameters.AddWithValue("@manufacturer_code", ManufacturerCode)
        insert_command.Parameters.AddWithValue("@labor_units", LaborUnits)
        insert_command.Parameters.AddWithValue("@service_part", ServicePart)
        insert_command.Parameters.AddWithValue("@manufact_part_code", ManufacturerPartCode)
        insert_command.Parameters.AddWithValue("@upc", UPC)
        insert_command.Parameters.AddWithValue("@notes", Notes)
        insert_command.Parameters.AddWithValue("@sales_part", SalesPart)
        insert_command.Parameters.AddWithValue("@special_order", SpecialOrder)
        insert_command.Parameters.AddWithValue("@standard_cost", StandardCost)
        ' The account code properties are sent as they are here, while Part_Update first passes
        ' them through GetGLCode.
        insert_command.Parameters.AddWithValue("@ppv_account_code", PPVAccountCode)
        insert_command.Parameters.AddWithValue("@dir_exp_account_code", DirExpAccountCode)
        insert_command.Parameters.AddWithValue("@breakout", CustomerEquipmentBreakout)
        insert_command.Parameters.AddWithValue("@costing_method", CostingMethod)
        insert_command.Parameters.AddWithValue("@service_price_2", ServicePrice2)
        insert_command.Parameters.AddWithValue("@jobusedefault", JobUseDefault)
        insert_command.Parameters.AddWithValue("@freeze_purchasing", FreezePurchasing)
        insert_command.Parameters.AddWithValue("@manufacturer_warranty", ManufacturerWarranty)
        ' Shipping weight is always sent as 0 because the class has no property for it.
        insert_command.Parameters.AddWithValue("@shipping_weight", 0)
        insert_command.Parameters.AddWithValue("@income_account_code", IncomeAccountCode)
        ' Starts at 0 and is marked Output so the procedure can return the new part id through it.
        insert_command.Parameters.AddWithValue("@part_Id", 0)
        insert_command.Parameters("@part_id").Direction = ParameterDirection.Output

        insert_command.ExecuteNonQuery()
        ' The output value is available only after ExecuteNonQuery has finished.
        Part_Id = CInt(insert_command.Parameters("@part_id").Value)
        insert_command.Dispose()

        ' The lookup uses the stocking unit code, not the purchase or issue code. If no unit
        ' matches, GetUOMId gives 0 and the part unit row is still inserted with that id.
        UOM_Id = GetUOMId(UnitOfMeasureCode)
        AddPartUnit(Part_Id, UOM_Id, Quantity)
        Return Part_Id
    End Function

    ''' <summary>
    ''' Runs the Part_UPD stored procedure, which finds the part by Part_Code and writes NewPartCode
    ''' and the other properties to it; Part_Id is neither sent nor changed.
    ''' </summary>
    Public Sub Part_Update()
        Dim update_command As New SqlCommand
        update_command.Connection = PartConnection
        update_command.CommandType = CommandType.StoredProcedure
        update_command.CommandText = "Part_UPD"

        ' Part_Code must still hold the part's existing code, and NewPartCode must hold the code
        ' to keep, which is the same value when the part is not being renamed.
        update_command.Parameters.AddWithValue("@current_code", Part_Code)
        update_command.Parameters.AddWithValue("@part_code", NewPartCode)
        update_command.Parameters.AddWithValue("@description", Description)
        update_command.Parameters.AddWithValue("@detail", Detail)
        update_command.Parameters.AddWithValue("@item_code", ItemCode)
        update_command.Parameters.AddWithValue("@product_line_code", ProductCode)
        update_command.Parameters.AddWithValue("@unit_of_measure_code", UnitOfMeasureCode)
        update_command.Parameters.AddWithValue("@non_value_part", NonValuePart)
        update_command.Parameters.AddWithValue("@purchase_cost", PurchaseCost)
        update_command.Parameters.AddWithValue("@purchase_uom_code", PurchaseUOMCode)
        update_command.Parameters.AddWithValue("@purchase_description", PurchaseDescription)
        update_command.Parameters.AddWithValue("@primary_vendor_code", PrimaryVendorCode)
        update_command.Parameters.AddWithValue("@vendor_part", VendorPart)
        update_command.Parameters.AddWithValue("@issue_uom_code", IssueUOMCode)
        update_command.Parameters.AddWithValue("@customer_equipment", CustomerEquipment)
        update_command.Parameters.AddWithValue("@service_price", ServicePrice)
        update_command.Parameters.AddWithValue("@service_description", ServiceDescription)
        update_command.Parameters.AddWithValue("@sales_price", SalesPrice)
        update_command.Parameters.AddWithValue("@sales_description", SalesDescription)
        update_command.Parameters.AddWithValue("@inactive", Inactive)
        update_command.Parameters.AddWithValue("@manufacturer_code", ManufacturerCode)
        update_command.Parameters.AddWithValue("@labor_units", LaborUnits)
        update_command.Parameters.AddWithValue("@service_part", ServicePart)
        update_command.Parameters.AddWithValue("@manufact_part_code", ManufacturerPartCode)
        update_command.Parameters.AddWithValue("@upc", UPC)
        update_command.Parameters.AddWithValue("@notes", Notes)
        update_command.Parameters.AddWithValue("@sales_part", SalesPart)
        update_command.Parameters.AddWithValue("@special_order", SpecialOrder)
        update_command.Parameters.AddWithValue("@standard_cost", StandardCost)
        ' GL properties may hold combined "code : description" text, and GetGLCode reduces each
        ' one to the text before the colon, so "4000 : Parts" is sent as "4000".
        update_command.Parameters.AddWithValue("@ppv_account_code", GetGLCode(PPVAccountCode))
        update_command.Parameters.AddWithValue("@dir_exp_account_code", GetGLCode(DirExpAccountCode))
        update_command.Parameters.AddWithValue("@breakout", CustomerEquipmentBreakout)
        update_command.Parameters.AddWithValue("@costing_method", CostingMethod)
        update_command.Parameters.AddWithValue("@service_price_2", ServicePrice2)
        update_command.Parameters.AddWithValue("@jobusedefault", JobUseDefault)
        update_command.Parameters.AddWithValue("@freeze_purchasing", FreezePurchasing)
        ' This name differs from the one Part_Add uses for the same property, because each must
        ' match its own procedure's parameter list.
        update_command.Parameters.AddWithValue("@manufact_warranty", ManufacturerWarranty)
        update_command.Parameters.AddWithValue("@shipping_weight", 0)
        update_command.Parameters.AddWithValue("@income_account_code", GetGLCode(IncomeAccountCode))

        ' Nothing is read back and the affected row count is discarded, so a Part_Code that
        ' matches no part raises no error here.
        update_command.ExecuteNonQuery()
        update_command.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the Unit_Of_Measure_Id whose code equals sUOM_Code, or 0 when none matches.
    ''' </summary>
    Private Function GetUOMId(ByVal sUOM_Code As String) As Integer
        Dim uom_id As Integer
        Dim UOMCommand As New SqlCommand
        UOMCommand.Connection = PartConnection
        ' IsNull only covers a matched row whose id is null. When no row matches, ExecuteScalar
        ' returns Nothing, and CInt(Nothing) is 0 in Visual Basic.
        UOMCommand.CommandText = "Select isnull(Unit_Of_Measure_Id, 1) from IN_Unit_Of_Measure where Unit_Of_Measure_Code = @uom"
        UOMCommand.CommandType = CommandType.Text
        UOMCommand.Parameters.AddWithValue("@uom", sUOM_Code)
        uom_id = CInt(UOMCommand.ExecuteScalar)
        UOMCommand.Dispose()
        Return uom_id
    End Function

    ''' <summary>
    ''' Inserts one IN_Part_Unit row linking the part to a unit of measure with a quantity; it is
    ''' called only from Part_Add, after the part row exists.
    ''' </summary>
    Private Sub AddPartUnit(ByVal pPartId As Integer, ByVal UOMId As Integer, ByVal Qty As Integer)
        Dim partUnitCommand As New SqlCommand
        partUnitCommand.Connection = PartConnection
        partUnitCommand.CommandText = "Insert into IN_Part_Unit(Part_Id, Unit_Of_Measure_Id, Quantity) Values(@partid, @uomid, @qty)"
        partUnitCommand.CommandType = CommandType.Text
        partUnitCommand.Parameters.AddWithValue("@partid", pPartId)
        partUnitCommand.Parameters.AddWithValue("@uomid", UOMId)
        partUnitCommand.Parameters.AddWithValue("@qty", Qty)
        partUnitCommand.ExecuteNonQuery()
        partUnitCommand.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the text before a colon in a "code : description" label. For "1000 : Cash" the colon
    ''' sits at index 5, and Substring(0, 4) gives "1000", which also drops the space before the
    ''' colon.
    ''' </summary>
    Private Function GetGLCode(ByVal GL_Desc As String) As String
        Dim colonPos As Integer = GL_Desc.IndexOf(":")
        ' A colon at index 0 or 1, or no colon (IndexOf gives -1), fails this test, so the whole
        ' string comes back unchanged. For "A:x" the colon is at index 1, so "A:x" is returned as
        ' it is.
        If colonPos > 1 Then
            Return GL_Desc.Substring(0, colonPos - 1)
        End If

        Return GL_Desc
    End Function

    ''' <summary>
    ''' Looks up the part id for a code, stores it in Part_Id and returns it. A non-empty argument
    ''' first replaces Part_Code; with no argument, the current Part_Code is used.
    ''' </summary>
    Public Function PartId_From_Part_Code(Optional pPart_Code As String = "") As Integer
        If Not String.IsNullOrEmpty(pPart_Code) Then Part_Code = pPart_Code
        Dim select_string As String
        select_string = "Select" & vbCrLf
        select_string &= "isnull(p.Part_Id,0)" & vbCrLf
        select_string &= "From" & vbCrLf
        select_string &= "IN_Part p" & vbCrLf
        select_string &= "Where" & vbCrLf
        select_string &= "p.Part_Code = @Part" & vbCrLf

        ' ExecuteScalar takes the first column of the first row, so if codes repeat, the first row
        ' the server returns wins. When no row matches, CInt(Nothing) sets Part_Id to 0.
        Dim select_command As New SqlCommand(select_string, PartConnection)
        select_command.Parameters.AddWithValue("@Part", Part_Code)
        Part_Id = CInt(select_command.ExecuteScalar)
        select_command.Dispose()
        Return Part_Id
    End Function
#End Region
End Class
