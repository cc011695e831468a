<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CoreSampleVolumeCalculator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CoreSampleVolumeCalculator))
        Me.cboCoreSize = New System.Windows.Forms.ComboBox()
        Me.txDiameter = New System.Windows.Forms.TextBox()
        Me.txCoreLength = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txVolume = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txDensity = New System.Windows.Forms.TextBox()
        Me.cboCoreSplit = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txMass = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cboCoreSize
        '
        Me.cboCoreSize.FormattingEnabled = True
        Me.cboCoreSize.Location = New System.Drawing.Point(12, 23)
        Me.cboCoreSize.Name = "cboCoreSize"
        Me.cboCoreSize.Size = New System.Drawing.Size(88, 21)
        Me.cboCoreSize.TabIndex = 0
        '
        'txDiameter
        '
        Me.txDiameter.Location = New System.Drawing.Point(106, 24)
        Me.txDiameter.Name = "txDiameter"
        Me.txDiameter.Size = New System.Drawing.Size(78, 20)
        Me.txDiameter.TabIndex = 1
        '
        'txCoreLength
        '
        Me.txCoreLength.Location = New System.Drawing.Point(190, 24)
        Me.txCoreLength.Name = "txCoreLength"
        Me.txCoreLength.Size = New System.Drawing.Size(78, 20)
        Me.txCoreLength.TabIndex = 3
        Me.txCoreLength.Text = "1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Core Size"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(103, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Diameter (mm)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(187, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Core Length (m)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(275, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Core Split"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Volume (cc)"
        '
        'txVolume
        '
        Me.txVolume.Location = New System.Drawing.Point(12, 73)
        Me.txVolume.Name = "txVolume"
        Me.txVolume.Size = New System.Drawing.Size(88, 20)
        Me.txVolume.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(103, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Density"
        '
        'txDensity
        '
        Me.txDensity.Location = New System.Drawing.Point(106, 73)
        Me.txDensity.Name = "txDensity"
        Me.txDensity.Size = New System.Drawing.Size(78, 20)
        Me.txDensity.TabIndex = 10
        Me.txDensity.Text = "1"
        '
        'cboCoreSplit
        '
        Me.cboCoreSplit.FormattingEnabled = True
        Me.cboCoreSplit.Location = New System.Drawing.Point(274, 23)
        Me.cboCoreSplit.Name = "cboCoreSplit"
        Me.cboCoreSplit.Size = New System.Drawing.Size(130, 21)
        Me.cboCoreSplit.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(187, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Mass (g)"
        '
        'txMass
        '
        Me.txMass.Location = New System.Drawing.Point(190, 73)
        Me.txMass.Name = "txMass"
        Me.txMass.Size = New System.Drawing.Size(78, 20)
        Me.txMass.TabIndex = 13
        '
        'CoreSampleVolumeCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 101)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txMass)
        Me.Controls.Add(Me.cboCoreSplit)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txDensity)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txVolume)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txCoreLength)
        Me.Controls.Add(Me.txDiameter)
        Me.Controls.Add(Me.cboCoreSize)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CoreSampleVolumeCalculator"
        Me.Text = "Core Sample Mass Calculator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboCoreSize As System.Windows.Forms.ComboBox
    Friend WithEvents txDiameter As System.Windows.Forms.TextBox
    Friend WithEvents txCoreLength As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txVolume As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txDensity As System.Windows.Forms.TextBox
    Friend WithEvents cboCoreSplit As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txMass As System.Windows.Forms.TextBox
End Class
