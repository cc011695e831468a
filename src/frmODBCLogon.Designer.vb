<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmODBCLogon
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtUID As System.Windows.Forms.TextBox
	Public WithEvents txtPWD As System.Windows.Forms.TextBox
	Public WithEvents txtDatabase As System.Windows.Forms.TextBox
	Public WithEvents cboDSNList As System.Windows.Forms.ComboBox
	Public WithEvents txtServer As System.Windows.Forms.TextBox
	Public WithEvents cboDrivers As System.Windows.Forms.ComboBox
	Public WithEvents _lblStep3_1 As System.Windows.Forms.Label
	Public WithEvents _lblStep3_2 As System.Windows.Forms.Label
	Public WithEvents _lblStep3_3 As System.Windows.Forms.Label
	Public WithEvents _lblStep3_4 As System.Windows.Forms.Label
	Public WithEvents _lblStep3_5 As System.Windows.Forms.Label
	Public WithEvents _lblStep3_6 As System.Windows.Forms.Label
	Public WithEvents _fraStep3_0 As System.Windows.Forms.GroupBox
	Public WithEvents fraStep3 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblStep3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmODBCLogon))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me._fraStep3_0 = New System.Windows.Forms.GroupBox()
        Me.txtUID = New System.Windows.Forms.TextBox()
        Me.txtPWD = New System.Windows.Forms.TextBox()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.cboDSNList = New System.Windows.Forms.ComboBox()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.cboDrivers = New System.Windows.Forms.ComboBox()
        Me._lblStep3_1 = New System.Windows.Forms.Label()
        Me._lblStep3_2 = New System.Windows.Forms.Label()
        Me._lblStep3_3 = New System.Windows.Forms.Label()
        Me._lblStep3_4 = New System.Windows.Forms.Label()
        Me._lblStep3_5 = New System.Windows.Forms.Label()
        Me._lblStep3_6 = New System.Windows.Forms.Label()
        Me.fraStep3 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblStep3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fraStep3_0.SuspendLayout()
        CType(Me.fraStep3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStep3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(168, 177)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 30)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(61, 177)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 30)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        '_fraStep3_0
        '
        Me._fraStep3_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraStep3_0.Controls.Add(Me.txtUID)
        Me._fraStep3_0.Controls.Add(Me.txtPWD)
        Me._fraStep3_0.Controls.Add(Me.txtDatabase)
        Me._fraStep3_0.Controls.Add(Me.cboDSNList)
        Me._fraStep3_0.Controls.Add(Me.txtServer)
        Me._fraStep3_0.Controls.Add(Me.cboDrivers)
        Me._fraStep3_0.Controls.Add(Me._lblStep3_1)
        Me._fraStep3_0.Controls.Add(Me._lblStep3_2)
        Me._fraStep3_0.Controls.Add(Me._lblStep3_3)
        Me._fraStep3_0.Controls.Add(Me._lblStep3_4)
        Me._fraStep3_0.Controls.Add(Me._lblStep3_5)
        Me._fraStep3_0.Controls.Add(Me._lblStep3_6)
        Me._fraStep3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStep3.SetIndex(Me._fraStep3_0, CType(0, Short))
        Me._fraStep3_0.Location = New System.Drawing.Point(8, 8)
        Me._fraStep3_0.Name = "_fraStep3_0"
        Me._fraStep3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraStep3_0.Size = New System.Drawing.Size(282, 161)
        Me._fraStep3_0.TabIndex = 14
        Me._fraStep3_0.TabStop = False
        Me._fraStep3_0.Text = "Connection Values"
        '
        'txtUID
        '
        Me.txtUID.AcceptsReturn = True
        Me.txtUID.BackColor = System.Drawing.SystemColors.Window
        Me.txtUID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUID.Location = New System.Drawing.Point(75, 40)
        Me.txtUID.MaxLength = 0
        Me.txtUID.Name = "txtUID"
        Me.txtUID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUID.Size = New System.Drawing.Size(201, 20)
        Me.txtUID.TabIndex = 3
        '
        'txtPWD
        '
        Me.txtPWD.AcceptsReturn = True
        Me.txtPWD.BackColor = System.Drawing.SystemColors.Window
        Me.txtPWD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPWD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPWD.Location = New System.Drawing.Point(75, 62)
        Me.txtPWD.MaxLength = 0
        Me.txtPWD.Name = "txtPWD"
        Me.txtPWD.PasswordChar = ChrW(42)
        Me.txtPWD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPWD.Size = New System.Drawing.Size(201, 20)
        Me.txtPWD.TabIndex = 5
        '
        'txtDatabase
        '
        Me.txtDatabase.AcceptsReturn = True
        Me.txtDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.txtDatabase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDatabase.Location = New System.Drawing.Point(75, 84)
        Me.txtDatabase.MaxLength = 0
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDatabase.Size = New System.Drawing.Size(201, 20)
        Me.txtDatabase.TabIndex = 7
        '
        'cboDSNList
        '
        Me.cboDSNList.BackColor = System.Drawing.SystemColors.Window
        Me.cboDSNList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDSNList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDSNList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDSNList.Location = New System.Drawing.Point(75, 16)
        Me.cboDSNList.Name = "cboDSNList"
        Me.cboDSNList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDSNList.Size = New System.Drawing.Size(200, 21)
        Me.cboDSNList.Sorted = True
        Me.cboDSNList.TabIndex = 1
        '
        'txtServer
        '
        Me.txtServer.AcceptsReturn = True
        Me.txtServer.BackColor = System.Drawing.SystemColors.Window
        Me.txtServer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtServer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtServer.Location = New System.Drawing.Point(75, 129)
        Me.txtServer.MaxLength = 0
        Me.txtServer.Name = "txtServer"
        Me.txtServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtServer.Size = New System.Drawing.Size(201, 20)
        Me.txtServer.TabIndex = 11
        '
        'cboDrivers
        '
        Me.cboDrivers.BackColor = System.Drawing.SystemColors.Window
        Me.cboDrivers.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDrivers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDrivers.Enabled = False
        Me.cboDrivers.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDrivers.Location = New System.Drawing.Point(75, 106)
        Me.cboDrivers.Name = "cboDrivers"
        Me.cboDrivers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDrivers.Size = New System.Drawing.Size(201, 21)
        Me.cboDrivers.Sorted = True
        Me.cboDrivers.TabIndex = 9
        '
        '_lblStep3_1
        '
        Me._lblStep3_1.AutoSize = True
        Me._lblStep3_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblStep3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStep3.SetIndex(Me._lblStep3_1, CType(1, Short))
        Me._lblStep3_1.Location = New System.Drawing.Point(9, 19)
        Me._lblStep3_1.Name = "_lblStep3_1"
        Me._lblStep3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep3_1.Size = New System.Drawing.Size(33, 13)
        Me._lblStep3_1.TabIndex = 0
        Me._lblStep3_1.Text = "&DSN:"
        '
        '_lblStep3_2
        '
        Me._lblStep3_2.AutoSize = True
        Me._lblStep3_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblStep3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStep3.SetIndex(Me._lblStep3_2, CType(2, Short))
        Me._lblStep3_2.Location = New System.Drawing.Point(9, 42)
        Me._lblStep3_2.Name = "_lblStep3_2"
        Me._lblStep3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep3_2.Size = New System.Drawing.Size(63, 13)
        Me._lblStep3_2.TabIndex = 2
        Me._lblStep3_2.Text = "User Name:"
        '
        '_lblStep3_3
        '
        Me._lblStep3_3.AutoSize = True
        Me._lblStep3_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblStep3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStep3.SetIndex(Me._lblStep3_3, CType(3, Short))
        Me._lblStep3_3.Location = New System.Drawing.Point(9, 65)
        Me._lblStep3_3.Name = "_lblStep3_3"
        Me._lblStep3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep3_3.Size = New System.Drawing.Size(56, 13)
        Me._lblStep3_3.TabIndex = 4
        Me._lblStep3_3.Text = "&Password:"
        '
        '_lblStep3_4
        '
        Me._lblStep3_4.AutoSize = True
        Me._lblStep3_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblStep3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStep3.SetIndex(Me._lblStep3_4, CType(4, Short))
        Me._lblStep3_4.Location = New System.Drawing.Point(9, 88)
        Me._lblStep3_4.Name = "_lblStep3_4"
        Me._lblStep3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep3_4.Size = New System.Drawing.Size(56, 13)
        Me._lblStep3_4.TabIndex = 6
        Me._lblStep3_4.Text = "Data&base:"
        '
        '_lblStep3_5
        '
        Me._lblStep3_5.AutoSize = True
        Me._lblStep3_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblStep3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep3_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStep3.SetIndex(Me._lblStep3_5, CType(5, Short))
        Me._lblStep3_5.Location = New System.Drawing.Point(9, 111)
        Me._lblStep3_5.Name = "_lblStep3_5"
        Me._lblStep3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep3_5.Size = New System.Drawing.Size(38, 13)
        Me._lblStep3_5.TabIndex = 8
        Me._lblStep3_5.Text = "Dri&ver:"
        '
        '_lblStep3_6
        '
        Me._lblStep3_6.AutoSize = True
        Me._lblStep3_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblStep3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStep3.SetIndex(Me._lblStep3_6, CType(6, Short))
        Me._lblStep3_6.Location = New System.Drawing.Point(9, 134)
        Me._lblStep3_6.Name = "_lblStep3_6"
        Me._lblStep3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep3_6.Size = New System.Drawing.Size(41, 13)
        Me._lblStep3_6.TabIndex = 10
        Me._lblStep3_6.Text = "&Server:"
        '
        'frmODBCLogon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(298, 212)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me._fraStep3_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(190, 117)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmODBCLogon"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ODBC Logon"
        Me._fraStep3_0.ResumeLayout(False)
        Me._fraStep3_0.PerformLayout()
        CType(Me.fraStep3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStep3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
