Imports System.Reflection

''' <summary>
''' The wizard's workbook path, through CreateObject("Excel.Application"): the Excel stand-in that
''' build.sh copies beside the tests.
''' </summary>
Public Class ExcelTests
    <Fact>
    Sub Workbook_ListsItsSheetsAndSavesTheChosenOneAsCsv()
        TestHelpers.Open()
        ' OpenExcelFile opens the workbook named by the shared sFile and lists its sheet names in
        ' List1.
        sFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TwoSheets.xlsx")
        Using wizard As New WizardForm
            wizard.OpenExcelFile()
            Assert.Equal({"Notes", "Price List"}, wizard.List1.Items.Cast(Of String)())
            wizard.List1.SelectedIndex = 1
            ' MakeCSV is private, so reflection calls it. It saves the sheet at index 1 as CSV and
            ' leaves sFile naming that CSV, which the lines below read.
            GetType(WizardForm).GetMethod("MakeCSV", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wizard, Nothing)
        End Using

        Dim lines = File.ReadAllLines(sFile)
        Assert.Equal(3, lines.Length)
        ReDim asData(2)
        ' Index 1 is the first row after the header; the comma and embedded quotes in the
        ' description must survive the conversion.
        CSV.ParseFields(lines(1))
        Assert.Equal({"CAM-100", "Dome camera, ""HD""", "110.5"}, asData)
    End Sub
End Class
