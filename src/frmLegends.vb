' Dialog form that holds one Legend, refreshes its display whenever that Legend is assigned, and
' closes with an OK or Cancel result for the caller.
Imports VelneBex.Globals

Public Class frmLegends
    Inherits System.Windows.Forms.Form

    Private ThisLegend As Globals.Legend

    Public Property Legend() As Globals.Legend
        Get
            Return ThisLegend
        End Get
        Set(ByVal Value As Globals.Legend)
            ThisLegend = Value
            ' The display is refreshed on each assignment, including when Nothing is assigned.
            UpdateDisplay()
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' DialogResult is set before Close so that a ShowDialog caller can read OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub UpdateDisplay()

    End Sub
End Class
