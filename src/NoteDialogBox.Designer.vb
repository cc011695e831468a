<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoteDialogBox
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
        Me.rtx1 = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'rtx1
        '
        Me.rtx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtx1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.rtx1.Location = New System.Drawing.Point(0, 0)
        Me.rtx1.Name = "rtx1"
        Me.rtx1.Size = New System.Drawing.Size(384, 461)
        Me.rtx1.TabIndex = 0
        Me.rtx1.Text = ""
        '
        'NoteDialogBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 461)
        Me.Controls.Add(Me.rtx1)
        Me.Name = "NoteDialogBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Notes"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtx1 As System.Windows.Forms.RichTextBox

End Class
