Imports MySql.Data.MySqlClient
Public Class frmLoginMySQL

    Private sDSN As String = ""

    Public ReadOnly Property ConnectionString() As String
        Get
            Return sDSN
        End Get
    End Property

    Private Function BuildConnectionString() As String
        ' The builder quotes values, so a password containing ";" stays one value.
        Dim builder As New MySqlConnectionStringBuilder()
        builder.Server = txServer.Text
        builder.Database = txDatabase.Text
        builder.UserID = txUserName.Text
        builder.Password = txPassword.Text
        Return builder.ConnectionString
    End Function

    Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK.Click
        SaveFormEntries(Me)
        sDSN = BuildConnectionString()
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        SaveFormEntries(Me)
        Me.Close()
    End Sub

    Private Sub butTest_Click(sender As Object, e As EventArgs) Handles butTest.Click
        If TestMySQLConnection(BuildConnectionString()) Then
            MsgBox("Connected")
        Else
            MsgBox("Connection failed")
        End If
    End Sub

    Private Sub frmLoginMySQL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadFormEntries(Me)
    End Sub
End Class
