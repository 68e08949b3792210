''' <summary>
''' Creates an inventory record for one part in one warehouse by calling the Inventory_ADD stored
''' procedure. The caller first fills the write-only properties Warehouse_Code, Part_Id,
''' StandardCost and Connection, which must already be open. The caller then calls Add, which
''' returns the new record's id taken from the procedure's output parameter.
''' </summary>
Public Class clWarehouse

    Private sWarehouse_Code As String
    Private iPart_Id As Integer
    Private iInventory_Id As Integer
    Private dStandardCost As Decimal

    Private aConnection As SqlClient.SqlConnection

    WriteOnly Property Warehouse_Code() As String
        Set(value As String)
            sWarehouse_Code = value
        End Set
    End Property

    WriteOnly Property Part_Id() As Integer
        Set(value As Integer)
            iPart_Id = value
        End Set
    End Property

    ReadOnly Property Inventory_Id() As Integer
        Get
            Return iInventory_Id
        End Get
    End Property

    WriteOnly Property StandardCost() As Decimal
        Set(value As Decimal)
            dStandardCost = value
        End Set
    End Property

    WriteOnly Property Connection() As SqlClient.SqlConnection
        Set(value As SqlClient.SqlConnection)
            aConnection = value
        End Set
    End Property

    Public Function Add() As Integer
        Dim aCmd As New SqlClient.SqlCommand
        aCmd.Connection = aConnection
        aCmd.CommandText = "Inventory_ADD"
        aCmd.CommandType = System.Data.CommandType.StoredProcedure

        aCmd.Parameters.AddWithValue("@warehouse_code", sWarehouse_Code)
        aCmd.Parameters.AddWithValue("@part_id", iPart_Id)
        ' Every stock quantity, stock value, location and pending transfer starts at zero or an
        ' empty string; only the warehouse, part and standard cost come from the caller.
        aCmd.Parameters.AddWithValue("@on_hand_new", 0)
        aCmd.Parameters.AddWithValue("@on_hand_used", 0)
        aCmd.Parameters.AddWithValue("@committed_qty", 0)
        aCmd.Parameters.AddWithValue("@on_order_qty", 0)
        aCmd.Parameters.AddWithValue("@out_for_repair", 0)
        aCmd.Parameters.AddWithValue("@minimum_qty", 0)
        aCmd.Parameters.AddWithValue("@maximum_qty", 0)
        aCmd.Parameters.AddWithValue("@value_on_hand", 0)
        aCmd.Parameters.AddWithValue("@location_1", "")
        aCmd.Parameters.AddWithValue("@location_2", "")
        aCmd.Parameters.AddWithValue("@location_3", "")
        aCmd.Parameters.AddWithValue("@standard_cost", dStandardCost)
        aCmd.Parameters.AddWithValue("@pending_xtfr_in", 0)
        aCmd.Parameters.AddWithValue("@pending_xtfr_out", 0)
        ' The zero is only a placeholder: marking the parameter as Output lets the procedure write
        ' the new id into it, which is read after ExecuteNonQuery; a DBNull there would make CInt
        ' throw.
        aCmd.Parameters.AddWithValue("@inventory_id", 0)

        aCmd.Parameters("@inventory_id").Direction = System.Data.ParameterDirection.Output
        aCmd.ExecuteNonQuery()

        Return CInt(aCmd.Parameters("@inventory_id").Value)
    End Function

End Class
