' Lets the user pick a preset bitmap pattern, recolour it, and save it under a new name. Loading
' fills a flow panel with one clickable picture per preset file and previews the first one.
' Clicking a picture records its path and resets both colours. The colour buttons then rebuild the
' preview from that file. OK writes the preview to the bitmaps folder using the name set through
' BitMapName.
Imports VelneBex.GeneralFunctions

Public Class frmPatternEditor

    Dim Forecolour As System.Drawing.Color
    Dim BackColour As Color
    Dim SelectedImage As String
    Dim NewBitmapName As String
    Public Proper As Object

    Public Property BitMapName() As String
        Get
            BitMapName = NewBitmapName
        End Get
        Set(ByVal Value As String)
            NewBitmapName = Value
        End Set
    End Property
    Private Sub frmPatternEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Forecolour = Color.FromKnownColor(KnownColor.Black)
            BackColour = Color.FromKnownColor(KnownColor.White)

            ' GetFiles returns an empty array when no presets match, so UBound is -1 and the form
            ' is left without thumbnails or preview.
            Dim images() As String
            images = System.IO.Directory.GetFiles(VGLegendPresetsFolder, "*.bmp")

            If UBound(images) < 0 Then
                Exit Sub
            End If

            Array.Sort(images)

            ' Thumbnails are added only while the panel holds at most one control, so a second
            ' load does not duplicate them.
            If Me.FlowLayoutPanel1.Controls.Count <= 1 Then

                For Each imageFile In images
                    HelpMessage(imageFile)
                    Dim vPic As New System.Windows.Forms.PictureBox
                    vPic.Text = Me.FlowLayoutPanel1.Controls.Count.ToString
                    Dim vImage As Image
                    vImage = System.Drawing.Image.FromFile(imageFile.Replace("\", IO.Path.DirectorySeparatorChar))
                    vPic.Image = vImage
                    ' The control name is the bare file name, which Pic_Click joins back onto the
                    ' presets folder to find the file.
                    vPic.Name = ReturnFileNameNoFolders(imageFile)
                    AddHandler vPic.Click, AddressOf Me.Pic_Click

                    Me.FlowLayoutPanel1.Controls.Add(vPic)
                    ' Moving each new picture to index 0 puts the last sorted file first in the
                    ' panel.
                    Me.FlowLayoutPanel1.Controls.SetChildIndex(vPic, 0)
                Next

            End If

            Dim FI As Image = System.Drawing.Image.FromFile(images(0).Replace("\", IO.Path.DirectorySeparatorChar))

            Me.PicLeg.Image = FI

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Pic_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try


            ' Backslashes are swapped for the platform separator so the path also resolves where
            ' the separator is "/".
            SelectedImage = (VGLegendPresetsFolder & "\" & sender.name.ToString).Replace("\", IO.Path.DirectorySeparatorChar)
            Dim FI As Image = System.Drawing.Image.FromFile(SelectedImage)
            Me.PicLeg.Image = FI

            ' Resetting to black and white means a new pattern starts uncoloured rather than
            ' inheriting the earlier choices.
            Forecolour = Color.FromKnownColor(KnownColor.Black)
            BackColour = Color.FromKnownColor(KnownColor.White)

        Catch ex As Exception

            ErrorHandling.FormatError(ex, "", True, 0)

        End Try
    End Sub

    Private Sub butFore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFore.Click
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        Forecolour = ColorDialog1.Color


        RecolourImage()

    End Sub

    Private Sub butBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBack.Click

        If ColorDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        BackColour = ColorDialog1.Color

        RecolourImage()

    End Sub

    Private Sub RecolourImage()

        Try

            ' The source is reloaded from disk each time, so both stored colours are applied to
            ' the original pattern rather than to a recoloured one.
            Dim bmp As Bitmap = System.Drawing.Image.FromFile(SelectedImage)

            Dim bmpWork As New Bitmap(bmp.Width, bmp.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

            For px As Long = 0 To bmp.Width - 1
                For py As Long = 0 To bmp.Height - 1
                    Dim c As Color = bmp.GetPixel(px, py)
                    bmpWork.SetPixel(px, py, c)

                    ' Both tests compare against the original pixel with exact ARGB, so only pure
                    ' opaque black or white changes; for example, with fore red and back blue,
                    ' black becomes red, white becomes blue, and grey stays grey.
                    If c.ToArgb = Color.FromKnownColor(KnownColor.Black).ToArgb Then
                        bmpWork.SetPixel(px, py, Forecolour)

                    End If
                    If c.ToArgb = Color.FromKnownColor(KnownColor.White).ToArgb Then
                        bmpWork.SetPixel(px, py, BackColour)
                    End If

                Next
            Next

            Me.PicLeg.Image = bmpWork

        Catch ex As Exception

            ErrorHandling.FormatError(ex, "", True, 0)

        End Try
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click

        Me.Close()

    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click

        ' Slashes in the chosen name become underscores so they are not read as folders, so "a/b"
        ' is saved as "a_b.bmp".
        Dim NewImage As String = VGLegendBitmapsFolder & "\" & ReplaceChar(NewBitmapName, "/", "_") & ".bmp"

        Me.PicLeg.Image.Save(NewImage.Replace("\", IO.Path.DirectorySeparatorChar))

        Me.Close()

    End Sub

End Class
