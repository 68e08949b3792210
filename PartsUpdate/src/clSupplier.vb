' Maintains supplier links between parts and vendors in IN_Part_Supplier and resolves vendor codes
' through AP_Vendor. The public properties are the shared state between calls. VendorExists or
' SetVendor fill Vendor_Id from a code. SupplierExists or GetSupplier_Id locate an existing link
' and set Part_Supplier_Id, after which Update rewrites that row or Supplier_ADD inserts a new
' one. ClearPrimarySupplier and PrimarySupplierExists handle the Is_Primary flag across a part's
' links, all on the caller's already-open Connection.
Imports System.Data.SqlClient
Imports System.ComponentModel

Public Class clSupplier
    Public Property Vendor_Code As String
    Public Property Vendor_Part_Number As String
    Public Property Cost As Decimal
    Public Property List_Price As Decimal
    Public Property Quantity As Integer
    Public Property Description As String
    ''' <summary>
    ''' A string flag: Supplier_Init and the GetSupplier miss set "N", ClearPrimarySupplier writes
    ''' 'N', and PrimarySupplierExists tests for 'Y'.
    ''' </summary>
    Public Property IsPrimary As String

    Public Property Supplier_Id As Integer
    Public Property Vendor_Id As Integer
    Public Property Part_Id As Integer
    Public Property Part_Supplier_Id As Integer
    Public Property Connection As SqlConnection

    ''' <summary>
    ''' Called only from SupplierExists on a miss, not from any constructor, so a new object holds
    ''' Nothing strings and zero numbers until a caller sets them. It leaves Part_Supplier_Id,
    ''' Supplier_Id and Connection untouched.
    ''' </summary>
    Private Sub Supplier_Init()
        Vendor_Code = ""
        Vendor_Part_Number = ""
        Cost = 0D
        List_Price = 0D
        Quantity = 0
        Description = ""
        IsPrimary = "N"
        Vendor_Id = 1
        Part_Id = 1
    End Sub

    ''' <summary>
    ''' Inserts a link through the ADD procedure and returns the new Part_Supplier_Id from its
    ''' output parameter. Any exception, such as a closed connection or a procedure error, is
    ''' swallowed and yields 0, and Part_Supplier_Id then keeps its old value.
    ''' </summary>
    Public Function Supplier_ADD() As Integer
        Dim oCommand As New SqlClient.SqlCommand
        Try

            oCommand.CommandText = "Part_Supplier_ADD"
            oCommand.CommandType = CommandType.StoredProcedure
            oCommand.Connection = Connection

            oCommand.Parameters.AddWithValue("@part_id", Part_Id)
            ' The procedure receives Vendor_Code rather than Vendor_Id, so here the code property
            ' is what identifies the vendor.
            oCommand.Parameters.AddWithValue("@vendor_code", Vendor_Code)
            oCommand.Parameters.AddWithValue("@vendor_part", Vendor_Part_Number)
            oCommand.Parameters.AddWithValue("@cost", Cost)
            oCommand.Parameters.AddWithValue("@is_primary", IsPrimary)
            oCommand.Parameters.AddWithValue("@list_price", List_Price)
            oCommand.Parameters.AddWithValue("@quantity", Quantity)
            oCommand.Parameters.AddWithValue("@description", Description)

            oCommand.Parameters.AddWithValue("@part_supplier_id", 0)
            oCommand.Parameters("@part_supplier_id").Direction = ParameterDirection.Output

            oCommand.ExecuteNonQuery()
            Part_Supplier_Id = CInt(oCommand.Parameters("@part_supplier_id").Value)
            Return Part_Supplier_Id
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Looks up the vendor by code. No match gives ExecuteScalar Nothing, which CInt turns into 0,
    ''' so Vendor_Id is overwritten with 0 while Vendor_Code keeps its old value. A match stores
    ''' both.
    ''' </summary>
    Public Function VendorExists(ByVal sVendor_Code As String) As Boolean
        Dim bRetVal As Boolean
        Dim sSQL As String
        sSQL = "Select isnull(Vendor_Id,0) From AP_Vendor Where Vendor_Code = @vendor_code"
        Dim oCommand As New SqlCommand(sSQL, Connection)
        oCommand.Parameters.AddWithValue("@vendor_code", sVendor_Code)
        Vendor_Id = CInt(oCommand.ExecuteScalar)
        If Vendor_Id <> 0 Then
            Vendor_Code = sVendor_Code

            bRetVal = True
        Else
            bRetVal = False
        End If
        Return (bRetVal)
    End Function

    ''' <summary>
    ''' Runs the same lookup as VendorExists but records the code even when no vendor matches,
    ''' leaving Vendor_Id 0 beside a code that AP_Vendor lacks.
    ''' </summary>
    Public Sub SetVendor(ByVal sVendor_Code As String)
        Dim sSQL As String
        sSQL = "Select isnull(Vendor_Id,0) From AP_Vendor Where Vendor_Code = @vendor_code"
        Dim oCommand As New SqlCommand(sSQL, Connection)
        oCommand.Parameters.AddWithValue("@vendor_code", sVendor_Code)
        Vendor_Id = CInt(oCommand.ExecuteScalar)
        Vendor_Code = sVendor_Code
    End Sub

    ''' <summary>
    ''' Sets Is_Primary to 'N' on every link of Part_Id, whatever its vendor, so a later insert or
    ''' Update can leave a single link marked primary.
    ''' </summary>
    Public Sub ClearPrimarySupplier()
        Dim sSQL As String
        sSQL = "Update IN_Part_Supplier set Is_Primary = 'N' where Part_Id = @part_id"
        Dim oCommand As New SqlCommand(sSQL, Connection)
        oCommand.Parameters.AddWithValue("@part_id", Part_Id)
        oCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Searches by Part_Id, Vendor_Id and quantity, where a stored Quantity of 0 matches any
    ''' requested quantity: asking for 10 finds rows holding 10 or 0. It returns the found key or 0,
    ''' captured before the object is reset or reloaded.
    ''' </summary>
    Public Function SupplierExists() As Integer
        Dim iRetVal As Integer
        Dim sSQL As String
        sSQL = "Select isnull(Part_Supplier_Id,0) from in_Part_Supplier where Part_Id = @part_id And Vendor_Id = @vendor_id And (Quantity = @quantity or Quantity = 0)"
        Dim oCommand As New SqlCommand(sSQL, Connection)
        oCommand.Parameters.AddWithValue("@part_id", Part_Id)
        oCommand.Parameters.AddWithValue("@vendor_id", Vendor_Id)
        oCommand.Parameters.AddWithValue("@quantity", Quantity)
        iRetVal = CInt(oCommand.ExecuteScalar)
        Part_Supplier_Id = iRetVal

        ' A miss resets the object through Supplier_Init, which also replaces Part_Id and
        ' Vendor_Id with 1. A hit reloads the fields of that row through GetSupplier.
        If Part_Supplier_Id = 0 Then
            Supplier_Init()
        Else
            ' GetSupplier does not read Quantity. After a hit on a Quantity 0 row, the object
            ' still holds the requested quantity, and a following Update writes that quantity onto
            ' the row.
            GetSupplier()
        End If
        Return (iRetVal)
    End Function

    ''' <summary>
    ''' Unlike SupplierExists, this needs an exact quantity match and Is_Primary 'Y', and it changes
    ''' no property. No row gives 0, which becomes False.
    ''' </summary>
    Public Function PrimarySupplierExists() As Boolean
        Dim bRetVal As Boolean
        Dim iRetVal As Integer
        Dim sSQL As String
        sSQL = "Select isnull(Part_Supplier_Id,0) from in_Part_Supplier where Part_Id = @part_id And Vendor_Id = @vendor_id And Quantity = @quantity and Is_Primary = 'Y'"
        Dim oCommand As New SqlCommand(sSQL, Connection)
        oCommand.Parameters.AddWithValue("@part_id", Part_Id)
        oCommand.Parameters.AddWithValue("@vendor_id", Vendor_Id)
        oCommand.Parameters.AddWithValue("@quantity", Quantity)
        iRetVal = CInt(oCommand.ExecuteScalar)
        If iRetVal = 0 Then
            bRetVal = False
        Else
            bRetVal = True
        End If

        Return bRetVal
    End Function

    ''' <summary>
    ''' Rewrites every column of the row named by Part_Supplier_Id from the properties, including
    ''' Part_Id and Vendor_Id. Both must hold real ids, not the 1 that Supplier_Init leaves. The
    ''' affected-row count is not checked.
    ''' </summary>
    Public Sub Update()
        Dim sSQL As String
        sSQL = "UPDATE IN_Part_Supplier" & vbCrLf &
            "SET  Part_Id = @part_id," & vbCrLf &
            "Vendor_Id = @vendor_id," & vbCrLf &
            "Vendor_Part_Number = @vendor_part," & vbCrLf &
            "Cost = @cost," & vbCrLf &
            "Is_Primary = @is_primary," & vbCrLf &
            "List_Price = @list_price," & vbCrLf &
            "Quantity = @quantity," & vbCrLf &
            "Description = @description" & vbCrLf &
            "WHERE Part_Supplier_Id = @part_supplier_id" & vbCrLf

        Dim oCommand As New SqlCommand
        oCommand.Connection = Connection

        oCommand.CommandText = sSQL
        oCommand.CommandType = CommandType.Text

        oCommand.Parameters.AddWithValue("@part_supplier_id", Part_Supplier_Id)
        oCommand.Parameters.AddWithValue("@part_id", Part_Id)
        oCommand.Parameters.AddWithValue("@vendor_id", Vendor_Id)
        oCommand.Parameters.AddWithValue("@vendor_part", Vendor_Part_Number)
        oCommand.Parameters.AddWithValue("@cost", Cost)
        oCommand.Parameters.AddWithValue("@is_primary", IsPrimary)
        oCommand.Parameters.AddWithValue("@list_price", List_Price)
        oCommand.Parameters.AddWithValue("@quantity", Quantity)
        oCommand.Parameters.AddWithValue("@description", Description)

        oCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Finds a link by vendor code rather than id, with an exact quantity match, and the inner
    ''' joins also require the vendor and part rows to exist. TOP 1 with ORDER BY takes the lowest
    ''' key when several rows match, and no match leaves Part_Supplier_Id at 0.
    ''' </summary>
    Public Function GetSupplier_Id() As Integer
        Dim iRetVal As Integer
        Dim sSQL As String
        sSQL = "select top 1" & vbCrLf
        sSQL += "isnull(s.Part_Supplier_Id, 0)" & vbCrLf
        sSQL += "from IN_Part_Supplier s" & vbCrLf
        sSQL += "inner join AP_Vendor v on s.Vendor_Id = v.Vendor_Id" & vbCrLf
        sSQL += "inner join IN_Part p on s.Part_Id = p.Part_Id" & vbCrLf
        sSQL += "Where s.Part_Id = @part_id and v.Vendor_Code = @vendor_code and s.Quantity = @quantity" & vbCrLf
        sSQL += "Order by s.Part_Supplier_Id"

        Dim oCommand As New SqlCommand(sSQL, Connection)
        oCommand.Parameters.AddWithValue("@part_id", Part_Id)
        oCommand.Parameters.AddWithValue("@vendor_code", Vendor_Code)
        oCommand.Parameters.AddWithValue("@quantity", Quantity)

        iRetVal = CInt(oCommand.ExecuteScalar)
        Part_Supplier_Id = iRetVal
        Return iRetVal
    End Function

    ''' <summary>
    ''' Uses only its arguments and changes no property. It ignores quantity, so any link between
    ''' the part and the vendor counts, and no match returns 0.
    ''' </summary>
    Public Function SupplierExistsforThisPart(ByVal part_id As Integer, ByVal Vendor_Code As String) As Integer
        Dim iRetVal As Integer
        Dim sSQL As String
        sSQL = "Select isnull(Part_Supplier_Id, 0)" & vbCrLf
        sSQL += "from IN_Part_Supplier s" & vbCrLf
        sSQL += "inner join AP_Vendor v on s.Vendor_Id = v.Vendor_Id" & vbCrLf
        sSQL += "where s.Part_Id = @part_id and v.Vendor_Code = @vendor_code" & vbCrLf
        Dim oCommand As New SqlCommand(sSQL, Connection)
        oCommand.Parameters.AddWithValue("@part_id", part_id)
        oCommand.Parameters.AddWithValue("@vendor_code", Vendor_Code)
        iRetVal = CInt(oCommand.ExecuteScalar)
        Return (iRetVal)
    End Function

    ''' <summary>
    ''' Reads the row whose Part_Supplier_Id SupplierExists found. A NULL in any read column makes
    ''' the CStr or CDec conversion throw.
    ''' </summary>
    Private Sub GetSupplier()
        Dim oSupplierReader As SqlDataReader
        Dim sSQL As String
        sSQL = "select" & vbCrLf
        sSQL += "s.Vendor_Part_Number," & vbCrLf
        sSQL += "s.Cost," & vbCrLf
        sSQL += "s.Is_Primary," & vbCrLf
        sSQL += "s.List_Price," & vbCrLf
        sSQL += "s.Description," & vbCrLf
        sSQL += "v.Vendor_Id" & vbCrLf
        sSQL += "from IN_Part_Supplier s" & vbCrLf
        sSQL += "inner join AP_Vendor v on s.Vendor_Id = v.Vendor_Id" & vbCrLf
        sSQL += "Where s.Part_Supplier_Id = @part_supplier_id" & vbCrLf

        Dim oCommand As New SqlCommand(sSQL, Connection)
        oCommand.Parameters.AddWithValue("@part_supplier_id", Part_Supplier_Id)
        oSupplierReader = oCommand.ExecuteReader
        Try
            If oSupplierReader.Read Then

                Vendor_Part_Number = CStr(oSupplierReader("Vendor_Part_Number"))
                Cost = CDec(oSupplierReader("Cost"))
                IsPrimary = CStr(oSupplierReader("Is_Primary"))
                List_Price = CDec(oSupplierReader("List_Price"))
                Description = CStr(oSupplierReader("Description"))
                ' Vendor_Id comes from the joined vendor row, so this branch runs only when the
                ' link's vendor exists in AP_Vendor.
                Vendor_Id = CInt(oSupplierReader("Vendor_Id"))
            Else
                ' Reached when the row is gone or its Vendor_Id has no AP_Vendor row.
                ' SupplierExists has no such join, so it can report a key while this branch sets
                ' Part_Supplier_Id back to 0. Unlike Supplier_Init, this keeps Part_Id,
                ' Vendor_Code and Quantity.
                Part_Supplier_Id = 0
                Vendor_Part_Number = ""
                Cost = 0D
                IsPrimary = "N"
                List_Price = 0D
                Description = ""
                Vendor_Id = 1
            End If
        Finally
            oSupplierReader.Close()
        End Try
    End Sub

End Class
