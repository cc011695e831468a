<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataGroupOptions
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
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboField = New System.Windows.Forms.ComboBox
        Me.butAdd = New System.Windows.Forms.Button
        Me.butRemove = New System.Windows.Forms.Button
        Me.lbGroupFields = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Field :"
        '
        'cboField
        '
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.FormattingEnabled = True
        Me.cboField.Location = New System.Drawing.Point(90, 12)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(170, 21)
        Me.cboField.TabIndex = 0
        '
        'butAdd
        '
        Me.butAdd.Location = New System.Drawing.Point(266, 11)
        Me.butAdd.Name = "butAdd"
        Me.butAdd.Size = New System.Drawing.Size(67, 23)
        Me.butAdd.TabIndex = 1
        Me.butAdd.Text = "Add"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Group by :"
        '
        'lbGroupFields
        '
        Me.lbGroupFields.FormattingEnabled = True
        Me.lbGroupFields.Location = New System.Drawing.Point(90, 42)
        Me.lbGroupFields.Name = "lbGroupFields"
        Me.lbGroupFields.Size = New System.Drawing.Size(170, 121)
        Me.lbGroupFields.TabIndex = 2
        '
        'butRemove
        '
        Me.butRemove.Location = New System.Drawing.Point(266, 42)
        Me.butRemove.Name = "butRemove"
        Me.butRemove.Size = New System.Drawing.Size(67, 23)
        Me.butRemove.TabIndex = 3
        Me.butRemove.Text = "Remove"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(193, 175)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(266, 175)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmDataGroupOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(345, 210)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboField)
        Me.Controls.Add(Me.butAdd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbGroupFields)
        Me.Controls.Add(Me.butRemove)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataGroupOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Group Fields"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboField As System.Windows.Forms.ComboBox
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents butRemove As System.Windows.Forms.Button
    Friend WithEvents lbGroupFields As System.Windows.Forms.ListBox

End Class
