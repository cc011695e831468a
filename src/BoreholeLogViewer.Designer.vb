<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BoreholeLogViewer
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.lblScale = New System.Windows.Forms.ToolStripLabel
        Me.cboScale = New System.Windows.Forms.ToolStripComboBox
        Me.butPrint = New System.Windows.Forms.ToolStripButton
        Me.pnlLog = New System.Windows.Forms.Panel
        Me.picLog = New System.Windows.Forms.PictureBox
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolStrip1.SuspendLayout()
        Me.pnlLog.SuspendLayout()
        CType(Me.picLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblScale, Me.cboScale, Me.butPrint})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(584, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'lblScale
        '
        Me.lblScale.Name = "lblScale"
        Me.lblScale.Text = "Scale :"
        '
        'cboScale
        '
        Me.cboScale.Name = "cboScale"
        Me.cboScale.Size = New System.Drawing.Size(90, 25)
        '
        'butPrint
        '
        Me.butPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Text = "Print"
        '
        'pnlLog
        '
        Me.pnlLog.AutoScroll = True
        Me.pnlLog.BackColor = System.Drawing.Color.White
        Me.pnlLog.Controls.Add(Me.picLog)
        Me.pnlLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLog.Location = New System.Drawing.Point(0, 25)
        Me.pnlLog.Name = "pnlLog"
        Me.pnlLog.Size = New System.Drawing.Size(584, 637)
        Me.pnlLog.TabIndex = 1
        '
        'picLog
        '
        Me.picLog.BackColor = System.Drawing.Color.White
        Me.picLog.Location = New System.Drawing.Point(0, 0)
        Me.picLog.Name = "picLog"
        Me.picLog.Size = New System.Drawing.Size(100, 100)
        Me.picLog.TabIndex = 0
        Me.picLog.TabStop = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'BoreholeLogViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 662)
        Me.Controls.Add(Me.pnlLog)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "BoreholeLogViewer"
        Me.Text = "Borehole Log"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlLog.ResumeLayout(False)
        CType(Me.picLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents lblScale As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboScale As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents butPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlLog As System.Windows.Forms.Panel
    Friend WithEvents picLog As System.Windows.Forms.PictureBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog

End Class
