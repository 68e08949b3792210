' Starts the update program and provides its shared logging, value-conversion and setup-lookup
' helpers. Main reads the /d and /v switches, opens a log file, sets the SQL login fields, then
' shows a splash form, a wizard form and a main map form in turn, and closes the log when it
' finishes or fails. LAS is the single logging path: it writes each message to the log file,
' echoes it to a debug window in debug mode, and holds text in a buffer until the map form exists.
' The remaining helpers parse a connection string, coerce loose values, read a registry value and
' query two setup tables through sConn.
Imports Microsoft.Win32
Imports System.Data.SqlClient

Module Module1
    Public sFile As String
    Public sTable As String
    Public sClientKey As String
    Public sVersion As String
    Public sPSAquery As String
    Public asData() As String
    Public bPSA As Boolean = False
    Public bDebug As Boolean = False
    Public bVerbose As Boolean = False
    Public bErrors As Boolean = False
    Public mapFile As String
    Public ErrorLog As System.IO.StreamWriter
    Public sStatus As String
    Public LogFile As String

    ''' <summary>
    ''' Tells LAS whether mainmap can take log text yet; until Main creates the form, messages
    ''' collect in logbuffer.
    ''' </summary>
    Dim bMainmapexists As Boolean = False
    Dim logbuffer As String = ""

    Public Structure tSupplier
        Dim ID As Integer
        Dim Code As String
        Dim Part As String
        Dim Cost As Decimal
        Dim Primary As String
        Dim List As Decimal
    End Structure

    Dim mainmap As frmMap2


    Sub Main()
        ' Set only after ErrorLog opens, so the Finally block never closes a writer that was never
        ' created.
        Dim bGoodstart As Boolean = False
        Dim Company As String

        Try
            ' Grab the command line arguments
            For Each s As String In My.Application.CommandLineArgs
                ' Matches are exact and case-sensitive after trimming, so "/D" or "-d" leaves the
                ' flag off.
                If s.Trim = "/d" Then bDebug = True
                If s.Trim = "/v" Then bVerbose = True
            Next

            ' Start the log file
            LogFile = Application.UserAppDataPath & "\UpdateLog.txt"
            ' FileMode.Create replaces the previous run's log, and FileShare.ReadWrite lets other
            ' programs read the file while it is still open.
            Dim fsLog = New IO.FileStream(LogFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.ReadWrite)
            ErrorLog = New System.IO.StreamWriter(fsLog)
            bGoodstart = True
            LAS("WriteLine", "Application started " & Now)
            sVersion = "PartsUpdate ver. " & My.Application.Info.Version.ToString
            LAS("WriteLine", sVersion)
            LAS("Writeline", "Debug = " & bDebug.ToString)
            LAS("Writeline", "Verbose = " & bVerbose.ToString)

            ' Runs before any form opens, so sServerLogin and sServerPwd are already set for later
            ' steps.
            GetPassword()

            bPSA = False    ' may change this in later versions
            mapFile = ""

            '================================================start the splash form
            Dim oSplash As New frmSplash
            oSplash.Text = sVersion
            oSplash.ShowDialog()

            If oSplash.bOK = False Then
                LAS("WriteLine", "User cancelled at Splash  screen.")
                ErrorLog.Close()
                ErrorLog.Dispose()
                Exit Sub
            End If
            ' The splash checkboxes can only switch a flag on; a switch given on the command line
            ' stays on whatever the user picks.
            If bDebug = False And oSplash.chkDebug.Checked = True Then
                bDebug = True
                LAS("Writeline", "Debug chosen at splash screen.")
            End If
            If bVerbose = False And oSplash.chkVerbose.Checked = True Then
                bVerbose = True
                LAS("Writeline", "Verbose chosen at splash screen.")
            End If
            oSplash.Close()


            ' =============================================================================pass to What form
            Dim oWhatform As New WizardForm
            oWhatform.Text = sVersion
            oWhatform.ShowDialog()
            Company = oWhatform.company
            oWhatform.Close()

            '===========================================================================WHAT to DO form open
            mainmap = New frmMap2
            bMainmapexists = True   ' lets the LAS know it can write to the textbox screen now
            ' Copies everything LAS buffered before this form existed, so the on-screen log starts
            ' with the same lines as the file.
            mainmap.txtLog.Text = logbuffer
            mainmap.Text = sVersion & "  Company:  " & Company
            mainmap.ShowDialog()

        Catch
            ' Any exception from the forms or from log setup ends up here; the program then shuts
            ' down after the Finally block.
            MsgBox("Error: " & Err.Number.ToString & " - " & Err.Description)
        Finally
            If bGoodstart = True Then
                ErrorLog.Close()
                ErrorLog.Dispose()
            End If
        End Try
    End Sub

    Public Sub MakePSAconn(ByRef sSo As String)
        Dim n As Short

        LAS("WriteLine", "Beginning PSA Parse :" & sSo)
        ' A ";" is put in front so that "Data Source" at the very start is found, and n then
        ' points to the same spot in the original string.
        n = (";" & sSo).ToUpper.IndexOf(";DATA SOURCE")
        If n = -1 Then
            MsgBox("Can't parse PSA connection.")
            End
        Else
            ' Keeps the text from "Data Source" on: "Provider=x;Data Source=srv;..." becomes "Data
            ' Source=srv;...", and a string that starts with "Data Source" stays as it is.
            sSo = sSo.Substring(n)
        End If
        n = sSo.ToUpper.IndexOf("OLE DB")
        If n > -1 Then
            ' Cuts the "OLE DB" part and the two characters before it: "Data Source=srv; OLE DB
            ' Services=-2" has n = 17 and becomes "Data Source=srv".
            sSo = sSo.Substring(0, n - 2)
        End If
        LAS("WriteLine", "Final PSA Parse: " & sSo)
        ' The result is stored in sPSAconn, and because sSo is ByRef the caller's string is left
        ' holding it too.
        sPSAconn = sSo

    End Sub

    Public Function IntVal(ByRef vValue As Object, ByRef sPart As String, ByRef sField As String) As Integer
        ' This attempts to return an integer even if it is fed a non numeric
        vValue = vValue & ""
        If IsNumeric(vValue) Then
            ' CInt rounds to the nearest whole number, with halves going to even: "12.6" gives 13
            ' and "12.5" gives 12, while "abc" gives 0.
            Return CInt(vValue)
        Else
            Return 0
        End If
    End Function

    Public Function CurVal(ByRef vValue As Object, ByRef sPart As String, ByRef sField As String) As Decimal
        ' This attempts to return a decimal even if it is fed a non numeric
        vValue = vValue & ""
        If IsNumeric(vValue) Then
            Return CDec(vValue)
        Else
            Return 0
        End If
    End Function

    Public Function DblVal(ByRef vValue As Object, ByRef sPart As String, ByRef sField As String) As Double
        ' This attempts to return a double even if it is fed a non numeric
        vValue = vValue & ""
        If IsNumeric(vValue) Then
            Return CDbl(vValue)
        Else
            Return 0
        End If
    End Function

    Public Function chkVal(ByRef vValue As String, ByRef sPart As String, ByRef sField As String) As String
        ' This attempts to return a YN even if it is fed a non numeric
        vValue = vValue & ""
        ' The comparison ignores case, so "y" returns "Y"; anything other than Y or N is logged
        ' and returns "N".
        If vValue.ToUpper = "Y" Then
            Return "Y"
        ElseIf vValue.ToUpper = "N" Then
            Return "N"
        Else
            LAS("WriteLine", sPart & " has a value of the wrong type in field " & sField & ". Expected a Y/N, read " & vValue)
            Return "N"
        End If
    End Function


    Public strConnectionString As String
    Public sServerLogin As String
    Public sServerPwd As String
    Public sConn As String
    Public sPSAconn As String
    Public bConnected As Boolean

    Public Function HasBarcoding() As Boolean
        Using connection As New SqlConnection()
            connection.ConnectionString = sConn
            connection.Open()
            Dim sql As String = "SELECT In_Process FROM SS_Setup_Modules WHERE Setup_Id = 1"
            Dim command As New SqlCommand(sql, connection)
            Dim obj As Object = command.ExecuteScalar()
            ' The single In_Process value is scanned for the letter B in any case, so "ab" gives
            ' True and "AC" gives False.
            Dim s As String = CStr(obj)
            Dim n = s.ToUpper.IndexOf("B")
            If n = -1 Then
                HasBarcoding = False
            Else
                HasBarcoding = True
            End If

            connection.Close()
        End Using

    End Function

    Public Function UsingStandardCosting() As Boolean
        Using connection As New SqlConnection()
            connection.ConnectionString = sConn
            connection.Open()
            Dim sql As String = "select Default_Costing_Method_Id from IN_Setup"
            Dim command As New SqlCommand(sql, connection)
            ' ExecuteScalar reads the first column of the first row; only a value of 2 gives True.
            Dim i As Integer = CInt(command.ExecuteScalar)
            If i = 2 Then
                UsingStandardCosting = True
            Else
                UsingStandardCosting = False
            End If

            connection.Close()
        End Using

    End Function
    ' ----------------------------------------------------------------------From PSA code: GetRegSetting
    Public Function GetRegSetting(ByRef Name As String, Optional ByRef KeyHandle As Object = Nothing, Optional ByRef Key As Object = Nothing, Optional ByRef SubKey As Object = Nothing, Optional ByRef Reserved As Object = Nothing, Optional ByRef DefaultValue As Object = Nothing) As Object
        ' KeyHandle : Registry key  ;  Not Used, for backwards compatibility
        ' Key       : Not Used, for backwards compatibility
        ' SubKey    : Registry subkey
        ' Reserved  : Not Used, for backwards compatibility
        ' Name      : The name of registry entry
        ' DefaultValue : Not Used, for backwards compatibility
        Dim s As String
        Dim R As RegistryKey

        ' Only Name and SubKey are used, and the lookup is always under HKEY_LOCAL_MACHINE.
        R = Registry.LocalMachine.OpenSubKey(SubKey)
        ' A missing subkey or value name gives "".
        If R Is Nothing Then Return ""
        s = R.GetValue(Name, "")
        R.Close()
        R = Nothing
        GetRegSetting = s

    End Function

    ''' <summary>
    ''' Fills the module-level login fields; this is the only place in this module that sets them.
    ''' </summary>
    Private Sub GetPassword()
        '-------------------------------------------------------
        ' Sets the SQL login used by the program
        '-------------------------------------------------------
        Const userName As String = "SedonaUser"
        Const pwd As String = "<password>"

        sServerLogin = userName
        sServerPwd = pwd

    End Sub

    ''' <summary>
    ''' Returns the text before the first "=": "Path=C:\x" gives "Path", and a line with no "="
    ''' gives "".
    ''' </summary>
    Private Function INI_parse_key(ByRef sEntry As String) As String
        Dim n As Integer
        Dim s As String
        n = sEntry.IndexOf("=")
        If n > -1 Then
            s = sEntry.Substring(0, n)
        Else
            s = ""
        End If
        Return s
    End Function
    ''' <summary>
    ''' Returns everything after the first "=", so "A=b=c" gives "b=c".
    ''' </summary>
    Private Function INI_parse_data(ByRef sEntry As String) As String
        Dim n As Integer
        Dim s As String
        n = sEntry.IndexOf("=")
        If n > -1 Then
            s = sEntry.Substring(n + 1)
        Else
            s = ""
        End If
        Return s
    End Function

    ''' <summary>
    ''' ErrorLog must already be open, since every call writes to it; Main opens it before its first
    ''' LAS call.
    ''' </summary>
    Public Sub LAS(ByVal sType As String, ByVal sMsg As String)
        ' sType of WRITE puts no line feed, WRITELINE adds one
        If bDebug = True Then
            DebugWindow.Show()
            DebugWindow.txtDebugOutput.Text = DebugWindow.txtDebugOutput.Text & sMsg & Chr(13) & Chr(10)
            DebugWindow.txtDebugOutput.SelectionStart = DebugWindow.txtDebugOutput.Text.Length - 1
            DebugWindow.txtDebugOutput.SelectionLength = 1
            Application.DoEvents()
        End If
        ' Only "write" in any case leaves off the line break; any other value, such as
        ' "Writeline", ends the line.
        If sType.ToLower = "write" Then
            ErrorLog.Write(sMsg)
            If bMainmapexists = True Then
                mainmap.txtLog.Text = mainmap.txtLog.Text & sMsg
            Else
                logbuffer = logbuffer & sMsg
            End If
        Else
            ErrorLog.WriteLine(sMsg)
            If bMainmapexists = True Then
                mainmap.txtLog.Text = mainmap.txtLog.Text & sMsg & Chr(13) & Chr(10)
            Else
                logbuffer = logbuffer & sMsg & Chr(13) & Chr(10)
            End If
        End If
        ' Moving the caret to the end and scrolling keeps the newest message in view.
        If bMainmapexists = True Then
            mainmap.txtLog.SelectionStart = mainmap.txtLog.TextLength
            mainmap.txtLog.SelectionLength = 0
            mainmap.txtLog.ScrollToCaret()
        End If
        ' Flushing after each message keeps the file up to date even if the program stops
        ' abruptly.
        ErrorLog.Flush()
    End Sub
End Module
