<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBXFExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBXFExport))
        Me.cboProject = New System.Windows.Forms.ComboBox()
        Me.cboBorehole = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txFilePath = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbTablesToExport = New System.Windows.Forms.GroupBox()
        Me.dgvTables = New System.Windows.Forms.DataGridView()
        Me.clmTable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmExport = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.chkExportAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.butExport = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.btBrowse = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.gbTablesToExport.SuspendLayout()
        CType(Me.dgvTables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboProject
        '
        Me.cboProject.FormattingEnabled = True
        Me.cboProject.Location = New System.Drawing.Point(83, 19)
        Me.cboProject.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(187, 21)
        Me.cboProject.TabIndex = 0
        '
        'cboBorehole
        '
        Me.cboBorehole.FormattingEnabled = True
        Me.cboBorehole.Location = New System.Drawing.Point(83, 46)
        Me.cboBorehole.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cboBorehole.Name = "cboBorehole"
        Me.cboBorehole.Size = New System.Drawing.Size(187, 21)
        Me.cboBorehole.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Project"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 49)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Borehole"
        '
        'txFilePath
        '
        Me.txFilePath.Location = New System.Drawing.Point(83, 71)
        Me.txFilePath.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txFilePath.Multiline = True
        Me.txFilePath.Name = "txFilePath"
        Me.txFilePath.Size = New System.Drawing.Size(291, 40)
        Me.txFilePath.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 73)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "File Path"
        '
        'gbTablesToExport
        '
        Me.gbTablesToExport.Controls.Add(Me.dgvTables)
        Me.gbTablesToExport.Controls.Add(Me.chkExportAll)
        Me.gbTablesToExport.Location = New System.Drawing.Point(0, 116)
        Me.gbTablesToExport.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.gbTablesToExport.Name = "gbTablesToExport"
        Me.gbTablesToExport.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.gbTablesToExport.Size = New System.Drawing.Size(375, 300)
        Me.gbTablesToExport.TabIndex = 6
        Me.gbTablesToExport.TabStop = False
        Me.gbTablesToExport.Text = "Tables To Export"
        '
        'dgvTables
        '
        Me.dgvTables.AllowUserToAddRows = False
        Me.dgvTables.AllowUserToDeleteRows = False
        Me.dgvTables.AllowUserToOrderColumns = True
        Me.dgvTables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTables.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmTable, Me.clmType, Me.clmExport})
        Me.dgvTables.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvTables.Location = New System.Drawing.Point(2, 38)
        Me.dgvTables.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.dgvTables.Name = "dgvTables"
        Me.dgvTables.RowTemplate.Height = 24
        Me.dgvTables.Size = New System.Drawing.Size(371, 259)
        Me.dgvTables.TabIndex = 1
        '
        'clmTable
        '
        Me.clmTable.HeaderText = "Table"
        Me.clmTable.Name = "clmTable"
        Me.clmTable.ReadOnly = True
        Me.clmTable.Width = 120
        '
        'clmType
        '
        Me.clmType.HeaderText = "Table Type"
        Me.clmType.Name = "clmType"
        Me.clmType.ReadOnly = True
        Me.clmType.Width = 120
        '
        'clmExport
        '
        Me.clmExport.HeaderText = "Export?"
        Me.clmExport.Name = "clmExport"
        Me.clmExport.Width = 80
        '
        'chkExportAll
        '
        Me.chkExportAll.AutoSize = True
        Me.chkExportAll.Location = New System.Drawing.Point(292, 15)
        Me.chkExportAll.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.chkExportAll.Name = "chkExportAll"
        Me.chkExportAll.Size = New System.Drawing.Size(70, 17)
        Me.chkExportAll.TabIndex = 0
        Me.chkExportAll.Text = "Export All"
        Me.chkExportAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.butExport, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.butCancel, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 420)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(384, 30)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'butExport
        '
        Me.butExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butExport.Location = New System.Drawing.Point(316, 3)
        Me.butExport.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.butExport.Name = "butExport"
        Me.butExport.Size = New System.Drawing.Size(66, 24)
        Me.butExport.TabIndex = 0
        Me.butExport.Text = "Export"
        Me.butExport.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butCancel.Location = New System.Drawing.Point(245, 3)
        Me.butCancel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(67, 24)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'btBrowse
        '
        Me.btBrowse.Location = New System.Drawing.Point(23, 88)
        Me.btBrowse.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btBrowse.Name = "btBrowse"
        Me.btBrowse.Size = New System.Drawing.Size(56, 21)
        Me.btBrowse.TabIndex = 8
        Me.btBrowse.Text = "Browse"
        Me.btBrowse.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        '
        'frmBXFExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 450)
        Me.Controls.Add(Me.btBrowse)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.gbTablesToExport)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txFilePath)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboBorehole)
        Me.Controls.Add(Me.cboProject)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "frmBXFExport"
        Me.Text = "Export Boreholes"
        Me.gbTablesToExport.ResumeLayout(False)
        Me.gbTablesToExport.PerformLayout()
        CType(Me.dgvTables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboProject As System.Windows.Forms.ComboBox
    Friend WithEvents cboBorehole As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbTablesToExport As System.Windows.Forms.GroupBox
    Friend WithEvents dgvTables As System.Windows.Forms.DataGridView
    Friend WithEvents chkExportAll As System.Windows.Forms.CheckBox
    Friend WithEvents clmTable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmExport As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butExport As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents btBrowse As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
