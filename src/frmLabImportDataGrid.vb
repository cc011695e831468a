Option Explicit On

Public Class frmLabImportDataGrid
    ''' <summary>
    ''' Set to True once a sample row's INSERT and result updates have been queued in
    ''' ImportBackground; blanks, standards and duplicates do not set it.
    ''' </summary>
    Private ImportedSamples As Boolean
    ''' <summary>
    ''' Path of the lab file. Writing the field directly loads nothing; only the LIMSFileName
    ''' property setter reloads the file and rebuilds the grid.
    ''' </summary>
    Public LimsFile As String
    ''' <summary>
    ''' Treated as 1-based in both dimensions: PopulateDatagrid copies entry (l, c) to grid cell
    ''' (c-1, l-1), so row 0 and column 0 of the array are never shown. Button1_Click_1 resets it to
    ''' Nothing.
    ''' </summary>
    Private ImportArray ' The array loaded from the data file
    ''' <summary>
    ''' Each category field holds the cells that were selected when that category was assigned. The
    ''' grid selection is cleared straight after each assignment, but these stored collections are
    ''' read later by UpdateBackColours for painting and by ImportBackground for the import. A new
    ''' assignment replaces the old collection.
    ''' </summary>
    Private SampleNumberCells As DataGridViewSelectedCellCollection
    ''' <summary>
    ''' Header cells whose column indexes mark the result columns. UpdateFieldsGrid derives
    ''' ColumnNumbers and ColumnNames from them.
    ''' </summary>
    Private AssayResultCells As DataGridViewSelectedCellCollection
    Private BlanksCells As DataGridViewSelectedCellCollection
    Private DuplicatesCells As DataGridViewSelectedCellCollection
    Private StandardsCells As DataGridViewSelectedCellCollection
    ''' <summary>
    ''' Parallel arrays: slot i holds the grid column index and the destination field name for row i
    ''' of DataGridView2 after its sort. ReDim to Count gives Count+1 slots, so the last slot is
    ''' never filled.
    ''' </summary>
    Private ColumnNames() As String
    Private ColumnNumbers() As Integer
    ''' <summary>
    ''' Upper bounds of ImportArray, set in PopulateDatagrid. GuessAtFormat uses them as 1-based row
    ''' and column limits when it converts to grid indexes.
    ''' </summary>
    Private rows As Integer
    Private cols As Integer

    ''' <summary>
    ''' Setting the file name reloads everything. LoadFile fills ImportArray first, because
    ''' PopulateDatagrid reads it to rebuild the grid and then runs GuessAtFormat.
    ''' </summary>
    Property LIMSFileName() As String
        Get
            Return LimsFile
        End Get
        Set(ByVal Value As String)
            LimsFile = Value
            Me.UseWaitCursor = True
            LoadFile()
            PopulateDatagrid()
            Me.Text = LIMSFileName
            Me.UseWaitCursor = False
        End Set
    End Property
    Private Sub LoadFile()
        Try
            Me.UseWaitCursor = True
            ' The extension is upper-cased, so "data.Xlsx" matches "XLSX". Any other extension
            ' matches no case and leaves ImportArray as it was.
            Select Case UCase(ReturnFileExt(LimsFile))
                Case "CSV"
                    ' The CSV reader and the spreadsheet reader take different second arguments (0
                    ' and True). Both XLS and XLSX go through the same reader.
                    ImportArray = GeneralFunctions.ReadCSVIntoArray(LimsFile, 0)
                Case "XLS"
                    ImportArray = GeneralFunctions.ReadXLSintoArray(LimsFile, True)
                Case "XLSX"
                    ImportArray = GeneralFunctions.ReadXLSintoArray(LimsFile, True)
            End Select
            Windows.Forms.Cursor.Current = Cursors.Default
            ' No matching reader, or a reader that returned Nothing, closes the form.
            If ImportArray Is Nothing Then Me.Close()
        Catch ex As Exception
            ' Any read error is reported with the file path appended, and the form then closes.
            FormatError(ex, " Occurred during load of file " & LimsFile, False, 0)
            Me.Close()
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub
    Private Sub PopulateDatagrid()
        Try
            Me.UseWaitCursor = True

            ' The upper bounds serve as counts because index 0 is skipped. For example, an array
            ' dimensioned (0 To 10, 0 To 4) gives rows = 10 and cols = 4, so the grid gets Column1
            ' to Column4.
            rows = UBound(ImportArray, 1) ' Number of rows
            cols = UBound(ImportArray, 2) ' Number of cols
            Dim grdCell As DataGridViewCell
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()

            ' The "ColumnN" naming matters later: UpdateFieldsGrid shows the same number in its
            ' labels and parses it back out to rebuild ColumnNumbers.
            For col = 1 To cols
                DataGridView1.Columns.Add("Column" & col, "Column" & col)
            Next col
            ' One row is added here and rows more in the loop, giving rows+1 added rows. Only the
            ' first rows are filled, so the GuessAtFormat loops that run up to index rows-1 stay
            ' inside the grid.
            DataGridView1.Rows.Add()
            For row = 1 To rows
                DataGridView1.Rows.Add()
            Next row
            For l = 1 To rows ' Checking every single cell, very time consuming for large worksheets, but probably the best method
                For c = 1 To cols
                    ' Only non-empty entries are written, and double quotes are removed. For
                    ' example, ImportArray(1,1) holding "LA123 X" with quotes becomes cell (0,0) =
                    ' LA123 X.
                    If ImportArray(l, c) <> Nothing Then
                        grdCell = DataGridView1.Item(c - 1, l - 1)
                        grdCell.Value = RemoveChars(ImportArray(l, c).ToString, """")
                    End If
                Next c
            Next l

            ' Column widths are fitted to the displayed cells only, which keeps resizing cheap on
            ' large sheets.
            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
            DataGridView1.AutoResizeColumns()

            ' The first column gets programmatic sort mode, so clicking its header does not
            ' reorder rows.
            DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.Programmatic

            ' GuessAtFormat assigns the categories automatically from the content, so a recognised
            ' file arrives with samples, standards, blanks and duplicates already coloured.
            GuessAtFormat()
            Windows.Forms.Cursor.Current = Cursors.Arrow
        Catch ex As Exception
            ' Exceptions whose message begins with "Value cann" are ignored without any message.
            ' All other exceptions go to FormatError.
            If Microsoft.VisualBasic.Left(ex.Message, 10) = "Value cann" Then

            Else
                FormatError(ex, "", False, 0)
            End If
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub
    ''' <summary>
    ''' Chooses a layout from the text in cell (0,0): one layout for text starting "LA" or "GC",
    ''' another for text starting "JB". AMIS padding runs for every file. Each category follows the
    ''' same pattern as the buttons: select the cells, store SelectedCells, repaint, clear the
    ''' selection. Because prefixes and "-DUP" suffixes are removed from the cell text, running this
    ''' again through Button3 no longer finds those cells by prefix. The sample loop's "*" test also
    ''' stops excluding them.
    ''' </summary>
    Private Sub GuessAtFormat()
        DataGridView1.ClearSelection()
        Dim gridcell As Windows.Forms.DataGridViewCell
        Dim gridCellValue As String
        Dim c As Integer
        gridcell = DataGridView1.Item(0, 0) ' Get the first cell of the grid

        ' As in UpdateFieldsGrid, fParse with 1 and a space is used to take the first
        ' space-separated word of the cell as the batch.
        If Microsoft.VisualBasic.Left(gridcell.Value, 2) = "LA" Or Microsoft.VisualBasic.Left(gridcell.Value, 2) = "GC" Then
            ' This is an Actlab file
            Me.txBatch.Text = fParse(gridcell.Value, 1, " ")
            ' Sample numbers are read only from the first column, from grid row 7 to rows-1. Cells
            ' starting with "*" are left for the prefix loops below, so "*STD-X" is not counted as
            ' a sample.
            c = 1
            For r = 7 To (Me.rows - 1)
                gridCellValue = DataGridView1.Item(c - 1, r - 1).Value
                gridcell = DataGridView1.Item(c - 1, r - 1)
                If Microsoft.VisualBasic.Left(gridCellValue, 1) <> "*" And RemoveSpaces(gridCellValue) <> "" _
                            Then
                    ' After spaces are removed, the header words METHOD, LDETECTION, UDETECTION
                    ' and UNITS are excluded. Any other non-blank text in that range is treated as
                    ' a sample number.
                    If RemoveSpaces(gridCellValue) <> "METHOD" Then
                        If RemoveSpaces(gridCellValue) <> "LDETECTION" Then
                            If RemoveSpaces(gridCellValue) <> "UDETECTION" Then
                                If RemoveSpaces(gridCellValue) <> "UNITS" Then
                                    gridcell.Selected = True
                                Else


                                End If
                            Else


                            End If
                        Else

                        End If
                    Else

                    End If
                Else
                End If
            Next r
            ' The selection is stored only when something was found. An earlier assignment, for
            ' example one made by a button, stays in place otherwise.
            If DataGridView1.SelectedCells.Count > 0 Then

                SampleNumberCells = DataGridView1.SelectedCells()
                UpdateBackColours()
                DataGridView1.ClearSelection()
            End If

            ' Check for STD- references
            For c = 1 To Me.cols
                ' Every column is scanned from row 5 down to row rows. The grid has rows+1 added
                ' rows, so index rows-1 exists. The 5-character marker is removed with Mid(,6):
                ' "*STD-AB12" becomes "AB12", which is the value later imported as the sample
                ' number.
                For r = 5 To rows
                    gridcell = DataGridView1.Item(c - 1, r - 1)
                    gridCellValue = gridcell.Value
                    If Microsoft.VisualBasic.Left(gridCellValue, 5) = "*STD-" Then
                        gridcell.Selected = True
                        gridcell.Value = Mid(gridCellValue, 6)
                    End If
                Next
            Next

            If DataGridView1.SelectedCells.Count > 0 Then
                StandardsCells = DataGridView1.SelectedCells()
                UpdateBackColours()
                DataGridView1.ClearSelection()
            End If
            ' Check for Blank
            For c = 1 To Me.cols
                For r = 5 To rows
                    gridcell = DataGridView1.Item(c - 1, r - 1)
                    gridCellValue = gridcell.Value
                    If Microsoft.VisualBasic.Left(gridCellValue, 5) = "*BLK-" Then
                        gridcell.Selected = True
                        gridcell.Value = Mid(gridCellValue, 6)
                    End If
                Next
            Next

            If DataGridView1.SelectedCells.Count > 0 Then
                BlanksCells = DataGridView1.SelectedCells()
                UpdateBackColours()
                DataGridView1.ClearSelection()
            End If
            ' Check for duplicates
            For c = 1 To Me.cols
                For r = 5 To rows
                    gridcell = DataGridView1.Item(c - 1, r - 1)
                    gridCellValue = gridcell.Value
                    If Microsoft.VisualBasic.Left(gridCellValue, 5) = "*REP-" Then
                        gridcell.Selected = True
                        gridcell.Value = Mid(gridCellValue, 6)
                    End If
                Next
            Next

            If DataGridView1.SelectedCells.Count > 0 Then
                DuplicatesCells = DataGridView1.SelectedCells()

                UpdateBackColours()
                DataGridView1.ClearSelection()
            End If

        End If

        ' This runs for every file, not only the layout above. "AMIS45" gives NumberPart "45", so
        ' Right("0000000045", 4) = "0045" and the cell becomes "AMIS0045". Only the last four
        ' digits are kept, so "AMIS12345" becomes "AMIS2345".
        For c = 1 To Me.cols
            For r = 5 To rows
                gridcell = DataGridView1.Item(c - 1, r - 1)
                gridCellValue = gridcell.Value
                If Microsoft.VisualBasic.Left(gridcell.Value, 4) = "AMIS" Then 'Zero pad the AMIS number to 4 digits for the correct sorting in the database
                    gridCellValue = "AMIS" & Microsoft.VisualBasic.Right("00000000" & NumberPart(gridcell.Value), 4)
                    gridcell.Value = gridCellValue
                End If
            Next r
        Next c
        DataGridView1.ClearSelection()
        gridcell = DataGridView1.Item(0, 0)

        ' The second layout: the batch comes from cell (0,0) in the same way, and the file name
        ' without folders or extension decides the mode. "JB1234QC.csv" gives "JB1234QC", which
        ' ends in "QC", so it is read as a QC file.
        If Microsoft.VisualBasic.Left(gridcell.Value, 2) = "JB" Then
            Me.txBatch.Text = fParse(gridcell.Value, 1, " ")

            If Microsoft.VisualBasic.Right(ReturnFilenameNoFoldersOrExt(Me.LimsFile), 2) <> "QC" Then
                c = 1
                ' In a sample file every non-blank first-column cell from row 11 to row rows
                ' becomes a sample number; no header words are filtered out.
                For r = 11 To rows
                    gridcell = DataGridView1.Item(c - 1, r - 1)
                    If RemoveSpaces(gridcell.Value) <> "" Then
                        gridcell.Selected = True
                    End If
                Next r
                If DataGridView1.SelectedCells.Count > 0 Then

                    SampleNumberCells = DataGridView1.SelectedCells()
                    UpdateBackColours()
                    DataGridView1.ClearSelection()
                End If
            End If

            If Microsoft.VisualBasic.Right(ReturnFilenameNoFoldersOrExt(Me.LimsFile), 2) = "QC" Then
                c = 1 ' Only one column

                For r = 11 To rows - 1 ' For a QC file check for BLANK
                    gridcell = DataGridView1.Item(c - 1, r - 1)
                    ' The check is case-insensitive through UCase, so "Blank 1" and "BLANK 1" both
                    ' go to BlanksCells.
                    If UCase(Microsoft.VisualBasic.Left(gridcell.Value, 5)) = "BLANK" Then
                        gridcell.Selected = True
                    End If
                Next r
                If DataGridView1.SelectedCells.Count > 0 Then

                    BlanksCells = DataGridView1.SelectedCells()
                    UpdateBackColours()
                    DataGridView1.ClearSelection()
                End If

                ' Standards are whatever remains: not BLANK, not ending in "-DUP", not blank. This
                ' loop runs before the duplicate loop removes the "-DUP" suffix. If the order were
                ' swapped, duplicates would be picked up as standards too.
                For r = 11 To rows - 1 ' For a QC file check for STD
                    gridcell = DataGridView1.Item(c - 1, r - 1)
                    If UCase(Microsoft.VisualBasic.Left(gridcell.Value, 5)) <> "BLANK" And Microsoft.VisualBasic.Right(gridcell.Value, 4) <> "-DUP" And RemoveSpaces(gridcell.Value) <> "" Then
                        gridcell.Selected = True
                    End If
                Next r
                If DataGridView1.SelectedCells.Count > 0 Then

                    StandardsCells = DataGridView1.SelectedCells()
                    UpdateBackColours()
                    DataGridView1.ClearSelection()
                End If

                For r = 11 To rows - 1 ' For a QC file check for DUP
                    gridcell = DataGridView1.Item(c - 1, r - 1)
                    If Microsoft.VisualBasic.Right(gridcell.Value, 4) = "-DUP" Then
                        gridCellValue = gridcell.Value
                        gridcell.Selected = True
                        ' The suffix is removed so the duplicate imports under its base number:
                        ' "AB123-DUP" becomes "AB123".
                        gridcell.Value = Microsoft.VisualBasic.Left(gridCellValue, Len(gridCellValue) - 4)
                    End If
                Next r
                If DataGridView1.SelectedCells.Count > 0 Then

                    DuplicatesCells = DataGridView1.SelectedCells()
                    UpdateBackColours()
                    DataGridView1.ClearSelection()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Manual assignment replaces any earlier sample selection, including one made by
    ''' GuessAtFormat. With nothing selected, the click does nothing and the previous assignment
    ''' stays.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSampleNumbers.Click
        ' The Sample Numbers Button has been selected, so put the selected cells into the collection
        If DataGridView1.SelectedCells.Count > 0 Then

            SampleNumberCells = DataGridView1.SelectedCells()
            UpdateBackColours()
            DataGridView1.ClearSelection()
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResultColumns.Click
        ' The Result Fields Button has been selected, so put the selected cells into the collection
        ' check for duplicates first

        If DataGridView1.SelectedCells.Count > 0 Then

            ' The header texts are gathered so repeated names can be detected, because each one
            ' becomes a destination field name.
            AssayResultCells = DataGridView1.SelectedCells()
            Dim ImportArrayA As List(Of String)
            ImportArrayA = New List(Of String)
            For Each CELL As DataGridViewCell In AssayResultCells
                ImportArrayA.Add(CELL.Value)
            Next

            Dim Duplicates As New List(Of String)

            ' A duplicate header only produces a warning. The selection is kept and the mapping
            ' grid is still built, so the user can correct names in DataGridView2 before
            ' importing.
            Duplicates = FindDuplicates(ImportArrayA, False)
            If Duplicates.Count > 0 Then
                Dim Message As String
                Message = "Duplicate output fields found : "
                For Each S As String In Duplicates
                    ' Duplicate names are separated by spaces, and Chr(13) twice puts the advice
                    ' on its own paragraph.
                    Message += S & Chr(32)

                Next
                Message += (Chr(13) & Chr(13) & "Output fields need to have unique names. Select the correct field names in the field mapping, or rename the field in the datagrid to the desired output field name.")
                MsgBox(Message, MsgBoxStyle.Critical, "Import Error")
            End If
            UpdateBackColours()

            ' Rebuilding DataGridView2 also rebuilds ColumnNumbers and ColumnNames, which
            ' ImportBackground later reads by index.
            UpdateFieldsGrid()
            DataGridView1.ClearSelection()
        End If
    End Sub

    Private Sub btnBlanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlanks.Click
        ' The Blanks Button has been selected, so put the selected cells into the collection
        If DataGridView1.SelectedCells.Count > 0 Then

            BlanksCells = DataGridView1.SelectedCells()
            UpdateBackColours()
            DataGridView1.ClearSelection()
        End If
    End Sub

    Private Sub btnStandards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStandards.Click
        ' The Standards Button has been selected, so put the selected cells into the collection
        If DataGridView1.SelectedCells.Count > 0 Then

            StandardsCells = DataGridView1.SelectedCells()
            UpdateBackColours()
            DataGridView1.ClearSelection()
        End If
    End Sub

    Private Sub btnDuplicates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicates.Click
        ' The Duplicates Button has been selected, so put the selected cells into the collection
        If DataGridView1.SelectedCells.Count > 0 Then

            DuplicatesCells = DataGridView1.SelectedCells()
            UpdateBackColours()
            DataGridView1.ClearSelection()
        End If
    End Sub
    ''' <summary>
    ''' Resets every cell to white and then repaints each category in its button's colour. For every
    ''' sample, blank, standard or duplicate cell it also paints a paler shade where that cell's row
    ''' meets each result column. Categories are painted in order (results, samples, blanks,
    ''' standards, duplicates), so where they overlap the later one shows. Any exception stops the
    ''' repaint partway without a message.
    ''' </summary>
    Private Sub UpdateBackColours()
        ' Clear the background colors
        Dim thiscell As DataGridViewCell
        Dim nextcell As DataGridViewCell
        Dim targetcell As DataGridViewCell
        Try

            ' Item takes (column, row): r1 runs over column indexes and c1 over row indexes.
            For r1 = 0 To DataGridView1.Columns.Count - 1
                For c1 = 0 To DataGridView1.RowCount - 1
                    thiscell = DataGridView1.Item(r1, c1)

                    thiscell.Style.BackColor = Color.White
                Next c1
            Next r1
            Dim alpha As Integer
            ' The paleness value passed to MakeColorPaler for every intersection shade.
            alpha = 75
            ' Redo the colours

            If Not IsNothing(AssayResultCells) Then
                For Each thiscell In AssayResultCells
                    thiscell.Style.BackColor = Me.btnResultColumns.BackColor
                Next thiscell
            End If

            If Not IsNothing(SampleNumberCells) Then
                For Each thiscell In Me.SampleNumberCells
                    thiscell.Style.BackColor = Me.btnSampleNumbers.BackColor
                    If Not IsNothing(AssayResultCells) Then ' set the colour of the sample numbers' row column intersection on the output grid
                        For Each nextcell In AssayResultCells
                            ' Example: a sample cell on row 12 with a result header in column 5
                            ' gives a pale tint on cell (5, 12), showing which value will be
                            ' imported for that sample.
                            targetcell = DataGridView1.Item(nextcell.ColumnIndex, thiscell.RowIndex)
                            targetcell.Style.BackColor = MakeColorPaler(Me.btnSampleNumbers.BackColor, alpha)

                        Next nextcell
                    End If
                Next thiscell
            End If

            If Not IsNothing(BlanksCells) Then
                For Each thiscell In Me.BlanksCells
                    thiscell.Style.BackColor = Me.btnBlanks.BackColor
                    If Not IsNothing(AssayResultCells) Then ' set the colour of the blanks' row column intersection on the output grid
                        For Each nextcell In AssayResultCells
                            targetcell = DataGridView1.Item(nextcell.ColumnIndex, thiscell.RowIndex)
                            targetcell.Style.BackColor = MakeColorPaler(Me.btnBlanks.BackColor, alpha)

                        Next nextcell
                    End If
                Next thiscell
            End If

            If Not IsNothing(StandardsCells) Then
                For Each thiscell In Me.StandardsCells
                    thiscell.Style.BackColor = Me.btnStandards.BackColor
                    If Not IsNothing(AssayResultCells) Then ' set the colour of the standards' row column intersection on the output grid
                        For Each nextcell In AssayResultCells
                            targetcell = DataGridView1.Item(nextcell.ColumnIndex, thiscell.RowIndex)
                            targetcell.Style.BackColor = MakeColorPaler(Me.btnStandards.BackColor, alpha)

                        Next nextcell
                    End If
                Next thiscell
            End If

            If Not IsNothing(DuplicatesCells) Then
                For Each thiscell In Me.DuplicatesCells
                    thiscell.Style.BackColor = Me.btnDuplicates.BackColor
                    If Not IsNothing(AssayResultCells) Then ' set the colour of the duplicates' row column intersection on the output grid
                        For Each nextcell In AssayResultCells
                            targetcell = DataGridView1.Item(nextcell.ColumnIndex, thiscell.RowIndex)
                            targetcell.Style.BackColor = MakeColorPaler(Me.btnDuplicates.BackColor, alpha)

                        Next nextcell
                    End If
                Next thiscell
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds one mapping row per result header. Column 0 holds "ColumnN : header" and column 1 is
    ''' a combo of destination field names for the assay results table. Rows whose chosen field does
    ''' not exist in the samples table are marked red and listed in a message. The grid is then
    ''' sorted by column 0, and ColumnNumbers and ColumnNames are rebuilt from the sorted rows so
    ''' each index refers to the same row in both arrays.
    ''' </summary>
    Private Sub UpdateFieldsGrid()
        Try
            ' Update the fields grid to reflect the selected AssayResultsCells, enabling the user to map input fields to output fields
            Dim cellvalue As Object
            Dim NextCell As Object
            Dim DGCell As DataGridViewComboBoxCell
            Dim MyValue As Object
            Dim ComboValue As Object
            Dim cellList As String
            Dim RowIndex As Object

            DataGridView2.Rows.Clear()
            cellList = ""
            ' Holds the first column object, which is used below as the sort key.
            ComboValue = DataGridView2.Columns(0)
            RowIndex = 0
            ' Create the array of output columns
            ReDim ColumnNames(AssayResultCells.Count)
            ReDim ColumnNumbers(AssayResultCells.Count)
            For Each NextCell In AssayResultCells
                cellvalue = NextCell
                DataGridView2.Rows.Add()
                MyValue = DataGridView2.Item(0, RowIndex)
                ' The label's number is one-based: grid column index 2 with header "Cu" shows as
                ' "Column3 : Cu".
                MyValue.value = "Column" & (cellvalue.columnindex + 1) & " : " & cellvalue.value

                ColumnNumbers(RowIndex) = cellvalue.columnindex
                ColumnNames(RowIndex) = CStr(cellvalue.value)
                DGCell = CType(DataGridView2.Item(1, RowIndex), DataGridViewComboBoxCell)

                Dim DGComboCell As Object = DataGridView2.Item(1, RowIndex)
                ' DGCell.Value, as left by this helper, is what the check below and later the
                ' import treat as the destination field.
                AddFieldNamesAsDataGridComboItems(DGCell, cboAssayResults.Text, CStr(cellvalue.value))
                Dim FoundField As Boolean

                ' The chosen field is checked against the samples table named in cboSampling, not
                ' against the assay results table.
                FoundField = CheckIfFieldExists(cboSampling.Text, DGCell.Value)
                If FoundField = True Then
                    MyValue.Style.BackColor = Color.White
                Else
                    cellList = cellList & " " & DGCell.Value
                    MyValue.Style.backColor = Color.Red
                End If
                RowIndex += 1
            Next
            DataGridView2.Columns(0).SortMode = DataGridViewColumnSortMode.Programmatic
            ' Now sort Data Grid View 2 to be in the same order as data gridview 1
            DataGridView2.Sort(ComboValue, ComponentModel.ListSortDirection.Ascending)

            ' Read back the cell order into the column definitions of the assayresults grid

            For RowIndex = 0 To DataGridView2.RowCount - 1
                cellvalue = DataGridView2.Item(0, RowIndex)
                NextCell = DataGridView2.Item(1, RowIndex)

                ' "Column12 : Cu" gives the first word "Column12", Mid from character 7 gives
                ' "12", and Val("12") - 1 = 11, the grid column index.
                ColumnNumbers(RowIndex) = CInt(Val(Mid(fParse(cellvalue.value, 1, " "), 7, 10)) - 1)
                ' Takes the combo's current value, which may differ from the header text if the
                ' helper picked another field.
                ColumnNames(RowIndex) = NextCell.value
            Next RowIndex


            DataGridView2.Invalidate()
            If cellList <> "" Then
                MsgBox("The following fields were not found in the destination table :" & cellList & vbCr & "Check that the field mappings are correct, or procede with the import to create these fields.")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles DataGridView1.SortCompare

    End Sub

    Private Sub DataGridView1_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Sorted

    End Sub

    ''' <summary>
    ''' Forgets the loaded array and every category, then repaints all cells white. The grid
    ''' contents and the mapping grid stay as they are. A later import stops at the header check
    ''' because AssayResultCells is Nothing.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clear Selections
        ImportArray = Nothing
        SampleNumberCells = Nothing
        AssayResultCells = Nothing
        BlanksCells = Nothing
        DuplicatesCells = Nothing
        StandardsCells = Nothing
        UpdateBackColours()

    End Sub

    Private Sub frmLabImportDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both table combos are filled with table names before the defaults are chosen with
        ' CheckComboForEntry.
        AddTableNamesAsItems(Me.cboAssayResults)
        AddTableNamesAsItems(Me.cboSampling)
        AddProjectsToCombo(Me.cboProject, False, CurrentProject)
        cboProject.Text = CurrentProject
        cboAssayResults.Text = CheckComboForEntry(cboAssayResults, "AssayResults")
        cboSampling.Text = CheckComboForEntry(cboSampling, SamplesTable)
        ' Runs after the defaults above have been set.
        LoadFormEntries(Me)
    End Sub


    ''' <summary>
    ''' Runs on the calling thread. Checks the inputs first, and each failed check jumps to
    ''' ImportFinished. It then adds the tracking and mapped fields, and imports samples, blanks,
    ''' standards and duplicates in that order. Sample rows and every result UPDATE are queued on
    ''' DatabaseExplorer.BackGroundSQL. Blank, standard and duplicate INSERTs run at once, which the
    ''' existing comments explain. ImportFinished always starts the queue worker when it is idle,
    ''' even after a validation failure.
    ''' </summary>
    Private Sub ImportBackground()
        ' This code runs the import in the background.


        Try
            ' First some error checking : has the user entered an assay results table name?
            ' Has the user selected an import field
            ' Create each distinct type in the database , eg Standard1 , standard2

            Dim SQLstring As String
            Dim SQLString2 As String
            Dim msgresult As String
            Dim NextCell As DataGridViewCell
            Dim colcounter As Integer
            Dim colcount As Integer
            Dim imprt As DataGridViewComboBoxCell
            Dim datagridrowindex As Integer

            Dim MySampleCell As DataGridViewCell
            Dim FieldName As String
            Dim fieldValue As String
            Dim dgcell As DataGridViewCell
            Dim MySampleNumberCell As DataGridViewCell
            Dim AssayCell As DataGridViewCell
            Dim BoreholeName As String
            Dim UpdateAll As Object = False
            Dim CheckSampleResult As Object = Nothing
            Dim ResultAction As String = Nothing

            ' Each missing input turns its control red and skips straight to the finish block.
            If cboAssayResults.Text = "" Then
                MsgBox("Enter the assay results table name.", MsgBoxStyle.OkOnly)
                Me.cboAssayResults.BackColor = Color.Red
                GoTo ImportFinished
            End If

            If cboSampling.Text = "" Then
                MsgBox("Enter the Samples table name.", MsgBoxStyle.OkOnly)
                Me.cboSampling.BackColor = Color.Red
                GoTo ImportFinished
            End If

            If cboProject.Text = "" Then
                MsgBox("Enter the project name.", MsgBoxStyle.OkOnly)
                Me.cboProject.BackColor = Color.Red
                GoTo ImportFinished
            End If

            If txBatch.Text = "" Or txBatch.Text = "Enter Batch Here" Then
                MsgBox("Enter the batch number.", MsgBoxStyle.Exclamation, "Assay Results Import")
                Me.txBatch.BackColor = Color.Red
                GoTo ImportFinished
            End If
            ' AssayResultCells is set only by the results button, so this stops an import when no
            ' header row was chosen.
            If AssayResultCells Is Nothing Then
                MsgBox("Select the header fields")
                GoTo ImportFinished
            End If

            ' These schema calls share one Try. An exception in any of them skips the calls after
            ' it in this block, and the import carries on.
            Try

                Call AddTrackingFields(cboSampling.Text)
                Call AddTrackingFields(cboAssayResults.Text)
                Call AddField(cboAssayResults.Text, "LabFileName", "VARCHAR", True, True, False)
                Call AddField(cboSampling.Text, "LabFileName", "VARCHAR", True, True, False)
                Call AddField(cboAssayResults.Text, "Batch", "VARCHAR", True, True, False)
                Call AddField(cboSampling.Text, "Batch", "VARCHAR", True, True, False)

                If CheckIfFieldExists(cboAssayResults.Text, "ImportAction") = False Then
                    Call AddField(cboAssayResults.Text, "ImportAction", "VARCHAR", True, True, False)
                End If

                If CheckIfFieldExists(cboAssayResults.Text, BoreholeFieldName) = False Then
                    Call AddField(cboAssayResults.Text, BoreholeFieldName, "VARCHAR", True, True, False)
                End If
            Catch ex As Exception

            End Try

            ' Counts the stored header cells. With zero, there is no result column to write.
            colcounter = 0
            For Each NextCell In AssayResultCells ' Check that there is at least one cell selected.
                colcounter += 1
            Next NextCell
            If colcounter = 0 Then
                MsgBox("No Results have been selected")
                GoTo ImportFinished
            End If
            colcount = 1

            ' ColumnNames is refreshed from the combo column, because the user may change a
            ' mapping after UpdateFieldsGrid ran. ColumnNumbers is not re-read, so the rows of
            ' DataGridView2 must keep the order set by its sort.
            For RowNumber As Integer = 1 To DataGridView2.RowCount
                ColumnNames(RowNumber - 1) = DataGridView2.Item(1, RowNumber - 1).Value

            Next

            ' Each mapped field is added to both tables, each call in its own Try so one failure
            ' does not block the other. It is text in the assay table, which keeps the raw lab
            ' strings, and DOUBLE in the samples table, which receives numeric values.
            For datagridrowindex = 0 To DataGridView2.RowCount - 1
                imprt = CType(DataGridView2.Item(1, datagridrowindex), DataGridViewComboBoxCell)
                Try
                    AddField(cboAssayResults.Text, imprt.Value, "varchar", True, False, False)
                Catch ex As Exception

                End Try
                Try
                    AddField(cboSampling.Text, imprt.Value, "DOUBLE", True, True, False)
                Catch ex As Exception

                End Try
            Next
            ' Ordinary samples are stored with Type "RESULT1". UpdateAssayValue uses the same Type
            ' to find the row it updates.
            FieldName = "RESULT1"
            msgresult = ""
            UpdateAll = False
            CheckSampleResult = Nothing

            ' Start processing the samples
            If SampleNumberCells Is Nothing Then

            Else
                ResultAction = ""
                Dim BoreholeResult As String = ""
                ' Each sample number is looked up in turn in the samples table, then
                ' SubmittedControls, then the original and duplicate columns of
                ' SubmittedDuplicates. The first match sets BoreholeResult and ResultAction, which
                ' are stored in the borehole and ImportAction columns. An unmatched sample gets a
                ' warning but is still imported.
                For Each MySampleCell In Me.SampleNumberCells
                    BoreholeResult = ""
                    ' These lookups use CurrentProject. btnImport_Click sets it from cboProject
                    ' before calling, so it matches the project used in the checks below.
                    If CheckIfStringExistsInField(Me.cboSampling.Text, SampleNumberFieldName, CurrentProject, MySampleCell.Value) Then
                        BoreholeResult = GetBoreholeName(CurrentProject, Me.cboSampling.Text, SampleNumberFieldName, MySampleCell.Value)
                        ResultAction = "Importing Sample " & MySampleCell.Value & " to Borehole " & CurrentProject & " : " & BoreholeResult
                        Call HelpMessage(ResultAction)
                    Else
                        If CheckIfStringExistsInField("SubmittedControls", SampleNumberFieldName, CurrentProject, MySampleCell.Value) Then

                            Dim ControlName As String
                            ControlName = GetValueInOtherField(CurrentProject, "SubmittedControls", SampleNumberFieldName, MySampleCell.Value, "ControlName")
                            BoreholeResult = ControlName

                            ResultAction = "Importing Sample " & MySampleCell.Value & " Results for " & ControlName
                            Call HelpMessage(ResultAction)
                        Else
                            If CheckIfStringExistsInField("SubmittedDuplicates", "Original_" & SampleNumberFieldName, CurrentProject, MySampleCell.Value) Then
                                Dim ControlName As String
                                ControlName = GetValueInOtherField(CurrentProject, "SubmittedDuplicates", "Original_" & SampleNumberFieldName, MySampleCell.Value, "DuplicateType")
                                BoreholeResult = ControlName & " Duplicate"
                                ResultAction = "Importing Duplicate " & MySampleCell.Value & " Results for " & ControlName
                                Call HelpMessage(ResultAction)
                            Else
                                ' A match on the duplicate column leaves BoreholeResult empty, as
                                ' it was reset at the top of the loop.
                                If CheckIfStringExistsInField("SubmittedDuplicates", "Duplicate_" & SampleNumberFieldName, CurrentProject, MySampleCell.Value) Then
                                    Dim ControlName As String
                                    ControlName = GetValueInOtherField(CurrentProject, "SubmittedDuplicates", "Duplicate_" & SampleNumberFieldName, MySampleCell.Value, "DuplicateType")
                                    ResultAction = "Importing Duplicate " & MySampleCell.Value & " Results for " & ControlName
                                    Call HelpMessage(ResultAction)
                                Else
                                    ResultAction = "WARNING : Sample Number " & MySampleCell.Value & " not found in table " & Me.cboSampling.Text &
                                        " OR in table SubmittedControls OR in table Submitted Duplicates"
                                    Call HelpMessage(ResultAction)
                                End If
                            End If
                        End If
                    End If

                    ' Once "Apply to all" is answered Yes, UpdateAll stays True and the existence
                    ' check is skipped. CheckSampleResult keeps the last Yes or No. After Yes,
                    ' every later sample is inserted. After No, only samples without existing
                    ' results are inserted, through the test below.
                    If UpdateAll = True Then
                    Else
                        ' Does the sample number exist in the assay results table?

                        If CheckIfStringExistsInField(Me.cboAssayResults.Text, SampleNumberFieldName, Me.cboProject.Text, MySampleCell.Value) = True Then


                            If UpdateAll = False Then
                                CheckSampleResult = MsgBox("Assay results already exist for this sample number (" & MySampleCell.Value & "). Would you like to overwrite the existing results?" & Chr(13), MsgBoxStyle.YesNoCancel)
                                If MsgBox("Apply to all samples?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    UpdateAll = True
                                Else
                                    UpdateAll = False
                                End If
                            End If

                            ' "No" skips this sample completely, including the LabFileName and
                            ' Batch updates further down.
                            If CheckSampleResult = MsgBoxResult.No Then
                                Call UpdateBackColours()
                                Continue For
                            End If
                            ' Cancel jumps to ImportFinished, so statements already queued for
                            ' earlier samples are still run.
                            If CheckSampleResult = MsgBoxResult.Cancel Then
                                GoTo ImportFinished
                            End If
                        End If
                    End If


                    ' A row is added when none exists for this project and sample number, or when
                    ' the user chose to overwrite. The INSERT is queued ahead of the per-column
                    ' UPDATEs, which find the row by project, sample number and Type RESULT1.
                    If (Not CheckIfStringExistsInField(Me.cboAssayResults.Text, SampleNumberFieldName, Me.cboProject.Text, MySampleCell.Value)) Or _
                        CheckSampleResult = MsgBoxResult.Yes Then
                        ' The user has asked to overwrite the existing results
                        ' create new entries.

                        SQLstring = "INSERT INTO " & Me.cboAssayResults.Text & " (" & fPar(ProjectFieldName) & "," & fPar(SampleNumberFieldName) & ",Type,DateRecieved,DateModified,ModifiedBy,Batch,ImportAction," &
                          fPar(BoreholeFieldName) & " ) "

                        SQLString2 = "VALUES (" & NumberString(Me.cboProject.Text) & ",'" & SqlText(MySampleCell.Value) & "'," & NumberString(FieldName) & "," &
                           FormatDBDate(Now) & "," & FormatDBDate(Now) & "," & NumberString(Environment.UserName) & "," & NumberString(txBatch.Text) & "," & NumberString(ResultAction) & "," & NumberString(BoreholeResult) & ");"
                        SQLstring = SQLstring & SQLString2

                        Debug.Print(SQLstring)
                        Call DatabaseExplorer.BackGroundSQL.AddNewSQL(SQLstring)
                        colcounter = 0

                        ' The loop variable only sets how many times the loop runs. The grid
                        ' column and destination field come from ColumnNumbers and ColumnNames at
                        ' index colcounter, in the sorted order of DataGridView2.
                        For Each AssayCell In AssayResultCells
                            datagridrowindex = MySampleCell.RowIndex
                            colcount = ColumnNumbers(colcounter)
                            fieldValue = ColumnNames(colcounter)


                            dgcell = DataGridView1.Item(colcount, datagridrowindex)

                            Call UpdateAssayValue(cboProject.Text, MySampleCell.Value, fieldValue, dgcell.Value, FieldName)
                            ' The sample table field needs the calculated half detection limit value
                            If IsNumeric(CalculateHalfBDL(dgcell.Value)) = True Then
                                Call UpdateSampleValue(Me.cboSampling.Text, Me.cboProject.Text, MySampleCell.Value, fieldValue, CStr(CalculateHalfBDL(dgcell.Value)))
                            End If

                            colcounter = INCR(colcounter)
                        Next AssayCell
                        ' Hides each imported row, so what stays visible is what was not imported.
                        DataGridView1.Rows(datagridrowindex).Visible = False
                        ImportedSamples = True
                    End If
                    If LIMSFileName = "" Then LIMSFileName = "-"
                    ' These updates are not filtered by Type, so every assay row for this project
                    ' and sample number receives the file name.
                    SQLstring = "UPDATE " & cboAssayResults.Text & " SET LabFileName = '" & SqlText(ReturnFileNameNoFolders(LIMSFileName)) & "' WHERE "
                    SQLstring = SQLstring & cboAssayResults.Text & "." & fPar(ProjectFieldName) & " = '" & SqlText(CurrentProject) & "' AND "
                    SQLstring = SQLstring & cboAssayResults.Text & "." & fPar(SampleNumberFieldName) & " = '" & SqlText(MySampleCell.Value) & "'; "
                    Call DatabaseExplorer.BackGroundSQL.AddNewSQL(SQLstring)

                    SQLstring = "UPDATE " & Me.cboSampling.Text & " SET LabFileName = '" & SqlText(ReturnFileNameNoFolders(LIMSFileName)) & "' WHERE "
                    SQLstring = SQLstring & Me.cboSampling.Text & "." & fPar(ProjectFieldName) & " = '" & SqlText(CurrentProject) & "' AND "
                    SQLstring = SQLstring & Me.cboSampling.Text & "." & fPar(SampleNumberFieldName) & " = '" & SqlText(MySampleCell.Value) & "'; "

                    Call DatabaseExplorer.BackGroundSQL.AddNewSQL(SQLstring)

                    SQLstring = "UPDATE " & Me.cboSampling.Text & " SET Batch = '" & SqlText(Me.txBatch.Text) & "' WHERE "
                    SQLstring = SQLstring & Me.cboSampling.Text & "." & fPar(ProjectFieldName) & " = '" & SqlText(CurrentProject) & "' AND "
                    SQLstring = SQLstring & Me.cboSampling.Text & "." & fPar(SampleNumberFieldName) & " = '" & SqlText(MySampleCell.Value) & "'; "

                    Call DatabaseExplorer.BackGroundSQL.AddNewSQL(SQLstring)
                Next MySampleCell

                'Clear the background colors
                SampleNumberCells = Nothing
                Call UpdateBackColours()
            End If
            If BlanksCells Is Nothing Then

            Else
                ' Each blank gets the next free BLANKn Type for the project from GetNextType. With
                ' BLANK1 and BLANK2 already stored, the next is BLANK3. The INSERT runs at once,
                ' so the following blank gets BLANK4.
                For Each MySampleNumberCell In Me.BlanksCells

                    Call HelpMessage("Importing Blank " & MySampleNumberCell.Value)
                    FieldName = GetNextType("BLANK", txBatch.Text, Me.cboProject.Text)

                    ' Update the assay results table
                    SQLstring = "INSERT INTO " & Me.cboAssayResults.Text & " (" & fPar(ProjectFieldName) & "," & fPar(SampleNumberFieldName) & ",Type,DateRecieved,DateModified,ModifiedBy,Batch,ImportAction) "

                    SQLString2 = "VALUES (" & NumberString(Me.cboProject.Text) & ",'" & SqlText(MySampleNumberCell.Value) & "'," & NumberString(FieldName) & "," &
                           FormatDBDate(Now) & "," & FormatDBDate(Now) & "," & NumberString(Environment.UserName) & "," & NumberString(txBatch.Text) & "," & NumberString(ResultAction) & ");"

                    SQLstring = SQLstring & SQLString2

                    ' Written at once, not queued, so the next one's type number counts this row.
                    Call ExecuteSQL(SQLstring, False, False)

                    colcounter = 0
                    For Each AssayCell In AssayResultCells
                        datagridrowindex = MySampleNumberCell.RowIndex
                        colcount = ColumnNumbers(colcounter)
                        fieldValue = ColumnNames(colcounter)


                        dgcell = DataGridView1.Item(colcount, datagridrowindex)
                        ' A blank whose label cell is empty gets its INSERT but no result values.
                        If MySampleNumberCell.Value <> "" Then
                            Call UpdateAssayValue(Me.cboProject.Text, MySampleNumberCell.Value, fieldValue, dgcell.Value, FieldName)
                        End If

                        colcounter = INCR(colcounter)
                    Next AssayCell
                    ' Hides the row of this blank, using the row index set inside the result loop.
                    DataGridView1.Rows(datagridrowindex).Visible = False
                Next MySampleNumberCell
                'Clear the background colors
                BlanksCells = Nothing
                Call UpdateBackColours()
            End If


            If StandardsCells Is Nothing Then

            Else
                For Each MySampleNumberCell In Me.StandardsCells

                    Call HelpMessage("Importing Standard " & MySampleNumberCell.Value)
                    ' Same numbering as blanks, with STANDARD1, STANDARD2 and so on per project.
                    FieldName = GetNextType("STANDARD", txBatch.Text, Me.cboProject.Text)

                    ' Update the assay results table
                    SQLstring = "INSERT INTO " & Me.cboAssayResults.Text & " (" & fPar(ProjectFieldName) & "," & fPar(SampleNumberFieldName) & ",Type,DateRecieved,DateModified,ModifiedBy,Batch,ImportAction) "

                    SQLString2 = "VALUES (" & NumberString(Me.cboProject.Text) & ",'" & SqlText(MySampleNumberCell.Value) & "'," & NumberString(FieldName) & "," &
                           FormatDBDate(Now) & "," & FormatDBDate(Now) & "," & NumberString(Environment.UserName) & "," & NumberString(txBatch.Text) & "," & NumberString(ResultAction) & ");"

                    SQLstring = SQLstring & SQLString2

                    ' Written at once, not queued, so the next one's type number counts this row.
                    Call ExecuteSQL(SQLstring, False, False)

                    colcounter = 0
                    For Each AssayCell In AssayResultCells
                        datagridrowindex = MySampleNumberCell.RowIndex
                        colcount = ColumnNumbers(colcounter)
                        fieldValue = ColumnNames(colcounter)


                        dgcell = DataGridView1.Item(colcount, datagridrowindex)
                        If MySampleNumberCell.Value <> "" Then
                            Call UpdateAssayValue(Me.cboProject.Text, MySampleNumberCell.Value, fieldValue, dgcell.Value, FieldName)
                        End If
                        colcounter = INCR(colcounter)
                    Next AssayCell
                    DataGridView1.Rows(datagridrowindex).Visible = False
                Next MySampleNumberCell
                'Clear the background colors
                StandardsCells = Nothing
                Call UpdateBackColours()
            End If


            If DuplicatesCells Is Nothing Then

            Else
                For Each MySampleNumberCell In Me.DuplicatesCells

                    Call HelpMessage("Importing Duplicate " & MySampleNumberCell.Value)
                    ' Duplicates are numbered per sample number. The first duplicate of "AB123"
                    ' gets DUPLICATE1, and a second one for "AB123" gets DUPLICATE2.
                    FieldName = GetNextDup("DUPLICATE", txBatch.Text, Me.cboProject.Text, MySampleNumberCell.Value)

                    ' Update the assay results table
                    SQLstring = "INSERT INTO " & Me.cboAssayResults.Text & " (" & fPar(ProjectFieldName) & "," & fPar(SampleNumberFieldName) & ",Type,DateRecieved,DateModified,ModifiedBy,Batch,ImportAction) "

                    SQLString2 = "VALUES (" & NumberString(Me.cboProject.Text) & ",'" & SqlText(MySampleNumberCell.Value) & "'," & NumberString(FieldName) & "," &
                           FormatDBDate(Now) & "," & FormatDBDate(Now) & "," & NumberString(Environment.UserName) & "," & NumberString(txBatch.Text) & "," & NumberString(ResultAction) & ");"

                    SQLstring = SQLstring & SQLString2

                    ' Written at once, not queued, so the next one's type number counts this row.
                    Call ExecuteSQL(SQLstring, False, False)

                    colcounter = 0
                    For Each AssayCell In AssayResultCells
                        datagridrowindex = MySampleNumberCell.RowIndex
                        colcount = ColumnNumbers(colcounter)
                        fieldValue = ColumnNames(colcounter)


                        dgcell = DataGridView1.Item(colcount, datagridrowindex)
                        If MySampleNumberCell.Value <> "" Then
                            Call UpdateAssayValue(Me.cboProject.Text, MySampleNumberCell.Value, fieldValue, dgcell.Value, FieldName)
                        End If
                        colcounter = INCR(colcounter)
                    Next AssayCell
                    DataGridView1.Rows(datagridrowindex).Visible = False
                Next MySampleNumberCell
                'Clear the background colors
            End If
            ' Cleared after the duplicate step whether or not there were duplicates, and the grid
            ' is then repainted white.
            DuplicatesCells = Nothing
            Call UpdateBackColours()

ImportFinished:
            ' Reached both after a full import and from every GoTo.
            Call HelpMessage(DatabaseExplorer.BackGroundSQL.SQLInQueue & " queries to process.....")
            Try
                ' The worker is started only when it is not already running.
                If Not DatabaseExplorer.BackGroundSQL.bgw.IsBusy Then DatabaseExplorer.BackGroundSQL.bgw.RunWorkerAsync()
            Catch ex As Exception
                FormatError(ex, " While trying to start backgroundworker", True, 0)
            End Try
            HelpMessage("Finished import of file : " & LIMSFileName)
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the form entries and copies the project into CurrentProject, which ImportBackground
    ''' uses for its lookups. It then records the file as a document and runs the import. The import
    ''' itself runs here; only the queued statements run on the background worker.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Now import the file
        ' Create a new record in the assay results file with the results ( make sure we collapse the datagrid)
        Try

            SaveFormEntries(Me)
            CurrentProject = cboProject.Text
            Call SaveDocument(cboProject.Text, "Laboratory Result Files", LIMSFileName, LIMSFileName, txBatch.Text, False)
            Call ImportBackground()
            Call HelpMessage(DatabaseExplorer.BackGroundSQL.SQLInQueue & " Queries to process.....")
            HelpMessage("Finished import of file : " & LIMSFileName)
            ArrowCursor()


        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the next Type name in a numbered series for a project, for example STANDARD4. It
    ''' reads every stored Type starting with TypeName and keeps the largest numeric suffix. Reading
    ''' all rows matters: with STANDARD1, STANDARD9 and STANDARD10, the descending text order
    ''' returns STANDARD9 first, but the maximum is 10, so the result is STANDARD11. No rows, or any
    ''' error, gives TypeName &amp; "1".
    ''' </summary>
    Private Function GetNextType(ByVal TypeName As String, ByVal Batch As String, ByVal project As String) As String
        Dim m_connection As Globals.MyDBConnection
        Dim ThisReader As Object
        Dim w_command As Object
        Dim MyText As String

        Dim maxNumber As Integer
        Dim thisNumber As Integer
        Dim OutputString As String
        Dim TypeLength As Integer

        GetNextType = TypeName & "1"
        OutputString = ""
        TypeLength = Len(TypeName)
        maxNumber = 0

        Try
            ' Find the highest number in the sequence
            MyText = "SELECT " & cboAssayResults.Text & ".Type FROM " & cboAssayResults.Text & " WHERE " & cboAssayResults.Text & "." & fPar(ProjectFieldName) & " =" & _
                NumberString(project) & " AND LEFT(" & cboAssayResults.Text & ".TYPE," & TypeLength & ") = " & NumberString(TypeName)

            MyText = MyText & " ORDER BY " & cboAssayResults.Text & ".Type DESC"

            m_connection = New MyDBConnection
            w_command = m_connection.Connection.CreateCommand
            w_command.CommandText = MyText

            ThisReader = w_command.ExecuteReader
            Do While ThisReader.Read

                OutputString = ThisReader(0)
                ' Val of the suffix: "BLANK12" with prefix length 5 gives 12. A Type equal to the
                ' prefix alone gives Val("") = 0.
                thisNumber = Val(Microsoft.VisualBasic.Right(OutputString, Len(OutputString) - TypeLength))
                If thisNumber > maxNumber Then maxNumber = thisNumber
            Loop
            ThisReader.Close()
            w_command.Dispose()
            w_command.dispose()
            m_connection.Dispose()

            ' Finding no results means not all the samples have been imported in the batch.
            ' FieldName has already been set, to the next in sequence
            If OutputString = "" Then

            Else
                GetNextType = TypeName & (maxNumber + 1)
            End If


        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Queues one UPDATE that sets a single result field on the assay row matching project, sample
    ''' number and Type. An empty result queues nothing, so blank cells never overwrite stored
    ''' values.
    ''' </summary>
    Private Sub UpdateAssayValue(ByVal ProjectName As String, ByVal SampleNumber As String, ByVal SampleField As String, ByVal Result As String, ByVal SampType As String)
        Dim SQLstring As String
        If Result = "" Then
            Exit Sub
        End If
        SQLstring = "UPDATE " & cboAssayResults.Text & " SET " & cboAssayResults.Text & "." & fPar(SampleField) & " = " & NumberString(Result) & ","
        SQLstring = SQLstring & " " & cboAssayResults.Text & ".ModifiedBy = " & NumberString(Environment.UserName) & ","
        SQLstring = SQLstring & " " & cboAssayResults.Text & ".DateModified = " & FormatDBDate(Now)
        SQLstring = SQLstring & " WHERE " & cboAssayResults.Text & "." & fPar(ProjectFieldName) & " = " & NumberString(ProjectName) & " AND "
        SQLstring = SQLstring & cboAssayResults.Text & "." & fPar(SampleNumberFieldName) & " = '" & SqlText(SampleNumber) & "' AND "
        SQLstring = SQLstring & cboAssayResults.Text & ".Type = " & NumberString(SampType) & ";"
        Call DatabaseExplorer.BackGroundSQL.AddNewSQL(SQLstring)
    End Sub
    ''' <summary>
    ''' Builds one UPDATE covering several fields on the fixed table AssayResults, skipping empty
    ''' results, and runs it at once instead of queuing it. SampleFields and Results are read in
    ''' parallel by index. If every result is empty, nothing is run. Exceptions are only printed to
    ''' the debug output.
    ''' </summary>
    Private Sub UpdateAssaysValue(ByVal ProjectName As String, ByVal SampleNumber As String, ByVal SampleFields As List(Of String), ByVal Results As List(Of String), ByVal SampType As String)
        Dim SQLstring As String
        Dim SetString As String = ""

        Try

            For c = 0 To SampleFields.Count - 1
                If Not Results(c) = "" Then
                    SetString = SetString & fPar(SampleFields(c)) & "=" & NumberString(Results(c)) & ","
                End If
            Next
            If SetString <> "" Then
                SQLstring = "UPDATE AssayResults SET " & SetString
                SQLstring = SQLstring & " AssayResults.ModifiedBy = " & NumberString(Environment.UserName) & ","
                SQLstring = SQLstring & " AssayResults.DateModified = " & FormatDBDate(Now)
                SQLstring = SQLstring & " WHERE AssayResults." & fPar(ProjectFieldName) & " = " & NumberString(ProjectName) & " AND "
                SQLstring = SQLstring & "AssayResults." & fPar(SampleNumberFieldName) & " = '" & SqlText(SampleNumber) & "' AND "
                SQLstring = SQLstring & "AssayResults.Type = " & NumberString(SampType) & ";"
                Debug.Print(SQLstring)
                Call ExecuteSQL(SQLstring, True, False, Nothing, Nothing)
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Offers overwrite, store-as-duplicate or skip in SampleInsertDialog. It returns the dialog's
    ''' button response and text response joined by a comma, for example "1,Overwrite existing data"
    ''' if those are the dialog's values.
    ''' </summary>
    Private Function SampExists() As String
        ' Ask what to do with this sample


        Dim Response As DialogResult
        SampleInsertDialog.cboOptions.Items.Clear()
        SampleInsertDialog.cboOptions.Items.Add("Overwrite existing data")
        SampleInsertDialog.cboOptions.Items.Add("Store as laboratory duplicate sample")
        SampleInsertDialog.cboOptions.Items.Add("Skip this sample")
        SampleInsertDialog.lblMessage.Text = "Data already exists for this sample number. What would you like to do?"


        Response = SampleInsertDialog.ShowDialog
        SampExists = SampleInsertDialog.ButtonResponse & "," & SampleInsertDialog.TextResponse
    End Function

    ''' <summary>
    ''' Stores the chosen samples table in SamplesTable, which the Load handler uses as the default
    ''' the next time the form opens.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SamplesTable = cboSampling.Text
        Me.Close()
    End Sub

    ''' <summary>
    ''' Like GetNextType, but also filtered by sample number, so the count restarts for each sample.
    ''' With DUPLICATE1 stored for "AB123", the result is DUPLICATE2; for a new sample it is
    ''' DUPLICATE1. Errors also give TypeName &amp; "1".
    ''' </summary>
    Private Function GetNextDup(ByVal TypeName As String, ByVal Batch As String, ByVal project As String, ByVal samp As String) As String
        Dim m_connection As Globals.MyDBConnection
        Dim ThisReader As Object
        Dim w_command As Object
        Dim MyText As String

        Dim maxNumber As Integer
        Dim thisNumber As Integer
        Dim OutputString As String
        Dim TypeLength As Integer

        GetNextDup = TypeName & "1"
        OutputString = ""
        TypeLength = Len(TypeName)
        maxNumber = 0

        Try
            ' Find the highest number in the sequence
            MyText = "SELECT " & cboAssayResults.Text & ".Type FROM " & cboAssayResults.Text & " WHERE " & cboAssayResults.Text & "." & fPar(ProjectFieldName) & " =" & _
                NumberString(project) & " AND LEFT(" & cboAssayResults.Text & ".Type," & TypeLength & ") = " & NumberString(TypeName) &
                " AND " & cboAssayResults.Text & "." & fPar(SampleNumberFieldName) & " = '" & SqlText(samp) & "' "

            MyText = MyText & " ORDER BY " & cboAssayResults.Text & ".Type DESC"

            m_connection = New MyDBConnection
            w_command = m_connection.Connection.CreateCommand
            w_command.CommandText = MyText

            ThisReader = w_command.ExecuteReader
            Do While ThisReader.Read

                OutputString = ThisReader(0)
                thisNumber = Val(Microsoft.VisualBasic.Right(OutputString, Len(OutputString) - TypeLength))
                If thisNumber > maxNumber Then maxNumber = thisNumber
            Loop
            ThisReader.Close()
            w_command.Dispose()
            w_command.dispose()
            m_connection.Dispose()

            ' Finding no results means not all the samples have been imported in the batch.
            ' FieldName has already been set, to the next in sequence
            If OutputString = "" Then

            Else
                GetNextDup = TypeName & (maxNumber + 1)
            End If


        Catch ex As Exception

        End Try
    End Function
    Private Sub FindAndReplaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindAndReplaceToolStripMenuItem.Click
        ' Show the find and replace dialog
        If DataGridView1.SelectedCells.Count > 0 Then
            ' The selected cells are passed to the dialog, so find and replace works only within
            ' the current selection.
            FindAndReplace.Cells = DataGridView1.SelectedCells()

            FindAndReplace.ShowDialog()
        Else
            MsgBox("No cells selected", MsgBoxStyle.Exclamation, "Find and Replace")
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Running the guess again after prefixes and "-DUP" suffixes were removed finds those
        ' cells only through the general sample rules, not through their markers.
        Call GuessAtFormat()
    End Sub


    ''' <summary>
    ''' Chooses how to write one value into a sample field. A numeric result into a numeric field is
    ''' written as it is. Otherwise a numeric CalculateHalfBDL value is used. A non-numeric value
    ''' for a numeric field is reported and skipped. Any value for a non-numeric field is passed
    ''' through NumberString. The statement is queued, and DateModified uses the database's Now().
    ''' </summary>
    Public Sub UpdateSampleValue(ByVal SampleTable As String, ByVal ProjectName As String, ByVal SampleNumber As String, ByVal SampleField As String, ByVal Result As String)
        Dim SQLstring As String
        Dim ResultString As String
        Try
            ' Example: "12.5" into a numeric field is written unquoted as 12.5. If neither this
            ' test nor the half-BDL test passes and the field is numeric, a type-mismatch message
            ' is shown instead.
            If IsNumeric(Result) And IsNumericField(SampleTable, SampleField) Then
                ResultString = Result
            Else
                If IsNumeric(CalculateHalfBDL(Result)) And IsNumericField(SampleTable, SampleField) Then
                    ResultString = CalculateHalfBDL(Result)
                Else

                    If IsNumericField(SampleTable, SampleField) Then
                        HelpMessage("Cannot update " & SampleField & " to " & Result & ". Field Type Mismatch")
                        Exit Sub
                    Else
                        ResultString = NumberString(Result)
                    End If
                End If
            End If
            SQLstring = "UPDATE " & SampleTable & " SET " & SampleTable & "." & fPar(SampleField) & " = " & ResultString & ","
            SQLstring = SQLstring & " " & SampleTable & ".ModifiedBy = " & NumberString(Environment.UserName) & ","
            SQLstring = SQLstring & " " & SampleTable & ".DateModified = Now()"
            SQLstring = SQLstring & " WHERE " & SampleTable & "." & fPar(ProjectFieldName) & " = " & NumberString(ProjectName) & " AND "
            SQLstring = SQLstring & SampleTable & "." & fPar(SampleNumberFieldName) & " = '" & SqlText(SampleNumber) & "'; "
            Debug.Print(SQLstring)
            Call DatabaseExplorer.BackGroundSQL.AddNewSQL(SQLstring)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds one queued UPDATE covering several sample fields, with each value chosen as in
    ''' UpdateSampleValue. The difference is that a non-numeric value for a numeric field is still
    ''' written through NumberString rather than skipped. Fields and results are paired by index.
    ''' </summary>
    Public Sub UpdateSamplesValue(ByVal SampleTable As String, ByVal ProjectName As String, ByVal SampleNumber As String, ByVal SampleFields As List(Of String), ByVal Results As List(Of String))
        Dim SQLstring As String = ""
        Dim SetString As String = ""
        Dim c As Integer
        Try
            For c = 0 To SampleFields.Count - 1
                SetString = SetString & fPar(SampleFields(c)) & " = "
                If IsNumeric(Results(c)) And IsNumericField(SampleTable, SampleFields(c)) Then
                    SetString = SetString & Results(c) & ","
                Else
                    If IsNumeric(CalculateHalfBDL(Results(c))) And IsNumericField(SampleTable, SampleFields(c)) Then
                        SetString = SetString & CalculateHalfBDL(Results(c)) & ","
                    Else
                        SetString = SetString & NumberString(Results(c)) & ","
                    End If
                End If
            Next

            SQLstring = "UPDATE " & SampleTable & " SET " & SetString
            SQLstring = SQLstring & " " & SampleTable & ".ModifiedBy = " & NumberString(Environment.UserName) & ","
            ' The timestamp is passed through NumberString here, where UpdateSampleValue uses the
            ' SQL Now() function.
            SQLstring = SQLstring & " " & SampleTable & ".DateModified = " & NumberString(Now)
            SQLstring = SQLstring & " WHERE " & SampleTable & "." & fPar(ProjectFieldName) & " = " & NumberString(ProjectName) & " AND "
            SQLstring = SQLstring & SampleTable & "." & fPar(SampleNumberFieldName) & " = '" & SqlText(SampleNumber) & "'; "
            Debug.Print(SQLstring)
            Call DatabaseExplorer.BackGroundSQL.AddNewSQL(SQLstring)

        Catch ex As Exception

        End Try
    End Sub

    Private Function SqlText(ByVal TextValue As Object) As String
        ' Double single quotes so a value can sit inside a quoted SQL literal
        If TextValue Is Nothing Then Return ""
        Return TextValue.ToString().Replace("'", "''")
    End Function

End Class
