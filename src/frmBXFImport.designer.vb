<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBXFImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBXFImport))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txProject = New System.Windows.Forms.TextBox
        Me.txBorehole = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkImportAll = New System.Windows.Forms.CheckBox
        Me.dgvTables = New System.Windows.Forms.DataGridView
        Me.clmTable = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmImport = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmAction = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clmPreview = New System.Windows.Forms.DataGridViewButtonColumn
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btImport = New System.Windows.Forms.Button
        Me.btCancel = New System.Windows.Forms.Button
        Me.txFilePath = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvTables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 26)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Project"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 47)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Borehole"
        '
        'txProject
        '
        Me.txProject.Location = New System.Drawing.Point(95, 24)
        Me.txProject.Margin = New System.Windows.Forms.Padding(2)
        Me.txProject.Name = "txProject"
        Me.txProject.Size = New System.Drawing.Size(165, 20)
        Me.txProject.TabIndex = 2
        '
        'txBorehole
        '
        Me.txBorehole.Location = New System.Drawing.Point(95, 45)
        Me.txBorehole.Margin = New System.Windows.Forms.Padding(2)
        Me.txBorehole.Name = "txBorehole"
        Me.txBorehole.Size = New System.Drawing.Size(165, 20)
        Me.txBorehole.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkImportAll)
        Me.GroupBox1.Controls.Add(Me.dgvTables)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 110)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(491, 322)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tables To Import"
        '
        'chkImportAll
        '
        Me.chkImportAll.AutoSize = True
        Me.chkImportAll.Checked = True
        Me.chkImportAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkImportAll.Location = New System.Drawing.Point(169, 24)
        Me.chkImportAll.Margin = New System.Windows.Forms.Padding(2)
        Me.chkImportAll.Name = "chkImportAll"
        Me.chkImportAll.Size = New System.Drawing.Size(69, 17)
        Me.chkImportAll.TabIndex = 1
        Me.chkImportAll.Text = "Import All"
        Me.chkImportAll.UseVisualStyleBackColor = True
        '
        'dgvTables
        '
        Me.dgvTables.AllowUserToAddRows = False
        Me.dgvTables.AllowUserToDeleteRows = False
        Me.dgvTables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTables.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmTable, Me.clmImport, Me.clmAction, Me.clmPreview})
        Me.dgvTables.Location = New System.Drawing.Point(4, 45)
        Me.dgvTables.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvTables.Name = "dgvTables"
        Me.dgvTables.RowTemplate.Height = 28
        Me.dgvTables.Size = New System.Drawing.Size(483, 251)
        Me.dgvTables.TabIndex = 0
        '
        'clmTable
        '
        Me.clmTable.HeaderText = "Table"
        Me.clmTable.Name = "clmTable"
        Me.clmTable.Width = 120
        '
        'clmImport
        '
        Me.clmImport.HeaderText = "Import?"
        Me.clmImport.Name = "clmImport"
        Me.clmImport.Width = 80
        '
        'clmAction
        '
        Me.clmAction.HeaderText = "Import Action"
        Me.clmAction.Items.AddRange(New Object() {"Merge", "Replace"})
        Me.clmAction.Name = "clmAction"
        '
        'clmPreview
        '
        Me.clmPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.clmPreview.HeaderText = "Preview"
        Me.clmPreview.Name = "clmPreview"
        Me.clmPreview.ReadOnly = True
        Me.clmPreview.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmPreview.Text = "Preview"
        Me.clmPreview.ToolTipText = "Click here to preview the contents of the table before importing"
        Me.clmPreview.UseColumnTextForButtonValue = True
        Me.clmPreview.Width = 80
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.03195!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.96805!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btImport, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btCancel, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 436)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(507, 31)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'btImport
        '
        Me.btImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btImport.Location = New System.Drawing.Point(417, 2)
        Me.btImport.Margin = New System.Windows.Forms.Padding(2)
        Me.btImport.Name = "btImport"
        Me.btImport.Size = New System.Drawing.Size(88, 27)
        Me.btImport.TabIndex = 0
        Me.btImport.Text = "Import"
        Me.btImport.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btCancel.Location = New System.Drawing.Point(334, 2)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(79, 27)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'txFilePath
        '
        Me.txFilePath.Location = New System.Drawing.Point(95, 66)
        Me.txFilePath.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txFilePath.Multiline = True
        Me.txFilePath.Name = "txFilePath"
        Me.txFilePath.Size = New System.Drawing.Size(401, 40)
        Me.txFilePath.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 68)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "File Path"
        '
        'frmBXFImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 467)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txFilePath)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txBorehole)
        Me.Controls.Add(Me.txProject)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmBXFImport"
        Me.Text = "Borehole Import"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvTables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txProject As System.Windows.Forms.TextBox
    Friend WithEvents txBorehole As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvTables As System.Windows.Forms.DataGridView
    Friend WithEvents chkImportAll As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btImport As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents txFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents clmTable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmImport As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmAction As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmPreview As System.Windows.Forms.DataGridViewButtonColumn
End Class
