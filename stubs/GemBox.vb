' Stand-in for GemBox.Spreadsheet (ExcelFile, ExcelWorksheet, LoadOptions): reads and writes
' CSV itself, and .xls/.xlsx through NPOI.
Imports System.IO
Imports System.Text
Imports NPOI.SS.UserModel

Namespace GemBox.Spreadsheet

    Public Class LoadOptions
        Friend ReadOnly Format As String

        Private Sub New(format As String)
            Me.Format = format
        End Sub

        Public Shared ReadOnly Property XlsxDefault As New LoadOptions("XLSX")
        Public Shared ReadOnly Property XlsDefault As New LoadOptions("XLS")
        Public Shared ReadOnly Property CsvDefault As New LoadOptions("CSV")
    End Class

    Public Class WorksheetCellRange
    End Class

    Public Class ExcelFont
        Public Property Weight As Integer = 400
    End Class

    Public Class CellStyle
        Public ReadOnly Property Font As New ExcelFont
    End Class

    Public Class ExcelCell
        Public Property Value As Object
        Public ReadOnly Property Style As New CellStyle
    End Class

    Public Class ExcelCellCollection
        Friend ReadOnly Rows As New List(Of List(Of ExcelCell))

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As ExcelCell
            Get
                While Rows.Count <= row
                    Rows.Add(New List(Of ExcelCell))
                End While
                Dim cells = Rows(row)
                While cells.Count <= column
                    cells.Add(New ExcelCell)
                End While
                Return cells(column)
            End Get
        End Property
    End Class

    Public Class ExcelRowCollection
        Private ReadOnly Cells As ExcelCellCollection

        Friend Sub New(cells As ExcelCellCollection)
            Me.Cells = cells
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Cells.Rows.Count
            End Get
        End Property
    End Class

    Public Class ExcelWorksheet
        Public ReadOnly Property Name As String
        Public ReadOnly Property Cells As New ExcelCellCollection
        Public ReadOnly Property Rows As ExcelRowCollection

        Friend Sub New(name As String)
            Me.Name = name
            Rows = New ExcelRowCollection(Cells)
        End Sub

        Public Function CalculateMaxUsedColumns() As Integer
            Dim max As Integer = 0
            For Each row In Cells.Rows
                For c = row.Count - 1 To 0 Step -1
                    If row(c).Value IsNot Nothing AndAlso Not IsDBNull(row(c).Value) Then
                        max = Math.Max(max, c + 1)
                        Exit For
                    End If
                Next
            Next
            Return max
        End Function
    End Class

    Public Class ExcelWorksheetCollection
        Implements IEnumerable(Of ExcelWorksheet)
        Private ReadOnly Sheets As New List(Of ExcelWorksheet)

        Public Function Add(name As String) As ExcelWorksheet
            Dim sheet As New ExcelWorksheet(name)
            Sheets.Add(sheet)
            Return sheet
        End Function

        Default Public ReadOnly Property Item(index As Integer) As ExcelWorksheet
            Get
                Return Sheets(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As ExcelWorksheet
            Get
                Return Sheets.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Sheets.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of ExcelWorksheet) Implements IEnumerable(Of ExcelWorksheet).GetEnumerator
            Return Sheets.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Sheets.GetEnumerator()
        End Function
    End Class

    Public Class ExcelFile
        Public ReadOnly Property Worksheets As New ExcelWorksheetCollection

        Public Shared Function Load(path As String, options As LoadOptions) As ExcelFile
            Dim file As New ExcelFile
            If options.Format = "CSV" Then
                Dim sheet = file.Worksheets.Add(IO.Path.GetFileNameWithoutExtension(path))
                Dim rows = ParseCsv(IO.File.ReadAllText(path))
                For r = 0 To rows.Count - 1
                    For c = 0 To rows(r).Count - 1
                        If rows(r)(c) <> "" Then sheet.Cells(r, c).Value = rows(r)(c)
                    Next
                Next
                Return file
            End If
            Using stream As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim book = WorkbookFactory.Create(stream)
                For s = 0 To book.NumberOfSheets - 1
                    Dim source = book.GetSheetAt(s)
                    Dim sheet = file.Worksheets.Add(source.SheetName)
                    For Each row As IRow In source
                        For Each cell As ICell In row.Cells
                            Dim value = CellValue(cell, cell.CellType)
                            If value Is Nothing Then Continue For
                            Dim target = sheet.Cells(row.RowNum, cell.ColumnIndex)
                            target.Value = value
                            If cell.CellStyle.GetFont(book).IsBold Then target.Style.Font.Weight = 700
                        Next
                    Next
                Next
            End Using
            Return file
        End Function

        Private Shared Function CellValue(cell As ICell, type As CellType) As Object
            Select Case type
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String
                    Return cell.StringCellValue
                Case CellType.Boolean
                    Return cell.BooleanCellValue
                Case CellType.Formula
                    Return CellValue(cell, cell.CachedFormulaResultType)
            End Select
            Return Nothing
        End Function

        Private Shared Function ParseCsv(text As String) As List(Of List(Of String))
            Dim rows As New List(Of List(Of String))
            Dim row As New List(Of String)
            Dim field As New StringBuilder
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            While i < text.Length
                Dim ch = text(i)
                If quoted Then
                    If ch = """"c AndAlso i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        field.Append(ch)
                        i += 1
                    ElseIf ch = """"c Then
                        quoted = False
                    Else
                        field.Append(ch)
                    End If
                ElseIf ch = """"c Then
                    quoted = True
                ElseIf ch = ","c Then
                    row.Add(field.ToString())
                    field.Clear()
                ElseIf ch = vbCr OrElse ch = vbLf Then
                    If ch = vbCr AndAlso i + 1 < text.Length AndAlso text(i + 1) = vbLf Then i += 1
                    row.Add(field.ToString())
                    field.Clear()
                    rows.Add(row)
                    row = New List(Of String)
                Else
                    field.Append(ch)
                End If
                i += 1
            End While
            If field.Length > 0 OrElse row.Count > 0 Then
                row.Add(field.ToString())
                rows.Add(row)
            End If
            Return rows
        End Function

        Public Sub SaveXls(path As String)
            Save(path, New NPOI.HSSF.UserModel.HSSFWorkbook)
        End Sub

        Public Sub SaveXlsx(path As String)
            Save(path, New NPOI.XSSF.UserModel.XSSFWorkbook)
        End Sub

        Private Sub Save(path As String, book As IWorkbook)
            Dim styles As New Dictionary(Of Integer, ICellStyle)
            For Each sheet In Worksheets
                Dim target = book.CreateSheet(NPOI.SS.Util.WorkbookUtil.CreateSafeSheetName(sheet.Name))
                For r = 0 To sheet.Cells.Rows.Count - 1
                    Dim row = target.CreateRow(r)
                    Dim cells = sheet.Cells.Rows(r)
                    For c = 0 To cells.Count - 1
                        Dim value = cells(c).Value
                        If value Is Nothing OrElse IsDBNull(value) Then Continue For
                        Dim cell = row.CreateCell(c)
                        Dim key As Integer = If(cells(c).Style.Font.Weight >= 700, 1, 0)
                        If TypeOf value Is Date Then
                            cell.SetCellValue(CDate(value))
                            key += 2
                        ElseIf TypeOf value Is Boolean Then
                            cell.SetCellValue(CBool(value))
                        ElseIf TypeOf value Is String OrElse TypeOf value Is Char Then
                            cell.SetCellValue(value.ToString())
                        ElseIf IsNumeric(value) Then
                            cell.SetCellValue(CDbl(value))
                        Else
                            cell.SetCellValue(value.ToString())
                        End If
                        If key = 0 Then Continue For
                        If Not styles.ContainsKey(key) Then
                            Dim style = book.CreateCellStyle()
                            If key And 1 Then
                                Dim font = book.CreateFont()
                                font.IsBold = True
                                style.SetFont(font)
                            End If
                            If key And 2 Then style.DataFormat = book.CreateDataFormat().GetFormat("yyyy-mm-dd hh:mm:ss")
                            styles(key) = style
                        End If
                        cell.CellStyle = styles(key)
                    Next
                Next
            Next
            Using stream As New FileStream(path, FileMode.Create, FileAccess.Write)
                book.Write(stream)
            End Using
        End Sub
    End Class

End Namespace
