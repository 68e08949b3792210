' Runs a three-step wizard. It picks a company database, then a data source, then either an Excel
' sheet, a CSV file or PSA filter criteria, and leaves the choices in shared variables before
' hiding itself. wizStep holds the current step, and nextPanel and previousPanel change it and
' call panelShow, which hides every panel and disables Next before showing the panel for that
' step. Step 1 lists companies read from a master catalog, each tagged with its own connection
' string, and chooseDatabase opens the picked one to check its version. Step 3 either lets the
' user pick a worksheet that MakeCSV later saves as CSV, or filters PSA_Import rows through a
' WHERE clause built by CreateWhere. bOK reports success to whoever showed the form.
Imports System.Data.SqlClient
Imports CalteLin

Public Class WizardForm
    ''' <summary>
    ''' Set True only when a step completes; chooseDatabase also clears it to keep the wizard on
    ''' step 1.
    ''' </summary>
    Public bOK As Boolean
    Dim NumComp As Integer
    ''' <summary>
    ''' Current step, 1 to 3; panelShow reads it and only nextPanel and previousPanel change it.
    ''' </summary>
    Dim wizStep As Integer = 1
    ''' <summary>
    ''' Late-bound Excel objects kept between OpenExcelFile and MakeCSV; oSheet also serves as the
    ''' loop variable of both sheet loops.
    ''' </summary>
    Dim oExcel As Object
    Dim oBook As Object
    Dim oSheet As Object
    ''' <summary>
    ''' Display name of the company chosen in step 1, set only after its database opens.
    ''' </summary>
    Public company As String

    ''' <summary>
    ''' Starts from everything hidden and Next disabled, so each case re-enables only what its step
    ''' allows; in step 1 Next waits for a click in the list, and in the Excel branch of step 3 it
    ''' waits for a sheet selection.
    ''' </summary>
    Private Sub panelShow()
        Panel1db.Visible = False
        Panel2Source.Visible = False
        Panel3Excel.Visible = False
        PanelPSA.Visible = False
        cmdNext.Enabled = False
        Select Case wizStep
            Case 1
                Status.Text = "Select the database you wish to update. (It is highly recommended that all new updates be tested in the Sandbox database.)"
                Panel1db.Visible = True
            Case 2
                Status.Text = "Select the type of source for your data."
                cmdPrevious.Enabled = True
                Panel2Source.Visible = True
                cmdNext.Enabled = True
            Case 3
                If optExcel.Checked Then
                    chooseExcel()
                    If sFile = "" Then
                        previousPanel()
                    ElseIf LCase(sFile.Substring(sFile.Length - 3, 3)) = "csv" Then
                        OpenCsvFile()
                        nextPanel()
                    Else
                        Status.Text = "Select the sheet within the workbook you wish to use."
                        OpenExcelFile()
                        Panel3Excel.Visible = True
                    End If
                ElseIf optPSA.Checked Then
                    ' The dialog is passed sPSAconn after MakePSAconn is called with the step 1
                    ' connection string; making PanelPSA visible then fires its VisibleChanged
                    ' handler, which fills the count and vendor list.
                    Dim f As New CalteLinService
                    MakePSAconn(sConn)
                    Status.Text = "Select the criteria for the parts from PSA you wish to update."
                    f.ShowDialog(sPSAconn, "PSA_Import")
                    PanelPSA.Visible = True
                    cmdNext.Enabled = True
                ElseIf optADI.Checked Then
                    Status.Text = "Select the criteria for the parts from ADI you wish to use."
                End If
        End Select
    End Sub

    ''' <summary>
    ''' At step 3 the form hides with bOK True and its results left in bPSA, sFile, sTable and
    ''' sPSAquery; the ADI choice sets nothing beyond bOK.
    ''' </summary>
    Private Sub nextPanel()
        Select Case wizStep
            Case 1
                chooseDatabase()
                ' A database that could not be opened or whose version was refused keeps step 1.
                If Not bOK Then Exit Sub
                wizStep = 2
                panelShow()
            Case 2
                wizStep = 3
                panelShow()
            Case 3
                bPSA = optPSA.Checked
                If optExcel.Checked AndAlso LCase(sFile.Substring(sFile.Length - 3, 3)) <> "csv" Then
                    MakeCSV()
                ElseIf optPSA.Checked Then
                    ' CreateWhere returns "" when no filter is set, leaving the query unfiltered.
                    sPSAquery = "Select * From PSA_Import " & CreateWhere()
                ElseIf optADI.Checked Then
                End If
                bOK = True
                Me.Hide()
        End Select
    End Sub
    ''' <summary>
    ''' Step 1 has no case, so Previous does nothing there even if it was left enabled from step 2.
    ''' </summary>
    Private Sub previousPanel()
        Select Case wizStep
            Case 2
                wizStep = 1
                panelShow()
            Case 3
                ' A workbook opened in step 3 is closed with its Excel before the source is chosen
                ' again.
                If oExcel IsNot Nothing Then
                    oExcel.Quit()
                    oExcel = Nothing
                End If
                wizStep = 2
                panelShow()
        End Select
    End Sub

    ''' <summary>
    ''' The connection is opened only to prove the database is reachable and to read its version. It
    ''' is closed in Finally, and sConn keeps the chosen string even when the choice is refused.
    ''' </summary>
    Private Sub chooseDatabase()
        Dim command As New SqlCommand
        Dim dr As SqlDataReader = Nothing
        Dim cnn As New SqlConnection
        Try
            cmdNext.Enabled = False
            ' The Tag holds the connection string built in AddCompany. If no item has focus, this
            ' throws, and the Catch logs it and refuses the choice.
            sConn = lvwDatabases.FocusedItem.Tag
            cnn.ConnectionString = sConn
            cnn.Open()
            company = lvwDatabases.FocusedItem.Text
            LAS("WriteLine", "Selected Company: " & lvwDatabases.FocusedItem.Text)
            LAS("WriteLine", "Connection: " & sConn.Replace("YOUR_DB_PASSWORD", "******"))
            ' bOK is set before the version check and is cleared when the version is rejected or
            ' the check fails.
            bOK = True
            command.Connection = cnn
            command.CommandText = "Select Version from ss_version"
            command.CommandType = CommandType.Text
            dr = command.ExecuteReader
            ' If ss_version has no row, Read returns False and the Item call below throws, which
            ' the Catch treats as a refusal.
            dr.Read()
            LAS("WriteLine", "DB ver: " & dr.Item("Version"))
            If Not VersionCheck(dr.Item("Version")) Then
                LAS("WriteLine", "Not compatible database version!!!")
                MsgBox("Not compatible database version!!!")
                bOK = False
            End If
            dr.Close()
        Catch
            LAS("WriteLine", "Choose Database - " & Err.Number & " " & Err.Description)
            LAS("WriteLine", Replace(sConn, "YOUR_DB_PASSWORD", "******"))
            bOK = False
        Finally
            command.Dispose()
            If Not IsNothing(dr) Then
                dr.Close()
            End If
            cnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' FilterIndex 1 makes CSV the default filter. An empty FileName after the dialog is what makes
    ''' panelShow fall back to step 2.
    ''' </summary>
    Private Sub chooseExcel()
        Dim sTask As String = ""
        Try
            sTask = "Calling open file dialog"
            CD1Open.DefaultExt = "csv"
            CD1Open.Title = "Open"
            CD1Open.Filter = "Comma Seperated Values (*.csv)|*.csv|Excel spreadsheets (*.xls*)|*.xls*"
            CD1Open.FilterIndex = 1
            CD1Open.ShowDialog()
            sFile = CD1Open.FileName
            If sFile = "" Then
                Exit Sub
            End If
            LAS("WriteLine", "Opening " & sFile)
            sTask = "Opening file"
        Catch
            MsgBox(sTask & " " & Err.Number & " " & Err.Description, MsgBoxStyle.Critical)
            LAS("WriteLine", sTask & " " & Err.Number & " " & Err.Description)
        End Try
    End Sub

    Private Function VersionCheck(ByVal sVersion As String) As Boolean
        VersionCheck = False
        On Error GoTo Done
        Dim asVersion() As String = sVersion.Split(".")
        Dim sMajor As String = asVersion(0)
        Dim sMinor As String = asVersion(1)
        Dim nBuild As Integer = asVersion(3)
        If sMajor = "5" And sMinor = "7" And nBuild >= 26 Then
            Return True
        Else
            ' sMinor is compared as a string, so the ordering is by text, not by number.
            If sMajor = "6" And sMinor >= "0" And nBuild >= 1 Then
                VersionCheck = True
            End If
        End If
