' Takes a photo of a core tray and lets the user pick the tray's four corners, warps that
' quadrilateral into a rectangle, then marks depth intervals along each run. It saves the whole
' tray image and one cropped image per interval through SaveImageFile. The picture lives in
' UndoStack, whose entry at UndoStackPointer is the current image: loading resets the list,
' zooming and rectifying push new entries, and every metre/pixel conversion scales by that entry's
' size. Tray dimensions come from a CSV file whose first row is a header; they are shown in
' toolbar text boxes and copied into ThisCoretray by ConfigureForm once the image is rectified.
' The expected order is load image, pick corners, rectify, then add, edit or delete intervals,
' then save, and the interval tools refuse to start before rectification. ConfigureForm is called
' after most state changes to refresh the buttons, cursor, prompt and zoom label.
Imports System.IO


Public Class frmProcessCoreTray

    ' Store a reference to the picture image.
    Dim OriginalImage As Image
    Dim OriginalxDPI, OriginalyDPI As Integer
    ''' <summary>
    ''' History of bitmaps; the entry at UndoStackPointer is the image on screen and the one used
    ''' for every metre/pixel conversion and pixel read.
    ''' </summary>
    Dim UndoStack As New List(Of Bitmap)
    ''' <summary>
    ''' -1 before any image is loaded; the loader resets it to -1 just before its first push, after
    ''' which entry UndoStackPointer is the current image.
    ''' </summary>
    Dim UndoStackPointer As Integer = -1
    ''' <summary>
    ''' Copies of the picked corners taken at rectification; OldLeftPoint interpolates from P1 to P3
    ''' down the left edge and OldRightPoint from P2 to P4 down the right edge.
    ''' </summary>
    Dim P1 As New VGBPoint3D(0, 0, 0)
    Dim P2 As New VGBPoint3D(0, 0, 0)
    Dim P3 As New VGBPoint3D(0, 0, 0)
    Dim P4 As New VGBPoint3D(0, 0, 0)

    ''' <summary>
    ''' Picked corners in click order, using indices 1 to 4 only: 1 top-left, 2 top-right, 3
    ''' bottom-left, 4 bottom-right.
    ''' </summary>
    Dim RectPoints(4) As VGBPoint3D
    ''' <summary>
    ''' Edge lengths in pixels of the picked quadrilateral: W1 top, W2 bottom, H1 left, H2 right;
    ''' they set the size of the rectified bitmap.
    ''' </summary>
    Dim W1, W2, H1, H2 As Double
    Dim RectifiedIMG As Image
    ''' <summary>
    ''' Output bitmap being filled during rectification; OldLeftPoint and OldRightPoint read its
    ''' height, so it must exist before they are called.
    ''' </summary>
    Dim TempBMP As Bitmap
    ''' <summary>
    ''' Switches the form from pixel mode to metre mode: mouse positions are read as tray metres and
    ''' Paint draws the tray overlay.
    ''' </summary>
    Dim ImageRectified As Boolean = False

    ''' <summary>
    ''' Cumulative zoom since the last load or rectification, shown as a percentage; the metre
    ''' conversions do not read it and use the current bitmap size instead.
    ''' </summary>
    Dim ImageZoomFactor As Double = 1
    Dim ImageZoomStep As Double = 1.2
    Dim ImageRectPoints(4) As VGBPoint3D
    Dim Got4Points As Boolean = False
    ''' <summary>
    ''' -1 when corners are not being picked; otherwise the number, 1 to 4, of the corner the next
    ''' click will set.
    ''' </summary>
    Dim PointSelectionCount As Integer = -1

    ''' <summary>
    ''' Recomputed in SetUpEnvironment, so the value of VGFileFolder at form load is the one used.
    ''' </summary>
    Dim CoreTrayCSVFile As String = VGFileFolder & "\Core Tray Dimensions.csv"
    ''' <summary>
    ''' Rows of the CSV as parsed; row 0 is the header, so combo item k matches row k + 1.
    ''' </summary>
    Dim CoreTraysArray As List(Of List(Of String))
    ''' <summary>
    ''' Set by any edit to a dimension box and cleared after a tray type is loaded or saved; it
    ''' turns the save button red.
    ''' </summary>
    Dim CoreTrayEdited As Boolean = False

    Dim ThisCoretray As New CoreTray
    Dim FillPolygons As Boolean = True
    ''' <summary>
    ''' SelectNewInterval is armed by AddInterval, SelectingInterval is true from mouse down to
    ''' mouse up while dragging, and DeleteInterval and EditInterval wait for a click on a hovered
    ''' interval.
    ''' </summary>
    Dim SelectNewInterval As Boolean = False
    Dim SelectingInterval As Boolean = False
    Dim DeleteInterval As Boolean = False
    Dim EditInterval As Boolean = False
    ''' <summary>
    ''' 1-based index of the interval under the mouse, set by the hit test in MouseMove, or -1 when
    ''' there is none.
    ''' </summary>
    Dim CurrentInterval As Integer = -1
    Dim MousePos As Point
    ''' <summary>
    ''' RealFrom and RealTo are borehole depths; CoreFrom and CoreTo are positions in metres along
    ''' the tray where the drag started and ended.
    ''' </summary>
    Dim RealFrom, RealTo, CoreFrom, CoreTo As Double
    ''' <summary>
    ''' End depth of the last drag, offered as the start depth of the next interval so that
    ''' consecutive intervals chain; -1 means there is none yet.
    ''' </summary>
    Dim LastRealTo As Double = -1
    ''' <summary>
    ''' Run under the mouse when the drag started; the whole new interval is placed on that run.
    ''' </summary>
    Dim IntervalRun As Integer
    Dim SelectedProject As String
    Dim SelectedBorehole As String

    ''' <summary>
    ''' Setting the project or the borehole refreshes the status bar through ConfigureForm.
    ''' </summary>
    Public Property Project As String
        Get
            Return SelectedProject
        End Get
        Set(value As String)
            SelectedProject = value
            ConfigureForm()
        End Set
    End Property

    Public Property Borehole As String
        Get
            Return SelectedBorehole
        End Get
        Set(value As String)
            SelectedBorehole = value
            ConfigureForm()
        End Set
    End Property


    ''' <summary>
    ''' Val turns text that does not start with a number into 0, so a blank or non-numeric box gives
    ''' a zero dimension.
    ''' </summary>
    Private Sub AssignValuesToCoretray()

        ThisCoretray.Length = Val(tsbLength.Text)
        ThisCoretray.Width = Val(tsbWidth.Text)
        ThisCoretray.NoOfRuns = Val(tsbN.Text)
        ThisCoretray.Gap = Val(tsbGap.Text)
        ThisCoretray.Top = Val(tsbTop.Text)
        ThisCoretray.Bottom = Val(tsbBottom.Text)
        ThisCoretray.Left = Val(tsbLeft.Text)
        ThisCoretray.Right = Val(tsbRight.Text)

    End Sub

    Private Sub SetUpEnvironment()

        CoreTrayCSVFile = VGFileFolder & "\Core Tray Dimensions.csv"

        ' A missing file is created with the header and one example row, so a freshly created file
        ' gives the combo one item for the SelectedIndex assignment below.
        If Not File.Exists(CoreTrayCSVFile) Then
            'create new file
            Dim sw As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(CoreTrayCSVFile, True)
            sw.WriteLine("Core Tray Type,Length,Width,No Of Runs,Gap Between Runs,Left margin,Top margin,Right margin,Bottom margin")
            sw.WriteLine("Example NQ,1.045,0.370,5,0.005,0.02,0.01,0.025,0.01")
            sw.Close()
        End If


        LoadCoreTrayDimensions()
        ' Selecting item 0 fires SelectedIndexChanged, which fills the dimension boxes from that
        ' row.
        tscCoreTrayType.SelectedIndex = 0


    End Sub

    Private Sub LoadCoreTrayDimensions()


        Try
            CoreTraysArray = ReadCSVIntoArrayFast(CoreTrayCSVFile)
            tscCoreTrayType.Items.Clear()

            ' Starts at 1 to skip the header row; only column 0, the tray type name, goes into the
            ' combo.
            For i = 1 To CoreTraysArray.Count - 1
                Dim SinglePointArray As List(Of String) = CoreTraysArray(i)
                tscCoreTrayType.Items.Add(SinglePointArray(0))
            Next

        Catch ex As Exception
            FormatError(ex, "  while loading control pints. Check the file exists or is not open in another program.", False, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the prompt, button colours, cursor and zoom label from the form's fields and, once
    ''' the image is rectified, copies the dimension boxes into ThisCoretray and repaints; any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub ConfigureForm()

        Try

            ' The cursor starts as a cross and is replaced by the mode checks below; when several
            ' modes are on, the later check wins.
            PictureBox1.Cursor = Cursors.Cross


            sbtBorehole.Text = SelectedBorehole
            sbtProject.Text = SelectedProject

            tslPrompt.Text = ""
            ' Prompt example: PointSelectionCount 3 gives "Select Point 3 - Bottom Left".
            If PointSelectionCount = -1 Then
            Else
                Dim sCaption As String = ""
                Select Case PointSelectionCount
                    Case 1
                        sCaption = "Top Left"
                    Case 2
                        sCaption = "Top Right"
                    Case 3
                        sCaption = "Bottom Left"
                    Case 4
                        sCaption = "Bottom Right"
                End Select

                tslPrompt.Text = "Select Point " & PointSelectionCount & " - " & sCaption
            End If

            If CoreTrayEdited Then
                tsbSave.BackColor = Color.Red
            Else
                tsbSave.BackColor = SystemColors.Control
            End If

            If SelectNewInterval Then
                tsbNewInterval.BackColor = Color.Green
                PictureBox1.Cursor = Cursors.PanEast
            Else
                tsbNewInterval.BackColor = SystemColors.Control
            End If

            If DeleteInterval Then
                tsbDelete.BackColor = Color.Red
                PictureBox1.Cursor = Cursors.Hand
            Else
                tsbDelete.BackColor = SystemColors.Control
            End If


            If EditInterval Then
                tsbEdit.BackColor = Color.LightBlue
                PictureBox1.Cursor = Cursors.Hand
            Else
                tsbEdit.BackColor = SystemColors.Control
            End If

            tslZoomlevel.Text = Int(ImageZoomFactor / 1 * 100) & "%"

            ' Copying the dimensions here keeps GetRun, RunTop and RunBot in step with whatever
            ' was last typed in the boxes.
            If ImageRectified Then
                PictureBox1.Invalidate()
                AssignValuesToCoretray()
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Scales tray length to image width: a length of 1.045 m and a width of 2090 px map 0.5 m to
    ''' 1000 px. Assigning the Double to the Integer result rounds it, and a zero length makes the
    ''' conversion throw to the caller.
    ''' </summary>
    Private Function mToPX_X(metre As Double) As Integer

        mToPX_X = metre / Val(tsbLength.Text) * UndoStack(UndoStackPointer).Width

    End Function

    ''' <summary>
    ''' Scales tray width to image height: a width of 0.370 m and a height of 740 px map 0.1 m to
    ''' 200 px.
    ''' </summary>
    Private Function mToPX_Y(metre As Double) As Integer

        mToPX_Y = metre / Val(tsbWidth.Text) * UndoStack(UndoStackPointer).Height

    End Function

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ShowAboutMessageBox()
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        Dim url = "http://www.coretray-software.example"
        Process.Start(url)
    End Sub

    Private Sub IndexToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IndexToolStripMenuItem.Click
        Dim url = "http://docs.coretray-software.example/start"
        Process.Start(url)
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        BrowseImageFile()
    End Sub


    Private Sub BrowseImageFile()
        Dim FileToImportFrom As String
        Try

            With OpenFileDialog1
                .Filter = "JPEG Files (*.jpg)|*.jpg|Bitmap Files (*.bmp)|*.bmp"
                .FileName = ""
                .ShowDialog()
            End With

            FileToImportFrom = OpenFileDialog1.FileName

            ' A cancelled dialog leaves FileName empty, so nothing is loaded, though the filename
            ' label is still overwritten.
            If FileToImportFrom <> "" Then LoadImageFromFile(FileToImportFrom)
            tslFilename.Text = FileToImportFrom

        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadImageFromFile(filename As String)

        Try
            'Load Image using a file stream in order to prevent locking the physical file.

            Using fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
                ' The Bitmap constructor copies the decoded image, so it stays usable after the
                ' stream is closed at End Using.
                OriginalImage = New Bitmap(Image.FromStream(fs))
                OriginalxDPI = OriginalImage.HorizontalResolution
                OriginalyDPI = OriginalImage.VerticalResolution
                PictureBox1.Image = OriginalImage

            End Using

            ' Loading starts a fresh history whose single entry is a clone of the file image, and
            ' leaves rectified mode so coordinates show in pixels again.
            UndoStack.Clear()
            UndoStackPointer = -1
            PushUndoStack(OriginalImage)
            ImageRectified = False

        Catch ex As Exception
            FormatError(ex, " While Loading File", False, MsgBoxStyle.OkOnly)
        End Try

    End Sub


    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        BrowseImageFile()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ZoomInImage()
    End Sub

    Public Sub ZoomInImage()

        Try
            ' Each step resizes the current image by 1.2 and pushes the result, so the display and
            ' all later conversions use the resized bitmap; two steps show 144%.
            ImageZoomFactor *= ImageZoomStep
            tslZoomlevel.Text = Int(ImageZoomFactor * 100) & "%"
            PushUndoStack(fImageZoom(UndoStack(UndoStackPointer), ImageZoomStep))
            PictureBox1.Image = UndoStack(UndoStackPointer)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub ZoomOutImage()

        Try
            ' Dividing reverses one zoom-in step; from 100% one step gives 0.8333, which Int
            ' truncates to 83%.
            ImageZoomFactor /= ImageZoomStep
            tslZoomlevel.Text = Int(ImageZoomFactor * 100) & "%"
            PushUndoStack(fImageZoom(UndoStack(UndoStackPointer), 1 / ImageZoomStep))
            PictureBox1.Image = UndoStack(UndoStackPointer)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PushUndoStack(InBMP As Bitmap)
        Try
            ' Stores a clone of the bitmap rather than the caller's object; INCR is then applied
            ' to UndoStackPointer.
            UndoStack.Add(InBMP.Clone())
            INCR(UndoStackPointer)
        Catch ex As Exception

        End Try

    End Sub

    Private Function PopUndoStack() As Bitmap
        Try
            If UndoStackPointer > 0 Then
                PopUndoStack = UndoStack(UndoStackPointer - 1)
                DECR(UndoStackPointer)
            Else
                PopUndoStack = UndoStack(0)
            End If
        Catch ex As Exception

        End Try

    End Function

    Private Sub ZoomInToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomInToolStripMenuItem.Click
        ZoomInImage()
    End Sub

    Private Sub ZoomOutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomOutToolStripMenuItem.Click
        ZoomOutImage()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ZoomOutImage()
    End Sub

    Private Sub ToolStripStatusLabel1_Click(sender As Object, e As EventArgs) Handles sbtProject.Click
        GetNewBoreholeAndProject()
    End Sub

    Private Sub GetNewBoreholeAndProject()

        Dim MyDialog As New diaSelectProject_Borehole


        MyDialog.Project = SelectedProject
        MyDialog.Borehole = SelectedBorehole
        MyDialog.ShowDialog()

        ' Project and borehole change only when the dialog returns OK with both combos filled;
        ' each property assignment calls ConfigureForm.
        If MyDialog.DialogResult = Windows.Forms.DialogResult.OK And Not MyDialog.cboProject.Text = "" And Not MyDialog.cboBorehole.Text = "" Then
            Project = MyDialog.cboProject.Text
            Borehole = MyDialog.cboBorehole.Text
        End If

    End Sub

    Private Sub tsbSelectRectangle_Click(sender As Object, e As EventArgs) Handles tsbSelectRectangle.Click
        ' The repaint wipes markers from an earlier selection, because MouseDown draws them
        ' straight onto the control rather than in Paint; picking restarts at corner 1.
        PictureBox1.Invalidate()
        PointSelectionCount = 1
        Got4Points = False


    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        Try
            ' Corner picking: the click position in control pixels is stored as the next corner
            ' and marked with a circle and its number.
            If PointSelectionCount > 0 Then

                Dim Pt As New Point(0, 0)
                Pt.X = e.X
                Pt.Y = e.Y
                Dim dPT As New VGBPoint3D(Pt.X, Pt.Y, 0)
                Dim Pn As New Pen(Color.Red, 2)
                Dim br As New SolidBrush(Color.Red)
                Dim ptFont As Font
                ptFont = New Font(New FontFamily("Arial"), 14, FontStyle.Bold)

                'draw an elipse on the Picture BOx
                Dim g As Graphics = PictureBox1.CreateGraphics
                g.DrawEllipse(Pn, e.X - 3, e.Y - 3, 7, 7)
                Dim XOffset As Integer
                ' Labels for corners 1 and 2 sit 10 px left of the click; labels for 3 and 4 sit
                ' 10 px right of it.
                If PointSelectionCount <= 2 Then XOffset = -10 Else XOffset = 10
                g.DrawString(PointSelectionCount, ptFont, br, e.X + XOffset, e.Y)

                RectPoints(PointSelectionCount) = dPT

                INCR(PointSelectionCount)

                ' After the fourth click the count is 5, so the top, bottom, left and right edges
                ' are outlined and picking ends by resetting the count to -1.
                If PointSelectionCount > 4 Then
                    Got4Points = True
                    g.DrawLine(Pn, CSng(RectPoints(1).x), CSng(RectPoints(1).y), CSng(RectPoints(2).x), CSng(RectPoints(2).y))
                    g.DrawLine(Pn, CSng(RectPoints(3).x), CSng(RectPoints(3).y), CSng(RectPoints(4).x), CSng(RectPoints(4).y))
                    g.DrawLine(Pn, CSng(RectPoints(1).x), CSng(RectPoints(1).y), CSng(RectPoints(3).x), CSng(RectPoints(3).y))
                    g.DrawLine(Pn, CSng(RectPoints(2).x), CSng(RectPoints(2).y), CSng(RectPoints(4).x), CSng(RectPoints(4).y))
                    Pn.Dispose()
                    g.Dispose()
                    PointSelectionCount = -1
                End If

                ConfigureForm()

            End If

            ' Starting a drag for a new interval: x = 1000 px on a 2090 px image of a 1.045 m tray
            ' gives CoreFrom 0.5 m, and the run comes from the y position.
            If SelectNewInterval Then

                Dim cx As Double = e.X / UndoStack(UndoStackPointer).Width * Val(tsbLength.Text)
                Dim cy As Double = e.Y / UndoStack(UndoStackPointer).Height * Val(tsbWidth.Text)
                CoreFrom = cx 'in m
                IntervalRun = ThisCoretray.GetRun(cy)
                SelectingInterval = True
                ConfigureForm()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        ConfigureForm()
    End Sub

    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove

        ' Saved for Paint, which draws the temporary drag line to this point.
        MousePos.X = e.X
        MousePos.Y = e.Y

        Try

            If ImageRectified Then
                ' Hit test in tray metres: the first interval whose tray span strictly contains x
                ' and whose run (Field1) matches the run under the cursor becomes CurrentInterval,
                ' so a point exactly on an interval edge selects nothing.
                Dim cx As Double = e.X / UndoStack(UndoStackPointer).Width * Val(tsbLength.Text)
                Dim cy As Double = e.Y / UndoStack(UndoStackPointer).Height * Val(tsbWidth.Text)
                Dim Index As Integer
                Dim Going As Integer = -1
                Dim sLabel As String = ""
                CurrentInterval = -1
                For Index = 1 To ThisCoretray.CoreIntervals.count()
                    If cx > ThisCoretray.CoreIntervals.TempFroms(Index) And
                        cx < ThisCoretray.CoreIntervals.TempTos(Index) And
                        ThisCoretray.GetRun(cy) = ThisCoretray.CoreIntervals.Field1(Index) _
                    Then
                        sLabel = " Interval " & Index & " (" & ThisCoretray.CoreIntervals.Froms(Index) & " - " & ThisCoretray.CoreIntervals.Tos(Index) & ")"
                        CurrentInterval = Index
                        Exit For
                    End If

                Next

                Dim run As String = ""
                ' A run of 0 from GetRun is treated as outside every run, and the run text is left
                ' off.
                If ThisCoretray.GetRun(cy) <> 0 Then run = " Run : " & ThisCoretray.GetRun(cy)
                tslCoords.Text = "   (" & Math.Round(cx, 3) & "m," & Math.Round(cy, 3) & "m)" & run & sLabel


            Else
                tslCoords.Text = "  Pixel (" & e.X & "," & e.Y & ")"
            End If

            ' While a new interval is being dragged, each move repaints so that the temporary line
            ' follows the cursor.
            If SelectNewInterval And SelectingInterval Then
                PictureBox1.Invalidate()
            End If

            ConfigureForm()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmProcessCoreTray_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The environment is set up first so that the tray combo and dimension boxes are filled
        ' before the form is refreshed.
        SetUpEnvironment()
        ConfigureForm()
    End Sub

    Private Sub tscCoreTrayType_TextChanged(sender As Object, e As EventArgs) Handles tscCoreTrayType.TextChanged
        CoreTrayEdited = True
        ConfigureForm()
    End Sub

    Private Sub tscCoreTrayType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tscCoreTrayType.SelectedIndexChanged

        Try
            Dim index As Integer = tscCoreTrayType.SelectedIndex
            ' Row index + 1 skips the header; columns 1 to 8 are length, width, runs, gap, left,
            ' top, right and bottom, matching the header written in SetUpEnvironment.
            Dim SinglePointArray As List(Of String) = CoreTraysArray(index + 1)
            tsbLength.Text = SinglePointArray(1)
            tsbWidth.Text = SinglePointArray(2)
            tsbN.Text = SinglePointArray(3)
            tsbGap.Text = SinglePointArray(4)
            tsbLeft.Text = SinglePointArray(5)
            tsbTop.Text = SinglePointArray(6)
            tsbRight.Text = SinglePointArray(7)
            tsbBottom.Text = SinglePointArray(8)

            ' Filling the boxes fires their TextChanged handlers, which mark the tray as edited,
            ' so the flag is cleared afterwards.
            CoreTrayEdited = False
            ConfigureForm()
            PictureBox1.Invalidate()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub tsbLength_TextChanged(sender As Object, e As EventArgs) Handles tsbLength.TextChanged
        ' Any edit to a dimension box marks the tray type as unsaved; the handlers below do the
        ' same for the other boxes.
        CoreTrayEdited = True
        ConfigureForm()
    End Sub


    Private Sub tsbWidth_Click(sender As Object, e As EventArgs) Handles tsbWidth.TextChanged
        CoreTrayEdited = True
        ConfigureForm()
    End Sub

    Private Sub tsbN_Click(sender As Object, e As EventArgs) Handles tsbN.TextChanged
        CoreTrayEdited = True
        ConfigureForm()
    End Sub

    Private Sub tsbLeft_Click(sender As Object, e As EventArgs) Handles tsbLeft.TextChanged
        CoreTrayEdited = True
        ConfigureForm()
    End Sub

    Private Sub tsbTop_Click(sender As Object, e As EventArgs) Handles tsbTop.TextChanged
        CoreTrayEdited = True
        ConfigureForm()
    End Sub

    Private Sub tsbBottom_Click(sender As Object, e As EventArgs) Handles tsbBottom.TextChanged
        CoreTrayEdited = True
        ConfigureForm()
    End Sub

    Private Sub tsbRight_Click(sender As Object, e As EventArgs) Handles tsbRight.TextChanged
        CoreTrayEdited = True
        ConfigureForm()
    End Sub

    Private Sub tsbGap_Click(sender As Object, e As EventArgs) Handles tsbGap.TextChanged
        CoreTrayEdited = True
        ConfigureForm()
    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click

        Try
            ' The name defaults to the current type; an empty answer, which includes Cancel, stops
            ' the save.
            Dim Ans As String = InputBox("Enter New Core Tray Name : ", "Save Core Tray Dimensions ", tscCoreTrayType.Text)
            If Ans = "" Then Exit Sub

            ' The new row is built in the same column order as the file's header.
            Dim SinglePointArray As New List(Of String)

            SinglePointArray.Add(Ans)
            SinglePointArray.Add(tsbLength.Text)
            SinglePointArray.Add(tsbWidth.Text)
            SinglePointArray.Add(tsbN.Text)
            SinglePointArray.Add(tsbGap.Text)
            SinglePointArray.Add(tsbLeft.Text)
            SinglePointArray.Add(tsbTop.Text)
            SinglePointArray.Add(tsbRight.Text)
            SinglePointArray.Add(tsbBottom.Text)

            ' An existing row with the same name is replaced in place and the GoTo skips the
            ' append; otherwise the row is added at the end.
            For i = 1 To CoreTraysArray.Count - 1
                Dim SinglePointArrayThis As List(Of String) = CoreTraysArray(i)
                If Ans = SinglePointArrayThis(0) Then
                    CoreTraysArray(i) = SinglePointArray
                    GoTo LabelContinue
                End If
            Next
            CoreTraysArray.Add(SinglePointArray)
LabelContinue:

            ' The file is rewritten from CoreTraysArray and reloaded into the combo; setting the
            ' combo text fires TextChanged, so CoreTrayEdited is cleared only after that.
            SaveCoreBoxes()
            LoadCoreTrayDimensions()
            tscCoreTrayType.Text = Ans
            CoreTrayEdited = False
            ConfigureForm()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DefineCoreTrayDimensionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefineCoreTrayDimensionsToolStripMenuItem.Click

        Try
            ' Opens the CSV with whatever program the shell associates with it.
            System.Diagnostics.Process.Start(CoreTrayCSVFile)
        Catch ex As Exception
            FormatError(ex, " Could not open file. Possibly the file does not exist or is in use by another application", False, MsgBoxStyle.Critical)
        End Try


    End Sub

    Private Sub SaveCoreBoxes()

        Try
            Dim writer As System.IO.StreamWriter
            ' The file is deleted first, so the writer starts on an empty file even though it
            ' opens in append mode; rows keep their list order after the header.
            File.Delete(CoreTrayCSVFile)
            writer = My.Computer.FileSystem.OpenTextFileWriter(CoreTrayCSVFile, True)
            writer.WriteLine("Core Tray Type,Length,Width,No Of Runs,Gap Between Runs,Left margin,Top margin,Right margin,Bottom margin")

            For i = 1 To CoreTraysArray.Count - 1
                Dim SinglePointArray As List(Of String) = CoreTraysArray(i)
                writer.WriteLine(SinglePointArray(0) & "," & SinglePointArray(1) & "," & SinglePointArray(2) & "," & SinglePointArray(3) & "," & SinglePointArray(4) & "," & SinglePointArray(5) & "," & SinglePointArray(6) & "," & SinglePointArray(7) & "," & SinglePointArray(8))
            Next
            writer.Close()
        Catch ex As Exception

        End Try


    End Sub

    Private Sub tsbRectifyImage_Click(sender As Object, e As EventArgs) Handles tsbRectifyImage.Click
        ' The toolbar button and the menu item both rectify and then refresh the form and the
        ' overlay.
        RectifyImage()
        ConfigureForm()
        PictureBox1.Invalidate()
    End Sub

    Private Sub RectifyImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RectifyImageToolStripMenuItem.Click
        RectifyImage()
        ConfigureForm()
        PictureBox1.Invalidate()
    End Sub

    Private Sub RectifyImage()

        Try
            ' Both tray dimensions must be at least 0.1, so a blank box, read by Val as 0, stops
            ' here.
            If Val(tsbLength.Text) < 0.1 Or Val(tsbWidth.Text) < 0.1 Then
                MsgBox("Height and Width need to be specified on 'Orient Image' tab")
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor

            Dim FaceWidth As Double
            Dim FaceLength As Double
            Dim OldWidth As Integer
            Dim OldHeight As Integer
            Dim OldxDPI As Integer
            Dim OldyDPI As Integer

            FaceWidth = Val(tsbWidth.Text)
            FaceLength = Val(tsbLength.Text)

            ' Corners from the last completed selection; the warp relies on them having been
            ' picked as top-left, top-right, bottom-left, bottom-right.
            P1 = RectPoints(1)
            P2 = RectPoints(2)
            P3 = RectPoints(3)
            P4 = RectPoints(4)

            ' Pixel lengths of the four edges; a photo taken at an angle makes opposite edges
            ' differ, for example a top edge of 980 px and a bottom edge of 1020 px.
            W1 = VGBDistance3D(P1, P2)
            W2 = VGBDistance3D(P3, P4)
            H1 = VGBDistance3D(P1, P3)
            H2 = VGBDistance3D(P2, P4)

            OldWidth = UndoStack(UndoStackPointer).Width
            OldHeight = UndoStack(UndoStackPointer).Height

            ' The resolution of the current bitmap is carried over to the output bitmap.
            OldxDPI = UndoStack(UndoStackPointer).HorizontalResolution
            OldyDPI = UndoStack(UndoStackPointer).VerticalResolution
            ' Mono gives a bitmap made in code 0 DPI (Windows: the screen's), which SetResolution rejects.
            If OldxDPI = 0 Then OldxDPI = PictureBox1.CreateGraphics.DpiX : OldyDPI = PictureBox1.CreateGraphics.DpiY

            Dim OldWidthIN As Double = OldWidth / OldxDPI
            Dim OldHeightIN As Double = OldHeight / OldyDPI


            Dim NewWidthIN As Double = OldWidthIN * 0.0245
            Dim NewHeightIN As Double = OldHeightIN * 0.0245

            Dim newxDPI As Integer
            Dim newyDPI As Integer

            Dim MultFactor As Double
            MultFactor = 1


            newxDPI = OldxDPI * MultFactor
            newyDPI = OldyDPI * MultFactor

            'this bit added to maximise resolution
            Dim WMax, HMax As Integer
            WMax = GreaterOf(W1, W2)
            HMax = GreaterOf(H1, H2)

            'skew the image - not the original 
            'create a bitmap that is the size of the longest sides

            TempBMP = New Bitmap(WMax, HMax)
            ' The output keeps the source resolution, since MultFactor is 1.
            TempBMP.SetResolution(newxDPI, newyDPI)

            'loop thru all pixels in the new image
            Dim ImageX, ImageY As Integer
            Dim PTX As VGBPoint3D
            Dim PL As New VGBPoint3D(0, 0, 0)
            Dim PR As New VGBPoint3D(0, 0, 0)
            Dim dS As Double

            PTX = New VGBPoint3D(0, 0, 0)
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = TempBMP.Width - 1
            ' Inverse mapping: each output pixel looks up the source pixel it comes from, so every
            ' output pixel is visited exactly once and no gaps appear.
            For ImageX = 0 To TempBMP.Width - 1
                ToolStripProgressBar1.Value = ImageX

                For ImageY = 0 To TempBMP.Height - 1

                    ' For output row ImageY, PL lies the same fraction down the left edge (P1 to
                    ' P3) and PR the same fraction down the right edge (P2 to P4).
                    PL = OldLeftPoint(ImageY)
                    PR = OldRightPoint(ImageY)

                    ' dS divided by the PL–PR distance is just ImageX / width, so PTX lies that
                    ' fraction of the way from PL to PR; in a 1000 × 400 output, pixel (500, 200)
                    ' samples the midpoint between the midpoints of the left and right edges.
                    dS = ImageX / TempBMP.Width * VGBDistance3D(PL, PR)
                    PTX.x = (PR.x - PL.x) * dS / VGBDistance3D(PL, PR) + PL.x
                    PTX.y = (PR.y - PL.y) * dS / VGBDistance3D(PL, PR) + PL.y

                    ' Source coordinates are converted to Integer for GetPixel; a point outside
                    ' the source bitmap makes it throw, and that output pixel keeps the new
                    ' bitmap's initial value.
                    Try
                        Dim Col As Color = UndoStack(UndoStackPointer).GetPixel(PTX.x, PTX.y)
                        TempBMP.SetPixel(ImageX, ImageY, Col)
                    Catch ex As Exception
                    End Try


                Next
            Next


            Dim bmpTemp As Bitmap = New Bitmap(CType(TempBMP, Image))
            RectifiedIMG = TempBMP

            ' The rectified image is the new base for scale, so the zoom percentage restarts at
            ' 100%.
            ImageZoomFactor = 1


            ' Pushing the result makes it the current entry, so mToPX_X, mToPX_Y and the mouse
            ' conversions now map its full width to tray length and its full height to tray width.
            PushUndoStack(RectifiedIMG)
            PictureBox1.Image = Nothing

            PictureBox1.Image = UndoStack(UndoStackPointer)
            OriginalImage.Dispose()
            bmpTemp.Dispose()
            ' From here on, the mouse handlers and Paint work in tray metres.
            ImageRectified = True


            Cursor = Cursors.Default
            PictureBox1.Cursor = Cursors.Cross

        Catch ex As Exception

        Finally
            ' The progress bar is hidden whether or not rectification finished.
            ToolStripProgressBar1.Visible = False
        End Try

    End Sub

    Private Sub tscCoreTrayType_Click(sender As Object, e As EventArgs) Handles tscCoreTrayType.Click

    End Sub

    ''' <summary>
    ''' Arms delete mode; the next click on a hovered interval removes it in MouseClick.
    ''' </summary>
    Private Sub DeleteInt()

        Try

            If Not ImageRectified Then
                MsgBox("Rectify the image first....", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The three interval modes exclude each other: turning one on turns the other two off.
            SelectNewInterval = False
            DeleteInterval = True
            EditInterval = False
            ConfigureForm()

        Catch ex As Exception
            FormatError(ex, "", True, MsgBoxStyle.OkOnly)
        End Try

    End Sub

    Private Sub ToolStripButton6_Click_1(sender As Object, e As EventArgs) Handles tsbDelete.Click
        DeleteInt()

    End Sub

    ''' <summary>
    ''' Arms edit mode; the next click on a hovered interval opens the edit dialog in MouseClick.
    ''' </summary>
    Private Sub EditInt()
        Try

            If Not ImageRectified Then
                MsgBox("Rectify the image first....", MsgBoxStyle.Critical)
                Exit Sub
            End If

            EditInterval = True
            DeleteInterval = False
            SelectNewInterval = False
            ConfigureForm()

        Catch ex As Exception
            FormatError(ex, "", True, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub tsbEdit_Click(sender As Object, e As EventArgs) Handles tsbEdit.Click
        EditInt()
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ' Toggles the half-transparent yellow fill of the run rectangles drawn in Paint.
        If FillPolygons = False Then
            FillPolygons = True
        Else
            FillPolygons = False
        End If
        PictureBox1.Invalidate()
    End Sub

    Private Sub SaveImages()

        ' Checks run in this order: intervals exist, the image is rectified, and the depths pass
        ' ValidateDepths; each of these failures shows a message and saves nothing.
        If ThisCoretray.CoreIntervals.count() < 1 Then
            MsgBox("Nothing to save..")
            Exit Sub
        End If

        Try

            If Not ImageRectified Then
                MsgBox("Rectify the image first....", MsgBoxStyle.Critical)
                Exit Sub
            End If


            If Not ThisCoretray.CoreIntervals.ValidateDepths() Then
                Dim index As Integer
                Dim sError As String
                ' Collects the non-empty per-interval messages, one per line, for the error box.
                For index = 1 To ThisCoretray.CoreIntervals.count()
                    If Not ThisCoretray.CoreIntervals.Errors(index) = "" Then sError &= ThisCoretray.CoreIntervals.Errors(index) & vbCr
                Next
                MsgBox("Invalid depths - Check intervals for overlaps." + vbCr + sError, vbExclamation, "Validation Error")
                Exit Sub
            End If

            Dim MyDialog As New diaSaveCoreBoxPopup
            Dim CoreBoxIndex As Integer

            MyDialog.ShowDialog()
            If MyDialog.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' All four table and field names must be chosen; a blank one stops the save without a
            ' message.
            If MyDialog.cboCoreBoxField.Text = "" Then Exit Sub
            If MyDialog.cboCoreBoxTable.Text = "" Then Exit Sub
            If MyDialog.cboCoreImageField.Text = "" Then Exit Sub
            If MyDialog.cboCoreImageTable.Text = "" Then Exit Sub

            ToolStripProgressBar1.Value = 0
            ' One step for the whole-tray image plus one step per interval.
            ToolStripProgressBar1.Maximum = ThisCoretray.CoreIntervals.count() + 1
            ToolStripProgressBar1.Visible = True


            'Save the first picture using the walls of the whole box

            SaveImageFile(MyDialog.cboCoreBoxTable.Text, MyDialog.cboCoreBoxField.Text, SelectedProject, SelectedBorehole, ThisCoretray.CoreIntervals.Froms(1), ThisCoretray.CoreIntervals.Tos(ThisCoretray.CoreIntervals.count()), PictureBox1.Image, MyDialog.txCoreBoxNumber.Text)

            ' The whole-tray image saved just above takes its depth range from the first
            ' interval's Froms and the last interval's Tos.
            ToolStripProgressBar1.Value = 1

            For CoreBoxIndex = 1 To ThisCoretray.CoreIntervals.count()

                ' Each interval is cropped to its run's full height, RunTop to RunBot, and to its
                ' own tray span in x, all converted to pixels of the current image.
                Dim Run As Integer = ThisCoretray.CoreIntervals.Field1(CoreBoxIndex)


                Dim PtTL As New Point(0, 0)
                Dim PtBR As New Point(0, 0)

                PtTL.Y = mToPX_Y(ThisCoretray.RunTop(Run)) 'Y for run width
                PtBR.Y = mToPX_Y(ThisCoretray.RunBot(Run)) 'Y for run width

                PtTL.X = mToPX_X(ThisCoretray.CoreIntervals.TempFroms(CoreBoxIndex)) 'X for choosen interval
                PtBR.X = mToPX_X(ThisCoretray.CoreIntervals.TempTos(CoreBoxIndex)) 'X for choosen interval


                ' Example: a run from 0.1 to 0.17 m and a span from 0.2 to 0.5 m on a 2090 × 740
                ' px image of a 1.045 × 0.370 m tray give a crop at (400, 200) of 600 × 140 px.
                Dim cropRect = New Rectangle(PtTL.X, PtTL.Y, PtBR.X - PtTL.X, PtBR.Y - PtTL.Y)

                Dim src As Bitmap = New Bitmap(cropRect.Width, cropRect.Height)
                Dim target = New Rectangle(0, 0, cropRect.Width, cropRect.Height)



                ' Drawing the source region into a bitmap of the crop's own size copies those
                ' pixels one to one.
                Using g = Graphics.FromImage(src)
                    g.DrawImage(PictureBox1.Image, target, cropRect, GraphicsUnit.Pixel)
                End Using

                SaveImageFile(MyDialog.cboCoreImageTable.Text, MyDialog.cboCoreImageField.Text, SelectedProject, SelectedBorehole, ThisCoretray.CoreIntervals.Froms(CoreBoxIndex), ThisCoretray.CoreIntervals.Tos(CoreBoxIndex), src, MyDialog.txCoreBoxNumber.Text)
                ToolStripProgressBar1.Value = CoreBoxIndex + 1
            Next

            ToolStripProgressBar1.Visible = False

            ' After the success message the interval list is emptied, so the next tray starts with
            ' none.
            MsgBox("Images Successfully Saved", vbInformation, "Save Core Images")

            'now clear all the intervals
            ThisCoretray.CoreIntervals.Clear()

        Catch ex As Exception
            FormatError(ex, " while saving images", False, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub ToolStripButton6_Click_2(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        SaveImages()
    End Sub

    Private Sub sbtBorehole_Click(sender As Object, e As EventArgs) Handles sbtBorehole.Click
        GetNewBoreholeAndProject()
    End Sub

    Private Sub AddInterval()

        Try

            If Not ImageRectified Then
                MsgBox("Rectify the image first....", MsgBoxStyle.Critical)
                Exit Sub
            End If

            EditInterval = False
            DeleteInterval = False
            SelectNewInterval = True
            ConfigureForm()

            Dim FromStr As String = ""
            ' Offers the end depth of the previous drag so that back-to-back intervals share a
            ' boundary; 0 or -1 leaves the box empty.
            If LastRealTo > 0 Then FromStr = LastRealTo.ToString

            Dim Ans As String = InputBox("Enter Start Depth", "Select Interval", FromStr)
            ' The mode is already on; an empty answer turns it off, and otherwise the start depth
            ' is kept and the interval itself is made by dragging on the image, from MouseDown to
            ' MouseUp.
            If Ans = "" Then
                SelectNewInterval = False
                Exit Sub
            Else
                RealFrom = Val(Ans)
            End If

        Catch ex As Exception
            FormatError(ex, "", True, MsgBoxStyle.OkOnly)
        End Try


    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles tsbNewInterval.Click
        AddInterval()
    End Sub

    ''' <summary>
    ''' Point on the left edge at fraction iy / TempBMP.Height from P1 toward P3; with P1 (100, 50),
    ''' P3 (90, 450) and a 400 px high output, iy 200 gives (95, 250).
    ''' </summary>
    Private Function OldLeftPoint(iy As Integer) As VGBPoint3D

        Try
            Dim PT As New VGBPoint3D(0, 0, 0)
            PT.y = iy / TempBMP.Height * (P3.y - P1.y) + P1.y
            PT.x = iy / TempBMP.Height * (P3.x - P1.x) + P1.x
            PT.z = 0
            OldLeftPoint = PT
        Catch ex As Exception

        End Try
    End Function

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        SaveImages()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub OptionsToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub AddStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddStripMenuItem.Click
        AddInterval()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        EditInt()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        DeleteInt()
    End Sub

    ''' <summary>
    ''' The same interpolation on the right edge from P2 toward P4; iy 0 gives P2 exactly.
    ''' </summary>
    Private Function OldRightPoint(iy As Integer) As VGBPoint3D
        Try
            Dim PT As New VGBPoint3D(0, 0, 0)
            PT.y = iy / TempBMP.Height * (P4.y - P2.y) + P2.y
            PT.x = iy / TempBMP.Height * (P4.x - P2.x) + P2.x
            PT.z = 0
            OldRightPoint = PT
        Catch ex As Exception

        End Try

    End Function

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint

        Try

            ' Nothing is drawn before rectification, because the metre-to-pixel conversions only
            ' line up with the tray once the image spans it.
            If ImageRectified Then

                'draw the structure on the image

                Dim g As Graphics = e.Graphics
                Dim brBlue As New SolidBrush(Color.Blue)
                Dim pnBlue As New Pen(brBlue, 3)
                Dim brGreen As New SolidBrush(Color.Green)
                Dim pnGreen As New Pen(brGreen, 2)
                Dim pnGreen3 As New Pen(brGreen, 5)
                Dim brYellow As New SolidBrush(Color.FromArgb(128, Color.Yellow))
                Dim brGreen2 As New SolidBrush(Color.FromArgb(128, Color.Green))
                Dim brRed As New SolidBrush(Color.FromArgb(128, Color.Red))
                Dim brBlue2 As New SolidBrush(Color.FromArgb(128, Color.Blue))

                Dim ptFont As Font
                ptFont = New Font(New FontFamily("Arial"), 12, FontStyle.Bold)
                Dim br As New SolidBrush(Color.Black)

                'draw the Core Box outline

                Dim Pt1, Pt2, Pt3, Pt4 As Point
                ' Tray outline inset by the margins: the left and top margins are measured from
                ' the image's left and top edges, and the right and bottom margins are subtracted
                ' from tray length and width.
                Pt1.X = mToPX_X(Val(tsbLeft.Text))
                Pt1.Y = mToPX_Y(Val(tsbTop.Text))
                Pt2.X = mToPX_X(Val(tsbLength.Text) - Val(tsbRight.Text))
                Pt2.Y = mToPX_Y(Val(tsbTop.Text))
                Pt3.X = mToPX_X(Val(tsbLeft.Text))
                Pt3.Y = mToPX_Y(Val(tsbWidth.Text) - Val(tsbBottom.Text))
                Pt4.X = mToPX_X(Val(tsbLength.Text) - Val(tsbRight.Text))
                Pt4.Y = mToPX_Y(Val(tsbWidth.Text) - Val(tsbBottom.Text))


                Dim NRuns As Integer
                NRuns = Val(tsbN.Text)
                Dim RunWidth = ThisCoretray.RunWidth()

                ' The top of run i is the top margin plus i times (run width + gap), each part
                ' converted to pixels separately; a top of 0.01, a run width of 0.066 and a gap of
                ' 0.005 put run 2 at 0.01 + 2 × 0.071 m.
                For i As Integer = 0 To NRuns - 1

                    Dim v1tl, v1tr, v1bl, v1br As New Point
                    v1tl.X = Pt1.X
                    v1tr.X = Pt2.X
                    v1bl.X = Pt3.X
                    v1br.X = Pt4.X

                    v1tl.Y = mToPX_Y(ThisCoretray.Top) + i * mToPX_Y(ThisCoretray.RunWidth + ThisCoretray.Gap)
                    v1tr.Y = v1tl.Y
                    v1bl.Y = v1tl.Y + mToPX_Y(RunWidth)
                    v1br.Y = v1tl.Y + mToPX_Y(RunWidth)

                    g.DrawLine(pnGreen, v1tl, v1tr)
                    g.DrawLine(pnGreen, v1tr, v1br)
                    g.DrawLine(pnGreen, v1bl, v1br)
                    g.DrawLine(pnGreen, v1bl, v1tl)

                    If FillPolygons Then
                        Dim rect As New Rectangle(v1tl.X, v1tl.Y, v1tr.X - v1tl.X, v1bl.Y - v1tl.Y)
                        g.FillRectangle(brYellow, rect)
                    End If
                Next

                g.DrawLine(pnBlue, Pt1, Pt2)
                g.DrawLine(pnBlue, Pt2, Pt4)
                g.DrawLine(pnBlue, Pt3, Pt4)
                g.DrawLine(pnBlue, Pt3, Pt1)


                Dim PtTL As New Point(0, 0)
                Dim PtTR As New Point(0, 0)
                Dim PtBL As New Point(0, 0)
                Dim PtBR As New Point(0, 0)

                If ThisCoretray.CoreIntervals.count() > 0 Then

                    ' Each interval becomes a rectangle spanning its run's height and its tray
                    ' span; the hovered one is tinted red in delete mode or blue in edit mode, the
                    ' rest green, all half transparent.
                    For CoreBoxIndex = 1 To ThisCoretray.CoreIntervals.count()

                        PtTL.Y = mToPX_Y(ThisCoretray.RunTop(ThisCoretray.CoreIntervals.Field1(CoreBoxIndex))) 'Y for run width
                        PtTR.Y = PtTL.Y
                        PtBL.Y = mToPX_Y(ThisCoretray.RunBot(ThisCoretray.CoreIntervals.Field1(CoreBoxIndex))) 'Y for run width
                        PtBR.Y = PtBL.Y

                        PtTL.X = mToPX_X(ThisCoretray.CoreIntervals.TempFroms(CoreBoxIndex)) 'X for choosen interval
                        PtBL.X = PtTL.X

                        PtTR.X = mToPX_X(ThisCoretray.CoreIntervals.TempTos(CoreBoxIndex)) 'X for choosen interval
                        PtBR.X = PtTR.X
                        Dim rect As New Rectangle(PtTL.X, PtTL.Y, PtTR.X - PtTL.X, PtBL.Y - PtTL.Y)
                        If DeleteInterval And CoreBoxIndex = CurrentInterval Then
                            g.FillRectangle(brRed, rect)
                        Else
                            If EditInterval And CoreBoxIndex = CurrentInterval Then
                                g.FillRectangle(brBlue2, rect)
                            Else
                                g.FillRectangle(brGreen2, rect)
                            End If
                        End If

                        ' The start depth is written at the left edge and the end depth
                        ' right-aligned to the right edge, both at mid-height, with the length
                        ' label centred between them.
                        Dim ptM, ptD1, ptD2 As Point
                        ptD1.X = PtTL.X
                        ptD1.Y = (PtTL.Y + PtBL.Y) / 2

                        ptD2.X = PtTR.X - g.MeasureString(Format((ThisCoretray.CoreIntervals.Froms(CoreBoxIndex)), "0.00"), ptFont).Width
                        ptD2.Y = (PtTL.Y + PtBL.Y) / 2

                        g.DrawString(Format((ThisCoretray.CoreIntervals.Froms(CoreBoxIndex)), "0.00"), ptFont, br, ptD1)
                        g.DrawString(Format((ThisCoretray.CoreIntervals.Tos(CoreBoxIndex)), "0.00"), ptFont, br, ptD2)

                        Dim LineLength As Double = ThisCoretray.CoreIntervals.Tos(CoreBoxIndex) - ThisCoretray.CoreIntervals.Froms(CoreBoxIndex)
                        ptM.Y = ptD1.Y
                        ptM.X = (ptD1.X + ptD2.X) / 2 - g.MeasureString("Length : " & Format(LineLength, "0.00"), ptFont).Width / 2
                        g.DrawString("Length : " & Format(LineLength, "0.00"), ptFont, br, ptM)


                    Next
                End If

                'add the temp line that is selected when adding new interval
                If SelectNewInterval And SelectingInterval Then
                    ' The temporary drag line runs at mid-height of the starting run, from
                    ' CoreFrom to the cursor, and is labelled with the depth the interval would
                    ' end at: RealFrom 12.30, CoreFrom 0.10 m and the cursor at 0.65 m show 12.85.
                    Dim cx As Double = MousePos.X / UndoStack(UndoStackPointer).Width * Val(tsbLength.Text)
                    Dim cy As Double = MousePos.Y / UndoStack(UndoStackPointer).Height * Val(tsbWidth.Text)


                    CoreTo = cx 'in m

                    Dim p1New, p2New As Point

                    p1New.X = mToPX_X(CoreFrom)
                    p2New.X = MousePos.X
                    p1New.Y = (mToPX_Y(ThisCoretray.RunTop(IntervalRun)) + mToPX_Y(ThisCoretray.RunBot(IntervalRun))) / 2
                    p2New.Y = p1New.Y

                    g.DrawLine(pnGreen3, p1New, p2New)

                    g.DrawString(Format(RealFrom + (CoreTo - CoreFrom), "0.00"), ptFont, br, p2New)

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp


        Try
            If SelectNewInterval Then

                Dim cx As Double = e.X / UndoStack(UndoStackPointer).Width * Val(tsbLength.Text)
                Dim cy As Double = e.Y / UndoStack(UndoStackPointer).Height * Val(tsbWidth.Text)
                CoreTo = cx 'in m

                ' The end depth is the start depth plus the dragged tray distance, rounded to 2
                ' decimals: 12.3 + (0.65 − 0.1) gives 12.85. It is remembered as the next start
                ' depth even when the drag is rejected below.
                RealTo = Math.Round(RealFrom + (CoreTo - CoreFrom), 2)
                LastRealTo = RealTo
                ' A backward drag, or one shorter than 0.01 m, is dropped; SelectNewInterval stays
                ' on, so the user can simply drag again.
                If RealTo < RealFrom Then
                    SelectingInterval = False
                    PictureBox1.Invalidate()
                    ConfigureForm()
                    Exit Sub
                End If

                If RealTo - RealFrom < 0.01 Then
                    SelectingInterval = False
                    PictureBox1.Invalidate()
                    ConfigureForm()
                    Exit Sub
                End If


                ' Stores the depths, the tray positions and the run, which are what hit testing,
                ' painting and cropping read back.
                ThisCoretray.CoreIntervals.AddIntervalWithDataAndTempDepths(RealFrom, RealTo, "", CoreFrom, CoreTo, IntervalRun, "", "")

                SelectNewInterval = False
                SelectingInterval = False
                PictureBox1.Invalidate()
                ConfigureForm()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PictureBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseClick

        Try
            ' Delete removes the interval that was hovered when the click came and ends delete
            ' mode; a click outside every interval leaves the mode on.
            If DeleteInterval And CurrentInterval > 0 Then
                ThisCoretray.CoreIntervals.DeleteInterval(CurrentInterval)
                DeleteInterval = False
                PictureBox1.Invalidate()
                ConfigureForm()
            End If

            ' Edit shows the tray positions and depths to 2 decimals; OK writes all four back
            ' through Val, Cancel changes nothing, and edit mode ends either way once an interval
            ' was hovered.
            If EditInterval And CurrentInterval > 0 Then
                Dim diaEdit As New frmProcessCoreTrayPopup
                diaEdit.txCoreBoxfrom.Text = Format(ThisCoretray.CoreIntervals.TempFroms(CurrentInterval), "0.00")
                diaEdit.txCoreBoxTo.Text = Format(ThisCoretray.CoreIntervals.TempTos(CurrentInterval), "0.00")
                diaEdit.txDepthFrom.Text = Format(ThisCoretray.CoreIntervals.Froms(CurrentInterval), "0.00")
                diaEdit.txDepthTo.Text = Format(ThisCoretray.CoreIntervals.Tos(CurrentInterval), "0.00")
                diaEdit.ShowDialog()
                If diaEdit.DialogResult = Windows.Forms.DialogResult.OK Then
                    ThisCoretray.CoreIntervals.TempFroms(CurrentInterval) = Val(diaEdit.txCoreBoxfrom.Text)
                    ThisCoretray.CoreIntervals.TempTos(CurrentInterval) = Val(diaEdit.txCoreBoxTo.Text)
                    ThisCoretray.CoreIntervals.Froms(CurrentInterval) = Val(diaEdit.txDepthFrom.Text)
                    ThisCoretray.CoreIntervals.Tos(CurrentInterval) = Val(diaEdit.txDepthTo.Text)
                End If

                EditInterval = False
                PictureBox1.Invalidate()
                ConfigureForm()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PictureBox1_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox1.MouseEnter
        ' Cross cursor on entry; ConfigureForm replaces it on the next move if a mode needs a
        ' different cursor.
        PictureBox1.Cursor = Cursors.Cross
    End Sub

    Private Sub PictureBox1_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox1.MouseLeave
        PictureBox1.Cursor = Cursors.Default
    End Sub

End Class
