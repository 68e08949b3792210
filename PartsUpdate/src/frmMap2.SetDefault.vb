' Part of the mapping form that applies stored default entries, by setting name, to the controls
' FieldMapper1 to FieldMapper50. It also wires the save-layout, load-layout and save-log buttons
' and writes the log text box to a file the user picks. SetDefault turns one name/value pair into
' one mapper's DefaultEntry, so each pair is handled on its own with no order between calls.
' NeedSupplier reports whether any purchasing or supplier field is marked for update, reading only
' the mappers' UpdateIt flags.
Partial Public Class frmMap2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each setting name is "&lt;field label&gt;: DefaultEntry" and maps to one numbered mapper, in
    ''' the order the labels are listed. The match is on the whole string, so a name with any other
    ''' text, such as a different suffix, matches no case and is ignored without a message. When
    ''' bVerbose is set, every pair is logged before matching, including pairs that are then
    ''' ignored.
    ''' </summary>
    Private Sub SetDefault(ByVal ValueName As String, ByVal StoredValue As String)
        If bVerbose Then LAS("writeline", "Setting: " & ValueName & " = " & StoredValue)
        Select Case ValueName
            Case "Part Code: DefaultEntry"
                FieldMapper1.DefaultEntry = StoredValue
            Case "Description: DefaultEntry"
                FieldMapper2.DefaultEntry = StoredValue
            Case "Detail: DefaultEntry"
                FieldMapper3.DefaultEntry = StoredValue
            Case "Customer Equipment: DefaultEntry"
                FieldMapper4.DefaultEntry = StoredValue
            Case "Service Description: DefaultEntry"
                FieldMapper5.DefaultEntry = StoredValue
            Case "Service Price: DefaultEntry"
                FieldMapper6.DefaultEntry = StoredValue
            Case "Service Price 2: DefaultEntry"
                FieldMapper7.DefaultEntry = StoredValue
            Case "Service Part: DefaultEntry"
                FieldMapper8.DefaultEntry = StoredValue
            Case "Sales Description: DefaultEntry"
                FieldMapper9.DefaultEntry = StoredValue
            Case "Sales Price: DefaultEntry"
                FieldMapper10.DefaultEntry = StoredValue
            Case "Sales Part: DefaultEntry"
                FieldMapper11.DefaultEntry = StoredValue
            Case "Labor Units: DefaultEntry"
                FieldMapper12.DefaultEntry = StoredValue
            Case "Notes: DefaultEntry"
                FieldMapper13.DefaultEntry = StoredValue
            Case "Inactive: DefaultEntry"
                FieldMapper14.DefaultEntry = StoredValue
            Case "Invoice Item: DefaultEntry"
                FieldMapper15.DefaultEntry = StoredValue
            Case "Purchase Cost: DefaultEntry"
                FieldMapper16.DefaultEntry = StoredValue
            Case "Supplier: DefaultEntry"
                FieldMapper17.DefaultEntry = StoredValue
            Case "Supplier Part Number: DefaultEntry"
                FieldMapper18.DefaultEntry = StoredValue
            Case "Purchase Description: DefaultEntry"
                FieldMapper19.DefaultEntry = StoredValue
            Case "Product Line: DefaultEntry"
                FieldMapper20.DefaultEntry = StoredValue
            Case "Manufacturer: DefaultEntry"
                FieldMapper21.DefaultEntry = StoredValue
            Case "Manufacturer Part Number: DefaultEntry"
                FieldMapper22.DefaultEntry = StoredValue
            Case "Manufacturer Warranty: DefaultEntry"
                FieldMapper23.DefaultEntry = StoredValue
            Case "Special Order: DefaultEntry"
                FieldMapper24.DefaultEntry = StoredValue
            Case "Supplier List Price: DefaultEntry"
                FieldMapper25.DefaultEntry = StoredValue
            Case "Purchase Quantity: DefaultEntry"
                FieldMapper26.DefaultEntry = StoredValue
            Case "PPV Account: DefaultEntry"
                FieldMapper27.DefaultEntry = StoredValue
            Case "Direct Expense Account: DefaultEntry"
                FieldMapper28.DefaultEntry = StoredValue
            Case "Income Account Code: DefaultEntry"
                FieldMapper29.DefaultEntry = StoredValue
            Case "Job Use Default: DefaultEntry"
                FieldMapper30.DefaultEntry = StoredValue
            Case "Userdef Table 1: DefaultEntry"
                FieldMapper31.DefaultEntry = StoredValue
            Case "Userdef Table 2: DefaultEntry"
                FieldMapper32.DefaultEntry = StoredValue
            Case "Userdef Table 3: DefaultEntry"
                FieldMapper33.DefaultEntry = StoredValue
            Case "Userdef Text 1: DefaultEntry"
                FieldMapper34.DefaultEntry = StoredValue
            Case "Userdef Text 2: DefaultEntry"
                FieldMapper35.DefaultEntry = StoredValue
            Case "Userdef Text 3: DefaultEntry"
                FieldMapper36.DefaultEntry = StoredValue
            Case "Userdef Text 4: DefaultEntry"
                FieldMapper37.DefaultEntry = StoredValue
            Case "Userdef Text 5: DefaultEntry"
                FieldMapper38.DefaultEntry = StoredValue
            Case "Userdef Money 1: DefaultEntry"
                FieldMapper39.DefaultEntry = StoredValue
            Case "Userdef Money 2: DefaultEntry"
                FieldMapper40.DefaultEntry = StoredValue
            Case "Userdef Check 1: DefaultEntry"
                FieldMapper41.DefaultEntry = StoredValue
            Case "Userdef Check 2: DefaultEntry"
                FieldMapper42.DefaultEntry = StoredValue
            Case "Userdef Check 3: DefaultEntry"
                FieldMapper43.DefaultEntry = StoredValue
            Case "Userdef Check 4: DefaultEntry"
                FieldMapper44.DefaultEntry = StoredValue
            Case "Userdef Check 5: DefaultEntry"
                FieldMapper45.DefaultEntry = StoredValue
            Case "Userdef Date 1: DefaultEntry"
                FieldMapper46.DefaultEntry = StoredValue
            Case "Userdef Date 2: DefaultEntry"
                FieldMapper47.DefaultEntry = StoredValue
            Case "New Part Code: DefaultEntry"
                FieldMapper48.DefaultEntry = StoredValue
            Case "UPC: DefaultEntry"
                FieldMapper49.DefaultEntry = StoredValue
            Case "Non-Value Part: DefaultEntry"
                FieldMapper50.DefaultEntry = StoredValue
        End Select
    End Sub

    ''' <summary>
    ''' The button handlers only delegate: saving and loading the layout go to Save_Layout and
    ''' Load_Layout, and saving the log goes to Save_Log.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Save_Layout()
    End Sub

    Private Sub cmdLoad_Click(sender As Object, e As EventArgs) Handles cmdLoad.Click
        Load_Layout()
    End Sub

    Private Sub cmdSaveLog_Click(sender As Object, e As EventArgs) Handles cmdSaveLog.Click
        Save_Log()
    End Sub

    ''' <summary>
    ''' Asks for a file name, then writes the whole log text box to it followed by a line break.
    ''' File.CreateText replaces any existing file of that name. A cancelled dialog leaves FileName
    ''' as the "" set below, so the method returns without writing.
    ''' </summary>
    Private Sub Save_Log()
        Dim sTask As String = "Calling save log file dialog"
        Dim sFile As String = ""

        Try
            LAS("WriteLine", "Calling save log file dialog")
            CD2Save.DefaultExt = "txt"
            CD2Save.Title = "Save"
            CD2Save.Filter = "Text (*.txt)|*.txt|All Files (*.*)|*.*"

            CD2Save.FilterIndex = 1
            ' Clearing the name before showing the dialog is what lets a cancel be told apart from
            ' a choice. Otherwise the previous file name would still be there and would be written
            ' again.
            CD2Save.FileName = ""
            CD2Save.ShowDialog()

            sFile = CD2Save.FileName
            If sFile = "" Then Exit Sub

            LAS("WriteLine", "saving " & sFile)
            sTask = "Saving file"
        Catch
            MsgBox(sTask & " " & CStr(Err.Number) & " " & Err.Description, vbCritical)
            LAS("WriteLine", sTask & " " & CStr(Err.Number) & " " & Err.Description)
            Exit Sub
        End Try

        ' The write runs after the Try block, so an error creating or writing the file is not
        ' caught here and passes up to the click handler. Using closes the file either way.
        Using writer As IO.StreamWriter = IO.File.CreateText(sFile)
            writer.WriteLine(txtLog.Text)
        End Using

    End Sub

    ''' <summary>
    ''' True when any of mappers 16 to 19 or 23 to 26 is set to update. By SetDefault's labels these
    ''' are Purchase Cost, Supplier, Supplier Part Number, Purchase Description, Manufacturer
    ''' Warranty, Special Order, Supplier List Price and Purchase Quantity. Or does not
    ''' short-circuit, so every UpdateIt is read.
    ''' </summary>
    Private Function NeedSupplier() As Boolean

        Dim Ret As Boolean = FieldMapper16.UpdateIt Or FieldMapper17.UpdateIt Or FieldMapper18.UpdateIt Or FieldMapper19.UpdateIt Or FieldMapper23.UpdateIt Or _
            FieldMapper24.UpdateIt Or FieldMapper25.UpdateIt Or FieldMapper26.UpdateIt

        Return Ret
    End Function

End Class
