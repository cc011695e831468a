Imports System.Net.Mail

''' <summary>
''' Sends a plain-text e-mail through the SMTP server named under [Email] SMTPServer (and
''' SMTPPort) in the defaults file; without one, through this machine's.
''' </summary>
Public Class SendEmail
    Public Sub SendEmailMessage(ByVal From As String, ByVal Recipients() As String, ByVal Subject As String, ByVal Body As String, ByVal BCCRecipients() As String)
        Dim Defaults As New IniFile(DefaultsFileName)
        Using Message As New MailMessage(From, String.Join(",", Recipients.Where(Function(r) r <> "")), Subject, Body),
              Client As New SmtpClient(Defaults.GetString("Email", "SMTPServer", "localhost"), Defaults.GetInteger("Email", "SMTPPort", 25))
            For Each Address In BCCRecipients.Where(Function(r) r <> "")
                Message.Bcc.Add(Address)
            Next
            Client.Send(Message)
        End Using
    End Sub
End Class
