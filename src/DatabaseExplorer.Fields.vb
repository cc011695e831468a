' Runs the database explorer's menu and toolbar commands for importing and exporting data,
' creating standard tables, changing fields and looking up values. Most click handlers gather a
' choice through a file dialog, the shared frmSelectTable or ListSelector dialogs, or an InputBox,
' then pass it to helpers such as ReadXLSintoArray, DeleteField, ExportTableToSpreadsheet or
' ExecuteSQL. Handlers that change the schema finish with RefreshTreeView so the tree shows the
' new tables and fields. Results open as MDI children of frmVelneBex, often as frmDataGrid windows
' built from SQL text in which table and field names pass through fPar and quoted values have
' their single quotes doubled. The shared dialog forms keep their contents between uses, so each
' handler clears their lists, text and flags before showing them, and each MouseEnter handler only
' calls ShowHelpTopic.
Imports System.IO
Imports GemBox.Spreadsheet

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lets the user pick one spreadsheet, CSV or LAS file, reads it into an array chosen by file
    ''' extension and hands the array to the data import form. Any exception from any step goes to
    ''' FormatError.
    ''' </summary>
    Private Sub DataFromCSVFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataFromCSVFileToolStripMenuItem.Click
        Try

            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.Title = "Import data from file"
            OpenFileDialog1.Filter = "All Data Files|*.xlsx;*.xls;*.csv;*.LAS|Comma Separated Value File (*.csv)|*.csv|Microsoft Excel File (*.xls)|*.xls|Microsoft Excel File (*.xlsx)|*.xlsx|Log ASCII Standard File (*.LAS)|*.las"
            OpenFileDialog1.ValidateNames = True
            OpenFileDialog1.DefaultExt = "*.csv;*.xlsx;*.xls"
            ' FileName is cleared before the dialog opens, so an empty name afterwards means the
            ' dialog was cancelled. The return value of ShowDialog is not checked.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.ShowDialog()
            If OpenFileDialog1.FileName = "" Then
                Exit Sub
            End If

            'check if the file exists and can be opened
            Using MyStreamReader As New StreamReader(OpenFileDialog1.FileName)
                ' Creating the StreamReader throws if the file is missing or cannot be opened,
                ' which sends control to the Catch before the wait cursor is set.
                MyStreamReader.Close()
            End Using

            Cursor = Cursors.WaitCursor
            HelpMessage("Reading file " & OpenFileDialog1.FileName)

            Dim ImportData

            ImportData = Nothing
            ' UCase makes the match case-insensitive, so "Logs.Xlsx" gives "XLSX". CSV is read
            ' with False as the second argument, XLS and XLSX with True. Any other extension
            ' leaves ImportData as Nothing, and Nothing is still handed on.
            Select Case UCase(ReturnFileExt(OpenFileDialog1.FileName))
                Case "CSV"
                    ImportData = ReadXLSintoArray(OpenFileDialog1.FileName, False)
                Case "XLS"
                    ImportData = ReadXLSintoArray(OpenFileDialog1.FileName, True)
                Case "XLSX"
                    ImportData = ReadXLSintoArray(OpenFileDialog1.FileName, True)
                Case "LAS"
                    ImportData = ReadLASintoArray(OpenFileDialog1.FileName)
            End Select

            ' The array is passed through frmDataImport before any import form is shown.
            frmDataImport.ImportData = ImportData

            Cursor = Cursors.Default

            Dim ImportCSVForm As New frmDataImport

            ImportCSVForm.MdiParent = frmVelneBex

            frmDataImport.Show()

        Catch ex As Exception
            FormatError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' This handler and the other MouseEnter handlers show the help topic for the item under the
    ''' mouse.
    ''' </summary>
    Private Sub DataFromCSVFileToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataFromCSVFileToolStripMenuItem.MouseEnter
        ShowHelpTopic("Import From Spreadsheet")
    End Sub

    ''' <summary>
    ''' Creates the density table, then rebuilds the tree so the new table appears.
    ''' </summary>
    Private Sub DensityTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DensityTableToolStripMenuItem.Click
        CreateDensityTable()
        RefreshTreeView()
    End Sub

    Private Sub DensityTableToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DensityTableToolStripMenuItem.MouseEnter
        ShowHelpTopic("Create Density Table")
    End Sub



    Private Sub AddFieldToTableToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFieldToTableToolStripMenuItem.MouseEnter
        ShowHelpTopic("Add Field to Table")
    End Sub

    ''' <summary>
    ''' Asks for a table and field, confirms, backs the table up to a CSV file and then deletes the
    ''' field.
    ''' </summary>
    Private Sub DeleteFieldFromTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFieldFromTableToolStripMenuItem.Click
        Dim TableName As String
        Dim FieldName As String
        Dim DeleteFieldResult As MsgBoxResult


        ' The project selector is hidden while the dialog is open. It is made visible again
        ' straight after ShowDialog, so later users of the shared dialog still see it.
        frmSelectTable.Text = "Select the table and the field to be deleted"
        frmSelectTable.cboProjectName.Visible = False
        frmSelectTable.lblProjectName.Visible = False
        frmSelectTable.cboFieldName.Items.Clear()
        frmSelectTable.cboTableName.Items.Clear()
        frmSelectTable.cboTableName.Text = ""
        frmSelectTable.cboFieldName.Text = ""
        frmSelectTable.ShowDialog()
        frmSelectTable.cboProjectName.Visible = True
        frmSelectTable.lblProjectName.Visible = True

        ' Cancelling the dialog leaves before anything is changed, and the tree is not refreshed.
        If frmSelectTable.DialogResult = DialogResult.Cancel Then
            Exit Sub
        End If

        TableName = frmSelectTable.cboTableName.Text
        FieldName = frmSelectTable.cboFieldName.Text


        ' An empty table name or an empty field name also ends the handler.
        If TableName = "" Or FieldName = "" Then
            Exit Sub
        End If

        Try
            ' The prompt names the field and table. Answering No skips the backup and the delete,
            ' and control goes on to the tree refresh.
            DeleteFieldResult = MsgBox("Deleting a field from a table is not reversible. Do you really want to delete the field " & FieldName & " from table " & fPar(TableName) & "?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Delete Field")
            If DeleteFieldResult = MsgBoxResult.Yes Then
                ' Before the delete, every field ("*") of the table is exported to a CSV file in
                ' VGBackupsFolder. The file is named from the table name, " Deleted " and the day
                ' in dd-MMMM-yyyy form, so a second deletion from the same table on the same day
                ' targets the same file.
                ExportTableToSpreadsheet(TableName, VGBackupsFolder & "/" & TableName & " Deleted " & Format(Now(), "dd-MMMM-yyyy") & ".csv", "*")
                ' DeleteField reports failure by returning False. That path shows a message and
                ' exits, which skips the RefreshTreeView at the end.
                If DeleteField(TableName, FieldName, True) = False Then
                    MsgBox("Error Deleting Field")
                    Exit Sub
                End If

                MsgBox("Successfully deleted field " & FieldName & " from table " & TableName, MsgBoxStyle.Information, "Delete Field")
                HelpMessage("Successfully deleted field " & FieldName & " from table " & TableName)
            End If

        Catch ex As Exception
            FormatError(ex, " If you don't understand this message, contact your database administrator")
        End Try

        ' Reached after a completed delete, after a No answer and after a caught exception, so the
        ' tree is rebuilt in each of these cases.
        RefreshTreeView()

    End Sub

    Private Sub DeleteFieldFromTableToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFieldFromTableToolStripMenuItem.MouseEnter
        ShowHelpTopic("Delete Field from Table")
    End Sub


    ''' <summary>
    ''' Creates the core recovery table and refreshes the tree.
    ''' </summary>
    Private Sub CoreRecoveryTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoreRecoveryTableToolStripMenuItem.Click
        CreateCoreRecoveryTable()
        RefreshTreeView()
    End Sub


    ''' <summary>
    ''' The help topic for this item is shown on MouseDown, not on MouseEnter.
    ''' </summary>
    Private Sub CoreRecoveryTableToolStripMenuItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CoreRecoveryTableToolStripMenuItem.MouseDown
        ShowHelpTopic("Create Core Recovery Table")
    End Sub


    ''' <summary>
    ''' Adds the default shortcut codes, then reports "Done" without checking any result.
    ''' </summary>
    Private Sub AddDefaultRockCodesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddDefaultRockCodesToolStripMenuItem.Click
        AddAllShortcutCodes()
        MsgBox("Done")
    End Sub


    Private Sub AddDefaultRockCodesToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles AddDefaultRockCodesToolStripMenuItem.MouseEnter
        ShowHelpTopic("Add Default Rock Codes")
    End Sub

    Private Sub tsAddIntervalTable_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The typed text goes to ExecuteSQL as entered, with True as the second argument.
    ''' </summary>
    Private Sub RunSQLStatementToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunSQLStatementToolStripMenuItem.Click
        Dim SQL As String

        SQL = InputBox("SQL to run against current database : ")
        ExecuteSQL(SQL, True)

    End Sub

    ''' <summary>
    ''' When Administrator is False, hides the menu items for deleting tables, fields and projects,
    ''' ToolStripMenuItem5 and the SQL runner. Nothing is made visible when Administrator is True,
    ''' so this can only take items away.
    ''' </summary>
    Private Sub SetAdminPriviledges()
        If Administrator = False Then
            Try
                DeleteTableToolStripMenuItem.Visible = False
                DeleteFieldFromTableToolStripMenuItem.Visible = False
                DeleteTableToolStripMenuItem1.Visible = False
                ToolStripMenuItem5.Visible = False
                DeleteProjectToolStripMenuItem.Visible = False
                RunSQLStatementToolStripMenuItem.Visible = False
            Catch ex As Exception
                FormatError(ex)
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Copies the borehole log format file named by the clicked tree node to a new name entered by
    ''' the user.
    ''' </summary>
    Private Sub CopyLogFormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyLogFormatToolStripMenuItem.Click
        Dim NewName As String
        Dim ExistingName As String

        Try

            ' fParse takes a piece of the clicked node's full path, using 7 and a backslash. An
            ' empty result ends the handler before the user is asked for anything.
            If fParse(ClickedNode.FullPath, 7, "\") = "" Then
                Exit Sub
            End If

            NewName = InputBox("Enter the name for the new log format", "Copy borehole log format")
            If NewName = "" Then
                Exit Sub
            End If
            ' Both names are built as VGFileFolder plus a backslash, the name and ".BHLog". For
            ' example, the entry "Detailed" becomes VGFileFolder\Detailed.BHLog.
            NewName = VGFileFolder & "\" & NewName & ".BHLog"

            ExistingName = VGFileFolder & "\" & fParse(ClickedNode.FullPath, 7, "\") & ".BHLog"


            If NewName <> "" Then
                ' The third argument True lets File.Copy overwrite an existing format with the
                ' same name without asking. A missing source file throws, and the exception
                ' reaches FormatError.
                File.Copy(ExistingName, NewName, True)
            End If


        Catch ex As Exception
            FormatError(ex)
        End Try

    End Sub

    Private Sub CopyLogFormatToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyLogFormatToolStripMenuItem.MouseEnter
        ShowHelpTopic("Copy Borehole Log Format")
    End Sub

    Private Sub DeleteToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.MouseEnter
        ShowHelpTopic("Delete Borehole Log Format")
    End Sub

    ''' <summary>
    ''' The help topic for creating a log format is shown when the mouse leaves the item.
    ''' </summary>
    Private Sub CreateNewToolStripMenuItem_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateNewToolStripMenuItem.MouseLeave
        ShowHelpTopic("Create New Borehole Log Format")
    End Sub

    ''' <summary>
    ''' Searches the tree for a borehole.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        FindBHinTree()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to tsbAddBorehole and adds a borehole.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAddBorehole.Click
        AddBorehole()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree under a wait cursor. Any exception from the refresh is discarded.
    ''' </summary>
    Private Sub ToolStripButton2_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton2.Click
        Try
            'Enables current form wait cursor 
            Me.UseWaitCursor = True
            'Perform some time consuming operations 
            RefreshTreeView()

        Catch ex As Exception
            'do nothing 

        Finally

            ' The Finally block clears both the form's wait cursor and the application-wide flag,
            ' even when RefreshTreeView throws.
            Me.UseWaitCursor = False

            Windows.Forms.Application.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user choose one field of the borehole table and stores it as "ToolTipField" in the
    ''' "Database" section of the database definition file.
    ''' </summary>
    Private Sub AddFieldTextAsTooltipToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFieldTextAsTooltipToolStripMenuItem.Click
        Dim objIniFile As IniFile
        Dim FieldName As String

        objIniFile = New IniFile(CurrentDBDefFile)

        ' The stored value, or an empty string if none is set, becomes the starting selection
        ' shown in the selector.
        FieldName = objIniFile.GetString("Database", "ToolTipField", "")


        ListSelector.lbItems.Items.Clear()
        ListSelector.lbSelectedItems.Items.Clear()
        If FieldName <> "" Then
            ListSelector.lbSelectedItems.Items.Add(FieldName)
        End If
        ' Multiselect is turned off because only the first selected item is ever read.
        ListSelector.Multiselect = False
        ListSelector.ItemsName = "Available Fields"
        ListSelector.SelectedItemsName = "Selected Field"

        Try

            ' Schema rows whose column 2 equals BoreholeTableName supply their column 3 value as
            ' an available field.
            For Each FieldRow As DataRow In CurrentDatabaseFieldsSchema.Rows
                If FieldRow(2) = BoreholeTableName Then
                    ListSelector.lbItems.Items.Add((FieldRow(3)))
                End If
            Next

            ListSelector.ShowDialog()

            If ListSelector.DialogResult = DialogResult.OK Then
                ' The choice is read from lbSelectedItems. Pressing OK with that list empty writes
                ' an empty value, which clears the tooltip field setting.
                If ListSelector.lbSelectedItems.Items.Count > 0 Then
                    ' A selected item with empty text writes nothing and skips the refresh.
                    If ListSelector.lbSelectedItems.Items(0).ToString <> "" Then
                        objIniFile.WriteString("Database", "ToolTipField", ListSelector.lbSelectedItems.Items(0).ToString)
                        ' The tree is rebuilt so the new tooltip field takes effect, and then the
                        ' current borehole is found again in the rebuilt tree.
                        Me.RefreshTreeView()
                        FindBorehole(CurrentBorehole)
                    End If
                Else
                    objIniFile.WriteString("Database", "ToolTipField", "")
                    Me.RefreshTreeView()
                    FindBorehole(CurrentBorehole)
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub OpenMapWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Creates the assay results table and refreshes the tree.
    ''' </summary>
    Private Sub AssayResultsTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssayResultsTableToolStripMenuItem.Click
        CreateAssayResultsTable()
        RefreshTreeView()
    End Sub

    ''' <summary>
    ''' Builds a samples interval table and adds the sample number field as varchar, with True for
    ''' each of the three flags. The field must exist before CreateIndex can index it, so these
    ''' steps must stay in this order.
    ''' </summary>
    Private Sub SamplingTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SamplingTableToolStripMenuItem.Click
        CreateIntervalTable(SamplesTable)
        AddField(SamplesTable, SampleNumberFieldName, "varchar", True, True, True)
        CreateIndex(SamplesTable, SampleNumberFieldName, True)
        RefreshTreeView()
    End Sub

    ''' <summary>
    ''' Picks a laboratory results spreadsheet and opens a lab import grid for it.
    ''' </summary>
    Private Sub tsbImportAssayResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImportAssayResults.Click
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Title = "Import data from Laboratory Results File"
        OpenFileDialog1.Filter = "All Spreadsheet Files|*.xlsx;*.xls;*.csv|Comma Separated Value File (*.csv)|*.csv|Microsoft Excel File (*.xls)|*.xls|Microsoft Excel File (*.xlsx)|*.xlsx"
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.DefaultExt = "*.csv;*.xlsx;*.xls"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        If OpenFileDialog1.FileName = "" Then
            Exit Sub
        End If

        ' LimsFile is set through frmLabImportDataGrid before the instance is created, and
        ' LIMSFileName is set on the new instance only after Show returns.
        frmLabImportDataGrid.LimsFile = OpenFileDialog1.FileName
        Dim LabImportForm As New frmLabImportDataGrid
        LabImportForm.MdiParent = frmVelneBex
        LabImportForm.Show()
        LabImportForm.LIMSFileName = OpenFileDialog1.FileName

    End Sub

    Private Sub RunSQLStatementToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunSQLStatementToolStripMenuItem.MouseEnter
        ShowHelpTopic("Run SQL")
    End Sub

    Private Sub AssayResultsToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles AssayResultsToolStripMenuItem.MouseEnter
        ShowHelpTopic("Import Assay Results")
    End Sub

    ''' <summary>
    ''' Creates the controls table and refreshes the tree.
    ''' </summary>
    Private Sub SubmittedControlsTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmittedControlsTableToolStripMenuItem.Click
        CreateControlsTable()
        RefreshTreeView()
    End Sub

    Private Sub SubmittedControlsTableToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubmittedControlsTableToolStripMenuItem.MouseEnter
        ShowHelpTopic("Create Controls Table")
    End Sub

    ''' <summary>
    ''' Creates the duplicates table, then adds the duplicate type codes, which must come after the
    ''' table exists.
    ''' </summary>
    Private Sub SubmittedDuplicatesTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmittedDuplicatesTableToolStripMenuItem.Click
        CreateDuplicatesTable()
        AddDuplicateTypeCodes()
        RefreshTreeView()
    End Sub

    Private Sub SubmittedDuplicatesTableToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubmittedDuplicatesTableToolStripMenuItem.MouseEnter
        ShowHelpTopic("Create Duplicates Table")
    End Sub

    ''' <summary>
    ''' Each click opens a new ternary diagram window inside the main MDI form.
    ''' </summary>
    Private Sub TernaryDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TernaryDiagramToolStripMenuItem.Click
        Dim TernaryDiagramForm As New TernPlot
        TernaryDiagramForm.MdiParent = frmVelneBex
        TernaryDiagramForm.Show()
    End Sub

    ''' <summary>
    ''' Adds tracking fields to one table chosen in the shared dialog.
    ''' </summary>
    Private Sub AddTrackingFieldsToTableToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddTrackingFieldsToTableToolStripMenuItem.Click
        Dim TableName As String

        frmSelectTable.Text = "Select the table to add the tracking fields to"
        frmSelectTable.cboFieldName.Items.Clear()
        frmSelectTable.cboTableName.Items.Clear()
        frmSelectTable.cboTableName.Text = ""
        frmSelectTable.cboFieldName.Text = ""
        ' TableNameOnly = True asks the dialog for a table only. The flag is left set after the
        ' dialog closes.
        frmSelectTable.TableNameOnly = True
        frmSelectTable.ShowDialog()

        If frmSelectTable.DialogResult = DialogResult.Cancel Then
            Exit Sub
        End If

        TableName = frmSelectTable.cboTableName.Text


        If TableName = "" Then
            Exit Sub
        End If


        Try
            AddTrackingFields(TableName)
            MsgBox("Successfully added tracking fields to table " & TableName, MsgBoxStyle.Information, "Add Tracking Fields")
            HelpMessage("Successfully added tracking fields to table " & TableName)
        Catch ex As Exception
            FormatError(ex, " If you don't understand this message, contact your database administrator")
        End Try


    End Sub

    ''' <summary>
    ''' Adds a project field to a chosen table and fills each row with a project name taken from the
    ''' user.
    ''' </summary>
    Private Sub AddProjectFieldToDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddProjectFieldToDatabaseToolStripMenuItem.Click
        frmSelectTable.Text = "Select the table to add the project field to"
        frmSelectTable.cboTableName.Items.Clear()
        frmSelectTable.cboTableName.Text = ""
        frmSelectTable.TableNameOnly = True
        frmSelectTable.SelectProject = False
        ' Or evaluates both sides, so the dialog is shown once and then the empty-name test is
        ' also made.
        If frmSelectTable.ShowDialog() = DialogResult.Cancel Or frmSelectTable.cboTableName.Text = "" Then Exit Sub
        Dim TableName As String = frmSelectTable.cboTableName.Text
        ' CurrentProject is offered as the default. An empty entry or a cancelled box returns ""
        ' and ends the handler.
        Dim ProjectName As String = InputBox("Enter the project name for every row of " & TableName, "Add Project Field", CurrentProject)
        If ProjectName = "" Then Exit Sub
        AddProjectField(CurrentConnectionString, TableName, ProjectName)
        RefreshTreeView()
    End Sub


    ''' <summary>
    ''' Creates the standards table, refreshes the tree, and then finds the "Standards" entry in the
    ''' rebuilt tree.
    ''' </summary>
    Private Sub StandardsTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandardsTableToolStripMenuItem.Click
        CreateStandardsTable()
        Me.RefreshTreeView()
        FindBorehole("Standards", True)
    End Sub

    ''' <summary>
    ''' Creates a table named "Structure", refreshes the tree and finds its entry.
    ''' </summary>
    Private Sub StructureTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StructureTableToolStripMenuItem.Click
        CreateStructureTable("Structure")
        Me.RefreshTreeView()
        FindBorehole("Structure", True)
    End Sub

    ''' <summary>
    ''' Lists each distinct value of a chosen field with its row count, in a view-only grid.
    ''' </summary>
    Private Sub ListUniqueEntriesInAFieldToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListUniqueEntriesInAFieldToolStripMenuItem.Click
        Dim SQLstring
        Try
            frmSelectTable.TableNameOnly = False
            frmSelectTable.SelectProject = True
            frmSelectTable.ProjectWildCard = True
            frmSelectTable.ShowDialog()

            ' The project "*" means all projects, so no WHERE clause is added. The query groups by
            ' the field and counts rows, giving one row per distinct value with its count in
            ' column n, sorted by value.
            If frmSelectTable.ProjectName = "*" Then
                SQLstring = "Select " & fPar(frmSelectTable.TableName) & "." & fPar(frmSelectTable.FieldName) & ", Count(" & fPar(frmSelectTable.TableName) & "." & fPar(frmSelectTable.FieldName) & ") AS n FROM " & fPar(frmSelectTable.TableName) & "  GROUP BY " & fPar(frmSelectTable.TableName) & "." & fPar(frmSelectTable.FieldName) & " ORDER BY " & fPar(frmSelectTable.TableName) & "." & fPar(frmSelectTable.FieldName) & ";"
            Else
                ' The project name is quoted with each single quote doubled, so Area 'B' becomes
                ' 'Area ''B''' and cannot end the literal early.
                SQLstring = "Select " & fPar(frmSelectTable.TableName) & "." & fPar(frmSelectTable.FieldName) & ", Count(" & fPar(frmSelectTable.TableName) & "." & fPar(frmSelectTable.FieldName) & ") AS n FROM " & fPar(frmSelectTable.TableName) & " WHERE " & fPar(frmSelectTable.TableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(frmSelectTable.ProjectName, "'", "''") & "' GROUP BY " & fPar(frmSelectTable.TableName) & "." & fPar(frmSelectTable.FieldName) & "  ORDER BY " & fPar(frmSelectTable.TableName) & "." & fPar(frmSelectTable.FieldName) & ";"
            End If

            Dim NewGrid As New frmDataGrid
            NewGrid.MdiParent = frmVelneBex
            NewGrid.SQLstring = SQLstring
            NewGrid.ViewOnly = True
            NewGrid.Text = "Unique values in " & frmSelectTable.TableName & "-" & frmSelectTable.FieldName & " Project = " & frmSelectTable.ProjectName
            NewGrid.Show()
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub

    Private Sub ListUniqueEntriesInAFieldToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles ListUniqueEntriesInAFieldToolStripMenuItem.MouseEnter
        ShowHelpTopic("List Unique Entries")
    End Sub

    ''' <summary>
    ''' Saves the current borehole, or one of its tables when TableName is not empty, to a .bxf file
    ''' through frmBXFExport.
    ''' </summary>
    Private Sub ExportToBXF(TableName As String)
        Dim DataFileName As String
        Dim FileResult As DialogResult

        ' The suggested name comes from CurrentBorehole with illegal file name characters
        ' replaced. For borehole BH01, TableName "Lithology" gives "BH01-Lithology.bxf", and an
        ' empty TableName gives "BH01.bxf".
        DataFileName = ReplaceIllegalFilenameChars(CurrentBorehole) & ".bxf"
        If TableName <> "" Then
            DataFileName = ReplaceIllegalFilenameChars(CurrentBorehole) & "-" & TableName & ".bxf"
        End If

        SaveFileDialog1.Title = "Export borehole to .bxf"
        SaveFileDialog1.Filter = "Borehole Exchange File (*.bxf)|*.bxf"
        SaveFileDialog1.ValidateNames = True
        SaveFileDialog1.FileName = DataFileName
        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.DefaultExt = "*.bxf"

        ' Only Cancel is treated as abandoning the export.
        FileResult = SaveFileDialog1.ShowDialog()
        If FileResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' DataFileName is reused as the loop variable. For each chosen path, frmBXFExport is given
        ' the project, borehole, path and table, and then shown.
        For Each DataFileName In SaveFileDialog1.FileNames
            frmBXFExport.Project = CurrentProject
            frmBXFExport.Borehole = CurrentBorehole
            frmBXFExport.FilePath = DataFileName
            frmBXFExport.MdiParent = frmVelneBex
            frmBXFExport.TableName = TableName
            frmBXFExport.Show()
        Next

    End Sub

    ''' <summary>
    ''' An empty table name exports the whole borehole.
    ''' </summary>
    Private Sub ExportBoreholeToFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportBoreholeToFileToolStripMenuItem.Click
        ExportToBXF("")
    End Sub


    ''' <summary>
    ''' Imports one or more .bxf files, opening a separate frmBXFImport window for each file.
    ''' </summary>
    Private Sub BoreholeFromFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BoreholeFromFileToolStripMenuItem.Click
        OpenFileDialog1.Title = "Import borehole from .bxf"
        OpenFileDialog1.Filter = "Borehole Exchange File (*.bxf)|*.bxf"
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.DefaultExt = "*.bxf"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        ' Several files may be picked. Each one gets an import form of its own, and empty names
        ' are skipped.
        For Each DataFileName As String In OpenFileDialog1.FileNames
            If DataFileName <> "" Then
                Dim ImportForm As New frmBXFImport
                ImportForm.FilePath = DataFileName
                ImportForm.MdiParent = frmVelneBex
                ImportForm.Show()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Exports only the current table of the current borehole.
    ''' </summary>
    Private Sub iExportToFile_Click(sender As Object, e As EventArgs) Handles iExportToFile.Click
        ExportToBXF(CurrentTable)
    End Sub

    Private Sub iExportToFile_MouseEnter(sender As Object, e As EventArgs) Handles iExportToFile.MouseEnter
        ShowHelpTopic("Export Borehole Table to File")
    End Sub

    Private Sub ExportBoreholeToFileToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles ExportBoreholeToFileToolStripMenuItem.MouseEnter
        ShowHelpTopic("Export Borehole to File")
    End Sub


    ''' <summary>
    ''' Opens a view-only grid of the rows holding a sample number, for every table that has the
    ''' sample number field.
    ''' </summary>
    Private Sub FindSample(FindSampleNumber As String, FindProject As String)
        Dim SQLstring As String
        Dim TableSchema, FieldsTable As DataTable


        Try
            TableSchema = CurrentDatabaseTablesSchema
            FieldsTable = CurrentDatabaseFieldsSchema

            ' Schema rows are matched on column 3, the field name. Column 2 supplies the table
            ' that CheckIfStringExistsInField searches for the sample within the given project.
            For Each FieldRow As DataRow In FieldsTable.Rows
                If FieldRow(3) = SampleNumberFieldName Then
                    If CheckIfStringExistsInField(FieldRow(2), SampleNumberFieldName, FindProject, FindSampleNumber) Then
                        ' "*" drops the project condition. Otherwise the query also requires the
                        ' project field to match, and both values have their single quotes
                        ' doubled.
                        If FindProject = "*" Then
                            SQLstring = "SELECT * FROM " & fPar(FieldRow(2)) & " WHERE " & fPar(FieldRow(2)) & "." & fPar(SampleNumberFieldName) & " = '" & Replace(FindSampleNumber, "'", "''") & "';"
                        Else
                            SQLstring = "SELECT * FROM " & fPar(FieldRow(2)) & " WHERE " & fPar(FieldRow(2)) & "." & fPar(SampleNumberFieldName) & " = '" & Replace(FindSampleNumber, "'", "''") & "' AND " & fPar(FieldRow(2)) & "." & fPar(ProjectFieldName) & " = '" & Replace(FindProject, "'", "''") & "';"
                        End If
                        ' Each table that holds the sample gets its own grid titled with the table
                        ' name, so a sample recorded in two tables opens two windows. Exceptions
                        ' in this method are discarded.
                        Dim NewGrid As New frmDataGrid
                        NewGrid.MdiParent = frmVelneBex
                        NewGrid.SQLstring = SQLstring
                        NewGrid.ViewOnly = True
                        NewGrid.Text = FieldRow(2)
                        NewGrid.Show()
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
