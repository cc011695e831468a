Partial Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    Friend WithEvents ValidationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntervalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsTables As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsBoreholes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAddBorehole As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDeleteBorehole As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stmiRenameBorehole As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValidationToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValidateDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValidationRulesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsProjects As ContextMenuStrip
    Friend WithEvents DeleteProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ValidateProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ValidateBoreholeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FromTemplateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cmsGraphicalLog As ContextMenuStrip
    Friend WithEvents CreateNewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddProjectFieldToDatabaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IntervalTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PointMeasurementTableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UtilitiesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintBoreholeLogsFromListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As ToolStripMenuItem
End Class
