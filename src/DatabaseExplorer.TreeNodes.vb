' Fills tree nodes from database queries and handles the context-menu actions for project,
' borehole and layout nodes on the explorer form. The menu handlers take the project and borehole
' names from the clicked node's FullPath, by position 3 and 5 with a backslash separator, and pass
' them to delete, rename, validate or log-viewer code. Each method that reads data creates its own
' MyDBConnection and releases it before returning. Viewer and import windows open as MDI children
' of frmVelneBex, so they show inside the main window.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports System.Threading.Thread
Imports System.Data
Imports System.Runtime.InteropServices
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Drawing.Drawing2D

Imports MySql.Data.MySqlClient
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

#Region " Standard Context Menu"

    ''' <summary>
    ''' Replaces the node's children with one child per distinct Batch value in AssayResults for the
    ''' given project; GROUP BY gives each batch once, and a null batch shows as "Unknown", used as
    ''' both key and text.
    ''' </summary>
    Private Sub AddAssayBatchesToNode(ThisNode As TreeNode, projectname As String)

        ThisNode.Nodes.Clear()

        Dim tmpSQL As String
        Dim BatchNode As TreeNode

        Dim cn = New MyDBConnection()
        Using cm = cn.Connection

            tmpSQL = "SELECT AssayResults.Batch" &
            " FROM AssayResults" &
            " WHERE AssayResults." & fPar(ProjectFieldName) & "=" & GeneralFunctions.NumberString(projectname) &
            " GROUP BY AssayResults.Batch;"

            Dim MyRDR = cn.Connection.CreateCommand()
            MyRDR.CommandText = tmpSQL
            Dim PrjsRDR = MyRDR.ExecuteReader()
            Do While PrjsRDR.Read()
                BatchNode = ThisNode.Nodes.Add(NullSafeString(PrjsRDR(0), "Unknown"), NullSafeString(PrjsRDR(0), "Unknown"))
                BatchNode.ImageIndex = 0
                BatchNode.SelectedImageIndex = 1
            Loop
            PrjsRDR.Close()
            MyRDR.Dispose()
        End Using
        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Adds one child per entry in TableTypes and picks an icon from the table type or name;
    ''' AllTables False gives the short list that leaves out logging, standards, batch, Surpac and
    ''' unknown tables.
    ''' </summary>
    Private Sub AddTablesToNode(ThisNode As TreeNode, ClearChildren As Boolean, AllTables As Boolean)
        Dim TableNode As TreeNode

        Try
            WaitCursor()

            ' GetNodeCount(True) counts descendants at every level, so a node that already holds
            ' two or more is left as it is; for example, 3 existing children gives 3 and nothing
            ' is rebuilt.
            Dim TotalNodeCount As Integer = ThisNode.GetNodeCount(True)

            If TotalNodeCount > 1 Then
            Else

                ' With ClearChildren False and one child already present, the table nodes are
                ' added after that child.
                If ClearChildren Then ThisNode.Nodes.Clear()

                For Each TT In TableTypes

                    ' System tables are left out in both the short and the full list.
                    If TT.TableType = "System" Then
                        Continue For
                    End If


                    ' ---------- Get only A - List of Tables -----------
                    If AllTables = False Then
                        If TT.TableType = "LoggingCodes" Then Continue For
                        If TT.TableType = "Sections" Then Continue For
                        If TT.TableType = "Standards" Then Continue For
                        If TT.TableType = "SubmittedBatches" Then Continue For
                        If TT.TableType = "SubmittedBatchesDetail" Then Continue For
                        If TT.TableType = "Surpac" Then Continue For
                        If TT.TableType = "Unknown" Then Continue For
                    End If

                    TableNode = ThisNode.Nodes.Add(TT.TableName, TT.TableName)

                    ' Branch order matters: a table of type Interval gets icon 3 even if its name
                    ' matches BoreholeTableName, and name tests ignore case through UCase.
                    If TT.TableType = "Interval" Then
                        TableNode.ImageIndex = 3
                        TableNode.SelectedImageIndex = 1
                    ElseIf UCase(TT.TableName) = UCase(BoreholeTableName) Then
                        TableNode.ImageIndex = 4
                        TableNode.SelectedImageIndex = 1
                    ElseIf TT.TableType = "Point Depth" Then
                        TableNode.ImageIndex = 9
                        TableNode.SelectedImageIndex = 1
                    ElseIf TT.TableType = "Survey" Then
                        TableNode.ImageIndex = 9
                        TableNode.SelectedImageIndex = 1
                    ElseIf TT.TableType = "Time" Then
                        TableNode.ImageIndex = 28
                        TableNode.SelectedImageIndex = 1
                    ElseIf UCase(TT.TableName) = UCase("Documents") Then
                        TableNode.ImageIndex = 11
                        TableNode.SelectedImageIndex = 11
                    Else
                        TableNode.ImageIndex = 2
                        TableNode.SelectedImageIndex = 1
                    End If

                Next

                ThisNode.Expand()

                DefaultCursor1()

            End If

        Catch ex As Exception
            DefaultCursor1()
            FormatError(ex, "", False, 0)
            Exit Sub
        End Try

    End Sub

    Private Sub DeleteProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteProjectToolStripMenuItem.Click

        ' Removes the tree node only when DeleteProject reports that every table was cleared.
        If DeleteProject(fParse(ClickedNode.FullPath, 3, "\")) Then
            ClickedNode.Remove()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms three times and every delete succeeds; read-only
    ''' connections get a message and return False.
    ''' </summary>
    Private Function DeleteProject(ProjectName As String) As Boolean

        Dim cn = New MyDBConnection()

        If cn.DBReadOnly Then
            MsgBox("Insufficient permissions to perform this action.", MsgBoxStyle.Critical)
        Else

            DeleteProject = False

            Dim res = MsgBox("Warning : This function will delete ALL data from this project and is not reversible!" & vbCr & "Consider making a backup before performing this action!", CType(vbCritical + vbOKCancel, MsgBoxStyle))
            If res = MsgBoxResult.Cancel Then Return False

            res = MsgBox("Are you sure?", CType(vbCritical + vbOKCancel, MsgBoxStyle))
            If res = MsgBoxResult.Cancel Then Return False

            res = MsgBox("Very sure?", CType(vbCritical + vbOKCancel, MsgBoxStyle))
            If res = MsgBoxResult.Cancel Then Return False

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' MsgBoxResult.Ok has the value 1, and reaching here means all three boxes returned
            ' OK, so this branch always runs.
            If res = 1 Then
                DeleteProject = True
                For Each RW As DataRow In CurrentDatabaseTablesSchema.Rows
                    Dim MyLeft As String
                    ' Column 2 of each schema row is used as the table name; names starting with
                    ' MSYS in any case are skipped.
                    MyLeft = UCase(VB.Left(RW(2), 4))
                    If MyLeft <> "MSYS" Then
                        Try
                            ' Single quotes in the project name are doubled, so a name like
                            ' O'Brien becomes 'O''Brien' in the WHERE clause.
                            Dim sql As String = "DELETE " & fPar(RW(2)) & "." & fPar(ProjectFieldName) & "  FROM " & fPar(RW(2)) & " WHERE " & fPar(RW(2)) & "." & fPar(ProjectFieldName) & "='" & Replace(ProjectName, "'", "''") & "' ;"
                            If CurrentDBType = "SQL Server" Or CurrentDBType = "MySQL" Then
                                ' SQL Server and MySQL do not accept the "DELETE table.column FROM table"
                                ' form used above, so they get the plain "DELETE FROM table WHERE" form.
                                sql = "DELETE FROM " & fPar(RW(2)) & " WHERE " & fPar(RW(2)) & "." & fPar(ProjectFieldName) & "='" & Replace(ProjectName, "'", "''") & "' ;"
                            End If
                            ' Each table is deleted on its own with no shared transaction. A
                            ' failure on one table is reported and the loop goes on, so some tables
                            ' may keep rows for the project.
                            If CheckIfFieldExists(RW(2), ProjectFieldName) AndAlso Not ExecuteSQL(sql, True, False, Nothing, Nothing) Then DeleteProject = False
                        Catch ex As Exception
                            ' An exception on one table marks the whole deletion as failed but
                            ' does not stop the remaining tables.
                            DeleteProject = False
                            FormatError(ex, "", False, 0)
                        End Try
                    End If
                Next
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default


            If DeleteProject Then
                res = MsgBox("Project " & ProjectName & " successfully deleted.", CType(vbInformation + vbOKOnly, MsgBoxStyle))
            Else
                MsgBox("Project " & ProjectName & " was not fully deleted. Some tables may still hold its data.", MsgBoxStyle.Critical)
            End If

        End If

    End Function

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click, tsmiDeleteBorehole.Click
        ' Passes the project (position 3) and borehole (position 5) from the node path, and
        ' removes the node only when DeleteBorehole returns True.
        If DeleteBorehole(fParse(ClickedNode.FullPath, 3, "\"), fParse(ClickedNode.FullPath, 5, "\"), True) Then
            ClickedNode.Remove()
        End If
    End Sub

    Private Sub ValidateProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValidateProjectToolStripMenuItem.Click
        ' Validates every borehole of CurrentProject by passing "*" as the borehole, in a
        ' non-modal window.
        frmValidation.Project = CurrentProject
        frmValidation.Borehole = "*"
        frmValidation.Show()
    End Sub

    Private Sub ValidateBoreholeToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ValidateBoreholeToolStripMenuItem.Click
        ' ErrorFlag is reset before the modal dialog and read after it closes, so its value after
        ' validation chooses the icon: 7 when set, 5 otherwise.
        ErrorFlag = False
        frmValidation.Project = fParse(ClickedNode.FullPath, 3, "\")
        frmValidation.Borehole = fParse(ClickedNode.FullPath, 5, "\")
        frmValidation.ShowDialog()
        If ErrorFlag = True Then
            ClickedNode.ImageIndex = 7
            ClickedNode.SelectedImageIndex = 1
        Else
            ClickedNode.ImageIndex = 5
            ClickedNode.SelectedImageIndex = 1
        End If
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click, stmiRenameBorehole.Click

        Dim NewProject As String
        Dim NewBorehole As String
        Dim p As String
        Dim b As String

        p = fParse(ClickedNode.FullPath, 3, "\")
        b = fParse(ClickedNode.FullPath, 5, "\")

        ' InputBox returns an empty string on Cancel, so cancelling either prompt skips the
        ' rename.
        NewProject = InputBox("Enter the new project name", "Rename Borehole", p)
        NewBorehole = InputBox("Enter the new borehole name", "Rename Borehole", b)

        If NewProject <> "" And NewBorehole <> "" Then
            RenameBorehole(p, b, NewProject, NewBorehole, False)
            ' The tree is rebuilt after the rename so the borehole appears under its new name, and
            ' FindBorehole then selects it.
            RefreshTreeView()
            FindBorehole(NewBorehole, True)
        End If

    End Sub

    Private Sub FixedLengthToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click

        ' Position 7 of the path is the layout name; the "Create New" entry has no file behind it,
        ' so it is neither deleted nor removed from the tree.
        If fParse(ClickedNode.FullPath, 7, "\") <> "Create New" Then
            ' The layout file is VGFileFolder plus the layout name with a .BHLog extension.
            DeleteFile(VGFileFolder & "\" & fParse(ClickedNode.FullPath, 7, "\") & ".BHLog", True)
            ClickedNode.Remove()
        End If

    End Sub

    Private Sub CreateNewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateNewToolStripMenuItem.Click
        ' Opens a log viewer for the clicked borehole with FormatFile set to "Create New", so no
        ' saved layout is named.
        Dim tmpBorehole As New BoreholeLogViewer

        tmpBorehole.MdiParent = frmVelneBex
        tmpBorehole.Project = fParse(ClickedNode.FullPath, 3, "\")
        tmpBorehole.Borehole = fParse(ClickedNode.FullPath, 5, "\")
        tmpBorehole.FormatFile = "Create New"
        tmpBorehole.Show()
    End Sub

#End Region


    ''' <summary>
    ''' Reads each distinct borehole name from ValidationErrors and passes it with the value 5 to
    ''' InvalidateBorehole; it does nothing when the tree has no nodes, and errors go to
    ''' FormatError.
    ''' </summary>
    Public Sub FlagInvalidBoreholes()

        If TreeView.Nodes.Count > 0 Then

            Try

                Dim tmpSQL As String

                Dim cn = New MyDBConnection()
                Using cm = cn.Connection
                    tmpSQL = "SELECT ValidationErrors." & fPar(BoreholeFieldName) & " FROM ValidationErrors " &
                         " GROUP BY ValidationErrors." & fPar(BoreholeFieldName) & " ;"

                    Dim MyRDR = cn.Connection.CreateCommand()
                    Dim MyUpdateCmd = cn.Connection.CreateCommand()
                    MyRDR.CommandText = tmpSQL
                    Dim DBRDR = MyRDR.ExecuteReader()
                    Dim BoreholeName As String
                    Do While DBRDR.Read()

                        BoreholeName = DBRDR(0)

                        InvalidateBorehole(BoreholeName, 5)

                    Loop
                    DBRDR.Close()

                End Using

            Catch ex As Exception
                FormatError(ex, "", False, 0)
            End Try

        End If

    End Sub

    Private Sub VAlidationErrorsTableToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Calls CreateValidationTable with True, then rebuilds the tree so it reflects the change.
        CreateValidationTable(True)
        RefreshTreeView()
    End Sub

    Private Sub PrintBoreholeLogsFromListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintBoreholeLogsFromListToolStripMenuItem.Click


        Try

            With OpenFileDialog1
                .Multiselect = False
                .Title = "Print Borehole Logs From a List File .csv"
                .Filter = "Comma Separated Value File (*.csv)|*.csv"
                .ValidateNames = True
                .DefaultExt = "*.csv"
                .FileName = ""
                .ShowDialog()
            End With

            ' A cancelled dialog leaves FileName empty, so nothing is printed, but "Done" is still
            ' shown.
            If OpenFileDialog1.FileName = "" Then
            Else

                Dim s As String
                s = OpenFileDialog1.FileName

                Dim b As Object
                ' The CSV file is read into a two-dimensional array indexed as (row, column).
                b = ReadCSVIntoArray(s, 0)

                Dim Cntr As Integer
                ' The loop starts at 1, so row 0 of the array is not printed, and stops before the
                ' empty last row that ReadCSVIntoArray leaves. Columns 1 to 4 hold project,
                ' borehole, layout file and scale.
                For Cntr = 1 To UBound(b) - 1
                    Dim tmpBorehole As New BoreholeLogViewer

                    tmpBorehole.MdiParent = frmVelneBex
                    tmpBorehole.Project = b(Cntr, 1)
                    tmpBorehole.Borehole = b(Cntr, 2)
                    tmpBorehole.FormatFile = b(Cntr, 3)
                    tmpBorehole.cboScale.Text = b(Cntr, 4)
                    tmpBorehole.Show()

                    ' Scale is set again after Show, so any value the form sets while loading is
                    ' overwritten before PrintLog runs.
                    tmpBorehole.cboScale.Text = b(Cntr, 4)
                    tmpBorehole.PrintLog()
                    tmpBorehole.Close()
                    HelpMessage("Done " & b(Cntr, 2))
                    ' The status bar shows "Done" and the borehole name, with a Wait(10) pause
                    ' between the two messages and before the next log is opened.
                    Wait(10)
                    HelpMessage(b(Cntr, 2))

                Next

            End If

            HelpMessage("Done")


        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try


    End Sub

    Private Sub AssayResultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssayResultsToolStripMenuItem.Click

        With OpenFileDialog1
            .Multiselect = False
            .Title = "Import data from Laboratory Results File"
            .Filter = "All Spreadsheet Files|*.xlsx;*.xls;*.csv|Comma Separated Value File (*.csv)|*.csv|Microsoft Excel File (*.xls)|*.xls|Microsoft Excel File (*.xlsx)|*.xlsx"
            .ValidateNames = True
            .DefaultExt = ""
            .FileName = ""
            .ShowDialog()
        End With

        If OpenFileDialog1.FileName = "" Then
            Exit Sub
        Else
            ' The path is set on frmLabImportDataGrid.LimsFile before any instance exists, so code
            ' that runs while the new form loads can read it.
            frmLabImportDataGrid.LimsFile = OpenFileDialog1.FileName
        End If

        Dim tmpAssays As New frmLabImportDataGrid()
        tmpAssays.MdiParent = frmVelneBex
        tmpAssays.Show()
        ' LIMSFileName is set only after Show, so the new form's load code cannot see this value.
        tmpAssays.LIMSFileName = OpenFileDialog1.FileName

    End Sub

    Private Sub BoreholeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        AddBorehole()
    End Sub

    ''' <summary>
    ''' Clears the node and adds one child per row of SQLStr, using the first column as both key and
    ''' text; a null value shows as "Null" and every child gets the given icons.
    ''' </summary>
    Private Sub AddThingsToNode(ByVal ThisNode As TreeNode, SQLStr As String, ImageIndex As Integer, SelectedImageIndex As Integer)

        ' Any exception is swallowed without a message, so a failed query leaves the node with the
        ' children added before the failure, or none.
        Try
            Dim tmpBHProjects As TreeNode
            ThisNode.Nodes.Clear()
            Dim prj As String
            Dim cn = New MyDBConnection()
            ' The reader is not closed here; the Using block closes the connection that serves it.
            Using cm = cn.Connection
                Dim MyRDR = cn.Connection.CreateCommand()
                MyRDR.CommandText = SQLStr
                Dim PrjsRDR = MyRDR.ExecuteReader()
                Do While PrjsRDR.Read()
                    prj = NullSafeString(PrjsRDR(0), "Null")
                    tmpBHProjects = ThisNode.Nodes.Add(prj, prj, ImageIndex, SelectedImageIndex)
                Loop
            End Using
        Catch ex As Exception
        End Try
    End Sub

#Region "Toolbar"

#End Region

End Class
