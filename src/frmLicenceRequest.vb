''' <summary>
''' Collects a licence request on a dialog and sends it as an email message. Load fills the licence
''' type, duration, dongle and action lists and shows the product ID, and choosing an action
''' relabels the OK button. OK builds a text body from user, machine and form values plus an IP
''' string, sends it through SendEmail, then closes with an OK result. Any exception while building
''' or sending instead shows an error box and leaves the dialog open. Cancel closes with a Cancel
''' result.
''' </summary>
Public Class frmLicenceRequest


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call WaitCursor()
            Dim sendEmail As New SendEmail
            Dim Recepients(2), BCCRecepients(2) As String ' Mandatory to declare the size in advance. Can be changed later by re Dim-ing    
            Recepients(0) = "sales@licensing.example"
            Dim Subject As String = "VelneBex Licence Request"
            ' The body opens with the login name, machine, domain, OS, the C: drive serial as
            ' product ID and the application version, so each request identifies the machine it
            ' came from.
            Dim Body As String = "Logged on as " + Environment.UserName + " on machine " + Environment.MachineName + " on user domain " + Environment.UserDomainName + " using OS " + Environment.OSVersion.ToString() + ". Product ID : " + GetDriveSerialNumber("C:\").ToString() + " Version " + My.Application.Info.Version.ToString
            Body += vbCr
            ' The evaluation marker follows a bare carriage return and has no line break after it,
            ' so "Name :" continues on the same line.
            If Globals.EvaluationVersion Then
                Body += " EVALUATION VERSION"
            End If
            Body += "Name : " + txName.Text + vbCrLf
            Body += "Position : " + txPosition.Text + vbCrLf
            Body += "Organisation : " + txOrg.Text + vbCrLf
            Body += "Email : " + txEmail.Text + vbCrLf
            ' Combo box Text is sent exactly as shown, so a list the user never touched sends its
            ' placeholder, such as "Choose Licence Type".
            Body += "Number of Licences Type : " + cboNum.Text + vbCrLf
            Body += "Duration : " + cboDuration.Text + vbCrLf
            Body += "No Of Dongles : " + cboDongle.Text + vbCrLf
            Body += "Message : " + txMessage.Text + vbCrLf
            Body += "IP : " + GetIPAddress()
            Call HelpMessage("Sending Request......")
            ' Only the first recipient slot is filled, and the BCC array is passed with every slot
            ' empty.
            sendEmail.SendEmailMessage("licencerequest@licensing.example", Recepients, Subject, Body, BCCRecepients)
            MsgBox("Thank you for your request. We will get back to youu as soon as possible...." & vbCr & _
                    "Please visit www.licensing.example for further information, or email info@licensing.example.", MsgBoxStyle.Information, "VelneBex Licence Request")
            ' Setting DialogResult before Close lets a ShowDialog caller see OK, and this line is
            ' reached only when sending did not throw.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Call ArrowCursor()
        Catch ex As Exception
            MsgBox("Error sending licence request. Please send an email to 'licencerequest@licensing.example'", MsgBoxStyle.Critical, "Error Sending Licence Request")
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboNum.Items.Clear()
        cboNum.Items.Add("Single Licence")
        cboNum.Items.Add("Two Licences")
        cboNum.Items.Add("Site Licence (unlimited users per site)")
        cboNum.Items.Add("Independent Consultant Licence")
        ' Setting Text rather than SelectedIndex shows a prompt that is not one of the list items.
        cboNum.Text = "Choose Licence Type"

        cboDuration.Items.Clear()
        cboDuration.Items.Add("One Month")
        cboDuration.Items.Add("Three Months")
        cboDuration.Items.Add("Six Months")
        cboDuration.Items.Add("One Year")
        cboDuration.Items.Add("Purchase Licence")
        cboDuration.Items.Add("Purchase and Annual Maintenance")

        cboDongle.Items.Clear()
        cboDongle.Items.Add("No Dongle (soft licence)")
        cboDongle.Items.Add("One Dongle")
        cboDongle.Items.Add("Two Dongles")
        cboDongle.Items.Add("Three Dongles")
        cboDongle.Items.Add("More (specify in message)")

        txProdKey.Text = Globals.ProductID.ToString

        cboAction.Items.Clear()
        cboAction.Items.Add("Request a quotation")
        cboAction.Items.Add("Request a licence change")
        cboAction.Items.Add("Request a licence renewal")
        cboAction.Text = "Request a quotation"

    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

    End Sub

    Private Sub cboAction_TextChanged(sender As Object, e As EventArgs) Handles cboAction.TextChanged
        ' The button caption follows the chosen action, and falls back to "OK" when the action
        ' text is cleared.
        OK_Button.Text = cboAction.Text
        If OK_Button.Text = "" Then
            OK_Button.Text = "OK"
        End If
    End Sub
End Class
