<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sfPrecisionGraph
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartSeries1 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries
        Dim ChartCustomShapeInfo1 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo
        Dim ChartLineInfo1 As Syncfusion.Windows.Forms.Chart.ChartLineInfo = New Syncfusion.Windows.Forms.Chart.ChartLineInfo
        Dim ChartSeries2 As Syncfusion.Windows.Forms.Chart.ChartSeries = New Syncfusion.Windows.Forms.Chart.ChartSeries
        Dim ChartCustomShapeInfo2 As Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo = New Syncfusion.Windows.Forms.Chart.ChartCustomShapeInfo
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sfPrecisionGraph))
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HideToolbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChartControl1
        '
        Me.ChartControl1.BackInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.BackwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(225, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer)))
        Me.ChartControl1.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.Transparent)
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.ChartInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(235, Byte), Integer)))
        Me.ChartControl1.CustomPalette = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(187, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(96, Byte), Integer), CType(CType(48, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(54, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(106, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(66, Byte), Integer))}
        Me.ChartControl1.DataSourceName = "[none]"
        Me.ChartControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Location = New System.Drawing.Point(51, 103)
        Me.ChartControl1.Legend.Position = Syncfusion.Windows.Forms.Chart.ChartDock.Top
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Location = New System.Drawing.Point(0, 24)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.Palette = Syncfusion.Windows.Forms.Chart.ChartColorPalette.Custom
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Normal
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryXAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryXAxis.TitleColor = System.Drawing.SystemColors.ControlText
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.LineType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Normal
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.TickColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl1.PrimaryYAxis.TitleColor = System.Drawing.SystemColors.ControlText
        ChartSeries1.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries1.Name = "Default0"
        ChartSeries1.Resolution = 0.0R
        ChartSeries1.StackingGroup = "Default Group"
        ChartSeries1.Style.AltTagFormat = ""
        ChartSeries1.Style.DrawTextShape = False
        ChartLineInfo1.Alignment = System.Drawing.Drawing2D.PenAlignment.Center
        ChartLineInfo1.Color = System.Drawing.SystemColors.ControlText
        ChartLineInfo1.DashPattern = Nothing
        ChartLineInfo1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        ChartLineInfo1.Width = 1.0!
        ChartCustomShapeInfo1.Border = ChartLineInfo1
        ChartCustomShapeInfo1.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo1.Type = Syncfusion.Windows.Forms.Chart.ChartCustomShape.RaisedFrame
        ChartSeries1.Style.TextShape = ChartCustomShapeInfo1
        ChartSeries1.Text = "Default0"
        ChartSeries1.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
        ChartSeries2.FancyToolTip.ResizeInsideSymbol = True
        ChartSeries2.Name = "Default1"
        ChartSeries2.Resolution = 0.0R
        ChartSeries2.StackingGroup = "Default Group"
        ChartSeries2.Style.AltTagFormat = ""
        ChartSeries2.Style.DrawTextShape = False
        ChartCustomShapeInfo2.Border = ChartLineInfo1
        ChartCustomShapeInfo2.Color = System.Drawing.SystemColors.HighlightText
        ChartCustomShapeInfo2.Type = Syncfusion.Windows.Forms.Chart.ChartCustomShape.RaisedFrame
        ChartSeries2.Style.TextShape = ChartCustomShapeInfo2
        ChartSeries2.Text = "Default1"
        ChartSeries2.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
        Me.ChartControl1.Series.Add(ChartSeries1)
        Me.ChartControl1.Series.Add(ChartSeries2)
        Me.ChartControl1.ShowContextMenu = True
        Me.ChartControl1.ShowToolbar = True
        Me.ChartControl1.ShowToolbarInImage = False
        Me.ChartControl1.Size = New System.Drawing.Size(782, 407)
        Me.ChartControl1.TabIndex = 0
        Me.ChartControl1.Text = "ChartControl1"
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        Me.ChartControl1.ToolBar.Visible = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.WindowToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(782, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HideToolbarToolStripMenuItem})
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.WindowToolStripMenuItem.Text = "Window"
        '
        'HideToolbarToolStripMenuItem
        '
        Me.HideToolbarToolStripMenuItem.CheckOnClick = True
        Me.HideToolbarToolStripMenuItem.Name = "HideToolbarToolStripMenuItem"
        Me.HideToolbarToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.HideToolbarToolStripMenuItem.Text = "Hide Toolbar"
        '
        'sfPrecisionGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(782, 431)
        Me.Controls.Add(Me.ChartControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "sfPrecisionGraph"
        Me.Text = "Form2"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideToolbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
