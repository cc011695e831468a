Partial Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    Friend WithEvents QQGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MatchAssayResultsToSamplesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssaysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MatchAssayResultsToSamplesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoalWashDataTablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListMissingEntriesInATableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CumulativeDeviationFramAssayMeanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CumulativeDeviationFromAssayMeanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameFieldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CoreSampleMassToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcatenateFieldsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SectionsTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompositingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents DataReToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butFlagValidationErrors As System.Windows.Forms.ToolStripButton
    Friend WithEvents RenameProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCoalCompositing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompositeProxFractionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultProximateNamalysisTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormaliseProxFractionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalculateWashProductsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsWashFractions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DatasheetToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectDataSummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents DWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ExportProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ProjectTablesTocsvToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CsvToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelXLSOrXLSXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
