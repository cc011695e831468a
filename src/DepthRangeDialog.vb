Public Class DepthRangeDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The caller steps from RangeStartDepth to RangeEndDepth by RangeStep, so a step that is
        ' not above 0 would never end.
        If Not (IsNumeric(txStartDepth.Text) And IsNumeric(txEndDepth.Text) And IsNumeric(txStep.Text)) OrElse CDbl(txStep.Text) <= 0 Then
            MsgBox("Enter numeric depths and a step greater than 0", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        RangeStartDepth = CDbl(txStartDepth.Text)
        RangeEndDepth = CDbl(txEndDepth.Text)
        RangeStep = CDbl(txStep.Text)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
