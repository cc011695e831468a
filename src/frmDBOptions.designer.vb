<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBOptions))
        Me.tbWashDataSet = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dbDocuments = New System.Windows.Forms.GroupBox()
        Me.chkEmbedDocuments = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cboSurveyDipField = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cboSurveyAzimuthField = New System.Windows.Forms.ComboBox()
        Me.cboSurveyDepthField = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cboSurveyTable = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboPointDepth = New System.Windows.Forms.ComboBox()
        Me.chkQueries = New System.Windows.Forms.CheckBox()
        Me.chkCoalDataSet = New System.Windows.Forms.CheckBox()
        Me.btAddProject = New System.Windows.Forms.Button()
        Me.cboMaxDepthField = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboSampleNumber = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboDepthToField = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboDepthFromField = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboBoreholeField = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboProjectField = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboBoreholeTable = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txZoomFactor = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cbo3DDock = New System.Windows.Forms.ComboBox()
        Me.cbo2DDock = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txLogo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboDefaultPageOrientation = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboDefaultBHScale = New System.Windows.Forms.ComboBox()
        Me.tabBackup = New System.Windows.Forms.TabPage()
        Me.chkDatabaseBackupsEnabled = New System.Windows.Forms.CheckBox()
        Me.gbBackupOptions = New System.Windows.Forms.GroupBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txBackupFolderSizeLimit = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txBackupsFolder = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cboDefaultsTable = New System.Windows.Forms.ComboBox()
        Me.cboLithField = New System.Windows.Forms.ComboBox()
        Me.cboLithTable = New System.Windows.Forms.ComboBox()
        Me.chkDummy = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txTo = New System.Windows.Forms.TextBox()
        Me.txStep = New System.Windows.Forms.TextBox()
        Me.txSink = New System.Windows.Forms.TextBox()
        Me.txFrom = New System.Windows.Forms.TextBox()
        Me.chkSpecify = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboCumFrac = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboWash = New System.Windows.Forms.ComboBox()
        Me.cboVolatiles = New System.Windows.Forms.ComboBox()
        Me.cboFC = New System.Windows.Forms.ComboBox()
        Me.cboSulphur = New System.Windows.Forms.ComboBox()
        Me.cboCV = New System.Windows.Forms.ComboBox()
        Me.cboPhosphorus = New System.Windows.Forms.ComboBox()
        Me.cboAsh = New System.Windows.Forms.ComboBox()
        Me.cboMoisture = New System.Windows.Forms.ComboBox()
        Me.cboYield = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboAnalysis = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboSeam = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboRawRD = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboSamplesTable = New System.Windows.Forms.ComboBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.chkUGSampEnabled = New System.Windows.Forms.CheckBox()
        Me.gbUndergroundSampling = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cboUGClassFieldName = New System.Windows.Forms.ComboBox()
        Me.cboUGClassTableName = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboUGSampAssayTable = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.txFooter = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.tbWashDataSet.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.dbDocuments.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabBackup.SuspendLayout()
        Me.gbBackupOptions.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.gbUndergroundSampling.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbWashDataSet
        '
        Me.tbWashDataSet.Controls.Add(Me.TabPage1)
        Me.tbWashDataSet.Controls.Add(Me.TabPage2)
        Me.tbWashDataSet.Controls.Add(Me.tabBackup)
        Me.tbWashDataSet.Controls.Add(Me.TabPage3)
        Me.tbWashDataSet.Controls.Add(Me.TabPage4)
        Me.tbWashDataSet.Location = New System.Drawing.Point(2, 2)
        Me.tbWashDataSet.Name = "tbWashDataSet"
        Me.tbWashDataSet.SelectedIndex = 0
        Me.tbWashDataSet.Size = New System.Drawing.Size(567, 542)
        Me.tbWashDataSet.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dbDocuments)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.chkQueries)
        Me.TabPage1.Controls.Add(Me.chkCoalDataSet)
        Me.TabPage1.Controls.Add(Me.btAddProject)
        Me.TabPage1.Controls.Add(Me.cboMaxDepthField)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cboBoreholeField)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.cboProjectField)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cboBoreholeTable)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(559, 516)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tables and Fields"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dbDocuments
        '
        Me.dbDocuments.Controls.Add(Me.chkEmbedDocuments)
        Me.dbDocuments.Location = New System.Drawing.Point(6, 406)
        Me.dbDocuments.Name = "dbDocuments"
        Me.dbDocuments.Size = New System.Drawing.Size(492, 41)
        Me.dbDocuments.TabIndex = 13
        Me.dbDocuments.TabStop = False
        Me.dbDocuments.Text = "Documents"
        '
        'chkEmbedDocuments
        '
        Me.chkEmbedDocuments.AutoSize = True
        Me.chkEmbedDocuments.Location = New System.Drawing.Point(10, 16)
        Me.chkEmbedDocuments.Name = "chkEmbedDocuments"
        Me.chkEmbedDocuments.Size = New System.Drawing.Size(176, 17)
        Me.chkEmbedDocuments.TabIndex = 0
        Me.chkEmbedDocuments.Text = "Embed Documents in Database"
        Me.chkEmbedDocuments.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label36)
        Me.GroupBox6.Controls.Add(Me.cboSurveyDipField)
        Me.GroupBox6.Controls.Add(Me.Label35)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Controls.Add(Me.cboSurveyAzimuthField)
        Me.GroupBox6.Controls.Add(Me.cboSurveyDepthField)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.cboSurveyTable)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 265)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(495, 133)
        Me.GroupBox6.TabIndex = 12
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Downhole Survey"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(11, 100)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(48, 13)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "Dip Field"
        '
        'cboSurveyDipField
        '
        Me.cboSurveyDipField.FormattingEnabled = True
        Me.cboSurveyDipField.Location = New System.Drawing.Point(123, 100)
        Me.cboSurveyDipField.Name = "cboSurveyDipField"
        Me.cboSurveyDipField.Size = New System.Drawing.Size(127, 21)
        Me.cboSurveyDipField.TabIndex = 9
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(11, 76)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(69, 13)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = "Azimuth Field"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(11, 49)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(61, 13)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "Depth Field"
        '
        'cboSurveyAzimuthField
        '
        Me.cboSurveyAzimuthField.AccessibleDescription = "cboSurveyAzimuthField"
        Me.cboSurveyAzimuthField.FormattingEnabled = True
        Me.cboSurveyAzimuthField.Location = New System.Drawing.Point(123, 73)
        Me.cboSurveyAzimuthField.Name = "cboSurveyAzimuthField"
        Me.cboSurveyAzimuthField.Size = New System.Drawing.Size(127, 21)
        Me.cboSurveyAzimuthField.TabIndex = 6
        '
        'cboSurveyDepthField
        '
        Me.cboSurveyDepthField.FormattingEnabled = True
        Me.cboSurveyDepthField.Location = New System.Drawing.Point(123, 46)
        Me.cboSurveyDepthField.Name = "cboSurveyDepthField"
        Me.cboSurveyDepthField.Size = New System.Drawing.Size(127, 21)
        Me.cboSurveyDepthField.TabIndex = 5
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(11, 22)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(70, 13)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Survey Table"
        '
        'cboSurveyTable
        '
        Me.cboSurveyTable.FormattingEnabled = True
        Me.cboSurveyTable.Location = New System.Drawing.Point(123, 19)
        Me.cboSurveyTable.Name = "cboSurveyTable"
        Me.cboSurveyTable.Size = New System.Drawing.Size(127, 21)
        Me.cboSurveyTable.TabIndex = 1
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.cboPointDepth)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 207)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(497, 55)
        Me.GroupBox5.TabIndex = 11
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Point Measurement Tables"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Depth Field"
        '
        'cboPointDepth
        '
        Me.cboPointDepth.FormattingEnabled = True
        Me.cboPointDepth.Location = New System.Drawing.Point(124, 18)
        Me.cboPointDepth.Name = "cboPointDepth"
        Me.cboPointDepth.Size = New System.Drawing.Size(126, 21)
        Me.cboPointDepth.TabIndex = 0
        '
        'chkQueries
        '
        Me.chkQueries.AutoSize = True
        Me.chkQueries.Location = New System.Drawing.Point(16, 461)
        Me.chkQueries.Name = "chkQueries"
        Me.chkQueries.Size = New System.Drawing.Size(139, 17)
        Me.chkQueries.TabIndex = 10
        Me.chkQueries.Text = "Include Queries/Views?"
        Me.chkQueries.UseVisualStyleBackColor = True
        '
        'chkCoalDataSet
        '
        Me.chkCoalDataSet.AutoSize = True
        Me.chkCoalDataSet.Location = New System.Drawing.Point(16, 484)
        Me.chkCoalDataSet.Name = "chkCoalDataSet"
        Me.chkCoalDataSet.Size = New System.Drawing.Size(96, 17)
        Me.chkCoalDataSet.TabIndex = 9
        Me.chkCoalDataSet.Text = "Coal Dataset ?"
        Me.chkCoalDataSet.UseVisualStyleBackColor = True
        '
        'btAddProject
        '
        Me.btAddProject.Location = New System.Drawing.Point(260, 42)
        Me.btAddProject.Name = "btAddProject"
        Me.btAddProject.Size = New System.Drawing.Size(215, 23)
        Me.btAddProject.TabIndex = 3
        Me.btAddProject.Text = "Add Project Field To Database"
        Me.btAddProject.UseVisualStyleBackColor = True
        '
        'cboMaxDepthField
        '
        Me.cboMaxDepthField.FormattingEnabled = True
        Me.cboMaxDepthField.Location = New System.Drawing.Point(127, 97)
        Me.cboMaxDepthField.Name = "cboMaxDepthField"
        Me.cboMaxDepthField.Size = New System.Drawing.Size(127, 21)
        Me.cboMaxDepthField.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Max Depth Field"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboSampleNumber)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboDepthToField)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboDepthFromField)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 122)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(498, 80)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Interval Tables"
        '
        'cboSampleNumber
        '
        Me.cboSampleNumber.FormattingEnabled = True
        Me.cboSampleNumber.Location = New System.Drawing.Point(368, 19)
        Me.cboSampleNumber.Name = "cboSampleNumber"
        Me.cboSampleNumber.Size = New System.Drawing.Size(124, 21)
        Me.cboSampleNumber.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(254, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(107, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Sample Number Field"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Depth To Field"
        '
        'cboDepthToField
        '
        Me.cboDepthToField.FormattingEnabled = True
        Me.cboDepthToField.Location = New System.Drawing.Point(124, 44)
        Me.cboDepthToField.Name = "cboDepthToField"
        Me.cboDepthToField.Size = New System.Drawing.Size(127, 21)
        Me.cboDepthToField.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Depth From Field"
        '
        'cboDepthFromField
        '
        Me.cboDepthFromField.FormattingEnabled = True
        Me.cboDepthFromField.Location = New System.Drawing.Point(124, 16)
        Me.cboDepthFromField.Name = "cboDepthFromField"
        Me.cboDepthFromField.Size = New System.Drawing.Size(127, 21)
        Me.cboDepthFromField.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Borehole Field"
        '
        'cboBoreholeField
        '
        Me.cboBoreholeField.FormattingEnabled = True
        Me.cboBoreholeField.Location = New System.Drawing.Point(127, 71)
        Me.cboBoreholeField.Name = "cboBoreholeField"
        Me.cboBoreholeField.Size = New System.Drawing.Size(127, 21)
        Me.cboBoreholeField.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Project Field"
        '
        'cboProjectField
        '
        Me.cboProjectField.FormattingEnabled = True
        Me.cboProjectField.Location = New System.Drawing.Point(127, 44)
        Me.cboProjectField.Name = "cboProjectField"
        Me.cboProjectField.Size = New System.Drawing.Size(127, 21)
        Me.cboProjectField.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Borehole Table"
        '
        'cboBoreholeTable
        '
        Me.cboBoreholeTable.FormattingEnabled = True
        Me.cboBoreholeTable.Location = New System.Drawing.Point(127, 17)
        Me.cboBoreholeTable.Name = "cboBoreholeTable"
        Me.cboBoreholeTable.Size = New System.Drawing.Size(127, 21)
        Me.cboBoreholeTable.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(559, 516)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Display Options"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txZoomFactor)
        Me.GroupBox9.Controls.Add(Me.Label42)
        Me.GroupBox9.Controls.Add(Me.cbo3DDock)
        Me.GroupBox9.Controls.Add(Me.cbo2DDock)
        Me.GroupBox9.Controls.Add(Me.Label41)
        Me.GroupBox9.Controls.Add(Me.Label40)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 158)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(538, 111)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Viewer Options"
        '
        'txZoomFactor
        '
        Me.txZoomFactor.Location = New System.Drawing.Point(148, 69)
        Me.txZoomFactor.Name = "txZoomFactor"
        Me.txZoomFactor.Size = New System.Drawing.Size(43, 20)
        Me.txZoomFactor.TabIndex = 7
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(12, 72)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(67, 13)
        Me.Label42.TabIndex = 4
        Me.Label42.Text = "Zoom Factor"
        '
        'cbo3DDock
        '
        Me.cbo3DDock.FormattingEnabled = True
        Me.cbo3DDock.Location = New System.Drawing.Point(148, 42)
        Me.cbo3DDock.Name = "cbo3DDock"
        Me.cbo3DDock.Size = New System.Drawing.Size(209, 21)
        Me.cbo3DDock.TabIndex = 3
        '
        'cbo2DDock
        '
        Me.cbo2DDock.FormattingEnabled = True
        Me.cbo2DDock.Location = New System.Drawing.Point(148, 14)
        Me.cbo2DDock.Name = "cbo2DDock"
        Me.cbo2DDock.Size = New System.Drawing.Size(209, 21)
        Me.cbo2DDock.TabIndex = 2
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(12, 45)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(98, 13)
        Me.Label41.TabIndex = 1
        Me.Label41.Text = "3D Viewer Window"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(12, 17)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(87, 13)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "2D Map Window"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.txFooter)
        Me.GroupBox2.Controls.Add(Me.btnBrowse)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txLogo)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cboDefaultPageOrientation)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cboDefaultBHScale)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(547, 144)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Borehole Logs"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(480, 67)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(61, 21)
        Me.btnBrowse.TabIndex = 6
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Logo Filename : "
        '
        'txLogo
        '
        Me.txLogo.Location = New System.Drawing.Point(90, 67)
        Me.txLogo.Name = "txLogo"
        Me.txLogo.Size = New System.Drawing.Size(384, 20)
        Me.txLogo.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(174, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Default Borehole Page Orientation :"
        '
        'cboDefaultPageOrientation
        '
        Me.cboDefaultPageOrientation.FormattingEnabled = True
        Me.cboDefaultPageOrientation.Items.AddRange(New Object() {"Portrait", "Landscape"})
        Me.cboDefaultPageOrientation.Location = New System.Drawing.Point(186, 40)
        Me.cboDefaultPageOrientation.Name = "cboDefaultPageOrientation"
        Me.cboDefaultPageOrientation.Size = New System.Drawing.Size(137, 21)
        Me.cboDefaultPageOrientation.TabIndex = 2
        Me.cboDefaultPageOrientation.Text = "Portrait"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(143, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Default Borehole Log Scale :"
        '
        'cboDefaultBHScale
        '
        Me.cboDefaultBHScale.FormattingEnabled = True
        Me.cboDefaultBHScale.Location = New System.Drawing.Point(186, 13)
        Me.cboDefaultBHScale.Name = "cboDefaultBHScale"
        Me.cboDefaultBHScale.Size = New System.Drawing.Size(137, 21)
        Me.cboDefaultBHScale.TabIndex = 0
        '
        'tabBackup
        '
        Me.tabBackup.Controls.Add(Me.chkDatabaseBackupsEnabled)
        Me.tabBackup.Controls.Add(Me.gbBackupOptions)
        Me.tabBackup.Location = New System.Drawing.Point(4, 22)
        Me.tabBackup.Name = "tabBackup"
        Me.tabBackup.Size = New System.Drawing.Size(559, 516)
        Me.tabBackup.TabIndex = 4
        Me.tabBackup.Text = "Backup"
        Me.tabBackup.UseVisualStyleBackColor = True
        '
        'chkDatabaseBackupsEnabled
        '
        Me.chkDatabaseBackupsEnabled.AutoSize = True
        Me.chkDatabaseBackupsEnabled.Location = New System.Drawing.Point(14, 12)
        Me.chkDatabaseBackupsEnabled.Name = "chkDatabaseBackupsEnabled"
        Me.chkDatabaseBackupsEnabled.Size = New System.Drawing.Size(154, 17)
        Me.chkDatabaseBackupsEnabled.TabIndex = 1
        Me.chkDatabaseBackupsEnabled.Text = "Enable Automatic Backups"
        Me.chkDatabaseBackupsEnabled.UseVisualStyleBackColor = True
        '
        'gbBackupOptions
        '
        Me.gbBackupOptions.Controls.Add(Me.Label45)
        Me.gbBackupOptions.Controls.Add(Me.Label44)
        Me.gbBackupOptions.Controls.Add(Me.txBackupFolderSizeLimit)
        Me.gbBackupOptions.Controls.Add(Me.Button1)
        Me.gbBackupOptions.Controls.Add(Me.txBackupsFolder)
        Me.gbBackupOptions.Controls.Add(Me.Label43)
        Me.gbBackupOptions.Location = New System.Drawing.Point(7, 35)
        Me.gbBackupOptions.Name = "gbBackupOptions"
        Me.gbBackupOptions.Size = New System.Drawing.Size(551, 141)
        Me.gbBackupOptions.TabIndex = 0
        Me.gbBackupOptions.TabStop = False
        Me.gbBackupOptions.Text = "Backup Options"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(215, 45)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(23, 13)
        Me.Label45.TabIndex = 5
        Me.Label45.Text = "MB"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(12, 45)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(123, 13)
        Me.Label44.TabIndex = 4
        Me.Label44.Text = "Backup Folder Size Limit"
        '
        'txBackupFolderSizeLimit
        '
        Me.txBackupFolderSizeLimit.Location = New System.Drawing.Point(141, 42)
        Me.txBackupFolderSizeLimit.Name = "txBackupFolderSizeLimit"
        Me.txBackupFolderSizeLimit.Size = New System.Drawing.Size(68, 20)
        Me.txBackupFolderSizeLimit.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(483, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(62, 19)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Browse"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txBackupsFolder
        '
        Me.txBackupsFolder.Location = New System.Drawing.Point(104, 16)
        Me.txBackupsFolder.Name = "txBackupsFolder"
        Me.txBackupsFolder.Size = New System.Drawing.Size(373, 20)
        Me.txBackupsFolder.TabIndex = 1
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(12, 20)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(76, 13)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Backup Folder"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(559, 516)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Coal Dataset Options"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.cboDefaultsTable)
        Me.GroupBox4.Controls.Add(Me.cboLithField)
        Me.GroupBox4.Controls.Add(Me.cboLithTable)
        Me.GroupBox4.Controls.Add(Me.chkDummy)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.txTo)
        Me.GroupBox4.Controls.Add(Me.txStep)
        Me.GroupBox4.Controls.Add(Me.txSink)
        Me.GroupBox4.Controls.Add(Me.txFrom)
        Me.GroupBox4.Controls.Add(Me.chkSpecify)
        Me.GroupBox4.Location = New System.Drawing.Point(295, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(261, 379)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Normalising Options"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(16, 216)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(74, 13)
        Me.Label32.TabIndex = 15
        Me.Label32.Text = "Lithology Field"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(16, 243)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(76, 13)
        Me.Label31.TabIndex = 14
        Me.Label31.Text = "Defaults Table"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(16, 191)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(79, 13)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "Lithology Table"
        '
        'cboDefaultsTable
        '
        Me.cboDefaultsTable.FormattingEnabled = True
        Me.cboDefaultsTable.Location = New System.Drawing.Point(108, 240)
        Me.cboDefaultsTable.Name = "cboDefaultsTable"
        Me.cboDefaultsTable.Size = New System.Drawing.Size(137, 21)
        Me.cboDefaultsTable.TabIndex = 12
        '
        'cboLithField
        '
        Me.cboLithField.FormattingEnabled = True
        Me.cboLithField.Location = New System.Drawing.Point(108, 213)
        Me.cboLithField.Name = "cboLithField"
        Me.cboLithField.Size = New System.Drawing.Size(137, 21)
        Me.cboLithField.TabIndex = 11
        '
        'cboLithTable
        '
        Me.cboLithTable.FormattingEnabled = True
        Me.cboLithTable.Location = New System.Drawing.Point(108, 186)
        Me.cboLithTable.Name = "cboLithTable"
        Me.cboLithTable.Size = New System.Drawing.Size(137, 21)
        Me.cboLithTable.TabIndex = 10
        '
        'chkDummy
        '
        Me.chkDummy.AutoSize = True
        Me.chkDummy.Location = New System.Drawing.Point(6, 162)
        Me.chkDummy.Name = "chkDummy"
        Me.chkDummy.Size = New System.Drawing.Size(244, 17)
        Me.chkDummy.TabIndex = 9
        Me.chkDummy.Text = "Use Default Wash Tables for Missing Samples"
        Me.chkDummy.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(16, 81)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 13)
        Me.Label29.TabIndex = 8
        Me.Label29.Text = "To"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(16, 107)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 13)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "Step"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(16, 133)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(28, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Sink"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(16, 54)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(30, 13)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "From"
        '
        'txTo
        '
        Me.txTo.Location = New System.Drawing.Point(108, 78)
        Me.txTo.Name = "txTo"
        Me.txTo.Size = New System.Drawing.Size(91, 20)
        Me.txTo.TabIndex = 4
        '
        'txStep
        '
        Me.txStep.Location = New System.Drawing.Point(108, 104)
        Me.txStep.Name = "txStep"
        Me.txStep.Size = New System.Drawing.Size(91, 20)
        Me.txStep.TabIndex = 3
        '
        'txSink
        '
        Me.txSink.Location = New System.Drawing.Point(108, 130)
        Me.txSink.Name = "txSink"
        Me.txSink.Size = New System.Drawing.Size(91, 20)
        Me.txSink.TabIndex = 2
        '
        'txFrom
        '
        Me.txFrom.Location = New System.Drawing.Point(108, 53)
        Me.txFrom.Name = "txFrom"
        Me.txFrom.Size = New System.Drawing.Size(91, 20)
        Me.txFrom.TabIndex = 1
        '
        'chkSpecify
        '
        Me.chkSpecify.AutoSize = True
        Me.chkSpecify.Location = New System.Drawing.Point(6, 23)
        Me.chkSpecify.Name = "chkSpecify"
        Me.chkSpecify.Size = New System.Drawing.Size(138, 17)
        Me.chkSpecify.TabIndex = 0
        Me.chkSpecify.Text = "Specify Wash Fractions"
        Me.chkSpecify.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.cboCumFrac)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.cboWash)
        Me.GroupBox3.Controls.Add(Me.cboVolatiles)
        Me.GroupBox3.Controls.Add(Me.cboFC)
        Me.GroupBox3.Controls.Add(Me.cboSulphur)
        Me.GroupBox3.Controls.Add(Me.cboCV)
        Me.GroupBox3.Controls.Add(Me.cboPhosphorus)
        Me.GroupBox3.Controls.Add(Me.cboAsh)
        Me.GroupBox3.Controls.Add(Me.cboMoisture)
        Me.GroupBox3.Controls.Add(Me.cboYield)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cboAnalysis)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.cboSeam)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.cboRawRD)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.cboSamplesTable)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 379)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Field and Table Names"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 131)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(115, 13)
        Me.Label25.TabIndex = 29
        Me.Label25.Text = "Proximate Analyses as "
        '
        'cboCumFrac
        '
        Me.cboCumFrac.FormattingEnabled = True
        Me.cboCumFrac.Location = New System.Drawing.Point(137, 128)
        Me.cboCumFrac.Name = "cboCumFrac"
        Me.cboCumFrac.Size = New System.Drawing.Size(137, 21)
        Me.cboCumFrac.TabIndex = 28
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 347)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(119, 13)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Phosphorus Field Name"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 324)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(77, 13)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "CV Field Name"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 301)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(99, 13)
        Me.Label22.TabIndex = 25
        Me.Label22.Text = "Sulphur Field Name"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 278)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(76, 13)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "FC Field Name"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 255)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(102, 13)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "Volatiles Field Name"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 232)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Ash Field Name"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 209)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(103, 13)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Moisture Field Name"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 186)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 13)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "Yield Field Name"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 163)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(110, 13)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "Wash RD Field Name"
        '
        'cboWash
        '
        Me.cboWash.FormattingEnabled = True
        Me.cboWash.Location = New System.Drawing.Point(137, 160)
        Me.cboWash.Name = "cboWash"
        Me.cboWash.Size = New System.Drawing.Size(137, 21)
        Me.cboWash.TabIndex = 18
        '
        'cboVolatiles
        '
        Me.cboVolatiles.FormattingEnabled = True
        Me.cboVolatiles.Location = New System.Drawing.Point(137, 252)
        Me.cboVolatiles.Name = "cboVolatiles"
        Me.cboVolatiles.Size = New System.Drawing.Size(137, 21)
        Me.cboVolatiles.TabIndex = 17
        '
        'cboFC
        '
        Me.cboFC.FormattingEnabled = True
        Me.cboFC.Location = New System.Drawing.Point(137, 275)
        Me.cboFC.Name = "cboFC"
        Me.cboFC.Size = New System.Drawing.Size(137, 21)
        Me.cboFC.TabIndex = 16
        '
        'cboSulphur
        '
        Me.cboSulphur.FormattingEnabled = True
        Me.cboSulphur.Location = New System.Drawing.Point(137, 298)
        Me.cboSulphur.Name = "cboSulphur"
        Me.cboSulphur.Size = New System.Drawing.Size(137, 21)
        Me.cboSulphur.TabIndex = 15
        '
        'cboCV
        '
        Me.cboCV.FormattingEnabled = True
        Me.cboCV.Location = New System.Drawing.Point(137, 321)
        Me.cboCV.Name = "cboCV"
        Me.cboCV.Size = New System.Drawing.Size(137, 21)
        Me.cboCV.TabIndex = 14
        '
        'cboPhosphorus
        '
        Me.cboPhosphorus.FormattingEnabled = True
        Me.cboPhosphorus.Location = New System.Drawing.Point(137, 344)
        Me.cboPhosphorus.Name = "cboPhosphorus"
        Me.cboPhosphorus.Size = New System.Drawing.Size(137, 21)
        Me.cboPhosphorus.TabIndex = 13
        '
        'cboAsh
        '
        Me.cboAsh.FormattingEnabled = True
        Me.cboAsh.Location = New System.Drawing.Point(137, 229)
        Me.cboAsh.Name = "cboAsh"
        Me.cboAsh.Size = New System.Drawing.Size(137, 21)
        Me.cboAsh.TabIndex = 12
        '
        'cboMoisture
        '
        Me.cboMoisture.FormattingEnabled = True
        Me.cboMoisture.Location = New System.Drawing.Point(137, 206)
        Me.cboMoisture.Name = "cboMoisture"
        Me.cboMoisture.Size = New System.Drawing.Size(137, 21)
        Me.cboMoisture.TabIndex = 11
        '
        'cboYield
        '
        Me.cboYield.FormattingEnabled = True
        Me.cboYield.Location = New System.Drawing.Point(137, 183)
        Me.cboYield.Name = "cboYield"
        Me.cboYield.Size = New System.Drawing.Size(137, 21)
        Me.cboYield.TabIndex = 10
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(125, 13)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "Analysis Table Name"
        '
        'cboAnalysis
        '
        Me.cboAnalysis.FormattingEnabled = True
        Me.cboAnalysis.Location = New System.Drawing.Point(137, 104)
        Me.cboAnalysis.Name = "cboAnalysis"
        Me.cboAnalysis.Size = New System.Drawing.Size(137, 21)
        Me.cboAnalysis.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Seam Field Name"
        '
        'cboSeam
        '
        Me.cboSeam.FormattingEnabled = True
        Me.cboSeam.Location = New System.Drawing.Point(137, 77)
        Me.cboSeam.Name = "cboSeam"
        Me.cboSeam.Size = New System.Drawing.Size(137, 21)
        Me.cboSeam.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Raw RD Field Name"
        '
        'cboRawRD
        '
        Me.cboRawRD.FormattingEnabled = True
        Me.cboRawRD.Location = New System.Drawing.Point(137, 50)
        Me.cboRawRD.Name = "cboRawRD"
        Me.cboRawRD.Size = New System.Drawing.Size(137, 21)
        Me.cboRawRD.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Samples Table"
        '
        'cboSamplesTable
        '
        Me.cboSamplesTable.FormattingEnabled = True
        Me.cboSamplesTable.Location = New System.Drawing.Point(137, 23)
        Me.cboSamplesTable.Name = "cboSamplesTable"
        Me.cboSamplesTable.Size = New System.Drawing.Size(137, 21)
        Me.cboSamplesTable.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.chkUGSampEnabled)
        Me.TabPage4.Controls.Add(Me.gbUndergroundSampling)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(559, 516)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Underground Sampling"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'chkUGSampEnabled
        '
        Me.chkUGSampEnabled.AutoSize = True
        Me.chkUGSampEnabled.Location = New System.Drawing.Point(8, 6)
        Me.chkUGSampEnabled.Name = "chkUGSampEnabled"
        Me.chkUGSampEnabled.Size = New System.Drawing.Size(170, 17)
        Me.chkUGSampEnabled.TabIndex = 1
        Me.chkUGSampEnabled.Text = "Enable Underground Sampling"
        Me.chkUGSampEnabled.UseVisualStyleBackColor = True
        '
        'gbUndergroundSampling
        '
        Me.gbUndergroundSampling.Controls.Add(Me.GroupBox8)
        Me.gbUndergroundSampling.Controls.Add(Me.GroupBox7)
        Me.gbUndergroundSampling.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbUndergroundSampling.Location = New System.Drawing.Point(3, 29)
        Me.gbUndergroundSampling.Name = "gbUndergroundSampling"
        Me.gbUndergroundSampling.Size = New System.Drawing.Size(553, 484)
        Me.gbUndergroundSampling.TabIndex = 0
        Me.gbUndergroundSampling.TabStop = False
        Me.gbUndergroundSampling.Text = "Underground Sampling Options"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cboUGClassFieldName)
        Me.GroupBox8.Controls.Add(Me.cboUGClassTableName)
        Me.GroupBox8.Controls.Add(Me.Label39)
        Me.GroupBox8.Controls.Add(Me.Label38)
        Me.GroupBox8.Location = New System.Drawing.Point(7, 168)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(539, 101)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Reef/Waste Classification"
        '
        'cboUGClassFieldName
        '
        Me.cboUGClassFieldName.FormattingEnabled = True
        Me.cboUGClassFieldName.Location = New System.Drawing.Point(188, 59)
        Me.cboUGClassFieldName.Name = "cboUGClassFieldName"
        Me.cboUGClassFieldName.Size = New System.Drawing.Size(274, 21)
        Me.cboUGClassFieldName.TabIndex = 4
        '
        'cboUGClassTableName
        '
        Me.cboUGClassTableName.FormattingEnabled = True
        Me.cboUGClassTableName.Location = New System.Drawing.Point(188, 27)
        Me.cboUGClassTableName.Name = "cboUGClassTableName"
        Me.cboUGClassTableName.Size = New System.Drawing.Size(274, 21)
        Me.cboUGClassTableName.TabIndex = 3
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 59)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(130, 13)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "Classification Field Name :"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 30)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(135, 13)
        Me.Label38.TabIndex = 1
        Me.Label38.Text = "Classification Table Name :"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.DataGridView1)
        Me.GroupBox7.Controls.Add(Me.cboUGSampAssayTable)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox7.Location = New System.Drawing.Point(3, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(547, 141)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Assays"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridView1.Location = New System.Drawing.Point(192, 16)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(352, 122)
        Me.DataGridView1.TabIndex = 2
        '
        'Column1
        '
        Me.Column1.HeaderText = "Assay Field Name"
        Me.Column1.Name = "Column1"
        '
        'cboUGSampAssayTable
        '
        Me.cboUGSampAssayTable.FormattingEnabled = True
        Me.cboUGSampAssayTable.Location = New System.Drawing.Point(6, 44)
        Me.cboUGSampAssayTable.Name = "cboUGSampAssayTable"
        Me.cboUGSampAssayTable.Size = New System.Drawing.Size(139, 21)
        Me.cboUGSampAssayTable.TabIndex = 1
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(14, 19)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(102, 13)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Assay Table Name :"
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(479, 550)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(90, 30)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(386, 550)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(86, 30)
        Me.btOK.TabIndex = 2
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'txFooter
        '
        Me.txFooter.Location = New System.Drawing.Point(90, 96)
        Me.txFooter.Name = "txFooter"
        Me.txFooter.Size = New System.Drawing.Size(448, 20)
        Me.txFooter.TabIndex = 7
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(6, 99)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(67, 13)
        Me.Label46.TabIndex = 8
        Me.Label46.Text = "Footer Text :"
        '
        'frmDBOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 581)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.tbWashDataSet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBOptions"
        Me.Text = "Database Options"
        Me.TopMost = True
        Me.tbWashDataSet.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.dbDocuments.ResumeLayout(False)
        Me.dbDocuments.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabBackup.ResumeLayout(False)
        Me.tabBackup.PerformLayout()
        Me.gbBackupOptions.ResumeLayout(False)
        Me.gbBackupOptions.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.gbUndergroundSampling.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbWashDataSet As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cboBoreholeTable As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboDepthFromField As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboBoreholeField As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboProjectField As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboDepthToField As System.Windows.Forms.ComboBox
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboMaxDepthField As System.Windows.Forms.ComboBox
    Friend WithEvents btAddProject As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboDefaultBHScale As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboDefaultPageOrientation As System.Windows.Forms.ComboBox
    Friend WithEvents chkCoalDataSet As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboRawRD As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboSamplesTable As System.Windows.Forms.ComboBox
    Friend WithEvents chkQueries As System.Windows.Forms.CheckBox
    Friend WithEvents cboSampleNumber As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboPointDepth As System.Windows.Forms.ComboBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txLogo As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cboWash As System.Windows.Forms.ComboBox
    Friend WithEvents cboVolatiles As System.Windows.Forms.ComboBox
    Friend WithEvents cboFC As System.Windows.Forms.ComboBox
    Friend WithEvents cboSulphur As System.Windows.Forms.ComboBox
    Friend WithEvents cboCV As System.Windows.Forms.ComboBox
    Friend WithEvents cboPhosphorus As System.Windows.Forms.ComboBox
    Friend WithEvents cboAsh As System.Windows.Forms.ComboBox
    Friend WithEvents cboMoisture As System.Windows.Forms.ComboBox
    Friend WithEvents cboYield As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboAnalysis As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboSeam As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboCumFrac As System.Windows.Forms.ComboBox
    Friend WithEvents chkDummy As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txTo As System.Windows.Forms.TextBox
    Friend WithEvents txStep As System.Windows.Forms.TextBox
    Friend WithEvents txSink As System.Windows.Forms.TextBox
    Friend WithEvents txFrom As System.Windows.Forms.TextBox
    Friend WithEvents chkSpecify As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboDefaultsTable As System.Windows.Forms.ComboBox
    Friend WithEvents cboLithField As System.Windows.Forms.ComboBox
    Friend WithEvents cboLithTable As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cboSurveyAzimuthField As System.Windows.Forms.ComboBox
    Friend WithEvents cboSurveyDepthField As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cboSurveyTable As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cboSurveyDipField As System.Windows.Forms.ComboBox
    Friend WithEvents dbDocuments As System.Windows.Forms.GroupBox
    Friend WithEvents chkEmbedDocuments As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents chkUGSampEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents gbUndergroundSampling As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboUGSampAssayTable As System.Windows.Forms.ComboBox
    Friend WithEvents cboUGClassFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents cboUGClassTableName As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo3DDock As System.Windows.Forms.ComboBox
    Friend WithEvents cbo2DDock As System.Windows.Forms.ComboBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txZoomFactor As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents tabBackup As System.Windows.Forms.TabPage
    Friend WithEvents gbBackupOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txBackupsFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txBackupFolderSizeLimit As System.Windows.Forms.TextBox
    Friend WithEvents chkDatabaseBackupsEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents txFooter As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label

End Class
