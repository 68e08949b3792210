Imports System.Data.SqlClient

''' <summary>
''' LAS writes every message to Module1.ErrorLog, so each test that reaches it opens one first. The
''' database tests use the company database DemoSecurity of the SQL Server stand-in that test.sh
''' starts on 127.0.0.1,14330.
''' </summary>
Module TestHelpers
    Sub Open()
        If ErrorLog Is Nothing Then
            ErrorLog = New StreamWriter(Path.Combine(Path.GetTempPath(), "PartsUpdate.Tests.log"))
        End If
    End Sub

    Function OpenCompany() As SqlConnection
        Open()
        sConn = "Data Source=127.0.0.1,14330;Initial Catalog=DemoSecurity;User ID=QualelixUser;Password=YOUR_DB_PASSWORD"
        Dim connection As New SqlConnection(sConn)
        connection.Open()
        Return connection
    End Function

    Function Scalar(ByVal sql As String, ParamArray values() As Object) As Object
        Using connection = OpenCompany(), command As New SqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function
End Module
