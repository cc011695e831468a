' Handles the data grid form's menu and toolbar commands: editing legend bitmaps in Paint,
' checking depth intervals, printing and previewing the grid, sizing, freezing and reordering
' columns, changing the grid font, highlighting cells and filling defaults for new rows. Printing
' goes through PrintDocument1: the menu handlers set up the document and dialogs, BeginPrint
' resets CurrentPageNo, and each PrintPage call advances that counter and draws that page's rows.
' ValidateDepths finds the depth columns by header text, sorts on depth from, then marks bad cells
' with ErrorText and reports through HelpMessage. Column order from the reorder dialog is written
' to the CurrentDBDefFile INI file, keyed by table and column.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class frmDataGrid
    Inherits System.Windows.Forms.Form

    ' make some variables to hold the printer resolution in vertical and horz
    ' make some variables to hold the paper size

    Private Sub EditLegendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditLegendToolStripMenuItem.Click
        Dim LegendItem As String
        ' The selected cell's text names the legend bitmap. The same path, built from that text
        ' through ReplaceChar with "/" and "_", is used for the existence check, the blank bitmap
        ' and the Paint command line.
        LegendItem = DataGridView1.CurrentCell.Value.ToString

        ' A missing bitmap is first created as a 50 by 50 AntiqueWhite image, so Paint always has
        ' a file to open.
        If Not File.Exists(VGLegendBitmapsFolder & "\" & ReplaceChar(LegendItem, "/", "_") & ".bmp") Then
            CreateBlankBitmap(VGLegendBitmapsFolder & "\" & ReplaceChar(LegendItem, "/", "_") & ".bmp", Color.AntiqueWhite, 50, 50)
        End If

        Try
            Dim ReturnValue As Integer
            Dim v5dir As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
            ' First tries mspaint.exe from the system folder with a maximized, focused window, and
            ' waits for Paint to exit. On success the sub returns, so the second attempt below
            ' does not run.
            Try
                ' The bitmap path is wrapped in doubled quotes so a folder name with spaces
                ' reaches Paint as one argument.
                ReturnValue = Shell(v5dir & "\mspaint.exe """ & VGLegendBitmapsFolder & "\" & ReplaceChar(LegendItem, "/", "_") & ".bmp""", AppWinStyle.MaximizedFocus, True)
                Exit Sub
            Catch ex As Exception
            End Try
            ' Runs only if the system-folder launch threw. The bare program name lets the search
            ' path find mspaint.exe, and a failure here is swallowed without a message.
            Try
                ReturnValue = Shell("mspaint.exe """ & VGLegendBitmapsFolder & "\" & ReplaceChar(LegendItem, "/", "_") & ".bmp""", AppWinStyle.MaximizedFocus, True)
            Catch ex As Exception
            End Try

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Shows only the overall result. The per-cell problems stay in the grid as ErrorText marks,
    ''' and the details go through HelpMessage.
    ''' </summary>
    Private Sub ValidateDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidateDataToolStripMenuItem.Click
        If ValidateDepths() = False Then
            MsgBox("Validation Error", MsgBoxStyle.Exclamation)
        Else
            MsgBox("Valid", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when either depth column is absent, so a table without depth fields counts as
    ''' valid. If an exception reaches FormatError, the function falls through and returns the
    ''' Boolean default, False.
    ''' </summary>
    Private Function ValidateDepths() As Boolean
        Dim blnValidData As Boolean = True

        Try
            Dim oCellStyle As New DataGridViewCellStyle

            ' Both indexes are reset to -1, meaning "not found", so a column index left from an
            ' earlier call or another table is not reused.
            DepthFromColumn = -1

            DepthToColumn = -1

            For Each col As DataGridViewColumn In DataGridView1.Columns

                If col.HeaderText = DepthFromFieldName Then
                    DepthFromColumn = col.Index
                End If

                If col.HeaderText = DepthToFieldName Then
                    DepthToColumn = col.Index
                End If

            Next

            ' Check that we found both apramaters.
            If DepthFromColumn = -1 Or DepthToColumn = -1 Then
                Return blnValidData
            End If

            'reset sort order to be correct
            DataGridView1.Columns.Item(DepthFromColumn).SortMode = DataGridViewColumnSortMode.Programmatic
            ' Sorting ascending on depth from puts the rows in depth order before they are read.
            ' Programmatic sort mode is set on that column first, so the grid accepts the Sort
            ' call for it.
            DataGridView1.Sort(DataGridView1.Columns(DepthFromColumn), ListSortDirection.Ascending)


            ' Compare the values in each row.
            Dim ThisDepthFrom(DataGridView1.RowCount - 1) As Double
            ' Both arrays are sized to RowCount, so each row has one slot for its stored depth
            ' range.
            Dim ThisDepthTo(DataGridView1.RowCount - 1) As Double
            Dim theDepthFromValue As DataGridViewCell
            Dim theDepthToValue As DataGridViewCell
            Dim cnt As Integer

            cnt = 1
            ' Skipping row 0 while reading row cnt - 1 leaves slot k holding row k. With 4 rows,
            ' slots 0 to 2 are filled from rows 0 to 2, and the last row is not read.
            For Each oRow As DataGridViewRow In DataGridView1.Rows
                If oRow.Index = 0 Then
                Else
                    theDepthFromValue = DataGridView1.Item(DepthFromFieldName, cnt - 1)
                    theDepthToValue = DataGridView1.Item(DepthToFieldName, cnt - 1)

                    ' The cell values are Objects converted to Double on assignment.
                    ThisDepthFrom(cnt - 1) = theDepthFromValue.Value
                    ThisDepthTo(cnt - 1) = theDepthToValue.Value
                    cnt = cnt + 1
                End If
            Next

            ' Checks every row except the last, working by column index found above.
            For cnt = 0 To DataGridView1.RowCount - 2
                theDepthFromValue = DataGridView1.Item(DepthFromColumn, cnt)
                theDepthToValue = DataGridView1.Item(DepthToColumn, cnt)

                ' A blank cell gets the "Missing Value" mark, a help message, and makes the result
                ' False.
                If theDepthFromValue.Value.ToString = "" Then
                    theDepthFromValue.ErrorText = "Missing Value"
                    HelpMessage("Missing Depth From")
                    blnValidData = False
                End If

                If theDepthToValue.Value.ToString = "" Then
                    theDepthToValue.ErrorText = "Missing Value"
                    HelpMessage("Missing Depth To")
                    blnValidData = False
                End If

                ' The two values are compared as Objects, late bound, so numeric cell values
                ' compare as numbers.
                If theDepthToValue.Value = theDepthFromValue.Value Then
                    ' Flag an error in both cells.
                    theDepthToValue.ErrorText = "From and To Equal"
                    theDepthFromValue.ErrorText = "From and To Equal"
                    HelpMessage("Depth from equal depth to at " & theDepthFromValue.Value)
                    blnValidData = False
                Else
                    ' Delete the error for the cell with the smaller value.
                    If theDepthToValue.Value < theDepthFromValue.Value Then
                        theDepthToValue.ErrorText = "Depth From Less than Depth To"
                        theDepthFromValue.ErrorText = "Depth From Less than Depth To"
                        HelpMessage("Depth from less than depth to at (" & theDepthFromValue.Value & "-" & theDepthToValue.Value & ")")
                        blnValidData = False
                    Else
                        ' A well-ordered pair clears the marks on both cells, so error text from
                        ' an earlier run does not stay behind.
                        theDepthToValue.ErrorText = Nothing
                        theDepthFromValue.ErrorText = Nothing
                    End If
                End If

                ' compare data ranges with other rows to check for overlaps
                For depthrowcnt As Integer = 1 To DataGridView1.RowCount - 2
                    If depthrowcnt <> cnt Then
                        ' The bounds are strict, so intervals that only touch, such as 10-20 and
                        ' 20-30, pass. A from depth of 15 against a stored range of 10-20 is
                        ' marked as an overlap.
                        If theDepthFromValue.Value > ThisDepthFrom(depthrowcnt) And theDepthFromValue.Value < ThisDepthTo(depthrowcnt) Then
                            theDepthFromValue.ErrorText = "Overlap!"
                            blnValidData = False
                        End If
                        If theDepthToValue.Value > ThisDepthFrom(depthrowcnt) And theDepthFromValue.Value < ThisDepthTo(depthrowcnt) Then
                            theDepthToValue.ErrorText = "Overlap!"
                            blnValidData = False
                        End If
                    End If

                Next

            Next

            Return blnValidData
        Catch ex As Exception
            ' FormatError handles the error. No Return runs after it, so the caller gets False.
            FormatError(ex, "", True, 0)
        End Try
    End Function

    ''' <summary>
    ''' Uses the form caption as the print job name. StandardPrintController prints without the
    ''' status dialog, and the print runs only when the user confirms the print dialog.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Try
            PrintDocument1.DocumentName = Text
            PrintDocument1.PrintController = New StandardPrintController
            PrintDialog1.Document = PrintDocument1
            If PrintDialog1.ShowDialog = DialogResult.OK Then
                ' Exceptions from the dialog or from printing are discarded without a message.
                PrintDocument1.Print()
            Else
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        ' The page setup dialog edits a copy-in of the document's default page settings, and the
        ' printer button is enabled.
        With PageSetupDialog1
            ' On a metric machine, convert the margins to tenths of a millimetre
            If System.Globalization.RegionInfo.CurrentRegion.IsMetric Then
                ' On metric systems PageSetupDialog reads margins as tenths of a millimetre, but
                ' PageSettings stores hundredths of an inch. The margins are converted first, so a
                ' one-inch margin of 100 shows as about 254 rather than shrinking.
                PrintDocument1.DefaultPageSettings.Margins = PrinterUnitConvert.Convert(PrintDocument1.DefaultPageSettings.Margins, PrinterUnit.Display, PrinterUnit.TenthsOfAMillimeter)
            End If

            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
            .AllowPrinter = True
        End With

        If PageSetupDialog1.ShowDialog = DialogResult.OK Then
            ' Settings are kept only on OK. PrintPage reads these defaults for paper size, margins
            ' and orientation.
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub

    ''' <summary>
    ''' The preview dialog drives the same BeginPrint and PrintPage handlers as printing. Any
    ''' failure shows the printer message with the form caption as title.
    ''' </summary>
    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Try
            PrintDocument1.PrintController = New StandardPrintController
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("An error occurred while trying to load the document for Print Preview. Make sure you currently have access to a printer. A printer must be connected and accessible for Print Preview to work.", MsgBoxStyle.OkOnly, Text)
        End Try
    End Sub

    ''' <summary>
    ''' PrintPage adds one to CurrentPageNo on every call, so resetting here makes each print or
    ''' preview run start at page 1.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Reset before printing
        CurrentPageNo = 0
    End Sub

    ''' <summary>
    ''' Each call draws one page in points: a frame, the title, the column headers and the page's
    ''' share of rows. It sets HasMorePages so PrintDocument calls it again for the next page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            ' The job name comes from Borehole, with characters that are illegal in file names
            ' replaced.
            PrintDocument1.DocumentName = ReplaceIllegalFilenameChars(Borehole)

            ' Set the unit of measure to points
            e.Graphics.PageUnit = GraphicsUnit.Point
            ' Store the printer resolution
            PrintDPIY = e.Graphics.DpiY
            PrintDPIX = e.Graphics.DpiX

            ' Create the pen 
            Dim PrintPen As New System.Drawing.Pen(Color.Black, 2)
            Dim PrintPenThin As New System.Drawing.Pen(Color.Gray, 1)

            'Calculate the theoretical print area of the paper based on the height and width less margins
            ' (given in hundredths of an inch, so times 0.72 to make points)
            With PrintDocument1.DefaultPageSettings
                ' Letter paper at 850 by 1100 hundredths of an inch with 100 margins all round
                ' gives (850 - 200) * 0.72 = 468 points wide and 648 points high.
                PrintAreaHeight = (.PaperSize.Height - .Margins.Top - .Margins.Bottom) * 0.72
                PrintAreaWidth = (.PaperSize.Width - .Margins.Left - .Margins.Right) * 0.72
                marginLeft = .Margins.Left
                marginTop = .Margins.Top
            End With

            'General area to print is different depending on orientation, landscape flip height and width.
            If PrintDocument1.DefaultPageSettings.Landscape = True Then
                ' PaperSize keeps its portrait dimensions when Landscape is set, so the area is
                ' swapped here instead.
                Dim intCopyArea As Double
                'flip the variables
                ' swop PrintAreaHeight with PrintAreaWidth
                intCopyArea = PrintAreaHeight
                PrintAreaHeight = PrintAreaWidth
                PrintAreaWidth = intCopyArea
            End If

            'set up fonts
            ' Create font of 14 size and bold
            Dim lvItemFont As New System.Drawing.Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Point)
            Dim lvDetailFont As New System.Drawing.Font("Arial Narrow", 12, FontStyle.Bold, GraphicsUnit.Point)
            Dim DetailFont As New System.Drawing.Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
            Dim DetailFontTiny As New System.Drawing.Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

            Dim rowcnt As Long
            Dim colcnt As Long
            ' rowcnt = number of rows to print
            rowcnt = DataGridView1.RowCount
            ' get the total number of columns
            colcnt = DataGridView1.ColumnCount

            Dim HeaderHeight As Double
            ' The header reserves three lines of the 14-point title font, and the footer reserves
            ' two lines of the 8-point font. Detail rows get whatever height is left.
            HeaderHeight = e.Graphics.MeasureString("XX", lvItemFont).Height * 3
            Dim FooterHeight As Double
            FooterHeight = e.Graphics.MeasureString("XX", DetailFontTiny).Height * 2
            Dim DetailPageHeight As Double
            DetailPageHeight = PrintAreaHeight - HeaderHeight - FooterHeight

            ' divide total number of rows by the rows per page to get 
            ' the number of pages to print
            Dim pageNumOfRows As Long
            ' A page holds the whole rows that fit under its headers, as they are drawn below:
            ' 130 rows at 44 a page give 3 pages.
            Dim RowHeight As Double = e.Graphics.MeasureString("XX", DetailFont).Height
            ' Int truncates, so only whole rows fit. A 600-point detail area with 14-point rows
            ' holds 42 rows.
            Dim RowsPerPage As Integer = Int(DetailPageHeight / RowHeight)
            ' Math.Max keeps at least one page, so an empty grid still prints its frame and
            ' headers.
            pageNumOfRows = Math.Max(1, Math.Ceiling(rowcnt / RowsPerPage))

            'get column widths
            Dim colWidth(colcnt) As Double

            Dim intColWidthCumm As Double
            Dim columnnumber As Integer

            intColWidthCumm = 0

            Dim i As Integer
            ' measure the column header widths
            For i = 1 To colcnt
                ' colWidth is 1-based, and slot 0 is unused. Each width is the column name
                ' measured in the 10-point detail font, so a column is as wide as its name.
                colWidth(i) = e.Graphics.MeasureString(DataGridView1.Columns(i - 1).Name, DetailFont).Width
                intColWidthCumm = intColWidthCumm + colWidth(i)
            Next i

            ' One increment per PrintPage call; this counter picks which rows are drawn and
            ' whether more pages follow.
            CurrentPageNo = CurrentPageNo + 1

            ' loop around the pages
            Dim intRow As Integer
            For intRow = 1 To pageNumOfRows
                e.Graphics.PageUnit = GraphicsUnit.Point
                ' Each pass draws at the same fixed positions on this page's Graphics.
                Dim rect As New Rectangle(0, 0, PrintAreaWidth, PrintAreaHeight)
                ' Draws the Print Area rectangle
                e.Graphics.DrawRectangle(PrintPen, rect)

                ' print the header Project, Borehole and Table name
                e.Graphics.DrawString(Project & " : " & Borehole & " : " & TableName, lvItemFont, Brushes.Black, rect)

                'draw column headers
                Dim intrightmargin As Double
                intrightmargin = 0

                For columnnumber = 1 To colcnt
                    intrightmargin = intrightmargin + colWidth(columnnumber)
                    ' The x position is the running total of widths up to and including this
                    ' column. Column 1 therefore starts at colWidth(1), not 0, and the detail rows
                    ' use the same offsets so values sit under their names.
                    Dim rect2 = New Rectangle(intrightmargin, (e.Graphics.MeasureString("XX", lvItemFont).Height * 2), PrintAreaWidth, PrintAreaHeight)
                    e.Graphics.DrawString(DataGridView1.Columns(columnnumber - 1).Name, lvDetailFont, Brushes.Black, rect2)

                Next

                ' HasMorePages stays True while the page counter is below the page count, so
                ' PrintDocument raises PrintPage again for the next page.
                If CurrentPageNo < pageNumOfRows Then
                    e.HasMorePages = True
                End If

            Next

            ' This page's rows go under the column headers, one line of the detail font each.
            Dim RowNo As Integer
            ' Page p covers row indexes (p - 1) * RowsPerPage up to the smaller of p * RowsPerPage
            ' and rowcnt, minus one. At 40 rows a page and 95 rows, page 3 prints rows 80 to 94.
            For RowNo = (CurrentPageNo - 1) * RowsPerPage To Math.Min(CurrentPageNo * RowsPerPage, rowcnt) - 1
                Dim intrightmargin As Double = 0
                For columnnumber = 1 To colcnt
                    intrightmargin = intrightmargin + colWidth(columnnumber)
                    ' FormattedValue prints the text as the grid shows it. The y position is
                    ' HeaderHeight plus the row's position within the page times RowHeight, so
                    ' each page's first row sits just under the headers.
                    e.Graphics.DrawString(CStr(DataGridView1(columnnumber - 1, RowNo).FormattedValue), DetailFont, Brushes.Black, CSng(intrightmargin), CSng(HeaderHeight + (RowNo - (CurrentPageNo - 1) * RowsPerPage) * RowHeight))
                Next
            Next

        Catch ex As Exception
            ' Errors while drawing go to FormatError, and the page is left as far as it got.
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    Private Sub CustomizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomizeToolStripMenuItem.Click

    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        SaveData(False)
    End Sub

    Private Sub IncreaseFontSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DecreaseFontSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ReorderColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Sets each column's width to its header text, measured in the grid's own font on a Graphics
    ''' created from the grid.
    ''' </summary>
    Private Sub ResizeColumnsToHeaderWidthToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResizeColumnsToHeaderWidthToolStripMenuItem.Click
        'Create a Graphics instance for the output device
        Dim g As Graphics = DataGridView1.CreateGraphics()
        Dim textsize
        For Each col As DataGridViewColumn In DataGridView1.Columns
            'Use the grid font to measure size 

            textsize = g.MeasureString(col.HeaderText, DataGridView1.Font)

            ' textsize is untyped and late bound; its Single width is converted to the Integer
            ' column width.
            col.Width = textsize.width

            ' Writes the first row's value and the measured width to debug output.
            Debug.Print(DataGridView1.Item(col.Index, 0).Value & "-" & textsize.width)
        Next

    End Sub

    Private Sub ResizeColumnsToContentsWidthToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResizeColumnsToContentsWidthToolStripMenuItem.Click
        For Each col As DataGridViewColumn In DataGridView1.Columns
            ' AutoResizeColumn with no mode fits each column to all its cells, header included.
            DataGridView1.AutoResizeColumn(col.Index)
        Next

    End Sub

    ''' <summary>
    ''' Builds a new Font one point larger with the same family and style, so 9 points becomes 10.
    ''' Rows and columns are then refitted to the new size.
    ''' </summary>
    Private Sub IncreaseFontSize()
        Dim oFont As Font
        Dim oNewFont As Font
        Dim sngNewFontSizeInPoints As Single

        oFont = DataGridView1.Font
        sngNewFontSizeInPoints = oFont.SizeInPoints + 1
        oNewFont = New Font(oFont.FontFamily, sngNewFontSizeInPoints, oFont.Style)

        DataGridView1.Font = oNewFont
        DataGridView1.AutoResizeRows()
        DataGridView1.AutoResizeColumns()
        ' Really ugly, but to make DataGridView-based as functional
        ' as possible, this seems to be an almost essential hack that no-one is talking about.
        DataGridView1.Invalidate()
        ' Shows the new size in the help area.
        HelpMessage("Fontsize : " & oNewFont.Size)

    End Sub

    Private Sub IncreaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncreaToolStripMenuItem.Click
        IncreaseFontSize()
    End Sub


    ''' <summary>
    ''' Mirror of IncreaseFontSize, one point smaller, so 10 points becomes 9, followed by the same
    ''' refit and repaint.
    ''' </summary>
    Private Sub DecreaseFontSize()
        Dim oFont As Font
        Dim oNewFont As Font
        Dim sngNewFontSizeInPoints As Single

        oFont = DataGridView1.Font
        sngNewFontSizeInPoints = oFont.SizeInPoints - 1
        oNewFont = New Font(oFont.FontFamily, sngNewFontSizeInPoints, oFont.Style)

        DataGridView1.Font = oNewFont
        DataGridView1.AutoResizeRows()
        DataGridView1.AutoResizeColumns()
        ' Really ugly, but to make DataGridView-based as functional
        ' as possible, this seems to be an almost essential hack that no-one is talking about.
        DataGridView1.Invalidate()
        HelpMessage("Fontsize : " & oNewFont.Size)
    End Sub

    Private Sub DecreaseFontSizeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecreaseFontSizeToolStripMenuItem1.Click
        DecreaseFontSize()
    End Sub

    ''' <summary>
    ''' The dialog lists header texts in on-screen order. The order the user returns becomes each
    ''' column's DisplayIndex and is saved to the INI file.
    ''' </summary>
    Private Sub ReorderColumnsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReorderColumnsToolStripMenuItem1.Click
        Dim myIniFile As New IniFile(CurrentDBDefFile)

        Try
            Listbox_reorderable.ListBox1.Items.Clear()
            Dim cnt As Integer
            Dim cnt2 As Integer
            ' The outer loop walks display positions and the inner loop finds the column at each
            ' one, so the list matches the left-to-right order on screen rather than the column
            ' collection order.
            For cnt = 0 To DataGridView1.ColumnCount - 1
                For cnt2 = 0 To DataGridView1.ColumnCount - 1
                    If DataGridView1.Columns(cnt2).DisplayIndex = cnt Then
                        Listbox_reorderable.ListBox1.Items.Add(DataGridView1.Columns(cnt2).HeaderText)
                    End If
                Next
            Next

            Listbox_reorderable.Text = "Click and drag the field names to reorder the field display order"

            Listbox_reorderable.ShowDialog()

            ' Any result other than Cancel applies the new order.
            If Not Listbox_reorderable.DialogResult = Windows.Forms.DialogResult.Cancel Then
                ' Unfreeze columns
                For cnt2 = 0 To DataGridView1.Columns.Count - 1
                    ' Frozen columns are bound to the leftmost display positions, so freezing is
                    ' cleared before display indexes change.
                    DataGridView1.Columns(cnt2).Frozen = False
                Next
                ' Reorder columns
                For cnt2 = 0 To DataGridView1.Columns.Count - 1
                    For cnt = 0 To Listbox_reorderable.ListBox1.Items.Count - 1
                        ' Columns are matched by header text, and the list position becomes the
                        ' display index. If two columns share a header, the last match in the list
                        ' wins.
                        If DataGridView1.Columns(cnt2).HeaderText = Listbox_reorderable.ListBox1.Items.Item(cnt).ToString Then
                            DataGridView1.Columns(cnt2).DisplayIndex = cnt
                        End If
                    Next
                    ' The key is "Table", the table name GetTableFromSQL takes from SQLstring, a
                    ' dash and the column Name. Its value is the column's display index, saved for
                    ' every column.
                    myIniFile.WriteString("TableColumnOrder", "Table" & GetTableFromSQL(SQLstring) & "-" & DataGridView1.Columns(cnt2).Name, DataGridView1.Columns(cnt2).DisplayIndex.ToString)
                Next
            End If

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    Private Sub tsbIncreaseFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbIncreaseFontSize.Click
        IncreaseFontSize()
    End Sub

    Private Sub tsbDecreaseFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDecreaseFontSize.Click
        DecreaseFontSize()
    End Sub

    Private Sub FreezeColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreezeColumnsToolStripMenuItem.Click
        Dim cnt As Integer
        Try
            ' Freezes the columns left of the current cell; the current column itself is not
            ' frozen. With the cursor in column 3, columns 0 to 2 freeze. With no current cell,
            ' the exception is swallowed.
            For cnt = 0 To CInt(DataGridView1.CurrentCell.ColumnIndex - 1)
                DataGridView1.Columns(cnt).Frozen = True
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UnfreezeColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnfreezeColumnsToolStripMenuItem.Click
        Dim cnt As Integer
        Try
            For cnt = 0 To DataGridView1.Columns.Count - 1
                ' Clears freezing on every column.
                DataGridView1.Columns(cnt).Frozen = False
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub HighlightSelection()

        Try
            Dim selectedCellCollection As DataGridViewSelectedCellCollection
            selectedCellCollection = DataGridView1.SelectedCells

            ' Each selected cell gets its own yellow style and is then deselected, so the yellow
            ' shows instead of the selection colour.
            For Each element As DataGridViewCell In selectedCellCollection
                element.Style.BackColor = Color.Yellow
                element.Selected = False
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub HighlightSelectedRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighlightSelectedRowToolStripMenuItem.Click
        HighlightSelection()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        HighlightSelection()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' Reuses the menu handler, so the toolbar button and the menu print the same way.
        PrintToolStripMenuItem.PerformClick()
    End Sub

    Private Sub CopyToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        ' Copy to clipboard function checks for selection
        CopyToClipBoard()
    End Sub

    Private Sub PasteToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        ' paste function checks for selection
        PasteFromClipBoard()
    End Sub

    ''' <summary>
    ''' Fills project, borehole and depth from for a new row. Each field has its own Try, so a
    ''' missing column or value skips only that field.
    ''' </summary>
    Private Sub DataGridView1_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.DefaultValuesNeeded
        Dim oRow As DataGridViewRow
        Try
            oRow = e.Row
            ' A cell is filled only while its value is DBNull, checked by type name, so a value
            ' already present is kept.
            If oRow.Cells(ProjectFieldName).Value.GetType().ToString = "System.DBNull" Then
                oRow.Cells(ProjectFieldName).Value = ThisProject
            End If
            oRow = Nothing
        Catch ex As Exception

        End Try

        Try
            oRow = e.Row
            If oRow.Cells(BoreholeFieldName).Value.GetType().ToString = "System.DBNull" Then
                oRow.Cells(BoreholeFieldName).Value = ThisBorehole
            End If
            oRow = Nothing
        Catch ex As Exception
        End Try

        Try
            oRow = e.Row
            ' Val reads LastDepthto, and only a value above zero is used. With "12.5" the new row
            ' starts at 12.5, continuing from the last interval's depth to.
            If oRow.Cells(DepthFromFieldName).Value.GetType().ToString = "System.DBNull" And Val(LastDepthto) > 0.0 Then
                oRow.Cells(DepthFromFieldName).Value = LastDepthto
            End If
            oRow = Nothing
        Catch ex As Exception

        End Try

    End Sub

End Class
