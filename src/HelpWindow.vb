' Shows help pages in a WebBrowser control with back, forward, home and print buttons, beside a
' text box that collects messages. Callers use two write-only properties: HELPPage sends a path to
' DisplayPage, and AddMessage sends text to AddMessageToRTB.
Imports VelneBex.modHelp

Public Class HelpWindow
    Public url As String

    Private Sub HelpWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ConfigureTreeView()
    End Sub

    Private Sub ConfigureTreeView()

    End Sub

    ''' <summary>
    ''' Only a path that exists on disk is opened; anything else, including an empty string, falls
    ''' back to the fixed help site.
    ''' </summary>
    Private Sub DisplayPage(ByVal url As String)
        If IO.File.Exists(url) Then
            WebBrowser1.Navigate(url)
        Else
            WebBrowser1.Navigate("http://www.helpsite.example")
        End If
    End Sub

    Private Sub btBack_Click(sender As Object, e As EventArgs) Handles btBack.Click
        WebBrowser1.GoBack()
    End Sub

    Private Sub btForward_Click(sender As Object, e As EventArgs) Handles btForward.Click
        WebBrowser1.GoForward()
    End Sub

    Private Sub btHome_Click(sender As Object, e As EventArgs) Handles btHome.Click
        ShowHelpTopic("VelneBex")
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        WebBrowser1.Print()
    End Sub

    ''' <summary>
    ''' Opening the menu copies all message text to the clipboard, but an empty box leaves the
    ''' clipboard unchanged.
    ''' </summary>
    Private Sub MessageContextMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MessageContextMenuStrip.Opening
        If rtbMessages.Text <> "" Then
            Clipboard.SetText(rtbMessages.Text)
        End If
    End Sub

    Private Sub AddMessageToRTB(ByVal message As String)
        Try
            rtbMessages.AppendText(message & vbCr)
            ' Scrolling after each append keeps the newest line visible, and DoEvents lets the box
            ' repaint before the caller continues.
            rtbMessages.ScrollToCaret()
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    Public Property AddMessage() As String
        Get
            ' Reading always returns an empty string, so the property only works for appending.
            Return ""
        End Get
        Set(ByVal value As String)
            AddMessageToRTB(value)
        End Set
    End Property

    Public Property HELPPage As String
        Get
            Return ""
        End Get
        Set(value As String)
            DisplayPage(value)
        End Set
    End Property
End Class
