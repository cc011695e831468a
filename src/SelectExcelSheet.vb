Imports GemBox.Spreadsheet
''' <summary>
''' ExcelFile must be set before the form loads, since loading opens the workbook to list its
''' sheets. ExcelSheet returns the name selected in the list.
''' </summary>
Public Class SelectExcelSheet

    Public Property ExcelFile As String

    Public ReadOnly Property ExcelSheet() As String
        Get
            Return lstSheets.Text
        End Get
    End Property

    Private Sub SelectExcelSheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ef As GemBox.Spreadsheet.ExcelFile
        ' The file extension chooses the load options regardless of case: XLS and CSV get their
        ' own options, and every other extension, xlsx included, is loaded as XLSX.
        Select Case UCase(ReturnFileExt(ExcelFile))
            Case "XLS"
                ef = GemBox.Spreadsheet.ExcelFile.Load(ExcelFile, LoadOptions.XlsDefault)
            Case "CSV"
                ef = GemBox.Spreadsheet.ExcelFile.Load(ExcelFile, LoadOptions.CsvDefault)
            Case Else
                ef = GemBox.Spreadsheet.ExcelFile.Load(ExcelFile, LoadOptions.XlsxDefault)
        End Select
        lstSheets.Items.Clear()
        For Each sheet As ExcelWorksheet In ef.Worksheets
            lstSheets.Items.Add(sheet.Name)
        Next
        ' The first sheet is preselected, so ExcelSheet returns a name even if the user picks
        ' nothing.
        lstSheets.SelectedIndex = 0
    End Sub
End Class
