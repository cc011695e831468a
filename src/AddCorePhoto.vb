' A form for attaching a core photograph to a project, borehole and depth interval and storing it
' in a binary field of a chosen database table. On load it fills the project and table combos,
' restores saved entries and creates a CoreStripLogImages table if it is missing. The image comes
' from a file dialog or the clipboard into PictureBox1. SaveImage checks the entries, writes the
' picture to a temporary JPEG and reads its bytes back. It then deletes any row with the same
' project, borehole and depth-from and inserts a new row with the bytes as a parameter. Next saves
' and then moves the interval down, so consecutive core boxes can be entered in sequence.
Imports System.Windows.Forms
Imports System.IO

Public Class AddCorePhoto
    ''' <summary>
    ''' Holds the path of the file last opened, until a save replaces it with the temporary JPEG
    ''' path that is read back and then deleted.
    ''' </summary>
    Dim ImageFile As String
    Dim Borehole As String
    Dim Project As String
    Dim DepthFrom As Double
    Dim DepthTo As Double

    ''' <summary>
    ''' Follows the same validate, temp-file, delete, insert sequence as SaveImage, but has no
    ''' portrait check. It writes depths with default number formatting and the date as a #...#
    ''' literal, and only SQL Server gets the alternate DELETE syntax.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs)

        Try

            If PictureBox1.Image Is Nothing Then
                MsgBox("No image loaded", MsgBoxStyle.Critical, MsgBoxStyle.OkOnly)
                Exit Sub

            End If

            Borehole = cboBorehole.Text
            Project = cboProject.Text

            ' Val takes the leading numeric part of the text, so "12.5m" gives 12.5 and "abc"
            ' gives 0. The blank check below tests the text, not these numbers.
            DepthFrom = Val(txDepthFrom.Text)
            DepthTo = Val(txDepthTo.Text)

            ' Or does not short-circuit, so all six controls are tested; any blank one stops the
            ' save before the disk or database is touched.
            If cboBorehole.Text = "" Or
                cboProject.Text = "" Or
                txDepthFrom.Text = "" Or
                txDepthTo.Text = "" Or
                 cboTableName.Text = "" Or
                 cboFieldName.Text = "" Then
                GeneralFunctions.HelpMessage("Missing Entry: cannot save")
                Exit Sub
            End If

            ' Remembered globally so cboProject_TextChanged can default the borehole the next time
            ' the project changes.
            CurrentBorehole = cboBorehole.Text

            ' Rnd() is in [0,1), so r runs from 0 to 100000000; for example, 0.1234567 gives
            ' 12345670 and the file temp12345670.jpg.
            Dim r As Integer = Math.Ceiling(Rnd() * 100000000)
            ImageFile = TempFolder() & "temp" & r & ".jpg"

            ' Copying into a new Bitmap means the save writes the pixels rather than the original
            ' image object, which Image.FromFile keeps tied to its source file.
            Dim NewImage As New Bitmap(PictureBox1.Image)
            NewImage.Save(ImageFile)
            NewImage.Dispose()
            NewImage = Nothing
            Dim s As String

            Dim fs As FileStream = New FileStream(ImageFile, FileMode.Open, FileAccess.Read, FileShare.Read)

            Dim objReader As StreamReader = New StreamReader(fs)

            Try

                ' DELETE * FROM is the Access form; the SQL Server branch drops the asterisk.
                ' Deleting on project, borehole and depth-from first means a re-save of the same
                ' interval replaces the row instead of adding a second one.
                s = "DELETE * FROM " & fPar(cboTableName.Text) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "'" & " AND " & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "'" & " AND " & fPar(DepthFromFieldName) & " = " & DepthFrom & ";"
                If CurrentDBType = "SQL Server" Then s = "DELETE  " & fPar(cboTableName.Text) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "'" & " AND " & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "'" & " AND " & fPar(DepthFromFieldName) & " = " & DepthFrom & ";"

                ExecuteSQL(s, True, False, Nothing, Nothing)

                Dim alBytes As New System.Collections.Generic.List(Of Byte())()

                Dim alParams As New System.Collections.Generic.List(Of String)()


                ' Sized to the whole temp file, so the upper bound is Length - 1.
                Dim img1(fs.Length - 1) As Byte

                fs.Read(img1, 0, fs.Length)

                s = "INSERT INTO " & fPar(cboTableName.Text) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & ",DateModified,ModifiedBy," & fPar(cboFieldName.Text) & ") "
                ' The single ? is the positional placeholder for the image bytes; ExecuteSQL
                ' receives them as the matching entries of alBytes and alParams.
                s = s & "VALUES ('" & Replace(Project, "'", "''") & "','" & Replace(Borehole, "'", "''") & "'," & DepthFrom & "," & DepthTo & ",#" & Now() & "#,'" & Replace(Environment.UserName, "'", "''") & "',?);"


                alBytes.Add(img1)

                alParams.Add("@Image")
                Debug.Print(s)

                ExecuteSQL(s, True, False, alBytes, alParams)


                ' Cleared only after the insert returns; on an exception the catch below leaves
                ' the picture in place.
                PictureBox1.Image = Nothing

            Catch ex As Exception

                FormatError(ex, "", False, 0)

            End Try
            ' Runs outside the inner Try, so the typed entries are remembered even when the
            ' database step failed.
            SaveFormEntries(Me)

            objReader.Close()

            ' Deletion failures are ignored, so a temp file may remain in TempFolder.
            Try
                File.Delete(ImageFile)
            Catch ex As Exception
            End Try

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the form entries before closing, unlike Cancel_Button_Click_1, which only closes.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs)

        GeneralFunctions.SaveFormEntries(Me)
        Me.Close()
    End Sub

    Private Sub butLoad_Click(ByVal sender As Object, ByVal e As EventArgs)

        With OpenFileDialog1
            .CheckFileExists = True
            .ShowReadOnly = True
            .FileName = ""
            .Title = "Select Image File"
            ' One filter entry covering bmp, gif and jpg; FilterIndex 1 selects it.
            .Filter = "Image Files (*)|*.bmp;*.gif;*.jpg"

            .FilterIndex = 1

            ' Call the ShowDialog method to show the dialog box.

            Dim userClickedOK As Boolean = (.ShowDialog = DialogResult.OK)

            ' Process input if the user clicked OK.
            If userClickedOK = True Then
                ImageFile = .FileName
                PictureBox1.Image = Image.FromFile(.FileName)

                Me.Text = "Load Core Image : " & ReturnFileNameNoFolders(.FileName)
            End If
        End With
    End Sub

    Private Sub AddCorePhoto_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
    End Sub


    ''' <summary>
    ''' Order matters: the combos are filled first, LoadFormEntries then restores earlier text, and
    ''' the defaults further down only fill whatever is still blank.
    ''' </summary>
    Private Sub AddCorePhoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load



        GeneralFunctions.AddProjectsToCombo(Me.cboProject, False, CurrentProject)
        GeneralFunctions.AddTableNamesAsItems(Me.cboTableName)

        Me.cboBorehole.Text = ""

        GeneralFunctions.LoadFormEntries(Me)

        If cboProject.Text = "" Then cboProject.Text = CurrentProject

        ' Creates the default interval table with a FileName text field and a CoreImage OLEOBJECT
        ' field to hold the picture bytes.
        If Not CheckIfTableExists("CoreStripLogImages") Then

            CreateIntervalTable("CoreStripLogImages")
            AddField("CoreStripLogImages", "FileName", "VARCHAR", True, True, False)
            AddField("CoreStripLogImages", "CoreImage", "OLEOBJECT", True, True, False)

        End If

        ' CheckComboForEntry supplies the default when the restored table or field text is empty.
        If cboTableName.Text = "" Then cboTableName.Text = GeneralFunctions.CheckComboForEntry(cboTableName, "CoreStripLogImages")
        If cboFieldName.Text = "" Then cboFieldName.Text = GeneralFunctions.CheckComboForEntry(cboFieldName, "CoreImage")


    End Sub

    Private Sub cboProject_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboProject.TextChanged

        ' Reloads the boreholes for the new project; if no borehole text remains, the last saved
        ' borehole is used.
        GeneralFunctions.AddBoreholesToCombo(cboBorehole, cboProject.Text, False, CurrentProject)

        If cboBorehole.Text = "" Then cboBorehole.Text = CurrentBorehole

    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasteToolStripMenuItem.Click

        If Clipboard.ContainsImage = True Then

            ' The clipboard bitmap is cast to Image for the PictureBox; nothing happens when the
            ' clipboard holds no image.
            Me.PictureBox1.Image = CType(CType(Clipboard.GetData(DataFormats.Bitmap), Bitmap), Image)

        End If

    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripMenuItem.Click
        Clipboard.SetData(DataFormats.Bitmap, PictureBox1.Image)
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CutToolStripMenuItem.Click
        ' Cut puts the image on the clipboard first, so clearing the box does not lose it.
        Clipboard.SetData(DataFormats.Bitmap, PictureBox1.Image)
        PictureBox1.Image = Nothing
    End Sub

    Private Sub OpenImage()
        With OpenFileDialog1
            .CheckFileExists = True
            .ShowReadOnly = True
            .FileName = ""
            .Title = "Select Image File"
            .Filter = "Image Files (*)|*.bmp;*.gif;*.jpg"

            .FilterIndex = 1

            ' Call the ShowDialog method to show the dialog box.

            Dim userClickedOK As Boolean = (.ShowDialog = DialogResult.OK)

            ' Process input if the user clicked OK.
            If userClickedOK = True Then
                ImageFile = .FileName
                PictureBox1.Image = Image.FromFile(.FileName)

                Me.Text = "Load Core Image : " & ReturnFileNameNoFolders(.FileName)
            End If
        End With
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click

        OpenImage()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub CopyToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripMenuItem1.Click

        Clipboard.SetData(DataFormats.Bitmap, PictureBox1.Image)

    End Sub

    Private Sub PasteToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasteToolStripMenuItem1.Click
        If Clipboard.ContainsImage = True Then

            Me.PictureBox1.Image = CType(CType(Clipboard.GetData(DataFormats.Bitmap), Bitmap), Image)

        End If
    End Sub

    Private Sub butSave_Click(sender As Object, e As EventArgs)
        ' Passes butNext as the sender, then advances the interval the same way butNext_Click
        ' does.
        OK_Button_Click(butNext, Nothing)
        txDepthFrom.Text = txDepthTo.Text
        txDepthTo.Text = ""

    End Sub

    Private Sub cboFieldName_TextChanged(sender As Object, e As EventArgs) Handles cboFieldName.TextChanged
    End Sub

    Private Sub cboTableName_TextChanged(sender As Object, e As EventArgs) Handles cboTableName.TextChanged
        ' Refilling the field list keeps cboFieldName in step with the table chosen.
        AddFieldNamesAsItems(cboFieldName, cboTableName.Text)
    End Sub

    Private Sub TableLayoutPanel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub butLoad_Click_1(sender As Object, e As EventArgs) Handles butLoad.Click
        OpenImage()
    End Sub

    Private Sub butSave1_Click(sender As Object, e As EventArgs) Handles butSave1.Click
        SaveImage()
    End Sub

    Private Sub butNext_Click(sender As Object, e As EventArgs) Handles butNext.Click
        SaveImage()
        ' The advance runs whether or not SaveImage stored anything. For example, after 10 to 12.5
        ' the form shows From 12.5 and a blank To, ready for the next box.
        txDepthFrom.Text = txDepthTo.Text
        txDepthTo.Text = ""
    End Sub

    ''' <summary>
    ''' Main save path used by butSave1 and butNext. It validates the entries, optionally rotates
    ''' portrait images, then replaces any row for the same project, borehole and depth-from with
    ''' the new image bytes.
    ''' </summary>
    Private Sub SaveImage()

        Try

            If PictureBox1.Image Is Nothing Then
                MsgBox("No iamge loaded", MsgBoxStyle.Critical, MsgBoxStyle.OkOnly)
                Exit Sub

            End If

            Borehole = cboBorehole.Text
            Project = cboProject.Text

            DepthFrom = Val(txDepthFrom.Text)
            DepthTo = Val(txDepthTo.Text)

            If cboBorehole.Text = "" Or
                cboProject.Text = "" Or
                txDepthFrom.Text = "" Or
                txDepthTo.Text = "" Or
                 cboTableName.Text = "" Or
                 cboFieldName.Text = "" Then
                GeneralFunctions.HelpMessage("Missing Entry: cannot save")
                Exit Sub
            End If

            CurrentBorehole = cboBorehole.Text

            Dim r As Integer = Math.Ceiling(Rnd() * 100000000)
            ImageFile = TempFolder() & "temp" & r & ".jpg"

            Dim NewImage As New Bitmap(PictureBox1.Image)

            ' Taller than wide counts as portrait. Rotate90FlipNone turns the image 90 degrees
            ' clockwise, so an 800x2000 image becomes 2000x800.
            If NewImage.Height > NewImage.Width Then
                Dim result = MsgBox("It looks like your image is in portrait orientation. Images are stored as landscape orientation. Click 'Yes' to rotate the image to landscape", MsgBoxStyle.YesNo, "Rotate Image?")
                If result = MsgBoxResult.Yes Then
                    NewImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
                End If

            End If


            NewImage.Save(ImageFile)
            NewImage.Dispose()
            NewImage = Nothing
            Dim s As String

            Dim fs As FileStream = New FileStream(ImageFile, FileMode.Open, FileAccess.Read, FileShare.Read)

            Dim objReader As StreamReader = New StreamReader(fs)

            Try

                ' Depths go through InvariantText here rather than being concatenated directly.
                ' SQL Server and MySQL both get DELETE FROM without the asterisk.
                s = "DELETE * FROM " & fPar(cboTableName.Text) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "'" & " AND " & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "'" & " AND " & fPar(DepthFromFieldName) & " = " & InvariantText(DepthFrom) & ";"
                If CurrentDBType = "SQL Server" Or CurrentDBType = "MySQL" Then s = "DELETE FROM " & fPar(cboTableName.Text) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "'" & " AND " & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "'" & " AND " & fPar(DepthFromFieldName) & " = " & InvariantText(DepthFrom) & ";"

                ExecuteSQL(s, True, False, Nothing, Nothing)

                Dim alBytes As New System.Collections.Generic.List(Of Byte())()

                Dim alParams As New System.Collections.Generic.List(Of String)()


                Dim img1(fs.Length - 1) As Byte

                fs.Read(img1, 0, fs.Length)

                s = "INSERT INTO " & fPar(cboTableName.Text) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & ",DateModified,ModifiedBy," & fPar(cboFieldName.Text) & ") "
                ' Now() is left for the database to evaluate. MSAccess and ODBC take a positional
                ' ? while other types take the named @Image; in both cases alParams carries the
                ' name "@Image".
                s = s & "VALUES ('" & Replace(Project, "'", "''") & "','" & Replace(Borehole, "'", "''") & "'," & InvariantText(DepthFrom) & "," & InvariantText(DepthTo) & ",Now(),'" & Replace(Environment.UserName, "'", "''") & "'," & If(CurrentDBType = "MSAccess" Or CurrentDBType = "ODBC", "?", "@Image") & ");"


                alBytes.Add(img1)

                alParams.Add("@Image")
                Debug.Print(s)

                ExecuteSQL(s, True, False, alBytes, alParams)


                ' An empty picture box after clicking Save or Next means the insert went through.
                PictureBox1.Image = Nothing

            Catch ex As Exception

                FormatError(ex, "", False, 0)

            End Try
            SaveFormEntries(Me)

            objReader.Close()

            Try
                File.Delete(ImageFile)
            Catch ex As Exception
            End Try

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub Cancel_Button_Click_1(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.Close()

    End Sub

    Private Sub PictureBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseClick
        If e.Button = MouseButtons.Right Then

            ' Opens the copy and paste menu at the click point, with Y offset by the form's Top.
            ContextMenuStrip1.Show(Me, e.X, e.Y + Me.Top)

        End If
    End Sub
End Class
