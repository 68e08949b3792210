' Loads the inventory setup values (account codes, default part item, warehouse, supplier,
' negative-quantity and costing options) from the single row returned by the Setup_IN_Get stored
' procedure. Callers set ActiveConnection to an open SqlConnection and then call Refresh, which
' overwrites every property with that row's values.
Imports System.Data.SqlClient
Friend Class INSetup
    Public Property AssetAccountCode As String

    Public Property OtherCOGSAccountCode As String

    Public Property JobCOGSAccountCode As String

    Public Property ServiceCOGSAccountCode As String

    Public Property PartItemCode As String

    Public Property TrackStockQTY As String

    Public Property Supplier As String

    Public Property Warehouse As String

    Public Property ActiveConnection As SqlConnection

    Public Property TransferAccountCode As String

    Public Property PhysicalAdjustmentAccountCode As String

    Public Property NegQty As Integer

    Public Property UseMaterialHandlers As String

    Public Property PPVAccountCode As String

    Public Property AllowStandardCost As String

    Public Property StdCostDirExp As String

    Public Property CostingMethod As String

    Public Sub Refresh()
        'this proc resets new class from values

        Dim cm As New SqlCommand

        cm.CommandText = "Setup_IN_Get"
        cm.CommandType = CommandType.StoredProcedure
        cm.Connection = Me.ActiveConnection

        ' The reader runs on ActiveConnection, so that connection must already be open when
        ' Refresh is called.
        Dim dr As SqlDataReader = cm.ExecuteReader()

        dr.Read()

        ' Most columns are mapped by position, so the procedure's column order must match these
        ' ordinals; position 6 fills Warehouse and position 7 fills Supplier.
        Me.AssetAccountCode = dr(0).ToString()
        Me.OtherCOGSAccountCode = dr(1).ToString()
        Me.JobCOGSAccountCode = dr(2).ToString()
        Me.ServiceCOGSAccountCode = dr(3).ToString()
        Me.PartItemCode = dr(4).ToString()
        Me.TrackStockQTY = dr(5).ToString()
        Me.Warehouse = dr(6).ToString()
        Me.Supplier = dr(7).ToString()
        Me.TransferAccountCode = dr(8).ToString()
        Me.PhysicalAdjustmentAccountCode = dr(9).ToString()
        ' A DBNull or non-numeric value becomes a string that CInt cannot convert, so Refresh
        ' throws here.
        Me.NegQty = CInt(dr(10).ToString())
        ' This column is read by name rather than by position 11.
        Me.UseMaterialHandlers = dr("Use_Material_Handlers").ToString()
        Me.AllowStandardCost = dr(12).ToString()
        Me.PPVAccountCode = dr(13).ToString()
        Me.StdCostDirExp = dr(14).ToString()
        Me.CostingMethod = dr("Costing_Method").ToString()
        ' The reader must be closed before any other command can run on the same connection.
        dr.Close()

    End Sub

End Class
