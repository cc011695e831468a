<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmValidation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmValidation))
        Me.chkOverlaps = New System.Windows.Forms.CheckBox()
        Me.cboProject = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdValidate = New System.Windows.Forms.Button()
        Me.chkGaps = New System.Windows.Forms.CheckBox()
        Me.chkMaxDepth = New System.Windows.Forms.CheckBox()
        Me.chkSurveys = New System.Windows.Forms.CheckBox()
        Me.txtMaxDev = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Table = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.chkMissing = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblBorehole = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkOverlaps
        '
        Me.chkOverlaps.AutoSize = True
        Me.chkOverlaps.Checked = True
        Me.chkOverlaps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOverlaps.Location = New System.Drawing.Point(19, 89)
        Me.chkOverlaps.Name = "chkOverlaps"
        Me.chkOverlaps.Size = New System.Drawing.Size(101, 17)
        Me.chkOverlaps.TabIndex = 0
        Me.chkOverlaps.Text = "Validate Depths"
        Me.chkOverlaps.UseVisualStyleBackColor = True
        '
        'cboProject
        '
        Me.cboProject.FormattingEnabled = True
        Me.cboProject.Location = New System.Drawing.Point(74, 12)
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(164, 21)
        Me.cboProject.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Project"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(194, 490)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 24)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdValidate
        '
        Me.cmdValidate.Location = New System.Drawing.Point(281, 490)
        Me.cmdValidate.Name = "cmdValidate"
        Me.cmdValidate.Size = New System.Drawing.Size(81, 24)
        Me.cmdValidate.TabIndex = 5
        Me.cmdValidate.Text = "Validate"
        Me.cmdValidate.UseVisualStyleBackColor = True
        '
        'chkGaps
        '
        Me.chkGaps.AutoSize = True
        Me.chkGaps.Location = New System.Drawing.Point(19, 112)
        Me.chkGaps.Name = "chkGaps"
        Me.chkGaps.Size = New System.Drawing.Size(151, 17)
        Me.chkGaps.TabIndex = 6
        Me.chkGaps.Text = "Check for gaps in intervals"
        Me.chkGaps.UseVisualStyleBackColor = True
        '
        'chkMaxDepth
        '
        Me.chkMaxDepth.AutoSize = True
        Me.chkMaxDepth.Location = New System.Drawing.Point(20, 136)
        Me.chkMaxDepth.Name = "chkMaxDepth"
        Me.chkMaxDepth.Size = New System.Drawing.Size(141, 17)
        Me.chkMaxDepth.TabIndex = 7
        Me.chkMaxDepth.Text = "Check Maximum Depths"
        Me.chkMaxDepth.UseVisualStyleBackColor = True
        '
        'chkSurveys
        '
        Me.chkSurveys.AutoSize = True
        Me.chkSurveys.Location = New System.Drawing.Point(20, 159)
        Me.chkSurveys.Name = "chkSurveys"
        Me.chkSurveys.Size = New System.Drawing.Size(152, 17)
        Me.chkSurveys.TabIndex = 9
        Me.chkSurveys.Text = "Check Downhole Surveys "
        Me.chkSurveys.UseVisualStyleBackColor = True
        '
        'txtMaxDev
        '
        Me.txtMaxDev.Location = New System.Drawing.Point(260, 176)
        Me.txtMaxDev.Name = "txtMaxDev"
        Me.txtMaxDev.Size = New System.Drawing.Size(22, 20)
        Me.txtMaxDev.TabIndex = 10
        Me.txtMaxDev.Text = "10"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(288, 179)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Degrees"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 179)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(222, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Maximum Deviation Between Measurements :"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Table})
        Me.DataGridView1.Location = New System.Drawing.Point(20, 289)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(342, 179)
        Me.DataGridView1.TabIndex = 13
        '
        'Table
        '
        Me.Table.HeaderText = "Table"
        Me.Table.Name = "Table"
        '
        'chkMissing
        '
        Me.chkMissing.AutoSize = True
        Me.chkMissing.Location = New System.Drawing.Point(20, 207)
        Me.chkMissing.Name = "chkMissing"
        Me.chkMissing.Size = New System.Drawing.Size(173, 17)
        Me.chkMissing.TabIndex = 14
        Me.chkMissing.Text = "Check For Missing Records in :"
        Me.chkMissing.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Borehole :"
        '
        'lblBorehole
        '
        Me.lblBorehole.AutoSize = True
        Me.lblBorehole.Location = New System.Drawing.Point(71, 48)
        Me.lblBorehole.Name = "lblBorehole"
        Me.lblBorehole.Size = New System.Drawing.Size(49, 13)
        Me.lblBorehole.TabIndex = 16
        Me.lblBorehole.Text = "Borehole"
        '
        'frmValidation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(381, 526)
        Me.Controls.Add(Me.lblBorehole)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkMissing)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMaxDev)
        Me.Controls.Add(Me.chkSurveys)
        Me.Controls.Add(Me.chkMaxDepth)
        Me.Controls.Add(Me.chkGaps)
        Me.Controls.Add(Me.cmdValidate)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboProject)
        Me.Controls.Add(Me.chkOverlaps)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmValidation"
        Me.Text = "Validation"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkOverlaps As System.Windows.Forms.CheckBox
    Friend WithEvents cboProject As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdValidate As System.Windows.Forms.Button
    Friend WithEvents chkGaps As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaxDepth As System.Windows.Forms.CheckBox
    Friend WithEvents chkSurveys As System.Windows.Forms.CheckBox
    Friend WithEvents txtMaxDev As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents chkMissing As System.Windows.Forms.CheckBox
    Friend WithEvents Table As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblBorehole As System.Windows.Forms.Label
End Class
