' Holds one manufacturer record and reads or writes it in the IN_Manufacturer table through the
' SqlConnection the caller assigns, which must already be open. Exists looks up the id by code and
' stores it on the object, and Add passes the code, description and inactive flag to the
' Manufacturer_ADD stored procedure.
Imports System.Data
Imports System.Data.SqlClient

Public Class clMan
    Public Property Manufacturer_Code As String
    Public Property Description As String
    Public Property Inactive As String
    Public Property Manufacturer_Id As Integer
    Public Property Connection As SqlConnection
    ''' <summary>
    ''' Check to see if manufacturer exists
    ''' </summary>
    ''' <returns>Manufacturer_Id</returns>
    Public Function Exists(Optional ByVal sManufacturer_Code As String = "") As Integer
        ' An empty or missing argument keeps the code already set on the object.
        If Not String.IsNullOrEmpty(sManufacturer_Code) Then Me.Manufacturer_Code = sManufacturer_Code
        Dim sSQL As String = "Select isnull(Manufacturer_Id,0) from IN_Manufacturer where Manufacturer_Code = @mc"
        Dim cmd As New SqlCommand(sSQL, Me.Connection)
        cmd.Parameters.AddWithValue("@mc", Me.Manufacturer_Code)
        ' When no row matches, ExecuteScalar returns Nothing and CInt turns it into 0, so a result
        ' of 0 means the code was not found.
        Me.Manufacturer_Id = CInt(cmd.ExecuteScalar)
        Return Me.Manufacturer_Id
    End Function
    ''' <summary>
    ''' Insert New Manufacturer
    ''' </summary>
    Public Sub Add()
        Dim cmd As New SqlCommand
        cmd.Connection = Connection
        cmd.CommandText = "Manufacturer_ADD"
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@manufacturer_code", Me.Manufacturer_Code)
        cmd.Parameters.AddWithValue("@description", Me.Description)
        cmd.Parameters.AddWithValue("@inactive", Me.Inactive)
        cmd.ExecuteNonQuery()
    End Sub
End Class
