''' <summary>
''' Lets the user pick the paper size and orientation of a caller's PrintDocument. The caller must
''' set PrintDocument before showing the form, because setting it fills the paper-size combo with
''' the printer's paper names, selects the current paper and sets the orientation options. OK writes
''' the change back to that same document object: it uses a paper size whose name matches the combo
''' text and sets Landscape from the option button. Errors while reading or writing the settings go
''' to FormatError, and OK still closes the dialog with OK.
''' </summary>
Public Class SectionPrintSetup

    Private Document As System.Drawing.Printing.PrintDocument

    Public Property PrintDocument As System.Drawing.Printing.PrintDocument
        Get
            Return Document
        End Get
        Set(ByVal value As System.Drawing.Printing.PrintDocument)
            Document = value
            Try
                cboPaperSize.Items.Clear()
                For Each Size As System.Drawing.Printing.PaperSize In Document.PrinterSettings.PaperSizes
                    cboPaperSize.Items.Add(Size.PaperName)
                Next
                cboPaperSize.SelectedItem = Document.DefaultPageSettings.PaperSize.PaperName
                optLandscape.Checked = Document.DefaultPageSettings.Landscape
                optPortrait.Checked = Not optLandscape.Checked
            Catch ex As Exception
                FormatError(ex, " while reading the printer settings", False, 0)
            End Try
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            For Each Size As System.Drawing.Printing.PaperSize In Document.PrinterSettings.PaperSizes
                If Size.PaperName = cboPaperSize.Text Then Document.DefaultPageSettings.PaperSize = Size
            Next
            Document.DefaultPageSettings.Landscape = optLandscape.Checked
        Catch ex As Exception
            FormatError(ex, " while setting up the page", False, 0)
        End Try
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
