' Loads a JPEG chosen by the user into PictureBox1 and passes each embedded image property's id,
' type and length to HelpMessage. A separate button measures distances between four fixed pixel
' points. The button does not read the loaded picture.
Imports MyGeneralFunctions
Imports MathNet.Numerics.Integration
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot.Translators
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.ComponentModel
Imports devDept.Serialization
Imports VelneBex.UserCoordinateSystems

Public Class frmVisualFaceMapper

    Private Sub OpenFileDialog1_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        'Open picture
        With OpenFileDialog1
            .Filter = "Image Files (*.jpg)|*.jpg"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        Dim pic As String
        pic = OpenFileDialog1.FileName

        Dim bm As Bitmap
        Dim aimageprop As System.Drawing.Imaging.PropertyItem()
        Using originalFileStream As System.IO.FileStream = New System.IO.FileStream(pic, IO.FileMode.Open, IO.FileAccess.Read)
            Using originalImage As System.Drawing.Image = System.Drawing.Image.FromStream(originalFileStream)
                ' Copying into a new Bitmap lets the file stream close at the end of the Using
                ' block, because an image made by FromStream needs its stream to stay open.
                bm = New Bitmap(originalImage)
                aimageprop = originalImage.PropertyItems
            End Using

            ' The old image is disposed only after the box holds the new one, so the box never
            ' shows a disposed image.
            Dim oldImage As System.Drawing.Image = PictureBox1.Image
            PictureBox1.Image = bm
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End Using

        For Each found As System.Drawing.Imaging.PropertyItem In aimageprop
            ' The id is written as four hex digits, so id 274 appears as 0112.
            HelpMessage(found.Id.ToString("X4") & " " & found.Type.ToString & " " & found.Len.ToString)
        Next

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'lets put some points over the sample we opened
        'See the rectangle from edge to edge 
        Dim p1 As Point2D, p2 As Point2D, p3 As Point2D, p4 As Point2D
        p1 = New Point2D(90, 46)
        ' p2 lies at X 46 + 653 = 699, the same Y as p1, so the two differ only by 609 in X.
        p2 = New Point2D(46 + 653, 46)
        p3 = New Point2D(46, 548)
        p4 = New Point2D(46 + 641 + 100, 548 + 6)

        'did it work?
        Dim Distance1, Distance2, Distance3, Distance4 As Double
        ' Distance1 and Distance2 join the top and bottom pairs of points, and Distance3 and
        ' Distance4 join the left and right pairs.
        Distance1 = Distance2D(p1.X, p1.Y, p2.X, p2.Y)
        Distance2 = Distance2D(p3.X, p3.Y, p4.X, p4.Y)
        Distance3 = Distance2D(p1.X, p1.Y, p3.X, p3.Y)
        Distance4 = Distance2D(p2.X, p2.Y, p4.X, p4.Y)

    End Sub

End Class
