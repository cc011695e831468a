' A compositing dialog that, on load, fills each table picker with interval, interval-query or
' depth table names and then calls LoadFormEntries on the form. Changing a table picker refreshes
' its dependent field combo or grid combo column, and changing the project refreshes the borehole
' list. Grid column items come from the shared CurrentDatabaseFieldsSchema rows. Buttons create
' the destination or results interval table when it is missing, or add a field to the destination
' table. ReadAll buffers a command's rows in memory so they can be read from a DataTableReader.
Partial Public Class CompositesDialogBox
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult before Close gives a caller that showed the form modally a Cancel
        ' result to test.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub CompositingDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The table lists are filled before LoadFormEntries runs, so any table name it writes into
        ' a combo's text fires that combo's TextChanged handler below and fills the matching field
        ' list.
        Call AddProjectsToCombo(cboProject, True, "")

        ' Input and destination pickers get interval tables, interval queries and depth tables.
        ' The other pickers get only interval tables, plus queries for the intervals picker.
        Call AddIntervalTableNamesAsItems(cboInpTable)
        Call AddIntervalQueryNamesAsItems(cboInpTable, False)
        Call AddDepthTableNamesAsItems(cboInpTable, False)

        Call AddIntervalTableNamesAsItems(cboDestTable)
        Call AddIntervalQueryNamesAsItems(cboDestTable, False)
        Call AddDepthTableNamesAsItems(cboDestTable, False)

        Call AddIntervalTableNamesAsItems(cboIntervalsTable)
        Call AddIntervalQueryNamesAsItems(cboIntervalsTable, False)

        Call AddIntervalTableNamesAsItems(cboResultsIntervalTableName)

        Call AddIntervalTableNamesAsItems(cboTableToComposite)

        Call AddIntervalTableNamesAsItems(cboFixedCompTableName)

        Call AddIntervalTableNamesAsItems(cboFixedWidthResultsTable)

        Call AddIntervalTableNamesAsItems(cboFixedWidthTableName)

        Call AddIntervalTableNamesAsItems(cboDesigCompositeTable)

        Call AddIntervalTableNamesAsItems(cboDesigResultsTable)

        Call AddIntervalTableNamesAsItems(cboDesigTablename)

        Call AddIntervalTableNamesAsItems(cboUndilTable)

        Call AddIntervalTableNamesAsItems(cboUndilCompTable)

        Call AddIntervalTableNamesAsItems(cboUndilResults)


        Call LoadFormEntries(Me)

    End Sub


    Private Sub cboProject_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProject.TextChanged
        ' The borehole list is rebuilt on every keystroke or selection in the project combo, and
        ' its text is reset to "*" so a borehole from the previous project does not stay shown.
        Call AddBoreholesToCombo(cboBorehole, cboProject.Text, True, CurrentProject)
        cboBorehole.Text = "*"
    End Sub

    Private Sub cboDestTable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDestTable.TextChanged
        Call AddFieldNamesAsItems(cboDestField, cboDestTable.Text)
    End Sub

    Private Sub cboInpTable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInpTable.TextChanged
        Call AddFieldNamesAsItems(cboInpField, cboInpTable.Text)
    End Sub


    Private Sub butCreateTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCreateTable.Click
        ' Creation is skipped when the table already exists, so pressing the button on an existing
        ' table leaves it unchanged.
        If Not CheckIfTableExists(cboDestTable.Text) Then CreateIntervalTable(cboDestTable.Text)
    End Sub

    Private Sub butCreateField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCreateField.Click
        ' Adds the typed field name to the typed destination table as VARCHAR, with whatever the
        ' three True flags select in AddField.
        AddField(cboDestTable.Text, cboDestField.Text, "VARCHAR", True, True, True)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not CheckIfTableExists(cboResultsIntervalTableName.Text) Then CreateIntervalTable(cboResultsIntervalTableName.Text)
    End Sub

    Private Sub cboIntervalsTable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIntervalsTable.TextChanged
        Call AddFieldNamesAsItems(cboIntervalsFieldname, cboIntervalsTable.Text)
    End Sub

    Private Sub cboTableToComposite_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableToComposite.TextChanged
        AddFieldNamesAsColumnItems(FieldsToComposite, cboTableToComposite.Text)
    End Sub

    Private Sub cboFixedWidthTableName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFixedWidthTableName.TextChanged
        Call AddFieldNamesAsItems(cboFixedWidthFieldName, cboFixedWidthTableName.Text)
    End Sub

    Private Sub cboFixedCompTableName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFixedCompTableName.TextChanged
        AddFieldNamesAsColumnItems(DataGridViewComboBoxColumn1, cboFixedCompTableName.Text)
    End Sub

    Private Sub cboDesigTablename_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDesigTablename.TextChanged
        Call AddFieldNamesAsItems(cboDesigFieldname, cboDesigTablename.Text)
    End Sub

    Private Sub cboDesigCompositeTable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDesigCompositeTable.TextChanged
        AddFieldNamesAsColumnItems(Column1, cboDesigCompositeTable.Text)
    End Sub

    Private Sub cboUndilTable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUndilTable.TextChanged
        Call AddFieldNamesAsItems(cboUndilField, cboUndilTable.Text)
    End Sub

    Private Sub cboUndilCompTable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUndilCompTable.TextChanged
        Call AddFieldNamesAsItems(cboUndilSampField, cboUndilCompTable.Text)
        Call AddFieldNamesAsItems(cboUndilWeight, cboUndilCompTable.Text)
        ' One table choice drives three controls: the sample and weight field combos and the
        ' grid's combo column.
        AddFieldNamesAsColumnItems(DataGridViewComboBoxColumn2, cboUndilCompTable.Text)
    End Sub

    Private Sub chkIntervals_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIntervals.CheckStateChanged
        ' Only the fully Checked state enables the group box, so an Indeterminate state disables
        ' it as Unchecked does.
        gbFixed1.Enabled = (chkIntervals.CheckState = CheckState.Checked)
    End Sub

    Private Sub dgvFields_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvFields.DataError
        ' A cell value missing from its combo column's items raises DataError, for example after a
        ' column's items are cleared and refilled for another table. Turning off ThrowException
        ' stops the grid from throwing for such cells.
        e.ThrowException = False
    End Sub

    Private Sub AddFieldNamesAsColumnItems(ByVal Column As DataGridViewComboBoxColumn, ByVal TableName As String)
        ' Clearing first keeps repeated table changes from piling up duplicate field names.
        Column.Items.Clear()
        For Each DR As DataRow In CurrentDatabaseFieldsSchema.Rows
            ' Schema column 2 is matched to the table name and column 3 is added as the item. The
            ' match uses "=", so a name that differs only in case adds nothing, and an empty table
            ' name adds nothing unless a row's column 2 equals it.
            If DR(2) = TableName Then Column.Items.Add(DR(3))
        Next
    End Sub

    ''' <summary>
    ''' Reads a command's rows in full, because a MySQL connection allows one open reader at a time
    ''' and the compositing loops read others while the borehole list is open.
    ''' </summary>
    Private Function ReadAll(ByVal Command As Object) As DataTableReader
        Dim Rows As New DataTable
        ' Command is late-bound, so any object with an ExecuteReader method is accepted, and this
        ' is checked only at run time.
        Rows.Load(Command.ExecuteReader)
        ' The returned reader walks the in-memory copy, so reading it needs no database
        ' connection.
        Return Rows.CreateDataReader
    End Function

End Class
