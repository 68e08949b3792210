Partial Public Class frmMap2
    Inherits System.Windows.Forms.Form

    Dim sCSV As String

    ''' <summary>
    ''' Reads one row at a time from the PSA reader or the CSV file and finds the part by the
    ''' selected key. It updates the part, or adds it when adding is allowed, and logs each result.
    ''' Any run-time error jumps to ErrorHandler.
    ''' </summary>
    Private Sub FileParts() 'Primary subroutine that updates or adds parts from the PSA data or the csv file

        Dim nPartCount As Integer
        Dim objPart As New clParts
        Dim objSupplier As New clSupplier
        Dim sCurrentLocation As String


        Dim sPartCode As String = ""
        Dim sSupplierCode As String = ""
        Dim sNewMan As String = ""
        Dim sNewPart As String = ""
        Dim bExists As Boolean
        Dim nMarker As Integer
        Dim nId As Integer
        Dim bHasSupplierPart As Boolean
        Dim bEOF As Boolean
        Dim nNextChar As Integer
        Dim objPartUserDef As New clPart_Userdef
        sCurrentLocation = "File Parts" 'Override program location variable
        On Error GoTo ErrorHandler

        objPart.PartConnection = oConn
        objPartUserDef.Connection = oConn

        Call GetInSetup()

        If bPSA = True Then
            ' The rows get a reader and connection of their own, because the classes run their
            ' commands on oConn while the rows are read.
            Dim oPSAConn As New SqlClient.SqlConnection(sConn)
            oPSAConn.Open()
            rPSA = New SqlClient.SqlCommand(sPSAquery, oPSAConn).ExecuteReader(CommandBehavior.CloseConnection)
            'Determine end of file if bPSA=true
            bEOF = Not rPSA.Read()
        Else
            bEOF = csvFile.EndOfStream
        End If
        ' An empty source exits here with no log line or message, and bErrors keeps its earlier
        ' value.
        If bEOF = True Then Exit Sub

        bErrors = False

        'Initialize the number of parts to be updated and initialize the counter
        nPartCount = 1

        LAS("WriteLine", "Update operation started " & Now)

        Do While Not bEOF 'user has selected to update more than
            'one part.  nPartCount will have the part count required.
            sCurrentLocation = "Start of Parts Loop" 'Override program location variable
            If bVerbose Then
                LAS("writeline", sCurrentLocation)
            End If
            If bPSA = True Then
                sCurrentLocation = "Starting PSA data read"
                If bVerbose Then
                    LAS("writeline", sCurrentLocation)
                End If
                For nId = 0 To rPSA.FieldCount - 1
                    If IsDBNull(rPSA.Item(nId)) = True Then
                        'If field is empty or null then len is zero
                        asData(nId) = ""
                    Else
                        If IsNumeric(rPSA.Item(nId)) = True And Not TypeOf rPSA.Item(nId) Is String Then
                            ' Str puts a leading space before non-negative numbers, so 42 becomes
                            ' " 42". Text that merely looks numeric, such as "007", stays as it is.
                            asData(nId) = Str(rPSA.Item(nId))
                        Else
                            asData(nId) = rPSA.Item(nId)
                        End If
                    End If
                Next nId
                'Find end of file
                bEOF = Not rPSA.Read()
            Else
                sCurrentLocation = "Starting csv data read"
                If bVerbose Then
                    LAS("writeline", sCurrentLocation)
                End If
                sCSV = ""
                Do
                    nNextChar = csvFile.Read()
                    ' Only printable ASCII (32 to 126) is kept. Tabs and non-ASCII characters are
                    ' dropped. A row ends at CRLF, LF or a lone CR.
                    If nNextChar >= 32 And nNextChar <= 126 Then sCSV &= ChrW(nNextChar)
                Loop Until nNextChar = 10 Or (nNextChar = 13 And csvFile.Peek <> 10) Or csvFile.EndOfStream
                bEOF = csvFile.EndOfStream
                ' A blank row before the end of the file is still passed to the parser. Only a
                ' blank last row ends the loop.
                If Trim(sCSV) = "" And bEOF Then
                    'This line is blank and this is also the end of the file
                    'exit the loop
                    Exit Do
                Else
                    Call CSV.ParseFields(sCSV)
                End If
            End If
            sCurrentLocation = "Setting objPart connection"
            If bVerbose Then
                LAS("writeline", sCurrentLocation)
            End If
            objPart.PartConnection = oConn

            'This is where updating a part begins.

            'First find out if the part exists, get the part id number
            'I am using the part code as the key field.
            'If this part exists, bExists=True.

            'Empty strings to hold part numbers
            'sPartCode = Order Code
            'sSupplierCode = Supplier Code
            'sNewMan = Manufacturer code
            'sNewPart = Manufacturers part number

            If optSOCode.Checked = True Then
                sCurrentLocation = "Find by part code" 'Override program location variable
                If bVerbose Then
                    LAS("writeline", sCurrentLocation)
                End If
                sPartCode = GetNewData(FieldMapper1, 126, False, False)
            ElseIf optSupplierCode.Checked = True Then
                sCurrentLocation = "Find by supplier part number" 'Override program location variable
                If bVerbose Then
                    LAS("writeline", sCurrentLocation)
                End If

                sSupplierCode = GetNewData(FieldMapper17, 126, False, False)
                'Strip off anything after the colon
                nMarker = sSupplierCode.IndexOf(":")
                ' The test is > 0, so a colon in the first position leaves the value unchanged.
                ' For example, "ACME:Acme Corp" becomes "ACME", but ":ACME" stays as it is.
                If nMarker > 0 Then
                    sSupplierCode = sSupplierCode.Substring(0, nMarker)
                End If

                sNewPart = GetNewData(FieldMapper18, 126, False, False)

                If VendorExists(sSupplierCode) = False Then
                    'This vendor does not exist
                    sPartCode = ""
                    LAS("writeline", "Vendor: " & sSupplierCode & " does not exist, part not found.")
                Else
                    sPartCode = GetPartCode("Vendor", sNewPart, sSupplierCode)
                    If sPartCode = "" Then
                        LAS("writeline", "Vendor Part combination " & sSupplierCode & " " & sNewPart & " does not exist, part not found.")
                    Else
                        If bVerbose = True Then
                            LAS("writeline", "Vendor Part combination " & sSupplierCode & " " & sNewPart & " found as SedonaOffice part " & sPartCode)
                        End If
                    End If
                End If

            ElseIf optManufacturerCode.Checked = True Then
                sCurrentLocation = "Find by manufacturer part number"  'Override program location variable
                If bVerbose Then
                    LAS("writeline", sCurrentLocation)
                End If
                sNewMan = GetNewData(FieldMapper21, 126, False, False)
                'Strip off anything after the colon
                nMarker = sNewMan.IndexOf(":")
                If nMarker > 0 Then
                    sNewMan = sNewMan.Substring(0, nMarker)
                End If

                If ManufacturerExists(sNewMan) = False Then
                    'This manufacturer does not exist
                    'This information already contained in the Message log above.
                    sPartCode = ""
                Else
                    'Get part brand name
                    sNewPart = GetNewData(FieldMapper22, 126, False, False)

                    'Use the above information to attempt to locate the part
                    sPartCode = GetPartCode("Manufacturer", sNewPart, sNewMan)
                End If
            Else
                LAS("WriteLine", "Link value not mapped")
                ' With no lookup option checked, the loop ends on the first row, but the summary
                ' below is still shown.
                Exit Do
            End If

            'Setting sPartCode to blank indicates failure to match a part

            Application.DoEvents()

            ' The DoEvents call above lets the status text repaint and the form respond between
            ' rows.
            If sPartCode <> "" Then 'Part Code was found
                sCurrentLocation = "Part code is not blank" 'Override program location variable
                If bVerbose Then
                    LAS("writeline", sCurrentLocation)
                End If
                txtStatus.Text = "Part" & Str(nPartCount) & "    Part: " & sPartCode
                sCurrentLocation = "Checking to see if part exists" 'Override program location variable
                If bVerbose Then
                    LAS("writeline", sCurrentLocation)
                End If
                nId = 0
                nId = objPart.PartId_From_Part_Code(sPartCode)
                If nId <> 0 Then
                    'Record exist
                    sCurrentLocation = "Record exist" 'Override program location variable
                    If bVerbose Then
                        LAS("writeline", sCurrentLocation)
                    End If
                    bExists = True
                Else
                    'Record does not exist
                    sCurrentLocation = "Record does not exist" 'Override program location variable
                    If bVerbose Then
                        LAS("writeline", sCurrentLocation)
                    End If
                    bExists = False
                End If

                'Each part code should now have a unique part id number (ID_PART)
                'when changing from part code ID_PART must also change to prevent duplication of part numbers.
                If bExists = True Then
                    LAS("Write", Str(nPartCount) & ": """ & sPartCode & """ Found ")
                Else
                    LAS("Write", Str(nPartCount) & ": """ & sPartCode & """ Not Found ")
                End If

                'If this part has a supplier, get the supplier number
                'else bHasSupplierPart is set to false.

                If FieldMapper17.Required = True Then
                    'Supplier code is a required field.
                    sSupplierCode = GetNewData(FieldMapper17, 50, False, False)
                    'lookup the nId of the supplier with this code

                    'Remove anything after the colon that is used for
                    'human reading reference
                    nMarker = sSupplierCode.IndexOf(":")
                    If nMarker > 0 Then
                        sSupplierCode = sSupplierCode.Substring(0, nMarker)
                    End If
                    objSupplier.Connection = oConn

                    ' When the part was not found, nId is 0 and is passed as it is.
                    If objSupplier.SupplierExistsforThisPart(nId, sSupplierCode) = 0 Then
                        bHasSupplierPart = False
                    Else
                        bHasSupplierPart = True
                    End If
                Else
                    'Supplier code is not required
                    'bHasSupplierPart = False so that suppliers with the same
                    'code will not be found.
                    bHasSupplierPart = False
                End If

                If bExists = True Then
                    'Update an existing part
                    Call FileOnePart(bExists, sPartCode, nPartCount)
                Else
                    'The part does not exist and bNewParts = false
                    'So skip this part

                    If optAddNew.Checked = False Then
                        LAS("WriteLine", "add new part not selected, part skipped")
                    Else
                        Call FileOnePart(bExists, sPartCode, nPartCount)
                    End If
                End If

                'If an error occured in the filing proces then
                'handle the situation here according to user preferences.

                If bErrors = True And chkErrors.Checked = True Then
                    ' The halt check follows an added part as well as an updated one.
                    Exit Do
                End If
                ' The counter starts at 1 and rises once for each part that was updated or added.
                ' Skipped rows are not counted.
                If bExists Or optAddNew.Checked Then nPartCount = nPartCount + 1
            Else
                LAS("WriteLine", "")
                If optSOCode.Checked = True Then
                    ' sPartCode is empty in this branch, so no code follows the message.
                    LAS("WriteLine", "Not a valid part code " & sPartCode)
                ElseIf optSupplierCode.Checked = True And sSupplierCode <> "" And sNewPart <> "" Then
                    LAS("WriteLine", "Supplier part not found " & sSupplierCode & " : " & sNewPart)
                ElseIf optManufacturerCode.Checked = True And sNewMan <> "" And sNewPart <> "" Then
                    LAS("WriteLine", "Manufacturer part not found " & sNewMan & " : " & sNewPart)
                End If
            End If
NextPart:
        Loop

        ' The counter started at 1, so three filed rows leave it at 4, and 3 is reported.
        nPartCount = nPartCount - 1
        'Change the counter back to the correct number of parts

        If chkBarCoding.Checked = True Then
            cmdUpdate.Text = "Open Barcodes"
            cmdUpdate.Enabled = True
        Else
            cmdUpdate.Enabled = False
        End If
        cmdCancel.Text = "Done"
        TabMap.SelectedTab = TabLog
        If bErrors = True Then
            txtStatus.Text = nPartCount.ToString & " Parts updated with errors. Check " & LogFile & " for details."
            MsgBox(nPartCount.ToString & " Parts updated with errors. Check " & LogFile & " for details.", MsgBoxStyle.Exclamation)
        Else
            txtStatus.Text = nPartCount.ToString & " Parts updated without errors."
            MsgBox(nPartCount.ToString & " Parts updated without errors.", MsgBoxStyle.Information)
        End If
        Exit Sub
        'If an error occurs in the above code, the error is logged and the
        'operation either continues with the next part or halts, according to user preferences

ErrorHandler:
        LAS("Write", " - ERROR:")
        LAS("WriteLine", "Program Location: " & "FileParts: " & sCurrentLocation)
        LAS("WriteLine", "Data line: " & Str(nPartCount))
        LAS("WriteLine", "Part Code: " & sPartCode)
        LAS("WriteLine", "Error: " & Err.Number & " " & Err.Description)
        bErrors = True
        ' Unchecked means log the error and go on; checked means stop at the first error.
        If chkErrors.Checked = False Then
            ' Execution resumes at the bottom of the loop, so the failing row is not retried. A
            ' failure while a PSA row is copied moves the reader past that row first.
            If sCurrentLocation = "Starting PSA data read" Then bEOF = Not rPSA.Read()
            Resume NextPart
        End If
        LAS("WriteLine", "Operation halted due to an error. " & Now)

        Me.cmdCancel.Text = "&Done"
        Me.txtStatus.Text = "Operation halted due to an error, " & Str(nPartCount - 1) & " parts were imported. Check " & My.Application.Info.DirectoryPath & "\ErrorLog.txt for more information."
        ErrorLog.Flush()

        ' Leaving cmdUpdate enabled and bComplete False allows the operation to be started again
        ' after a halt.
        bComplete = False
        Me.cmdUpdate.Enabled = True
        If bPSA = True Then
            rPSA.Close()
        End If
    End Sub
End Class
