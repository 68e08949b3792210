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

''' <summary>
''' Answers the modal dialogs that a form opens while the action runs: a file dialog gets the path
''' typed into its focused file name box and accepted, and a message box is closed.
''' </summary>
Module Dialogs
    Sub Answer(ByVal sPath As String, ByVal action As Action)
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                    Dim controls = AllControls(dialog)
                    Dim accept = controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Contains("Open") Or b.Text.Contains("Save"))
                    If accept IsNot Nothing Then
                        dialog.ActiveControl.Text = sPath
                        accept.PerformClick()
                    Else
                        dialog.Close()
                    End If
                Next
            End Sub
        timer.Start()
        action()
        timer.Dispose()
    End Sub

    Private Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim result As New List(Of Control)
        For Each child As Control In parent.Controls
            result.Add(child)
            result.AddRange(AllControls(child))
        Next
        Return result
    End Function
End Module
