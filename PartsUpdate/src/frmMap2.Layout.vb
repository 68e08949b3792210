' Saves the form's mapping settings to a plain text file, reads them back, and checks which mapped
' fields still need a default value. Save_Layout writes seven option lines of the form
' "Label=True/False". It then writes fifty mapper lines of the form "Label-> UpdateIt=...,
' Source=...,DefaultEntry=...". Load_Layout parses that same format: option lines go straight to
' the controls, and each mapper line is split into three keys prefixed with "Label:" and passed to
' SetUpdateit, SetSource and SetDefault. bLoading is held True while the lines are applied, and
' ScanRequired runs once afterwards. DefaultsMet sets DefRequired on a fixed subset of the mappers
' and reports whether each required default has text.
Partial Public Class frmMap2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for a file name, then overwrites that file with the current settings. The label text
    ''' and separators written here are exactly what Load_Layout parses, so any change to a label, a
    ''' "-&gt;", an "=" or a comma must be matched there.
    ''' </summary>
    Private Sub Save_Layout()
        ' sTask names the step in progress so the message box and the log entry show which step
        ' failed.
        Dim sTask As String = "Calling save file dialog"
        Dim sFileName As String = ""
        Dim LayoutFile As System.IO.StreamWriter

        Try
            LAS("WriteLine", "Calling save file dialog")
            CD2Save.DefaultExt = "txt"
            CD2Save.Title = "Save"
            CD2Save.Filter = "Text (*.txt)|*.txt|All Files (*.*)|*.*"
            CD2Save.FilterIndex = 1
            ' Clearing FileName first means a cancelled dialog leaves it empty. The ShowDialog
            ' result is not checked; the empty-name test below is what stops a cancelled save.
            CD2Save.FileName = ""
            CD2Save.ShowDialog()
            sFileName = CD2Save.FileName
            If sFileName = "" Then Exit Sub
            LAS("WriteLine", "saving " & sFileName)
            sTask = "Saving file"

        Catch
            ' The VB Err object carries the number and description of the caught exception. It is
            ' shown to the user and logged, and the method returns before any file is created.
            MsgBox(sTask & " " & Err.Number & " " & Err.Description, vbCritical)
            LAS("WriteLine", sTask & " " & Err.Number & " " & Err.Description)
            Exit Sub
        End Try

        ' File.CreateText creates the file or truncates an existing one. The Finally below closes
        ' the writer even if a write throws, so lines already written are flushed.
        LayoutFile = System.IO.File.CreateText(sFileName)
        Try
            ' The seven option lines hold Boolean.ToString output, "True" or "False", which
            ' Load_Layout turns back into Booleans with CBool.
            LayoutFile.WriteLine("Find By SedonaOffice Part Code=" & optSOCode.Checked.ToString)
            LayoutFile.WriteLine("Find By Supplier Part Code=" & optSupplierCode.Checked.ToString)
            LayoutFile.WriteLine("Find By Manufacturer Part Code=" & optManufacturerCode.Checked.ToString)
            LayoutFile.WriteLine("Add New Suppliers as Needed=" & optAddNewSuppliers.Checked.ToString)
            LayoutFile.WriteLine("Make Mapped Supplier the Primary=" & chkMakePrimary.Checked.ToString)
            LayoutFile.WriteLine("Add New Parts as Needed=" & optAddNew.Checked.ToString)
            LayoutFile.WriteLine("Use Default Multiplier=" & chkPriceDefault.Checked.ToString)
            ' Each mapper line puts ", " before Source but only "," before DefaultEntry. For
            ' example, UpdateIt True, Source "Col A" and an empty default give "Part Code->
            ' UpdateIt=True, Source=Col A,DefaultEntry=". Load_Layout's split pattern relies on
            ' exactly these separators.
            LayoutFile.WriteLine("Part Code-> UpdateIt=" & FieldMapper1.UpdateIt & ", " & "Source=" & FieldMapper1.Source & "," & "DefaultEntry=" & FieldMapper1.DefaultEntry)
            LayoutFile.WriteLine("Description-> UpdateIt=" & FieldMapper2.UpdateIt & ", " & "Source=" & FieldMapper2.Source & "," & "DefaultEntry=" & FieldMapper2.DefaultEntry)
            LayoutFile.WriteLine("Detail-> UpdateIt=" & FieldMapper3.UpdateIt & ", " & "Source=" & FieldMapper3.Source & "," & "DefaultEntry=" & FieldMapper3.DefaultEntry)
            LayoutFile.WriteLine("Customer Equipment-> UpdateIt=" & FieldMapper4.UpdateIt & ", " & "Source=" & FieldMapper4.Source & "," & "DefaultEntry=" & FieldMapper4.DefaultEntry)
            LayoutFile.WriteLine("Service Description-> UpdateIt=" & FieldMapper5.UpdateIt & ", " & "Source=" & FieldMapper5.Source & "," & "DefaultEntry=" & FieldMapper5.DefaultEntry)
            LayoutFile.WriteLine("Service Price-> UpdateIt=" & FieldMapper6.UpdateIt & ", " & "Source=" & FieldMapper6.Source & "," & "DefaultEntry=" & FieldMapper6.DefaultEntry)
            LayoutFile.WriteLine("Service Price 2-> UpdateIt=" & FieldMapper7.UpdateIt & ", " & "Source=" & FieldMapper7.Source & "," & "DefaultEntry=" & FieldMapper7.DefaultEntry)
            LayoutFile.WriteLine("Service Part-> UpdateIt=" & FieldMapper8.UpdateIt & ", " & "Source=" & FieldMapper8.Source & "," & "DefaultEntry=" & FieldMapper8.DefaultEntry)
            LayoutFile.WriteLine("Sales Description-> UpdateIt=" & FieldMapper9.UpdateIt & ", " & "Source=" & FieldMapper9.Source & "," & "DefaultEntry=" & FieldMapper9.DefaultEntry)
            LayoutFile.WriteLine("Sales Price-> UpdateIt=" & FieldMapper10.UpdateIt & ", " & "Source=" & FieldMapper10.Source & "," & "DefaultEntry=" & FieldMapper10.DefaultEntry)
            LayoutFile.WriteLine("Sales Part-> UpdateIt=" & FieldMapper11.UpdateIt & ", " & "Source=" & FieldMapper11.Source & "," & "DefaultEntry=" & FieldMapper11.DefaultEntry)
            LayoutFile.WriteLine("Labor Units-> UpdateIt=" & FieldMapper12.UpdateIt & ", " & "Source=" & FieldMapper12.Source & "," & "DefaultEntry=" & FieldMapper12.DefaultEntry)
            LayoutFile.WriteLine("Notes-> UpdateIt=" & FieldMapper13.UpdateIt & ", " & "Source=" & FieldMapper13.Source & "," & "DefaultEntry=" & FieldMapper13.DefaultEntry)
            LayoutFile.WriteLine("Inactive-> UpdateIt=" & FieldMapper14.UpdateIt & ", " & "Source=" & FieldMapper14.Source & "," & "DefaultEntry=" & FieldMapper14.DefaultEntry)
            LayoutFile.WriteLine("Invoice Item-> UpdateIt=" & FieldMapper15.UpdateIt & ", " & "Source=" & FieldMapper15.Source & "," & "DefaultEntry=" & FieldMapper15.DefaultEntry)
            LayoutFile.WriteLine("Purchase Cost-> UpdateIt=" & FieldMapper16.UpdateIt & ", " & "Source=" & FieldMapper16.Source & "," & "DefaultEntry=" & FieldMapper16.DefaultEntry)
            LayoutFile.WriteLine("Supplier-> UpdateIt=" & FieldMapper17.UpdateIt & ", " & "Source=" & FieldMapper17.Source & "," & "DefaultEntry=" & FieldMapper17.DefaultEntry)
            LayoutFile.WriteLine("Supplier Part Number-> UpdateIt=" & FieldMapper18.UpdateIt & ", " & "Source=" & FieldMapper18.Source & "," & "DefaultEntry=" & FieldMapper18.DefaultEntry)
            LayoutFile.WriteLine("Purchase Description-> UpdateIt=" & FieldMapper19.UpdateIt & ", " & "Source=" & FieldMapper19.Source & "," & "DefaultEntry=" & FieldMapper19.DefaultEntry)
            LayoutFile.WriteLine("Product Line-> UpdateIt=" & FieldMapper20.UpdateIt & ", " & "Source=" & FieldMapper20.Source & "," & "DefaultEntry=" & FieldMapper20.DefaultEntry)
            LayoutFile.WriteLine("Manufacturer-> UpdateIt=" & FieldMapper21.UpdateIt & ", " & "Source=" & FieldMapper21.Source & "," & "DefaultEntry=" & FieldMapper21.DefaultEntry)
            LayoutFile.WriteLine("Manufacturer Part Number-> UpdateIt=" & FieldMapper22.UpdateIt & ", " & "Source=" & FieldMapper22.Source & "," & "DefaultEntry=" & FieldMapper22.DefaultEntry)
            LayoutFile.WriteLine("Manufacturer Warranty-> UpdateIt=" & FieldMapper23.UpdateIt & ", " & "Source=" & FieldMapper23.Source & "," & "DefaultEntry=" & FieldMapper23.DefaultEntry)
            LayoutFile.WriteLine("Special Order-> UpdateIt=" & FieldMapper24.UpdateIt & ", " & "Source=" & FieldMapper24.Source & "," & "DefaultEntry=" & FieldMapper24.DefaultEntry)
            LayoutFile.WriteLine("Supplier List Price-> UpdateIt=" & FieldMapper25.UpdateIt & ", " & "Source=" & FieldMapper25.Source & "," & "DefaultEntry=" & FieldMapper25.DefaultEntry)
            LayoutFile.WriteLine("Purchase Quantity-> UpdateIt=" & FieldMapper26.UpdateIt & ", " & "Source=" & FieldMapper26.Source & "," & "DefaultEntry=" & FieldMapper26.DefaultEntry)
            LayoutFile.WriteLine("PPV Account-> UpdateIt=" & FieldMapper27.UpdateIt & ", " & "Source=" & FieldMapper27.Source & "," & "DefaultEntry=" & FieldMapper27.DefaultEntry)
            LayoutFile.WriteLine("Direct Expense Account-> UpdateIt=" & FieldMapper28.UpdateIt & ", " & "Source=" & FieldMapper28.Source & "," & "DefaultEntry=" & FieldMapper28.DefaultEntry)
            LayoutFile.WriteLine("Income Account Code-> UpdateIt=" & FieldMapper29.UpdateIt & ", " & "Source=" & FieldMapper29.Source & "," & "DefaultEntry=" & FieldMapper29.DefaultEntry)
            LayoutFile.WriteLine("Job Use Default-> UpdateIt=" & FieldMapper30.UpdateIt & ", " & "Source=" & FieldMapper30.Source & "," & "DefaultEntry=" & FieldMapper30.DefaultEntry)
            LayoutFile.WriteLine("Userdef Table 1-> UpdateIt=" & FieldMapper31.UpdateIt & ", " & "Source=" & FieldMapper31.Source & "," & "DefaultEntry=" & FieldMapper31.DefaultEntry)
            LayoutFile.WriteLine("Userdef Table 2-> UpdateIt=" & FieldMapper32.UpdateIt & ", " & "Source=" & FieldMapper32.Source & "," & "DefaultEntry=" & FieldMapper32.DefaultEntry)
            LayoutFile.WriteLine("Userdef Table 3-> UpdateIt=" & FieldMapper33.UpdateIt & ", " & "Source=" & FieldMapper33.Source & "," & "DefaultEntry=" & FieldMapper33.DefaultEntry)
            LayoutFile.WriteLine("Userdef Text 1-> UpdateIt=" & FieldMapper34.UpdateIt & ", " & "Source=" & FieldMapper34.Source & "," & "DefaultEntry=" & FieldMapper34.DefaultEntry)
            LayoutFile.WriteLine("Userdef Text 2-> UpdateIt=" & FieldMapper35.UpdateIt & ", " & "Source=" & FieldMapper35.Source & "," & "DefaultEntry=" & FieldMapper35.DefaultEntry)
            LayoutFile.WriteLine("Userdef Text 3-> UpdateIt=" & FieldMapper36.UpdateIt & ", " & "Source=" & FieldMapper36.Source & "," & "DefaultEntry=" & FieldMapper36.DefaultEntry)
            LayoutFile.WriteLine("Userdef Text 4-> UpdateIt=" & FieldMapper37.UpdateIt & ", " & "Source=" & FieldMapper37.Source & "," & "DefaultEntry=" & FieldMapper37.DefaultEntry)
            LayoutFile.WriteLine("Userdef Text 5-> UpdateIt=" & FieldMapper38.UpdateIt & ", " & "Source=" & FieldMapper38.Source & "," & "DefaultEntry=" & FieldMapper38.DefaultEntry)
            LayoutFile.WriteLine("Userdef Money 1-> UpdateIt=" & FieldMapper39.UpdateIt & ", " & "Source=" & FieldMapper39.Source & "," & "DefaultEntry=" & FieldMapper39.DefaultEntry)
            LayoutFile.WriteLine("Userdef Money 2-> UpdateIt=" & FieldMapper40.UpdateIt & ", " & "Source=" & FieldMapper40.Source & "," & "DefaultEntry=" & FieldMapper40.DefaultEntry)
            LayoutFile.WriteLine("Userdef Check 1-> UpdateIt=" & FieldMapper41.UpdateIt & ", " & "Source=" & FieldMapper41.Source & "," & "DefaultEntry=" & FieldMapper41.DefaultEntry)
            LayoutFile.WriteLine("Userdef Check 2-> UpdateIt=" & FieldMapper42.UpdateIt & ", " & "Source=" & FieldMapper42.Source & "," & "DefaultEntry=" & FieldMapper42.DefaultEntry)
            LayoutFile.WriteLine("Userdef Check 3-> UpdateIt=" & FieldMapper43.UpdateIt & ", " & "Source=" & FieldMapper43.Source & "," & "DefaultEntry=" & FieldMapper43.DefaultEntry)
            LayoutFile.WriteLine("Userdef Check 4-> UpdateIt=" & FieldMapper44.UpdateIt & ", " & "Source=" & FieldMapper44.Source & "," & "DefaultEntry=" & FieldMapper44.DefaultEntry)
            LayoutFile.WriteLine("Userdef Check 5-> UpdateIt=" & FieldMapper45.UpdateIt & ", " & "Source=" & FieldMapper45.Source & "," & "DefaultEntry=" & FieldMapper45.DefaultEntry)
            LayoutFile.WriteLine("Userdef Date 1-> UpdateIt=" & FieldMapper46.UpdateIt & ", " & "Source=" & FieldMapper46.Source & "," & "DefaultEntry=" & FieldMapper46.DefaultEntry)
            LayoutFile.WriteLine("Userdef Date 2-> UpdateIt=" & FieldMapper47.UpdateIt & ", " & "Source=" & FieldMapper47.Source & "," & "DefaultEntry=" & FieldMapper47.DefaultEntry)
            ' Mappers are written in numeric order, but Load_Layout finds each setting by its
            ' label text, not by its position in the file.
            LayoutFile.WriteLine("New Part Code-> UpdateIt=" & FieldMapper48.UpdateIt & ", " & "Source=" & FieldMapper48.Source & "," & "DefaultEntry=" & FieldMapper48.DefaultEntry)
            LayoutFile.WriteLine("UPC-> UpdateIt=" & FieldMapper49.UpdateIt & ", " & "Source=" & FieldMapper49.Source & "," & "DefaultEntry=" & FieldMapper49.DefaultEntry)
            LayoutFile.WriteLine("Non-Value Part-> UpdateIt=" & FieldMapper50.UpdateIt & ", " & "Source=" & FieldMapper50.Source & "," & "DefaultEntry=" & FieldMapper50.DefaultEntry)
        Finally
            ' Closing in Finally releases the file even when a WriteLine fails partway, which
            ' leaves a shorter file.
            LayoutFile.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads a file in Save_Layout's format line by line and applies each recognised setting to the
    ''' form. Labels that match nothing are ignored, so a file that lacks some lines leaves those
    ''' settings as they were.
    ''' </summary>
    Private Sub Load_Layout()
        Dim sTask As String = "Calling open file dialog"
        Dim sFileName As String = ""
        Dim LayoutFile As System.IO.StreamReader
        Dim sLeft As String
        Dim sRight As String
        Dim line As String
        Dim ix As Integer
        Dim sSplit() As String
        Dim sPrefix As String = ""


        Try
            LAS("WriteLine", "Calling open file dialog")
            CD1Open.DefaultExt = "txt"
            CD1Open.Title = "Open"
            CD1Open.Filter = "Text (*.txt)|*.txt|All Files (*.*)|*.*"
            CD1Open.FilterIndex = 1
            ' As in Save_Layout, an empty FileName after the dialog closes is taken to mean the
            ' user cancelled, and nothing is loaded.
            CD1Open.FileName = ""
            CD1Open.ShowDialog()
            sFileName = CD1Open.FileName
            If sFileName = "" Then Exit Sub
            LAS("WriteLine", "Opening " & sFileName)
            sTask = "Opening file"
        Catch
            MsgBox(sTask & " " & Err.Number & " " & Err.Description, vbCritical)
            LAS("WriteLine", sTask & " " & Err.Number & " " & Err.Description)
            Exit Sub
        End Try

        ' The reader is closed in the Finally below whatever happens inside the loop.
        LayoutFile = System.IO.File.OpenText(sFileName)
        ' bLoading stays True for the whole read loop and goes back to False once the file is
        ' closed, also when a line fails to load.
        bLoading = True
        Try
            While Not LayoutFile.EndOfStream 'get each one as a line, until we run out of lines
                line = LayoutFile.ReadLine
                ' Lines with no "=" at all, such as blank lines, are skipped.
                ix = line.IndexOf("=")
                If ix = -1 Then Continue While
                ' Splitting at the first "=" gives "Part Code-> UpdateIt" as sLeft for a mapper
                ' line, which is how the branch below recognises one. For an option line, sRight
                ' is the "True" or "False" text.
                sLeft = line.Substring(0, ix).Trim
                sRight = line.Substring(ix + 1).Trim
                If sLeft.Contains("UpdateIt") Then
                    ' The line is split at the commas that Save_Layout writes before " Source="
                    ' and "DefaultEntry=", into "Label-> UpdateIt=v", " Source=v" and
                    ' "DefaultEntry=v". A comma inside a Source or DefaultEntry value stays in it.
                    sSplit = System.Text.RegularExpressions.Regex.Split(line, ",(?= Source=|DefaultEntry=)")
                    ' Everything before "->" is the mapper's label. It becomes sPrefix, for
                    ' example "Part Code:", and is put in front of all three keys sent to the
                    ' setters.
                    ix = sSplit(0).IndexOf("->")
                    sPrefix = sSplit(0).Substring(0, ix) & ":"
                    sSplit(0) = sSplit(0).Substring(ix + 2)
                    ix = sSplit(0).IndexOf("=")
                    ' Tracing "Part Code-> UpdateIt=True, Source=Col A,DefaultEntry=X": the text
                    ' after "->" is " UpdateIt=True", so sLeft becomes "Part Code: UpdateIt" (the
                    ' space is kept) and sRight becomes "True".
                    sLeft = sPrefix & sSplit(0).Substring(0, ix)
                    sRight = sSplit(0).Substring(ix + 1).Trim
                    SetUpdateit(sLeft, sRight)

                    ' The second piece is " Source=Col A", which gives the key "Part Code: Source"
                    ' and the value "Col A". Its leading space comes from Save_Layout's ", "
                    ' separator.
                    ix = sSplit(1).IndexOf("=")
                    sLeft = sPrefix & sSplit(1).Substring(0, ix)
                    sRight = sSplit(1).Substring(ix + 1).Trim
                    SetSource(sLeft, sRight)

                    ix = sSplit(2).IndexOf("=")
                    ' The third piece is "DefaultEntry=X" with no leading space, because
                    ' Save_Layout writes no space after that comma. A space is added so the key is
                    ' "Part Code: DefaultEntry", in the same form as the other two keys.
                    sLeft = sPrefix & " " & sSplit(2).Substring(0, ix)
                    sRight = sSplit(2).Substring(ix + 1).Trim
                    ' When a default ends in ":", every colon in it is followed by two spaces
                    ' before the value is set. For example, "AB:" becomes "AB:  " and "A:B:"
                    ' becomes "A:  B:  ". A value without a trailing colon is passed on unchanged.
                    If sRight.EndsWith(":") Then
                        sRight = sRight.Replace(":", ":  ")
                    End If
                    SetDefault(sLeft, sRight)
                Else
                    ' Option lines are matched by Contains in this order, and the first match
                    ' wins. CBool throws on text other than a Boolean or a number. In that case
                    ' the Finally still closes the file and clears bLoading, the exception leaves
                    ' the method, and ScanRequired is not reached.
                    If sLeft.Contains("Find By SedonaOffice Part Code") Then
                        ' With bVerbose on, each applied option is logged with its label and raw
                        ' value.
                        If bVerbose Then LAS("writeline", "Setting: " & sLeft & " = " & sRight)
                        optSOCode.Checked = CBool(sRight)
                    ElseIf sLeft.Contains("Find By Supplier Part Code") Then
                        If bVerbose Then LAS("writeline", "Setting: " & sLeft & " = " & sRight)
                        optSupplierCode.Checked = CBool(sRight)
                    ElseIf sLeft.Contains("Find By Manufacturer Part Code") Then
                        If bVerbose Then LAS("writeline", "Setting: " & sLeft & " = " & sRight)
                        optManufacturerCode.Checked = CBool(sRight)
                    ElseIf sLeft.Contains("Add New Suppliers as Needed") Then
                        If bVerbose Then LAS("writeline", "Setting: " & sLeft & " = " & sRight)
                        optAddNewSuppliers.Checked = CBool(sRight)
                        ' The file stores only one flag for the supplier choice, so the paired
                        ' option is set to its opposite to keep the two buttons consistent.
                        optUpdateSuppliers.Checked = Not CBool(sRight)
                    ElseIf sLeft.Contains("Make Mapped Supplier the Primary") Then
                        If bVerbose Then LAS("writeline", "Setting: " & sLeft & " = " & sRight)
                        chkMakePrimary.Checked = CBool(sRight)
                    ElseIf sLeft.Contains("Add New Parts as Needed") Then
                        If bVerbose Then LAS("writeline", "Setting: " & sLeft & " = " & sRight)
                        optAddNew.Checked = CBool(sRight)
                    ElseIf sLeft.Contains("Use Default Multiplier") Then
                        If bVerbose Then LAS("writeline", "Setting: " & sLeft & " = " & sRight)
                        chkPriceDefault.Checked = CBool(sRight)
                    End If
                End If
            End While
        Finally
            ' Closing the reader and clearing bLoading happen together here, so both take place on
            ' success and on any exception in the loop.
            LayoutFile.Close()
            bLoading = False
        End Try
        ' ScanRequired runs once, after every line has been applied and bLoading is False again.
        ScanRequired()
    End Sub
    ''' <summary>
    ''' Goes through a fixed list of mappers: 15, 17, 20, 21, 23, 27 through 47, and 50. For each
    ''' one, DefRequired is set to match UpdateIt, and the result becomes False if any mapper with
    ''' UpdateIt on has an empty DefaultEntry. Every listed mapper is visited even after a failure
    ''' is found, so all their DefRequired flags are refreshed on each call. Mappers not in the list
    ''' never have DefRequired changed here.
    ''' </summary>
    Private Function DefaultsMet() As Boolean
        'checks to see if all required defaults have been entered
        DefaultsMet = True

        ' Each block follows the same rule: a mapper that is being updated must have a default
        ' entry, and one that is not being updated needs none.
        If FieldMapper15.UpdateIt Then
            FieldMapper15.DefRequired = True
            If FieldMapper15.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper15.DefRequired = False
        End If

        If FieldMapper17.UpdateIt Then
            FieldMapper17.DefRequired = True
            If FieldMapper17.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper17.DefRequired = False
        End If

        If FieldMapper20.UpdateIt Then
            FieldMapper20.DefRequired = True
            If FieldMapper20.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper20.DefRequired = False
        End If

        If FieldMapper21.UpdateIt Then
            FieldMapper21.DefRequired = True
            If FieldMapper21.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper21.DefRequired = False
        End If

        If FieldMapper23.UpdateIt Then
            FieldMapper23.DefRequired = True
            If FieldMapper23.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper23.DefRequired = False
        End If

        ' Mappers 27 through 47 are each checked in turn with the same rule as the blocks above.
        If FieldMapper27.UpdateIt Then
            FieldMapper27.DefRequired = True
            If FieldMapper27.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper27.DefRequired = False
        End If

        If FieldMapper28.UpdateIt Then
            FieldMapper28.DefRequired = True
            If FieldMapper28.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper28.DefRequired = False
        End If

        If FieldMapper29.UpdateIt Then
            FieldMapper29.DefRequired = True
            If FieldMapper29.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper29.DefRequired = False
        End If

        If FieldMapper30.UpdateIt Then
            FieldMapper30.DefRequired = True
            If FieldMapper30.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper30.DefRequired = False
        End If

        If FieldMapper31.UpdateIt Then
            FieldMapper31.DefRequired = True
            If FieldMapper31.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper31.DefRequired = False
        End If

        If FieldMapper32.UpdateIt Then
            FieldMapper32.DefRequired = True
            If FieldMapper32.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper32.DefRequired = False
        End If

        If FieldMapper33.UpdateIt Then
            FieldMapper33.DefRequired = True
            If FieldMapper33.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper33.DefRequired = False
        End If

        If FieldMapper34.UpdateIt Then
            FieldMapper34.DefRequired = True
            If FieldMapper34.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper34.DefRequired = False
        End If

        If FieldMapper35.UpdateIt Then
            FieldMapper35.DefRequired = True
            If FieldMapper35.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper35.DefRequired = False
        End If

        If FieldMapper36.UpdateIt Then
            FieldMapper36.DefRequired = True
            If FieldMapper36.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper36.DefRequired = False
        End If

        If FieldMapper37.UpdateIt Then
            FieldMapper37.DefRequired = True
            If FieldMapper37.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper37.DefRequired = False
        End If

        If FieldMapper38.UpdateIt Then
            FieldMapper38.DefRequired = True
            If FieldMapper38.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper38.DefRequired = False
        End If

        If FieldMapper39.UpdateIt Then
            FieldMapper39.DefRequired = True
            If FieldMapper39.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper39.DefRequired = False
        End If

        If FieldMapper40.UpdateIt Then
            FieldMapper40.DefRequired = True
            If FieldMapper40.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper40.DefRequired = False
        End If

        If FieldMapper41.UpdateIt Then
            FieldMapper41.DefRequired = True
            If FieldMapper41.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper41.DefRequired = False
        End If

        If FieldMapper42.UpdateIt Then
            FieldMapper42.DefRequired = True
            If FieldMapper42.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper42.DefRequired = False
        End If

        If FieldMapper43.UpdateIt Then
            FieldMapper43.DefRequired = True
            If FieldMapper43.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper43.DefRequired = False
        End If

        If FieldMapper44.UpdateIt Then
            FieldMapper44.DefRequired = True
            If FieldMapper44.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper44.DefRequired = False
        End If

        If FieldMapper45.UpdateIt Then
            FieldMapper45.DefRequired = True
            If FieldMapper45.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper45.DefRequired = False
        End If

        If FieldMapper46.UpdateIt Then
            FieldMapper46.DefRequired = True
            If FieldMapper46.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper46.DefRequired = False
        End If

        If FieldMapper47.UpdateIt Then
            FieldMapper47.DefRequired = True
            If FieldMapper47.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper47.DefRequired = False
        End If

        ' This is the last check. FieldMapper48 and FieldMapper49 fall between 47 and 50 and are
        ' not in the list.
        If FieldMapper50.UpdateIt Then
            FieldMapper50.DefRequired = True
            If FieldMapper50.DefaultEntry = "" Then DefaultsMet = False
        Else
            FieldMapper50.DefRequired = False
        End If
    End Function
End Class
