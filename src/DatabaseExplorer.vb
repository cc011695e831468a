' Runs the main database window: on load it tests a connection, loads settings from the database
' definition file, adds any missing required tables and fields, and builds starter tables when the
' new-database flags are set. Closing happens in two stages: FormClosing first runs saved SQL
' statements marked to run when the database closes, then FormClosed closes other windows and, for
' Access databases with backups enabled, copies the database file into a dated folder. Shared
' values such as CurrentDBPath, CurrentDBType and CurrentDBDefFile connect the load and close
' paths. The view and file menu handlers are thin wrappers.
Imports System.IO

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so handlers can bind to them through Handles clauses; the tool bar item
    ''' also has its checked state flipped by its click handler.
    ''' </summary>
    Friend WithEvents ToolBarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FileToolsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FolderBackupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CreateFolderStructureToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReportFolderStructureToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GanToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Called once during load, after SetAdminPriviledges and before the database format checks.
    ''' </summary>
    Private Sub ConfigureFormOptions()

    End Sub

    ''' <summary>
    ''' Raised after FormClosing has finished, so the saved close-time SQL has already run by the
    ''' time other windows are closed and the file is copied.
    ''' </summary>
    Private Sub DatabaseExplorer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ResetCurrentVariables()

        'CLOSE ALL CHILD WINDOWS
        Dim FormIndex As Integer

        ' Walks the collection from the end because each Close removes a form and shifts the later
        ' indexes down. With four forms open it visits indexes 3, 2 and 1. Index 0, the earliest
        ' form still listed, is never closed here.
        For FormIndex = Application.OpenForms.Count - 1 To 1 Step -1
            With Application.OpenForms.Item(FormIndex)
                ' Forms named VelneBex and HelpWindow stay open; every other form from index 1
                ' upward is closed.
                If .Name <> "VelneBex" And .Name <> "HelpWindow" Then
                    .Close()
                End If
            End With
        Next

        'BACKUP DATABASE
        If DataBaseBackupsEnabled = "True" And CurrentDBType = "MSAccess" Then
            ' Builds one subfolder per database definition and, below it, one per calendar day in
            ' yyyy-MM-dd form, so every close on the same day targets the same folder.
            Dim BackupsFolder As String = DataBaseBackupsFolder & "\" & CurrentDBDefName & "\" & Format(Now(), "yyyy-MM-dd")
            ' CreateDirectory does nothing if the folder already exists, so repeated closes on the
            ' same day do not fail here.
            Directory.CreateDirectory(BackupsFolder)
            HelpMessage("Backing up file: " & ReturnFileNameNoFolders(CurrentDBPath) & " to " & BackupsFolder)
            ' Overwrite is True, so a later close on the same day replaces that day's earlier copy
            ' instead of raising an error.
            File.Copy(CurrentDBPath, BackupsFolder & "/" & ReturnFileNameNoFolders(CurrentDBPath), True)
        End If

        DefaultCursor1()
    End Sub

    ''' <summary>
    ''' Runs before FormClosed, so the connection details are still in place when the saved
    ''' statements execute.
    ''' </summary>
    Private Sub DatabaseExplorer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        Dim NOSQL As Integer
        Dim SQLNAME As String
        Dim SQLRUNTIME As String
        Dim SQLNAME1 As String

        'UPDATE SQL FLAGS
        Dim SQLFILEPath As String
        SQLFILEPath = CurrentDBDefFile
        Dim IniFile As IniFile = New IniFile(SQLFILEPath)
        ' A missing SavedSQL section or Count key gives 0, and the loop below then does nothing.
        NOSQL = IniFile.GetInteger("SavedSQL", "Count", 0)
        Dim IDX As Integer
        ' Saved entries are numbered from 1, with keys such as Name1, RunTime1 and SQL1 forming
        ' one entry, up to Count.
        For IDX = 1 To NOSQL
            SQLNAME = IniFile.GetString("SavedSQL", "Name" & IDX, "")
            SQLRUNTIME = IniFile.GetString("SavedSQL", "RunTime" & IDX, "")
            SQLNAME1 = IniFile.GetString("SavedSQL", "SQL" & IDX, "")
            ' Only entries whose RunTime text is exactly "Database Closed" are executed; entries
            ' with any other RunTime value are skipped.
            If SQLRUNTIME = "Database Closed" Then
                'UPADATE FIELD
                HelpMessage("Executing SQL Statement : " & SQLNAME1)
                ExecuteSQL(SQLNAME1, True, False, Nothing, Nothing)
            End If
        Next
        'SHUTDOWN STUFF

        DefaultCursor1()

    End Sub

    ''' <summary>
    ''' Shows the help topic each time the window gets focus, so the help pane follows the active
    ''' window.
    ''' </summary>
    Private Sub DatabaseExplorer_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus

        ShowHelpTopic("Database Explorer")

        DefaultCursor1()

    End Sub

    Private Sub Explorer1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Set before any work starts and cleared in the Finally block, so the wait cursor is
            ' removed even when loading fails.
            UseWaitCursor = True

            If IsLorveza() Then
                SchedulungToolStripMenuItem.Visible = True
            Else
                SchedulungToolStripMenuItem.Visible = False
            End If

            'Opening database
            Dim startTime As Date = Now()
            Dim newDBCreated As Boolean = False
            ' The connection serves only as a probe. It is disposed on both branches, and the
            ' later schema work goes through other helpers.
            Dim newDBConnection As New MyDBConnection()
            If newDBConnection.ConnectionOK = False Then  'Failed to open connection
                ' When the connection fails, the connection wizard is closed, hidden and disposed
                ' before the error is shown.
                DBConnectionWizard.Close()
                DBConnectionWizard.Visible = False
                DBConnectionWizard.Dispose()
                MsgBox("Unable to open database!" & vbCr &
                       "Check whether the database settings are correct and whether you have access to the server where the database resides",
                       MsgBoxStyle.Critical, "Database Explorer")
                ' Posts Close to run after the Load handler returns instead of closing the form in
                ' the middle of loading.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                frmSelectDatabase.Visible = False
                newDBConnection.Dispose()
            Else
                HelpMessage("Database Opened Successfully.")
                If CurrentDBType = "MSAccess" And newDBConnection.CheckIfDBReadOnly() = True Then
                    HelpMessage("MSAccess File Based Database is READ ONLY.")
                End If
                newDBConnection.Dispose()

                'need to do this get away from tree structure
                RefreshSchemas(True)

                ' Runs before the format checks below, which read names such as GeoTechTable,
                ' BoreholeTableName and SurveyTableName.
                LoadGlobals(CurrentDBDefFile)

                SetAdminPriviledges()

                ConfigureFormOptions()

                'Set up tables, fields and relationships
                HelpMessage("Checking Database Format...")
                ' An empty GeoTechTable skips all the geotechnical field checks.
                If GeoTechTable <> "" Then
                    'Check if GeoTechQClass_Field exists
                    If Not CheckIfFieldExists(GeoTechTable, GeoTechQClass_Field) Then
                        'Add field
                        AddField(GeoTechTable, GeoTechQClass_Field, "VARCHAR", True, False, False)
                    End If
                    'Check if GeoTechRMRClass_Field exists
                    If Not CheckIfFieldExists(GeoTechTable, GeoTechRMRClass_Field) Then
                        'Add field
                        AddField(GeoTechTable, GeoTechRMRClass_Field, "VARCHAR", True, False, False)
                    End If
                    ' Sets the weathering field name to a fixed value and writes it back to the
                    ' definition file, so the stored setting matches what this code uses.
                    Dim iniFile1 As New IniFile(CurrentDBDefFile)
                    GeoTechF_WeatheringField = "Frac_Weathering"
                    iniFile1.WriteString("Database", "GeoTechF_Weatherind", GeoTechF_WeatheringField)
                End If

                ' Each check creates a table only when it is missing, so loading an existing
                ' database again leaves its tables alone.
                If Not CheckIfTableExists(BoreholeTableName) Then
                    CreateCollarTable()
                End If

                If Not CheckIfTableExists(SurveyTableName) Then
                    CreateSurveyTable()
                End If

                If Not CheckIfTableExists("AssayResults") Then
                    CreateAssayResultsTable(False)
                End If

                If Not CheckIfTableExists("ValidationErrors") Then
                    CreateValidationTable(False)
                End If

                If Not CheckIfTableExists("vgbValidationRules") Then
                    CreateValidationRulesTable(False)
                End If

                If Not CheckIfTableExists("LoggingCodes") Then
                    CreateLoggingCodesTable()
                End If

                If Not CheckIfTableExists("CompoundLoggingCodes") Then
                    CreateCompoundLoggingCodesTable()
                End If

                If Not CheckIfTableExists("SubmittedDuplicates") Then
                    CreateDuplicatesTable(False)
                End If

                If Not CheckIfTableExists("SubmittedControls") Then
                    CreateControlsTable(False)
                End If

                If Not CheckIfTableExists("Standards") Then
                    CreateStandardsTable(False)
                End If

                If Not CheckIfTableExists("Documents") Then
                    CreateDocumentTable(False)
                End If

                If Not CheckIfTableExists("vgbElevations") Then
                    CreateElevationsTable()
                End If

                ' Runs after the Standards existence check above, so the table is present when its
                ' fields are inspected.
                If Not CheckIfFieldExists("Standards", "_+2SD") Then
                    'Need to update 2SD fields to _+2SD
                    CreateStandardsTable(True)
                End If

                If Not CheckIfTableExists("Sections") Then
                    CreateSectionsTable()
                End If

                ' Each sub-flag is cleared after its block runs, and NewDB is cleared at the end,
                ' so the starter structure is built only once per new database.
                If NewDB = True Then

                    ' Calls the table creators again here without existence checks, including for
                    ' tables the checks above may have just created.
                    If NewDBGenericStructure = True Then
                        'STRUCTURE GENERIC TABLES
                        CreateCollarTable()
                        CreateStandardsTable(True)
                        CreateSurveyTable()
                        'Not madatory but clean updated
                        CreateLoggingCodesTable()
                        CreateCompoundLoggingCodesTable()
                        CreateAssayResultsTable(False)
                        CreateControlsTable(False)

                        CreateDuplicatesTable(False)

                        'Create Density Table
                        CreateDensityTable()

                        'Create Core Recovery Table
                        CreateCoreRecoveryTable()

                        CreateSubmittedBatchesTable(False)
                        CreateSubmittedBatchesDetailTable(False)

                        CreateDocumentTable(False)

                        CreateValidationTable(False)

                        'CREATE INTERVAL TABLES
                        CreateIntervalTable("Geology")

                        ' Adds the logging fields to the Geology interval table created just
                        ' above. Every field is varchar except CoreBeddingAngle, which is DOUBLE.
                        AddField("Geology", "RockType", "varchar", True, True, False)
                        AddField("Geology", "Qualifier", "varchar", True, True, False)
                        AddField("Geology", "Qualifier2", "varchar", True, True, False)
                        AddField("Geology", "Qualifier3", "varchar", True, True, False)

                        AddField("Geology", "Weathering", "varchar", True, True, False)
                        AddField("Geology", "ContactType", "varchar", True, True, False)
                        AddField("Geology", "Texture", "varchar", True, True, False)
                        AddField("Geology", "SedimentaryStructure", "varchar", True, True, False)
                        AddField("Geology", "CoreBeddingAngle", "DOUBLE", True, True, False)
                        AddField("Geology", "GrainSize", "varchar", True, True, False)
                        AddField("Geology", "Roundness", "varchar", True, True, False)
                        AddField("Geology", "Alteration", "varchar", True, True, False)
                        AddField("Geology", "AlterationIntensity", "varchar", True, True, False)
                        AddField("Geology", "MineralisationStyle", "varchar", True, True, False)
                        AddField("Geology", "MineralDistribution", "varchar", True, True, False)
                        AddField("Geology", "MineralisationType", "varchar", True, True, False)
                        AddField("Geology", "MineralisationType2", "varchar", True, True, False)
                        AddField("Geology", "MineralisationType3", "varchar", True, True, False)
                        AddField("Geology", "MineralisationType4", "varchar", True, True, False)
                        AddField("Geology", "AccessoryMinerals", "varchar", True, True, False)
                        AddField("Geology", "Comments", "varchar", True, True, False)

                        CreateIntervalTable("Stratigraphy")

                        AddField("Stratigraphy", "RegionalStratigraphy", "varchar", True, True, False)
                        AddField("Stratigraphy", "LocalStratigraphy", "varchar", True, True, False)
                        AddField("Stratigraphy", "LocalSubStratigraphy", "varchar", True, True, False)
                        AddField("Stratigraphy", "Comments", "varchar", True, True, False)

                        ' The samples table gets samp_id and an index on SampleNumberFieldName,
                        ' created with True here and with False in the coal wash block.
                        CreateIntervalTable(SamplesTable)
                        AddField(SamplesTable, "samp_id", "varchar", True, True, False)
                        CreateIndex(SamplesTable, SampleNumberFieldName, True)

                        CreateStructureTable("Structure")

                        NewDBGenericStructure = False
                    End If
                    ' Independent of the generic block: when both flags are set, both blocks run,
                    ' and both call CreateIntervalTable on SamplesTable.
                    If NewDBCoalWash = True Then
                        CreateIntervalTable(SamplesTable)
                        AddField(SamplesTable, SampleNumberFieldName, "varchar", True, False, False)
                        AddField(SamplesTable, SeamField, "varchar", True, False, False)
                        AddField(SamplesTable, RawRDField, "DOUBLE", True, False, False)
                        CreateIndex(SamplesTable, SampleNumberFieldName, False)

                        'CALL Procedure to create all analysis fields
                        CreateAnalysisTable()
                        CreateWashDefaultsTable()
                        NewDBCoalWash = False
                    End If
                    If NewDBLoggingCodes = True Then
                        AddAllShortcutCodes()
                        NewDBLoggingCodes = False
                    End If
                    NewDB = False
                End If

                ' The coal compositing menu is enabled only when WashDataSet is True.
                If WashDataSet = True Then
                    mnuCoalCompositing.Enabled = True
                Else
                    mnuCoalCompositing.Enabled = False
                End If

                ' The view-in-Access menu item is shown only for MSAccess databases.
                If CurrentDBType = "MSAccess" Then
                    ViewTableInMSAccessToolStripMenuItem.Visible = True
                Else
                    ViewTableInMSAccessToolStripMenuItem.Visible = False
                End If


                'Check size of backups folder
                If Not CheckBackupsFolderSizeGood() Then
                    HelpMessage("Warning : Backups folder size is larger than limit (" & DataBaseBackupsFolderSizeLimit & "MB)." &
                                      vbCr & "Backup Folder : " & DataBaseBackupsFolder)
                End If
            End If

        Catch ex As Exception
            ' Unlike a failed connection, an exception here leaves the form open after the message
            ' is shown.
            MsgBox("Unable to initialise database!" & vbCr & ex.Message, MsgBoxStyle.Critical, "Database Explorer")
        Finally
            RefreshSchemas(False)
            DefaultCursor1()
            UseWaitCursor = False
        End Try

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Application.Exit asks every open form to close, so this window's FormClosing and
        ' FormClosed handlers still run.
        Application.Exit()
    End Sub

    Private Sub ToolBarToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Flips the checked state on each click; nothing else here reads it.
        ToolBarToolStripMenuItem.Checked = Not ToolBarToolStripMenuItem.Checked
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ToggleFoldersVisible()

    End Sub

    Private Sub FoldersToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub FoldersToolStripButton_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub SetView(ByVal View As View)
    End Sub

    Private Sub ListToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Each view menu handler passes one View value to SetView: List, Details, LargeIcon,
        ' SmallIcon or Tile.
        SetView(System.Windows.Forms.View.List)
    End Sub

    Private Sub DetailsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        SetView(System.Windows.Forms.View.Details)
    End Sub

    Private Sub LargeIconsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        SetView(System.Windows.Forms.View.LargeIcon)
    End Sub

    Private Sub SmallIconsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        SetView(System.Windows.Forms.View.SmallIcon)
    End Sub

    Private Sub TileToolStripMenuItem_Click(sender As Object, e As EventArgs)
        SetView(System.Windows.Forms.View.Tile)
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim FileName As String
        Dim dlg As New OpenFileDialog
        ' Opens in the user's Documents folder and lists only .txt files; the save dialog below
        ' uses the same settings.
        dlg.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        dlg.Filter = "Text Files (*.txt)|*.txt"
        dlg.ShowDialog(Me)
        FileName = dlg.FileName
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim FileName As String
        Dim dlg As New SaveFileDialog
        dlg.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        dlg.Filter = "Text Files (*.txt)|*.txt"
        dlg.ShowDialog(Me)
        FileName = dlg.FileName
    End Sub


End Class     'Explorer1
