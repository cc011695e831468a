<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcessCoreTray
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcessCoreTray))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.StatusStripBottom = New System.Windows.Forms.StatusStrip()
        Me.sbtProject = New Syncfusion.Windows.Forms.Tools.StatusStripButton()
        Me.sbtBorehole = New Syncfusion.Windows.Forms.Tools.StatusStripButton()
        Me.tslFilename = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslPrompt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.tslZoomlevel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolStripLeft = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripRight = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSelectRectangle = New System.Windows.Forms.ToolStripButton()
        Me.tsbRectifyImage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbNewInterval = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefineCoreTrayDimensionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectCoreTrayExtentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RectifyImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel10 = New System.Windows.Forms.ToolStripLabel()
        Me.tscCoreTrayType = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbLength = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbWidth = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbN = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbGap = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbLeft = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbTop = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbBottom = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbRight = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.LeftToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.RightToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.StatusStripBottom.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripLeft.SuspendLayout()
        Me.ToolStripRight.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStripBottom)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel1)
        Me.ToolStripContainer1.ContentPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1620, 830)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'ToolStripContainer1.LeftToolStripPanel
        '
        Me.ToolStripContainer1.LeftToolStripPanel.Controls.Add(Me.ToolStripLeft)
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Margin = New System.Windows.Forms.Padding(2)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        '
        'ToolStripContainer1.RightToolStripPanel
        '
        Me.ToolStripContainer1.RightToolStripPanel.Controls.Add(Me.ToolStripRight)
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1690, 904)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'StatusStripBottom
        '
        Me.StatusStripBottom.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStripBottom.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStripBottom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbtProject, Me.sbtBorehole, Me.tslFilename, Me.tslPrompt, Me.tslCoords, Me.ToolStripProgressBar1, Me.tslZoomlevel})
        Me.StatusStripBottom.Location = New System.Drawing.Point(0, 0)
        Me.StatusStripBottom.Name = "StatusStripBottom"
        Me.StatusStripBottom.Size = New System.Drawing.Size(1690, 25)
        Me.StatusStripBottom.TabIndex = 0
        '
        'sbtProject
        '
        Me.sbtProject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sbtProject.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbtProject.Image = CType(resources.GetObject("sbtProject.Image"), System.Drawing.Image)
        Me.sbtProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbtProject.Margin = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.sbtProject.Name = "sbtProject"
        Me.sbtProject.Size = New System.Drawing.Size(48, 19)
        Me.sbtProject.Text = "Project"
        '
        'sbtBorehole
        '
        Me.sbtBorehole.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sbtBorehole.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbtBorehole.Image = CType(resources.GetObject("sbtBorehole.Image"), System.Drawing.Image)
        Me.sbtBorehole.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbtBorehole.Margin = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.sbtBorehole.Name = "sbtBorehole"
        Me.sbtBorehole.Size = New System.Drawing.Size(58, 19)
        Me.sbtBorehole.Text = "Borehole"
        '
        'tslFilename
        '
        Me.tslFilename.Name = "tslFilename"
        Me.tslFilename.Size = New System.Drawing.Size(0, 20)
        '
        'tslPrompt
        '
        Me.tslPrompt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslPrompt.Name = "tslPrompt"
        Me.tslPrompt.Size = New System.Drawing.Size(0, 20)
        '
        'tslCoords
        '
        Me.tslCoords.Name = "tslCoords"
        Me.tslCoords.Size = New System.Drawing.Size(30, 20)
        Me.tslCoords.Text = "(0,0)"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(350, 19)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBar1.Visible = False
        '
        'tslZoomlevel
        '
        Me.tslZoomlevel.Name = "tslZoomlevel"
        Me.tslZoomlevel.Size = New System.Drawing.Size(1539, 20)
        Me.tslZoomlevel.Spring = True
        Me.tslZoomlevel.Text = "100%"
        Me.tslZoomlevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tslZoomlevel.ToolTipText = "Imgae Zoom Factor"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoScrollMargin = New System.Drawing.Size(20, 20)
        Me.Panel1.AutoScrollMinSize = New System.Drawing.Size(10, 10)
        Me.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Cross
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1620, 830)
        Me.Panel1.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PictureBox1.Location = New System.Drawing.Point(2, 2)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(731, 420)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ToolStripLeft
        '
        Me.ToolStripLeft.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripLeft.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.ToolStripLeft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator6, Me.ToolStripButton2})
        Me.ToolStripLeft.Location = New System.Drawing.Point(0, 4)
        Me.ToolStripLeft.Name = "ToolStripLeft"
        Me.ToolStripLeft.Size = New System.Drawing.Size(35, 91)
        Me.ToolStripLeft.TabIndex = 0
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.icons8_image_file_50
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(33, 34)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Load Image file"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(33, 6)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Enabled = False
        Me.ToolStripButton2.Image = My.Resources.Resources.icons8_options_50
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(33, 34)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        Me.ToolStripButton2.ToolTipText = "Options"
        '
        'ToolStripRight
        '
        Me.ToolStripRight.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripRight.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.ToolStripRight.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripSeparator7, Me.tsbSelectRectangle, Me.tsbRectifyImage, Me.ToolStripButton5, Me.ToolStripSeparator10, Me.tsbNewInterval, Me.tsbEdit, Me.tsbDelete, Me.ToolStripSeparator11, Me.ToolStripButton6})
        Me.ToolStripRight.Location = New System.Drawing.Point(0, 4)
        Me.ToolStripRight.Name = "ToolStripRight"
        Me.ToolStripRight.Size = New System.Drawing.Size(35, 362)
        Me.ToolStripRight.TabIndex = 0
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.icons8_zoom_30
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(33, 34)
        Me.ToolStripButton3.Text = "Zoom In"
        Me.ToolStripButton3.ToolTipText = "Zoom In"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.Resources.icons8_zoom_out_30
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(33, 34)
        Me.ToolStripButton4.Text = "Zoom Out"
        Me.ToolStripButton4.ToolTipText = "Zoom Out"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(33, 6)
        '
        'tsbSelectRectangle
        '
        Me.tsbSelectRectangle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSelectRectangle.Image = My.Resources.Resources.icons8_rectangle_50
        Me.tsbSelectRectangle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectRectangle.Name = "tsbSelectRectangle"
        Me.tsbSelectRectangle.Size = New System.Drawing.Size(33, 34)
        Me.tsbSelectRectangle.Text = "Select Core Tray Extent"
        Me.tsbSelectRectangle.ToolTipText = "Select Core Tray Extent"
        '
        'tsbRectifyImage
        '
        Me.tsbRectifyImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRectifyImage.Image = CType(resources.GetObject("tsbRectifyImage.Image"), System.Drawing.Image)
        Me.tsbRectifyImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRectifyImage.Name = "tsbRectifyImage"
        Me.tsbRectifyImage.Size = New System.Drawing.Size(33, 34)
        Me.tsbRectifyImage.Text = "ToolStripButton6"
        Me.tsbRectifyImage.ToolTipText = "Rectify Core Tray Image"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = My.Resources.Resources.icons8_fill_color_undefined_32
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(33, 34)
        Me.ToolStripButton5.Text = "Colour Fill"
        Me.ToolStripButton5.ToolTipText = "Colour Fill"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(33, 6)
        '
        'tsbNewInterval
        '
        Me.tsbNewInterval.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNewInterval.Image = My.Resources.Resources.icons8_width_32
        Me.tsbNewInterval.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNewInterval.Name = "tsbNewInterval"
        Me.tsbNewInterval.Size = New System.Drawing.Size(33, 34)
        Me.tsbNewInterval.Text = "Select New Interval"
        Me.tsbNewInterval.ToolTipText = "Select New Interval"
        '
        'tsbEdit
        '
        Me.tsbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdit.Image = My.Resources.Resources.icons8_edit_32
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(33, 34)
        Me.tsbEdit.Text = "Edit Inteval"
        Me.tsbEdit.ToolTipText = "Edit Inteval"
        '
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Image = My.Resources.Resources.icons8_delete_32
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(33, 34)
        Me.tsbDelete.Text = "Delete Interval"
        Me.tsbDelete.ToolTipText = "Delete Interval"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(33, 6)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.icons8_save_32
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(33, 34)
        Me.ToolStripButton6.Text = "Save to Database"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1690, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.toolStripSeparator, Me.SaveToolStripMenuItem, Me.toolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = My.Resources.Resources.icons8_image_file_24
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(255, 26)
        Me.OpenToolStripMenuItem.Text = "&Open Image File"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(252, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = My.Resources.Resources.icons8_save_32
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(255, 26)
        Me.SaveToolStripMenuItem.Text = "&Save Intervals To Database"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(252, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(255, 26)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddStripMenuItem, Me.CopyToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'AddStripMenuItem
        '
        Me.AddStripMenuItem.Image = My.Resources.Resources.icons8_width_32
        Me.AddStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddStripMenuItem.Name = "AddStripMenuItem"
        Me.AddStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.AddStripMenuItem.Text = "Add Interval"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = My.Resources.Resources.icons8_edit_32
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.CopyToolStripMenuItem.Text = "Edit Interval"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = My.Resources.Resources.icons8_delete_32
        Me.DeleteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.DeleteToolStripMenuItem.Text = "Delete Interval"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomInToolStripMenuItem, Me.ZoomOutToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ZoomInToolStripMenuItem
        '
        Me.ZoomInToolStripMenuItem.Image = My.Resources.Resources.icons8_zoom_30
        Me.ZoomInToolStripMenuItem.Name = "ZoomInToolStripMenuItem"
        Me.ZoomInToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.ZoomInToolStripMenuItem.Text = "Zoom In"
        '
        'ZoomOutToolStripMenuItem
        '
        Me.ZoomOutToolStripMenuItem.Image = My.Resources.Resources.icons8_zoom_out_30
        Me.ZoomOutToolStripMenuItem.Name = "ZoomOutToolStripMenuItem"
        Me.ZoomOutToolStripMenuItem.Size = New System.Drawing.Size(184, 26)
        Me.ZoomOutToolStripMenuItem.Text = "Zoom Out"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefineCoreTrayDimensionsToolStripMenuItem, Me.SelectCoreTrayExtentsToolStripMenuItem, Me.RectifyImageToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'DefineCoreTrayDimensionsToolStripMenuItem
        '
        Me.DefineCoreTrayDimensionsToolStripMenuItem.Name = "DefineCoreTrayDimensionsToolStripMenuItem"
        Me.DefineCoreTrayDimensionsToolStripMenuItem.Size = New System.Drawing.Size(217, 26)
        Me.DefineCoreTrayDimensionsToolStripMenuItem.Text = "Edit Core Box  Dimensions"
        '
        'SelectCoreTrayExtentsToolStripMenuItem
        '
        Me.SelectCoreTrayExtentsToolStripMenuItem.Image = CType(resources.GetObject("SelectCoreTrayExtentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SelectCoreTrayExtentsToolStripMenuItem.Name = "SelectCoreTrayExtentsToolStripMenuItem"
        Me.SelectCoreTrayExtentsToolStripMenuItem.Size = New System.Drawing.Size(217, 26)
        Me.SelectCoreTrayExtentsToolStripMenuItem.Text = "Select Core Box Extent"
        '
        'RectifyImageToolStripMenuItem
        '
        Me.RectifyImageToolStripMenuItem.Image = CType(resources.GetObject("RectifyImageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RectifyImageToolStripMenuItem.Name = "RectifyImageToolStripMenuItem"
        Me.RectifyImageToolStripMenuItem.Size = New System.Drawing.Size(217, 26)
        Me.RectifyImageToolStripMenuItem.Text = "Rectify Core Box Image"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.toolStripSeparator5, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContentsToolStripMenuItem.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ContentsToolStripMenuItem.Image = CType(resources.GetObject("ContentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ContentsToolStripMenuItem.Text = "VelneBex &Homepage"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IndexToolStripMenuItem.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.IndexToolStripMenuItem.Image = My.Resources.Resources.icons8_internet_32
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.IndexToolStripMenuItem.Text = "&Documentation"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(212, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel10, Me.tscCoreTrayType, Me.ToolStripLabel2, Me.tsbLength, Me.ToolStripLabel3, Me.tsbWidth, Me.ToolStripLabel1, Me.tsbN, Me.ToolStripLabel4, Me.tsbGap, Me.ToolStripSeparator9, Me.ToolStripLabel6, Me.ToolStripLabel5, Me.tsbLeft, Me.ToolStripLabel7, Me.tsbTop, Me.ToolStripLabel8, Me.tsbBottom, Me.ToolStripLabel9, Me.tsbRight, Me.tsbSave})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1215, 25)
        Me.ToolStrip1.TabIndex = 1
        '
        'ToolStripLabel10
        '
        Me.ToolStripLabel10.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel10.Name = "ToolStripLabel10"
        Me.ToolStripLabel10.Size = New System.Drawing.Size(122, 22)
        Me.ToolStripLabel10.Text = "Core Tray Dimensions"
        '
        'tscCoreTrayType
        '
        Me.tscCoreTrayType.Name = "tscCoreTrayType"
        Me.tscCoreTrayType.Size = New System.Drawing.Size(150, 25)
        Me.tscCoreTrayType.Text = "Default"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(44, 22)
        Me.ToolStripLabel2.Text = "Length"
        '
        'tsbLength
        '
        Me.tsbLength.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsbLength.Name = "tsbLength"
        Me.tsbLength.Size = New System.Drawing.Size(50, 25)
        Me.tsbLength.ToolTipText = "length of core tray"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(39, 22)
        Me.ToolStripLabel3.Text = "Width"
        '
        'tsbWidth
        '
        Me.tsbWidth.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsbWidth.Name = "tsbWidth"
        Me.tsbWidth.Size = New System.Drawing.Size(50, 25)
        Me.tsbWidth.ToolTipText = "Width of core tray"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(63, 22)
        Me.ToolStripLabel1.Text = "No of runs"
        '
        'tsbN
        '
        Me.tsbN.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsbN.Name = "tsbN"
        Me.tsbN.Size = New System.Drawing.Size(50, 25)
        Me.tsbN.ToolTipText = "Number of core runs in box"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(28, 22)
        Me.ToolStripLabel4.Text = "Gap"
        '
        'tsbGap
        '
        Me.tsbGap.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsbGap.Name = "tsbGap"
        Me.tsbGap.Size = New System.Drawing.Size(50, 25)
        Me.tsbGap.ToolTipText = "Gap between runs"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(58, 22)
        Me.ToolStripLabel6.Text = "Margins -"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(33, 22)
        Me.ToolStripLabel5.Text = "Left :"
        '
        'tsbLeft
        '
        Me.tsbLeft.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsbLeft.Name = "tsbLeft"
        Me.tsbLeft.Size = New System.Drawing.Size(50, 25)
        Me.tsbLeft.ToolTipText = "Left margin of core box"
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripLabel7.Text = "Top :"
        '
        'tsbTop
        '
        Me.tsbTop.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsbTop.Name = "tsbTop"
        Me.tsbTop.Size = New System.Drawing.Size(50, 25)
        Me.tsbTop.ToolTipText = "Top margin of core box"
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(53, 22)
        Me.ToolStripLabel8.Text = "Bottom :"
        '
        'tsbBottom
        '
        Me.tsbBottom.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsbBottom.Name = "tsbBottom"
        Me.tsbBottom.Size = New System.Drawing.Size(50, 25)
        Me.tsbBottom.ToolTipText = "Bottom margin of core box"
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Size = New System.Drawing.Size(41, 22)
        Me.ToolStripLabel9.Text = "Right :"
        '
        'tsbRight
        '
        Me.tsbRight.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsbRight.Name = "tsbRight"
        Me.tsbRight.Size = New System.Drawing.Size(50, 25)
        Me.tsbRight.ToolTipText = "Right margin of core box"
        '
        'tsbSave
        '
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(116, 22)
        Me.tsbSave.Text = "Save Dimensions"
        Me.tsbSave.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.tsbSave.ToolTipText = "Save Dimensions as a preset"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmProcessCoreTray
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1690, 904)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmProcessCoreTray"
        Me.Text = "Import Core Box"
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.LeftToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.LeftToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.RightToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.RightToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.StatusStripBottom.ResumeLayout(False)
        Me.StatusStripBottom.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripLeft.ResumeLayout(False)
        Me.ToolStripLeft.PerformLayout()
        Me.ToolStripRight.ResumeLayout(False)
        Me.ToolStripRight.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents StatusStripBottom As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripLeft As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripRight As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tslZoomlevel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSelectRectangle As System.Windows.Forms.ToolStripButton
    Friend WithEvents sbtBorehole As Syncfusion.Windows.Forms.Tools.StatusStripButton
    Friend WithEvents sbtProject As Syncfusion.Windows.Forms.Tools.StatusStripButton
    Friend WithEvents tsbRectifyImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelectCoreTrayExtentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RectifyImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefineCoreTrayDimensionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tscCoreTrayType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbN As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbLength As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbWidth As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbGap As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbLeft As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbTop As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbBottom As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbRight As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslPrompt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoords As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripLabel10 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbNewInterval As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslFilename As System.Windows.Forms.ToolStripStatusLabel
End Class
