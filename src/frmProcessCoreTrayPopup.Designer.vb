<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcessCoreTrayPopup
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
        Me.txDepthFrom = New System.Windows.Forms.TextBox()
        Me.txDepthTo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txCoreBoxfrom = New System.Windows.Forms.TextBox()
        Me.txCoreBoxTo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.butEdit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txCoreBoxfrom
        '
        Me.txCoreBoxfrom.Location = New System.Drawing.Point(112, 95)
        Me.txCoreBoxfrom.Name = "txCoreBoxfrom"
        Me.txCoreBoxfrom.Size = New System.Drawing.Size(100, 20)
        Me.txCoreBoxfrom.TabIndex = 2
        '
        'txCoreBoxTo
        '
        Me.txCoreBoxTo.Location = New System.Drawing.Point(112, 131)
        Me.txCoreBoxTo.Name = "txCoreBoxTo"
        Me.txCoreBoxTo.Size = New System.Drawing.Size(100, 20)
        Me.txCoreBoxTo.TabIndex = 3
        '
        'txDepthFrom
        '
        Me.txDepthFrom.Location = New System.Drawing.Point(112, 23)
        Me.txDepthFrom.Name = "txDepthFrom"
        Me.txDepthFrom.Size = New System.Drawing.Size(100, 20)
        Me.txDepthFrom.TabIndex = 0
        '
        'txDepthTo
        '
        Me.txDepthTo.Location = New System.Drawing.Point(112, 59)
        Me.txDepthTo.Name = "txDepthTo"
        Me.txDepthTo.Size = New System.Drawing.Size(96, 20)
        Me.txDepthTo.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.Text = "Core Box From"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 134)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.Text = "Core Box To"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Depth From"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Depth To"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(365, 99)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(134, 51)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'butEdit
        '
        Me.butEdit.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butEdit.Location = New System.Drawing.Point(225, 99)
        Me.butEdit.Name = "butEdit"
        Me.butEdit.Size = New System.Drawing.Size(134, 51)
        Me.butEdit.TabIndex = 5
        Me.butEdit.Text = "Edit Interval"
        Me.butEdit.UseVisualStyleBackColor = True
        '
        'frmProcessCoreTrayPopup
        '
        Me.AcceptButton = Me.butEdit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(550, 175)
        Me.Controls.Add(Me.butEdit)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txCoreBoxTo)
        Me.Controls.Add(Me.txCoreBoxfrom)
        Me.Controls.Add(Me.txDepthTo)
        Me.Controls.Add(Me.txDepthFrom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProcessCoreTrayPopup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Interval"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txDepthFrom As TextBox
    Friend WithEvents txDepthTo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txCoreBoxfrom As TextBox
    Friend WithEvents txCoreBoxTo As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents butEdit As Button
End Class
