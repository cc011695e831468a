''' <summary>
''' Lets the user map the program's settings onto the open database's tables and fields and edit
''' related viewer and backup options. On load it fills the combos from the database schema, shows
''' saved values through LoadSettings, and puts common default names into fields left blank. Setting
''' a table combo's text fires its TextChanged handler, which refills the matching field combos, so
''' the order of assignments matters. Several handlers write shared globals straight away. OK saves
''' everything to the database definition ini and the defaults ini and reloads the globals, while
''' Cancel only reloads the globals.
''' </summary>
Public Class frmDBOptions

    ''' <summary>
    ''' Backing flag for OKClicked, set only by the OK and Cancel handlers just before the form
    ''' closes.
    ''' </summary>
    Dim OKClick As Boolean = False
    Private OptionsConnection As Object

    ''' <summary>
    ''' Lets the caller find out, after the dialog closes, whether settings were saved. Assigning to
    ''' the property has no effect.
    ''' </summary>
    Public Property OKClicked() As Boolean
        Get
            Return OKClick
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Runs in three stages: fill the lists from the schema, show the saved settings, then fill
    ''' blank combos with default names. A failure in the first stage shows a message and loading
    ''' goes on with whatever lists were filled.
    ''' </summary>
    Private Sub frmDBOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Schemas are refreshed before any list is built, so tables added since the last
            ' refresh appear in the combos.
            DatabaseFunctions.RefreshSchemas(True)
            GeneralFunctions.AddTableNamesAsItems(cboSurveyTable)
            GeneralFunctions.AddTableNamesAsItems(cboBoreholeTable)
            GeneralFunctions.AddTableNamesAsItems(cboLithTable)
            GeneralFunctions.AddTableNamesAsItems(cboSamplesTable)
            GeneralFunctions.AddTableNamesAsItems(cboAnalysis)
            GeneralFunctions.AddTableNamesAsItems(cboDefaultsTable)
            AddScalesAsItems(cboDefaultBHScale)
            cboCumFrac.Items.Clear()
            cboCumFrac.Items.Add("Fractional")
            cboCumFrac.Items.Add("Cumulate")
            ' These four combos list field names from across the database rather than from a
            ' single table.
            AddAllFieldNamesAsItems(cboDepthFromField)
            AddAllFieldNamesAsItems(cboDepthToField)
            AddAllFieldNamesAsItems(cboSampleNumber)
            AddAllFieldNamesAsItems(cboPointDepth)
            cbo2DDock.Items.Clear()
            cbo3DDock.Items.Clear()
            cbo2DDock.Items.Add("Docked Window")
            cbo2DDock.Items.Add("Undocked Window")
            cbo3DDock.Items.Add("Docked Window")
            cbo3DDock.Items.Add("Undocked Window")

        Catch ex As Exception
            MsgBox("Connection to database failed" & vbCrLf & ex.Message)
        End Try

        ' LoadSettings is outside both Try blocks, so an exception it throws is not caught by this
        ' handler.
        LoadSettings()


        Try

            ' Each default is used only when the saved setting left the combo blank, and the text
            ' is whatever CheckComboForEntry returns for the name given.
            If cboBoreholeTable.Text = "" Then
                cboBoreholeTable.Text = CheckComboForEntry(cboBoreholeTable, "collar")
            End If
            If cboDepthFromField.Text = "" Then
                cboDepthFromField.Text = CheckComboForEntry(cboDepthFromField, "depth_from")
            End If
            If cboDepthToField.Text = "" Then
                cboDepthToField.Text = CheckComboForEntry(cboDepthToField, "depth_to")
            End If
            If cboSampleNumber.Text = "" Then
                cboSampleNumber.Text = CheckComboForEntry(cboSampleNumber, "samp_id")
            End If
            If cboPointDepth.Text = "" Then
                cboPointDepth.Text = CheckComboForEntry(cboPointDepth, "depth")
            End If

            If cboProjectField.Text = "" Then
                cboProjectField.Text = CheckComboForEntry(cboProjectField, "Project")
            End If
            If cboDepthFromField.Text = "" Then
                cboDepthFromField.Text = CheckComboForEntry(cboDepthFromField, "depth_from")
            End If
            If cboDepthToField.Text = "" Then
                cboDepthToField.Text = CheckComboForEntry(cboDepthToField, "depth_to")
            End If
            If cboMaxDepthField.Text = "" Then
                cboMaxDepthField.Text = CheckComboForEntry(cboMaxDepthField, "max_depth")
            End If
            If cboBoreholeField.Text = "" Then
                cboBoreholeField.Text = CheckComboForEntry(cboBoreholeField, "hole_id")
            End If

            If cboPointDepth.Text = "" Then
                cboPointDepth.Text = CheckComboForEntry(cboPointDepth, "depth")
            End If

            If cboSurveyTable.Text = "" Then
                cboSurveyTable.Text = CheckComboForEntry(cboSurveyTable, "survey")
            End If
            If cboSurveyDepthField.Text = "" Then
                cboSurveyDepthField.Text = CheckComboForEntry(cboSurveyDepthField, "depth")
            End If
            If cboSurveyAzimuthField.Text = "" Then
                cboSurveyAzimuthField.Text = CheckComboForEntry(cboSurveyAzimuthField, "azimuth")
            End If
            If cboSurveyDipField.Text = "" Then
                cboSurveyDipField.Text = CheckComboForEntry(cboSurveyDipField, "dip")
            End If

            ' The underground combos are given interval table names only and get no saved value
            ' here. Setting their text later refills the class field list through its TextChanged
            ' handler.
            AddIntervalTableNamesAsItems(cboUGClassTableName)
            AddIntervalTableNamesAsItems(cboUGSampAssayTable)

        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try

    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        OKClick = False
        ' The ini files are not written here. The backup folder, size limit, backup flag and
        ' underground flag are globals that the handlers below may have changed, so they are
        ' reloaded from the database definition file.
        LoadGlobals(CurrentDBDefFile)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters: settings are saved before the globals are reloaded, and the flag is set
    ''' before Close so a caller reading OKClicked after the dialog returns sees True.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ValidateSettings()
        SaveSettings()
        LoadGlobals(CurrentDBDefFile)
        OKClick = True
        Me.Close()
    End Sub

    Private Sub cboBoreholeTable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBoreholeTable.SelectedIndexChanged
    End Sub

    Private Sub ValidateSettings()

    End Sub

    ''' <summary>
    ''' Called whenever the borehole table text changes. It refills the hole, project and maximum
    ''' depth field lists from that table, then fills any of the three left blank with a default
    ''' name. Exceptions are caught and discarded without a message.
    ''' </summary>
    Private Sub ChangeCollarTableFields()
        Try

            AddFieldNamesAsItems(cboBoreholeField, cboBoreholeTable.Text)
            AddFieldNamesAsItems(cboProjectField, cboBoreholeTable.Text)
            AddFieldNamesAsItems(cboMaxDepthField, cboBoreholeTable.Text)

            If cboMaxDepthField.Text = "" Then
                cboMaxDepthField.Text = CheckComboForEntry(cboMaxDepthField, "max_depth")
            End If
            If cboBoreholeField.Text = "" Then
                cboBoreholeField.Text = CheckComboForEntry(cboBoreholeField, "hole_id")
            End If
            If cboProjectField.Text = "" Then
                cboProjectField.Text = CheckComboForEntry(cboProjectField, "Project")
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads two ini files: per-database settings from the database definition file and viewer
    ''' settings from the defaults file. The globals are refreshed first so the combos show the
    ''' stored values and not edits made earlier in the session.
    ''' </summary>
    Private Sub LoadSettings()

        Dim DBIni As IniFile, DefaultIni As IniFile
        DBIni = New IniFile(CurrentDBDefFile)
        DefaultIni = New IniFile(DefaultsFileName)

        'begin by refreshing globals from database definition (.ini) files

        LoadGlobals(CurrentDBDefFile)

        'Change combos to display existing settings.

        cboSampleNumber.Text = SampleNumberFieldName
        cboPointDepth.Text = PointDepthFieldName
        ' The borehole, survey, samples and analysis table combos are set before their field
        ' combos, so each TextChanged handler refills the field list before the saved field name
        ' is shown.
        cboBoreholeTable.Text = BoreholeTableName
        cboBoreholeField.Text = BoreholeFieldName
        cboProjectField.Text = ProjectFieldName
        cboDepthFromField.Text = DepthFromFieldName
        cboDepthToField.Text = DepthToFieldName
        cboMaxDepthField.Text = MaxDepthFieldName

        cboSurveyTable.Text = SurveyTableName
        cboSurveyDepthField.Text = SurveyDepthField
        cboSurveyAzimuthField.Text = SurveyAzimuthField
        cboSurveyDipField.Text = SurveyDipField

        ' Scale and page orientation are read straight from the ini and fall back to 1:100 and
        ' Portrait when the key is missing.
        cboDefaultBHScale.Text = DBIni.GetString("Defaults", "DefaultBHScale", "1:100")
        cboDefaultPageOrientation.Text = DBIni.GetString("Defaults", "DefaultPageOrientation", "Portrait")
        txLogo.Text = BHLogLogoPath
        txFooter.Text = BHLogFooterText

        'Viewer Options
        'config file information

        cbo2DDock.Text = DefaultIni.GetString("Defaults", "2DDock", "Docked Window")
        cbo3DDock.Text = DefaultIni.GetString("Defaults", "3DDock", "Undocked Window")
        txZoomFactor.Text = DefaultIni.GetString("Defaults", "ZoomFactor", "1")

        txBackupsFolder.Text = DataBaseBackupsFolder
        ' Assigning this text fires txBackupFolderSizeLimit_TextChanged, which writes the same
        ' value back into the global.
        txBackupFolderSizeLimit.Text = DataBaseBackupsFolderSizeLimit

        ' Only the exact text True turns the coal option on, and any other stored value counts as
        ' off. The group boxes and WashDataSet are set here as well as in the CheckedChanged
        ' handler, because that handler fires only when the check state actually changes.
        If DBIni.GetString("Database", "CoalDataSet", "False") = "True" Then
            chkCoalDataSet.Checked = True
            GroupBox3.Visible = True
            GroupBox4.Visible = True
            WashDataSet = True
        Else
            chkCoalDataSet.Checked = False
            GroupBox3.Visible = False
            GroupBox4.Visible = False
            WashDataSet = False
        End If

        ' The backup and underground flags are held as the strings True and False, not as
        ' Booleans. Setting Checked can fire the CheckStateChanged handlers, which write the same
        ' string back into the global.
        If DataBaseBackupsEnabled = "True" Then
            chkDatabaseBackupsEnabled.Checked = True
            gbBackupOptions.Enabled = True
        Else
            chkDatabaseBackupsEnabled.Checked = False
            gbBackupOptions.Enabled = False
        End If

        If UGSamplingEnabled = "True" Then
            chkUGSampEnabled.Checked = True
            gbUndergroundSampling.Enabled = True
        Else
            chkUGSampEnabled.Checked = False
            gbUndergroundSampling.Enabled = False
        End If


        cboAnalysis.Text = AnalysisTable
        cboSamplesTable.Text = SamplesTable
        cboSeam.Text = SeamField
        cboRawRD.Text = RawRDField
        cboWash.Text = WashField
        cboYield.Text = YieldField
        cboMoisture.Text = MoistureField
        cboAsh.Text = AshField
        cboVolatiles.Text = VolatilesField
        cboFC.Text = FCField
        cboSulphur.Text = SulphurField
        cboCV.Text = CVField
        cboPhosphorus.Text = PhosphorusField

        cboCumFrac.Text = CumulateFractional

        ' The stored text is compared with a Boolean, so it is converted to one, and the key must
        ' hold text that converts, such as True or False.
        If DBIni.GetString("Database", "SpecifyFractions", "False") = False Then
            chkSpecify.Checked = False
        Else
            chkSpecify.Checked = True
        End If
        If DBIni.GetString("Database", "UseDummies", "False") = False Then
            chkDummy.Checked = False
        Else
            chkDummy.Checked = True
        End If

        ' The fraction values are shown as stored text with defaults 1.3, 1.8, 0.1 and 2.8, and
        ' nothing parses or checks them on this form.
        txFrom.Text = DBIni.GetString("Database", "FracFrom", "1.3")
        txTo.Text = DBIni.GetString("Database", "FracTo", "1.8")
        txStep.Text = DBIni.GetString("Database", "FracStep", "0.1")
        txSink.Text = DBIni.GetString("Database", "FracSink", "2.8")

        ' The lithology field is set before its table here, so the field list is refilled only
        ' after the saved field name has been assigned.
        cboLithField.Text = DBIni.GetString("Database", "LithField", "")
        cboLithTable.Text = DBIni.GetString("Database", "LithTable", "")

        cboDefaultsTable.Text = DBIni.GetString("Database", "DefaultsTable", "")

        chkQueries.Checked = UseQueries

        ' EmbedDocuments defaults to on when the key is missing, unlike SpecifyFractions and
        ' UseDummies above.
        If DBIni.GetString("Database", "EmbedDocuments", "True") = True Then
            chkEmbedDocuments.Checked = True
        Else
            chkEmbedDocuments.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Writes every setting shown on the form to the database definition ini, except the three
    ''' viewer settings, which go to the defaults ini, then reloads the globals so the rest of the
    ''' program sees the new values.
    ''' </summary>
    Private Sub SaveSettings()
        Dim IniFile As IniFile
        Dim DefaultINIFile As IniFile

        IniFile = New IniFile(CurrentDBDefFile)
        DefaultINIFile = New IniFile(DefaultsFileName)

        ' Some key names differ from the matching global and control names, for example the
        ' samples table is stored under SampleTable. LoadGlobals must read the same keys.
        IniFile.WriteString("Database", "SampleNumberField", cboSampleNumber.Text)
        IniFile.WriteString("Database", "BoreholeTable", cboBoreholeTable.Text)
        IniFile.WriteString("Database", "PointDepthField", cboPointDepth.Text)
        IniFile.WriteString("Database", "BoreholeField", cboBoreholeField.Text)
        IniFile.WriteString("Database", "ProjectField", cboProjectField.Text)
        IniFile.WriteString("Database", "DepthFromField", cboDepthFromField.Text)
        IniFile.WriteString("Database", "DepthToField", cboDepthToField.Text)
        IniFile.WriteString("Database", "MaxDepthField", cboMaxDepthField.Text)

        IniFile.WriteString("Database", "UseQueries", chkQueries.Checked.ToString)
        IniFile.WriteString("Defaults", "DefaultBHScale", cboDefaultBHScale.Text)
        IniFile.WriteString("Defaults", "DefaultPageOrientation", cboDefaultPageOrientation.Text)

        IniFile.WriteString("Database", "LogoFileName", txLogo.Text)
        IniFile.WriteString("Database", "BHLogFooter", txFooter.Text)

        ' These four are written from the globals, not from the controls, because the text box,
        ' folder button and checkbox handlers keep the globals in step with what is shown.
        IniFile.WriteString("Database", "DataBaseBackupsFolder", DataBaseBackupsFolder)
        IniFile.WriteString("Database", "DataBaseBackupsFolderSizeLimit", DataBaseBackupsFolderSizeLimit)
        IniFile.WriteString("Database", "DataBaseBackupsEnabled", DataBaseBackupsEnabled)

        IniFile.WriteString("Database", "UGSamplingEnabled", UGSamplingEnabled)

        IniFile.WriteString("Database", "SurveyTable", cboSurveyTable.Text)
        IniFile.WriteString("Database", "SurveyDepthField", cboSurveyDepthField.Text)
        IniFile.WriteString("Database", "SurveyAzimuthField", cboSurveyAzimuthField.Text)
        IniFile.WriteString("Database", "SurveyDipField", cboSurveyDipField.Text)

        ' The coal option is saved under CoalDataSet from WashDataSet, which ToString renders as
        ' True or False, the exact text LoadSettings tests for.
        IniFile.WriteString("Database", "CoalDataSet", WashDataSet.ToString)

        IniFile.WriteString("Database", "AnalysisTable", cboAnalysis.Text)
        IniFile.WriteString("Database", "SampleTable", cboSamplesTable.Text)

        IniFile.WriteString("Database", "SeamField", cboSeam.Text)
        IniFile.WriteString("Database", "RawRDField", cboRawRD.Text)
        IniFile.WriteString("Database", "WashField", cboWash.Text)
        IniFile.WriteString("Database", "YieldField", cboYield.Text)
        IniFile.WriteString("Database", "MoistureField", cboMoisture.Text)
        IniFile.WriteString("Database", "AshField", cboAsh.Text)
        IniFile.WriteString("Database", "VolatilesField", cboVolatiles.Text)
        IniFile.WriteString("Database", "FCField", cboFC.Text)
        IniFile.WriteString("Database", "SulphurField", cboSulphur.Text)
        IniFile.WriteString("Database", "CVField", cboCV.Text)
        IniFile.WriteString("Database", "PhosphorusField", cboPhosphorus.Text)

        IniFile.WriteString("Database", "CumFrac", cboCumFrac.Text)
        ' The check boxes are stored as the literal text True or False, which LoadSettings
        ' converts back when it reads them.
        If chkSpecify.Checked = True Then
            IniFile.WriteString("Database", "SpecifyFractions", "True")
        Else
            IniFile.WriteString("Database", "SpecifyFractions", "False")
        End If

        If chkDummy.Checked = True Then
            IniFile.WriteString("Database", "UseDummies", "True")
        Else
            IniFile.WriteString("Database", "UseDummies", "False")
        End If

        If chkEmbedDocuments.Checked = True Then
            IniFile.WriteString("Database", "EmbedDocuments", "True")
        Else
            IniFile.WriteString("Database", "EmbedDocuments", "False")
        End If

        IniFile.WriteString("Database", "FracFrom", txFrom.Text)
        IniFile.WriteString("Database", "FracTo", txTo.Text)
        IniFile.WriteString("Database", "FracStep", txStep.Text)
        IniFile.WriteString("Database", "FracSink", txSink.Text)

        IniFile.WriteString("Database", "LithField", cboLithField.Text)
        IniFile.WriteString("Database", "LithTable", cboLithTable.Text)

        IniFile.WriteString("Database", "DefaultsTable", cboDefaultsTable.Text)

        'Viewer Defaults
        DefaultINIFile.WriteString("Defaults", "2DDock", cbo2DDock.Text)
        DefaultINIFile.WriteString("Defaults", "3DDock", cbo3DDock.Text)
        DefaultINIFile.WriteString("Defaults", "ZoomFactor", txZoomFactor.Text)

        ' The globals are reloaded here, and btOK_Click reloads them again after this returns.
        LoadGlobals(CurrentDBDefFile)
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click

    End Sub

    ''' <summary>
    ''' Adds a Project field to the borehole table and fills its empty rows with the name entered.
    ''' It then adds the field to every other table and, where a table shares the hole field, copies
    ''' each hole's project across with a join.
    ''' </summary>
    Private Sub btAddProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddProject.Click
        Try

            'Insert a project code field into all tables of the database

            Dim pTbName As Integer
            Dim ProjName As String
            Dim ComString As String

            If MsgBox("This function will add a project field to every table in the selected database. This is a requirement of VelneBex, even if the database only contains one project.", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Add Project Field") = MsgBoxResult.Ok Then
                ' Cancelling the input box returns an empty string, and nothing more is done.
                ProjName = InputBox("Please enter the default project name below", "Add Project Field", "My Project")
                If ProjName = "" Then Exit Sub
                ' The table list is rebuilt so the loop below covers every current table,
                ' including ones created since the form loaded.
                GeneralFunctions.AddTableNamesAsItems(cboBoreholeTable)
                cboProjectField.Text = "Project"
                DatabaseFunctions.AddField(cboBoreholeTable.Text, "Project", "VARCHAR", True, False, False)
                ' Single quotes in the name are doubled so the name stays inside the SQL string
                ' literal, turning Pit 'A' into Pit ''A''. Rows that already hold a project keep
                ' it, because only NULL rows are set.
                ComString = "UPDATE " & cboBoreholeTable.Text & " SET " & cboBoreholeTable.Text & ".Project = '" & Replace(ProjName, "'", "''") & "' WHERE  " & cboBoreholeTable.Text & ".Project IS NULL"

                ExecuteSQL(ComString, True, False, Nothing, Nothing)

                For pTbName = 0 To cboBoreholeTable.Items.Count - 1
                    HelpMessage("Processing Table : " & cboBoreholeTable.Items(pTbName).ToString)
                    ' The borehole table is skipped because its Project field was already added
                    ' and filled above.
                    If cboBoreholeTable.Items(pTbName).ToString <> cboBoreholeTable.Text Then
                        AddProjectField(CurrentConnectionString, cboBoreholeTable.Items(pTbName).ToString, ProjName)
                        ' A table without the hole field gets an empty Project field, since no
                        ' join key exists to copy values through.
                        If CheckIfFieldExists(cboBoreholeTable.Items(pTbName).ToString, cboBoreholeField.Text) Then
                            'It also assumes that they all have a field that contains unique values - generally the collar field
                            ComString = "UPDATE " & cboBoreholeTable.Text & " INNER JOIN " & cboBoreholeTable.Items(pTbName).ToString & " ON " & cboBoreholeTable.Text & "." & cboBoreholeField.Text & " = " & cboBoreholeTable.Items(pTbName).ToString & "." & cboBoreholeField.Text & ""
                            ComString = ComString & " SET " & cboBoreholeTable.Items(pTbName).ToString & ".Project =  " & cboBoreholeTable.Text & ".Project;"
                            Debug.Print(ComString)
                            ExecuteSQL(ComString, False, True, Nothing, Nothing)
                        End If
                    End If
                Next
                MsgBox("Completed Successfully")
            End If
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try

    End Sub

    ''' <summary>
    ''' WashDataSet follows the box straight away, and SaveSettings later writes it as CoalDataSet.
    ''' The two group boxes are shown only while the option is on.
    ''' </summary>
    Private Sub chkCoalDataSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCoalDataSet.CheckedChanged
        If chkCoalDataSet.Checked = True Then
            WashDataSet = True
        Else
            WashDataSet = False
        End If
        If WashDataSet = True Then
            GroupBox3.Visible = True
            GroupBox4.Visible = True
        Else
            GroupBox3.Visible = False
            GroupBox4.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' FileName is cleared before the dialog opens; cancelling it keeps the logo path.
    ''' </summary>
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        OpenFileDialog1.Filter = "Bitmap Files (*.bmp)|*.bmp"
        OpenFileDialog1.Title = "Select Logo Bitmap File"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txLogo.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Runs for every edit of the samples table text, so the seam and raw RD field lists follow the
    ''' table currently named.
    ''' </summary>
    Private Sub cboSamplesTable_TextChanged(sender As Object, e As EventArgs) Handles cboSamplesTable.TextChanged

        'The Samples table is where the RawRD and Seam fields will be found.
        'If the table is selected correctly, the Samples table should be populated and displayed in the combo
        'when this function is run. We next need to populate the raw RD and seam combos with the field names

        Dim IniFile As IniFile
        IniFile = New IniFile(CurrentDBDefFile)

        AddFieldNamesAsItems(cboSeam, cboSamplesTable.Text)
        AddFieldNamesAsItems(cboRawRD, cboSamplesTable.Text)
        CheckComboForEntry(cboSeam, "Seam")
        CheckComboForEntry(cboRawRD, "RawRD")

    End Sub

    Private Sub cboAnalysis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAnalysis.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Refills all nine analysis field lists from the named table on every text change, then looks
    ''' up a default name in each.
    ''' </summary>
    Private Sub cboAnalysis_TextChanged(sender As Object, e As EventArgs) Handles cboAnalysis.TextChanged

        AddFieldNamesAsItems(cboWash, cboAnalysis.Text)
        AddFieldNamesAsItems(cboYield, cboAnalysis.Text)
        AddFieldNamesAsItems(cboMoisture, cboAnalysis.Text)
        AddFieldNamesAsItems(cboAsh, cboAnalysis.Text)
        AddFieldNamesAsItems(cboVolatiles, cboAnalysis.Text)
        AddFieldNamesAsItems(cboFC, cboAnalysis.Text)
        AddFieldNamesAsItems(cboSulphur, cboAnalysis.Text)
        AddFieldNamesAsItems(cboCV, cboAnalysis.Text)
        AddFieldNamesAsItems(cboPhosphorus, cboAnalysis.Text)

        CheckComboForEntry(cboSeam, "Wash")
        CheckComboForEntry(cboYield, "Yield")
        CheckComboForEntry(cboMoisture, "Moisture")
        CheckComboForEntry(cboAsh, "Ash")
        CheckComboForEntry(cboVolatiles, "Volatiles")
        CheckComboForEntry(cboFC, "FC")
        CheckComboForEntry(cboSulphur, "Sulphur")
        CheckComboForEntry(cboCV, "CV")
        CheckComboForEntry(cboPhosphorus, "Phosphorus")

    End Sub

    ''' <summary>
    ''' The lithology field list is refilled both on selection and on typed text, so it follows the
    ''' table however it is changed.
    ''' </summary>
    Private Sub cboLithTable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLithTable.SelectedIndexChanged
        AddFieldNamesAsItems(cboLithField, cboLithTable.Text)
    End Sub

    Private Sub cboLithTable_TextChanged(sender As Object, e As EventArgs) Handles cboLithTable.TextChanged
        AddFieldNamesAsItems(cboLithField, cboLithTable.Text)
    End Sub

    ''' <summary>
    ''' Each edit of the survey table name refills the depth, dip and azimuth lists. It does not put
    ''' defaults into blank combos; the Load handler does that.
    ''' </summary>
    Private Sub cboSurveyTable_TextChanged(sender As Object, e As EventArgs) Handles cboSurveyTable.TextChanged
        'The selected survey table has changed.
        'The depth, dip and azimuth fields should be populated with the fields from the survey table
        AddFieldNamesAsItems(cboSurveyDepthField, cboSurveyTable.Text)
        AddFieldNamesAsItems(cboSurveyDipField, cboSurveyTable.Text)
        AddFieldNamesAsItems(cboSurveyAzimuthField, cboSurveyTable.Text)

    End Sub

    ''' <summary>
    ''' Passes borehole table changes to ChangeCollarTableFields, which also runs during
    ''' LoadSettings when the saved table name is assigned.
    ''' </summary>
    Private Sub cboBoreholeTable_TextChanged(sender As Object, e As EventArgs) Handles cboBoreholeTable.TextChanged

        ChangeCollarTableFields()

    End Sub

    ''' <summary>
    ''' The class field list follows the class table name, and the underground class combos get no
    ''' defaults.
    ''' </summary>
    Private Sub cboUGClassTableName_TextChanged(sender As Object, e As EventArgs) Handles cboUGClassTableName.TextChanged
        AddFieldNamesAsItems(cboUGClassFieldName, cboUGClassTableName.Text)

    End Sub

    Private Sub txZoomFactor_TextChanged(sender As Object, e As EventArgs) Handles txZoomFactor.TextChanged

    End Sub

    ''' <summary>
    ''' The dialog opens at the current backups folder. Its result isn't checked, so after Cancel
    ''' SelectedPath still holds the value assigned here and the global keeps its old value. The
    ''' global changes before OK is pressed, and Cancel restores it through LoadGlobals.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        FolderBrowserDialog1.SelectedPath = DataBaseBackupsFolder

        FolderBrowserDialog1.ShowDialog()
        DataBaseBackupsFolder = FolderBrowserDialog1.SelectedPath
        txBackupsFolder.Text = DataBaseBackupsFolder
    End Sub

    ''' <summary>
    ''' The global changes at once and is saved as the strings True or False. The backup options can
    ''' be edited only while backups are enabled.
    ''' </summary>
    Private Sub chkDatabaseBackupsEnabled_CheckStateChanged(sender As Object, e As EventArgs) Handles chkDatabaseBackupsEnabled.CheckStateChanged

        If chkDatabaseBackupsEnabled.Checked = True Then
            DataBaseBackupsEnabled = "True"
            gbBackupOptions.Enabled = True
        Else
            DataBaseBackupsEnabled = "False"
            gbBackupOptions.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the backup handler for underground sampling: the string global follows the box, and
    ''' the underground group can be edited only while it is ticked.
    ''' </summary>
    Private Sub chkUGSampEnabled_CheckStateChanged(sender As Object, e As EventArgs) Handles chkUGSampEnabled.CheckStateChanged

        If chkUGSampEnabled.Checked = True Then
            UGSamplingEnabled = "True"
            gbUndergroundSampling.Enabled = True
        Else
            UGSamplingEnabled = "False"
            gbUndergroundSampling.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The limit is copied as typed with no numeric check, and SaveSettings writes this global
    ''' rather than the text box.
    ''' </summary>
    Private Sub txBackupFolderSizeLimit_TextChanged(sender As Object, e As EventArgs) Handles txBackupFolderSizeLimit.TextChanged
        DataBaseBackupsFolderSizeLimit = txBackupFolderSizeLimit.Text
    End Sub

    ''' <summary>
    ''' Opens the backup help topic when the pointer enters the backup options group.
    ''' </summary>
    Private Sub gbBackupOptions_MouseEnter(sender As Object, e As EventArgs) Handles gbBackupOptions.MouseEnter
        modHelp.ShowHelpTopic("Database Backup")
    End Sub

    Private Sub GroupBox9_Enter(sender As Object, e As EventArgs) Handles GroupBox9.Enter

    End Sub
End Class
