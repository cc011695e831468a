<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GEASGRIDTOSTRING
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GEASGRIDTOSTRING))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txTargnz = New System.Windows.Forms.TextBox()
        Me.txTargnx = New System.Windows.Forms.TextBox()
        Me.txTargny = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txTargSizez = New System.Windows.Forms.TextBox()
        Me.txTargSizex = New System.Windows.Forms.TextBox()
        Me.txTargSizey = New System.Windows.Forms.TextBox()
        Me.txTargz = New System.Windows.Forms.TextBox()
        Me.txTargx = New System.Windows.Forms.TextBox()
        Me.txTargy = New System.Windows.Forms.TextBox()
        Me.txOutput = New System.Windows.Forms.TextBox()
        Me.txInput = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(21, 73)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(443, 43)
        Me.TextBox1.TabIndex = 84
        Me.TextBox1.Text = "This function will read a GEOEAS format grid file and return a string file with t" & _
    "he grid nodes"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(331, 162)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(18, 13)
        Me.Label20.TabIndex = 83
        Me.Label20.Text = "nx"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(332, 188)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(18, 13)
        Me.Label21.TabIndex = 82
        Me.Label21.Text = "nz"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(331, 137)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(18, 13)
        Me.Label22.TabIndex = 81
        Me.Label22.Text = "ny"
        '
        'txTargnz
        '
        Me.txTargnz.Location = New System.Drawing.Point(367, 185)
        Me.txTargnz.Name = "txTargnz"
        Me.txTargnz.Size = New System.Drawing.Size(108, 20)
        Me.txTargnz.TabIndex = 80
        '
        'txTargnx
        '
        Me.txTargnx.Location = New System.Drawing.Point(367, 159)
        Me.txTargnx.Name = "txTargnx"
        Me.txTargnx.Size = New System.Drawing.Size(108, 20)
        Me.txTargnx.TabIndex = 79
        '
        'txTargny
        '
        Me.txTargny.Location = New System.Drawing.Point(367, 133)
        Me.txTargny.Name = "txTargny"
        Me.txTargny.Size = New System.Drawing.Size(108, 20)
        Me.txTargny.TabIndex = 78
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(177, 161)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 13)
        Me.Label12.TabIndex = 77
        Me.Label12.Text = "xsize"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(178, 187)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 13)
        Me.Label13.TabIndex = 76
        Me.Label13.Text = "zsize"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(177, 136)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 13)
        Me.Label14.TabIndex = 75
        Me.Label14.Text = "ysize"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(17, 161)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(12, 13)
        Me.Label9.TabIndex = 74
        Me.Label9.Text = "x"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 187)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 13)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "z"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(17, 136)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(12, 13)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "y"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 71
        Me.Label2.Text = "Target Grid"
        '
        'txTargSizez
        '
        Me.txTargSizez.Location = New System.Drawing.Point(212, 185)
        Me.txTargSizez.Name = "txTargSizez"
        Me.txTargSizez.Size = New System.Drawing.Size(108, 20)
        Me.txTargSizez.TabIndex = 70
        '
        'txTargSizex
        '
        Me.txTargSizex.Location = New System.Drawing.Point(212, 159)
        Me.txTargSizex.Name = "txTargSizex"
        Me.txTargSizex.Size = New System.Drawing.Size(108, 20)
        Me.txTargSizex.TabIndex = 69
        '
        'txTargSizey
        '
        Me.txTargSizey.Location = New System.Drawing.Point(212, 133)
        Me.txTargSizey.Name = "txTargSizey"
        Me.txTargSizey.Size = New System.Drawing.Size(108, 20)
        Me.txTargSizey.TabIndex = 68
        '
        'txTargz
        '
        Me.txTargz.Location = New System.Drawing.Point(61, 185)
        Me.txTargz.Name = "txTargz"
        Me.txTargz.Size = New System.Drawing.Size(108, 20)
        Me.txTargz.TabIndex = 67
        '
        'txTargx
        '
        Me.txTargx.Location = New System.Drawing.Point(61, 159)
        Me.txTargx.Name = "txTargx"
        Me.txTargx.Size = New System.Drawing.Size(108, 20)
        Me.txTargx.TabIndex = 66
        '
        'txTargy
        '
        Me.txTargy.Location = New System.Drawing.Point(61, 133)
        Me.txTargy.Name = "txTargy"
        Me.txTargy.Size = New System.Drawing.Size(108, 20)
        Me.txTargy.TabIndex = 65
        '
        'txOutput
        '
        Me.txOutput.Location = New System.Drawing.Point(79, 34)
        Me.txOutput.Name = "txOutput"
        Me.txOutput.Size = New System.Drawing.Size(385, 20)
        Me.txOutput.TabIndex = 62
        '
        'txInput
        '
        Me.txInput.Location = New System.Drawing.Point(79, 8)
        Me.txInput.Name = "txInput"
        Me.txInput.Size = New System.Drawing.Size(385, 20)
        Me.txInput.TabIndex = 61
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(13, 37)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 60
        Me.Label16.Text = "Output File"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(13, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 13)
        Me.Label15.TabIndex = 59
        Me.Label15.Text = "Input File"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button4, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button3, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(354, 218)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel2.TabIndex = 58
        '
        'Button4
        '
        Me.Button4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button4.Location = New System.Drawing.Point(76, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(67, 23)
        Me.Button4.TabIndex = 1
        Me.Button4.Text = "Cancel"
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button3.Location = New System.Drawing.Point(3, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(67, 23)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "OK"
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(471, 34)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(29, 20)
        Me.Button2.TabIndex = 64
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(470, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 20)
        Me.Button1.TabIndex = 63
        Me.Button1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GEASGRIDTOSTRING
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 259)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txTargnz)
        Me.Controls.Add(Me.txTargnx)
        Me.Controls.Add(Me.txTargny)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txTargSizez)
        Me.Controls.Add(Me.txTargSizex)
        Me.Controls.Add(Me.txTargSizey)
        Me.Controls.Add(Me.txTargz)
        Me.Controls.Add(Me.txTargx)
        Me.Controls.Add(Me.txTargy)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txOutput)
        Me.Controls.Add(Me.txInput)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GEASGRIDTOSTRING"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GEOEAS Grid to String"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txTargnz As System.Windows.Forms.TextBox
    Friend WithEvents txTargnx As System.Windows.Forms.TextBox
    Friend WithEvents txTargny As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txTargSizez As System.Windows.Forms.TextBox
    Friend WithEvents txTargSizex As System.Windows.Forms.TextBox
    Friend WithEvents txTargSizey As System.Windows.Forms.TextBox
    Friend WithEvents txTargz As System.Windows.Forms.TextBox
    Friend WithEvents txTargx As System.Windows.Forms.TextBox
    Friend WithEvents txTargy As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txOutput As System.Windows.Forms.TextBox
    Friend WithEvents txInput As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
