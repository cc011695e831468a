<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphOptions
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.cboGraphType = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboProject = New System.Windows.Forms.ComboBox
        Me.gbXYGraphOptions = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboYField = New System.Windows.Forms.ComboBox
        Me.cboXField = New System.Windows.Forms.ComboBox
        Me.cboTable = New System.Windows.Forms.ComboBox
        Me.cboBorehole = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbXYGraphOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(128, 280)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(180, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(11, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'cboGraphType
        '
        Me.cboGraphType.FormattingEnabled = True
        Me.cboGraphType.Location = New System.Drawing.Point(83, 19)
        Me.cboGraphType.Name = "cboGraphType"
        Me.cboGraphType.Size = New System.Drawing.Size(210, 21)
        Me.cboGraphType.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Project"
        '
        'cboProject
        '
        Me.cboProject.FormattingEnabled = True
        Me.cboProject.Location = New System.Drawing.Point(94, 6)
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(202, 21)
        Me.cboProject.TabIndex = 3
        '
        'gbXYGraphOptions
        '
        Me.gbXYGraphOptions.Controls.Add(Me.Label5)
        Me.gbXYGraphOptions.Controls.Add(Me.Label4)
        Me.gbXYGraphOptions.Controls.Add(Me.Label3)
        Me.gbXYGraphOptions.Controls.Add(Me.cboYField)
        Me.gbXYGraphOptions.Controls.Add(Me.cboXField)
        Me.gbXYGraphOptions.Controls.Add(Me.cboTable)
        Me.gbXYGraphOptions.Location = New System.Drawing.Point(3, 123)
        Me.gbXYGraphOptions.Name = "gbXYGraphOptions"
        Me.gbXYGraphOptions.Size = New System.Drawing.Size(311, 130)
        Me.gbXYGraphOptions.TabIndex = 5
        Me.gbXYGraphOptions.TabStop = False
        Me.gbXYGraphOptions.Text = "XY Graph Options"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Y Axis Field"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "X Axis Field"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Table"
        '
        'cboYField
        '
        Me.cboYField.FormattingEnabled = True
        Me.cboYField.Location = New System.Drawing.Point(83, 90)
        Me.cboYField.Name = "cboYField"
        Me.cboYField.Size = New System.Drawing.Size(210, 21)
        Me.cboYField.TabIndex = 2
        '
        'cboXField
        '
        Me.cboXField.FormattingEnabled = True
        Me.cboXField.Location = New System.Drawing.Point(83, 63)
        Me.cboXField.Name = "cboXField"
        Me.cboXField.Size = New System.Drawing.Size(210, 21)
        Me.cboXField.TabIndex = 1
        '
        'cboTable
        '
        Me.cboTable.FormattingEnabled = True
        Me.cboTable.Location = New System.Drawing.Point(83, 36)
        Me.cboTable.Name = "cboTable"
        Me.cboTable.Size = New System.Drawing.Size(210, 21)
        Me.cboTable.TabIndex = 0
        '
        'cboBorehole
        '
        Me.cboBorehole.FormattingEnabled = True
        Me.cboBorehole.Location = New System.Drawing.Point(94, 33)
        Me.cboBorehole.Name = "cboBorehole"
        Me.cboBorehole.Size = New System.Drawing.Size(202, 21)
        Me.cboBorehole.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Borehole"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboGraphType)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(311, 48)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Graph Type"
        '
        'GraphOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(320, 321)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboBorehole)
        Me.Controls.Add(Me.gbXYGraphOptions)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboProject)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GraphOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GraphOptions"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbXYGraphOptions.ResumeLayout(False)
        Me.gbXYGraphOptions.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cboGraphType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboProject As System.Windows.Forms.ComboBox
    Friend WithEvents gbXYGraphOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboYField As System.Windows.Forms.ComboBox
    Friend WithEvents cboXField As System.Windows.Forms.ComboBox
    Friend WithEvents cboTable As System.Windows.Forms.ComboBox
    Friend WithEvents cboBorehole As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
