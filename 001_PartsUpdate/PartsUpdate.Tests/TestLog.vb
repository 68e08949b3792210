''' <summary>
''' LAS writes every message to Module1.ErrorLog, so each test that reaches it opens one first.
''' </summary>
Module TestLog
    Sub Open()
        If ErrorLog Is Nothing Then
            ErrorLog = New StreamWriter(Path.Combine(Path.GetTempPath(), "PartsUpdate.Tests.log"))
        End If
    End Sub
End Module
