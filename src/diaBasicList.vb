''' <summary>
''' Edits a list in DataGridView1 that can only be changed while chkInclude is ticked. On OK, an
''' unticked list has its rows cleared before the DialogResult is set to OK.
''' </summary>
Public Class diaBasicList

    Private Sub chkInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInclude.CheckedChanged
        DataGridView1.Enabled = chkInclude.Checked
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An unticked list returns no entries.
        If Not chkInclude.Checked Then DataGridView1.Rows.Clear()
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
