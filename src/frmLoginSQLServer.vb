' Collects server, user, password and database, builds a SQL Server connection string from them
' and exposes it through ConnectionString. Test builds the same string, stores it in the shared
' CurrentSQLServerConnectionString, and tries to open it. Entries are restored on load and saved
' on OK and Cancel.
Imports System.Data.SqlClient
Public Class frmLoginSQLServer
    Inherits System.Windows.Forms.Form


    Private sconnect, sDSN As String

    Public Property ConnectionString() As String
        Get
            ' Holds what was last assigned, or what the last Test or OK click built.
            Return sDSN
        End Get
        Set(ByVal value As String)
            sDSN = value
        End Set
    End Property

    Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK.Click
        Dim builder As New SqlConnectionStringBuilder()
        builder("server") = txServer.Text
        builder("user id") = txUserName.Text
        builder("password") = txPassword.Text
        builder("database") = txDatabase.Text
        sDSN = builder.ConnectionString

        SaveFormEntries(Me)
        ' A ShowDialog caller sees OK here and can then read ConnectionString; Cancel leaves sDSN
        ' as it was.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        SaveFormEntries(Me)
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles butTest.Click
        Dim tcon As New SqlClient.SqlConnection

        Dim sdatabase = txDatabase.Text
        Dim sserver = txServer.Text
        Dim susername = txUserName.Text
        Dim spassword = txPassword.Text
        If Not (tcon Is Nothing) Then
            tcon.Close()
        End If
        Dim builder As New SqlConnectionStringBuilder()
        builder("server") = sserver
        builder("user id") = susername
        builder("password") = spassword
        builder("database") = sdatabase
        ' Only Test writes this shared value; OK does not.
        CurrentSQLServerConnectionString = builder.ConnectionString
        tcon.ConnectionString = CurrentSQLServerConnectionString
        sDSN = tcon.ConnectionString

        Try
            ' Open failures such as a bad server, login or database are shown as their message,
            ' and tcon is closed in both cases.
            tcon.Open()
            MsgBox("Connected")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        tcon.Close()
    End Sub

    Private Sub frmLoginMySQL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadFormEntries(Me)
    End Sub
End Class
