Partial Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    Friend WithEvents ExcelXLXSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FindAndReplaceEntriesInATableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CoreBoxPhotographsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CoreStripImagesTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BoreholeCoreImagesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CreateCompositesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents DesurveyAndExportTablesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cmsDataGroup As ContextMenuStrip
    Friend WithEvents ConfigureToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UserTablesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoggingCodesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StandardsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShowBoreholeIn3DToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpdateMaxDepthFieldToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WaterMonitoringToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FindSampleToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CalculateDipDirectionFromAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuCopyDatabase As ToolStripMenuItem
    Friend WithEvents MaintenanceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RepairIndexesAndKeysToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents CompundLoggingCodesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SchedulungToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InitialiseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenSchedulerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PeriodicTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrecisionGraphToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ProjectsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RenameProjectToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CreateProjectsFromFieldToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CoreBoxImagesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CSVToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents XLSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSXToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator28 As ToolStripSeparator
    Friend WithEvents tsGeotechnicalTable As ToolStripMenuItem
End Class