Done:
    End Function

    ''' <summary>
    ''' Companies are listed before the first panel is drawn.
    ''' </summary>
    Private Sub WizardForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetCompanies()
        panelShow()
    End Sub

    Private Sub lvwDatabases_Click(sender As Object, e As EventArgs) Handles lvwDatabases.Click
        cmdNext.Enabled = True
    End Sub

    Private Sub lvwDatabases_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwDatabases.DoubleClick
        nextPanel()
    End Sub

    ''' <summary>
    ''' Reads the server name through GetRegSetting from a machine-wide setting and adds one list
    ''' item for each row of the master Company table. Any error ends the application.
    ''' </summary>
    Private Sub GetCompanies()
        Dim strServer As String
        Dim connection As SqlConnection
        Dim csb As SqlConnectionStringBuilder
        Dim dr As SqlDataReader

        csb = New SqlConnectionStringBuilder
        Try
            cmdNext.Enabled = False
            cmdPrevious.Enabled = False
            lvwDatabases.Columns.Clear()
            lvwDatabases.Items.Clear()
            lvwDatabases.Columns.Add("Company", "", 350)
            strServer = GetRegSetting("ServerName", Nothing, "HKEY_LOCAL_MACHINE", "SOFTWARE\Qualelix Development Company\Client", Nothing, Nothing)
            Label2.Text = "Connecting to server: " & strServer
            ' DoEvents lets the label repaint before the blocking Open call.
            Application.DoEvents()
            LAS("WriteLine", "Server: " & strServer)
            csb.DataSource = strServer
            csb.InitialCatalog = "QualelixMaster"
            csb.UserID = "QualelixUser"
            csb.Password = "YOUR_DB_PASSWORD"
            strConnectionString = csb.ConnectionString
            connection = New SqlConnection(strConnectionString)
            connection.Open()
            Using cmd = New SqlCommand("select * from Company", connection)
                dr = cmd.ExecuteReader
                Label2.Text = "Connected to server: " & strServer
                Application.DoEvents()
                While dr.Read
                    Dim Name As String = dr.Item("CompanyName").ToString
                    Dim computerName As String = dr.Item("ComputerName").ToString
                    Dim DataSource As String = dr.Item("DataSource").ToString
                    ' Where the column exists, a non-empty ServerInstanceName replaces
                    ' ComputerName as the data source; e.g. ComputerName "SRV1" with
                    ' ServerInstanceName "SRV1\SQL" connects to "SRV1\SQL".
                    If HasColumn(dr, "ServerInstanceName") Then
                        Dim serverInstanceName = dr.Item("ServerInstanceName").ToString
                        If serverInstanceName <> "" Then
                            computerName = serverInstanceName
                        End If
                    End If
                    AddCompany(Name, computerName, DataSource)
                End While
            End Using
            connection.Close()
        Catch
            LAS("WriteLine", "List Databases " & Err.Number & " " & Err.Description)
            MsgBox("List Databases " & Err.Number & " " & Err.Description)
            End
        End Try
    End Sub
    ''' <summary>
    ''' Compares field names case-insensitively, so "serverinstancename" also matches; returns False
    ''' when the reader has no such field.
    ''' </summary>
    Private Function HasColumn(ByVal dr As SqlDataReader, ByVal column As String)
        HasColumn = False

        For count As Integer = 0 To dr.FieldCount - 1
            If dr.GetName(count).Equals(column, StringComparison.InvariantCultureIgnoreCase) Then
                HasColumn = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Each company becomes one list item whose Tag holds a connection string to that company's
    ''' catalog on the given server; chooseDatabase reads it back from the focused item.
    ''' </summary>
    Private Sub AddCompany(sCompName As String, sServer As String, sCat As String)
        'Build sqlconnectionstrubg
        Dim sConnString As String
        Dim lvw As ListViewItem
        Dim csb As SqlConnectionStringBuilder
        Dim sTemp As String

        csb = New SqlConnectionStringBuilder
        Try
            LAS("WriteLine", sCompName)
            csb.DataSource = sServer
            csb.InitialCatalog = sCat
            csb.UserID = "QualelixUser"
            csb.Password = "YOUR_DB_PASSWORD"
            sConnString = csb.ConnectionString
            sTemp = sConnString.Replace("YOUR_DB_PASSWORD", "******")
            LAS("WriteLine", "Connection: " & sTemp)
            lvw = lvwDatabases.Items.Add(sCompName)
            lvw.Tag = sConnString
            NumComp = NumComp + 1
        Catch
            LAS("WriteLine", "Add company " & Err.Number & " " & Err.Description)
            LAS("WriteLine", NumComp & " - " & Replace(strConnectionString, "YOUR_DB_PASSWORD", "******"))
            MsgBox("Add company " & Err.Number & " " & Err.Description & vbCrLf & Str(NumComp) & " - " & strConnectionString)
        End Try
    End Sub
    ''' <summary>
    ''' A CSV needs no conversion, so its path becomes sTable directly.
    ''' </summary>
    Private Sub OpenCsvFile()
        Try
            sTable = sFile
            bOK = True
            LAS("WriteLine", "Opening Mapping form")
        Catch
            If Err.Number <> 53 Then
                LAS("WriteLine", Err.Number & " " & Err.Description)
                LAS("WriteLine", "Terminating")
                MsgBox("Fatal Error: " & Err.Number & vbCrLf & Err.Description & vbCrLf & "Can not continue.")
                End
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fills List1 with every worksheet name. On failure only a message is shown, and the panel
    ''' still appears with whatever was listed.
    ''' </summary>
    Sub OpenExcelFile()
        Dim sTask As String = ""
        Try
            sTask = "Opening Excel File"
            ' Excel is late-bound, so it must be installed. The workbook stays open until MakeCSV
            ' closes it, or Previous or Cancel quits Excel.
            oExcel = CreateObject("Excel.Application")
            oBook = oExcel.Workbooks.Open(sFile)
            LAS("WriteLine", "Version " & oExcel.Version)
            Frame1.Text = "Worksheets in " & sFile
            LAS("WriteLine", "Listing sheets:")
            sTask = "Listing sheets"
            List1.Items.Clear()
            For Each oSheet In oBook.Worksheets
                List1.Items.Add(oSheet.Name)
                LAS("WriteLine", vbTab & oSheet.Name)
            Next
            sTask = "Done listing sheets"
        Catch
            MsgBox(sTask & " " & Err.Number & " " & Err.Description, MsgBoxStyle.Critical)
            LAS("WriteLine", sTask & " " & Err.Number & " " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the sheet named in List1 to Temp.csv under the user's application data folder,
    ''' replacing any earlier copy, then points sFile at it. If no sheet matches, sFile keeps the
    ''' workbook path.
    ''' </summary>
    Private Sub MakeCSV()
        Try
            sTable = List1.Text
            LAS("WriteLine", "Deleting sheet " + sTable + " as .csv")
            If System.IO.File.Exists(Application.UserAppDataPath & "\Temp.csv") Then
                Kill(Application.UserAppDataPath & "\Temp.csv")
            End If
            LAS("WriteLine", "Saving sheet " + sTable + " as .csv")
            For Each oSheet In oBook.Worksheets
                If oSheet.Name = sTable Then
                    'Existing
                    sFile = Application.UserAppDataPath & "\Temp.csv"
                    oSheet.SaveAs(sFile, 6)
                    Exit For
                End If
            Next
            ' Alerts are turned off so closing the workbooks does not stop on a save prompt.
            oExcel.DisplayAlerts = False
            LAS("WriteLine", "Closing Excel")
            oExcel.Workbooks.Close()
            oExcel.Quit()
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            bOK = True
            LAS("WriteLine", "Opening Mapping form")
        Catch
            ' Any error other than number 53 ends the application; with 53 the routine returns
            ' quietly and nextPanel still sets bOK.
            If Err.Number <> 53 Then
                LAS("WriteLine", Err.Number & " " & Err.Description)
                LAS("WriteLine", "Terminating")
                MsgBox("Fatal Error: " & Err.Number & vbCrLf & Err.Description & vbCrLf & "Can not continue.")
                End
            End If
        End Try
    End Sub

    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        nextPanel()
    End Sub

    ''' <summary>
    ''' Quits any Excel started in step 3 and closes ErrorLog before exiting the whole application,
    ''' not just the form.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        LAS("WriteLine", "User pressed Cancel in Wizard")
        If oExcel IsNot Nothing Then
            oExcel.Quit()
            oExcel = Nothing
        End If
        ErrorLog.Flush()
        ErrorLog.Close()
        ErrorLog.Dispose()
        Application.Exit()
    End Sub

    Private Sub cmdPrevious_Click(sender As Object, e As EventArgs) Handles cmdPrevious.Click
        previousPanel()
    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged
        cmdNext.Enabled = True
    End Sub

    Private Sub List1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.DoubleClick
        nextPanel()
    End Sub
    ''' <summary>
    ''' Counts PSA_Import rows matching sWhere in the database chosen in step 1; an empty sWhere
    ''' counts all rows.
    ''' </summary>
    Private Sub PartCount(ByRef sWhere As String)
        Dim sQuery As String = "Select isnull(count(PartId),0) from PSA_Import " & sWhere
        LAS("WriteLine", "PSA Part Search Query: " & sQuery)
        Dim cnn As New SqlConnection
        cnn.ConnectionString = sConn
        cnn.Open()
        Using cmd = New SqlCommand(sQuery, cnn)
            Dim count As Integer = cmd.ExecuteScalar
            txtCount.Text = count.ToString
        End Using
        cnn.Close()
    End Sub

    ''' <summary>
    ''' "No Vendor" is added first so CreateWhere can map it to "Vendor is null".
    ''' </summary>
    Private Sub VendorLoad()
        Dim sQuery As String
        Dim cnn As New SqlConnection
        cnn.ConnectionString = sConn
        cnn.Open()
        sQuery = "select distinct Vendor from PSA_Import where Vendor is not null order by Vendor"
        Using cmd = New SqlCommand(sQuery, cnn)
            Dim dr As IDataReader = cmd.ExecuteReader
            cmbVendor.Items.Clear()
            cmbVendor.Items.Add("No Vendor")
            While dr.Read
                cmbVendor.Items.Add(dr.Item(0))
            End While
        End Using
        cnn.Close()
    End Sub

    Private Sub cmdCount_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCount.Click
        Dim sWhere As String = CreateWhere()
        PartCount(sWhere)
    End Sub
    ''' <summary>
    ''' Starts with "where " (six characters), so a length above 6 means a condition is already
    ''' present and the next one needs " and ". Quotes in typed values are doubled so the value
    ''' stays inside its literal. E.g. vendor "A'B" with MPN "12" gives "where Vendor = 'A''B' and
    ''' ManPartNo like '%12%'", and no filter gives "".
    ''' </summary>
    Private Function CreateWhere() As String
        CreateWhere = "where "
        If cmbVendor.Text <> "" Then
            If cmbVendor.Text = "No Vendor" Then
                CreateWhere = CreateWhere & "Vendor is null"
            Else
                CreateWhere = CreateWhere & "Vendor = '" & cmbVendor.Text.Replace("'", "''") & "'"
            End If
        End If

        If txtMPN.Text <> "" Then
            If CreateWhere.Length > 6 Then
                CreateWhere = CreateWhere & " and ManPartNo like '%" & txtMPN.Text.Replace("'", "''") & "%'"
            Else
                CreateWhere = CreateWhere & "ManPartNo like '%" & txtMPN.Text.Replace("'", "''") & "%'"
            End If
        End If

        If txtPN.Text <> "" Then
            If CreateWhere.Length > 6 Then
                CreateWhere = CreateWhere & " and PartNo like '%" & txtPN.Text.Replace("'", "''") & "%'"
            Else
                CreateWhere = CreateWhere & "PartNo like '%" & txtPN.Text.Replace("'", "''") & "%'"
            End If
        End If

        If optDiscontinued.Checked Then
            If CreateWhere.Length > 6 Then
                CreateWhere = CreateWhere & " and Discontinue = 1"
            Else
                CreateWhere = CreateWhere & "Discontinue = 1"
            End If
        End If

        If optNotDiscontinued.Checked Then
            If CreateWhere.Length > 6 Then
                CreateWhere = CreateWhere & " and Discontinue = 0"
            Else
                CreateWhere = CreateWhere & "Discontinue = 0"
            End If
        End If

        If CreateWhere.Length <= 6 Then
            CreateWhere = ""
        End If

    End Function

    ''' <summary>
    ''' Each time the PSA panel appears, the count is reset to all rows and the vendor list is
    ''' reloaded.
    ''' </summary>
    Private Sub PanelPSA_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelPSA.VisibleChanged
        If PanelPSA.Visible Then
            Dim sWhere As String = ""
            PartCount(sWhere)
            VendorLoad()
        End If
    End Sub
    ''' <summary>
    ''' A right click on the form opens the debug menu.
    ''' </summary>
    Private Sub WizardForm_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            DebugMenu.Show()
        End If
    End Sub

    ''' <summary>
    ''' The menu item's Checked state is copied into the shared flag, and the verbose item below
    ''' works the same way.
    ''' </summary>
    Private Sub mnuDebug_Click(sender As Object, e As EventArgs) Handles mnuDebug.Click
        bDebug = mnuDebug.Checked
    End Sub
    Private Sub mnuVerbose_Click(sender As Object, e As EventArgs) Handles mnuVerbose.Click
        bVerbose = mnuVerbose.Checked
    End Sub
End Class
