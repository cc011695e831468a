<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TreeNodeImageList As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FoldersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseExplorer))
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TreeNodeImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FoldersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntervalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.TreeView = New System.Windows.Forms.TreeView()
        Me.cmsTables = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteTableToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewTableInMSAccessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAddBorehole = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbImportAssayResults = New System.Windows.Forms.ToolStripButton()
        Me.butFlagValidationErrors = New System.Windows.Forms.ToolStripButton()
        Me.cmsBoreholes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidateBoreholeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddFieldTextAsTooltipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportBoreholeToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowBoreholeOnMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowBoreholeIn3DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataFromCSVFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoreholeFromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssayResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoreholeCoreImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoreBoxImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableTocsvToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoreholeToBXFFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectTablesTocsvToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CsvToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelXLSOrXLSXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelXLXSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesurveyAndExportTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddBoreholeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindBoreholeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindSampleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.MapWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidationToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidateDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidationRulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntervalTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointMeasurementTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaterMonitoringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XYZPointTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.DensityTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsGeotechnicalTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.StructureTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoreRecoveryTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssayResultsTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SamplingTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoreBoxPhotographsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoreStripImagesTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.SubmittedControlsTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubmittedDuplicatesTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandardsTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubmittedBatchesTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SectionsTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentsTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.CoalWashDataTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefaultProximateNamalysisTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddFieldToTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFieldFromTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameFieldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddProjectFieldToDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddTrackingFieldsToTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddDefaultRockCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAddBorehole = New System.Windows.Forms.ToolStripMenuItem()
        Me.stmiRenameBorehole = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDeleteBorehole = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunSQLStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunSavedSQLStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.MaintenanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepairIndexesAndKeysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameProjectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateProjectsFromFieldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UtilitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintBoreholeLogsFromListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateMaxDepthFieldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculateDipDirectionFromAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculatorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DMSToDegreesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoreSampleMassToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeriodicTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TernaryDiagramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssaysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MatchAssayResultsToSamplesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateFolderStructureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportFolderStructureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoggingCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompundLoggingCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataReToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectDataSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataQueriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListUniqueEntriesInAFieldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListMissingEntriesInATableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConcatenateFieldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindAndReplaceEntriesInATableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompositingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateCompositesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.IToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchedulungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InitialiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenSchedulerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCoalCompositing = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormaliseProxFractionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompositeProxFractionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculateWashProductsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsProjects = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ValidateProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.RenameProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSVToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.XLSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XLSXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsGraphicalLog = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CreateNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyLogFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.cmsBoreholeTables = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.iExportToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsAssays = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FindSampleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MatchAssayResultsToSamplesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsBatches = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewBatchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteBatchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintBatchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.cmsDocuments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddNewImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsStandards = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DatasheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CumulativeDeviationFramAssayMeanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CumulativeDeviationFromAssayMeanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDuplicates = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DataSheetToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.XYGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HARDGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QQGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrecisionGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsWashFractions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DatasheetToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmsDataGroup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConfigureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer.ContentPanel.SuspendLayout()
        Me.ToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.cmsTables.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.cmsBoreholes.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.cmsProjects.SuspendLayout()
        Me.cmsGraphicalLog.SuspendLayout()
        Me.cmsBoreholeTables.SuspendLayout()
        Me.cmsAssays.SuspendLayout()
        Me.cmsBatches.SuspendLayout()
        Me.cmsDocuments.SuspendLayout()
        Me.cmsStandards.SuspendLayout()
        Me.cmsDuplicates.SuspendLayout()
        Me.cmsWashFractions.SuspendLayout()
        Me.cmsDataGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(38, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'TreeNodeImageList
        '
        Me.TreeNodeImageList.ImageStream = CType(resources.GetObject("TreeNodeImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.TreeNodeImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.TreeNodeImageList.Images.SetKeyName(0, "ClosedFolder")
        Me.TreeNodeImageList.Images.SetKeyName(1, "OpenFolder")
        Me.TreeNodeImageList.Images.SetKeyName(2, "datasheetblank2.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(3, "intervals.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(4, "Boreholes.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(5, "BoreholeInvalid.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(6, "Borehole.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(7, "BoreholeValid.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(8, "Graphical Log.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(9, "depth.bmp")
        Me.TreeNodeImageList.Images.SetKeyName(10, "Surpac_red16.gif")
        Me.TreeNodeImageList.Images.SetKeyName(11, "Documents.ico")
        Me.TreeNodeImageList.Images.SetKeyName(12, "Beaker.ICO")
        Me.TreeNodeImageList.Images.SetKeyName(13, "Chemistry.ico")
        Me.TreeNodeImageList.Images.SetKeyName(14, "Atom.ico")
        Me.TreeNodeImageList.Images.SetKeyName(15, "AcroRd32_18683.ico")
        Me.TreeNodeImageList.Images.SetKeyName(16, "WINWORD_1.ico")
        Me.TreeNodeImageList.Images.SetKeyName(17, "EXCEL_257.ico")
        Me.TreeNodeImageList.Images.SetKeyName(18, "iexplore_1_32528.ico")
        Me.TreeNodeImageList.Images.SetKeyName(19, "WINZIP32_2.ico")
        Me.TreeNodeImageList.Images.SetKeyName(20, "wmm2res_471.ico")
        Me.TreeNodeImageList.Images.SetKeyName(21, "EXEWZ_1.ico")
        Me.TreeNodeImageList.Images.SetKeyName(22, "ConTEXT_ICO_NEW_FILE.ico")
        Me.TreeNodeImageList.Images.SetKeyName(23, "ARTGALRY_128.ico")
        Me.TreeNodeImageList.Images.SetKeyName(24, "MSACCESS_256.ico")
        Me.TreeNodeImageList.Images.SetKeyName(25, "docx (1).ico")
        Me.TreeNodeImageList.Images.SetKeyName(26, "xlsx (1).ico")
        Me.TreeNodeImageList.Images.SetKeyName(27, "pptx (1).ico")
        Me.TreeNodeImageList.Images.SetKeyName(28, "clock.png")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator4, Me.ToolStripSeparator5, Me.SelectAllToolStripMenuItem})
        Me.EditToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.EditToolStripMenuItem.MergeIndex = 1
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(161, 6)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(161, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select &All"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem, Me.FoldersToolStripMenuItem, Me.ToolStripSeparator1, Me.RefreshToolStripMenuItem})
        Me.ViewToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ViewToolStripMenuItem.MergeIndex = 2
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.ToolBarToolStripMenuItem.Text = "&Toolbar"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.StatusBarToolStripMenuItem.Text = "&Status Bar"
        '
        'FoldersToolStripMenuItem
        '
        Me.FoldersToolStripMenuItem.Checked = True
        Me.FoldersToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FoldersToolStripMenuItem.Name = "FoldersToolStripMenuItem"
        Me.FoldersToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.FoldersToolStripMenuItem.Text = "&Folders"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(123, 6)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValidationToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ToolsToolStripMenuItem.MergeIndex = 3
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'ValidationToolStripMenuItem
        '
        Me.ValidationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IntervalsToolStripMenuItem})
        Me.ValidationToolStripMenuItem.Name = "ValidationToolStripMenuItem"
        Me.ValidationToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.ValidationToolStripMenuItem.Text = "Validation"
        '
        'IntervalsToolStripMenuItem
        '
        Me.IntervalsToolStripMenuItem.Name = "IntervalsToolStripMenuItem"
        Me.IntervalsToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.IntervalsToolStripMenuItem.Text = "Intervals"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'ToolStripContainer
        '
        '
        'ToolStripContainer.BottomToolStripPanel
        '
        Me.ToolStripContainer.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        '
        'ToolStripContainer.ContentPanel
        '
        Me.ToolStripContainer.ContentPanel.Controls.Add(Me.SplitContainer)
        Me.ToolStripContainer.ContentPanel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ToolStripContainer.ContentPanel.Size = New System.Drawing.Size(739, 883)
        Me.ToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ToolStripContainer.Name = "ToolStripContainer"
        Me.ToolStripContainer.Size = New System.Drawing.Size(739, 932)
        Me.ToolStripContainer.TabIndex = 7
        Me.ToolStripContainer.Text = "ToolStripContainer1"
        '
        'ToolStripContainer.TopToolStripPanel
        '
        Me.ToolStripContainer.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(739, 22)
        Me.StatusStrip1.TabIndex = 0
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(500, 16)
        Me.ToolStripProgressBar1.Step = 1
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(104, 17)
        Me.ToolStripStatusLabel2.Text = "Queries to process"
        Me.ToolStripStatusLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.TreeView)
        Me.SplitContainer.Panel2Collapsed = True
        Me.SplitContainer.Size = New System.Drawing.Size(739, 883)
        Me.SplitContainer.SplitterDistance = 287
        Me.SplitContainer.TabIndex = 0
        Me.SplitContainer.Text = "SplitContainer1"
        '
        'TreeView
        '
        Me.TreeView.ContextMenuStrip = Me.cmsTables
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.ImageIndex = 0
        Me.TreeView.ImageList = Me.TreeNodeImageList
        Me.TreeView.Location = New System.Drawing.Point(0, 0)
        Me.TreeView.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.SelectedImageIndex = 1
        Me.TreeView.ShowLines = False
        Me.TreeView.ShowNodeToolTips = True
        Me.TreeView.Size = New System.Drawing.Size(739, 883)
        Me.TreeView.TabIndex = 0
        '
        'cmsTables
        '
        Me.cmsTables.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsTables.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.DeleteTableToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ViewTableInMSAccessToolStripMenuItem})
        Me.cmsTables.Name = "cmsTables"
        Me.cmsTables.Size = New System.Drawing.Size(203, 108)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(202, 26)
        Me.ToolStripMenuItem1.Text = "Hide Table"
        '
        'DeleteTableToolStripMenuItem1
        '
        Me.DeleteTableToolStripMenuItem1.Name = "DeleteTableToolStripMenuItem1"
        Me.DeleteTableToolStripMenuItem1.Size = New System.Drawing.Size(202, 26)
        Me.DeleteTableToolStripMenuItem1.Text = "Delete Table"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(202, 26)
        Me.ToolStripMenuItem2.Text = "Show All Tables"
        '
        'ViewTableInMSAccessToolStripMenuItem
        '
        Me.ViewTableInMSAccessToolStripMenuItem.Image = My.Resources.Resources.MSACCESS_256
        Me.ViewTableInMSAccessToolStripMenuItem.Name = "ViewTableInMSAccessToolStripMenuItem"
        Me.ViewTableInMSAccessToolStripMenuItem.Size = New System.Drawing.Size(202, 26)
        Me.ViewTableInMSAccessToolStripMenuItem.Text = "View Table in MSAccess"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowItemReorder = True
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator2, Me.tsbAddBorehole, Me.ToolStripSeparator13, Me.ToolStripButton2, Me.ToolStripSeparator15, Me.tsbImportAssayResults, Me.butFlagValidationErrors})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(150, 27)
        Me.ToolStrip1.TabIndex = 9
        Me.ToolStrip1.Text = "Database Explorer"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton1.Text = "Find"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'tsbAddBorehole
        '
        Me.tsbAddBorehole.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddBorehole.Image = CType(resources.GetObject("tsbAddBorehole.Image"), System.Drawing.Image)
        Me.tsbAddBorehole.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbAddBorehole.Name = "tsbAddBorehole"
        Me.tsbAddBorehole.Size = New System.Drawing.Size(24, 24)
        Me.tsbAddBorehole.Text = "Add Borehole"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton2.Text = "Refresh Boreholes"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 27)
        '
        'tsbImportAssayResults
        '
        Me.tsbImportAssayResults.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImportAssayResults.Image = CType(resources.GetObject("tsbImportAssayResults.Image"), System.Drawing.Image)
        Me.tsbImportAssayResults.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsbImportAssayResults.Name = "tsbImportAssayResults"
        Me.tsbImportAssayResults.Size = New System.Drawing.Size(24, 24)
        Me.tsbImportAssayResults.Text = "Import Assay Results"
        '
        'butFlagValidationErrors
        '
        Me.butFlagValidationErrors.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butFlagValidationErrors.Image = CType(resources.GetObject("butFlagValidationErrors.Image"), System.Drawing.Image)
        Me.butFlagValidationErrors.ImageTransparentColor = System.Drawing.Color.White
        Me.butFlagValidationErrors.Name = "butFlagValidationErrors"
        Me.butFlagValidationErrors.Size = New System.Drawing.Size(24, 24)
        Me.butFlagValidationErrors.Text = "ToolStripButton3"
        Me.butFlagValidationErrors.ToolTipText = "Flag Boreholes with Validation Errors"
        '
        'cmsBoreholes
        '
        Me.cmsBoreholes.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsBoreholes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ValidateBoreholeToolStripMenuItem, Me.ToolStripMenuItem5, Me.ToolStripSeparator14, Me.AddFieldTextAsTooltipToolStripMenuItem, Me.ToolStripSeparator3, Me.ExportBoreholeToFileToolStripMenuItem, Me.ToolStripSeparator18, Me.ShowBoreholeOnMapToolStripMenuItem, Me.ShowBoreholeIn3DToolStripMenuItem})
        Me.cmsBoreholes.Name = "cmsBoreholes"
        Me.cmsBoreholes.Size = New System.Drawing.Size(206, 230)
        Me.cmsBoreholes.Text = "Edit"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Image = My.Resources.Resources.BoreholeAdd1
        Me.ToolStripMenuItem3.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem3.MergeIndex = 2
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(205, 26)
        Me.ToolStripMenuItem3.Text = "Add Borehole"
        Me.ToolStripMenuItem3.ToolTipText = "Add a new borehole to the database"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Image = My.Resources.Resources.Boreholerename
        Me.ToolStripMenuItem4.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem4.MergeIndex = 2
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(205, 26)
        Me.ToolStripMenuItem4.Text = "Rename Borehole"
        Me.ToolStripMenuItem4.ToolTipText = "Rename an existing borehole"
        '
        'ValidateBoreholeToolStripMenuItem
        '
        Me.ValidateBoreholeToolStripMenuItem.Image = My.Resources.Resources.BoreholeValid1
        Me.ValidateBoreholeToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ValidateBoreholeToolStripMenuItem.Name = "ValidateBoreholeToolStripMenuItem"
        Me.ValidateBoreholeToolStripMenuItem.Size = New System.Drawing.Size(205, 26)
        Me.ValidateBoreholeToolStripMenuItem.Text = "Validate Borehole"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Image = My.Resources.Resources.DELETE
        Me.ToolStripMenuItem5.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem5.MergeIndex = 2
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(205, 26)
        Me.ToolStripMenuItem5.Text = "Delete Borehole"
        Me.ToolStripMenuItem5.ToolTipText = "Permanantly delete a borehole from the database. USE WITH CAUTION!"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(202, 6)
        '
        'AddFieldTextAsTooltipToolStripMenuItem
        '
        Me.AddFieldTextAsTooltipToolStripMenuItem.Image = My.Resources.Resources.tooltip
        Me.AddFieldTextAsTooltipToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.AddFieldTextAsTooltipToolStripMenuItem.Name = "AddFieldTextAsTooltipToolStripMenuItem"
        Me.AddFieldTextAsTooltipToolStripMenuItem.Size = New System.Drawing.Size(205, 26)
        Me.AddFieldTextAsTooltipToolStripMenuItem.Text = "Add Field Text as Tooltip"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(202, 6)
        '
        'ExportBoreholeToFileToolStripMenuItem
        '
        Me.ExportBoreholeToFileToolStripMenuItem.Image = My.Resources.Resources.ExportData
        Me.ExportBoreholeToFileToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ExportBoreholeToFileToolStripMenuItem.Name = "ExportBoreholeToFileToolStripMenuItem"
        Me.ExportBoreholeToFileToolStripMenuItem.Size = New System.Drawing.Size(205, 26)
        Me.ExportBoreholeToFileToolStripMenuItem.Text = "Export Borehole to File"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(202, 6)
        '
        'ShowBoreholeOnMapToolStripMenuItem
        '
        Me.ShowBoreholeOnMapToolStripMenuItem.Image = My.Resources.Resources._2DGrid
        Me.ShowBoreholeOnMapToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ShowBoreholeOnMapToolStripMenuItem.Name = "ShowBoreholeOnMapToolStripMenuItem"
        Me.ShowBoreholeOnMapToolStripMenuItem.Size = New System.Drawing.Size(205, 26)
        Me.ShowBoreholeOnMapToolStripMenuItem.Text = "Show Borehole on Plan"
        '
        'ShowBoreholeIn3DToolStripMenuItem
        '
        Me.ShowBoreholeIn3DToolStripMenuItem.Image = CType(resources.GetObject("ShowBoreholeIn3DToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ShowBoreholeIn3DToolStripMenuItem.Name = "ShowBoreholeIn3DToolStripMenuItem"
        Me.ShowBoreholeIn3DToolStripMenuItem.Size = New System.Drawing.Size(205, 26)
        Me.ShowBoreholeIn3DToolStripMenuItem.Text = "Show Borehole in 3D"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem1, Me.ViewToolStripMenuItem1, Me.ToolsToolStripMenuItem1, Me.UserTablesToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.DataQueriesToolStripMenuItem, Me.CompositingToolStripMenuItem, Me.SchedulungToolStripMenuItem, Me.mnuCoalCompositing})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(6, 1, 0, 1)
        Me.MenuStrip1.ShowItemToolTips = True
        Me.MenuStrip1.Size = New System.Drawing.Size(739, 24)
        Me.MenuStrip1.TabIndex = 8
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportToolStripMenuItem, Me.ExportToolStripMenuItem, Me.ToolStripSeparator10, Me.PrintSetupToolStripMenuItem, Me.ToolStripSeparator17, Me.CloseDatabaseToolStripMenuItem, Me.ToolStripSeparator9, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Replace
        Me.FileToolStripMenuItem.MergeIndex = 1
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 22)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataFromCSVFileToolStripMenuItem, Me.BoreholeFromFileToolStripMenuItem, Me.AssayResultsToolStripMenuItem, Me.BoreholeCoreImagesToolStripMenuItem, Me.CoreBoxImagesToolStripMenuItem})
        Me.ImportToolStripMenuItem.Image = CType(resources.GetObject("ImportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'DataFromCSVFileToolStripMenuItem
        '
        Me.DataFromCSVFileToolStripMenuItem.Image = CType(resources.GetObject("DataFromCSVFileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DataFromCSVFileToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.DataFromCSVFileToolStripMenuItem.Name = "DataFromCSVFileToolStripMenuItem"
        Me.DataFromCSVFileToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.DataFromCSVFileToolStripMenuItem.Text = "Data From File"
        '
        'BoreholeFromFileToolStripMenuItem
        '
        Me.BoreholeFromFileToolStripMenuItem.Image = My.Resources.Resources.Borehole
        Me.BoreholeFromFileToolStripMenuItem.Name = "BoreholeFromFileToolStripMenuItem"
        Me.BoreholeFromFileToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.BoreholeFromFileToolStripMenuItem.Text = "Borehole From File"
        '
        'AssayResultsToolStripMenuItem
        '
        Me.AssayResultsToolStripMenuItem.Image = CType(resources.GetObject("AssayResultsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AssayResultsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.AssayResultsToolStripMenuItem.Name = "AssayResultsToolStripMenuItem"
        Me.AssayResultsToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.AssayResultsToolStripMenuItem.Text = "Assay Results"
        '
        'BoreholeCoreImagesToolStripMenuItem
        '
        Me.BoreholeCoreImagesToolStripMenuItem.Image = My.Resources.Resources.MM54_box_B_HW
        Me.BoreholeCoreImagesToolStripMenuItem.Name = "BoreholeCoreImagesToolStripMenuItem"
        Me.BoreholeCoreImagesToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.BoreholeCoreImagesToolStripMenuItem.Text = "Downhole Images"
        '
        'CoreBoxImagesToolStripMenuItem
        '
        Me.CoreBoxImagesToolStripMenuItem.Image = CType(resources.GetObject("CoreBoxImagesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CoreBoxImagesToolStripMenuItem.Name = "CoreBoxImagesToolStripMenuItem"
        Me.CoreBoxImagesToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.CoreBoxImagesToolStripMenuItem.Text = "Core Box Images"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TableTocsvToolStripMenuItem, Me.BoreholeToBXFFormatToolStripMenuItem, Me.ProjectTablesTocsvToolStripMenuItem, Me.DesurveyAndExportTablesToolStripMenuItem, Me.mnuCopyDatabase})
        Me.ExportToolStripMenuItem.Image = CType(resources.GetObject("ExportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'TableTocsvToolStripMenuItem
        '
        Me.TableTocsvToolStripMenuItem.Name = "TableTocsvToolStripMenuItem"
        Me.TableTocsvToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.TableTocsvToolStripMenuItem.Text = "Export Table to Spreadsheet"
        '
        'BoreholeToBXFFormatToolStripMenuItem
        '
        Me.BoreholeToBXFFormatToolStripMenuItem.Name = "BoreholeToBXFFormatToolStripMenuItem"
        Me.BoreholeToBXFFormatToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.BoreholeToBXFFormatToolStripMenuItem.Text = "Borehole to .BXF Format"
        '
        'ProjectTablesTocsvToolStripMenuItem
        '
        Me.ProjectTablesTocsvToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CsvToolStripMenuItem, Me.ExcelXLSOrXLSXToolStripMenuItem, Me.ExcelXLXSToolStripMenuItem})
        Me.ProjectTablesTocsvToolStripMenuItem.Name = "ProjectTablesTocsvToolStripMenuItem"
        Me.ProjectTablesTocsvToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ProjectTablesTocsvToolStripMenuItem.Text = "Project Tables to Spreadsheet"
        '
        'CsvToolStripMenuItem
        '
        Me.CsvToolStripMenuItem.Name = "CsvToolStripMenuItem"
        Me.CsvToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.CsvToolStripMenuItem.Text = "Text (CSV)"
        '
        'ExcelXLSOrXLSXToolStripMenuItem
        '
        Me.ExcelXLSOrXLSXToolStripMenuItem.Name = "ExcelXLSOrXLSXToolStripMenuItem"
        Me.ExcelXLSOrXLSXToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ExcelXLSOrXLSXToolStripMenuItem.Text = "Excel (XLS)"
        '
        'ExcelXLXSToolStripMenuItem
        '
        Me.ExcelXLXSToolStripMenuItem.Name = "ExcelXLXSToolStripMenuItem"
        Me.ExcelXLXSToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ExcelXLXSToolStripMenuItem.Text = "Excel (XLXS)"
        '
        'DesurveyAndExportTablesToolStripMenuItem
        '
        Me.DesurveyAndExportTablesToolStripMenuItem.Name = "DesurveyAndExportTablesToolStripMenuItem"
        Me.DesurveyAndExportTablesToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.DesurveyAndExportTablesToolStripMenuItem.Text = "Desurvey and Export Tables"
        '
        'mnuCopyDatabase
        '
        Me.mnuCopyDatabase.Name = "mnuCopyDatabase"
        Me.mnuCopyDatabase.Size = New System.Drawing.Size(227, 22)
        Me.mnuCopyDatabase.Text = "Copy Database"
        Me.mnuCopyDatabase.Visible = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(151, 6)
        '
        'PrintSetupToolStripMenuItem
        '
        Me.PrintSetupToolStripMenuItem.Image = CType(resources.GetObject("PrintSetupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintSetupToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.PrintSetupToolStripMenuItem.Name = "PrintSetupToolStripMenuItem"
        Me.PrintSetupToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PrintSetupToolStripMenuItem.Text = "Print Setup"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(151, 6)
        '
        'CloseDatabaseToolStripMenuItem
        '
        Me.CloseDatabaseToolStripMenuItem.Name = "CloseDatabaseToolStripMenuItem"
        Me.CloseDatabaseToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.CloseDatabaseToolStripMenuItem.Text = "Close Database"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(151, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ExitToolStripMenuItem.Text = "Exit "
        '
        'EditToolStripMenuItem1
        '
        Me.EditToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddBoreholeToolStripMenuItem, Me.FindBoreholeToolStripMenuItem, Me.FindSampleToolStripMenuItem1})
        Me.EditToolStripMenuItem1.MergeAction = System.Windows.Forms.MergeAction.Replace
        Me.EditToolStripMenuItem1.MergeIndex = 2
        Me.EditToolStripMenuItem1.Name = "EditToolStripMenuItem1"
        Me.EditToolStripMenuItem1.Size = New System.Drawing.Size(39, 22)
        Me.EditToolStripMenuItem1.Text = "Edit"
        '
        'AddBoreholeToolStripMenuItem
        '
        Me.AddBoreholeToolStripMenuItem.Image = My.Resources.Resources.BoreholeAdd1
        Me.AddBoreholeToolStripMenuItem.Name = "AddBoreholeToolStripMenuItem"
        Me.AddBoreholeToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AddBoreholeToolStripMenuItem.Text = "Add Borehole"
        '
        'FindBoreholeToolStripMenuItem
        '
        Me.FindBoreholeToolStripMenuItem.Image = CType(resources.GetObject("FindBoreholeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FindBoreholeToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.FindBoreholeToolStripMenuItem.Name = "FindBoreholeToolStripMenuItem"
        Me.FindBoreholeToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.FindBoreholeToolStripMenuItem.Text = "Find Borehole"
        '
        'FindSampleToolStripMenuItem1
        '
        Me.FindSampleToolStripMenuItem1.Image = My.Resources.Resources.binoculars
        Me.FindSampleToolStripMenuItem1.Name = "FindSampleToolStripMenuItem1"
        Me.FindSampleToolStripMenuItem1.Size = New System.Drawing.Size(147, 22)
        Me.FindSampleToolStripMenuItem1.Text = "Find Sample"
        '
        'ViewToolStripMenuItem1
        '
        Me.ViewToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator23, Me.MapWindowToolStripMenuItem, Me.DWindowToolStripMenuItem, Me.GanToolStripMenuItem})
        Me.ViewToolStripMenuItem1.MergeAction = System.Windows.Forms.MergeAction.Replace
        Me.ViewToolStripMenuItem1.MergeIndex = 3
        Me.ViewToolStripMenuItem1.Name = "ViewToolStripMenuItem1"
        Me.ViewToolStripMenuItem1.Size = New System.Drawing.Size(44, 22)
        Me.ViewToolStripMenuItem1.Text = "View"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(142, 6)
        '
        'MapWindowToolStripMenuItem
        '
        Me.MapWindowToolStripMenuItem.Image = CType(resources.GetObject("MapWindowToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MapWindowToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Blue
        Me.MapWindowToolStripMenuItem.Name = "MapWindowToolStripMenuItem"
        Me.MapWindowToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.MapWindowToolStripMenuItem.Text = "Map Window"
        '
        'DWindowToolStripMenuItem
        '
        Me.DWindowToolStripMenuItem.Image = CType(resources.GetObject("DWindowToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DWindowToolStripMenuItem.Name = "DWindowToolStripMenuItem"
        Me.DWindowToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.DWindowToolStripMenuItem.Text = "3D Viewer"
        Me.DWindowToolStripMenuItem.Visible = False
        '
        'GanToolStripMenuItem
        '
        Me.GanToolStripMenuItem.Image = CType(resources.GetObject("GanToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GanToolStripMenuItem.Name = "GanToolStripMenuItem"
        Me.GanToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.GanToolStripMenuItem.Text = "Gantt Chart"
        '
        'ToolsToolStripMenuItem1
        '
        Me.ToolsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValidationToolStripMenuItem1, Me.DatabaseToolStripMenuItem, Me.ProjectsToolStripMenuItem, Me.UtilitiesToolStripMenuItem, Me.CalculatorsToolStripMenuItem, Me.AssaysToolStripMenuItem, Me.FileToolsToolStripMenuItem, Me.ToolStripSeparator21, Me.OptionsToolStripMenuItem1})
        Me.ToolsToolStripMenuItem1.MergeAction = System.Windows.Forms.MergeAction.Replace
        Me.ToolsToolStripMenuItem1.MergeIndex = 4
        Me.ToolsToolStripMenuItem1.Name = "ToolsToolStripMenuItem1"
        Me.ToolsToolStripMenuItem1.Size = New System.Drawing.Size(46, 22)
        Me.ToolsToolStripMenuItem1.Text = "Tools"
        '
        'ValidationToolStripMenuItem1
        '
        Me.ValidationToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValidateDatabaseToolStripMenuItem, Me.ValidationRulesToolStripMenuItem})
        Me.ValidationToolStripMenuItem1.Image = CType(resources.GetObject("ValidationToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ValidationToolStripMenuItem1.Name = "ValidationToolStripMenuItem1"
        Me.ValidationToolStripMenuItem1.Size = New System.Drawing.Size(184, 26)
        Me.ValidationToolStripMenuItem1.Text = "Validation"
        '
        'ValidateDatabaseToolStripMenuItem
        '
        Me.ValidateDatabaseToolStripMenuItem.Image = CType(resources.GetObject("ValidateDatabaseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ValidateDatabaseToolStripMenuItem.Name = "ValidateDatabaseToolStripMenuItem"
        Me.ValidateDatabaseToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.ValidateDatabaseToolStripMenuItem.Text = "Validate Database"
        '
        'ValidationRulesToolStripMenuItem
        '
        Me.ValidationRulesToolStripMenuItem.Enabled = False
        Me.ValidationRulesToolStripMenuItem.Name = "ValidationRulesToolStripMenuItem"
        Me.ValidationRulesToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.ValidationRulesToolStripMenuItem.Text = "Validation Rules"
        '
        'DatabaseToolStripMenuItem
        '
        Me.DatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTableToolStripMenuItem, Me.DeleteTableToolStripMenuItem, Me.RenameTableToolStripMenuItem, Me.ToolStripSeparator11, Me.AddFieldToTableToolStripMenuItem, Me.DeleteFieldFromTableToolStripMenuItem, Me.RenameFieldToolStripMenuItem, Me.ToolStripSeparator20, Me.AddProjectFieldToDatabaseToolStripMenuItem, Me.AddTrackingFieldsToTableToolStripMenuItem, Me.ToolStripSeparator12, Me.AddDefaultRockCodesToolStripMenuItem, Me.ToolStripSeparator19, Me.tsmiAddBorehole, Me.stmiRenameBorehole, Me.tsmiDeleteBorehole, Me.ToolStripSeparator16, Me.RunSQLStatementToolStripMenuItem, Me.RunSavedSQLStatementToolStripMenuItem, Me.ToolStripSeparator25, Me.MaintenanceToolStripMenuItem})
        Me.DatabaseToolStripMenuItem.Image = CType(resources.GetObject("DatabaseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatabaseToolStripMenuItem.Name = "DatabaseToolStripMenuItem"
        Me.DatabaseToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.DatabaseToolStripMenuItem.Text = "Database"
        '
        'NewTableToolStripMenuItem
        '
        Me.NewTableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FromTemplateToolStripMenuItem})
        Me.NewTableToolStripMenuItem.Name = "NewTableToolStripMenuItem"
        Me.NewTableToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.NewTableToolStripMenuItem.Text = "New Table"
        '
        'FromTemplateToolStripMenuItem
        '
        Me.FromTemplateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IntervalTableToolStripMenuItem, Me.PointMeasurementTableToolStripMenuItem, Me.WaterMonitoringToolStripMenuItem, Me.XYZPointTableToolStripMenuItem, Me.ToolStripSeparator26, Me.DensityTableToolStripMenuItem, Me.tsGeotechnicalTable, Me.StructureTableToolStripMenuItem, Me.CoreRecoveryTableToolStripMenuItem, Me.AssayResultsTableToolStripMenuItem, Me.SamplingTableToolStripMenuItem, Me.CoreBoxPhotographsToolStripMenuItem, Me.CoreStripImagesTableToolStripMenuItem, Me.ToolStripSeparator27, Me.SubmittedControlsTableToolStripMenuItem, Me.SubmittedDuplicatesTableToolStripMenuItem, Me.StandardsTableToolStripMenuItem, Me.SubmittedBatchesTableToolStripMenuItem, Me.SectionsTableToolStripMenuItem, Me.DocumentsTableToolStripMenuItem, Me.ToolStripSeparator28, Me.CoalWashDataTablesToolStripMenuItem, Me.DefaultProximateNamalysisTableToolStripMenuItem})
        Me.FromTemplateToolStripMenuItem.Name = "FromTemplateToolStripMenuItem"
        Me.FromTemplateToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.FromTemplateToolStripMenuItem.Text = "From Template"
        '
        'IntervalTableToolStripMenuItem
        '
        Me.IntervalTableToolStripMenuItem.Name = "IntervalTableToolStripMenuItem"
        Me.IntervalTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.IntervalTableToolStripMenuItem.Text = "Interval Table"
        '
        'PointMeasurementTableToolStripMenuItem
        '
        Me.PointMeasurementTableToolStripMenuItem.Name = "PointMeasurementTableToolStripMenuItem"
        Me.PointMeasurementTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.PointMeasurementTableToolStripMenuItem.Text = "Point Measurement Table"
        '
        'WaterMonitoringToolStripMenuItem
        '
        Me.WaterMonitoringToolStripMenuItem.Name = "WaterMonitoringToolStripMenuItem"
        Me.WaterMonitoringToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.WaterMonitoringToolStripMenuItem.Text = "Time Dependent Data Table"
        '
        'XYZPointTableToolStripMenuItem
        '
        Me.XYZPointTableToolStripMenuItem.Name = "XYZPointTableToolStripMenuItem"
        Me.XYZPointTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.XYZPointTableToolStripMenuItem.Text = "XYZ Point Table"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(242, 6)
        '
        'DensityTableToolStripMenuItem
        '
        Me.DensityTableToolStripMenuItem.Name = "DensityTableToolStripMenuItem"
        Me.DensityTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.DensityTableToolStripMenuItem.Text = "Density Table"
        '
        'tsGeotechnicalTable
        '
        Me.tsGeotechnicalTable.Name = "tsGeotechnicalTable"
        Me.tsGeotechnicalTable.Size = New System.Drawing.Size(245, 22)
        Me.tsGeotechnicalTable.Text = "Geotechnical Table"
        '
        'StructureTableToolStripMenuItem
        '
        Me.StructureTableToolStripMenuItem.Name = "StructureTableToolStripMenuItem"
        Me.StructureTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.StructureTableToolStripMenuItem.Text = "Structure Table"
        '
        'CoreRecoveryTableToolStripMenuItem
        '
        Me.CoreRecoveryTableToolStripMenuItem.Name = "CoreRecoveryTableToolStripMenuItem"
        Me.CoreRecoveryTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.CoreRecoveryTableToolStripMenuItem.Text = "Core Recovery Table"
        '
        'AssayResultsTableToolStripMenuItem
        '
        Me.AssayResultsTableToolStripMenuItem.Name = "AssayResultsTableToolStripMenuItem"
        Me.AssayResultsTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.AssayResultsTableToolStripMenuItem.Text = "Assay Results Table"
        '
        'SamplingTableToolStripMenuItem
        '
        Me.SamplingTableToolStripMenuItem.Name = "SamplingTableToolStripMenuItem"
        Me.SamplingTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SamplingTableToolStripMenuItem.Text = "Sampling Table"
        '
        'CoreBoxPhotographsToolStripMenuItem
        '
        Me.CoreBoxPhotographsToolStripMenuItem.Name = "CoreBoxPhotographsToolStripMenuItem"
        Me.CoreBoxPhotographsToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.CoreBoxPhotographsToolStripMenuItem.Text = "Core Box Photographs"
        '
        'CoreStripImagesTableToolStripMenuItem
        '
        Me.CoreStripImagesTableToolStripMenuItem.Name = "CoreStripImagesTableToolStripMenuItem"
        Me.CoreStripImagesTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.CoreStripImagesTableToolStripMenuItem.Text = "Down Hole Images Table"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(242, 6)
        '
        'SubmittedControlsTableToolStripMenuItem
        '
        Me.SubmittedControlsTableToolStripMenuItem.Name = "SubmittedControlsTableToolStripMenuItem"
        Me.SubmittedControlsTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SubmittedControlsTableToolStripMenuItem.Text = "Submitted Controls Table"
        '
        'SubmittedDuplicatesTableToolStripMenuItem
        '
        Me.SubmittedDuplicatesTableToolStripMenuItem.Name = "SubmittedDuplicatesTableToolStripMenuItem"
        Me.SubmittedDuplicatesTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SubmittedDuplicatesTableToolStripMenuItem.Text = "Submitted Duplicates Table"
        '
        'StandardsTableToolStripMenuItem
        '
        Me.StandardsTableToolStripMenuItem.Name = "StandardsTableToolStripMenuItem"
        Me.StandardsTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.StandardsTableToolStripMenuItem.Text = "Standards Table"
        '
        'SubmittedBatchesTableToolStripMenuItem
        '
        Me.SubmittedBatchesTableToolStripMenuItem.Name = "SubmittedBatchesTableToolStripMenuItem"
        Me.SubmittedBatchesTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SubmittedBatchesTableToolStripMenuItem.Text = "Submitted Batches Table"
        '
        'SectionsTableToolStripMenuItem
        '
        Me.SectionsTableToolStripMenuItem.Name = "SectionsTableToolStripMenuItem"
        Me.SectionsTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SectionsTableToolStripMenuItem.Text = "Sections Table"
        '
        'DocumentsTableToolStripMenuItem
        '
        Me.DocumentsTableToolStripMenuItem.Name = "DocumentsTableToolStripMenuItem"
        Me.DocumentsTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.DocumentsTableToolStripMenuItem.Text = "Document Table"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(242, 6)
        '
        'CoalWashDataTablesToolStripMenuItem
        '
        Me.CoalWashDataTablesToolStripMenuItem.Name = "CoalWashDataTablesToolStripMenuItem"
        Me.CoalWashDataTablesToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.CoalWashDataTablesToolStripMenuItem.Text = "Coal Wash Data Tables"
        '
        'DefaultProximateNamalysisTableToolStripMenuItem
        '
        Me.DefaultProximateNamalysisTableToolStripMenuItem.Name = "DefaultProximateNamalysisTableToolStripMenuItem"
        Me.DefaultProximateNamalysisTableToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.DefaultProximateNamalysisTableToolStripMenuItem.Text = "Default Proximate Analysis Table"
        '
        'DeleteTableToolStripMenuItem
        '
        Me.DeleteTableToolStripMenuItem.Name = "DeleteTableToolStripMenuItem"
        Me.DeleteTableToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.DeleteTableToolStripMenuItem.Text = "Delete Table"
        '
        'RenameTableToolStripMenuItem
        '
        Me.RenameTableToolStripMenuItem.Name = "RenameTableToolStripMenuItem"
        Me.RenameTableToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.RenameTableToolStripMenuItem.Text = "Rename Table"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(226, 6)
        '
        'AddFieldToTableToolStripMenuItem
        '
        Me.AddFieldToTableToolStripMenuItem.Name = "AddFieldToTableToolStripMenuItem"
        Me.AddFieldToTableToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.AddFieldToTableToolStripMenuItem.Text = "Add Field to Table"
        '
        'DeleteFieldFromTableToolStripMenuItem
        '
        Me.DeleteFieldFromTableToolStripMenuItem.Name = "DeleteFieldFromTableToolStripMenuItem"
        Me.DeleteFieldFromTableToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.DeleteFieldFromTableToolStripMenuItem.Text = "Delete Field From Table"
        '
        'RenameFieldToolStripMenuItem
        '
        Me.RenameFieldToolStripMenuItem.Name = "RenameFieldToolStripMenuItem"
        Me.RenameFieldToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.RenameFieldToolStripMenuItem.Text = "Rename Field"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(226, 6)
        '
        'AddProjectFieldToDatabaseToolStripMenuItem
        '
        Me.AddProjectFieldToDatabaseToolStripMenuItem.Name = "AddProjectFieldToDatabaseToolStripMenuItem"
        Me.AddProjectFieldToDatabaseToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.AddProjectFieldToDatabaseToolStripMenuItem.Text = "Add Project Field to Database"
        '
        'AddTrackingFieldsToTableToolStripMenuItem
        '
        Me.AddTrackingFieldsToTableToolStripMenuItem.Name = "AddTrackingFieldsToTableToolStripMenuItem"
        Me.AddTrackingFieldsToTableToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.AddTrackingFieldsToTableToolStripMenuItem.Text = "Add Tracking Fields to Table"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(226, 6)
        '
        'AddDefaultRockCodesToolStripMenuItem
        '
        Me.AddDefaultRockCodesToolStripMenuItem.Name = "AddDefaultRockCodesToolStripMenuItem"
        Me.AddDefaultRockCodesToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.AddDefaultRockCodesToolStripMenuItem.Text = "Add Default Rock Codes"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(226, 6)
        '
        'tsmiAddBorehole
        '
        Me.tsmiAddBorehole.Image = My.Resources.Resources.BoreholeAdd1
        Me.tsmiAddBorehole.ImageTransparentColor = System.Drawing.Color.White
        Me.tsmiAddBorehole.Name = "tsmiAddBorehole"
        Me.tsmiAddBorehole.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAddBorehole.Text = "Add Borehole"
        '
        'stmiRenameBorehole
        '
        Me.stmiRenameBorehole.Image = My.Resources.Resources.Boreholerename
        Me.stmiRenameBorehole.ImageTransparentColor = System.Drawing.Color.White
        Me.stmiRenameBorehole.Name = "stmiRenameBorehole"
        Me.stmiRenameBorehole.Size = New System.Drawing.Size(229, 22)
        Me.stmiRenameBorehole.Text = "Rename Borehole"
        '
        'tsmiDeleteBorehole
        '
        Me.tsmiDeleteBorehole.Image = My.Resources.Resources.DELETE
        Me.tsmiDeleteBorehole.ImageTransparentColor = System.Drawing.Color.White
        Me.tsmiDeleteBorehole.Name = "tsmiDeleteBorehole"
        Me.tsmiDeleteBorehole.Size = New System.Drawing.Size(229, 22)
        Me.tsmiDeleteBorehole.Text = "Delete Borehole"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(226, 6)
        '
        'RunSQLStatementToolStripMenuItem
        '
        Me.RunSQLStatementToolStripMenuItem.Name = "RunSQLStatementToolStripMenuItem"
        Me.RunSQLStatementToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.RunSQLStatementToolStripMenuItem.Text = "Run SQL Statement"
        '
        'RunSavedSQLStatementToolStripMenuItem
        '
        Me.RunSavedSQLStatementToolStripMenuItem.Name = "RunSavedSQLStatementToolStripMenuItem"
        Me.RunSavedSQLStatementToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.RunSavedSQLStatementToolStripMenuItem.Text = "Run Saved SQL Statement"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(226, 6)
        '
        'MaintenanceToolStripMenuItem
        '
        Me.MaintenanceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepairIndexesAndKeysToolStripMenuItem})
        Me.MaintenanceToolStripMenuItem.Name = "MaintenanceToolStripMenuItem"
        Me.MaintenanceToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.MaintenanceToolStripMenuItem.Text = "Maintenance"
        '
        'RepairIndexesAndKeysToolStripMenuItem
        '
        Me.RepairIndexesAndKeysToolStripMenuItem.Name = "RepairIndexesAndKeysToolStripMenuItem"
        Me.RepairIndexesAndKeysToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.RepairIndexesAndKeysToolStripMenuItem.Text = "Repair Indexes and Keys"
        '
        'ProjectsToolStripMenuItem
        '
        Me.ProjectsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenameProjectToolStripMenuItem1, Me.CreateProjectsFromFieldToolStripMenuItem})
        Me.ProjectsToolStripMenuItem.Name = "ProjectsToolStripMenuItem"
        Me.ProjectsToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.ProjectsToolStripMenuItem.Text = "Projects Tools"
        '
        'RenameProjectToolStripMenuItem1
        '
        Me.RenameProjectToolStripMenuItem1.Name = "RenameProjectToolStripMenuItem1"
        Me.RenameProjectToolStripMenuItem1.Size = New System.Drawing.Size(212, 22)
        Me.RenameProjectToolStripMenuItem1.Text = "Rename Project"
        '
        'CreateProjectsFromFieldToolStripMenuItem
        '
        Me.CreateProjectsFromFieldToolStripMenuItem.Name = "CreateProjectsFromFieldToolStripMenuItem"
        Me.CreateProjectsFromFieldToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CreateProjectsFromFieldToolStripMenuItem.Text = "Create Projects From Field"
        '
        'UtilitiesToolStripMenuItem
        '
        Me.UtilitiesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintBoreholeLogsFromListToolStripMenuItem, Me.UpdateMaxDepthFieldToolStripMenuItem, Me.CalculateDipDirectionFromAToolStripMenuItem})
        Me.UtilitiesToolStripMenuItem.Name = "UtilitiesToolStripMenuItem"
        Me.UtilitiesToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.UtilitiesToolStripMenuItem.Text = "Utilities"
        '
        'PrintBoreholeLogsFromListToolStripMenuItem
        '
        Me.PrintBoreholeLogsFromListToolStripMenuItem.Name = "PrintBoreholeLogsFromListToolStripMenuItem"
        Me.PrintBoreholeLogsFromListToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.PrintBoreholeLogsFromListToolStripMenuItem.Text = "Print Borehole Logs From List"
        '
        'UpdateMaxDepthFieldToolStripMenuItem
        '
        Me.UpdateMaxDepthFieldToolStripMenuItem.Name = "UpdateMaxDepthFieldToolStripMenuItem"
        Me.UpdateMaxDepthFieldToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.UpdateMaxDepthFieldToolStripMenuItem.Text = "Update Max Depth Field"
        '
        'CalculateDipDirectionFromAToolStripMenuItem
        '
        Me.CalculateDipDirectionFromAToolStripMenuItem.Name = "CalculateDipDirectionFromAToolStripMenuItem"
        Me.CalculateDipDirectionFromAToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.CalculateDipDirectionFromAToolStripMenuItem.Text = "Calculate Dip & Direction from α and ß"
        '
        'CalculatorsToolStripMenuItem
        '
        Me.CalculatorsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DMSToDegreesToolStripMenuItem, Me.CoreSampleMassToolStripMenuItem, Me.PeriodicTableToolStripMenuItem, Me.TernaryDiagramToolStripMenuItem})
        Me.CalculatorsToolStripMenuItem.Image = CType(resources.GetObject("CalculatorsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalculatorsToolStripMenuItem.Name = "CalculatorsToolStripMenuItem"
        Me.CalculatorsToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.CalculatorsToolStripMenuItem.Text = "Calculators"
        '
        'DMSToDegreesToolStripMenuItem
        '
        Me.DMSToDegreesToolStripMenuItem.Name = "DMSToDegreesToolStripMenuItem"
        Me.DMSToDegreesToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.DMSToDegreesToolStripMenuItem.Text = "DMS to Degrees"
        '
        'CoreSampleMassToolStripMenuItem
        '
        Me.CoreSampleMassToolStripMenuItem.Name = "CoreSampleMassToolStripMenuItem"
        Me.CoreSampleMassToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.CoreSampleMassToolStripMenuItem.Text = "Core Sample Mass"
        '
        'PeriodicTableToolStripMenuItem
        '
        Me.PeriodicTableToolStripMenuItem.Name = "PeriodicTableToolStripMenuItem"
        Me.PeriodicTableToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.PeriodicTableToolStripMenuItem.Text = "Periodic Table"
        '
        'TernaryDiagramToolStripMenuItem
        '
        Me.TernaryDiagramToolStripMenuItem.Enabled = False
        Me.TernaryDiagramToolStripMenuItem.Name = "TernaryDiagramToolStripMenuItem"
        Me.TernaryDiagramToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.TernaryDiagramToolStripMenuItem.Text = "Ternary Diagram"
        '
        'AssaysToolStripMenuItem
        '
        Me.AssaysToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MatchAssayResultsToSamplesToolStripMenuItem})
        Me.AssaysToolStripMenuItem.Image = CType(resources.GetObject("AssaysToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AssaysToolStripMenuItem.Name = "AssaysToolStripMenuItem"
        Me.AssaysToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.AssaysToolStripMenuItem.Text = "Assays"
        '
        'MatchAssayResultsToSamplesToolStripMenuItem
        '
        Me.MatchAssayResultsToSamplesToolStripMenuItem.Image = CType(resources.GetObject("MatchAssayResultsToSamplesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MatchAssayResultsToSamplesToolStripMenuItem.Name = "MatchAssayResultsToSamplesToolStripMenuItem"
        Me.MatchAssayResultsToSamplesToolStripMenuItem.Size = New System.Drawing.Size(246, 26)
        Me.MatchAssayResultsToSamplesToolStripMenuItem.Text = "Match Assay Results to Samples"
        '
        'FileToolsToolStripMenuItem
        '
        Me.FileToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateFolderStructureToolStripMenuItem, Me.ReportFolderStructureToolStripMenuItem, Me.FolderBackupToolStripMenuItem})
        Me.FileToolsToolStripMenuItem.Image = CType(resources.GetObject("FileToolsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FileToolsToolStripMenuItem.Name = "FileToolsToolStripMenuItem"
        Me.FileToolsToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.FileToolsToolStripMenuItem.Text = "File Tools"
        '
        'CreateFolderStructureToolStripMenuItem
        '
        Me.CreateFolderStructureToolStripMenuItem.Image = CType(resources.GetObject("CreateFolderStructureToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CreateFolderStructureToolStripMenuItem.Name = "CreateFolderStructureToolStripMenuItem"
        Me.CreateFolderStructureToolStripMenuItem.Size = New System.Drawing.Size(249, 26)
        Me.CreateFolderStructureToolStripMenuItem.Text = "Create Borehole Folder Structure"
        '
        'ReportFolderStructureToolStripMenuItem
        '
        Me.ReportFolderStructureToolStripMenuItem.Image = CType(resources.GetObject("ReportFolderStructureToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReportFolderStructureToolStripMenuItem.Name = "ReportFolderStructureToolStripMenuItem"
        Me.ReportFolderStructureToolStripMenuItem.Size = New System.Drawing.Size(249, 26)
        Me.ReportFolderStructureToolStripMenuItem.Text = "Report Folder Structure"
        '
        'FolderBackupToolStripMenuItem
        '
        Me.FolderBackupToolStripMenuItem.Image = CType(resources.GetObject("FolderBackupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FolderBackupToolStripMenuItem.Name = "FolderBackupToolStripMenuItem"
        Me.FolderBackupToolStripMenuItem.Size = New System.Drawing.Size(249, 26)
        Me.FolderBackupToolStripMenuItem.Text = "Backup Folder"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(181, 6)
        '
        'OptionsToolStripMenuItem1
        '
        Me.OptionsToolStripMenuItem1.Image = CType(resources.GetObject("OptionsToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.OptionsToolStripMenuItem1.Name = "OptionsToolStripMenuItem1"
        Me.OptionsToolStripMenuItem1.Size = New System.Drawing.Size(184, 26)
        Me.OptionsToolStripMenuItem1.Text = "Options"
        '
        'UserTablesToolStripMenuItem
        '
        Me.UserTablesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoggingCodesToolStripMenuItem, Me.CompundLoggingCodesToolStripMenuItem, Me.StandardsToolStripMenuItem})
        Me.UserTablesToolStripMenuItem.MergeIndex = 5
        Me.UserTablesToolStripMenuItem.Name = "UserTablesToolStripMenuItem"
        Me.UserTablesToolStripMenuItem.Size = New System.Drawing.Size(77, 22)
        Me.UserTablesToolStripMenuItem.Text = "User Tables"
        '
        'LoggingCodesToolStripMenuItem
        '
        Me.LoggingCodesToolStripMenuItem.Name = "LoggingCodesToolStripMenuItem"
        Me.LoggingCodesToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.LoggingCodesToolStripMenuItem.Text = "Logging Codes"
        '
        'CompundLoggingCodesToolStripMenuItem
        '
        Me.CompundLoggingCodesToolStripMenuItem.Name = "CompundLoggingCodesToolStripMenuItem"
        Me.CompundLoggingCodesToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CompundLoggingCodesToolStripMenuItem.Text = "Compund Logging Codes"
        '
        'StandardsToolStripMenuItem
        '
        Me.StandardsToolStripMenuItem.Name = "StandardsToolStripMenuItem"
        Me.StandardsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.StandardsToolStripMenuItem.Text = "Standards"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataReToolStripMenuItem, Me.ProjectDataSummaryToolStripMenuItem})
        Me.ReportsToolStripMenuItem.MergeIndex = 6
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(59, 22)
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'DataReToolStripMenuItem
        '
        Me.DataReToolStripMenuItem.Name = "DataReToolStripMenuItem"
        Me.DataReToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.DataReToolStripMenuItem.Text = "Database Record Count Report"
        '
        'ProjectDataSummaryToolStripMenuItem
        '
        Me.ProjectDataSummaryToolStripMenuItem.Name = "ProjectDataSummaryToolStripMenuItem"
        Me.ProjectDataSummaryToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.ProjectDataSummaryToolStripMenuItem.Text = "Project Drilling Meterage Summary"
        '
        'DataQueriesToolStripMenuItem
        '
        Me.DataQueriesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListUniqueEntriesInAFieldToolStripMenuItem, Me.ListMissingEntriesInATableToolStripMenuItem, Me.ConcatenateFieldsToolStripMenuItem, Me.FindAndReplaceEntriesInATableToolStripMenuItem})
        Me.DataQueriesToolStripMenuItem.MergeIndex = 7
        Me.DataQueriesToolStripMenuItem.Name = "DataQueriesToolStripMenuItem"
        Me.DataQueriesToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.DataQueriesToolStripMenuItem.Text = "Data Queries"
        '
        'ListUniqueEntriesInAFieldToolStripMenuItem
        '
        Me.ListUniqueEntriesInAFieldToolStripMenuItem.Name = "ListUniqueEntriesInAFieldToolStripMenuItem"
        Me.ListUniqueEntriesInAFieldToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ListUniqueEntriesInAFieldToolStripMenuItem.Text = "List Unique Entries in a Field"
        '
        'ListMissingEntriesInATableToolStripMenuItem
        '
        Me.ListMissingEntriesInATableToolStripMenuItem.Name = "ListMissingEntriesInATableToolStripMenuItem"
        Me.ListMissingEntriesInATableToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ListMissingEntriesInATableToolStripMenuItem.Text = "List Missing Entries in a Table"
        '
        'ConcatenateFieldsToolStripMenuItem
        '
        Me.ConcatenateFieldsToolStripMenuItem.Name = "ConcatenateFieldsToolStripMenuItem"
        Me.ConcatenateFieldsToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ConcatenateFieldsToolStripMenuItem.Text = "Concatenate Fields "
        '
        'FindAndReplaceEntriesInATableToolStripMenuItem
        '
        Me.FindAndReplaceEntriesInATableToolStripMenuItem.Name = "FindAndReplaceEntriesInATableToolStripMenuItem"
        Me.FindAndReplaceEntriesInATableToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.FindAndReplaceEntriesInATableToolStripMenuItem.Text = "Find and Replace Entries in a Table"
        '
        'CompositingToolStripMenuItem
        '
        Me.CompositingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateCompositesToolStripMenuItem, Me.ToolStripSeparator24, Me.IToolStripMenuItem})
        Me.CompositingToolStripMenuItem.MergeIndex = 8
        Me.CompositingToolStripMenuItem.Name = "CompositingToolStripMenuItem"
        Me.CompositingToolStripMenuItem.Size = New System.Drawing.Size(88, 22)
        Me.CompositingToolStripMenuItem.Text = "Compositing"
        '
        'CreateCompositesToolStripMenuItem
        '
        Me.CreateCompositesToolStripMenuItem.Name = "CreateCompositesToolStripMenuItem"
        Me.CreateCompositesToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.CreateCompositesToolStripMenuItem.Text = "Create Composites"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(264, 6)
        '
        'IToolStripMenuItem
        '
        Me.IToolStripMenuItem.Name = "IToolStripMenuItem"
        Me.IToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.IToolStripMenuItem.Text = "Insert Blank Samples In Interval Table"
        '
        'SchedulungToolStripMenuItem
        '
        Me.SchedulungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InitialiseToolStripMenuItem, Me.OpenSchedulerToolStripMenuItem})
        Me.SchedulungToolStripMenuItem.Name = "SchedulungToolStripMenuItem"
        Me.SchedulungToolStripMenuItem.Size = New System.Drawing.Size(78, 22)
        Me.SchedulungToolStripMenuItem.Text = "Scheduling"
        '
        'InitialiseToolStripMenuItem
        '
        Me.InitialiseToolStripMenuItem.Name = "InitialiseToolStripMenuItem"
        Me.InitialiseToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.InitialiseToolStripMenuItem.Text = "Initialise"
        '
        'OpenSchedulerToolStripMenuItem
        '
        Me.OpenSchedulerToolStripMenuItem.Name = "OpenSchedulerToolStripMenuItem"
        Me.OpenSchedulerToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.OpenSchedulerToolStripMenuItem.Text = "Open Scheduler"
        '
        'mnuCoalCompositing
        '
        Me.mnuCoalCompositing.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormaliseProxFractionsToolStripMenuItem, Me.CompositeProxFractionsToolStripMenuItem, Me.CalculateWashProductsToolStripMenuItem})
        Me.mnuCoalCompositing.Enabled = False
        Me.mnuCoalCompositing.Name = "mnuCoalCompositing"
        Me.mnuCoalCompositing.Size = New System.Drawing.Size(191, 22)
        Me.mnuCoalCompositing.Text = "Proximate Analysis Compositing"
        '
        'NormaliseProxFractionsToolStripMenuItem
        '
        Me.NormaliseProxFractionsToolStripMenuItem.Name = "NormaliseProxFractionsToolStripMenuItem"
        Me.NormaliseProxFractionsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.NormaliseProxFractionsToolStripMenuItem.Text = "Normalise Prox Fractions"
        '
        'CompositeProxFractionsToolStripMenuItem
        '
        Me.CompositeProxFractionsToolStripMenuItem.Name = "CompositeProxFractionsToolStripMenuItem"
        Me.CompositeProxFractionsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.CompositeProxFractionsToolStripMenuItem.Text = "Composite Prox Fractions"
        '
        'CalculateWashProductsToolStripMenuItem
        '
        Me.CalculateWashProductsToolStripMenuItem.Name = "CalculateWashProductsToolStripMenuItem"
        Me.CalculateWashProductsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.CalculateWashProductsToolStripMenuItem.Text = "Calculate Wash Products"
        '
        'cmsProjects
        '
        Me.cmsProjects.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsProjects.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValidateProjectToolStripMenuItem, Me.ToolStripSeparator6, Me.RenameProjectToolStripMenuItem, Me.ToolStripSeparator22, Me.DeleteProjectToolStripMenuItem, Me.ExportProjectToolStripMenuItem})
        Me.cmsProjects.Name = "cmsProjects"
        Me.cmsProjects.Size = New System.Drawing.Size(188, 120)
        '
        'ValidateProjectToolStripMenuItem
        '
        Me.ValidateProjectToolStripMenuItem.Image = My.Resources.Resources.validation
        Me.ValidateProjectToolStripMenuItem.Name = "ValidateProjectToolStripMenuItem"
        Me.ValidateProjectToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.ValidateProjectToolStripMenuItem.Text = "Validate Project"
        Me.ValidateProjectToolStripMenuItem.ToolTipText = "Validate Project"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(184, 6)
        '
        'RenameProjectToolStripMenuItem
        '
        Me.RenameProjectToolStripMenuItem.Name = "RenameProjectToolStripMenuItem"
        Me.RenameProjectToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.RenameProjectToolStripMenuItem.Text = "Rename Project"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(184, 6)
        '
        'DeleteProjectToolStripMenuItem
        '
        Me.DeleteProjectToolStripMenuItem.Image = My.Resources.Resources.DELETE
        Me.DeleteProjectToolStripMenuItem.Name = "DeleteProjectToolStripMenuItem"
        Me.DeleteProjectToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.DeleteProjectToolStripMenuItem.Text = "Delete Project"
        '
        'ExportProjectToolStripMenuItem
        '
        Me.ExportProjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSVToolStripMenuItem1, Me.XLSToolStripMenuItem, Me.XLSXToolStripMenuItem})
        Me.ExportProjectToolStripMenuItem.Name = "ExportProjectToolStripMenuItem"
        Me.ExportProjectToolStripMenuItem.Size = New System.Drawing.Size(187, 26)
        Me.ExportProjectToolStripMenuItem.Text = "Export Project Tables"
        '
        'CSVToolStripMenuItem1
        '
        Me.CSVToolStripMenuItem1.Name = "CSVToolStripMenuItem1"
        Me.CSVToolStripMenuItem1.Size = New System.Drawing.Size(135, 22)
        Me.CSVToolStripMenuItem1.Text = "Text (.CSV)"
        '
        'XLSToolStripMenuItem
        '
        Me.XLSToolStripMenuItem.Name = "XLSToolStripMenuItem"
        Me.XLSToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.XLSToolStripMenuItem.Text = "Excel (.xls)"
        '
        'XLSXToolStripMenuItem
        '
        Me.XLSXToolStripMenuItem.Name = "XLSXToolStripMenuItem"
        Me.XLSXToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.XLSXToolStripMenuItem.Text = "Excel (.xlsx)"
        '
        'cmsGraphicalLog
        '
        Me.cmsGraphicalLog.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsGraphicalLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateNewToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.CopyLogFormatToolStripMenuItem})
        Me.cmsGraphicalLog.Name = "cmsGraphicalLog"
        Me.cmsGraphicalLog.Size = New System.Drawing.Size(204, 82)
        '
        'CreateNewToolStripMenuItem
        '
        Me.CreateNewToolStripMenuItem.Image = My.Resources.Resources.GraphicalLog
        Me.CreateNewToolStripMenuItem.Name = "CreateNewToolStripMenuItem"
        Me.CreateNewToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.CreateNewToolStripMenuItem.Text = "Create New Log Format"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = My.Resources.Resources.DELETE
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.DeleteToolStripMenuItem.Text = "Delete Log Format"
        '
        'CopyLogFormatToolStripMenuItem
        '
        Me.CopyLogFormatToolStripMenuItem.Image = My.Resources.Resources.COPY_24
        Me.CopyLogFormatToolStripMenuItem.Name = "CopyLogFormatToolStripMenuItem"
        Me.CopyLogFormatToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.CopyLogFormatToolStripMenuItem.Text = "Copy Log Format"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'cmsBoreholeTables
        '
        Me.cmsBoreholeTables.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsBoreholeTables.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.iExportToFile, Me.OpenTableToolStripMenuItem})
        Me.cmsBoreholeTables.Name = "cmsBoreholeTables"
        Me.cmsBoreholeTables.Size = New System.Drawing.Size(178, 56)
        '
        'iExportToFile
        '
        Me.iExportToFile.Image = My.Resources.Resources.ExportData
        Me.iExportToFile.Name = "iExportToFile"
        Me.iExportToFile.Size = New System.Drawing.Size(177, 26)
        Me.iExportToFile.Text = "Export Table to File"
        '
        'OpenTableToolStripMenuItem
        '
        Me.OpenTableToolStripMenuItem.Image = My.Resources.Resources.datasheetblank
        Me.OpenTableToolStripMenuItem.Name = "OpenTableToolStripMenuItem"
        Me.OpenTableToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.OpenTableToolStripMenuItem.Text = "Open Table"
        '
        'cmsAssays
        '
        Me.cmsAssays.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsAssays.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindSampleToolStripMenuItem, Me.MatchAssayResultsToSamplesToolStripMenuItem1})
        Me.cmsAssays.Name = "cmsAssays"
        Me.cmsAssays.Size = New System.Drawing.Size(248, 56)
        '
        'FindSampleToolStripMenuItem
        '
        Me.FindSampleToolStripMenuItem.Image = My.Resources.Resources.binoculars
        Me.FindSampleToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.FindSampleToolStripMenuItem.Name = "FindSampleToolStripMenuItem"
        Me.FindSampleToolStripMenuItem.Size = New System.Drawing.Size(247, 26)
        Me.FindSampleToolStripMenuItem.Text = "Find Sample"
        '
        'MatchAssayResultsToSamplesToolStripMenuItem1
        '
        Me.MatchAssayResultsToSamplesToolStripMenuItem1.Name = "MatchAssayResultsToSamplesToolStripMenuItem1"
        Me.MatchAssayResultsToSamplesToolStripMenuItem1.Size = New System.Drawing.Size(247, 26)
        Me.MatchAssayResultsToSamplesToolStripMenuItem1.Text = "Match Assay Results To Samples"
        '
        'cmsBatches
        '
        Me.cmsBatches.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsBatches.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewBatchToolStripMenuItem, Me.DeleteBatchToolStripMenuItem, Me.PrintBatchToolStripMenuItem})
        Me.cmsBatches.Name = "cmsBatches"
        Me.cmsBatches.Size = New System.Drawing.Size(182, 82)
        '
        'NewBatchToolStripMenuItem
        '
        Me.NewBatchToolStripMenuItem.Image = My.Resources.Resources.Open
        Me.NewBatchToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.NewBatchToolStripMenuItem.Name = "NewBatchToolStripMenuItem"
        Me.NewBatchToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.NewBatchToolStripMenuItem.Text = "New Batch"
        '
        'DeleteBatchToolStripMenuItem
        '
        Me.DeleteBatchToolStripMenuItem.Image = My.Resources.Resources.DELETE
        Me.DeleteBatchToolStripMenuItem.Name = "DeleteBatchToolStripMenuItem"
        Me.DeleteBatchToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.DeleteBatchToolStripMenuItem.Text = "Delete Batch"
        '
        'PrintBatchToolStripMenuItem
        '
        Me.PrintBatchToolStripMenuItem.Image = My.Resources.Resources.print_321
        Me.PrintBatchToolStripMenuItem.Name = "PrintBatchToolStripMenuItem"
        Me.PrintBatchToolStripMenuItem.Size = New System.Drawing.Size(181, 26)
        Me.PrintBatchToolStripMenuItem.Text = "Print Batch Request"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'cmsDocuments
        '
        Me.cmsDocuments.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsDocuments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNewImageToolStripMenuItem, Me.ViewImageToolStripMenuItem, Me.DeleteImageToolStripMenuItem})
        Me.cmsDocuments.Name = "cmsDocuments"
        Me.cmsDocuments.Size = New System.Drawing.Size(226, 82)
        '
        'AddNewImageToolStripMenuItem
        '
        Me.AddNewImageToolStripMenuItem.Image = CType(resources.GetObject("AddNewImageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddNewImageToolStripMenuItem.Name = "AddNewImageToolStripMenuItem"
        Me.AddNewImageToolStripMenuItem.Size = New System.Drawing.Size(225, 26)
        Me.AddNewImageToolStripMenuItem.Text = "Add New Document"
        '
        'ViewImageToolStripMenuItem
        '
        Me.ViewImageToolStripMenuItem.Image = CType(resources.GetObject("ViewImageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ViewImageToolStripMenuItem.Name = "ViewImageToolStripMenuItem"
        Me.ViewImageToolStripMenuItem.Size = New System.Drawing.Size(225, 26)
        Me.ViewImageToolStripMenuItem.Text = "View Document"
        '
        'DeleteImageToolStripMenuItem
        '
        Me.DeleteImageToolStripMenuItem.Image = My.Resources.Resources.DELETE
        Me.DeleteImageToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DeleteImageToolStripMenuItem.Name = "DeleteImageToolStripMenuItem"
        Me.DeleteImageToolStripMenuItem.Size = New System.Drawing.Size(225, 26)
        Me.DeleteImageToolStripMenuItem.Text = "Delete Document Reference"
        '
        'cmsStandards
        '
        Me.cmsStandards.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsStandards.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatasheetToolStripMenuItem, Me.GraphToolStripMenuItem, Me.CumulativeDeviationFramAssayMeanToolStripMenuItem, Me.CumulativeDeviationFromAssayMeanToolStripMenuItem})
        Me.cmsStandards.Name = "cmsStandards"
        Me.cmsStandards.Size = New System.Drawing.Size(308, 108)
        '
        'DatasheetToolStripMenuItem
        '
        Me.DatasheetToolStripMenuItem.Image = My.Resources.Resources.datasheetblank
        Me.DatasheetToolStripMenuItem.Name = "DatasheetToolStripMenuItem"
        Me.DatasheetToolStripMenuItem.Size = New System.Drawing.Size(307, 26)
        Me.DatasheetToolStripMenuItem.Text = "Datasheet"
        '
        'GraphToolStripMenuItem
        '
        Me.GraphToolStripMenuItem.Image = My.Resources.Resources.Line_Graph
        Me.GraphToolStripMenuItem.Name = "GraphToolStripMenuItem"
        Me.GraphToolStripMenuItem.Size = New System.Drawing.Size(307, 26)
        Me.GraphToolStripMenuItem.Text = "Standard Control Graph"
        '
        'CumulativeDeviationFramAssayMeanToolStripMenuItem
        '
        Me.CumulativeDeviationFramAssayMeanToolStripMenuItem.Image = My.Resources.Resources.Line_Graph
        Me.CumulativeDeviationFramAssayMeanToolStripMenuItem.Name = "CumulativeDeviationFramAssayMeanToolStripMenuItem"
        Me.CumulativeDeviationFramAssayMeanToolStripMenuItem.Size = New System.Drawing.Size(307, 26)
        Me.CumulativeDeviationFramAssayMeanToolStripMenuItem.Text = "Cumulative Deviation From Accepted Value"
        '
        'CumulativeDeviationFromAssayMeanToolStripMenuItem
        '
        Me.CumulativeDeviationFromAssayMeanToolStripMenuItem.Image = My.Resources.Resources.Line_Graph
        Me.CumulativeDeviationFromAssayMeanToolStripMenuItem.Name = "CumulativeDeviationFromAssayMeanToolStripMenuItem"
        Me.CumulativeDeviationFromAssayMeanToolStripMenuItem.Size = New System.Drawing.Size(307, 26)
        Me.CumulativeDeviationFromAssayMeanToolStripMenuItem.Text = "Cumulative Deviation From Assay Mean"
        '
        'cmsDuplicates
        '
        Me.cmsDuplicates.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsDuplicates.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataSheetToolStripMenuItem1, Me.XYGraphToolStripMenuItem, Me.HARDGraphToolStripMenuItem, Me.QQGraphToolStripMenuItem, Me.PrecisionGraphToolStripMenuItem})
        Me.cmsDuplicates.Name = "cmsDuplicates"
        Me.cmsDuplicates.Size = New System.Drawing.Size(162, 134)
        '
        'DataSheetToolStripMenuItem1
        '
        Me.DataSheetToolStripMenuItem1.Image = My.Resources.Resources.datasheetblank
        Me.DataSheetToolStripMenuItem1.Name = "DataSheetToolStripMenuItem1"
        Me.DataSheetToolStripMenuItem1.Size = New System.Drawing.Size(161, 26)
        Me.DataSheetToolStripMenuItem1.Text = "Data Sheet"
        '
        'XYGraphToolStripMenuItem
        '
        Me.XYGraphToolStripMenuItem.Image = My.Resources.Resources.Line_Graph
        Me.XYGraphToolStripMenuItem.Name = "XYGraphToolStripMenuItem"
        Me.XYGraphToolStripMenuItem.Size = New System.Drawing.Size(161, 26)
        Me.XYGraphToolStripMenuItem.Text = "X-Y Graph"
        '
        'HARDGraphToolStripMenuItem
        '
        Me.HARDGraphToolStripMenuItem.Image = My.Resources.Resources.Line_Graph
        Me.HARDGraphToolStripMenuItem.Name = "HARDGraphToolStripMenuItem"
        Me.HARDGraphToolStripMenuItem.Size = New System.Drawing.Size(161, 26)
        Me.HARDGraphToolStripMenuItem.Text = "HARD Graph"
        '
        'QQGraphToolStripMenuItem
        '
        Me.QQGraphToolStripMenuItem.Image = My.Resources.Resources.Line_Graph
        Me.QQGraphToolStripMenuItem.Name = "QQGraphToolStripMenuItem"
        Me.QQGraphToolStripMenuItem.Size = New System.Drawing.Size(161, 26)
        Me.QQGraphToolStripMenuItem.Text = "Q-Q Graph"
        '
        'PrecisionGraphToolStripMenuItem
        '
        Me.PrecisionGraphToolStripMenuItem.Image = My.Resources.Resources.Line_Graph
        Me.PrecisionGraphToolStripMenuItem.Name = "PrecisionGraphToolStripMenuItem"
        Me.PrecisionGraphToolStripMenuItem.Size = New System.Drawing.Size(161, 26)
        Me.PrecisionGraphToolStripMenuItem.Text = "Precision Graph"
        '
        'cmsWashFractions
        '
        Me.cmsWashFractions.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsWashFractions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatasheetToolStripMenuItem2, Me.GraphToolStripMenuItem2})
        Me.cmsWashFractions.Name = "cmsWashFractions"
        Me.cmsWashFractions.Size = New System.Drawing.Size(131, 56)
        '
        'DatasheetToolStripMenuItem2
        '
        Me.DatasheetToolStripMenuItem2.Image = My.Resources.Resources.datasheetblank
        Me.DatasheetToolStripMenuItem2.Name = "DatasheetToolStripMenuItem2"
        Me.DatasheetToolStripMenuItem2.Size = New System.Drawing.Size(130, 26)
        Me.DatasheetToolStripMenuItem2.Text = "Datasheet"
        '
        'GraphToolStripMenuItem2
        '
        Me.GraphToolStripMenuItem2.Image = My.Resources.Resources.Line_Graph
        Me.GraphToolStripMenuItem2.Name = "GraphToolStripMenuItem2"
        Me.GraphToolStripMenuItem2.Size = New System.Drawing.Size(130, 26)
        Me.GraphToolStripMenuItem2.Text = "Graph"
        '
        'cmsDataGroup
        '
        Me.cmsDataGroup.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsDataGroup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigureToolStripMenuItem})
        Me.cmsDataGroup.Name = "cmsDataGroup"
        Me.cmsDataGroup.Size = New System.Drawing.Size(132, 30)
        '
        'ConfigureToolStripMenuItem
        '
        Me.ConfigureToolStripMenuItem.Image = My.Resources.Resources.configure
        Me.ConfigureToolStripMenuItem.Name = "ConfigureToolStripMenuItem"
        Me.ConfigureToolStripMenuItem.Size = New System.Drawing.Size(131, 26)
        Me.ConfigureToolStripMenuItem.Text = "Configure"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 250
        '
        'DatabaseExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(739, 932)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ToolStripContainer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "DatabaseExplorer"
        Me.Opacity = 0.6R
        Me.Text = "Database Explorer"
        Me.ToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer.ResumeLayout(False)
        Me.ToolStripContainer.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.cmsTables.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cmsBoreholes.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cmsProjects.ResumeLayout(False)
        Me.cmsGraphicalLog.ResumeLayout(False)
        Me.cmsBoreholeTables.ResumeLayout(False)
        Me.cmsAssays.ResumeLayout(False)
        Me.cmsBatches.ResumeLayout(False)
        Me.cmsDocuments.ResumeLayout(False)
        Me.cmsStandards.ResumeLayout(False)
        Me.cmsDuplicates.ResumeLayout(False)
        Me.cmsWashFractions.ResumeLayout(False)
        Me.cmsDataGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
