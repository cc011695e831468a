Partial Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    Friend WithEvents AssayResultsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents TableTocsvToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddBoreholeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddFieldToTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CalculatorsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DMSToDegreesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewTableInMSAccessToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents DeleteFieldFromTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents BoreholeToBXFFormatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XYZPointTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteTableToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents FindBoreholeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DataFromCSVFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents DensityTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddTrackingFieldsToTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CoreRecoveryTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents AddDefaultRockCodesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RunSQLStatementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyLogFormatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents SplitContainer As SplitContainer
    Public WithEvents TreeView As TreeView
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsbAddBorehole As ToolStripButton
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents AddFieldTextAsTooltipToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AssayResultsTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SamplingTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
End Class
