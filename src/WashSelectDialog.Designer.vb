<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WashSelectDialog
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
        Me.cboZoneField = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboSpec1Field = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txSpec1Value = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboSpec2Field = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txSpec2Value = New System.Windows.Forms.TextBox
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
        Me.Label2.Text = "Composite zone field :"
        '
        'cboZoneField
        '
        Me.cboZoneField.FormattingEnabled = True
        Me.cboZoneField.Location = New System.Drawing.Point(150, 39)
        Me.cboZoneField.Name = "cboZoneField"
        Me.cboZoneField.Size = New System.Drawing.Size(200, 21)
        Me.cboZoneField.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Product 1 specification :"
        '
        'cboSpec1Field
        '
        Me.cboSpec1Field.FormattingEnabled = True
        Me.cboSpec1Field.Location = New System.Drawing.Point(150, 66)
        Me.cboSpec1Field.Name = "cboSpec1Field"
        Me.cboSpec1Field.Size = New System.Drawing.Size(200, 21)
        Me.cboSpec1Field.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Product 1 value :"
        '
        'txSpec1Value
        '
        Me.txSpec1Value.Location = New System.Drawing.Point(150, 93)
        Me.txSpec1Value.Name = "txSpec1Value"
        Me.txSpec1Value.Size = New System.Drawing.Size(200, 20)
        Me.txSpec1Value.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Product 2 specification :"
        '
        'cboSpec2Field
        '
        Me.cboSpec2Field.FormattingEnabled = True
        Me.cboSpec2Field.Location = New System.Drawing.Point(150, 120)
        Me.cboSpec2Field.Name = "cboSpec2Field"
        Me.cboSpec2Field.Size = New System.Drawing.Size(200, 21)
        Me.cboSpec2Field.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Product 2 value :"
        '
        'txSpec2Value
        '
        Me.txSpec2Value.Location = New System.Drawing.Point(150, 147)
        Me.txSpec2Value.Name = "txSpec2Value"
        Me.txSpec2Value.Size = New System.Drawing.Size(200, 20)
        Me.txSpec2Value.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(210, 182)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(283, 182)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "Cancel"
        '
        'WashSelectDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(364, 217)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboProject)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboZoneField)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboSpec1Field)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txSpec1Value)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboSpec2Field)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txSpec2Value)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WashSelectDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate Wash Products"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboProject As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboZoneField As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboSpec1Field As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txSpec1Value As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboSpec2Field As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txSpec2Value As System.Windows.Forms.TextBox

End Class
