''' <summary>
''' Shows a two-dimensional array in a grid, lets the user map each column to a field of a chosen
''' table, and inserts each visible row as a record. The ImportData setter and the Load event both
''' rebuild the grid from the array through ConfigureForm, so the array must be set before the form
''' is shown. Column headers carry the field mapping: a header click sets one, the field-names
''' checkbox copies the first row into them, and "Ignore" or the project field name keeps a column
''' out of the insert. Rows that import are hidden, so pressing OK again retries only the failed
''' rows.
''' </summary>
Public Class frmDataImport

    ''' <summary>
    ''' Source data read through 1-based indices: rows in the first dimension and columns in the
    ''' second, with the last index of the first dimension never shown.
    ''' </summary>
    Private DataArray As Array

    ''' <summary>
    ''' Checks the inputs and resolves unknown headers, then builds and runs one INSERT per visible
    ''' row after the header lines, counting successes and errors.
    ''' </summary>
    Private Sub OK_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            Dim i As Integer
            Dim j As Integer
            Dim FirstRow As Integer
            Dim SQL1 As String
            Dim SQL2 As String
            Dim CellObject As DataGridViewCell
            Dim value As Object

            'CHECK PROJECT
            If cboProject.Text = "" Then
                MsgBox("Enter a project name", MsgBoxStyle.Exclamation, "Data Import")
                Exit Sub
            End If
            'CHECK TABLE NAME
            If cboTable.Text = "" Then
                MsgBox("Enter a table name", MsgBoxStyle.Exclamation, "Data Import")
                Exit Sub
            End If
            'READ THROUGH THE HEADERS - IF ANY ARE NOT RECOGNISED BY THE DATABASE THEN 
            'THERE ARE USED TO CREATE NEW FIELDS
            For i = 0 To DataGridView1.Columns.Count - 1
                ' The project column and ignored columns are never looked up, since they are not
                ' written as mapped fields.
                If DataGridView1.Columns(i).HeaderText <> ProjectFieldName And DataGridView1.Columns(i).HeaderText <> "Ignore" Then
                    If Not CheckIfFieldExists(cboTable.Text, DataGridView1.Columns(i).HeaderText) Then
                        value = MsgBox("The field " + DataGridView1.Columns(i).HeaderText + " does not exist in the table " + cboTable.Text + vbCr _
                           + "Would you like to create it?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Data Import")
                        ' Yes opens the add-field dialog with the table locked; No renames the
                        ' header to "Ignore" so the row loop below also skips it.
                        If value = vbYes Then
                            frmAddField.cboTableName.Text = cboTable.Text
                            frmAddField.cboTableName.Enabled = False
                            frmAddField.txFieldName.Text = DataGridView1.Columns(i).HeaderText
                            frmAddField.ShowDialog()
                        Else
                            'SET THE COLUMN HEADING TO IGNORE
                            DataGridView1.Columns(i).HeaderText = ("Ignore")
                        End If
                    End If
                End If
            Next

            'FIRST ROW TO BE READ - ONE MORE THAN THE NUMBER OF HEADER LINES
            Dim ImportCount As Integer
            Dim ErrorCount As Integer
            ImportCount = 0
            ErrorCount = 0

            Dim mycon As New MyDBConnection
            Using mycon.Connection
                ' Val turns non-numeric text into 0, so every grid row is read; a value of 1 skips
                ' grid row 0, which holds the header text when the field-names box is used.
                FirstRow = Val(txHeaderLines.Text)
                For i = FirstRow To DataGridView1.Rows.Count - 1
                    With DataGridView1.Rows(i)
                        ' Rows hidden after an earlier successful insert are skipped, so a second
                        ' OK press does not insert them again.
                        If .Visible = True Then
                            ' Only these two tables get no project column; every other table gets
                            ' the project name, with single quotes doubled.
                            If cboTable.Text = "LoggingCodes" Or cboTable.Text = "Standards" Then 'REFERENCE TABLES DO NOT HAVE A PROJECT NAME FIELD
                                SQL1 = "INSERT INTO " & cboTable.Text & " ("
                                SQL2 = " VALUES ("
                            Else
                                SQL1 = "INSERT INTO " & cboTable.Text & " (" & ProjectFieldName & ","
                                SQL2 = " VALUES ('" & Replace(cboProject.Text, "'", "''") & "',"
                            End If
                            ' Both lists end in a comma at every stage, so the column list and the
                            ' value list stay in step.
                            SQL1 = SQL1 & "DateModified,ModifiedBy,"
                            SQL2 = SQL2 & "Now(),'" & Replace(Environment.UserName, "'", "''") & "',"
                            For j = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Columns(j).HeaderText <> ProjectFieldName And DataGridView1.Columns(j).HeaderText <> "Ignore" Then
                                    CellObject = DataGridView1.Item(j, i)
                                    ' Blank cells are left out of both lists, so those fields get
                                    ' whatever the database gives when no value is supplied.
                                    If CellObject.Value <> "" Then
                                        SQL1 = SQL1 & fPar(DataGridView1.Columns(j).HeaderText) & ","
                                        SQL2 = SQL2 & NumberString(CellObject.Value) & ","
                                    End If
                                End If
                            Next
                            ' Removes the trailing comma. If no mapped cell had a value, it
                            ' removes the one after ModifiedBy, so the audit columns are still
                            ' written.
                            SQL1 = Microsoft.VisualBasic.Left(SQL1, Len(SQL1) - 1) & ")"
                            SQL2 = Microsoft.VisualBasic.Left(SQL2, Len(SQL2) - 1) & ");"
                            SQL1 = SQL1 & SQL2
                            ' Each row is a separate statement, so a failed row does not stop
                            ' later rows.
                            If ExecuteSQL(SQL1, True, False, Nothing, Nothing) Then
                                ImportCount = ImportCount + 1
                                ' Integer test for a multiple of ten: at 20 imported rows,
                                ' Int(20/10)*10 = 20, so progress is shown on every tenth success.
                                If Int(ImportCount / 10) * 10 = ImportCount Then
                                    HelpMessage("Importing row : " & ImportCount & ".Number of Errors : " & ErrorCount)
                                End If
                                ' Hiding the row marks it as done, and the form keeps only the
                                ' rows that still need attention.
                                .Visible = False
                            Else
                                ' Reports the 1-based row number, so grid index 4 appears as row
                                ' 5.
                                HelpMessage("Error importing row " & (i + 1))
                                ErrorCount = ErrorCount + 1
                                'LOOK TO SEE IF THERE ERE MORE THAN 10 ERRORS
                                If ErrorCount = 10 Then
                                    ' Asks only when the count reaches exactly 10. Answering No
                                    ' leaves at once, skips the summary, and keeps the form open.
                                    If MsgBox("10 import errors have occurred, do you want to continue?", MsgBoxStyle.YesNo, "Data Import") = vbNo Then
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
            End Using
            ' With UBound 101 and one header line the grid has 100 rows and rows 1 to 99 are read,
            ' so the threshold is 101 - 1 - 1 = 99 imports.
            If ImportCount < (UBound(DataArray, 1) - FirstRow - 1) Then
                If MsgBox("Not all rows were successfully imported. " & ErrorCount & " errors occurred. Do you want to view the remaining rows?", MsgBoxStyle.YesNo) = vbYes Then
                    ' Yes keeps the form open with only the unimported rows still visible.
                    Exit Sub
                End If
            Else
                MsgBox("Successful Import!", MsgBoxStyle.OkOnly, "Import")
            End If
            ' Undoes the lock set when a field was added. This runs only on the path that closes
            ' the form.
            frmAddField.cboTableName.Enabled = True
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' Any failure during validation or import ends up here and the form stays open.
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    Private Sub Cancel_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmDataImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' Rebuilds the grid from DataArray each time the form loads.
      ConfigureForm()
    End Sub

    ''' <summary>
    ''' Setting the data rebuilds the grid at once, discarding any header mapping.
    ''' </summary>
    Public WriteOnly Property ImportData() As Array
        Set(ByVal value As Array)

            DataArray = value
            ConfigureForm()

        End Set
    End Property

    ''' <summary>
    ''' Resets the grid and combos, then creates one unsortable column per array column and fills
    ''' the cells from the 1-based array. Any exception, such as DataArray not being set, goes to
    ''' FormatError.
    ''' </summary>
    Private Sub ConfigureForm()
        Try
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()
            DataGridView1.AutoResizeColumns()
            DataGridView1.AutoResizeRows()
            DataGridView1.AllowUserToOrderColumns = False
            cboProject.Text = CurrentProject
            AddTableNamesAsItems(cboTable)
            AddProjectsToCombo(cboProject, False, "")
            chkFieldNames.Checked = False
            Dim i As Integer
            Dim j As Integer
            'FIRST FIND HOW MANY COLUMNS EXIST AND CREATE THEM
            For j = 1 To UBound(DataArray, 2)
                ' Headers start as ColumnN, which matches no field until the user maps or renames
                ' them.
                DataGridView1.Columns.Add("Column" & j, "Column" & j)
                DataGridView1.Columns("Column" & j).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            'NOW POPULATE THE DATA ARRAY GRID
            For i = 1 To (UBound(DataArray, 1) - 1)
                ' Rows run from 1 to UBound - 1, so an array with UBound 51 in its first dimension
                ' gives 50 grid rows.
                DataGridView1.Rows.Add()
            Next
            For i = 1 To (UBound(DataArray, 1) - 1)
                For j = 1 To UBound(DataArray, 2)
                    ' Array index (i, j) maps to grid cell column j - 1, row i - 1.
                    With DataGridView1.Item(j - 1, i - 1)
                        .Value = DataArray(i, j)
                    End With
                Next
            Next

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub


    ''' <summary>
    ''' Maps a column by a header click. Nothing happens until a table is chosen, since the selector
    ''' lists that table's fields.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        If cboTable.Text <> "" Then
            FieldSelectorCombo.TableName = cboTable.Text
            FieldSelectorCombo.Left = System.Windows.Forms.Cursor.Position.X + 10
            FieldSelectorCombo.Top = System.Windows.Forms.Cursor.Position.Y
            ' Adds "Ignore" as a choice, which makes both the field check and the import loop skip
            ' the column.
            FieldSelectorCombo.cboField.Items.Add("Ignore")
            FieldSelectorCombo.ShowDialog()
            ' Sets the header to whatever FieldName holds once the modal selector closes.
            Me.DataGridView1.Columns(e.ColumnIndex).HeaderText = FieldSelectorCombo.FieldName
        End If
    End Sub


    Private Sub chkFieldNames_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkFieldNames.MouseClick
        Dim i As Integer
        Dim CellObject As DataGridViewCell

        ' Either way, one header line is set, so grid row 0 is skipped on import.
        txHeaderLines.Text = 1
        If chkFieldNames.Checked Then
            'COPY TEXT FROM FIRST ROW TO COLUMN HEADS
            For i = 1 To DataGridView1.Columns.Count
                ' Copies the first grid row into the headers, so that row's text becomes the field
                ' mapping.
                CellObject = DataGridView1.Item(i - 1, 0)
                DataGridView1.Columns(i - 1).HeaderText = CellObject.Value
            Next
        Else
            For i = 1 To DataGridView1.Columns.Count
                ' Unchecking restores the default ColumnN headers, losing any mapping made since.
                DataGridView1.Columns(i - 1).HeaderText = "Column" & i
            Next
        End If

    End Sub


    ''' <summary>
    ''' Builds tab-separated text with one header line of visible column names, then a line per row
    ''' in visible column order.
    ''' </summary>
    Private Sub CopyDataGridViewToClipboard(ByRef dgv As DataGridView)
        Dim SelectedStr As String = ""
        'Copy the DataGridView column headers first:
        Dim col As DataGridViewColumn = dgv.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
        Do
            SelectedStr = SelectedStr & col.HeaderText & vbTab
            col = dgv.Columns.GetNextColumn(col, DataGridViewElementStates.Visible, _
                                            DataGridViewElementStates.None)

        Loop While Not col Is Nothing
        ' Removes the tab after the last header.
        SelectedStr = SelectedStr.Substring(0, SelectedStr.Length - 1)

        ' ADD THE NEWLINE FOR NEW ROW.
        SelectedStr = SelectedStr & Environment.NewLine

        ' Rows are not filtered by visibility, so rows hidden after import are copied too.
        For Each dgr As DataGridViewRow In dgv.Rows


            ' MAKE A NEW STRING TO BE ADDED TO THIS OBJECT.
            col = dgv.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
            Do
                ' FIND WHICH COLUME THIS VALUE BELONGS TO.
                ' ADD THEM.
                If dgr.Cells(col.Index).Value IsNot Nothing Then
                    ' Empty cells become empty fields, so each line keeps one tab between each
                    ' pair of visible columns.
                    SelectedStr = SelectedStr & dgr.Cells(col.Index).Value.ToString
                End If
                ' ADD THE TAB TO MOVE TO NEXT FIELD.
                SelectedStr = SelectedStr & vbTab
                col = dgv.Columns.GetNextColumn(col, DataGridViewElementStates.Visible, _
                            DataGridViewElementStates.None)
            Loop While Not col Is Nothing

            ' REMOVE LAST TAB FROM THE STRING.
            SelectedStr = SelectedStr.Substring(0, SelectedStr.Length - 1)

            ' ADD THE NEWLINE FOR NEW ROW.
            SelectedStr = SelectedStr & Environment.NewLine
        Next

        ' ADD THE CONTENTS OF THE dataGridView to the clipboard
        Dim dataObj As New DataObject()
        dataObj.SetText(SelectedStr)
        ' Passing True keeps the text on the clipboard after the application exits.
        Clipboard.SetDataObject(dataObj, True)
    End Sub

    Private Sub CopyToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem.Click
        ' Exports the whole grid, with current headers and data, through the context menu.
        CopyDataGridViewToClipboard(DataGridView1)
    End Sub
End Class
