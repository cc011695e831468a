' Menu and form event handlers for project work in the database explorer. They build
' precision-plot queries from the clicked tree node's path and rename a project. They reassign
' every borehole to a project named by a chosen field's value. They export a project to CSV, XLS
' or XLSX, and open the core tray image processor. Project choices come from the shared
' diaSelectProject dialog and Globals.CurrentProject. The BackGroundSQL queue count links the
' rename handler, the status timer and form closing: each reads SQLInQueue to wait for, or report,
' queued SQL.
#Region "Imports"
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Translators
Imports GemBox.Spreadsheet
Imports Syncfusion.Windows.Forms.Tools
#End Region

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queue of SQL run in the background. Its SQLInQueue count is polled by Timer1_Tick for the
    ''' status bar, and by the rename and closing handlers, which spin until it reaches zero.
    ''' </summary>
    Public BackGroundSQL As New ClsBackgroundSQL

#Region "Form Properties"
#End Region

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region "Methods"
    Private Sub OpenSchedulerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenSchedulerToolStripMenuItem.Click
    End Sub

    Private Sub TreeView_MouseUp(sender As Object, e As MouseEventArgs) Handles TreeView.MouseUp
    End Sub

    Private Sub PeriodicTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PeriodicTableToolStripMenuItem.Click
        frmPeriodicTable1.Show()

    End Sub

    ''' <summary>
    ''' Builds a paired-assay query from the clicked node's path split on backslashes by fParse.
    ''' Field 5 picks the duplicate kind; the remaining fields give the duplicate type and assay
    ''' column. The query and column indexes go to a new sfPrecisionGraph child window. If field 5
    ''' matches neither kind, the graph still opens with an empty query, title "Title" and columns
    ''' 0.
    ''' </summary>
    Private Sub PrecisionGraphToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrecisionGraphToolStripMenuItem.Click
        Try
            Dim ChartTitle As String
            Dim SQLStr As String
            Dim XElement As Integer
            Dim YElement As Integer
            ChartTitle = "Title"
            SQLStr = ""
            ' Submitted duplicates self-join AssayResults: the AssayResults alias is the duplicate
            ' sample and AssayResults_1 the original, both of type RESULT1. Path field 6 is the
            ' duplicate type and field 7 the assay column. Single quotes in the project and type
            ' are doubled so they stay inside the SQL literals.
            If fParse(ClickedNode.FullPath, 5, "\") = "Submitted Duplicates" Then
                SQLStr = "SELECT SubmittedDuplicates.DuplicateType," &
                         "AssayResults." & fPar(Globals.SampleNumberFieldName) & ", " &
                         "AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & ", " &
                         "AssayResults_1." & fPar(Globals.SampleNumberFieldName) & ", " &
                         "AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " " &
                         "FROM (SubmittedDuplicates INNER JOIN AssayResults AS " &
                         "AssayResults_1 ON (SubmittedDuplicates.Original_" & Globals.SampleNumberFieldName & "=AssayResults_1." &
                         fPar(Globals.SampleNumberFieldName) & ") AND " &
                         "(SubmittedDuplicates." & fPar(Globals.ProjectFieldName) & "=AssayResults_1." & fPar(Globals.ProjectFieldName) & ")) INNER JOIN AssayResults ON " &
                         "(SubmittedDuplicates.Duplicate_" & Globals.SampleNumberFieldName & "=AssayResults." & fPar(Globals.SampleNumberFieldName) & ") AND " &
                         "(SubmittedDuplicates." & fPar(Globals.ProjectFieldName) & "=AssayResults." & fPar(Globals.ProjectFieldName) & ") " &
                         "WHERE (((SubmittedDuplicates." & fPar(Globals.ProjectFieldName) & ")='" & Replace(Globals.CurrentProject, "'", "''") & "')) " &
                         "AND AssayResults.type = 'RESULT1' AND AssayResults_1.type = 'RESULT1' " &
                         "AND SubmittedDuplicates.DuplicateType = '" & Replace(fParse(ClickedNode.FullPath, 6, "\"), "'", "''") &
                         "' AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL " &
                         "AND AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL;"
                Debug.Print(SQLStr)
                ' Selected columns are 0 DuplicateType, 1 duplicate sample, 2 duplicate value, 3
                ' original sample, 4 original value. So X plots the duplicate value and Y the
                ' original value.
                XElement = 2
                YElement = 4
                Dim N as Integer = 3
                ChartTitle = "Submitted Duplicates Precision Plot - " & fParse(ClickedNode.FullPath, 6, "\") & " - " & fParse(ClickedNode.FullPath, 7, "\")
            End If
            ' Laboratory duplicates pair each Result1 row with the DUPLICATE1 row of the same
            ' sample number and project. Path field 6 is the assay column, and rows where either
            ' value is null are excluded.
            If fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Duplicates" Then
                SQLStr = "SELECT AssayResults." & fPar(Globals.SampleNumberFieldName) & ", " &
                         "AssayResults." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & ", " &
                         "AssayResults_1." & fPar(Globals.SampleNumberFieldName) & ", " &
                         "AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " " &
                         "FROM AssayResults AS AssayResults_1 INNER JOIN AssayResults " &
                         "ON (AssayResults_1." & fPar(Globals.SampleNumberFieldName) & " = AssayResults." & fPar(Globals.SampleNumberFieldName) & ") AND " &
                         "(AssayResults_1." & fPar(Globals.ProjectFieldName) & " = AssayResults." & fPar(Globals.ProjectFieldName) & ") " &
                         "WHERE (((AssayResults.Type)='Result1') AND ((AssayResults_1.Type)='DUPLICATE1')) " &
                         "AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " is not null " &
                         "AND AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " IS NOT NULL " &
                         "AND (AssayResults." & fPar(Globals.ProjectFieldName) & " ='" & Replace(Globals.CurrentProject, "'", "''") & "');"
                Debug.Print(SQLStr)
                Dim N as Integer = 0
                ' Columns here are 0 sample, 1 Result1 value, 2 sample, 3 DUPLICATE1 value. X is
                ' the original assay and Y the lab duplicate.
                XElement = 1
                YElement = 3
                N = 0
                ChartTitle = "Laboratory Duplicates Precision Plot - " & fParse(ClickedNode.FullPath, 6, "\")
            End If
            ' YCol takes a list so several series could be drawn; only one is supplied.
            Dim YElements As New List(Of Integer)
            YElements.Add(YElement)
            ' Show the Graph
            Dim frm As New sfPrecisionGraph
            ' Opened as an MDI child of frmVelneBex rather than as a free window.
            frm.MdiParent = frmVelneBex
            frm.SQLStr = SQLStr
            frm.XCol = XElement
            frm.YCol = YElements
            frm.ChartTitle = ChartTitle
            frm.Show()
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub


    ''' <summary>
    ''' Asks for a project, then a new name, then confirmation before calling RenameProject.
    ''' Afterwards it waits for the background queue to drain so RefreshTreeView shows the renamed
    ''' project.
    ''' </summary>
    Private Sub RenameProjectToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RenameProjectToolStripMenuItem1.Click
        Try
            ' Find the Project name 
            Dim nval As String
            Dim msg As String
            diaSelectProject.ShowDialog()
            If diaSelectProject.DialogResult = DialogResult.Cancel Then Exit Sub
            If diaSelectProject.DialogResult = DialogResult.OK Then
                ' OK overwrites the global current project, so later handlers default to the
                ' project just picked.
                Globals.CurrentProject = diaSelectProject.cboProject.Text
            End If
            nval = InputBox("Enter the new name for project : '" & Globals.CurrentProject & "'", "Rename " & Globals.CurrentProject, "New Project Name")
            msg = "Would you like to rename project : '" & Globals.CurrentProject & "' to '" & nval & "'?"
            If MsgBox(msg, MsgBoxStyle.OkCancel, "Rename Project") = MsgBoxResult.Ok Then ' Yes was clicked
                ' An empty reply (InputBox returns "" on cancel) or the untouched default text
                ' skips the rename, though the tree is still refreshed.
                If nval <> "" And nval <> "New Project Name" Then
                    RenameProject(Globals.CurrentProject, nval)
                End If
            End If
            ' Spins without yielding until every queued SQL statement has been processed; the
            ' refresh below depends on that finished state.
            Do While BackGroundSQL.SQLInQueue > 0
            Loop
            RefreshTreeView()
            Application.UseWaitCursor = False
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a field of the borehole table and passes each row's value to
    ''' RenameBorehole. Rows are read twice on one connection: the first pass only counts them to
    ''' size the progress bar, the second does the renames.
    ''' </summary>
    Private Sub CreateProjectsFromFieldToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateProjectsFromFieldToolStripMenuItem.Click
        Try
            Dim PrevValue As String
            Dim NtrVal As Integer
            Dim Cnt As Integer
            Dim SQLStr As String
            PrevValue = ""
            ' Find the field to create new project names from and which field values to ignore
            DiaSelectField.TableName = Globals.BoreholeTableName
            DiaSelectField.FieldName = Globals.ProjectFieldName
            ' Null field values are passed as "None", through NullSafeString, instead of as
            ' DBNull.
            DiaSelectField.NullValue = "None"
            DiaSelectField.ShowDialog()
            If DiaSelectField.DialogResult = DialogResult.Cancel Then Exit Sub
            If DiaSelectField.DialogResult = DialogResult.OK Then
                If MessageBox.Show(Me, "Would you like to create new project names based on the value in the " & DiaSelectField.FieldName & " field in the table " & DiaSelectField.TableName & "?", "Select Field", MessageBoxButtons.OKCancel) = MsgBoxResult.Ok Then
                    ToolStripProgressBar1.Visible = True
                    ToolStripStatusLabel1.Visible = False
                    Cnt = 0
                    WaitCursor()
                    ' Column order matters below: 0 is the project, 1 the borehole, 2 the chosen
                    ' field.
                    SQLStr = "SELECT " & fPar(Globals.ProjectFieldName) & "," & fPar(Globals.BoreholeFieldName) & "," & fPar(DiaSelectField.FieldName) & " FROM " & fPar(Globals.BoreholeTableName) & ";"
                    Dim Conn As New Globals.MyDBConnection
                    Using Conn.Connection
                        With Conn.Connection
                            With .CreateCommand
                                .CommandText = SQLStr
                                With .ExecuteReader
                                    Do While .Read
                                        Incr(Cnt)
                                        ' Maximum grows with the count so Value never exceeds it;
                                        ' 250 rows give Maximum ≥ 250 and Value 250.
                                        ToolStripProgressBar1.Maximum = Math.Max(ToolStripProgressBar1.Maximum, Cnt)
                                        ToolStripProgressBar1.Value = Cnt
                                    Loop
                                    ' The first reader is closed before the same connection opens
                                    ' the second reader on the same query.
                                    .Close()
                                End With
                            End With
                        End With
                        NtrVal = 0
                        With Conn.Connection
                            With .CreateCommand
                                .CommandText = SQLStr
                                With .ExecuteReader
                                    Do While .Read
                                        PrevValue = NullSafeString(.Item(2), DiaSelectField.NullValue)
                                        ' Passes the row's project and borehole, the field value
                                        ' (or "None"), and the borehole again with False. Every
                                        ' row is passed this way, including rows whose value
                                        ' equals their current project.
                                        RenameBorehole(.Item(0), .Item(1), PrevValue, .Item(1), False)
                                        ' Borehole Was Renamed
                                        Incr(NtrVal)
                                    Loop

                                End With
                            End With
                        End With
                        ' With every row handled NtrVal equals Cnt, so 250 of 250 sets Value to
                        ' CInt(1.0) = 1. The bar is reset to 0 and hidden straight after.
                        ToolStripProgressBar1.Value = CInt(NtrVal / Cnt)
                    End Using
                    ToolStripProgressBar1.Value = 0
                    ToolStripProgressBar1.Visible = False
                    ToolStripStatusLabel1.Visible = True

                    RefreshTreeView()
                    Application.UseWaitCursor = False
                End If

            End If

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on Timer1 to show the background queue. It shows a red "Processing Query n" while work
    ''' is queued and a green idle message otherwise.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Display a status on the queries being processed
        If BackGroundSQL.SQLInQueue > 0 Then
            ToolStripStatusLabel2.Text = "Processing Query " & BackGroundSQL.SQLInQueue
            ToolStripStatusLabel2.Invalidate()
            ToolStripStatusLabel2.ForeColor = Color.Red
        Else
            ToolStripStatusLabel2.Text = "No Pending Operations."
            ToolStripStatusLabel2.ForeColor = Color.Green
            Invalidate()
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Preloads the dialog with the current project and borehole. It stops if the dialog is
    ''' cancelled or either value comes back blank.
    ''' </summary>
    Private Sub CoreBoxImagesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CoreBoxImagesToolStripMenuItem.Click

        ' Import core tray images
        Dim diaPrjBh As New diaSelectProject_Borehole
        diaPrjBh.Project = Globals.CurrentProject
        diaPrjBh.Borehole = Globals.CurrentBorehole
        diaPrjBh.ShowDialog()

        ' Exit routine if dialog was cancelled
        If diaPrjBh.DialogResult = DialogResult.Cancel Then Exit Sub
        If diaPrjBh.Project = "" Or diaPrjBh.Borehole = "" Then Exit Sub
        ' Opened as its own taskbar window, not as an MDI child, so it can stay up independently
        ' of the explorer.
        Dim frm As New frmProcessCoreTray
        ' Set the project and borehole in the frmProcessCoreTray form
        frm.Project = diaPrjBh.Project
        frm.Borehole = diaPrjBh.Borehole
        ' Show the form in the taskbar
        frm.ShowInTaskbar = True
        ' Show the form
        frm.Show()
    End Sub

    ''' <summary>
    ''' The project dialog's result is not tested. Only cancelling or aborting the folder browser
    ''' stops the export, which then uses whatever diaSelectProject.Project holds.
    ''' </summary>
    Private Sub CSVToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CSVToolStripMenuItem1.Click

        'Select the project
        diaSelectProject.Text = "Select Project to Export"
        diaSelectProject.Project = Globals.CurrentProject
        diaSelectProject.ShowDialog()
        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.Description = "Select the folder to export to."
        Dim ResFolder As String

        Dim dRes As DialogResult = FolderBrowserDialog1.ShowDialog()
        If dRes = DialogResult.Cancel Or dRes = DialogResult.Abort Then
            Exit Sub
        Else
            ResFolder = FolderBrowserDialog1.SelectedPath
        End If

        ' Do the export
        ExportProjectToFolderCSV(diaSelectProject.Project, ResFolder)

    End Sub

    ''' <summary>
    ''' Same flow as the CSV export, writing XLS files instead.
    ''' </summary>
    Private Sub XLSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles XLSToolStripMenuItem.Click

        'Select the project
        diaSelectProject.Text = "Select Project to Export"
        diaSelectProject.Project = Globals.CurrentProject
        diaSelectProject.ShowDialog()
        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.Description = "Select the folder to export to."
        Dim ResFolder As String

        Dim dRes As DialogResult = FolderBrowserDialog1.ShowDialog()
        If dRes = DialogResult.Cancel Or dRes = DialogResult.Abort Then
            Exit Sub
        Else
            ResFolder = FolderBrowserDialog1.SelectedPath
        End If

        ' Do the export
        ExportProjectToFolderXLS(diaSelectProject.Project, ResFolder)
    End Sub


    ''' <summary>
    ''' Same flow as the CSV export, writing XLSX files instead.
    ''' </summary>
    Private Sub XLSXToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles XLSXToolStripMenuItem.Click
        'Select the project
        diaSelectProject.Text = "Select Project to Export"
        diaSelectProject.Project = Globals.CurrentProject
        diaSelectProject.ShowDialog()
        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.Description = "Select the folder to export to."
        Dim ResFolder As String

        Dim dRes As DialogResult = FolderBrowserDialog1.ShowDialog()
        If dRes = DialogResult.Cancel Or dRes = DialogResult.Abort Then
            Exit Sub
        Else
            ResFolder = FolderBrowserDialog1.SelectedPath
        End If
        ' Do the export
        ExportProjectToFolderXLSX(diaSelectProject.Project, ResFolder)
    End Sub

    ''' <summary>
    ''' Holds the form open until the background queue is empty. It posts wait messages through
    ''' HelpMessage on every loop pass, then "Complete".
    ''' </summary>
    Private Sub DatabaseExplorer_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        If BackGroundSQL.SQLInQueue <> 0 Then
            Do While BackGroundSQL.SQLInQueue > 0
                HelpMessage("Processing outstanding queries.....")
                HelpMessage("Please wait.....")
            Loop
            HelpMessage("Complete")
        End If
    End Sub

    Private Sub ValidateDatabaseToolStripMenuItem_MouseHover(sender As Object, e As EventArgs) Handles ValidateDatabaseToolStripMenuItem.MouseHover
    End Sub


    ''' <summary>
    ''' Shows the matching help topic as soon as the pointer enters the menu item.
    ''' </summary>
    Private Sub UpdateMaxDepthFieldToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles UpdateMaxDepthFieldToolStripMenuItem.MouseEnter
        ShowHelpTopic("Update Max Depth")
    End Sub

#End Region

End Class
