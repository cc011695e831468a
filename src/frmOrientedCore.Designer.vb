<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrientedCore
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbBottomofCore = New System.Windows.Forms.RadioButton()
        Me.rbTopOfCore = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboDipDir = New System.Windows.Forms.ComboBox()
        Me.cboDip = New System.Windows.Forms.ComboBox()
        Me.cboBeta = New System.Windows.Forms.ComboBox()
        Me.cboAlpha = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.rbDipPos = New System.Windows.Forms.RadioButton()
        Me.rbDipNeg = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbUphole = New System.Windows.Forms.RadioButton()
        Me.rbDownHole = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboBorehole = New System.Windows.Forms.ComboBox()
        Me.cboProject = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.rb0 = New System.Windows.Forms.RadioButton()
        Me.rb180 = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.butCalc = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txPlaneDipDir = New System.Windows.Forms.TextBox()
        Me.txPlaneDip = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txBhDipDir = New System.Windows.Forms.TextBox()
        Me.txBhDip = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txBeta = New System.Windows.Forms.TextBox()
        Me.txAlpha = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rbBottomofCore)
        Me.GroupBox1.Controls.Add(Me.rbTopOfCore)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 42)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Measurement Convention"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Orientation Mark"
        '
        'rbBottomofCore
        '
        Me.rbBottomofCore.AutoSize = True
        Me.rbBottomofCore.Checked = True
        Me.rbBottomofCore.Location = New System.Drawing.Point(275, 19)
        Me.rbBottomofCore.Name = "rbBottomofCore"
        Me.rbBottomofCore.Size = New System.Drawing.Size(95, 17)
        Me.rbBottomofCore.TabIndex = 1
        Me.rbBottomofCore.TabStop = True
        Me.rbBottomofCore.Text = "Bottom of Core"
        Me.rbBottomofCore.UseVisualStyleBackColor = True
        '
        'rbTopOfCore
        '
        Me.rbTopOfCore.AutoSize = True
        Me.rbTopOfCore.Location = New System.Drawing.Point(164, 19)
        Me.rbTopOfCore.Name = "rbTopOfCore"
        Me.rbTopOfCore.Size = New System.Drawing.Size(81, 17)
        Me.rbTopOfCore.TabIndex = 0
        Me.rbTopOfCore.Text = "Top of Core"
        Me.rbTopOfCore.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboDipDir)
        Me.GroupBox2.Controls.Add(Me.cboDip)
        Me.GroupBox2.Controls.Add(Me.cboBeta)
        Me.GroupBox2.Controls.Add(Me.cboAlpha)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cboTableName)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 389)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 168)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Table to Process"
        '
        'cboDipDir
        '
        Me.cboDipDir.FormattingEnabled = True
        Me.cboDipDir.Location = New System.Drawing.Point(149, 128)
        Me.cboDipDir.Name = "cboDipDir"
        Me.cboDipDir.Size = New System.Drawing.Size(231, 21)
        Me.cboDipDir.TabIndex = 9
        Me.cboDipDir.Text = "DipDir"
        '
        'cboDip
        '
        Me.cboDip.FormattingEnabled = True
        Me.cboDip.Location = New System.Drawing.Point(149, 102)
        Me.cboDip.Name = "cboDip"
        Me.cboDip.Size = New System.Drawing.Size(231, 21)
        Me.cboDip.TabIndex = 8
        Me.cboDip.Text = "Dip"
        '
        'cboBeta
        '
        Me.cboBeta.FormattingEnabled = True
        Me.cboBeta.Location = New System.Drawing.Point(149, 74)
        Me.cboBeta.Name = "cboBeta"
        Me.cboBeta.Size = New System.Drawing.Size(231, 21)
        Me.cboBeta.TabIndex = 7
        '
        'cboAlpha
        '
        Me.cboAlpha.FormattingEnabled = True
        Me.cboAlpha.Location = New System.Drawing.Point(149, 46)
        Me.cboAlpha.Name = "cboAlpha"
        Me.cboAlpha.Size = New System.Drawing.Size(231, 21)
        Me.cboAlpha.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Dip Direction"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Dip"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Beta Field"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Alpha Field"
        '
        'cboTableName
        '
        Me.cboTableName.FormattingEnabled = True
        Me.cboTableName.Location = New System.Drawing.Point(149, 17)
        Me.cboTableName.Name = "cboTableName"
        Me.cboTableName.Size = New System.Drawing.Size(231, 21)
        Me.cboTableName.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Table Name"
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(240, 569)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(85, 24)
        Me.butOK.TabIndex = 2
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(331, 569)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(85, 24)
        Me.butCancel.TabIndex = 3
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.rbDipPos)
        Me.GroupBox3.Controls.Add(Me.rbDipNeg)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 162)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(400, 49)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Result Format"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Dip"
        '
        'rbDipPos
        '
        Me.rbDipPos.AutoSize = True
        Me.rbDipPos.Checked = True
        Me.rbDipPos.Location = New System.Drawing.Point(275, 16)
        Me.rbDipPos.Name = "rbDipPos"
        Me.rbDipPos.Size = New System.Drawing.Size(113, 17)
        Me.rbDipPos.TabIndex = 10
        Me.rbDipPos.TabStop = True
        Me.rbDipPos.Text = "down +ve (plunge)"
        Me.rbDipPos.UseVisualStyleBackColor = True
        '
        'rbDipNeg
        '
        Me.rbDipNeg.AutoSize = True
        Me.rbDipNeg.Location = New System.Drawing.Point(164, 16)
        Me.rbDipNeg.Name = "rbDipNeg"
        Me.rbDipNeg.Size = New System.Drawing.Size(71, 17)
        Me.rbDipNeg.TabIndex = 9
        Me.rbDipNeg.Text = "Down -ve"
        Me.rbDipNeg.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.rbUphole)
        Me.GroupBox4.Controls.Add(Me.rbDownHole)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 111)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(402, 45)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Measurement Direction"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Looking"
        '
        'rbUphole
        '
        Me.rbUphole.AutoSize = True
        Me.rbUphole.Location = New System.Drawing.Point(276, 18)
        Me.rbUphole.Name = "rbUphole"
        Me.rbUphole.Size = New System.Drawing.Size(64, 17)
        Me.rbUphole.TabIndex = 7
        Me.rbUphole.Text = "Up Hole"
        Me.rbUphole.UseVisualStyleBackColor = True
        '
        'rbDownHole
        '
        Me.rbDownHole.AutoSize = True
        Me.rbDownHole.Checked = True
        Me.rbDownHole.Location = New System.Drawing.Point(165, 19)
        Me.rbDownHole.Name = "rbDownHole"
        Me.rbDownHole.Size = New System.Drawing.Size(78, 17)
        Me.rbDownHole.TabIndex = 6
        Me.rbDownHole.TabStop = True
        Me.rbDownHole.Text = "Down Hole"
        Me.rbDownHole.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.cboBorehole)
        Me.GroupBox5.Controls.Add(Me.cboProject)
        Me.GroupBox5.Location = New System.Drawing.Point(15, 303)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(400, 80)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Calculate on Boreholes"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 51)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Borehole"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Project"
        '
        'cboBorehole
        '
        Me.cboBorehole.FormattingEnabled = True
        Me.cboBorehole.Location = New System.Drawing.Point(149, 47)
        Me.cboBorehole.Name = "cboBorehole"
        Me.cboBorehole.Size = New System.Drawing.Size(231, 21)
        Me.cboBorehole.TabIndex = 1
        '
        'cboProject
        '
        Me.cboProject.FormattingEnabled = True
        Me.cboProject.Location = New System.Drawing.Point(149, 20)
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(231, 21)
        Me.cboProject.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rb0)
        Me.GroupBox6.Controls.Add(Me.rb180)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 61)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(402, 45)
        Me.GroupBox6.TabIndex = 7
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "ß at Orientation Mark"
        '
        'rb0
        '
        Me.rb0.AutoSize = True
        Me.rb0.Checked = True
        Me.rb0.Location = New System.Drawing.Point(272, 19)
        Me.rb0.Name = "rb0"
        Me.rb0.Size = New System.Drawing.Size(35, 17)
        Me.rb0.TabIndex = 1
        Me.rb0.TabStop = True
        Me.rb0.Text = "0º"
        Me.rb0.UseVisualStyleBackColor = True
        '
        'rb180
        '
        Me.rb180.AutoSize = True
        Me.rb180.Location = New System.Drawing.Point(161, 19)
        Me.rb180.Name = "rb180"
        Me.rb180.Size = New System.Drawing.Size(47, 17)
        Me.rb180.TabIndex = 0
        Me.rb180.Text = "180º"
        Me.rb180.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.butCalc)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.txPlaneDipDir)
        Me.GroupBox7.Controls.Add(Me.txPlaneDip)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.txBhDipDir)
        Me.GroupBox7.Controls.Add(Me.txBhDip)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.txBeta)
        Me.GroupBox7.Controls.Add(Me.txAlpha)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 218)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(401, 79)
        Me.GroupBox7.TabIndex = 8
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Calculate Single Measurement"
        '
        'butCalc
        '
        Me.butCalc.Location = New System.Drawing.Point(204, 24)
        Me.butCalc.Name = "butCalc"
        Me.butCalc.Size = New System.Drawing.Size(61, 41)
        Me.butCalc.TabIndex = 12
        Me.butCalc.Text = "Calculate"
        Me.butCalc.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(271, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Plane Dip Dir"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(287, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Plane Dip"
        '
        'txPlaneDipDir
        '
        Me.txPlaneDipDir.Location = New System.Drawing.Point(349, 48)
        Me.txPlaneDipDir.Name = "txPlaneDipDir"
        Me.txPlaneDipDir.Size = New System.Drawing.Size(43, 20)
        Me.txPlaneDipDir.TabIndex = 9
        '
        'txPlaneDip
        '
        Me.txPlaneDip.Location = New System.Drawing.Point(349, 22)
        Me.txPlaneDip.Name = "txPlaneDip"
        Me.txPlaneDip.Size = New System.Drawing.Size(43, 20)
        Me.txPlaneDip.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(80, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 13)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "BH Azimuth"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(78, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "BH Dip"
        '
        'txBhDipDir
        '
        Me.txBhDipDir.Location = New System.Drawing.Point(148, 46)
        Me.txBhDipDir.Name = "txBhDipDir"
        Me.txBhDipDir.Size = New System.Drawing.Size(43, 20)
        Me.txBhDipDir.TabIndex = 5
        Me.txBhDipDir.Text = "0"
        '
        'txBhDip
        '
        Me.txBhDip.Location = New System.Drawing.Point(148, 21)
        Me.txBhDip.Name = "txBhDip"
        Me.txBhDip.Size = New System.Drawing.Size(43, 20)
        Me.txBhDip.TabIndex = 4
        Me.txBhDip.Tag = ""
        Me.txBhDip.Text = "-90"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(13, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "ß"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "α"
        '
        'txBeta
        '
        Me.txBeta.Location = New System.Drawing.Point(31, 46)
        Me.txBeta.Name = "txBeta"
        Me.txBeta.Size = New System.Drawing.Size(43, 20)
        Me.txBeta.TabIndex = 1
        Me.txBeta.Text = "0"
        '
        'txAlpha
        '
        Me.txAlpha.Location = New System.Drawing.Point(31, 20)
        Me.txAlpha.Name = "txAlpha"
        Me.txAlpha.Size = New System.Drawing.Size(43, 20)
        Me.txAlpha.TabIndex = 0
        Me.txAlpha.Text = "90"
        '
        'frmOrientedCore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 605)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmOrientedCore"
        Me.Text = "Calculate Dip and Direction of Planes (Testing Only)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents rbBottomofCore As RadioButton
    Friend WithEvents rbTopOfCore As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cboDipDir As ComboBox
    Friend WithEvents cboDip As ComboBox
    Friend WithEvents cboBeta As ComboBox
    Friend WithEvents cboAlpha As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cboTableName As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label8 As Label
    Friend WithEvents rbDipPos As RadioButton
    Friend WithEvents rbDipNeg As RadioButton
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents rbUphole As RadioButton
    Friend WithEvents rbDownHole As RadioButton
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents cboBorehole As ComboBox
    Friend WithEvents cboProject As ComboBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents rb0 As RadioButton
    Friend WithEvents rb180 As RadioButton
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents butCalc As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txPlaneDipDir As TextBox
    Friend WithEvents txPlaneDip As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txBhDipDir As TextBox
    Friend WithEvents txBhDip As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txBeta As TextBox
    Friend WithEvents txAlpha As TextBox
End Class
