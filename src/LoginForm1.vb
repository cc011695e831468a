''' <summary>
''' Login dialog whose UID and PWD properties read and preset the username and password text boxes.
''' OK and Cancel both only hide the form, so the button pressed is not recorded and the entered
''' values stay readable.
''' </summary>
Public Class LoginForm1

    Public Property UID() As String
        Get
            Return UsernameTextBox.Text
        End Get
        Set(ByVal value As String)
            UsernameTextBox.Text = value
        End Set
    End Property
    Public Property PWD() As String
        Get
            Return PasswordTextBox.Text
        End Get
        Set(ByVal value As String)
            PasswordTextBox.Text = value
        End Set
    End Property


    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Me.Hide()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Hide()
    End Sub

End Class
