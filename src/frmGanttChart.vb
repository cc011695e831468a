' Shows the dated rows of one project from the borehole table as bars on a Braincase Gantt chart,
' and lists every column of a clicked bar's row in a grid. PopulateGantt needs four settings: the
' project, the label field and two date fields. While any of them is blank, it hands control to
' the setup menu item, whose OK handler stores the dialog's values and calls PopulateGantt again.
' It runs the same query twice: first to find the earliest start date and the distinct project
' values, then to place each row as a task, offset from that date, in one ProjectManager per
' project value.
Imports Braincase.GanttChart
Imports System.ComponentModel

Public Class frmGanttChart
    ''' <summary>
    ''' A Task whose Start, End, Duration and Complete setters go through the owning ProjectManager
    ''' instead of the base setters, so moves and resizes made in the chart are recorded by the
    ''' manager. The getters return the base Task values.
    ''' </summary>
    Public Class MyTask
        Inherits Task

        ''' <summary>
        ''' Supplied by the chart's CreateTaskDelegate in PopulateGantt. Every setter below depends
        ''' on it being set.
        ''' </summary>
        Private Property TaskManager As ProjectManager

        Public Sub New(manager As ProjectManager)
            TaskManager = manager
        End Sub

        ''' <summary>
        ''' Overloads hides the base property by name, so code holding a plain Task reference still
        ''' reaches the base setter and bypasses the manager.
        ''' </summary>
        Overloads Property Start As TimeSpan
            Set(ByVal value As TimeSpan)
                TaskManager.SetStart(Me, value)
            End Set
            Get
                Return MyBase.Start
            End Get
        End Property

        Overloads Property [End] As TimeSpan
            Set(ByVal value As TimeSpan)
                TaskManager.SetEnd(Me, value)
            End Set
            Get
                Return MyBase.[End]
            End Get
        End Property

        ' Shadow the Task's duration - we need to update the manager
        Overloads Property Duration As TimeSpan
            Set(ByVal value As TimeSpan)
                TaskManager.SetDuration(Me, value)
            End Set
            Get
                Return MyBase.Duration
            End Get
        End Property

        ' If we allow the task to be moved or resized, then we need to be able to record
        ' the changes in the ProjectManager. We do that by overriding the task properties.
        Overloads Property Complete As Single
            Set(ByVal value As Single)
                TaskManager.SetComplete(Me, value)
            End Set
            Get
                Return MyBase.Complete
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Only the label column has a default. The other three settings start as Nothing, so the first
    ''' PopulateGantt call opens the setup dialog.
    ''' </summary>
    Private _LabelField As String = BoreholeFieldName

    Private ProjectValue As String
    Public Property Project As String
        Get
            Return ProjectValue
        End Get
        Set(ByVal Value As String)
            ProjectValue = Value
        End Set
    End Property

    Public Property LabelField As String
        Get
            Return _LabelField
        End Get
        Set(ByVal value As String)
            _LabelField = value
        End Set
    End Property

    Private DateStartedFieldValue As String
    Public Property DateStartedField As String
        Get
            Return DateStartedFieldValue
        End Get
        Set(ByVal Value As String)
            DateStartedFieldValue = Value
        End Set
    End Property

    Private DateCompletedFieldValue As String
    Public Property DateCompletedField As String
        Get
            Return DateCompletedFieldValue
        End Get
        Set(ByVal Value As String)
            DateCompletedFieldValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Searches only the form's direct child controls and returns the first Chart found, or Nothing
    ''' if there is none.
    ''' </summary>
    Public Function GetGantt() As Chart
        For Each Control As Control In Controls
            If TypeOf Control Is Chart Then
                Return CType(Control, Chart)
            End If
        Next
        Return Nothing
    End Function

    Public Sub PopulateGantt()
        Try
            ' VB treats Nothing as equal to "", so any unset setting opens the setup dialog. On OK
            ' that dialog's handler calls PopulateGantt itself, so this call stops here.
            If ProjectValue = "" _
           Or _LabelField = "" _
           Or DateStartedFieldValue = "" _
           Or DateCompletedFieldValue = "" Then
                SetupToolStripMenuItem.PerformClick()
                Exit Sub
            End If

            ' The Finally block resets the cursor, including when an error jumps to Catch.
            UseWaitCursor = True
            ' make the chart fit its parent
            Dim TheChart = Chart1
            TheChart.Dock = DockStyle.Fill
            ' Normalises the bar-height text through CInt. Non-numeric text throws here, so the
            ' whole populate ends in the Catch.
            tscBarHeight.Text = CInt(tscBarHeight.Text)
            TheChart.ShowTaskLabels = True
            ' unless specified shows the last years of work event if task is empty
            Dim EndDate As Date
            ' Sentinel dates: the first dated row's finish replaces this EndDate, and its begin
            ' replaces the StartDate below. If no row has a date, StartDate stays at the 2099
            ' sentinel.
            EndDate = New Date(1799, 8, 1)
            Dim StartDate As Date
            StartDate = New Date(2099, 8, 1)
            'Read the Project From the Table and Cast the Data TYpes
            Dim StartTime As Integer = 0
            ' Rows are filtered on the chart's project with single quotes doubled. Sorting by the start
            ' date adds tasks in start order.
            Dim SQL As String = "SELECT " & fPar(ProjectFieldName) & "," & fPar(_LabelField) & "," & fPar(DateStartedFieldValue) & "," & fPar(DateCompletedFieldValue) &
                " FROM " & fPar(BoreholeTableName) &
                " WHERE " & fPar(ProjectFieldName) & " ='" & Replace(ProjectValue, "'", "''") & "' " &
                "ORDER BY " & fPar(ProjectFieldName) & ", " & fPar(DateStartedFieldValue) & ";"
            Dim TheList As New List(Of String)
            Dim TheDBConnection As New MyDBConnection
            ' Distinct project values in read order. Its positions match the Projects list built
            ' later, which lets IndexOf pick the right manager.
            Dim BoreholeNames As New List(Of String)
            Using TheConnection = TheDBConnection.Connection
                Dim TheCommand = TheDBConnection.Connection.CreateCommand
                TheCommand.CommandText = SQL
                Dim TheReader = TheCommand.ExecuteReader
                While TheReader.Read
                    ' The value is added before the date checks, so a project value whose rows all
                    ' lack dates still gets an empty manager.
                    If Not BoreholeNames.Contains(TheReader.Item(0)) Then BoreholeNames.Add(TheReader.Item(0))
                    ' CDate(Nothing) is Date.MinValue, and the "= Nothing" tests below compare
                    ' against that same default to mean "no date".
                    Dim BeginDate As Date = CDate(Nothing)
                    Dim FinishDate As Date = CDate(Nothing)
                    If Not IsNothing(TheReader.Item(2)) And Not IsDBNull(TheReader.Item(2)) Then
                        BeginDate = TheReader.Item(2)
                    End If
                    If Not IsNothing(TheReader.Item(3)) And Not IsDBNull(TheReader.Item(3)) Then
                        FinishDate = TheReader.Item(3)
                    End If
                    If BeginDate = Nothing And FinishDate = Nothing Then
                        Continue While
                    End If
                    ' A missing date is filled one day from the other. For example, a begin of 10
                    ' March with no finish becomes 10 to 11 March; a finish of 11 March with no
                    ' begin becomes the same range.
                    If FinishDate = Nothing Then
                        FinishDate = BeginDate.AddDays(1)
                    End If
                    If BeginDate = Nothing Then
                        BeginDate = FinishDate.AddDays(-1)
                    End If
                    If FinishDate > EndDate Then
                        EndDate = FinishDate
                    End If
                    ' StartDate ends as the earliest begin. It is the origin for every task offset
                    ' in the second pass and the managers' Start.
                    If BeginDate < StartDate Then
                        StartDate = BeginDate
                    End If

                End While
                TheReader.Close()
                TheReader.dispose
                TheCommand.Dispose()
            End Using
            TheDBConnection.Dispose()
            Dim Projects As New List(Of ProjectManager)

            For Each BoreHoleName In BoreholeNames
                ' One manager per distinct project value, in the same order as BoreholeNames.
                Dim Manager As New ProjectManager
                Projects.Add(Manager)
                ' this will allow for empty plans displayed in previous year
                ' to remove throw away the current dates in database
                Manager.Start = StartDate
            Next

            ' A fresh connection re-runs the same SQL, because the first connection was closed by
            ' its Using block.
            Dim TheDBConnection2 As New MyDBConnection
            Using TheConnection = TheDBConnection2.Connection
                Dim TheCommand = TheDBConnection2.Connection.CreateCommand
                TheCommand.CommandText = SQL
                Dim TheReader = TheCommand.ExecuteReader
                While TheReader.Read
                    'create all fields in a list
                    Dim BeginDate As Date = CDate(Nothing)
                    Dim FinishDate As Date = CDate(Nothing)
                    If Not IsNothing(TheReader.Item(2)) And Not IsDBNull(TheReader.Item(2)) Then
                        BeginDate = TheReader.Item(2)
                    End If
                    If Not IsNothing(TheReader.Item(3)) And Not IsDBNull(TheReader.Item(3)) Then
                        FinishDate = TheReader.Item(3)
                    End If
                    If BeginDate = Nothing And FinishDate = Nothing Then
                        Continue While
                    End If
                    If FinishDate = Nothing Then
                        FinishDate = BeginDate.AddDays(1)
                    End If
                    If BeginDate = Nothing Then
                        BeginDate = FinishDate.AddDays(-1)
                    End If
                    ' Offsets are whole days from StartDate, for example with StartDate 1 March, a
                    ' begin of 10 March and a finish of 15 March, myStart is 9 and myEnd is 14,
                    ' giving a five-day bar. CInt rounds fractional days to the nearest even
                    ' integer.
                    Dim myStart As Integer = CInt(BeginDate.ToOADate - StartDate.ToOADate)
                    Dim myEnd As Double = CDbl(FinishDate.ToOADate - StartDate.ToOADate)
                    ' Negative offsets are skipped, so a row that begins before StartDate gets no
                    ' bar.
                    If myStart < 0 Or myEnd < 0 Then
                        Continue While
                    End If
                    Dim ProjectIndex As Integer
                    ProjectIndex = BoreholeNames.IndexOf(TheReader.Item(0))
                    ' A plain Task, so the row's placement is applied through the manager's
                    ' SetStart and SetDuration instead of through MyTask's setters.
                    Dim MyTask = New Task
                    ' We should always only look for a label
                    MyTask.Name = TheReader.Item(1).ToString
                    Projects(ProjectIndex).Add(MyTask)
                    Projects(ProjectIndex).SetStart(MyTask, TimeSpan.FromDays(myStart))
                    ' A row whose begin equals its finish gets a zero-day duration.
                    Projects(ProjectIndex).SetDuration(MyTask, TimeSpan.FromDays(CInt(myEnd - myStart)))
                    TheList.Add(TheReader.Item(1).ToString)
                End While
                TheReader.Close()
                TheReader.dispose
                TheCommand.Dispose()
            End Using
            TheDBConnection2.Dispose()
            For Each ProjectManager In Projects

                TheChart.Init(ProjectManager) ' You need to know what resolution to use when initiating the chart and it is therefore a parameter.
                ' Declared inside the loop body, so each lambda captures its own iteration's
                ' manager. After the loop, the delegate is left bound to the last manager.
                Dim manager As ProjectManager = ProjectManager
                ' create all tasks in a project
                TheChart.CreateTaskDelegate = Function() New MyTask(manager)

            Next
            AddHandler TheChart.TaskMouseOver, AddressOf gc_TaskMouseOver
            AddHandler TheChart.TaskMouseOut, AddressOf gc_TaskMouseOut

            AddHandler TheChart.TaskSelected, AddressOf gc_TaskSelected

            ' Allow tasks to be dragged and dropped in the chart. Should be used with care because
            ' "drag and drop" for many tasks isn't realistic.
            TheChart.AllowTaskDragDrop = True

            ' Set the initial resolution.
            ' I chose weeks to be default simply my preference.
            TheChart.TimeResolution = TimeResolution.Week
            ' The final Init after setting the resolution makes the chart show Projects(0). With
            ' no rows, Projects is empty, and this indexing raises an exception that the Catch
            ' reports.
            TheChart.Init(Projects(0))

            ' Handles auto scaling of the chart explicitly.
            TheChart.PerformAutoScale()

            TheChart.Invalidate()
            TheChart.Refresh()

        Catch ex As Exception
            FormatError(ex, " Gantt Chart", False, 0)
        Finally
            UseWaitCursor = False
        End Try


    End Sub
    ' Reads all Data from database and sets GridView
    Private Sub gc_TaskSelected(sender As Object, e As TaskMouseEventArgs)
        ' Finds the row by project and task name. If several rows share a label, only the first
        ' one the reader returns is shown.
        Try
            Dim SQL As String = "SELECT * FROM " & fPar(BoreholeTableName) &
                " WHERE " & fPar(ProjectFieldName) & " ='" & Replace(ProjectValue, "'", "''") & "' " &
                "AND " & fPar(_LabelField) & " = " & "'" & Replace(e.Task.Name, "'", "''") & "';"
            Dim TheDBConnection As New MyDBConnection
            DataGridView1.RowHeadersVisible = False

            Using TheConnection = TheDBConnection.Connection
                Dim TheCommand = TheDBConnection.Connection.CreateCommand
                TheCommand.CommandText = SQL
                Dim TheReader = TheCommand.ExecuteReader
                While TheReader.Read
                    ' The grid is cleared only once a matching row is read, so when nothing
                    ' matches, the previous contents stay.
                    DataGridView1.Rows.Clear()
                    ' Each column becomes one grid row of name and text value. A DBNull value
                    ' shows as empty text.
                    For FieldIndex As Integer = 0 To TheReader.fieldcount - 1
                        DataGridView1.Rows.Add(
                    {
                    TheReader.getname(FieldIndex).ToString,
                    TheReader.Item(FieldIndex).ToString
                    })
                    Next
                    ' Leaving after the first row keeps the grid to a single record.
                    Exit While
                End While
                TheReader.Close()
                TheReader.dispose
                TheCommand.Dispose()
            End Using
            TheDBConnection.Dispose()
        Catch ex As Exception
            FormatError(ex, " While Reading Data", True, 0)
        End Try


    End Sub

    ''' <summary>
    ''' Repainting on hover enter and leave lets the chart redraw the hovered bar's state.
    ''' </summary>
    Private Sub gc_TaskMouseOut(sender As Object, e As TaskMouseEventArgs)
        Chart1.Invalidate()
    End Sub

    Private Sub gc_TaskMouseOver(sender As Object, e As TaskMouseEventArgs)
        Chart1.Invalidate()
    End Sub

    Private Sub DaysToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaysToolStripMenuItem.Click
        Chart1.TimeResolution = TimeResolution.Day
        Chart1.Invalidate()
    End Sub

    Private Sub frmGanttChart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Preset bar heights in pixels. Any other numeric value typed into the box is also
        ' accepted.
        tscBarHeight.Items.Add(10.ToString)
        tscBarHeight.Items.Add(15.ToString)
        tscBarHeight.Items.Add(20.ToString)
        tscBarHeight.Items.Add(25.ToString)
        tscBarHeight.Items.Add(30.ToString)

    End Sub

    Private Sub tscBarHeight_Validating(sender As Object, e As CancelEventArgs) Handles tscBarHeight.Validating

    End Sub

    ''' <summary>
    ''' Non-numeric text is replaced with 20, which through TextChanged sets a bar height of 20 and
    ''' a spacing of 22.
    ''' </summary>
    Private Sub tscBarHeight_Validated(sender As Object, e As EventArgs) Handles tscBarHeight.Validated
        If Not IsNumeric(tscBarHeight.Text) Then
            tscBarHeight.Text = 20
        End If
    End Sub

    ''' <summary>
    ''' Spacing is the height plus 2, so 15 gives a bar height of 15 and a spacing of 17.
    ''' Non-numeric text throws in CInt, is swallowed, and leaves the previous height in place.
    ''' </summary>
    Private Sub tscBarHeight_TextChanged(sender As Object, e As EventArgs) Handles tscBarHeight.TextChanged
        Try
            Chart1.BarHeight = CInt(tscBarHeight.Text)
            Chart1.BarSpacing = CInt(tscBarHeight.Text) + 2
            Chart1.Invalidate()
            Chart1.Update()
        Catch ex As Exception
        End Try


    End Sub

    Private Sub WeeksToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WeeksToolStripMenuItem.Click
        Chart1.TimeResolution = TimeResolution.Week
        Chart1.Invalidate()
    End Sub

    Private Sub SplitContainer1_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Panel1.Paint

    End Sub

    Private Sub SetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetupToolStripMenuItem.Click
        ' The dialog is seeded from CurrentProject and BoreholeFieldName, not from this form's
        ' current settings. If it returns a blank field, PopulateGantt opens it again.
        Dim DiaGantt As New DiaGantt
        DiaGantt.Project = CurrentProject
        DiaGantt.LabelField = BoreholeFieldName
        ' Only OK copies the values back and rebuilds the chart.
        If DiaGantt.ShowDialog() <> DialogResult.OK Then Exit Sub
        Project = DiaGantt.Project
        _LabelField = DiaGantt.LabelField
        DateStartedFieldValue = DiaGantt.DateFromField
        DateCompletedFieldValue = DiaGantt.DateToField
        PopulateGantt()
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click

        ' Renders the chart at its current on-screen size and places the image on the clipboard
        ' instead of sending it to a printer.
        Using png As New Bitmap(Chart1.Width, Chart1.Height)
            Chart1.DrawToBitmap(png, New Rectangle(0, 0, Chart1.Width, Chart1.Height))
            Clipboard.SetImage(png)
        End Using
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
