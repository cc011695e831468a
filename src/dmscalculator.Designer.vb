<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dmscalculator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dmscalculator))
        Me.txdeg = New System.Windows.Forms.TextBox()
        Me.txmin = New System.Windows.Forms.TextBox()
        Me.txsec = New System.Windows.Forms.TextBox()
        Me.txdecdeg = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txdeg
        '
        Me.txdeg.Location = New System.Drawing.Point(8, 23)
        Me.txdeg.Name = "txdeg"
        Me.txdeg.Size = New System.Drawing.Size(57, 20)
        Me.txdeg.TabIndex = 0
        Me.txdeg.Text = "0"
        '
        'txmin
        '
        Me.txmin.Location = New System.Drawing.Point(71, 23)
        Me.txmin.Name = "txmin"
        Me.txmin.Size = New System.Drawing.Size(57, 20)
        Me.txmin.TabIndex = 1
        Me.txmin.Text = "0"
        '
        'txsec
        '
        Me.txsec.Location = New System.Drawing.Point(134, 23)
        Me.txsec.Name = "txsec"
        Me.txsec.Size = New System.Drawing.Size(57, 20)
        Me.txsec.TabIndex = 2
        Me.txsec.Text = "0"
        '
        'txdecdeg
        '
        Me.txdecdeg.Location = New System.Drawing.Point(269, 23)
        Me.txdecdeg.Name = "txdecdeg"
        Me.txdecdeg.Size = New System.Drawing.Size(114, 20)
        Me.txdecdeg.TabIndex = 3
        Me.txdecdeg.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Degrees"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(68, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Minutes"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(131, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Seconds"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(266, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Decimal Degrees"
        '
        'Button1
        '
        Me.Button1.BackgroundImage = My.Resources.Resources.arrowforward_24
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(197, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(59, 19)
        Me.Button1.TabIndex = 8
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackgroundImage = My.Resources.Resources.arrowback_24
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Location = New System.Drawing.Point(197, 32)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(59, 19)
        Me.Button2.TabIndex = 9
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(389, 12)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(70, 39)
        Me.Button3.TabIndex = 10
        Me.Button3.Text = "Copy to Clipboard"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'dmscalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 56)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txdecdeg)
        Me.Controls.Add(Me.txsec)
        Me.Controls.Add(Me.txmin)
        Me.Controls.Add(Me.txdeg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dmscalculator"
        Me.Text = "DMS Calculator"
        Me.TransparencyKey = System.Drawing.SystemColors.Control
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txdeg As System.Windows.Forms.TextBox
    Friend WithEvents txmin As System.Windows.Forms.TextBox
    Friend WithEvents txsec As System.Windows.Forms.TextBox
    Friend WithEvents txdecdeg As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
