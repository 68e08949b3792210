' Helpers for a part-import process against a SQL Server database. They check by code whether a
' manufacturer, vendor, product line or non-recurring item exists, map a vendor or manufacturer
' part number to a part code, create a product line, and clean text for field values. Each
' database helper opens its own connection from sConn, runs one parameterized command and closes
' the connection before returning, so calls share no connection and can come in any order.
' GetInSetup loads inventory setup values into module fields, and DataExists decides from a
' FieldMapper whether a field has anything to write.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Module Functions

    Dim mode As String = "I"
    ''' <summary>
    ''' Stock tracking flag, default warehouse code and costing method description are filled from
    ''' setup row 1 by GetInSetup. They keep their default values until it runs.
    ''' </summary>
    Dim bStockTrack As Boolean
    Dim sCostingMethod As String
    Dim sDefWhse As String
    Dim bcomplete As Boolean

    ''' <summary>
    ''' True when a manufacturer with this code has a nonzero id. When no row matches, ExecuteScalar
    ''' returns Nothing, which CInt turns into 0, so a missing code gives False rather than an
    ''' error.
    ''' </summary>
    Public Function ManufacturerExists(ByRef sManufacturer As String) As Boolean
        Dim Ret As Boolean
        Dim sCmd As String
        Dim dbconn As New SqlClient.SqlConnection
        Dim dbcomm As SqlClient.SqlCommand
        Dim iManufacturer As Integer

        dbconn.ConnectionString = sConn
        dbconn.Open()
        sCmd =
            "Select isnull(Manufacturer_Id,0) from IN_Manufacturer where Manufacturer_Code = @manufacturer_code"
        dbcomm = New SqlClient.SqlCommand(sCmd, dbconn)
        dbcomm.Parameters.AddWithValue("@manufacturer_code", sManufacturer)
        iManufacturer = CInt(dbcomm.ExecuteScalar())
        If iManufacturer = 0 Then
            Ret = False
        Else
            Ret = True
        End If
        dbconn.Close()
        dbconn.Dispose()
        Return Ret
    End Function

    ''' <summary>
    ''' Same pattern as ManufacturerExists: a vendor code with no row gives Nothing, which CInt
    ''' makes 0, so the result is False.
    ''' </summary>
    Public Function VendorExists(ByRef sVendor As String) As Boolean
        Dim Ret As Boolean
        Dim sCmd As String
        Dim dbconn As New SqlClient.SqlConnection
        Dim dbcomm As SqlClient.SqlCommand
        Dim iVendor As Integer

        dbconn.ConnectionString = sConn
        dbconn.Open()
        sCmd = "Select isnull(Vendor_Id,0) from ap_vendor where Vendor_Code = @vendor_code"
        dbcomm = New SqlClient.SqlCommand(sCmd, dbconn)
        dbcomm.Parameters.AddWithValue("@vendor_code", sVendor)
        iVendor = CInt(dbcomm.ExecuteScalar())
        If iVendor = 0 Then
            Ret = False
        Else
            Ret = True
        End If
        dbconn.Close()
        dbconn.Dispose()
        Return Ret
    End Function

    ''' <summary>
    ''' Top 1 takes one row when several product lines share a code. The result depends only on
    ''' whether that row's id is nonzero, and no row gives 0 and False.
    ''' </summary>
    Public Function ProdExists(ByRef sProd As String) As Boolean
        Dim Ret As Boolean
        Dim sCmd As String
        Dim dbconn As New SqlClient.SqlConnection
        Dim dbcomm As SqlClient.SqlCommand
        Dim iProd As Integer

        dbconn.ConnectionString = sConn
        dbconn.Open()
        sCmd = "Select top 1 isnull(Product_Line_Id,0) from IN_Product_Line where Product_Line_Code = @prod"
        dbcomm = New SqlClient.SqlCommand(sCmd, dbconn)
        dbcomm.Parameters.AddWithValue("@prod", sProd)
        iProd = CInt(dbcomm.ExecuteScalar())
        If iProd = 0 Then
            Ret = False
        Else
            Ret = True
        End If
        dbconn.Close()
        dbconn.Dispose()
        Return Ret
    End Function

    ''' <summary>
    ''' Creates a product line through the Product_Line_ADD stored procedure, using the code as its
    ''' description too and passing "N" for inactive.
    ''' </summary>
    Public Sub SaveProd(ByRef sProd As String)
        Dim dbconn As New SqlClient.SqlConnection
        dbconn.ConnectionString = sConn
        dbconn.Open()
        Dim myCmd As New SqlCommand
        With myCmd
            .Connection = dbconn
            .CommandText = "Product_Line_ADD"
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@product_line_code", sProd)
            .Parameters.AddWithValue("@description", sProd)
            .Parameters.AddWithValue("@inactive", "N")
            .ExecuteNonQuery()
        End With
        dbconn.Close()
        myCmd.Dispose()
        dbconn.Dispose()
    End Sub

    ''' <summary>
    ''' Decides whether a mapped field has a value to apply. It gives False when the mapper is not
    ''' set to update, and otherwise, unless bBlanksOK is set, False when both Source and
    ''' DefaultEntry are empty or one space. Example: Source "" with DefaultEntry " " gives False,
    ''' while Source "  " (two spaces) gives True, since only those two exact forms count as blank.
    ''' </summary>
    Public Function DataExists(ByRef fm As FieldMapper, Optional ByRef bBlanksOK As Boolean = False) As Boolean
        If fm.UpdateIt = False Then Return False
        If bBlanksOK = False Then
            Dim sSrc As String = fm.Source
            Dim sDef As String = fm.DefaultEntry
            If (sSrc = "" Or sSrc = " ") And (sDef = "" Or sDef = " ") Then Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Only items whose type is not flagged recurring count. A code that exists only under a
    ''' recurring type gives False, as does a code with no row, because CInt(Nothing) is 0.
    ''' </summary>
    Public Function ItemExists(ByRef strItemCode As String) As Boolean
        Dim icheck As Integer
        Dim sCmd As String

        Dim dbconn As New SqlConnection
        dbconn.ConnectionString = sConn
        dbconn.Open()

        sCmd = "Select isnull(ai.item_id,0) from AR_Item ai inner join SS_Item_Type si on ai.Item_Type_Id = si.Item_Type_Id where ai.Item_Code = @item and si.Is_Recurring <> 'Y'"

        Dim dbcomm As New SqlCommand(sCmd, dbconn)
        dbcomm.Parameters.AddWithValue("@item", strItemCode)
        icheck = CInt(dbcomm.ExecuteScalar())
        If icheck = 0 Then
            ItemExists = False
        Else
            ItemExists = True
        End If
        dbconn.Close()
        dbconn.Dispose()

    End Function
    ''' <summary>
    ''' Reads the first row for setup id 1. Track_Stock_Quantity "Y" turns stock tracking on, and
    ''' any other value turns it off.
    ''' </summary>
    Public Sub GetInSetup()
        Dim sCmd As String
        Dim dbconn As New SqlConnection
        dbconn.ConnectionString = sConn
        dbconn.Open()

        sCmd =
            "Select ins.Track_Stock_Quantity, inw.Warehouse_Code, sscm.Description" & vbCr & vbLf &
            "From IN_Setup ins inner join IN_Warehouse inw on ins.Warehouse_Id = inw.Warehouse_Id" & vbCr & vbLf &
            "inner join SS_Costing_Method sscm on ins.Default_Costing_Method_Id = sscm.Costing_Method_Id" & vbCr & vbLf &
            "Where Setup_Id = 1"
        Dim dbcomm As New SqlCommand(sCmd, dbconn)
        Dim dr As SqlDataReader = dbcomm.ExecuteReader

        dr.Read()
        sDefWhse = dr.Item("Warehouse_Code")
        If dr.Item("Track_Stock_Quantity") = "Y" Then
            bStockTrack = True
        Else
            bStockTrack = False
        End If
        sCostingMethod = dr.Item("Description")
        dr.Close()
        dbconn.Close()
        dbconn.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the part code for a vendor or manufacturer part number, or "" when nothing matches
    ''' or the query fails. sCmd "Vendor" searches vendor part numbers, and any other value searches
    ''' manufacturer part codes. A supplier code narrows the search to that vendor's supplier
    ''' records or to that manufacturer; without one, the part's own column is used. When several
    ''' rows match, the first row read is returned.
    ''' </summary>
    Public Function GetPartCode(ByRef sCmd As String, ByRef sVendorPart As String, Optional ByRef sSupplier As String = "") As String
        Dim dbconn As New SqlConnection
        dbconn.ConnectionString = sConn
        dbconn.Open()

        Dim sSQL As String

        'Cmd values = Vendor, Manuf
        Try
            If sCmd = "Vendor" Then
                If sSupplier = "" Then
                    sSQL = "select Part_Code from IN_Part where Vendor_Part = @part"
                Else
                    sSQL =
                        "select " & vbCr & vbLf &
                        "p.Part_Code" & vbCr & vbLf &
                        "from IN_Part_Supplier s" & vbCr & vbLf &
                        "inner join IN_Part p on p.Part_Id = s.Part_Id" & vbCr & vbLf &
                        "inner join AP_Vendor v on s.Vendor_Id = v.Vendor_Id" & vbCr & vbLf &
                        "where s.Vendor_Part_Number = @part and v.Vendor_Code = @supplier"
                End If
            Else
                If sSupplier = "" Then
                    sSQL = "select Part_Code from IN_Part where Manufacturer_Part_Code = @part"
                Else
                    sSQL =
                        "select " & vbCr & vbLf &
                        "p.Part_Code" & vbCr & vbLf &
                        "from IN_Part p" & vbCr & vbLf &
                        "inner join IN_Manufacturer m on p.Manufacturer_Id = m.Manufacturer_Id" & vbCr & vbLf &
                        "where p.Manufacturer_Part_Code = @part and m.Manufacturer_Code = @supplier"
                End If
            End If
            Dim dbcmd As New SqlCommand(sSQL, dbconn)
            ' A Nothing part number is sent as "". @supplier is added only when the chosen SQL
            ' refers to it.
            dbcmd.Parameters.AddWithValue("@part", If(sVendorPart, ""))
            If sSupplier <> "" Then dbcmd.Parameters.AddWithValue("@supplier", sSupplier)
            Dim dr As SqlDataReader = dbcmd.ExecuteReader
            'doesn't exist
            If Not dr.Read Then
                Return ""
            End If
            Return dr.Item("Part_Code")
        Catch ex As Exception
            ' An error with this number returns "" silently. Any other error is logged and sets
            ' bErrors before returning "".
            If Not Err.Number = -2147467259 Then
                LAS("WriteLine", "Error in GetPart" & vbCr & vbLf & CStr(Err.Number) & " " & Err.Description)
                bErrors = True
            End If
            Return ""
        Finally
            ' Finally runs on every return path, including the returns inside the Try, so the
            ' connection is released whichever branch ends the call.
            dbconn.Close()
            dbconn.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Flattens text for output. VB Trim strips only spaces, then CR becomes a space, LF is dropped
    ''' and | becomes a space, and the result is cut to chklen characters. Example: "A|B" &amp;
    ''' vbCrLf &amp; "C" with chklen 4 becomes "A B C", then is cut to "A B ". Because trimming
    ''' comes first, a trailing CR ends up as a trailing space. chklen must not be negative, or
    ''' Substring throws.
    ''' </summary>
    Public Function FieldPrep(ByVal chkstr As String, ByVal chklen As Integer) As String
        chkstr = Trim(chkstr)
        chkstr = chkstr.Replace(vbCr, " ")
        chkstr = chkstr.Replace(vbLf, "")
        chkstr = chkstr.Replace("|", " ")
        If chkstr.Length > chklen Then
            Return chkstr.Substring(0, chklen)
        Else
            Return chkstr
        End If
    End Function
    ''' <summary>
    ''' Removes every character outside the class. Inside the VB string "" is one quote, so the
    ''' class keeps word characters, period, @, comma, and the range from space to double quote
    ''' (space, !, "). A hyphen is not in the set. Example: "a-b!c#" becomes "ab!c".
    ''' </summary>
    Public Function CleanInput(ByVal strIn As String) As String

        Return Regex.Replace(strIn, "[^\w\.@\,\ -""]", "")
    End Function
End Module
