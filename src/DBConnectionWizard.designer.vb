<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBConnectionWizard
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBConnectionWizard))
        Me.btNext = New System.Windows.Forms.Button()
        Me.btBack = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.gbSelectDSN = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbldsn = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbDBDEFName = New System.Windows.Forms.TextBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cboDSType = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabWelcome = New System.Windows.Forms.TabPage()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.rtx1 = New System.Windows.Forms.RichTextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkSkip = New System.Windows.Forms.CheckBox()
        Me.tabTask = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.rbDemo = New System.Windows.Forms.RadioButton()
        Me.rbEmpty = New System.Windows.Forms.RadioButton()
        Me.rbNewDatabase = New System.Windows.Forms.RadioButton()
        Me.rbNewConnection = New System.Windows.Forms.RadioButton()
        Me.rbConnect = New System.Windows.Forms.RadioButton()
        Me.TabDataSource = New System.Windows.Forms.TabPage()
        Me.tabConfiguration = New System.Windows.Forms.TabPage()
        Me.gbNewDatabaseOptions = New System.Windows.Forms.GroupBox()
        Me.chkLoggingCodes = New System.Windows.Forms.CheckBox()
        Me.chkCoalWash = New System.Windows.Forms.CheckBox()
        Me.chkDefault = New System.Windows.Forms.CheckBox()
        Me.chkRequired = New System.Windows.Forms.CheckBox()
        Me.butOptions = New System.Windows.Forms.Button()
        Me.tabDone = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbSelectDSN.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabWelcome.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTask.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabDataSource.SuspendLayout()
        Me.tabConfiguration.SuspendLayout()
        Me.gbNewDatabaseOptions.SuspendLayout()
        Me.tabDone.SuspendLayout()
        Me.SuspendLayout()
        '
        'btNext
        '
        Me.btNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNext.Location = New System.Drawing.Point(444, 352)
        Me.btNext.Name = "btNext"
        Me.btNext.Size = New System.Drawing.Size(85, 28)
        Me.btNext.TabIndex = 4
        Me.btNext.Text = "Next"
        Me.btNext.UseVisualStyleBackColor = True
        '
        'btBack
        '
        Me.btBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBack.Location = New System.Drawing.Point(355, 352)
        Me.btBack.Name = "btBack"
        Me.btBack.Size = New System.Drawing.Size(83, 28)
        Me.btBack.TabIndex = 3
        Me.btBack.Text = "Back"
        Me.btBack.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.Location = New System.Drawing.Point(274, 352)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 28)
        Me.btCancel.TabIndex = 2
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'gbSelectDSN
        '
        Me.gbSelectDSN.Controls.Add(Me.Label2)
        Me.gbSelectDSN.Controls.Add(Me.lbldsn)
        Me.gbSelectDSN.Controls.Add(Me.Label1)
        Me.gbSelectDSN.Controls.Add(Me.tbDBDEFName)
        Me.gbSelectDSN.Controls.Add(Me.lblType)
        Me.gbSelectDSN.Controls.Add(Me.cboDSType)
        Me.gbSelectDSN.Location = New System.Drawing.Point(6, 6)
        Me.gbSelectDSN.Name = "gbSelectDSN"
        Me.gbSelectDSN.Size = New System.Drawing.Size(497, 225)
        Me.gbSelectDSN.TabIndex = 3
        Me.gbSelectDSN.TabStop = False
        Me.gbSelectDSN.Text = "Select A Data Souce"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Connection String :"
        '
        'lbldsn
        '
        Me.lbldsn.Location = New System.Drawing.Point(17, 86)
        Me.lbldsn.Name = "lbldsn"
        Me.lbldsn.Size = New System.Drawing.Size(474, 84)
        Me.lbldsn.TabIndex = 5
        Me.lbldsn.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Database Settings File Name"
        '
        'tbDBDEFName
        '
        Me.tbDBDEFName.Location = New System.Drawing.Point(219, 187)
        Me.tbDBDEFName.Name = "tbDBDEFName"
        Me.tbDBDEFName.Size = New System.Drawing.Size(272, 22)
        Me.tbDBDEFName.TabIndex = 3
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(20, 34)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(123, 16)
        Me.lblType.TabIndex = 1
        Me.lblType.Text = "Data Source Type :"
        '
        'cboDSType
        '
        Me.cboDSType.FormattingEnabled = True
        Me.cboDSType.Location = New System.Drawing.Point(219, 26)
        Me.cboDSType.Name = "cboDSType"
        Me.cboDSType.Size = New System.Drawing.Size(272, 24)
        Me.cboDSType.TabIndex = 0
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabWelcome)
        Me.TabControl1.Controls.Add(Me.tabTask)
        Me.TabControl1.Controls.Add(Me.TabDataSource)
        Me.TabControl1.Controls.Add(Me.tabConfiguration)
        Me.TabControl1.Controls.Add(Me.tabDone)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(517, 334)
        Me.TabControl1.TabIndex = 5
        '
        'tabWelcome
        '
        Me.tabWelcome.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabWelcome.Controls.Add(Me.LinkLabel3)
        Me.tabWelcome.Controls.Add(Me.Button2)
        Me.tabWelcome.Controls.Add(Me.rtx1)
        Me.tabWelcome.Controls.Add(Me.LinkLabel1)
        Me.tabWelcome.Controls.Add(Me.PictureBox1)
        Me.tabWelcome.Controls.Add(Me.chkSkip)
        Me.tabWelcome.Location = New System.Drawing.Point(4, 25)
        Me.tabWelcome.Name = "tabWelcome"
        Me.tabWelcome.Size = New System.Drawing.Size(509, 305)
        Me.tabWelcome.TabIndex = 2
        Me.tabWelcome.Text = " "
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel3.Location = New System.Drawing.Point(317, 248)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(138, 16)
        Me.LinkLabel3.TabIndex = 6
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Online Documentation"
        Me.LinkLabel3.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(320, 271)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(186, 26)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Request a Licence"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'rtx1
        '
        Me.rtx1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.rtx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtx1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtx1.Location = New System.Drawing.Point(18, 12)
        Me.rtx1.Name = "rtx1"
        Me.rtx1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtx1.Size = New System.Drawing.Size(399, 202)
        Me.rtx1.TabIndex = 4
        Me.rtx1.Text = ""
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(317, 225)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(184, 16)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Visit www.geodata-software.example"
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(431, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(75, 72)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'chkSkip
        '
        Me.chkSkip.AutoSize = True
        Me.chkSkip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSkip.Location = New System.Drawing.Point(18, 271)
        Me.chkSkip.Name = "chkSkip"
        Me.chkSkip.Size = New System.Drawing.Size(146, 20)
        Me.chkSkip.TabIndex = 0
        Me.chkSkip.Text = "Skip this tab in future"
        Me.chkSkip.UseVisualStyleBackColor = True
        '
        'tabTask
        '
        Me.tabTask.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabTask.Controls.Add(Me.GroupBox1)
        Me.tabTask.Location = New System.Drawing.Point(4, 25)
        Me.tabTask.Name = "tabTask"
        Me.tabTask.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTask.Size = New System.Drawing.Size(509, 305)
        Me.tabTask.TabIndex = 0
        Me.tabTask.Text = "Action"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkLabel2)
        Me.GroupBox1.Controls.Add(Me.rbDemo)
        Me.GroupBox1.Controls.Add(Me.rbEmpty)
        Me.GroupBox1.Controls.Add(Me.rbNewDatabase)
        Me.GroupBox1.Controls.Add(Me.rbNewConnection)
        Me.GroupBox1.Controls.Add(Me.rbConnect)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(497, 293)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "I would like to....."
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(281, 263)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(209, 16)
        Me.LinkLabel2.TabIndex = 5
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Not sure? Click here to get started!"
        Me.LinkLabel2.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'rbDemo
        '
        Me.rbDemo.AutoSize = True
        Me.rbDemo.Location = New System.Drawing.Point(17, 134)
        Me.rbDemo.Name = "rbDemo"
        Me.rbDemo.Size = New System.Drawing.Size(182, 20)
        Me.rbDemo.TabIndex = 4
        Me.rbDemo.Text = "Open the Demo Database"
        Me.ToolTip1.SetToolTip(Me.rbDemo, "Select this option to Create and Connect to the Demo Database.")
        Me.rbDemo.UseVisualStyleBackColor = True
        '
        'rbEmpty
        '
        Me.rbEmpty.AutoSize = True
        Me.rbEmpty.Location = New System.Drawing.Point(17, 82)
        Me.rbEmpty.Name = "rbEmpty"
        Me.rbEmpty.Size = New System.Drawing.Size(434, 20)
        Me.rbEmpty.TabIndex = 3
        Me.rbEmpty.Text = "Configure an empty database as a VelneBex format database "
        Me.ToolTip1.SetToolTip(Me.rbEmpty, resources.GetString("rbEmpty.ToolTip"))
        Me.rbEmpty.UseVisualStyleBackColor = True
        '
        'rbNewDatabase
        '
        Me.rbNewDatabase.AutoSize = True
        Me.rbNewDatabase.Location = New System.Drawing.Point(17, 108)
        Me.rbNewDatabase.Name = "rbNewDatabase"
        Me.rbNewDatabase.Size = New System.Drawing.Size(445, 20)
        Me.rbNewDatabase.TabIndex = 2
        Me.rbNewDatabase.Text = "Create a new VelneBex format database from a template (*.mdb)"
        Me.ToolTip1.SetToolTip(Me.rbNewDatabase, "Select this option to create a Microsoft Access database using a template. This o" & _
        "ption is best for a single user database or a small workgroup.")
        Me.rbNewDatabase.UseVisualStyleBackColor = True
        '
        'rbNewConnection
        '
        Me.rbNewConnection.AutoSize = True
        Me.rbNewConnection.Location = New System.Drawing.Point(16, 56)
        Me.rbNewConnection.Name = "rbNewConnection"
        Me.rbNewConnection.Size = New System.Drawing.Size(452, 20)
        Me.rbNewConnection.TabIndex = 1
        Me.rbNewConnection.Text = "Create a new connection to an existing VelneBex format database"
        Me.ToolTip1.SetToolTip(Me.rbNewConnection, "Select this option to connect to a database that is already configured as a Visua" & _
        "l Syralor format database.")
        Me.rbNewConnection.UseVisualStyleBackColor = True
        '
        'rbConnect
        '
        Me.rbConnect.AutoSize = True
        Me.rbConnect.Checked = True
        Me.rbConnect.Location = New System.Drawing.Point(16, 30)
        Me.rbConnect.Name = "rbConnect"
        Me.rbConnect.Size = New System.Drawing.Size(315, 20)
        Me.rbConnect.TabIndex = 0
        Me.rbConnect.TabStop = True
        Me.rbConnect.Text = "Connect to a database using a stored connection"
        Me.ToolTip1.SetToolTip(Me.rbConnect, "Select this option to connect to a database that you have previously configured," & _
        " or to the demo database.")
        Me.rbConnect.UseVisualStyleBackColor = True
        '
        'TabDataSource
        '
        Me.TabDataSource.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabDataSource.Controls.Add(Me.gbSelectDSN)
        Me.TabDataSource.Location = New System.Drawing.Point(4, 25)
        Me.TabDataSource.Name = "TabDataSource"
        Me.TabDataSource.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDataSource.Size = New System.Drawing.Size(509, 305)
        Me.TabDataSource.TabIndex = 1
        Me.TabDataSource.Text = "Data Source"
        '
        'tabConfiguration
        '
        Me.tabConfiguration.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabConfiguration.Controls.Add(Me.gbNewDatabaseOptions)
        Me.tabConfiguration.Controls.Add(Me.butOptions)
        Me.tabConfiguration.Location = New System.Drawing.Point(4, 25)
        Me.tabConfiguration.Name = "tabConfiguration"
        Me.tabConfiguration.Size = New System.Drawing.Size(509, 305)
        Me.tabConfiguration.TabIndex = 3
        Me.tabConfiguration.Text = "Configuraton"
        '
        'gbNewDatabaseOptions
        '
        Me.gbNewDatabaseOptions.Controls.Add(Me.chkLoggingCodes)
        Me.gbNewDatabaseOptions.Controls.Add(Me.chkCoalWash)
        Me.gbNewDatabaseOptions.Controls.Add(Me.chkDefault)
        Me.gbNewDatabaseOptions.Controls.Add(Me.chkRequired)
        Me.gbNewDatabaseOptions.Location = New System.Drawing.Point(10, 7)
        Me.gbNewDatabaseOptions.Name = "gbNewDatabaseOptions"
        Me.gbNewDatabaseOptions.Size = New System.Drawing.Size(495, 177)
        Me.gbNewDatabaseOptions.TabIndex = 1
        Me.gbNewDatabaseOptions.TabStop = False
        Me.gbNewDatabaseOptions.Text = "New Database Options"
        '
        'chkLoggingCodes
        '
        Me.chkLoggingCodes.AutoSize = True
        Me.chkLoggingCodes.Location = New System.Drawing.Point(27, 103)
        Me.chkLoggingCodes.Name = "chkLoggingCodes"
        Me.chkLoggingCodes.Size = New System.Drawing.Size(214, 20)
        Me.chkLoggingCodes.TabIndex = 3
        Me.chkLoggingCodes.Text = "Default Logging Shortcut Codes"
        Me.chkLoggingCodes.UseVisualStyleBackColor = True
        '
        'chkCoalWash
        '
        Me.chkCoalWash.AutoSize = True
        Me.chkCoalWash.Location = New System.Drawing.Point(27, 77)
        Me.chkCoalWash.Name = "chkCoalWash"
        Me.chkCoalWash.Size = New System.Drawing.Size(242, 20)
        Me.chkCoalWash.TabIndex = 2
        Me.chkCoalWash.Text = "Coal Washability Tables and Fields "
        Me.chkCoalWash.UseVisualStyleBackColor = True
        '
        'chkDefault
        '
        Me.chkDefault.AutoSize = True
        Me.chkDefault.Checked = True
        Me.chkDefault.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefault.Location = New System.Drawing.Point(27, 51)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(415, 20)
        Me.chkDefault.TabIndex = 1
        Me.chkDefault.Text = "Default Tables and Fields (Generic Geological Database Format)"
        Me.chkDefault.UseVisualStyleBackColor = True
        '
        'chkRequired
        '
        Me.chkRequired.AutoSize = True
        Me.chkRequired.Checked = True
        Me.chkRequired.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRequired.Enabled = False
        Me.chkRequired.Location = New System.Drawing.Point(27, 25)
        Me.chkRequired.Name = "chkRequired"
        Me.chkRequired.Size = New System.Drawing.Size(194, 20)
        Me.chkRequired.TabIndex = 0
        Me.chkRequired.Text = "Required Tables and Fields"
        Me.chkRequired.UseVisualStyleBackColor = True
        '
        'butOptions
        '
        Me.butOptions.Location = New System.Drawing.Point(159, 213)
        Me.butOptions.Name = "butOptions"
        Me.butOptions.Size = New System.Drawing.Size(174, 27)
        Me.butOptions.TabIndex = 0
        Me.butOptions.Text = "Advanced Options"
        Me.butOptions.UseVisualStyleBackColor = True
        '
        'tabDone
        '
        Me.tabDone.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabDone.Controls.Add(Me.Label3)
        Me.tabDone.Location = New System.Drawing.Point(4, 25)
        Me.tabDone.Name = "tabDone"
        Me.tabDone.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDone.Size = New System.Drawing.Size(509, 305)
        Me.tabDone.TabIndex = 4
        Me.tabDone.Text = "Open Database"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(105, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(273, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Click Finish to Create Your New Database......"
        '
        'DBConnectionWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(541, 387)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btBack)
        Me.Controls.Add(Me.btNext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DBConnectionWizard"
        Me.Text = "Database Connection Wizard"
        Me.TopMost = True
        Me.gbSelectDSN.ResumeLayout(false)
        Me.gbSelectDSN.PerformLayout
        Me.TabControl1.ResumeLayout(false)
        Me.tabWelcome.ResumeLayout(false)
        Me.tabWelcome.PerformLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.tabTask.ResumeLayout(false)
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.TabDataSource.ResumeLayout(false)
        Me.tabConfiguration.ResumeLayout(false)
        Me.gbNewDatabaseOptions.ResumeLayout(false)
        Me.gbNewDatabaseOptions.PerformLayout
        Me.tabDone.ResumeLayout(false)
        Me.tabDone.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents btNext As System.Windows.Forms.Button
    Friend WithEvents btBack As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents gbSelectDSN As System.Windows.Forms.GroupBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cboDSType As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbDBDEFName As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lbldsn As System.Windows.Forms.RichTextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabTask As System.Windows.Forms.TabPage
    Friend WithEvents TabDataSource As System.Windows.Forms.TabPage
    Friend WithEvents tabWelcome As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkSkip As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbNewDatabase As System.Windows.Forms.RadioButton
    Friend WithEvents rbNewConnection As System.Windows.Forms.RadioButton
    Friend WithEvents rbConnect As System.Windows.Forms.RadioButton
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents tabConfiguration As System.Windows.Forms.TabPage
    Friend WithEvents rtx1 As System.Windows.Forms.RichTextBox
    Friend WithEvents tabDone As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents butOptions As System.Windows.Forms.Button
    Friend WithEvents rbEmpty As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gbNewDatabaseOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkLoggingCodes As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoalWash As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents chkRequired As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents rbDemo As System.Windows.Forms.RadioButton
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
End Class
