<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaximiseComposites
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
        Me.cboProject = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboCutoffTable = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboCutoffField = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txCutoff = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboResultsTable = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboResultsField = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txResultsCode = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Project :"
        '
        'cboProject
        '
        Me.cboProject.FormattingEnabled = True
        Me.cboProject.Location = New System.Drawing.Point(150, 12)
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(200, 21)
        Me.cboProject.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Cutoff table :"
        '
        'cboCutoffTable
        '
        Me.cboCutoffTable.FormattingEnabled = True
        Me.cboCutoffTable.Location = New System.Drawing.Point(150, 39)
        Me.cboCutoffTable.Name = "cboCutoffTable"
        Me.cboCutoffTable.Size = New System.Drawing.Size(200, 21)
        Me.cboCutoffTable.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Cutoff field :"
        '
        'cboCutoffField
        '
        Me.cboCutoffField.FormattingEnabled = True
        Me.cboCutoffField.Location = New System.Drawing.Point(150, 66)
        Me.cboCutoffField.Name = "cboCutoffField"
        Me.cboCutoffField.Size = New System.Drawing.Size(200, 21)
        Me.cboCutoffField.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Cutoff value :"
        '
        'txCutoff
        '
        Me.txCutoff.Location = New System.Drawing.Point(150, 93)
        Me.txCutoff.Name = "txCutoff"
        Me.txCutoff.Size = New System.Drawing.Size(200, 20)
        Me.txCutoff.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Results table :"
        '
        'cboResultsTable
        '
        Me.cboResultsTable.FormattingEnabled = True
        Me.cboResultsTable.Location = New System.Drawing.Point(150, 120)
        Me.cboResultsTable.Name = "cboResultsTable"
        Me.cboResultsTable.Size = New System.Drawing.Size(200, 21)
        Me.cboResultsTable.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Results field :"
        '
        'cboResultsField
        '
        Me.cboResultsField.FormattingEnabled = True
        Me.cboResultsField.Location = New System.Drawing.Point(150, 147)
        Me.cboResultsField.Name = "cboResultsField"
        Me.cboResultsField.Size = New System.Drawing.Size(200, 21)
        Me.cboResultsField.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Results code :"
        '
        'txResultsCode
        '
        Me.txResultsCode.Location = New System.Drawing.Point(150, 174)
        Me.txResultsCode.Name = "txResultsCode"
        Me.txResultsCode.Size = New System.Drawing.Size(200, 20)
        Me.txResultsCode.TabIndex = 6
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(210, 209)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 7
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(283, 209)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 8
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmMaximiseComposites
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(364, 244)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboProject)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboCutoffTable)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboCutoffField)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txCutoff)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboResultsTable)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboResultsField)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txResultsCode)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaximiseComposites"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maximum Content Composites"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboProject As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCutoffTable As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboCutoffField As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txCutoff As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboResultsTable As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboResultsField As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txResultsCode As System.Windows.Forms.TextBox

End Class
