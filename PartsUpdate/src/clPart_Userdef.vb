' Loads, inserts and updates the one set of user-defined fields attached to a part: three table
' codes, five text values, two money values, five check strings and two dates. Every method runs
' its command on the caller's Connection, which must already be open. GetUserdef reads by part
' code, AddUserdef inserts by Part_Id and captures the new key, and UpdateUserdef rewrites by
' Userdef_Id. So Userdef_Id must first come from GetUserdef, AddUserdef or Get_Userdef_rec_Id.
' Clear restores the same defaults the constructor applies.
Imports System.Data.SqlClient

Public Class clPart_Userdef
    Public Property Part_Code As String
    ''' <summary>
    ''' Only AddUserdef sends Part_Id, and GetUserdef never sets it, so the caller must assign it
    ''' before adding.
    ''' </summary>
    Public Property Part_Id As Integer
    ''' <summary>
    ''' Key of the user-defined row: 0 after Clear, and the row UpdateUserdef targets.
    ''' </summary>
    Public Property Userdef_Id As Integer
    Public Property Table1Code As String
    Public Property Table2Code As String
    Public Property Table3Code As String
    Public Property Text1 As String
    Public Property Text2 As String
    Public Property Text3 As String
    Public Property Text4 As String
    Public Property Text5 As String
    Public Property Money1 As Decimal
    Public Property Money2 As Decimal
    Public Property Check1 As String
    Public Property Check2 As String
    Public Property Check3 As String
    Public Property Check4 As String
    Public Property Check5 As String
    Public Property Date1 As Date
    Public Property Date2 As Date
    Public Property Connection As SqlConnection

    Public Sub New()
        Clear()
    End Sub

    ''' <summary>
    ''' Resets only the field values and the key. Part_Code, Part_Id and Connection keep what they
    ''' hold, so an object can be cleared and reloaded for the same part.
    ''' </summary>
    Public Sub Clear()
        Userdef_Id = 0
        Table1Code = "N/A"
        Table2Code = "N/A"
        Table3Code = "N/A"
        Text1 = ""
        Text2 = ""
        Text3 = ""
        Text4 = ""
        Text5 = ""
        Money1 = 0D
        Money2 = 0D
        Check1 = "N"
        Check2 = "N"
        Check3 = "N"
        Check4 = "N"
        Check5 = "N"
        ' OLE Automation date zero stands for an unset date, and AddUserdef sends it as-is if the
        ' caller sets nothing.
        Date1 = Date.FromOADate(0)
        Date2 = Date.FromOADate(0)
    End Sub

    ''' <summary>
    ''' Runs the GET procedure for one part code and copies only the first returned row into the
    ''' properties.
    ''' </summary>
    Public Sub GetUserdef(ByVal uPart_Code As String)
        Dim oCommand As New SqlClient.SqlCommand
        oCommand.Connection = Connection
        oCommand.CommandText = "Part_UserDefs_GET"
        oCommand.CommandType = CommandType.StoredProcedure
        oCommand.Parameters.AddWithValue("@part_code", uPart_Code)

        Dim Reader As SqlClient.SqlDataReader
        Dim bGot As Boolean

        Reader = oCommand.ExecuteReader
        Try
            bGot = Reader.Read
            ' With no row, nothing is cleared and the fields keep their previous values. Call
            ' Clear first so data from an earlier part does not carry over.
            If bGot Then
                ' A NULL column arrives as DBNull and makes its CInt, CStr, CDec or CDate
                ' conversion throw. The Finally still closes the reader.
                Userdef_Id = CInt(Reader("Part_Userdef_Id"))
                Table1Code = CStr(Reader("Userdef_1_Code"))
                Table2Code = CStr(Reader("Userdef_2_Code"))
                Table3Code = CStr(Reader("Userdef_3_Code"))
                Text1 = CStr(Reader("Text1"))
                Text2 = CStr(Reader("Text2"))
                Text3 = CStr(Reader("Text3"))
                Text4 = CStr(Reader("Text4"))
                Text5 = CStr(Reader("Text5"))
                Money1 = CDec(Reader("Money1"))
                Money2 = CDec(Reader("Money2"))
                Check1 = CStr(Reader("Check1"))
                Check2 = CStr(Reader("Check2"))
                Check3 = CStr(Reader("Check3"))
                Check4 = CStr(Reader("Check4"))
                Check5 = CStr(Reader("Check5"))
                Date1 = CDate(Reader("Date_1"))
                Date2 = CDate(Reader("Date_2"))
            End If

            ' Part_Code is recorded whether or not a row was found.
            Part_Code = uPart_Code
        Finally
            Reader.Close()
        End Try
        oCommand.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts a new row for Part_Id with the current field values and keeps the key the procedure
    ''' hands back.
    ''' </summary>
    Public Sub AddUserdef()
        Dim oCommand As New SqlClient.SqlCommand
        oCommand.Connection = Connection
        oCommand.CommandText = "Part_UserDef_ADD"
        oCommand.CommandType = CommandType.StoredProcedure
        oCommand.Parameters.AddWithValue("@part_id", Part_Id)
        oCommand.Parameters.AddWithValue("@table1_code", Table1Code)
        oCommand.Parameters.AddWithValue("@table2_code", Table2Code)
        oCommand.Parameters.AddWithValue("@table3_code", Table3Code)
        oCommand.Parameters.AddWithValue("@text1", Text1)
        oCommand.Parameters.AddWithValue("@text2", Text2)
        oCommand.Parameters.AddWithValue("@text3", Text3)
        oCommand.Parameters.AddWithValue("@text4", Text4)
        oCommand.Parameters.AddWithValue("@text5", Text5)
        oCommand.Parameters.AddWithValue("@money1", Money1)
        oCommand.Parameters.AddWithValue("@money2", Money2)
        oCommand.Parameters.AddWithValue("@check1", Check1)
        oCommand.Parameters.AddWithValue("@check2", Check2)
        oCommand.Parameters.AddWithValue("@check3", Check3)
        oCommand.Parameters.AddWithValue("@check4", Check4)
        oCommand.Parameters.AddWithValue("@check5", Check5)
        oCommand.Parameters.AddWithValue("@date1", Date1)
        oCommand.Parameters.AddWithValue("@date2", Date2)

        ' The 0 makes AddWithValue type the parameter as int. The Output direction lets the
        ' procedure return the new key, which is read after execution.
        oCommand.Parameters.AddWithValue("@part_userdef_id", 0)
        oCommand.Parameters("@part_userdef_id").Direction = ParameterDirection.Output

        Dim bDone As Boolean = CBool(oCommand.ExecuteNonQuery())
        Userdef_Id = CInt(oCommand.Parameters("@part_userdef_id").Value)

    End Sub

    ''' <summary>
    ''' Finds a part's row key by Part_Id, stores it in Userdef_Id and returns it. With no row,
    ''' ExecuteScalar returns Nothing and CInt turns that into 0. The isnull only covers a row whose
    ''' key is NULL.
    ''' </summary>
    Public Function Get_Userdef_rec_Id(ByVal uPart_Id As Integer) As Integer
        Dim sSQL As String
        sSQL = "select top 1 isnull(Part_Userdef_Id,0) from IN_Part_Userdef where Part_Id = @part_id"
        Dim oCommand As New SqlClient.SqlCommand(sSQL, Connection)
        oCommand.Parameters.AddWithValue("@part_id", uPart_Id)
        Userdef_Id = CInt(oCommand.ExecuteScalar)
        Return Userdef_Id
    End Function

    ''' <summary>
    ''' Rewrites every field of the row named by Userdef_Id. Part_Id and Part_Code are not sent, so
    ''' the row stays attached to its part.
    ''' </summary>
    Public Sub UpdateUserdef()
        Dim oCommand As New SqlClient.SqlCommand
        oCommand.Connection = Connection
        oCommand.CommandText = "Part_Userdef_UPD"
        oCommand.CommandType = CommandType.StoredProcedure
        oCommand.Parameters.AddWithValue("@part_userdef_id", Userdef_Id)
        oCommand.Parameters.AddWithValue("@table1_code", Table1Code)
        oCommand.Parameters.AddWithValue("@table2_code", Table2Code)
        oCommand.Parameters.AddWithValue("@table3_code", Table3Code)
        oCommand.Parameters.AddWithValue("@text1", Text1)
        oCommand.Parameters.AddWithValue("@text2", Text2)
        oCommand.Parameters.AddWithValue("@text3", Text3)
        oCommand.Parameters.AddWithValue("@text4", Text4)
        oCommand.Parameters.AddWithValue("@text5", Text5)
        oCommand.Parameters.AddWithValue("@money1", Money1)
        oCommand.Parameters.AddWithValue("@money2", Money2)
        oCommand.Parameters.AddWithValue("@check1", Check1)
        oCommand.Parameters.AddWithValue("@check2", Check2)
        oCommand.Parameters.AddWithValue("@check3", Check3)
        oCommand.Parameters.AddWithValue("@check4", Check4)
        oCommand.Parameters.AddWithValue("@check5", Check5)
        oCommand.Parameters.AddWithValue("@date1", Date1)
        oCommand.Parameters.AddWithValue("@date2", Date2)

        Dim bDone As Boolean = CBool(oCommand.ExecuteNonQuery())
    End Sub


End Class
