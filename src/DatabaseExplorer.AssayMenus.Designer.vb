Partial Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsbImportAssayResults As System.Windows.Forms.ToolStripButton
    Friend WithEvents SubmittedControlsTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubmittedDuplicatesTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TernaryDiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandardsTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StructureTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataQueriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListUniqueEntriesInAFieldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportBoreholeToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoreholeFromFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsBoreholeTables As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents iExportToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsAssays As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FindSampleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RunSavedSQLStatementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubmittedBatchesTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsBatches As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewBatchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteBatchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintBatchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents PrintSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DocumentsTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDocuments As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddNewImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowBoreholeOnMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsStandards As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DatasheetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDuplicates As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DataSheetToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XYGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HARDGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
