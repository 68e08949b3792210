' Keeps the Update button enabled only while every field mapping needed by the chosen update mode
' has a source column or a default, and supplies the value to write for one mapping. The mode
' option buttons, the make-primary checkbox and the three mapping events each call ScanRequired
' when bLoading is false. ScanRequired calls SetRequired, which calls ResetRequired and then
' ResetUpdateIt before marking the mappings for the current mode. It then tests each needed
' mapping with RequirementMet, combines that with DefaultsMet, and sets the status text and
' cmdUpdate.Enabled. GetNewData matches a mapping's source column against SourceFields and returns
' the aligned cell from asData, falling back to the mapping's default.
Imports Microsoft.VisualBasic.ControlChars
Partial Public Class frmMap2
    Inherits System.Windows.Forms.Form

#Region " Click Events "

    ''' <summary>
    ''' Cancelling hands all cleanup to Exiting; no required-field state is touched here.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Exiting()
    End Sub

    ''' <summary>
    ''' The ByRef parameters are only read, never assigned. SourceFields and asData are matched by
    ''' index, and only the first asData.Length entries of SourceFields are searched, so
    ''' SourceFields must hold at least that many. For example, with Source "Cost", SourceFields
    ''' {"Part","Cost"} and asData {"A1",""}, bBlanksOK False gives DefaultEntry because the
    ''' prepared cell is empty. With bBlanksOK True the result is "" instead.
    ''' </summary>
    Public Function GetNewData(ByRef fm As FieldMapper, ByRef FieldLength As Integer, Optional ByRef bBlanksOK As Boolean = False, Optional ByRef bForceDefault As Boolean = False) As String
        Dim r As Integer
        Dim iDataPosition As Integer = -99

        ' Or does not short-circuit, so DataExists still runs when bForceDefault is True. A forced
        ' default wins over any mapped data.
        If Functions.DataExists(fm, bBlanksOK) = False Or bForceDefault = True Then
            Return fm.DefaultEntry
        End If
        ' -1 means no source column matched fm.Source, and the branches below rely on that value.
        iDataPosition = -1
        For r = 0 To asData.Length - 1
            If SourceFields(r) = fm.Source Then
                iDataPosition = r
                Exit For
            End If
        Next
        ' The outcomes are: no match and blanks not allowed gives the default; no match with
        ' blanks allowed gives ""; a match whose prepared text is empty gives the default only
        ' when blanks are not allowed. Otherwise the prepared text is returned, even if it is
        ' empty.
        If iDataPosition = -1 And bBlanksOK = False Then
            Return fm.DefaultEntry
        ElseIf bBlanksOK = True And iDataPosition = -1 Then
            Return ""
        ElseIf bBlanksOK = False And Functions.FieldPrep(asData(iDataPosition), FieldLength) = "" Then
            Return fm.DefaultEntry
        Else
            ' FieldPrep runs a second time here on the same cell and length, so it is relied on to
            ' return the same text both times.
            Return Functions.FieldPrep(asData(iDataPosition), FieldLength)
        End If

    End Function

#End Region

    ''' <summary>
    ''' Rebuilds every Required flag from scratch. After the reset, the SO, supplier and
    ''' manufacturer options are tested as an If/ElseIf chain, so only the first checked one counts.
    ''' The later blocks add to the flags set before them and never clear any.
    ''' </summary>
    Private Sub SetRequired()
        ResetRequired()
        ResetUpdateIt()
        ' Each code option marks the mapping or pair of mappings that records are matched on: 1
        ' for SO code, 17 and 18 for supplier code, 21 and 22 for manufacturer code.
        If optSOCode.Checked Then
            FieldMapper1.Required = True
        ElseIf optSupplierCode.Checked Then
            FieldMapper17.Required = True
            FieldMapper18.Required = True
        ElseIf optManufacturerCode.Checked Then
            FieldMapper21.Required = True
            FieldMapper22.Required = True
        End If

        If optAddNewSuppliers.Checked Then
            FieldMapper17.Required = True
            FieldMapper16.Required = True
        End If

        If chkMakePrimary.Checked Then
            FieldMapper17.Required = True
        End If

        If optAddNew.Checked Then
            FieldMapper1.Required = True
            FieldMapper2.Required = True
            FieldMapper4.Required = True
            FieldMapper8.Required = True
            FieldMapper11.Required = True
            FieldMapper14.Required = True
            FieldMapper15.Required = True
            FieldMapper16.Required = True
            FieldMapper17.Required = True
            FieldMapper20.Required = True
            FieldMapper21.Required = True
            FieldMapper27.Required = True
        End If

        ' NeedSupplier adds 16, 17 and 26 on top of whatever the mode blocks above already set.
        If NeedSupplier() Then
            'Supplier code
            FieldMapper16.Required = True
            FieldMapper17.Required = True
            FieldMapper26.Required = True
        End If

    End Sub
    ''' <summary>
    ''' Calls SetRequired, then repeats the same mode tests through RequirementMet to see whether
    ''' each marked mapping actually has a source or default. bFields starts True and any single
    ''' failure turns it False. Update is re-enabled only if both bFields and DefaultsMet pass.
    ''' </summary>
    Private Sub ScanRequired()
        Dim bFields As Boolean = True
        Dim bDefaults As Boolean = True

        txtStatus.Text = "Checking required fields"
        ' DoEvents lets the status text and cursor paint before the checks run.
        Application.DoEvents()
        Cursor = Cursors.WaitCursor
        ' Update stays disabled for the whole scan, so it cannot be clicked while the result is
        ' still unknown.
        cmdUpdate.Enabled = False
        SetRequired()

        If optSOCode.Checked Then
            If Not RequirementMet(FieldMapper1) Then bFields = False
        ElseIf optSupplierCode.Checked Then
            If Not RequirementMet(FieldMapper17) Then bFields = False
            If Not RequirementMet(FieldMapper18) Then bFields = False
        ElseIf optManufacturerCode.Checked Then
            If Not RequirementMet(FieldMapper21) Then bFields = False
            If Not RequirementMet(FieldMapper22) Then bFields = False
        End If

        If optAddNewSuppliers.Checked Then
            If Not RequirementMet(FieldMapper17) Then bFields = False
            If Not RequirementMet(FieldMapper16) Then bFields = False
        End If

        If chkMakePrimary.Checked Then
            If Not RequirementMet(FieldMapper17) Then bFields = False
        End If

        If optAddNew.Checked Then
            ' Assigning Checked raises optAddNewSuppliers_CheckedChanged when the value actually
            ' changes. That runs a full ScanRequired nested inside this one before the checks
            ' below continue. The outer pass still finishes last, so its result sets the final
            ' status.
            optAddNewSuppliers.Checked = True
            If Not RequirementMet(FieldMapper1) Then bFields = False
            If Not RequirementMet(FieldMapper2) Then bFields = False
            If Not RequirementMet(FieldMapper4) Then bFields = False
            If Not RequirementMet(FieldMapper8) Then bFields = False
            If Not RequirementMet(FieldMapper11) Then bFields = False
            If Not RequirementMet(FieldMapper14) Then bFields = False
            If Not RequirementMet(FieldMapper15) Then bFields = False
            If Not RequirementMet(FieldMapper16) Then bFields = False
            If Not RequirementMet(FieldMapper17) Then bFields = False
            If Not RequirementMet(FieldMapper20) Then bFields = False
            If Not RequirementMet(FieldMapper21) Then bFields = False
            If Not RequirementMet(FieldMapper27) Then bFields = False

        End If
        'Supplier code
        If FieldMapper6.UpdateIt Or FieldMapper7.UpdateIt Or FieldMapper10.UpdateIt Then
            ' If mapping 6, 7 or 10 is set to be written, 16 and 26 must be mapped too.
            ' RequirementMet also marks them Required, which SetRequired did not do for this case.
            If Not RequirementMet(FieldMapper16) Then bFields = False
            If Not RequirementMet(FieldMapper26) Then bFields = False
        End If

        If FieldMapper18.UpdateIt Or FieldMapper19.UpdateIt Or FieldMapper25.UpdateIt Or FieldMapper26.UpdateIt Or FieldMapper16.UpdateIt Then
            ' Writing any of 16, 18, 19, 25 or 26 needs mapping 17 as well.
            If Not RequirementMet(FieldMapper17) Then bFields = False
        End If

        ' DefaultsMet is checked separately from the source/default presence tests, and both must
        ' pass.
        bDefaults = DefaultsMet()
        If bFields = False Or bDefaults = False Then
            txtStatus.Text = "Required Fields not complete."
            cmdUpdate.Enabled = False
        Else
            txtStatus.Text = ""
            cmdUpdate.Enabled = True
        End If
        ' The cursor is restored only when the scan runs to this point.
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Clears all fifty Required flags so that SetRequired and RequirementMet start from none. A
    ''' new mapper has to be added here or it will keep a stale flag.
    ''' </summary>
    Private Sub ResetRequired()
        FieldMapper1.Required = False
        FieldMapper2.Required = False
        FieldMapper3.Required = False
        FieldMapper4.Required = False
        FieldMapper5.Required = False
        FieldMapper6.Required = False
        FieldMapper7.Required = False
        FieldMapper8.Required = False
        FieldMapper9.Required = False
        FieldMapper10.Required = False
        FieldMapper11.Required = False
        FieldMapper12.Required = False
        FieldMapper13.Required = False
        FieldMapper14.Required = False
        FieldMapper15.Required = False
        FieldMapper16.Required = False
        FieldMapper17.Required = False
        FieldMapper18.Required = False
        FieldMapper19.Required = False
        FieldMapper20.Required = False
        FieldMapper21.Required = False
        FieldMapper22.Required = False
        FieldMapper23.Required = False
        FieldMapper24.Required = False
        FieldMapper25.Required = False
        FieldMapper26.Required = False
        FieldMapper27.Required = False
        FieldMapper28.Required = False
        FieldMapper29.Required = False
        FieldMapper30.Required = False
        FieldMapper31.Required = False
        FieldMapper32.Required = False
        FieldMapper33.Required = False
        FieldMapper34.Required = False
        FieldMapper35.Required = False
        FieldMapper36.Required = False
        FieldMapper37.Required = False
        FieldMapper38.Required = False
        FieldMapper39.Required = False
        FieldMapper40.Required = False
        FieldMapper41.Required = False
        FieldMapper42.Required = False
        FieldMapper43.Required = False
        FieldMapper44.Required = False
        FieldMapper45.Required = False
        FieldMapper46.Required = False
        FieldMapper47.Required = False
        FieldMapper48.Required = False
        FieldMapper49.Required = False
        FieldMapper50.Required = False
    End Sub
    ''' <summary>
    ''' Only ever turns UpdateIt off and never back on. A mapping that later gets a source or
    ''' default stays off until something else sets UpdateIt again.
    ''' </summary>
    Private Sub ResetUpdateIt()
        'Reset updateif any default or mapped value is not there

        'Tab 1
        If FieldMapper1.Source = "" And FieldMapper1.DefaultEntry = "" Then
            FieldMapper1.UpdateIt = False
        End If
        If FieldMapper2.Source = "" And FieldMapper2.DefaultEntry = "" Then
            FieldMapper2.UpdateIt = False
        End If
        If FieldMapper3.Source = "" And FieldMapper3.DefaultEntry = "" Then
            FieldMapper3.UpdateIt = False
        End If
        If FieldMapper4.Source = "" And FieldMapper4.DefaultEntry = "" Then
            FieldMapper4.UpdateIt = False
        End If
        If FieldMapper5.Source = "" And FieldMapper5.DefaultEntry = "" Then
            FieldMapper5.UpdateIt = False
        End If
        If FieldMapper6.Source = "" And FieldMapper6.DefaultEntry = "" Then
            FieldMapper6.UpdateIt = False
        End If
        If FieldMapper7.Source = "" And FieldMapper7.DefaultEntry = "" Then
            FieldMapper7.UpdateIt = False
        End If
        If FieldMapper8.Source = "" And FieldMapper8.DefaultEntry = "" Then
            FieldMapper8.UpdateIt = False
        End If
        If FieldMapper9.Source = "" And FieldMapper9.DefaultEntry = "" Then
            FieldMapper9.UpdateIt = False
        End If
        If FieldMapper10.Source = "" And FieldMapper10.DefaultEntry = "" Then
            FieldMapper10.UpdateIt = False
        End If
        If FieldMapper11.Source = "" And FieldMapper11.DefaultEntry = "" Then
            FieldMapper11.UpdateIt = False
        End If
        If FieldMapper12.Source = "" And FieldMapper12.DefaultEntry = "" Then
            FieldMapper12.UpdateIt = False
        End If
        If FieldMapper13.Source = "" And FieldMapper13.DefaultEntry = "" Then
            FieldMapper13.UpdateIt = False
        End If
        If FieldMapper14.Source = "" And FieldMapper14.DefaultEntry = "" Then
            FieldMapper14.UpdateIt = False
        End If
        If FieldMapper15.Source = "" And FieldMapper15.DefaultEntry = "" Then
            FieldMapper15.UpdateIt = False
        End If
        If FieldMapper16.Source = "" And FieldMapper16.DefaultEntry = "" Then
            FieldMapper16.UpdateIt = False
        End If
        If FieldMapper17.Source = "" And FieldMapper17.DefaultEntry = "" Then
            FieldMapper17.UpdateIt = False
        End If
        If FieldMapper18.Source = "" And FieldMapper18.DefaultEntry = "" Then
            FieldMapper18.UpdateIt = False
        End If
        If FieldMapper19.Source = "" And FieldMapper19.DefaultEntry = "" Then
            FieldMapper19.UpdateIt = False
        End If
        If FieldMapper20.Source = "" And FieldMapper20.DefaultEntry = "" Then
            FieldMapper20.UpdateIt = False
        End If
        If FieldMapper21.Source = "" And FieldMapper21.DefaultEntry = "" Then
            FieldMapper21.UpdateIt = False
        End If
        If FieldMapper22.Source = "" And FieldMapper22.DefaultEntry = "" Then
            FieldMapper22.UpdateIt = False
        End If
        If FieldMapper23.Source = "" And FieldMapper23.DefaultEntry = "" Then
            FieldMapper23.UpdateIt = False
        End If
        If FieldMapper24.Source = "" And FieldMapper24.DefaultEntry = "" Then
            FieldMapper24.UpdateIt = False
        End If
        If FieldMapper25.Source = "" And FieldMapper25.DefaultEntry = "" Then
            FieldMapper25.UpdateIt = False
        End If
        If FieldMapper26.Source = "" And FieldMapper26.DefaultEntry = "" Then
            FieldMapper26.UpdateIt = False
        End If

        ' Mappings 27 to 50 follow the same rule as the first block.
        If FieldMapper27.Source = "" And FieldMapper27.DefaultEntry = "" Then
            FieldMapper27.UpdateIt = False
        End If

        If FieldMapper28.Source = "" And FieldMapper28.DefaultEntry = "" Then
            FieldMapper28.UpdateIt = False
        End If
        If FieldMapper29.Source = "" And FieldMapper29.DefaultEntry = "" Then
            FieldMapper29.UpdateIt = False
        End If
        If FieldMapper30.Source = "" And FieldMapper30.DefaultEntry = "" Then
            FieldMapper30.UpdateIt = False
        End If

        If FieldMapper31.Source = "" And FieldMapper31.DefaultEntry = "" Then
            FieldMapper31.UpdateIt = False
        End If
        If FieldMapper32.Source = "" And FieldMapper32.DefaultEntry = "" Then
            FieldMapper32.UpdateIt = False
        End If
        If FieldMapper33.Source = "" And FieldMapper33.DefaultEntry = "" Then
            FieldMapper33.UpdateIt = False
        End If
        If FieldMapper34.Source = "" And FieldMapper34.DefaultEntry = "" Then
            FieldMapper34.UpdateIt = False
        End If
        If FieldMapper35.Source = "" And FieldMapper35.DefaultEntry = "" Then
            FieldMapper35.UpdateIt = False
        End If
        If FieldMapper36.Source = "" And FieldMapper36.DefaultEntry = "" Then
            FieldMapper36.UpdateIt = False
        End If
        If FieldMapper37.Source = "" And FieldMapper37.DefaultEntry = "" Then
            FieldMapper37.UpdateIt = False
        End If
        If FieldMapper38.Source = "" And FieldMapper38.DefaultEntry = "" Then
            FieldMapper38.UpdateIt = False
        End If
        If FieldMapper39.Source = "" And FieldMapper39.DefaultEntry = "" Then
            FieldMapper39.UpdateIt = False
        End If
        If FieldMapper40.Source = "" And FieldMapper40.DefaultEntry = "" Then
            FieldMapper40.UpdateIt = False
        End If
        If FieldMapper41.Source = "" And FieldMapper41.DefaultEntry = "" Then
            FieldMapper41.UpdateIt = False
        End If
        If FieldMapper42.Source = "" And FieldMapper42.DefaultEntry = "" Then
            FieldMapper42.UpdateIt = False
        End If
        If FieldMapper43.Source = "" And FieldMapper43.DefaultEntry = "" Then
            FieldMapper43.UpdateIt = False
        End If
        If FieldMapper44.Source = "" And FieldMapper44.DefaultEntry = "" Then
            FieldMapper44.UpdateIt = False
        End If
        If FieldMapper45.Source = "" And FieldMapper45.DefaultEntry = "" Then
            FieldMapper45.UpdateIt = False
        End If
        If FieldMapper46.Source = "" And FieldMapper46.DefaultEntry = "" Then
            FieldMapper46.UpdateIt = False
        End If
        If FieldMapper47.Source = "" And FieldMapper47.DefaultEntry = "" Then
            FieldMapper47.UpdateIt = False
        End If
        If FieldMapper48.Source = "" And FieldMapper48.DefaultEntry = "" Then
            FieldMapper48.UpdateIt = False
        End If
        If FieldMapper49.Source = "" And FieldMapper49.DefaultEntry = "" Then
            FieldMapper49.UpdateIt = False
        End If
        If FieldMapper50.Source = "" And FieldMapper50.DefaultEntry = "" Then
            FieldMapper50.UpdateIt = False
        End If

    End Sub

    ''' <summary>
    ''' Besides testing, this marks fm as Required, so every mapping checked in ScanRequired is
    ''' flagged even if SetRequired skipped it. Either a non-empty default or a non-empty source is
    ''' enough: DefaultEntry "0" with Source "" returns True.
    ''' </summary>
    Private Function RequirementMet(ByVal fm As FieldMapper) As Boolean
        fm.Required = True
        If fm.DefaultEntry <> "" Or fm.Source <> "" Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The button caption picks the action. "Update" runs the update in this program. Any other
    ''' caption builds an OLE DB connection string for the SQL Server provider from sConn.
    ''' </summary>
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        If cmdUpdate.Text = "Update" Then
            RunUpdate()
        Else
            strConnectionString = "Provider=SQLOLEDB.1;Persist Security Info=False;" & sConn

            ' The connection string goes on the command line, and Wait set to True blocks this
            ' form until the barcode program exits.
            Shell("PartUpdaterBarcode.exe " & strConnectionString, AppWinStyle.NormalFocus, True)
        End If
    End Sub
    ''' <summary>
    ''' IsChecked is ignored, so any checkbox change in a mapping re-evaluates the whole form.
    ''' </summary>
    Protected Sub MappingCheckedEvent(ByVal IsChecked As Boolean)
        ' Recieve the event for when checkboxes are clicked
        If Not bLoading Then ScanRequired()
    End Sub

    ''' <summary>
    ''' Changing a default can turn a failed requirement into a met one, so the whole form is
    ''' rescanned. The new value itself is not used.
    ''' </summary>
    Protected Sub MappingDefaultEvent(ByVal DefaultVal As String)
        If Not bLoading Then ScanRequired()
    End Sub


    ''' <summary>
    ''' The column name is not used; a mapping gaining or losing its source is enough to change
    ''' RequirementMet results.
    ''' </summary>
    Protected Sub MappingColumnEvent(ByVal ColumnVal As String)
        ' Recieve the event for when the source column is changed
        If Not bLoading Then ScanRequired()
    End Sub

    ''' <summary>
    ''' Make primary adds mapping 17 to the requirements, so toggling it must rescan.
    ''' </summary>
    Private Sub chkMakePrimary_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMakePrimary.CheckStateChanged
        If Not bLoading Then ScanRequired()
    End Sub

    ''' <summary>
    ''' Add new marks the largest set of mappings and also forces add-new-suppliers on during the
    ''' scan.
    ''' </summary>
    Private Sub optAddNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAddNew.CheckedChanged
        If Not bLoading Then ScanRequired()
    End Sub

    ''' <summary>
    ''' Add new suppliers requires mappings 16 and 17.
    ''' </summary>
    Private Sub optAddNewSuppliers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAddNewSuppliers.CheckedChanged
        If Not bLoading Then ScanRequired()
    End Sub

    ''' <summary>
    ''' CheckedChanged is raised on unchecking as well as checking, so this runs in both directions.
    ''' Before rescanning, it turns off writing for the SO and supplier match mappings (1, 17, 18)
    ''' when they have neither source nor default.
    ''' </summary>
    Private Sub optManufacturerCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optManufacturerCode.CheckedChanged
        If Not bLoading Then
            If FieldMapper17.Source = "" And FieldMapper17.DefaultEntry = "" Then
                FieldMapper17.UpdateIt = False
            End If
            If FieldMapper18.Source = "" And FieldMapper18.DefaultEntry = "" Then
                FieldMapper18.UpdateIt = False
            End If
            If FieldMapper1.Source = "" And FieldMapper1.DefaultEntry = "" Then
                FieldMapper1.UpdateIt = False
            End If

            ScanRequired()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the manufacturer handler for the supplier (17, 18) and manufacturer (21, 22) match
    ''' mappings, then rescans.
    ''' </summary>
    Private Sub optSOCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSOCode.CheckedChanged
        If Not bLoading Then
            If FieldMapper17.Source = "" And FieldMapper17.DefaultEntry = "" Then
                FieldMapper17.UpdateIt = False
            End If
            If FieldMapper18.Source = "" And FieldMapper18.DefaultEntry = "" Then
                FieldMapper18.UpdateIt = False
            End If
            If FieldMapper21.Source = "" And FieldMapper21.DefaultEntry = "" Then
                FieldMapper21.UpdateIt = False
            End If
            If FieldMapper22.Source = "" And FieldMapper22.DefaultEntry = "" Then
                FieldMapper22.UpdateIt = False
            End If
            ScanRequired()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the handlers above for the SO (1) and manufacturer (21, 22) match mappings, then
    ''' rescans.
    ''' </summary>
    Private Sub optSupplierCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSupplierCode.CheckedChanged
        If Not bLoading Then

            If FieldMapper1.Source = "" And FieldMapper1.DefaultEntry = "" Then
                FieldMapper1.UpdateIt = False
            End If
            If FieldMapper21.Source = "" And FieldMapper21.DefaultEntry = "" Then
                FieldMapper21.UpdateIt = False
            End If
            If FieldMapper22.Source = "" And FieldMapper22.DefaultEntry = "" Then
                FieldMapper22.UpdateIt = False
            End If
            ScanRequired()
        End If
    End Sub

    ''' <summary>
    ''' optUpdate is not tested in SetRequired or ScanRequired, so this rescan only recomputes
    ''' requirements from the other options.
    ''' </summary>
    Private Sub optUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUpdate.CheckedChanged
        If Not bLoading Then ScanRequired()
    End Sub

    ''' <summary>
    ''' Like optUpdate, optUpdateSuppliers is not read by the scan itself; changing it just triggers
    ''' a fresh check.
    ''' </summary>
    Private Sub optUpdateSuppliers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUpdateSuppliers.CheckedChanged
        If Not bLoading Then ScanRequired()
    End Sub


End Class
