' Loads a query result into an editable grid for one of four database types, writes grid edits
' back through the same adapter, and keeps per-table layout settings in the database definition
' INI file. GetData picks an adapter and command builder by CurrentDBType, fills a DataTable,
' binds it through bindingSource1 and records its column names in FieldsList. SaveData, ReloadData
' and the closing handler then reuse the shared dataAdapter field to push changes with Update or
' to re-run its select text. Column order, widths and the cell-format choice are written on
' Deactivate and read back on Activated, keyed by the table name taken from SQLstring. When
' booViewOnly is set, no write commands are generated and the editing buttons are hidden.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports MySql.Data.MySqlClient

Partial Public Class frmDataGrid
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds dataAdapter for the current database type, fills a new table from selectCommand and
    ''' binds it. If CurrentDBType matches none of the four cases, no new adapter is made and Fill
    ''' runs on whatever dataAdapter already holds.
    ''' </summary>
    Private Sub GetData(ByVal selectCommand As String)
        Try
            Call WaitCursor()
            Dim tiInt As Integer

            ' The INI file is opened up front but read only after the fill, to restore this
            ' table's cell-format choice.
            Dim idf As IniFile = New IniFile(CurrentDBDefFile)

            Dim ConnectString As String = CurrentConnectionString
            Dim connection
            Dim resultTable As DataTable
            Select Case CurrentDBType
                Case "MySQL"
                    connection = New MyDBConnection
                    connection.Dispose()
                    dataAdapter = New MySqlDataAdapter(selectCommand, CurrentConnectionString)
                    ' AddWithKey loads primary key information into the filled table, so rows
                    ' changed in the grid can be matched to database rows when Update runs.
                    dataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                    Dim commandBuilder = New MySqlCommandBuilder(dataAdapter)
                    ' MySQL quotes identifiers with backticks; the other three branches use square
                    ' brackets.
                    commandBuilder.QuotePrefix = "`"
                    commandBuilder.QuoteSuffix = "`"
                    ' The builder derives delete, update and insert statements from the select's
                    ' schema. If it cannot, for example when the result has no key column, the
                    ' exception leaves through the outer handler and nothing is filled or bound.
                    If Not booViewOnly Then
                        dataAdapter.DeleteCommand = commandBuilder.GetDeleteCommand()
                        dataAdapter.UpdateCommand = commandBuilder.GetUpdateCommand()
                        dataAdapter.InsertCommand = commandBuilder.GetInsertCommand()
                    End If
                    ' The select command is replaced with a new command holding the same text on
                    ' its own connection; the write commands already generated stay on the
                    ' adapter.
                    Try
                        Dim command As New MySqlCommand
                        command.CommandText = selectCommand
                        command.Connection = New MySqlConnection(CurrentConnectionString)
                        dataAdapter.SelectCommand = command
                    Catch ex6 As Exception
                        Call HelpMessage(ex6.Message & " Dataset will be read only")
                    End Try
                Case "ODBC"
                    dataAdapter = New Odbc.OdbcDataAdapter(selectCommand, CurrentConnectionString)
                    dataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                    Dim commandBuilder = New Odbc.OdbcCommandBuilder(dataAdapter)
                    commandBuilder.QuotePrefix = "["
                    commandBuilder.QuoteSuffix = "]"
                    If Not booViewOnly Then
                        dataAdapter.DeleteCommand = commandBuilder.GetDeleteCommand()
                        dataAdapter.UpdateCommand = commandBuilder.GetUpdateCommand()
                        dataAdapter.InsertCommand = commandBuilder.GetInsertCommand()
                    End If
                    Try
                        Dim command As New Odbc.OdbcCommand
                        command.CommandText = selectCommand
                        command.Connection = New Odbc.OdbcConnection(CurrentConnectionString)
                        dataAdapter.SelectCommand = command
                    Catch ex6 As Exception
                        Call HelpMessage(ex6.Message & " Dataset will be read only")
                    End Try
                ' Access goes through ODBC and is handled exactly like the ODBC branch.
                Case "MSAccess"
                    dataAdapter = New Odbc.OdbcDataAdapter(selectCommand, CurrentConnectionString)
                    dataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                    Dim commandBuilder = New Odbc.OdbcCommandBuilder(dataAdapter)
                    commandBuilder.QuotePrefix = "["
                    commandBuilder.QuoteSuffix = "]"
                    If Not booViewOnly Then
                        dataAdapter.DeleteCommand = commandBuilder.GetDeleteCommand()
                        dataAdapter.UpdateCommand = commandBuilder.GetUpdateCommand()
                        dataAdapter.InsertCommand = commandBuilder.GetInsertCommand()
                    End If
                    Try
                        Dim command As New Odbc.OdbcCommand
                        command.CommandText = selectCommand
                        command.Connection = New Odbc.OdbcConnection(CurrentConnectionString)
                        dataAdapter.SelectCommand = command
                    Catch ex6 As Exception
                        Call HelpMessage(ex6.Message & " Dataset will be read only")
                    End Try
                Case "SQL Server"
                    dataAdapter = New SqlDataAdapter(selectCommand, CurrentConnectionString)
                    dataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                    Dim commandBuilder = New SqlCommandBuilder(dataAdapter)
                    commandBuilder.QuotePrefix = "["
                    commandBuilder.QuoteSuffix = "]"
                    If Not booViewOnly Then
                        dataAdapter.DeleteCommand = commandBuilder.GetDeleteCommand()
                        dataAdapter.UpdateCommand = commandBuilder.GetUpdateCommand()
                        dataAdapter.InsertCommand = commandBuilder.GetInsertCommand()
                    End If
                    Try
                        Dim command As New SqlCommand
                        command.CommandText = selectCommand
                        command.Connection = New SqlConnection(CurrentConnectionString)
                        dataAdapter.SelectCommand = command
                    Catch ex6 As Exception
                        Call HelpMessage(ex6.Message & " Dataset will be read only")
                    End Try

            End Select

            resultTable = New DataTable
            ' The invariant culture keeps number and date handling in the table independent of the
            ' user's regional settings.
            resultTable.Locale = Globalization.CultureInfo.InvariantCulture
            Try
                dataAdapter.Fill(resultTable)
                ' Large results turn cell formatting off, though the stored choice read below then
                ' sets the box for this table either way.
                If resultTable.Rows.Count > 500 Then FieldFormatCheckBox.Checked = False
                ' Clearing the current cell before rebinding leaves no cell selected among the old
                ' rows while the new table takes their place.
                DataGridView1.CurrentCell = Nothing
                bindingSource1.DataSource = resultTable
                FieldsList.Clear()
                ' The loop counts from 1 and indexes with tiInt - 1, so FieldsList ends up holding
                ' every column name in table order.
                For tiInt = 1 To resultTable.Columns.Count
                    Debug.Print(resultTable.Columns(tiInt - 1).ColumnName.ToString)
                    FieldsList.Add(resultTable.Columns(tiInt - 1).ColumnName.ToString)
                Next
                DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)

            Catch ex As Exception
                Debug.Print(ex.Message)
                Call FormatError(ex, "", False, 0)
            End Try

            ' The key uses the table parsed from the SQLstring field, not from the selectCommand
            ' argument, and matches the CheckState text written on Deactivate, where "Checked"
            ' means checked.
            If idf.GetString("FormatCells", "Table" & GetTableFromSQL(SQLstring), "") = "Checked" Then
                FieldFormatCheckBox.CheckState = CheckState.Checked
            Else
                FieldFormatCheckBox.CheckState = CheckState.Unchecked
            End If

            Call ConfigureForm()
        Catch ex As Exception
            Call FormatError(ex, "", False, 0)
        End Try
        ' Runs after both handlers, so the cursor is restored even when loading fails.
        DefaultCursor1()
    End Sub
    ''' <summary>
    ''' BaseTable is derived from sqlstr only while it is empty. ThisTableType is set to "Interval"
    ''' when the table qualifies and is otherwise left unchanged.
    ''' </summary>
    Private Sub ConfigureForm()
        If BaseTable = "" Then
            BaseTable = GetTableFromSQL(sqlstr)
        End If
        If IsIntervalTable(BaseTable) Then
            ThisTableType = "Interval"
        End If
    End Sub
    ''' <summary>
    ''' Fills TranslationCodes from LoggingCodes in two passes: the first counts distinct types to
    ''' size the array, the second fills it grouped by type. Element 0 is unused in every array. For
    ''' rows (A,1,x), (A,2,y), (B,5,z), j ends at 2, TranslationCodes(1).Code holds 1 and 2 at
    ''' indexes 1 and 2, and TranslationCodes(2).Code holds 5 at index 1. Nothing runs in view-only
    ''' mode.
    ''' </summary>
    Private Sub bLoadCodes()
        Dim SQLstring
        Dim connection As MyDBConnection
        Dim cmd
        Dim reader
        Dim j As Long, k As Long
        Dim NewValue As String

        If Not booViewOnly Then
            Try
                connection = New MyDBConnection
                With connection.Connection
                    SQLstring = "SELECT LoggingCodes.Type FROM LoggingCodes " _
                        & " GROUP BY LoggingCodes.Type ORDER BY LoggingCodes.Type;"
                    cmd = connection.Connection.CreateCommand
                    cmd.CommandText = SQLstring
                    reader = cmd.ExecuteReader()
                    j = 0
                    Do While reader.Read ' count the unique types
                        j += 1
                    Loop
                    reader.Close()
                    cmd.Dispose()
                End With
                connection.Dispose()

                ReDim TranslationCodes(j)

                connection = New MyDBConnection
                SQLstring = "SELECT LoggingCodes.Type,LoggingCodes.Code,LoggingCodes.Description" _
                    & " FROM LoggingCodes GROUP BY LoggingCodes.Type,LoggingCodes.Code,LoggingCodes.Description" _
                    & " ORDER BY LoggingCodes.Type,LoggingCodes.Code;"
                cmd = connection.Connection.CreateCommand
                cmd.CommandText = SQLstring
                reader = cmd.ExecuteReader()
                j = 0
                NewValue = ""
                Do While reader.Read
                    ' Rows arrive ordered by type, and the case-insensitive comparison starts a
                    ' new entry only when the type changes, which resets k so codes restart at
                    ' index 1.
                    If UCase(reader(0)) <> UCase(NewValue) Then
                        j += 1
                        NewValue = reader(0)
                        TranslationCodes(j) = New TCodes
                        TranslationCodes(j).name = NewValue
                        k = 0
                        ReDim TranslationCodes(j).Code(k)
                        ReDim TranslationCodes(j).Translation(k)
                    End If
                    k += 1
                    ' Each code grows both parallel arrays by one, so Code(k) and Translation(k)
                    ' always describe the same row.
                    ReDim Preserve TranslationCodes(j).Code(k)
                    ReDim Preserve TranslationCodes(j).Translation(k)
                    TranslationCodes(j).Code(k) = reader(1)
                    TranslationCodes(j).Translation(k) = reader(2)
                Loop
                reader.Close()
                cmd.Dispose()
            Catch ex As Exception
                Call FormatError(ex, "", True, 0)
            Finally
                If reader IsNot Nothing Then reader.Close()
                If connection IsNot Nothing Then connection.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Restores saved column order and widths. For each display position n, the inner loop finds
    ''' the column whose stored index is n. A column with no saved entry defaults to its own index
    ''' i, so it keeps its place. Any error stops the restore silently, leaving it partly applied.
    ''' </summary>
    Private Sub frmDataGrid_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim idf As IniFile = New IniFile(CurrentDBDefFile)
        Try
            Dim i As Integer, n As Integer, iVal

            For n = 0 To DataGridView1.Columns.Count - 1
                For i = 0 To DataGridView1.Columns.Count - 1
                    If Val(idf.GetString("TableColumnOrder", "Table" & GetTableFromSQL(SQLstring) & "-" & DataGridView1.Columns(i).Name, CStr(i))) = n Then
                        DataGridView1.Columns(i).DisplayIndex = n
                    End If
                Next
            Next

            For i = 0 To DataGridView1.Columns.Count - 1
                ' A missing entry makes Val return 0, and the test below skips zero, so only saved
                ' non-zero widths are applied.
                iVal = Val(idf.GetString("TableColumnWidth", "Table" & GetTableFromSQL(SQLstring) & "-" & DataGridView1.Columns(i).Name, Nothing))
                If iVal <> Nothing Then
                    DataGridView1.Columns(i).Width = iVal
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Saves each column's display index and width, plus the format checkbox state, under keys
    ''' built from the table name.
    ''' </summary>
    Private Sub frmDataGrid_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Dim i As Integer
        Try
            Dim idf As IniFile = New IniFile(CurrentDBDefFile)
            For i = 0 To DataGridView1.Columns.Count - 1
                idf.WriteString("TableColumnOrder", "Table" & GetTableFromSQL(SQLstring) & "-" & DataGridView1.Columns(i).Name, DataGridView1.Columns(i).DisplayIndex.ToString)
                idf.WriteString("TableColumnWidth", "Table" & GetTableFromSQL(SQLstring) & "-" & DataGridView1.Columns(i).Name, DataGridView1.Columns(i).Width.ToString)
            Next
            idf.WriteString("FormatCells", "Table" & GetTableFromSQL(SQLstring), FieldFormatCheckBox.CheckState.ToString)

            ' When the grid shows LoggingCodes, LoadLogCodes is called every time the form loses
            ' focus, after its settings are written.
            If GetTableFromSQL(SQLstring) = "LoggingCodes" Then
                LoadLogCodes()
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Asks before closing when the grid is editable, has unsaved changes and has more than one
    ''' row. Yes saves, and a save error cancels the close so the edits stay in the grid. No
    ''' discards the changes, and Cancel keeps the form open.
    ''' </summary>
    Private Sub frmDataGrid_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not booViewOnly Then
                If DataChanged And DataGridView1.RowCount > 1 Then
                    Dim MsgBoxReturn
                    MsgBoxReturn = MsgBox("Data has been changed. Would you like to update the database?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Data Editing")
                    ' Yes and No both clear DataChanged, so the repeated close does not ask again.
                    If MsgBoxReturn = vbYes Or MsgBoxReturn = vbNo Then
                        If MsgBoxReturn = vbYes Then
                            Try
                                dataAdapter.Update(CType(bindingSource1.DataSource, DataTable))
                            Catch ex As Exception
                                FormatError(ex, "", False, 0)
                                e.Cancel = True
                                Exit Sub
                            End Try
                        End If
                        DataChanged = False
                        Me.Close()
                    End If

                    If MsgBoxReturn = vbCancel Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
            DataChanged = False
        Catch ex As Exception
        End Try

    End Sub
    Private Sub frmDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The grid is bound to bindingSource1 after GetData sets the source's DataSource, so
            ' the grid makes its columns from the filled table. The edit mode is set first: bound
            ' in the designer's EditOnEnter, the grid would edit its first cell and commit it,
            ' unchanged, as a changed value when the form is shown.
            DataGridView1.EditMode = DataGridViewEditMode.EditOnKeystroke
            GetData(SQLstring)
            DataGridView1.DataSource = bindingSource1
            DataGridView1.AutoResizeColumnHeadersHeight()
            DataGridView1.AutoResizeColumns()
            DataGridView1.AutoResizeRows()
            DataGridView1.ShowEditingIcon = True
            Dim alternatingCellStyle As New DataGridViewCellStyle()
            With alternatingCellStyle
                .BackColor = Color.Beige
                .ForeColor = Color.Brown
            End With
            DataGridView1.AlternatingRowsDefaultCellStyle = alternatingCellStyle
            DataGridView1.AllowUserToOrderColumns = True
            ' View-only grids have no write commands on the adapter, so the submit, save, validate
            ' and paste buttons are hidden.
            If booViewOnly Then
                SubmitButton.Visible = False
                SaveToolStripButton.Visible = False
                Validatebutton.Visible = False
                PasteButton.Visible = False
            End If
            Me.Width = 600
            Call ShowHelpTopic("Data Editing Grid")
        Catch ex As Exception
            Call FormatError(ex, "", False, 0)
        End Try
    End Sub
    Private Sub CopyToClipBoard()
        Try
            ' Put the cells in clipboard for pasting
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            ' Errors are swallowed; with no cells selected, GetClipboardContent gives Nothing and
            ' SetDataObject throws, so nothing is copied.
            Clipboard.SetDataObject(DataGridView1.GetClipboardContent())
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copybutton.Click
        Call CopyToClipBoard()
    End Sub
    ''' <summary>
    ''' Re-runs the adapter's current select text, the query GetData last bound, discarding unsaved
    ''' grid edits. It then clears the change markers and revalidates depths. If no adapter exists
    ''' yet, the null reference is reported through FormatError.
    ''' </summary>
    Private Sub ReloadData()
        Dim selectString As String
        Try
            Cursor.Current = Cursors.WaitCursor
            selectString = dataAdapter.SelectCommand.CommandText
            GetData(selectString)
            DataGridView1.AutoResizeColumnHeadersHeight()
            DataGridView1.AutoResizeRows()
            DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
            Cursor.Current = Cursors.Default
            SubmitButton.BackColor = Nothing
            SaveToolStripButton.BackColor = Nothing
            DataChanged = False
            ValidateDepths()
        Catch ex As Exception
            FormatError(ex, " while reloading data", False, 0)
        End Try
    End Sub
    Private Sub Reloadbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reloadbutton.Click
        Call ReloadData()
    End Sub
    ''' <summary>
    ''' Writes grid changes to the database through dataAdapter. With check True, a grid with only
    ''' one row is not saved; with check False, as the submit button passes, Update always runs. The
    ''' button highlights are cleared before the update, even if it then fails, and DataChanged
    ''' stays True on failure.
    ''' </summary>
    Private Sub SaveData(ByVal check As Boolean)
        Try
            WaitCursor()
            ' Moving the current cell to column 0 of the last row ends any edit in progress, so
            ' the edited value reaches the bound table before Update reads it.
            DataGridView1.CurrentCell = DataGridView1(0, DataGridView1.RowCount - 1)
            Cursor.Current = Cursors.WaitCursor
            SubmitButton.BackColor = Nothing
            SaveToolStripButton.BackColor = Nothing
            If DataGridView1.RowCount > 1 Or Not check Then
                If Not booViewOnly Then
                    Try
                        dataAdapter.Update(CType(bindingSource1.DataSource, DataTable))
                        DataChanged = False
                    Catch ex As Exception
                        FormatError(ex, "", False, 0)
                    End Try
                    Me.Invalidate()
                    Cursor.Current = Cursors.Default
                End If
            End If
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub
    Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
        SaveData(False)
    End Sub
End Class
