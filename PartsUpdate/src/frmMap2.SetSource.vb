' Routes one named setting value to the Source property of one of fifty FieldMapper controls on
' the form. SetSource compares the setting name against fixed text labels in a single Select Case.
' Each label ends in ": Source" and points to exactly one numbered mapper. When bVerbose is set,
' the name and value are passed to LAS before the assignment happens.
Partial Public Class frmMap2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigns StoredValue unchanged to the Source of the mapper whose label equals ValueName. A
    ''' name that matches no Case label changes no mapper and raises no error, so a misspelled or
    ''' unknown setting name is skipped without notice. Calling it again for the same name
    ''' overwrites the earlier Source.
    ''' </summary>
    Private Sub SetSource(ByVal ValueName As String, ByVal StoredValue As String)

        ' The pair goes to LAS before the Select Case runs, so the log line appears even for names
        ' that match no mapper.
        If bVerbose Then LAS("writeline", "Setting: " & ValueName & " = " & StoredValue)

        ' Every label includes the ": Source" suffix, so a bare field name such as "Part Code"
        ' matches nothing. For example, SetSource("Sales Price: Source", "X") sets
        ' FieldMapper10.Source to "X".
        Select Case ValueName

            Case "Part Code: Source"
                FieldMapper1.Source = StoredValue
            Case "Description: Source"
                FieldMapper2.Source = StoredValue
            Case "Detail: Source"
                FieldMapper3.Source = StoredValue
            Case "Customer Equipment: Source"
                FieldMapper4.Source = StoredValue
            Case "Service Description: Source"
                FieldMapper5.Source = StoredValue
            Case "Service Price: Source"
                FieldMapper6.Source = StoredValue
            Case "Service Price 2: Source"
                FieldMapper7.Source = StoredValue
            Case "Service Part: Source"
                FieldMapper8.Source = StoredValue
            Case "Sales Description: Source"
                FieldMapper9.Source = StoredValue
            Case "Sales Price: Source"
                FieldMapper10.Source = StoredValue
            Case "Sales Part: Source"
                FieldMapper11.Source = StoredValue
            Case "Labor Units: Source"
                FieldMapper12.Source = StoredValue
            Case "Notes: Source"
                FieldMapper13.Source = StoredValue
            Case "Inactive: Source"
                FieldMapper14.Source = StoredValue
            Case "Invoice Item: Source"
                FieldMapper15.Source = StoredValue
            Case "Purchase Cost: Source"
                FieldMapper16.Source = StoredValue
            Case "Supplier: Source"
                FieldMapper17.Source = StoredValue
            Case "Supplier Part Number: Source"
                FieldMapper18.Source = StoredValue
            Case "Purchase Description: Source"
                FieldMapper19.Source = StoredValue
            Case "Product Line: Source"
                FieldMapper20.Source = StoredValue
            Case "Manufacturer: Source"
                FieldMapper21.Source = StoredValue
            Case "Manufacturer Part Number: Source"
                FieldMapper22.Source = StoredValue
            Case "Manufacturer Warranty: Source"
                FieldMapper23.Source = StoredValue
            Case "Special Order: Source"
                FieldMapper24.Source = StoredValue
            Case "Supplier List Price: Source"
                FieldMapper25.Source = StoredValue
            Case "Purchase Quantity: Source"
                FieldMapper26.Source = StoredValue
            Case "PPV Account: Source"
                FieldMapper27.Source = StoredValue
            Case "Direct Expense Account: Source"
                FieldMapper28.Source = StoredValue
            Case "Income Account Code: Source"
                FieldMapper29.Source = StoredValue
            Case "Job Use Default: Source"
                FieldMapper30.Source = StoredValue
            ' Userdef labels are numbered within each kind (Table 1-3, Text 1-5, Money 1-2, Check
            ' 1-5, Date 1-2), while mapper numbers keep counting up. So "Userdef Text 1" maps to
            ' FieldMapper34, not FieldMapper31.
            Case "Userdef Table 1: Source"
                FieldMapper31.Source = StoredValue
            Case "Userdef Table 2: Source"
                FieldMapper32.Source = StoredValue
            Case "Userdef Table 3: Source"
                FieldMapper33.Source = StoredValue
            Case "Userdef Text 1: Source"
                FieldMapper34.Source = StoredValue
            Case "Userdef Text 2: Source"
                FieldMapper35.Source = StoredValue
            Case "Userdef Text 3: Source"
                FieldMapper36.Source = StoredValue
            Case "Userdef Text 4: Source"
                FieldMapper37.Source = StoredValue
            Case "Userdef Text 5: Source"
                FieldMapper38.Source = StoredValue
            Case "Userdef Money 1: Source"
                FieldMapper39.Source = StoredValue
            Case "Userdef Money 2: Source"
                FieldMapper40.Source = StoredValue
            Case "Userdef Check 1: Source"
                FieldMapper41.Source = StoredValue
            Case "Userdef Check 2: Source"
                FieldMapper42.Source = StoredValue
            Case "Userdef Check 3: Source"
                FieldMapper43.Source = StoredValue
            Case "Userdef Check 4: Source"
                FieldMapper44.Source = StoredValue
            Case "Userdef Check 5: Source"
                FieldMapper45.Source = StoredValue
            Case "Userdef Date 1: Source"
                FieldMapper46.Source = StoredValue
            Case "Userdef Date 2: Source"
                FieldMapper47.Source = StoredValue
            ' Mapper numbers follow the order of the labels, not related fields. "New Part Code"
            ' goes to FieldMapper48, far from "Part Code" on FieldMapper1.
            Case "New Part Code: Source"
                FieldMapper48.Source = StoredValue
            Case "UPC: Source"
                FieldMapper49.Source = StoredValue
            Case "Non-Value Part: Source"
                FieldMapper50.Source = StoredValue

        End Select


    End Sub

End Class
