''' <summary>
''' Edits a list of named SQL statements kept in the "SavedSQL" section of the current database
''' definition INI file. The grid has four columns: name, run-time choice, a run button and the SQL
''' text. Loading builds the columns, seeds one template row, then copies it for each stored entry.
''' Saving writes the rows back as a count plus numbered Name, RunTime and SQL keys. Clicking a
''' row's button runs that row's SQL at once.
''' </summary>
Public Class frmSavedSQL


    ''' <summary>
    ''' Set by any cell value change and reset to False on each load, just before the stored rows
    ''' are filled in.
    ''' </summary>
    Private GridEdited As Boolean

    Private Sub frmSavedSQL_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadSavedSQL()


    End Sub

    Private Sub LoadSavedSQL()

        ' Rebuilding the columns from scratch lets Reload call this again without stacking
        ' duplicate columns.
        DataGridView1.Columns.Clear()

        Dim NewCol1 As New DataGridViewTextBoxColumn
        NewCol1.Name = "Name"
        NewCol1.HeaderText = "Name"
        DataGridView1.Columns.Add(NewCol1)

        Dim NewCol2 As New DataGridViewComboBoxColumn
        NewCol2.Name = "Run Time"
        NewCol2.HeaderText = "Run Time"
        DataGridView1.Columns.Add(NewCol2)

        Dim NewBut2 As New DataGridViewButtonColumn
        NewBut2.Name = "Run Now"
        NewBut2.HeaderText = "Run Now?"
        DataGridView1.Columns.Add(NewBut2)

        Dim NewCol3 As New DataGridViewTextBoxColumn
        NewCol3.Name = "SQL Statement"
        NewCol3.HeaderText = "SQL Statement"
        DataGridView1.Columns.Add(NewCol3)

        ' Row 0 is the template. Its button text and tooltip are set below, and later rows are
        ' copied from it so they inherit them. With a count of 0 it stays as the one blank row.
        DataGridView1.Rows.Add()

        'Populate combo box choices for every row, including the grid's new-row entry
        Dim CB As DataGridViewComboBoxCell = DataGridView1.Item(1, 0)

        NewCol2.Items.Add("Database Opened")
        NewCol2.Items.Add("Database Closed")
        NewCol2.Items.Add("")

        Dim RunNowCell As DataGridViewButtonCell = DataGridView1.Item(2, 0)

        RunNowCell.ToolTipText = "Click here to run the SQL now"
        RunNowCell.Value = "Run Now"

        GridEdited = False

        'Now Load Data
        Dim F As New IniFile(CurrentDBDefFile)
        ' A missing key gives 0, leaving only the blank template row.
        Dim Count As Integer = F.GetInteger("SavedSQL", "Count", 0)

        For i = 1 To Count

            ' Row 0 already exists for entry 1, so only entries 2 onward need a copy. Keys are
            ' numbered from 1 and rows from 0, hence i - 1.
            If i > 1 Then
                DataGridView1.Rows.AddCopies(0, 1)
            End If

            Dim Elcell As DataGridViewCell = DataGridView1.Item(0, i - 1)

            Elcell.Value = F.GetString("SavedSQL", "Name" & i, "")

            Dim ComboCell As DataGridViewComboBoxCell = DataGridView1.Item(1, i - 1)

            ComboCell.Value = F.GetString("SavedSQL", "RunTime" & i, "")

            Elcell = DataGridView1.Item(3, i - 1)

            Elcell.Value = F.GetString("SavedSQL", "SQL" & i, "")

        Next


    End Sub

    Private Sub SaveSQl()

        Dim NoRecords As Integer

        ' Rows.Count includes the new-row entry, so 3 filled rows plus that entry give a saved
        ' count of 3.
        NoRecords = DataGridView1.Rows.Count - 1

        Dim F As New IniFile(CurrentDBDefFile)

        F.WriteInteger("SavedSQL", "Count", NoRecords)

        For i = 1 To NoRecords

            Dim Elcell As DataGridViewCell = DataGridView1.Item(0, i - 1)

            ' EditedFormattedValue also picks up text still being typed in a cell, so saving from
            ' the menu keeps an edit not yet committed.
            F.WriteString("SavedSQL", "Name" & i, Elcell.EditedFormattedValue.ToString)

            Dim ComboCell As DataGridViewComboBoxCell = DataGridView1.Item(1, i - 1)

            F.WriteString("SavedSQL", "RunTime" & i, ComboCell.EditedFormattedValue.ToString)

            Elcell = DataGridView1.Item(3, i - 1)

            F.WriteString("SavedSQL", "SQL" & i, Elcell.EditedFormattedValue.ToString)


        Next

    End Sub

    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        GridEdited = True
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' The Run Now button (column 2) runs the SQL of its row (column 3), as the explorer runs
        ' saved SQL when the database opens or closes.
        If e.ColumnIndex = 2 And e.RowIndex >= 0 Then
            Dim SQLStatement As String = DataGridView1.Item(3, e.RowIndex).EditedFormattedValue.ToString
            HelpMessage("Executing Saved SQL Statement : " & SQLStatement)
            ExecuteSQL(SQLStatement, True, False, Nothing, Nothing)
        End If
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        SaveSQl()
    End Sub

    Private Sub ReloadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReloadToolStripMenuItem.Click

        ' Rebuilding from the file discards any grid changes not yet saved.
        LoadSavedSQL()

    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
