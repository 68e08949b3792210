' Builds the column-mapping form for a parts update: it reads the source column names, then ties
' each field mapper on the form to them. On load, the columns come either from the header row of
' the CSV file or from the result columns of the PSA query, depending on bPSA. Next, the shared
' connection is opened and the inventory setup values are read. Each field mapper then gets its
' handlers, its default and the same list of source columns. SourceFields and asData are shared
' between the loaders and InitField, so the columns must be loaded before initFields runs.
Imports System.IO

Partial Public Class frmMap2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents cmdUpdate As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents txtStatus As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents chkErrors As CheckBox
    Friend WithEvents TabLog As TabPage
    Friend WithEvents cmdSaveLog As Button
    Friend WithEvents txtLog As TextBox
    Friend WithEvents chkBarCoding As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdLoad As Button
    Friend WithEvents CD1Open As OpenFileDialog
    Friend WithEvents lstFields As ListBox
    Friend WithEvents Label5 As Label
    Friend WithEvents CD2Save As SaveFileDialog
    Friend WithEvents chkPriceDefault As CheckBox

    ''' <summary>
    ''' Source column names, one slot per column, filled by Load_PSA or Load_Excel and copied into
    ''' every field mapper by InitField.
    ''' </summary>
    Dim SourceFields() As String
    Dim rPSA As SqlClient.SqlDataReader
    ''' <summary>
    ''' Set by GetInSetup from the inventory setup, along with the costing method and default
    ''' warehouse below.
    ''' </summary>
    Dim bStockTrack As Boolean
    Dim sCostingMethod As String
    Dim sDefWhse As String

    ''' <summary>
    ''' Takes the column names from the PSA query's result set and sizes SourceFields and asData to
    ''' one slot per column.
    ''' </summary>
    Private Sub Load_PSA()
        Dim sTemp As String
        Dim iColumn As Integer
        ' A local connection, opened and closed inside this method, separate from the shared oConn
        ' that GetInSetup and the field mappers use.
        Dim oConn As New SqlClient.SqlConnection

        oConn.ConnectionString = sConn
        oConn.Open()

        Try
            Using oComm As New SqlClient.SqlCommand(sPSAquery, oConn)
                rPSA = oComm.ExecuteReader
                ReDim SourceFields(rPSA.FieldCount - 1)
                ReDim asData(rPSA.FieldCount - 1)

                rPSA.Read()
                LAS("WriteLine", "Loading PSA columns:")
                For iColumn = 0 To rPSA.FieldCount - 1 Step 1
                    sTemp = Trim(rPSA.GetName(iColumn))
                    ' SourceFields and asData were sized above to one slot per column.
                    SourceFields(iColumn) = sTemp
                    LAS("WriteLine", vbTab + sTemp)
                Next
                ' The reader is closed here, inside the Using block, before the Finally block
                ' closes its connection.
                rPSA.Close()
            End Using
        Finally
            oConn.Close()
            oConn.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Reads the CSV header line, splits it into columns, and fills SourceFields and the lstFields
    ''' list box with the trimmed names.
    ''' </summary>
    Private Sub Load_Excel()
        Dim i, j As Integer
        Dim sLine As String = ""
        Dim sTemp As String
        Dim iTemp As Integer

        LAS("WriteLine", "Loading Excel columns:")
        lstFields.Items.Clear()

        ' Keeps only printable ASCII codes 32 to 126 and stops at the end of the line (CRLF, LF or
        ' a lone CR, Keys.Enter being 13) or at end of stream. Tabs and accented letters are
        ' dropped, so a header of "Prix, Désignation" becomes "Prix, Dsignation".
        Do
            iTemp = csvFile.Read
            If iTemp >= 32 And iTemp <= 126 Then
                sLine = sLine & ChrW(iTemp)
            End If

        Loop Until iTemp = Keys.LineFeed Or (iTemp = Keys.Enter And csvFile.Peek <> Keys.LineFeed) Or csvFile.EndOfStream

        ' Both arrays below get j as their upper bound, giving j + 1 slots, and the loop walks
        ' indexes 0 to j.
        j = CSV.CountColumns(sLine)

        If bVerbose Then LAS("Writeline", "Number of columns: " & j.ToString)
        If bVerbose Then LAS("Writeline", "Parsing header row")
        ReDim SourceFields(j)
        ReDim asData(j)
        ' The values are read back from asData, which was resized to match the column count just
        ' before this parse.
        CSV.ParseFields(sLine)

        For i = 0 To j Step 1
            sTemp = Trim(asData(i))
            SourceFields(i) = sTemp
            lstFields.Items.Add(sTemp)
            LAS("WriteLine", vbTab & i.ToString & ":" & sTemp)
        Next
        If bVerbose Then LAS("Writeline", "Done parsing columns")

    End Sub
    ''' <summary>
    ''' Reads the inventory setup through the shared oConn, so that connection must already be open,
    ''' as frmMap2_Load ensures.
    ''' </summary>
    Private Sub GetInSetup()
        Dim ins1 As New INSetup

        ins1.ActiveConnection = oConn
        ins1.Refresh()
        sDefWhse = ins1.Warehouse
        ' Only an exact "Y" turns stock tracking on; any other value, including an empty one,
        ' leaves it off.
        If ins1.TrackStockQTY = "Y" Then
            bStockTrack = True
        Else : bStockTrack = False
        End If

        sCostingMethod = ins1.CostingMethod
    End Sub
    Private Sub frmMap2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        FieldMapper1.Dock = DockStyle.Fill
        TabMap.SelectedTab = TabMap.TabPages(0)

        ' The order matters. initialize fills SourceFields, and the shared connection is opened
        ' before GetInSetup and initFields, which both use it.
        initialize()

        oConn.ConnectionString = sConn
        oConn.Open()
        GetInSetup()

        ResetRequired()
        initFields()

    End Sub
    ''' <summary>
    ''' Sets the window title and loads the source columns from whichever source bPSA selects.
    ''' </summary>
    Public Sub initialize()
        Me.Text = "PartsUpdate ver. " & sVersion

        LAS("WriteLine", "Setting up Sedona columns")
        If bPSA = True Then
            LAS("WriteLine", "PSA Import")
            LAS("WriteLine", sPSAquery)
            Load_PSA()
        Else
            LAS("WriteLine", "Opening " & sTable)
            Load_Excel()
        End If

    End Sub
    ''' <summary>
    ''' Configures field mappers 1 to 49 with a name, default settings and blank handling, hides
    ''' mapper 50, then runs ScanRequired once all mappers are set.
    ''' </summary>
    Private Sub initFields()
        InitField(Me.FieldMapper1, "Part Code", False, False, 0, "")
        InitField(Me.FieldMapper2, "Description", False, False, 0, "")
        InitField(Me.FieldMapper3, "Detail", False, False, 0, "")
        InitField(Me.FieldMapper4, "Customer Equipment", False, True, 1, "")
        InitField(Me.FieldMapper5, "Service Description", False, False, 0, "")
        InitField(Me.FieldMapper6, "Service Price", False, True, 7, "")
        InitField(Me.FieldMapper7, "Service Price 2", False, True, 7, "")
        InitField(Me.FieldMapper8, "Service Part", False, True, 1, "")
        InitField(Me.FieldMapper9, "Sales Description", False, False, 0, "")
        InitField(Me.FieldMapper10, "Sales Price", False, True, 7, "")
        InitField(Me.FieldMapper11, "Sales Part", False, True, 1, "")
        InitField(Me.FieldMapper12, "Labor Units", False, True, 7, "")
        InitField(Me.FieldMapper13, "Notes", False, True, 7, "", True)
        InitField(Me.FieldMapper14, "Inactive", False, True, 2, "")
        ' Mappers with default type 3 carry a query that returns a code column and a description
        ' column.
        InitField(Me.FieldMapper15, "Invoice Item", False, True, 3, "select a.Item_Code, a.Description from ar_item a inner join ss_item_type s on a.item_type_id = s.item_type_id where s.is_recurring <> 'Y' and a.Item_Id <> 1 order by a.Item_Code")
        InitField(Me.FieldMapper16, "Purchase Cost", False, False, 0, "")
        InitField(Me.FieldMapper17, "Supplier", False, True, 3, "Select Vendor_Code, Company_Name from AP_Vendor where Inactive <> 'Y' and Vendor_Id <> 1 Order by Vendor_Code")
        InitField(Me.FieldMapper18, "Supplier Part Number", False, False, 0, "")
        InitField(Me.FieldMapper19, "Purchase Description", False, False, 0, "")
        InitField(Me.FieldMapper20, "Product Line", False, True, 3, "Select Product_Line_Code, Description from IN_Product_Line where Inactive <> 'Y' and Product_Line_Id <> 1 Order by Product_Line_Code")
        InitField(Me.FieldMapper21, "Manufacturer", False, True, 3, "Select Manufacturer_Code, Description from IN_Manufacturer where Inactive <> 'Y' and Manufacturer_Id <> 1 Order by Manufacturer_Code")
        InitField(Me.FieldMapper22, "Manufacturer Part Number", False, False, 0, "")
        ' The empty 'PH' column gives this query the same two-column shape as the other type 3
        ' queries.
        InitField(Me.FieldMapper23, "Manufacturer Warranty", False, True, 3, "Select Description, '' as 'PH' from IN_Manufacturer_Warranty Order by Description")
        InitField(Me.FieldMapper24, "Special Order", False, False, 0, "")
        InitField(Me.FieldMapper25, "Supplier List Price", False, False, 0, "")
        InitField(Me.FieldMapper26, "Purchase Quantity", False, True, 7, "1")
        InitField(Me.FieldMapper27, "PPV Account", False, True, 4, "")
        InitField(Me.FieldMapper28, "Direct Expense Account", False, True, 5, "", True)
        InitField(Me.FieldMapper29, "Income Account Code", False, True, 6, "", True)
        InitField(Me.FieldMapper30, "Job Use Default", False, True, 8, "")
        InitField(Me.FieldMapper31, "Userdef Table 1", False, True, 3, "select Userdef_1_Code, Description from IN_Userdef_1 Where Inactive <> 'Y' Order By Userdef_1_Code")
        InitField(Me.FieldMapper32, "Userdef Table 2", False, True, 3, "select Userdef_2_Code, Description from IN_Userdef_2 Where Inactive <> 'Y' Order By Userdef_2_Code")
        InitField(Me.FieldMapper33, "Userdef Table 3", False, True, 3, "select Userdef_3_Code, Description from IN_Userdef_3 Where Inactive <> 'Y' Order By Userdef_3_Code")
        InitField(Me.FieldMapper34, "Userdef Text 1", False, True, 7, "", True)
        InitField(Me.FieldMapper35, "Userdef Text 2", False, True, 7, "", True)
        InitField(Me.FieldMapper36, "Userdef Text 3", False, True, 7, "", True)
        InitField(Me.FieldMapper37, "Userdef Text 4", False, True, 7, "", True)
        InitField(Me.FieldMapper38, "Userdef Text 5", False, True, 7, "", True)
        InitField(Me.FieldMapper39, "Userdef Money 1", False, True, 7, "", True)
        InitField(Me.FieldMapper40, "Userdef Money 2", False, True, 7, "", True)
        InitField(Me.FieldMapper41, "Userdef Check 1", False, True, 1, "", True)
        InitField(Me.FieldMapper42, "Userdef Check 2", False, True, 1, "", True)
        InitField(Me.FieldMapper43, "Userdef Check 3", False, True, 1, "", True)
        InitField(Me.FieldMapper44, "Userdef Check 4", False, True, 1, "", True)
        InitField(Me.FieldMapper45, "Userdef Check 5", False, True, 1, "", True)
        InitField(Me.FieldMapper46, "Userdef Date 1", False, True, 7, "", True)
        InitField(Me.FieldMapper47, "Userdef Date 2", False, True, 7, "", True)
        ' The default type is used only when the has-default flag is True, so the 7 passed here is
        ' never applied.
        InitField(Me.FieldMapper48, "New Part Code", False, False, 7, "")
        InitField(Me.FieldMapper49, "UPC", False, False, 0, "", True)
        Me.FieldMapper50.Visible = False
        ScanRequired()

    End Sub
    ''' <summary>
    ''' Wires a mapper's three events to the form's handlers, applies its settings, and loads every
    ''' source column into it. Because the handlers are added with AddHandler, calling this twice on
    ''' one mapper makes each event run its handler twice.
    ''' </summary>
    Private Sub InitField(ByVal fm As FieldMapper, ByVal sName As String, ByVal bReq As Boolean, _
                          ByVal bHasDef As Boolean, ByVal defType As Integer, ByVal defString As String, _
                          Optional bBlanksOK As Boolean = False)
        AddHandler fm.chkUpdate_Clicked, AddressOf MappingCheckedEvent
        AddHandler fm.Default_Changed, AddressOf MappingDefaultEvent
        AddHandler fm.Column_Changed, AddressOf MappingColumnEvent
        fm.FieldName = sName
        fm.Required = bReq
        fm.BlanksOK = bBlanksOK
        fm.Connection = oConn
        fm.HasDefault = bHasDef
        If bHasDef Then
            fm.InitDefault(defType, defString)
        End If
        fm.ResetSource()
        ' FieldCount is the last column index, not the count. With 5 source columns it becomes 4,
        ' and Addfield is then called 5 times, for indexes 0 to 4.
        fm.FieldCount = SourceFields.Length - 1
        Dim j As Integer
        For j = 0 To SourceFields.Length - 1
            fm.Addfield(SourceFields(j))
        Next
        ' InitSource comes after ResetSource and after every Addfield call, once the full column
        ' list is in place.
        fm.InitSource()
    End Sub
    Private Sub Exiting()
        ' The null-conditional calls skip the close when no CSV file was opened, as on the PSA
        ' path.
        csvFile?.Close()
        csvFile?.Dispose()
        ' While the button does not read "&Done", leaving the form counts as a cancel, so it is
        ' logged and the error log is flushed before closing.
        If cmdCancel.Text <> "&Done" Then
            LAS("WriteLine", "User pressed Cancel")
            ErrorLog.Flush()
        End If
        Close()

    End Sub

    ''' <summary>
    ''' ScanRequired runs first, so FileParts starts only if the update button is still enabled
    ''' after that check. Disabling the button before the run keeps it from starting a second one.
    ''' </summary>
    Private Sub RunUpdate()
        ScanRequired()
        If cmdUpdate.Enabled Then
            cmdUpdate.Enabled = False
            FileParts()
        End If
    End Sub
End Class
