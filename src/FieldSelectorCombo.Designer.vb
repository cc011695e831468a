<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldSelectorCombo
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
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'cboField
        '
        Me.cboField.BackColor = System.Drawing.SystemColors.Info
        Me.cboField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboField.FormattingEnabled = True
        Me.cboField.Location = New System.Drawing.Point(0, 0)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(187, 21)
        Me.cboField.TabIndex = 0
        '
        'FieldSelectorCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(187, 11)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboField)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FieldSelectorCombo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form4"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboField As System.Windows.Forms.ComboBox
End Class
