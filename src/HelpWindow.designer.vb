<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HelpWindow))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.rtbMessages = New System.Windows.Forms.RichTextBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btBack = New System.Windows.Forms.Button()
        Me.btForward = New System.Windows.Forms.Button()
        Me.btHome = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MessageContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMessageToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.MessageContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.rtbMessages, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.WebBrowser1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 77.11864!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.88136!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(292, 354)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'rtbMessages
        '
        Me.rtbMessages.ContextMenuStrip = Me.MessageContextMenuStrip
        Me.rtbMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbMessages.Location = New System.Drawing.Point(3, 289)
        Me.rtbMessages.Name = "rtbMessages"
        Me.rtbMessages.Size = New System.Drawing.Size(286, 62)
        Me.rtbMessages.TabIndex = 3
        Me.rtbMessages.Text = ""
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(3, 63)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(286, 220)
        Me.WebBrowser1.TabIndex = 4
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btBack)
        Me.FlowLayoutPanel1.Controls.Add(Me.btForward)
        Me.FlowLayoutPanel1.Controls.Add(Me.btHome)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPrint)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(286, 54)
        Me.FlowLayoutPanel1.TabIndex = 5
        '
        'btBack
        '
        Me.btBack.Image = My.Resources.Resources.arrowback_24
        Me.btBack.Location = New System.Drawing.Point(3, 3)
        Me.btBack.Name = "btBack"
        Me.btBack.Size = New System.Drawing.Size(53, 49)
        Me.btBack.TabIndex = 0
        Me.btBack.UseVisualStyleBackColor = True
        '
        'btForward
        '
        Me.btForward.Image = My.Resources.Resources.arrowforward_24
        Me.btForward.Location = New System.Drawing.Point(62, 3)
        Me.btForward.Name = "btForward"
        Me.btForward.Size = New System.Drawing.Size(53, 49)
        Me.btForward.TabIndex = 1
        Me.btForward.UseVisualStyleBackColor = True
        '
        'btHome
        '
        Me.btHome.Image = My.Resources.Resources.home_32
        Me.btHome.Location = New System.Drawing.Point(121, 3)
        Me.btHome.Name = "btHome"
        Me.btHome.Size = New System.Drawing.Size(53, 49)
        Me.btHome.TabIndex = 2
        Me.btHome.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Image = My.Resources.Resources.print_321
        Me.btnPrint.Location = New System.Drawing.Point(180, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(53, 49)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder-closed.ico")
        Me.ImageList1.Images.SetKeyName(1, "folder-open_16.ico")
        '
        'MessageContextMenuStrip
        '
        Me.MessageContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMessageToClipboardToolStripMenuItem})
        Me.MessageContextMenuStrip.Name = "MessageContextMenuStrip"
        Me.MessageContextMenuStrip.Size = New System.Drawing.Size(221, 48)
        '
        'CopyMessageToClipboardToolStripMenuItem
        '
        Me.CopyMessageToClipboardToolStripMenuItem.Name = "CopyMessageToClipboardToolStripMenuItem"
        Me.CopyMessageToClipboardToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.CopyMessageToClipboardToolStripMenuItem.Text = "&Copy Message to Clipboard"
        '
        'HelpWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(292, 354)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "HelpWindow"
        Me.Opacity = 0.5R
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Help"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.MessageContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rtbMessages As System.Windows.Forms.RichTextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btBack As System.Windows.Forms.Button
    Friend WithEvents btForward As System.Windows.Forms.Button
    Friend WithEvents btHome As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents MessageContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMessageToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
