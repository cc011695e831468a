<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickMapOptions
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboEastingField = New System.Windows.Forms.ComboBox
        Me.cboNorthingField = New System.Windows.Forms.ComboBox
        Me.cboElevationField = New System.Windows.Forms.ComboBox
        Me.cboColourBy = New System.Windows.Forms.ComboBox
        Me.txMapScale = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Easting (X) field :"
        '
        'cboEastingField
        '
        Me.cboEastingField.FormattingEnabled = True
        Me.cboEastingField.Location = New System.Drawing.Point(130, 12)
        Me.cboEastingField.Name = "cboEastingField"
        Me.cboEastingField.Size = New System.Drawing.Size(200, 21)
        Me.cboEastingField.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Northing (Y) field :"
        '
        'cboNorthingField
        '
        Me.cboNorthingField.FormattingEnabled = True
        Me.cboNorthingField.Location = New System.Drawing.Point(130, 39)
        Me.cboNorthingField.Name = "cboNorthingField"
        Me.cboNorthingField.Size = New System.Drawing.Size(200, 21)
        Me.cboNorthingField.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Elevation (Z) field :"
        '
        'cboElevationField
        '
        Me.cboElevationField.FormattingEnabled = True
        Me.cboElevationField.Location = New System.Drawing.Point(130, 66)
        Me.cboElevationField.Name = "cboElevationField"
        Me.cboElevationField.Size = New System.Drawing.Size(200, 21)
        Me.cboElevationField.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Colour by field :"
        '
        'cboColourBy
        '
        Me.cboColourBy.FormattingEnabled = True
        Me.cboColourBy.Location = New System.Drawing.Point(130, 93)
        Me.cboColourBy.Name = "cboColourBy"
        Me.cboColourBy.Size = New System.Drawing.Size(200, 21)
        Me.cboColourBy.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Map scale :"
        '
        'txMapScale
        '
        Me.txMapScale.Location = New System.Drawing.Point(130, 120)
        Me.txMapScale.Name = "txMapScale"
        Me.txMapScale.Size = New System.Drawing.Size(200, 20)
        Me.txMapScale.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(190, 155)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(263, 155)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmQuickMapOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(344, 190)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboEastingField)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboNorthingField)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboElevationField)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboColourBy)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txMapScale)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQuickMapOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Quick Map Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboEastingField As System.Windows.Forms.ComboBox
    Friend WithEvents cboNorthingField As System.Windows.Forms.ComboBox
    Friend WithEvents cboElevationField As System.Windows.Forms.ComboBox
    Friend WithEvents cboColourBy As System.Windows.Forms.ComboBox
    Friend WithEvents txMapScale As System.Windows.Forms.TextBox

End Class
