' Applies one stored per-field setting to the form: a name such as "Notes: UpdateIt" paired with
' Boolean text picks one of fifty mappers, FieldMapper1 to FieldMapper50 in the same order as the
' Select cases, and sets that mapper's UpdateIt flag. The single method first logs, then converts
' the text once, then dispatches on the exact name. The only outside state it reads is the
' bVerbose switch that gates the log message.
Partial Public Class frmMap2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The name must match a case exactly, including the trailing ": UpdateIt", or the call changes
    ''' nothing and reports nothing. Under Option Compare Binary, the VB default, letter case
    ''' matters as well.
    ''' </summary>
    Private Sub SetUpdateit(ValueName As String, StringStoredValue As String)

        ' The message is built and passed before conversion, so a value that then fails CBool
        ' still shows up in verbose output, which helps trace a bad stored entry.
        If bVerbose Then LAS("writeline", "Setting: " & ValueName & " = " & StringStoredValue)

        ' CBool accepts "True" or "False" in any letter case, and numeric text, where "0" gives
        ' False and any other number, such as "-1" or "2", gives True. Empty or other text raises
        ' InvalidCastException here, before the Select, so no flag is touched and the exception
        ' goes to the caller.
        Dim BoolStoredValue As Boolean = CBool(StringStoredValue)

        ' Each case sets only UpdateIt on its one mapper and leaves every other mapper as it was,
        ' so repeating a call with the same pair gives the same result.
        Select Case ValueName
            Case "Part Code: UpdateIt"
                FieldMapper1.UpdateIt = BoolStoredValue
            Case "Description: UpdateIt"
                FieldMapper2.UpdateIt = BoolStoredValue
            Case "Detail: UpdateIt"
                FieldMapper3.UpdateIt = BoolStoredValue
            Case "Customer Equipment: UpdateIt"
                FieldMapper4.UpdateIt = BoolStoredValue
            Case "Service Description: UpdateIt"
                FieldMapper5.UpdateIt = BoolStoredValue
            Case "Service Price: UpdateIt"
                FieldMapper6.UpdateIt = BoolStoredValue
            Case "Service Price 2: UpdateIt"
                FieldMapper7.UpdateIt = BoolStoredValue
            Case "Service Part: UpdateIt"
                FieldMapper8.UpdateIt = BoolStoredValue
            Case "Sales Description: UpdateIt"
                FieldMapper9.UpdateIt = BoolStoredValue
            Case "Sales Price: UpdateIt"
                FieldMapper10.UpdateIt = BoolStoredValue
            Case "Sales Part: UpdateIt"
                FieldMapper11.UpdateIt = BoolStoredValue
            Case "Labor Units: UpdateIt"
                FieldMapper12.UpdateIt = BoolStoredValue
            Case "Notes: UpdateIt"
                FieldMapper13.UpdateIt = BoolStoredValue
            Case "Inactive: UpdateIt"
                FieldMapper14.UpdateIt = BoolStoredValue
            Case "Invoice Item: UpdateIt"
                FieldMapper15.UpdateIt = BoolStoredValue
            Case "Purchase Cost: UpdateIt"
                FieldMapper16.UpdateIt = BoolStoredValue
            Case "Supplier: UpdateIt"
                FieldMapper17.UpdateIt = BoolStoredValue
            Case "Supplier Part Number: UpdateIt"
                FieldMapper18.UpdateIt = BoolStoredValue
            Case "Purchase Description: UpdateIt"
                FieldMapper19.UpdateIt = BoolStoredValue
            Case "Product Line: UpdateIt"
                FieldMapper20.UpdateIt = BoolStoredValue
            Case "Manufacturer: UpdateIt"
                FieldMapper21.UpdateIt = BoolStoredValue
            Case "Manufacturer Part Number: UpdateIt"
                FieldMapper22.UpdateIt = BoolStoredValue
            Case "Manufacturer Warranty: UpdateIt"
                FieldMapper23.UpdateIt = BoolStoredValue
            Case "Special Order: UpdateIt"
                FieldMapper24.UpdateIt = BoolStoredValue
            Case "Supplier List Price: UpdateIt"
                FieldMapper25.UpdateIt = BoolStoredValue
            Case "Purchase Quantity: UpdateIt"
                FieldMapper26.UpdateIt = BoolStoredValue
            Case "PPV Account: UpdateIt"
                FieldMapper27.UpdateIt = BoolStoredValue
            Case "Direct Expense Account: UpdateIt"
                FieldMapper28.UpdateIt = BoolStoredValue
            Case "Income Account Code: UpdateIt"
                FieldMapper29.UpdateIt = BoolStoredValue
            Case "Job Use Default: UpdateIt"
                FieldMapper30.UpdateIt = BoolStoredValue
            Case "Userdef Table 1: UpdateIt"
                FieldMapper31.UpdateIt = BoolStoredValue
            Case "Userdef Table 2: UpdateIt"
                FieldMapper32.UpdateIt = BoolStoredValue
            Case "Userdef Table 3: UpdateIt"
                FieldMapper33.UpdateIt = BoolStoredValue
            Case "Userdef Text 1: UpdateIt"
                FieldMapper34.UpdateIt = BoolStoredValue
            Case "Userdef Text 2: UpdateIt"
                FieldMapper35.UpdateIt = BoolStoredValue
            Case "Userdef Text 3: UpdateIt"
                FieldMapper36.UpdateIt = BoolStoredValue
            Case "Userdef Text 4: UpdateIt"
                FieldMapper37.UpdateIt = BoolStoredValue
            Case "Userdef Text 5: UpdateIt"
                FieldMapper38.UpdateIt = BoolStoredValue
            Case "Userdef Money 1: UpdateIt"
                FieldMapper39.UpdateIt = BoolStoredValue
            Case "Userdef Money 2: UpdateIt"
                FieldMapper40.UpdateIt = BoolStoredValue
            Case "Userdef Check 1: UpdateIt"
                FieldMapper41.UpdateIt = BoolStoredValue
            Case "Userdef Check 2: UpdateIt"
                FieldMapper42.UpdateIt = BoolStoredValue
            Case "Userdef Check 3: UpdateIt"
                FieldMapper43.UpdateIt = BoolStoredValue
            Case "Userdef Check 4: UpdateIt"
                FieldMapper44.UpdateIt = BoolStoredValue
            Case "Userdef Check 5: UpdateIt"
                FieldMapper45.UpdateIt = BoolStoredValue
            Case "Userdef Date 1: UpdateIt"
                FieldMapper46.UpdateIt = BoolStoredValue
            Case "Userdef Date 2: UpdateIt"
                FieldMapper47.UpdateIt = BoolStoredValue
            ' New Part Code has its own mapper, FieldMapper48, apart from Part Code on
            ' FieldMapper1, so the two flags are set independently.
            Case "New Part Code: UpdateIt"
                FieldMapper48.UpdateIt = BoolStoredValue
            Case "UPC: UpdateIt"
                FieldMapper49.UpdateIt = BoolStoredValue
            ' This is the last case. A name outside these fifty, for example "Non-Value Part"
            ' without the suffix, matches nothing, and the converted value is discarded.
            Case "Non-Value Part: UpdateIt"
                FieldMapper50.UpdateIt = BoolStoredValue
        End Select

    End Sub

End Class
