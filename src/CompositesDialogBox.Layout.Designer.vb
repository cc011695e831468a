Partial Class CompositesDialogBox
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompositesDialogBox))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.cboBorehole = New System.Windows.Forms.ComboBox
        Me.Borehole = New System.Windows.Forms.Label
        Me.cboProject = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabClassifyNumeric = New System.Windows.Forms.TabPage
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ValueFrom = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ValueTo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClassName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gbOutput = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.butCreateField = New System.Windows.Forms.Button
        Me.butCreateTable = New System.Windows.Forms.Button
        Me.cboDestField = New System.Windows.Forms.ComboBox
        Me.cboDestTable = New System.Windows.Forms.ComboBox
        Me.gbInputField = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboInpField = New System.Windows.Forms.ComboBox
        Me.cboInpTable = New System.Windows.Forms.ComboBox
        Me.tabCompositeIntervals = New System.Windows.Forms.TabPage
        Me.dgvFields = New System.Windows.Forms.DataGridView
        Me.FieldsToComposite = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.cboResultsIntervalTableName = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.gbIntervals = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboTableToComposite = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboIntervalsFieldname = New System.Windows.Forms.ComboBox
        Me.cboIntervalsTable = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.tabFixedIntervals = New System.Windows.Forms.TabPage
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txMinimumWidth = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txIntervalWidth = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkIntervals = New System.Windows.Forms.CheckBox
        Me.gbFixed1 = New System.Windows.Forms.GroupBox
        Me.cboFixedWidthFieldName = New System.Windows.Forms.ComboBox
        Me.cboFixedWidthTableName = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.cboFixedWidthResultsTable = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cboFixedCompTableName = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.dgvFixedWidth = New System.Windows.Forms.DataGridView
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.tabElevations = New System.Windows.Forms.TabPage
        Me.tabAngular = New System.Windows.Forms.TabPage
        Me.TabReef = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cboDesigResultsTable = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.dgvDesig = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cboDesigCompositeTable = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.gbDesignations = New System.Windows.Forms.GroupBox
        Me.cboDesigFieldname = New System.Windows.Forms.ComboBox
        Me.cboDesigTablename = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.TabUndilute = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.cboUndilResults = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.dgvUndil = New System.Windows.Forms.DataGridView
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txUndilIntervalName = New System.Windows.Forms.TextBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txOreSG = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txDilutantSG = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.cboUndilWeight = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cboUndilSampField = New System.Windows.Forms.ComboBox
        Me.cboUndilCompTable = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.cboUndilField = New System.Windows.Forms.ComboBox
        Me.cboUndilTable = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.chkUndiluteSG = New System.Windows.Forms.CheckBox
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabClassifyNumeric.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbOutput.SuspendLayout()
        Me.gbInputField.SuspendLayout()
        Me.tabCompositeIntervals.SuspendLayout()
        CType(Me.dgvFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbIntervals.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabFixedIntervals.SuspendLayout()
        Me.gbFixed1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvFixedWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabReef.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.dgvDesig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.gbDesignations.SuspendLayout()
        Me.TabUndilute.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.dgvUndil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboBorehole)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Borehole)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboProject)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(401, 678)
        Me.SplitContainer1.SplitterDistance = 70
        Me.SplitContainer1.TabIndex = 1
        '
        'cboBorehole
        '
        Me.cboBorehole.FormattingEnabled = True
        Me.cboBorehole.Location = New System.Drawing.Point(101, 33)
        Me.cboBorehole.Name = "cboBorehole"
        Me.cboBorehole.Size = New System.Drawing.Size(244, 21)
        Me.cboBorehole.TabIndex = 3
        '
        'Borehole
        '
        Me.Borehole.AutoSize = True
        Me.Borehole.Location = New System.Drawing.Point(9, 36)
        Me.Borehole.Name = "Borehole"
        Me.Borehole.Size = New System.Drawing.Size(49, 13)
        Me.Borehole.TabIndex = 2
        Me.Borehole.Text = "Borehole"
        '
        'cboProject
        '
        Me.cboProject.FormattingEnabled = True
        Me.cboProject.Location = New System.Drawing.Point(101, 9)
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(244, 21)
        Me.cboProject.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Project"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TabControl1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer2.Panel2MinSize = 40
        Me.SplitContainer2.Size = New System.Drawing.Size(401, 604)
        Me.SplitContainer2.SplitterDistance = 553
        Me.SplitContainer2.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabClassifyNumeric)
        Me.TabControl1.Controls.Add(Me.tabCompositeIntervals)
        Me.TabControl1.Controls.Add(Me.tabFixedIntervals)
        Me.TabControl1.Controls.Add(Me.tabElevations)
        Me.TabControl1.Controls.Add(Me.tabAngular)
        Me.TabControl1.Controls.Add(Me.TabReef)
        Me.TabControl1.Controls.Add(Me.TabUndilute)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(401, 553)
        Me.TabControl1.TabIndex = 0
        '
        'tabClassifyNumeric
        '
        Me.tabClassifyNumeric.Controls.Add(Me.DataGridView1)
        Me.tabClassifyNumeric.Controls.Add(Me.gbOutput)
        Me.tabClassifyNumeric.Controls.Add(Me.gbInputField)
        Me.tabClassifyNumeric.Location = New System.Drawing.Point(4, 58)
        Me.tabClassifyNumeric.Name = "tabClassifyNumeric"
        Me.tabClassifyNumeric.Padding = New System.Windows.Forms.Padding(3)
        Me.tabClassifyNumeric.Size = New System.Drawing.Size(392, 465)
        Me.tabClassifyNumeric.TabIndex = 1
        Me.tabClassifyNumeric.Text = "Classify by Value"
        Me.tabClassifyNumeric.ToolTipText = "Create composite intervals by classifying a numeric field, based on a table of cr" & _
            "iteria"
        Me.tabClassifyNumeric.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ValueFrom, Me.ValueTo, Me.ClassName})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 81)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(386, 290)
        Me.DataGridView1.TabIndex = 2
        '
        'ValueFrom
        '
        Me.ValueFrom.HeaderText = "Value_From"
        Me.ValueFrom.Name = "ValueFrom"
        '
        'ValueTo
        '
        Me.ValueTo.HeaderText = "Value_To"
        Me.ValueTo.Name = "ValueTo"
        '
        'ClassName
        '
        Me.ClassName.HeaderText = "Class_Name"
        Me.ClassName.Name = "ClassName"
        '
        'gbOutput
        '
        Me.gbOutput.Controls.Add(Me.Label5)
        Me.gbOutput.Controls.Add(Me.Label4)
        Me.gbOutput.Controls.Add(Me.butCreateField)
        Me.gbOutput.Controls.Add(Me.butCreateTable)
        Me.gbOutput.Controls.Add(Me.cboDestField)
        Me.gbOutput.Controls.Add(Me.cboDestTable)
        Me.gbOutput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbOutput.Location = New System.Drawing.Point(3, 371)
        Me.gbOutput.Name = "gbOutput"
        Me.gbOutput.Size = New System.Drawing.Size(386, 91)
        Me.gbOutput.TabIndex = 1
        Me.gbOutput.TabStop = False
        Me.gbOutput.Text = "Destination Table"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Field"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Table"
        '
        'butCreateField
        '
        Me.butCreateField.Location = New System.Drawing.Point(267, 46)
        Me.butCreateField.Name = "butCreateField"
        Me.butCreateField.Size = New System.Drawing.Size(71, 21)
        Me.butCreateField.TabIndex = 3
        Me.butCreateField.Text = "Create"
        Me.butCreateField.UseVisualStyleBackColor = True
        '
        'butCreateTable
        '
        Me.butCreateTable.Location = New System.Drawing.Point(268, 20)
        Me.butCreateTable.Name = "butCreateTable"
        Me.butCreateTable.Size = New System.Drawing.Size(71, 20)
        Me.butCreateTable.TabIndex = 2
        Me.butCreateTable.Text = "Create"
        Me.butCreateTable.UseVisualStyleBackColor = True
        '
        'cboDestField
        '
        Me.cboDestField.FormattingEnabled = True
        Me.cboDestField.Location = New System.Drawing.Point(94, 46)
        Me.cboDestField.Name = "cboDestField"
        Me.cboDestField.Size = New System.Drawing.Size(168, 21)
        Me.cboDestField.TabIndex = 1
        '
        'cboDestTable
        '
        Me.cboDestTable.FormattingEnabled = True
        Me.cboDestTable.Location = New System.Drawing.Point(94, 19)
        Me.cboDestTable.Name = "cboDestTable"
        Me.cboDestTable.Size = New System.Drawing.Size(168, 21)
        Me.cboDestTable.TabIndex = 0
        '
        'gbInputField
        '
        Me.gbInputField.Controls.Add(Me.Label3)
        Me.gbInputField.Controls.Add(Me.Label2)
        Me.gbInputField.Controls.Add(Me.cboInpField)
        Me.gbInputField.Controls.Add(Me.cboInpTable)
        Me.gbInputField.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbInputField.Location = New System.Drawing.Point(3, 3)
        Me.gbInputField.Name = "gbInputField"
        Me.gbInputField.Size = New System.Drawing.Size(386, 78)
        Me.gbInputField.TabIndex = 0
        Me.gbInputField.TabStop = False
        Me.gbInputField.Text = "Input Data"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Classify Field"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Classify Table"
        '
        'cboInpField
        '
        Me.cboInpField.FormattingEnabled = True
        Me.cboInpField.Location = New System.Drawing.Point(94, 46)
        Me.cboInpField.Name = "cboInpField"
        Me.cboInpField.Size = New System.Drawing.Size(277, 21)
        Me.cboInpField.TabIndex = 1
        '
        'cboInpTable
        '
        Me.cboInpTable.FormattingEnabled = True
        Me.cboInpTable.Location = New System.Drawing.Point(94, 19)
        Me.cboInpTable.Name = "cboInpTable"
        Me.cboInpTable.Size = New System.Drawing.Size(277, 21)
        Me.cboInpTable.TabIndex = 0
        '
        'tabCompositeIntervals
        '
        Me.tabCompositeIntervals.Controls.Add(Me.dgvFields)
        Me.tabCompositeIntervals.Controls.Add(Me.GroupBox1)
        Me.tabCompositeIntervals.Controls.Add(Me.gbIntervals)
        Me.tabCompositeIntervals.Location = New System.Drawing.Point(4, 58)
        Me.tabCompositeIntervals.Name = "tabCompositeIntervals"
        Me.tabCompositeIntervals.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCompositeIntervals.Size = New System.Drawing.Size(392, 465)
        Me.tabCompositeIntervals.TabIndex = 2
        Me.tabCompositeIntervals.Text = "Composite Intervals"
        Me.tabCompositeIntervals.ToolTipText = "Creta composites over predefined intervals"
        Me.tabCompositeIntervals.UseVisualStyleBackColor = True
        '
        'dgvFields
        '
        Me.dgvFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFields.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldsToComposite})
        Me.dgvFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFields.Location = New System.Drawing.Point(3, 146)
        Me.dgvFields.Name = "dgvFields"
        Me.dgvFields.Size = New System.Drawing.Size(386, 260)
        Me.dgvFields.TabIndex = 2
        '
        'FieldsToComposite
        '
        Me.FieldsToComposite.HeaderText = "Fields To Composite"
        Me.FieldsToComposite.Name = "FieldsToComposite"
        Me.FieldsToComposite.Width = 200
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.cboResultsIntervalTableName)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(3, 406)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(386, 56)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Results Table"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(313, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(63, 19)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Create"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cboResultsIntervalTableName
        '
        Me.cboResultsIntervalTableName.FormattingEnabled = True
        Me.cboResultsIntervalTableName.Location = New System.Drawing.Point(100, 16)
        Me.cboResultsIntervalTableName.Name = "cboResultsIntervalTableName"
        Me.cboResultsIntervalTableName.Size = New System.Drawing.Size(208, 21)
        Me.cboResultsIntervalTableName.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Table Name"
        '
        'gbIntervals
        '
        Me.gbIntervals.Controls.Add(Me.GroupBox2)
        Me.gbIntervals.Controls.Add(Me.cboIntervalsFieldname)
        Me.gbIntervals.Controls.Add(Me.cboIntervalsTable)
        Me.gbIntervals.Controls.Add(Me.Label7)
        Me.gbIntervals.Controls.Add(Me.Label6)
        Me.gbIntervals.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbIntervals.Location = New System.Drawing.Point(3, 3)
        Me.gbIntervals.Name = "gbIntervals"
        Me.gbIntervals.Size = New System.Drawing.Size(386, 143)
        Me.gbIntervals.TabIndex = 0
        Me.gbIntervals.TabStop = False
        Me.gbIntervals.Text = "Intervals Table"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboTableToComposite)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(3, 87)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(380, 53)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Table to Composite"
        '
        'cboTableToComposite
        '
        Me.cboTableToComposite.FormattingEnabled = True
        Me.cboTableToComposite.Location = New System.Drawing.Point(91, 17)
        Me.cboTableToComposite.Name = "cboTableToComposite"
        Me.cboTableToComposite.Size = New System.Drawing.Size(257, 21)
        Me.cboTableToComposite.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Table Name"
        '
        'cboIntervalsFieldname
        '
        Me.cboIntervalsFieldname.FormattingEnabled = True
        Me.cboIntervalsFieldname.Location = New System.Drawing.Point(94, 44)
        Me.cboIntervalsFieldname.Name = "cboIntervalsFieldname"
        Me.cboIntervalsFieldname.Size = New System.Drawing.Size(257, 21)
        Me.cboIntervalsFieldname.TabIndex = 3
        '
        'cboIntervalsTable
        '
        Me.cboIntervalsTable.FormattingEnabled = True
        Me.cboIntervalsTable.Location = New System.Drawing.Point(94, 17)
        Me.cboIntervalsTable.Name = "cboIntervalsTable"
        Me.cboIntervalsTable.Size = New System.Drawing.Size(257, 21)
        Me.cboIntervalsTable.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Field Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Table Name"
        '
        'tabFixedIntervals
        '
        Me.tabFixedIntervals.Controls.Add(Me.Label17)
        Me.tabFixedIntervals.Controls.Add(Me.Label16)
        Me.tabFixedIntervals.Controls.Add(Me.txMinimumWidth)
        Me.tabFixedIntervals.Controls.Add(Me.Label15)
        Me.tabFixedIntervals.Controls.Add(Me.txIntervalWidth)
        Me.tabFixedIntervals.Controls.Add(Me.Label13)
        Me.tabFixedIntervals.Controls.Add(Me.chkIntervals)
        Me.tabFixedIntervals.Controls.Add(Me.gbFixed1)
        Me.tabFixedIntervals.Controls.Add(Me.GroupBox4)
        Me.tabFixedIntervals.Controls.Add(Me.GroupBox3)
        Me.tabFixedIntervals.Controls.Add(Me.dgvFixedWidth)
        Me.tabFixedIntervals.Location = New System.Drawing.Point(4, 58)
        Me.tabFixedIntervals.Name = "tabFixedIntervals"
        Me.tabFixedIntervals.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFixedIntervals.Size = New System.Drawing.Size(392, 465)
        Me.tabFixedIntervals.TabIndex = 3
        Me.tabFixedIntervals.Text = "Composite Fixed Length Intervals"
        Me.tabFixedIntervals.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(342, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(15, 13)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "m"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(165, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 13)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "m"
        '
        'txMinimumWidth
        '
        Me.txMinimumWidth.Location = New System.Drawing.Point(282, 33)
        Me.txMinimumWidth.Name = "txMinimumWidth"
        Me.txMinimumWidth.Size = New System.Drawing.Size(54, 20)
        Me.txMinimumWidth.TabIndex = 18
        Me.txMinimumWidth.Text = "0.75"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(197, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 13)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Minimum Width"
        '
        'txIntervalWidth
        '
        Me.txIntervalWidth.Location = New System.Drawing.Point(101, 33)
        Me.txIntervalWidth.Name = "txIntervalWidth"
        Me.txIntervalWidth.Size = New System.Drawing.Size(58, 20)
        Me.txIntervalWidth.TabIndex = 16
        Me.txIntervalWidth.Text = "1"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Interval Width"
        '
        'chkIntervals
        '
        Me.chkIntervals.AutoSize = True
        Me.chkIntervals.Checked = True
        Me.chkIntervals.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIntervals.Location = New System.Drawing.Point(17, 9)
        Me.chkIntervals.Name = "chkIntervals"
        Me.chkIntervals.Size = New System.Drawing.Size(157, 17)
        Me.chkIntervals.TabIndex = 14
        Me.chkIntervals.Text = "Composite Within Intervals?"
        Me.chkIntervals.UseVisualStyleBackColor = True
        '
        'gbFixed1
        '
        Me.gbFixed1.Controls.Add(Me.cboFixedWidthFieldName)
        Me.gbFixed1.Controls.Add(Me.cboFixedWidthTableName)
        Me.gbFixed1.Controls.Add(Me.Label11)
        Me.gbFixed1.Controls.Add(Me.Label12)
        Me.gbFixed1.Location = New System.Drawing.Point(8, 62)
        Me.gbFixed1.Name = "gbFixed1"
        Me.gbFixed1.Size = New System.Drawing.Size(381, 70)
        Me.gbFixed1.TabIndex = 13
        Me.gbFixed1.TabStop = False
        Me.gbFixed1.Text = "Select Intervals"
        '
        'cboFixedWidthFieldName
        '
        Me.cboFixedWidthFieldName.FormattingEnabled = True
        Me.cboFixedWidthFieldName.Location = New System.Drawing.Point(92, 46)
        Me.cboFixedWidthFieldName.Name = "cboFixedWidthFieldName"
        Me.cboFixedWidthFieldName.Size = New System.Drawing.Size(257, 21)
        Me.cboFixedWidthFieldName.TabIndex = 7
        '
        'cboFixedWidthTableName
        '
        Me.cboFixedWidthTableName.FormattingEnabled = True
        Me.cboFixedWidthTableName.Location = New System.Drawing.Point(92, 19)
        Me.cboFixedWidthTableName.Name = "cboFixedWidthTableName"
        Me.cboFixedWidthTableName.Size = New System.Drawing.Size(257, 21)
        Me.cboFixedWidthTableName.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Field Name"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Table Name"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button3)
        Me.GroupBox4.Controls.Add(Me.cboFixedWidthResultsTable)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox4.Location = New System.Drawing.Point(3, 406)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(386, 56)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Results Table"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(313, 17)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(63, 19)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Create"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cboFixedWidthResultsTable
        '
        Me.cboFixedWidthResultsTable.FormattingEnabled = True
        Me.cboFixedWidthResultsTable.Location = New System.Drawing.Point(100, 16)
        Me.cboFixedWidthResultsTable.Name = "cboFixedWidthResultsTable"
        Me.cboFixedWidthResultsTable.Size = New System.Drawing.Size(208, 21)
        Me.cboFixedWidthResultsTable.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Table Name"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboFixedCompTableName)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 138)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(384, 53)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Table to Composite"
        '
        'cboFixedCompTableName
        '
        Me.cboFixedCompTableName.FormattingEnabled = True
        Me.cboFixedCompTableName.Location = New System.Drawing.Point(94, 17)
        Me.cboFixedCompTableName.Name = "cboFixedCompTableName"
        Me.cboFixedCompTableName.Size = New System.Drawing.Size(257, 21)
        Me.cboFixedCompTableName.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Table Name"
        '
        'dgvFixedWidth
        '
        Me.dgvFixedWidth.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFixedWidth.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn1})
        Me.dgvFixedWidth.Location = New System.Drawing.Point(3, 197)
        Me.dgvFixedWidth.Name = "dgvFixedWidth"
        Me.dgvFixedWidth.Size = New System.Drawing.Size(390, 184)
        Me.dgvFixedWidth.TabIndex = 8
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.HeaderText = "Fields To Composite"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Width = 200
        '
        'tabElevations
        '
        Me.tabElevations.Location = New System.Drawing.Point(4, 58)
        Me.tabElevations.Name = "tabElevations"
        Me.tabElevations.Padding = New System.Windows.Forms.Padding(3)
        Me.tabElevations.Size = New System.Drawing.Size(392, 465)
        Me.tabElevations.TabIndex = 4
        Me.tabElevations.Text = "Composite by Elevation"
        Me.tabElevations.UseVisualStyleBackColor = True
        '
        'tabAngular
        '
        Me.tabAngular.Location = New System.Drawing.Point(4, 58)
        Me.tabAngular.Name = "tabAngular"
        Me.tabAngular.Size = New System.Drawing.Size(392, 465)
        Me.tabAngular.TabIndex = 5
        Me.tabAngular.Text = "Angular Means over Zones"
        Me.tabAngular.UseVisualStyleBackColor = True
        '
        'TabReef
        '
        Me.TabReef.Controls.Add(Me.GroupBox6)
        Me.TabReef.Controls.Add(Me.dgvDesig)
        Me.TabReef.Controls.Add(Me.GroupBox5)
        Me.TabReef.Controls.Add(Me.gbDesignations)
        Me.TabReef.Location = New System.Drawing.Point(4, 58)
        Me.TabReef.Name = "TabReef"
        Me.TabReef.Size = New System.Drawing.Size(392, 465)
        Me.TabReef.TabIndex = 6
        Me.TabReef.Text = "Composite by Reef Designation"
        Me.TabReef.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cboDesigResultsTable)
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox6.Location = New System.Drawing.Point(0, 416)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(392, 49)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Results Table"
        '
        'cboDesigResultsTable
        '
        Me.cboDesigResultsTable.FormattingEnabled = True
        Me.cboDesigResultsTable.Location = New System.Drawing.Point(139, 18)
        Me.cboDesigResultsTable.Name = "cboDesigResultsTable"
        Me.cboDesigResultsTable.Size = New System.Drawing.Size(214, 21)
        Me.cboDesigResultsTable.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(109, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Results Table Name :"
        '
        'dgvDesig
        '
        Me.dgvDesig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDesig.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.dgvDesig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDesig.Location = New System.Drawing.Point(0, 124)
        Me.dgvDesig.Name = "dgvDesig"
        Me.dgvDesig.Size = New System.Drawing.Size(392, 341)
        Me.dgvDesig.TabIndex = 2
        '
        'Column1
        '
        Me.Column1.HeaderText = "Fields to Composite"
        Me.Column1.Name = "Column1"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cboDesigCompositeTable)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Location = New System.Drawing.Point(0, 75)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(392, 49)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Table To Composite"
        '
        'cboDesigCompositeTable
        '
        Me.cboDesigCompositeTable.FormattingEnabled = True
        Me.cboDesigCompositeTable.Location = New System.Drawing.Point(114, 16)
        Me.cboDesigCompositeTable.Name = "cboDesigCompositeTable"
        Me.cboDesigCompositeTable.Size = New System.Drawing.Size(265, 21)
        Me.cboDesigCompositeTable.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(71, 13)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Table Name :"
        '
        'gbDesignations
        '
        Me.gbDesignations.Controls.Add(Me.cboDesigFieldname)
        Me.gbDesignations.Controls.Add(Me.cboDesigTablename)
        Me.gbDesignations.Controls.Add(Me.Label19)
        Me.gbDesignations.Controls.Add(Me.Label18)
        Me.gbDesignations.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbDesignations.Location = New System.Drawing.Point(0, 0)
        Me.gbDesignations.Name = "gbDesignations"
        Me.gbDesignations.Size = New System.Drawing.Size(392, 75)
        Me.gbDesignations.TabIndex = 0
        Me.gbDesignations.TabStop = False
        Me.gbDesignations.Text = "Designations"
        '
        'cboDesigFieldname
        '
        Me.cboDesigFieldname.FormattingEnabled = True
        Me.cboDesigFieldname.Location = New System.Drawing.Point(114, 45)
        Me.cboDesigFieldname.Name = "cboDesigFieldname"
        Me.cboDesigFieldname.Size = New System.Drawing.Size(265, 21)
        Me.cboDesigFieldname.TabIndex = 3
        '
        'cboDesigTablename
        '
        Me.cboDesigTablename.FormattingEnabled = True
        Me.cboDesigTablename.Location = New System.Drawing.Point(114, 16)
        Me.cboDesigTablename.Name = "cboDesigTablename"
        Me.cboDesigTablename.Size = New System.Drawing.Size(265, 21)
        Me.cboDesigTablename.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Field Name :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Table Name :"
        '
        'TabUndilute
        '
        Me.TabUndilute.Controls.Add(Me.GroupBox9)
        Me.TabUndilute.Controls.Add(Me.dgvUndil)
        Me.TabUndilute.Controls.Add(Me.GroupBox7)
        Me.TabUndilute.Location = New System.Drawing.Point(4, 58)
        Me.TabUndilute.Name = "TabUndilute"
        Me.TabUndilute.Padding = New System.Windows.Forms.Padding(3)
        Me.TabUndilute.Size = New System.Drawing.Size(393, 491)
        Me.TabUndilute.TabIndex = 7
        Me.TabUndilute.Text = "Composite Interval - Undilute"
        Me.TabUndilute.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cboUndilResults)
        Me.GroupBox9.Controls.Add(Me.Label25)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox9.Location = New System.Drawing.Point(3, 439)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(387, 49)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Results Table"
        '
        'cboUndilResults
        '
        Me.cboUndilResults.FormattingEnabled = True
        Me.cboUndilResults.Location = New System.Drawing.Point(139, 18)
        Me.cboUndilResults.Name = "cboUndilResults"
        Me.cboUndilResults.Size = New System.Drawing.Size(214, 21)
        Me.cboUndilResults.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(11, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(109, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Results Table Name :"
        '
        'dgvUndil
        '
        Me.dgvUndil.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUndil.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn2})
        Me.dgvUndil.Location = New System.Drawing.Point(3, 317)
        Me.dgvUndil.Name = "dgvUndil"
        Me.dgvUndil.Size = New System.Drawing.Size(390, 113)
        Me.dgvUndil.TabIndex = 3
        '
        'DataGridViewComboBoxColumn2
        '
        Me.DataGridViewComboBoxColumn2.HeaderText = "Fields To Composite"
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.Width = 200
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.txUndilIntervalName)
        Me.GroupBox7.Controls.Add(Me.GroupBox8)
        Me.GroupBox7.Controls.Add(Me.cboUndilField)
        Me.GroupBox7.Controls.Add(Me.cboUndilTable)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox7.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(387, 280)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Intervals Table"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(7, 73)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(73, 13)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Interval Name"
        '
        'txUndilIntervalName
        '
        Me.txUndilIntervalName.Location = New System.Drawing.Point(93, 70)
        Me.txUndilIntervalName.Name = "txUndilIntervalName"
        Me.txUndilIntervalName.Size = New System.Drawing.Size(257, 20)
        Me.txUndilIntervalName.TabIndex = 5
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkUndiluteSG)
        Me.GroupBox8.Controls.Add(Me.txOreSG)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.txDilutantSG)
        Me.GroupBox8.Controls.Add(Me.Label29)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Controls.Add(Me.cboUndilWeight)
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Controls.Add(Me.cboUndilSampField)
        Me.GroupBox8.Controls.Add(Me.cboUndilCompTable)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox8.Location = New System.Drawing.Point(3, 96)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(381, 181)
        Me.GroupBox8.TabIndex = 4
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Table to Composite"
        '
        'txOreSG
        '
        Me.txOreSG.Location = New System.Drawing.Point(158, 102)
        Me.txOreSG.Name = "txOreSG"
        Me.txOreSG.Size = New System.Drawing.Size(189, 20)
        Me.txOreSG.TabIndex = 10
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 127)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(93, 13)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "Default Waste SG"
        '
        'txDilutantSG
        '
        Me.txDilutantSG.Location = New System.Drawing.Point(158, 128)
        Me.txDilutantSG.Name = "txDilutantSG"
        Me.txDilutantSG.Size = New System.Drawing.Size(189, 20)
        Me.txDilutantSG.TabIndex = 8
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 102)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(79, 13)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "Default Ore SG"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 74)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(146, 13)
        Me.Label28.TabIndex = 6
        Me.Label28.Text = "SG Weighting Field (Optional)"
        '
        'cboUndilWeight
        '
        Me.cboUndilWeight.FormattingEnabled = True
        Me.cboUndilWeight.Location = New System.Drawing.Point(158, 71)
        Me.cboUndilWeight.Name = "cboUndilWeight"
        Me.cboUndilWeight.Size = New System.Drawing.Size(189, 21)
        Me.cboUndilWeight.TabIndex = 5
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 47)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(81, 13)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "Sample ID Field"
        '
        'cboUndilSampField
        '
        Me.cboUndilSampField.FormattingEnabled = True
        Me.cboUndilSampField.Location = New System.Drawing.Point(90, 44)
        Me.cboUndilSampField.Name = "cboUndilSampField"
        Me.cboUndilSampField.Size = New System.Drawing.Size(257, 21)
        Me.cboUndilSampField.TabIndex = 3
        '
        'cboUndilCompTable
        '
        Me.cboUndilCompTable.FormattingEnabled = True
        Me.cboUndilCompTable.Location = New System.Drawing.Point(91, 17)
        Me.cboUndilCompTable.Name = "cboUndilCompTable"
        Me.cboUndilCompTable.Size = New System.Drawing.Size(257, 21)
        Me.cboUndilCompTable.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 20)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(65, 13)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "Table Name"
        '
        'cboUndilField
        '
        Me.cboUndilField.FormattingEnabled = True
        Me.cboUndilField.Location = New System.Drawing.Point(94, 44)
        Me.cboUndilField.Name = "cboUndilField"
        Me.cboUndilField.Size = New System.Drawing.Size(257, 21)
        Me.cboUndilField.TabIndex = 3
        '
        'cboUndilTable
        '
        Me.cboUndilTable.FormattingEnabled = True
        Me.cboUndilTable.Location = New System.Drawing.Point(94, 17)
        Me.cboUndilTable.Name = "cboUndilTable"
        Me.cboUndilTable.Size = New System.Drawing.Size(257, 21)
        Me.cboUndilTable.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(7, 47)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(60, 13)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "Field Name"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(7, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 13)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Table Name"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.53226!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.46774!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(153, 15)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(248, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(172, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(156, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Create Composites"
        '
        'chkUndiluteSG
        '
        Me.chkUndiluteSG.AutoSize = True
        Me.chkUndiluteSG.Location = New System.Drawing.Point(159, 155)
        Me.chkUndiluteSG.Name = "chkUndiluteSG"
        Me.chkUndiluteSG.Size = New System.Drawing.Size(89, 17)
        Me.chkUndiluteSG.TabIndex = 11
        Me.chkUndiluteSG.Text = "Undilute SG?"
        Me.chkUndiluteSG.UseVisualStyleBackColor = True
        '
        'CompositesDialogBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 678)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CompositesDialogBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Composites"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabClassifyNumeric.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbOutput.ResumeLayout(False)
        Me.gbOutput.PerformLayout()
        Me.gbInputField.ResumeLayout(False)
        Me.gbInputField.PerformLayout()
        Me.tabCompositeIntervals.ResumeLayout(False)
        CType(Me.dgvFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbIntervals.ResumeLayout(False)
        Me.gbIntervals.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabFixedIntervals.ResumeLayout(False)
        Me.tabFixedIntervals.PerformLayout()
        Me.gbFixed1.ResumeLayout(False)
        Me.gbFixed1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgvFixedWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabReef.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.dgvDesig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.gbDesignations.ResumeLayout(False)
        Me.gbDesignations.PerformLayout()
        Me.TabUndilute.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.dgvUndil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
