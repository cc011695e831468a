''' <summary>
''' Modal choice dialog: each of the three buttons stores "OK", "OK for All" or "Cancel" and closes
''' the form. After ShowDialog returns, callers read ButtonResponse and the combo box text through
''' TextResponse.
''' </summary>
Public Class SampleInsertDialog
    ''' <summary>
    ''' Stays Nothing if the form is closed without any of the three buttons.
    ''' </summary>
    Private BtnResponse As String
    Public ReadOnly Property ButtonResponse() As String
        Get
            Return BtnResponse
        End Get
    End Property
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        BtnResponse = "OK"
        Me.Close()
    End Sub
    Public ReadOnly Property TextResponse() As String
        Get
            Return cboOptions.Text
        End Get
    End Property
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        BtnResponse = "OK for All"
        Me.Close()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        BtnResponse = "Cancel"
        Me.Close()
    End Sub
End Class
