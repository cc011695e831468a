' Collects a GEO-EAS grid conversion job (input and output paths, grid origin, cell size and node
' counts in x, y and z) and passes it to GEOEASGridToString, restoring the entries on load and
' saving them before each run.
Imports System.IO

Public Class GEASGRIDTOSTRING

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Saving happens before parsing, so the typed values are kept even if a field later fails
        ' to convert.
        Call SaveFormEntries(Me)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Counts pass through CSng then CLng, so "10.0" is accepted and "10.6" becomes 11;
        ' non-numeric text throws before the conversion starts.
        GEOEASGridToString(txInput.Text, txOutput.Text, CSng(txTargx.Text), CSng(txTargy.Text), CSng(txTargz.Text), CSng(txTargSizex.Text), CSng(txTargSizey.Text), CSng(txTargSizez.Text), CLng(CSng(txTargnx.Text)), CLng(CSng(txTargny.Text)), CLng(CSng(txTargnz.Text)))
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        OpenFileDialog1.Filter = "All Files (*.*)|*.*"
        OpenFileDialog1.Title = "Select Input File"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Only an OK result changes the path; cancelling keeps the previous entry.
            txInput.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        SaveFileDialog1.Filter = "All Files (*.*)|*.*"
        SaveFileDialog1.Title = "Select Output File"
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txOutput.Text = SaveFileDialog1.FileName
        End If
    End Sub

    Private Sub GEASGRIDTOSTRING_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores the values stored by SaveFormEntries.
        Call LoadFormEntries(Me)
    End Sub

End Class
