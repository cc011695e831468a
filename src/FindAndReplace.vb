''' <summary>
''' Replaces text in the grid cells the caller passes as Cells, then reports how many cells changed.
''' </summary>
Public Class FindAndReplace

    Public Property Cells As DataGridViewSelectedCellCollection

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If txFind.Text = "" Then
            MsgBox("Enter the text to find", MsgBoxStyle.Exclamation, "Find and Replace")
            Exit Sub
        End If
        Dim Count As Integer = 0
        Try
            For Each Cell As DataGridViewCell In Cells
                ' Null and DBNull cells are skipped. Matching is case-sensitive and every
                ' occurrence is replaced: find "ab", replace "x" turns "abcab" into "xcx" and
                ' counts one cell.
                If Not IsDBNull(Cell.Value) AndAlso Cell.Value IsNot Nothing AndAlso Cell.Value.ToString.Contains(txFind.Text) Then
                    Cell.Value = Cell.Value.ToString.Replace(txFind.Text, txReplace.Text)
                    Count += 1
                End If
            Next
        Catch ex As Exception
            ' The loop stops here, but the cells already changed stay changed and are counted
            ' below.
            FormatError(ex, " while replacing text", False, 0)
        End Try
        MsgBox(Count & " cell(s) changed", MsgBoxStyle.Information, "Find and Replace")
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
