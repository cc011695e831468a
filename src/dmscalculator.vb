''' <summary>
''' Converts angles between degrees-minutes-seconds boxes and a decimal-degree box on one form.
''' Button1 fills the decimal box from the three parts, Button2 splits the decimal value back into
''' them, and Button3 copies the decimal text to the clipboard. The minute and second boxes turn red
''' while their value is above 60.
''' </summary>
Public Class dmscalculator

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Val takes the leading number and yields 0 for blank or non-numeric text, so empty
            ' minutes or seconds count as zero; 10, 30, 45 gives 10.5125.
            If (Not txdeg.Text.Trim().StartsWith("-")) Then txdecdeg.Text = Val(txdeg.Text) + Val(txmin.Text) / 60 + Val(txsec.Text) / 3600
            ' & binds looser than +, so the magnitudes are summed before the minus is prefixed;
            ' -10° 30' gives "-10.5", not -9.5.
            If (txdeg.Text.Trim().StartsWith("-")) Then txdecdeg.Text = "-" & Math.Abs(Val(txdeg.Text)) + Val(txmin.Text) / 60 + Val(txsec.Text) / 3600
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            ' Unlike the two conversion handlers, which stay silent on errors, a clipboard failure
            ' is reported to the user.
            Clipboard.SetData(DataFormats.Text, txdecdeg.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim sec As Double
            Dim negativo As Boolean
            Dim min, deg As Integer
            ' The sign is kept apart because the split works on the absolute value; -10.5 shows as
            ' -10, 30, 0.
            If (Val(txdecdeg.Text) < 0) Then negativo = True Else negativo = False
            sec = Math.Abs(Val(txdecdeg.Text))
            deg = Math.Abs(Int(sec))
            ' Example: 10.5125 gives deg 10, min 30, then sec 45.00.
            min = Int((Math.Abs(sec) - deg) * 60)
            sec = (Math.Abs(sec) - deg - min / 60) * 3600
            txdeg.Text = deg
            If negativo = True Then txdeg.Text = "-" & deg
            txmin.Text = min
            ' Seconds are rounded to two decimals for display, so 44.999 shows as 45.00.
            txsec.Text = Format(sec, "00.00")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dmscalculator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ShowHelpTopic("DMS Calculator")
    End Sub

    Private Sub txmin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txmin.TextChanged
        ' Exactly 60 is not flagged; only values above it are.
        If Val(txmin.Text) > 60 Then
            txmin.BackColor = Color.Red
        Else
            ' Nothing restores the default BackColor after a red mark.
            txmin.BackColor = Nothing
        End If
    End Sub

    Private Sub txsec_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txsec.TextChanged
        If Val(txsec.Text) > 60 Then
            txsec.BackColor = Color.Red
        Else
            txsec.BackColor = Nothing
        End If
    End Sub
End Class
