' Routes double-clicks in the database explorer's tree view to the right window, judged by the
' text of each node's full path segments. It opens a data grid, a borehole log viewer or a
' document, and each grid gets a SQL query filtered by project and often by borehole. The
' double-click handler first calls FigureCurrents with the selected node's full path, then reads
' NodePath entries and the Current* values by position. Context-menu handlers in the same class
' add a borehole, hide or unhide tables through the database definition INI file, run borehole
' validation checks and rebuild the tree. LastBHLogClicked is the only state this code carries
' from one double-click to the next.
Imports VelneBex.ErrorHandling
Imports VelneBex.DatabaseFunctions
Imports VelneBex.GeneralFunctions
Imports VelneBex.ModValidation

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Remembers the most recently opened graphical log format, so that double-clicking the
    ''' Graphical Log folder itself can reopen that format. It starts as Nothing, and VB string
    ''' comparison treats Nothing as equal to "", so the folder-level branch stays inactive until a
    ''' format node has been double-clicked.
    ''' </summary>
    Dim LastBHLogClicked As String
    Dim NodePath As New List(Of String)

    ''' <summary>
    ''' The If/ElseIf branches are tested from top to bottom and only the first match runs, so a
    ''' path that fits several tests is handled by the earliest one. VB's And and Or do not
    ''' short-circuit, so every NodePath index in a condition is read even when an earlier operand
    ''' is already False. An index past the list's end throws ArgumentOutOfRangeException, which
    ''' lands in the Catch below.
    ''' </summary>
    Private Sub TreeView_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView.NodeMouseDoubleClick
        Try
            WaitCursor()
            Dim CurrentNode As TreeNode = TreeView.SelectedNode
            If Not IsNothing(CurrentNode) Then

                'Figure out what type of database object is selected
                Dim NodeText As String = CurrentNode.FullPath
                Dim sqlstring As String
                ' This call must come before any NodePath read in the branches below.
                FigureCurrents(NodeText)

                ' Excluding "Standards - Accepted Values" here lets that node fall through to its
                ' own branch further down, which lists the Standards table for all projects.
                If (NodePath(4) = "Assay Quality Control") And (NodePath(5) <> "") And (NodePath(5) <> "Standards - Accepted Values") Then
                    Dim frmSample As New frmDataGrid
                    frmSample.MdiParent = frmVelneBex
                    ' The grid shows the rows of the table named at position 5 that belong to the
                    ' project named at position 3. For example, a table "Blanks" under project
                    ' "P1" is filtered to rows whose project field equals 'P1'.
                    frmSample.SQLstring = "SELECT * FROM " & fPar(NodePath(5))
                    frmSample.SQLstring = frmSample.SQLstring & " WHERE " & fPar(NodePath(5)) & "." & fPar(ProjectFieldName) & " = '" & SqlQuoted(NodePath(3)) & "';"
                    frmSample.Project = CurrentProject
                    frmSample.BaseTable = NodePath(5)
                    frmSample.Show()
                ElseIf (NodePath(2) = "Tables") And (NodePath(3) <> "") Then
                    Dim frmTable As New frmDataGrid
                    frmTable.MdiParent = frmVelneBex
                    frmTable.SQLstring = "SELECT * FROM " & fPar(NodePath(3))
                    frmTable.BaseTable = NodePath(3)
                    frmTable.Text = NodePath(3)
                    frmTable.Show()
                    frmTable.BaseTable = NodePath(3)
                ElseIf (NodePath(4) = "Boreholes") And (NodePath(6) = "Datasheets") And (NodePath(7) <> "") Then
                    Dim frmDatasheet As New frmDataGrid
                    frmDatasheet.MdiParent = frmVelneBex
                    ' Interval tables get an extra ORDER BY on the depth-from field so that rows
                    ' appear down-hole. Other tables are left in the database's natural order.
                    If IsIntervalTable(NodePath(7)) = False Then
                        sqlstring = "SELECT * FROM " & fPar(NodePath(7)) & " WHERE " & fPar(NodePath(7)) & "." & fPar(BoreholeFieldName) & " = '" & SqlQuoted(NodePath(5)) & "' AND " & fPar(NodePath(7)) & "." & fPar(ProjectFieldName) & " = '" & SqlQuoted(NodePath(3)) & "'"
                    Else
                        sqlstring = "SELECT * FROM " & fPar(NodePath(7)) & " WHERE " & fPar(NodePath(7)) & "." & fPar(BoreholeFieldName) & " = '" & SqlQuoted(NodePath(5)) & "' AND " & fPar(NodePath(7)) & "." & fPar(ProjectFieldName) & " = '" & SqlQuoted(NodePath(3)) & "' ORDER BY " & fPar(DepthFromFieldName) & ""
                    End If
                    Dim frmDatasheet2 As New frmDataGrid
                    frmDatasheet2.MdiParent = frmVelneBex
                    frmDatasheet2.SQLstring = sqlstring
                    frmDatasheet2.DataCaptureMode = True
                    frmDatasheet2.Borehole = NodePath(5)
                    frmDatasheet2.Project = NodePath(3)
                    frmDatasheet2.BaseTable = NodePath(7)
                    frmDatasheet2.Show()
                ElseIf (NodePath(4) = "Boreholes") And (NodePath(6) = "Validation Errors") Then
                    Dim frmValidationErrors As New frmDataGrid
                    frmValidationErrors.MdiParent = frmVelneBex
                    frmValidationErrors.SQLstring = "SELECT * FROM ValidationErrors WHERE ValidationErrors." & fPar(BoreholeFieldName) & " = '" & SqlQuoted(NodePath(5)) & "' AND ValidationErrors." & fPar(ProjectFieldName) & " = '" & SqlQuoted(NodePath(3)) & "'"
                    frmValidationErrors.Text = NodePath(5) & " " & NodePath(8)
                    frmValidationErrors.ViewOnly = True
                    frmValidationErrors.BaseTable = NodePath(6)
                    frmValidationErrors.Show()
                ElseIf (NodePath(4) = "Boreholes") And (NodePath(6) = "Graphical Log") And (NodePath(7) <> "") Then
                    Dim frmBHLogFormat As New BoreholeLogViewer
                    frmBHLogFormat.MdiParent = frmVelneBex
                    frmBHLogFormat.Project = CurrentProject
                    frmBHLogFormat.Borehole = NodePath(5)
                    frmBHLogFormat.FormatFile = NodePath(7)
                    LastBHLogClicked = NodePath(7)
                    frmBHLogFormat.Show()
                ElseIf (NodePath(4) = "Boreholes") And (NodePath(6) = "Graphical Log") And (NodePath(7) = "") And (LastBHLogClicked <> "") Then
                    Dim frmBHLogFormat As New BoreholeLogViewer
                    frmBHLogFormat.MdiParent = frmVelneBex
                    frmBHLogFormat.Project = CurrentProject
                    frmBHLogFormat.Borehole = NodePath(5)
                    frmBHLogFormat.FormatFile = LastBHLogClicked
                    frmBHLogFormat.Show()
                ElseIf (fParse(ClickedNode.FullPath, 5, "\") = "Batches Submitted") And (NodePath(6) <> "") And (fParse(ClickedNode.FullPath, 7, "\") <> "Detail") Then
                    Dim frmDatasheet2 As New frmDataGrid
                    frmDatasheet2.Project = CurrentProject
                    frmDatasheet2.Batch = CurrentBatch
                    frmDatasheet2.MdiParent = frmVelneBex
                    frmDatasheet2.SQLstring = "SELECT * FROM SubmittedBatches WHERE SubmittedBatches.Batch = '" & SqlQuoted(CurrentBatch) & "' AND SubmittedBatches." & fPar(ProjectFieldName) & " = '" & SqlQuoted(CurrentProject) & "'"
                    frmDatasheet2.Text = CurrentProject & " : Batch " & CurrentBatch
                    frmDatasheet2.ViewOnly = False
                    frmDatasheet2.Show()
                ElseIf (fParse(ClickedNode.FullPath, 5, "\") = "Batches Submitted") And (NodePath(6) <> "") And (fParse(ClickedNode.FullPath, 7, "\") = "Detail") Then
                    Dim frmDatasheet2 As New frmDataGrid
                    frmDatasheet2.MdiParent = frmVelneBex
                    frmDatasheet2.Project = CurrentProject
                    frmDatasheet2.Batch = CurrentBatch
                    frmDatasheet2.SQLstring = "SELECT * FROM SubmittedBatchesDetail WHERE SubmittedBatchesDetail.Batch = '" & SqlQuoted(CurrentBatch) & "' AND SubmittedBatchesDetail." & fPar(ProjectFieldName) & " = '" & SqlQuoted(CurrentProject) & "'"
                    frmDatasheet2.Text = CurrentProject & " : Batch Detail " & CurrentBatch
                    frmDatasheet2.ViewOnly = False
                    frmDatasheet2.Show()

                ElseIf (NodePath(6) = "Documents") And (fParse(ClickedNode.FullPath, 7, "\") <> "") Then
                    ' The documents context menu is attached to the tree before the document
                    ' opens, so a right-click that follows offers the document actions.
                    TreeView.ContextMenuStrip = cmsDocuments
                    OpenAndDisplayDocument(CurrentProject, CurrentBorehole, CurrentDocument)
                ElseIf (fParse(ClickedNode.FullPath, 4, "\") = "Documents") And (fParse(ClickedNode.FullPath, 5, "\") <> "") Then
                    TreeView.ContextMenuStrip = cmsDocuments
                    OpenAndDisplayDocument(CurrentProject, CurrentProject, CurrentDocument)
                ElseIf (fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Result Files") And (NodePath(6) <> "") Then
                    TreeView.ContextMenuStrip = cmsDocuments
                    ' Laboratory result files are opened from the node's Tag, not from a path
                    ' segment.
                    OpenDocument(ClickedNode.Tag)
                ElseIf (fParse(ClickedNode.FullPath, 5, "\") = "Standards - Accepted Values") Then
                    Dim frmAQCSamples As New frmDataGrid
                    frmAQCSamples.MdiParent = frmVelneBex
                    frmAQCSamples.Project = CurrentProject
                    frmAQCSamples.SQLstring = "SELECT * FROM Standards"
                    frmAQCSamples.Text = "Standards - Accepted Values"
                    frmAQCSamples.ViewOnly = False
                    frmAQCSamples.Show()
                ElseIf fParse(ClickedNode.FullPath, 5, "\") = "Submitted Duplicates" And Not (NodePath(6) = "") Then
                    ' The query joins SubmittedDuplicates to AssayResults twice: alias
                    ' AssayResults_1 on the Original_ sample number, and AssayResults on the
                    ' Duplicate_ sample number. Both joins also match on project. Only RESULT1
                    ' rows are kept on either side, so each output row pairs an original result
                    ' with its duplicate for the current project.
                    sqlstring = "SELECT SubmittedDuplicates.DuplicateType, AssayResults_1.*, AssayResults.* FROM (SubmittedDuplicates INNER JOIN AssayResults AS AssayResults_1 ON (SubmittedDuplicates.Original_" & fPar(SampleNumberFieldName) & "=AssayResults_1." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults_1.Project)) INNER JOIN AssayResults ON (SubmittedDuplicates.Duplicate_" & fPar(SampleNumberFieldName) & "=AssayResults." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults." & fPar(ProjectFieldName) & ") WHERE (((SubmittedDuplicates." & fPar(ProjectFieldName) & ")='" & SqlQuoted(CurrentProject) & "')) AND AssayResults.type = 'RESULT1' AND AssayResults_1.type = 'RESULT1'"
                    ShowDatasheet(sqlstring, "Submitted Control " & NodePath(6), True)
                ElseIf (NodePath(2) = "Projects") And (NodePath(4) = "Borehole Datasheets") And (NodePath(5) <> "") Or (NodePath(2) = "Projects") And (NodePath(4) = "Sampling Datasheets") And (NodePath(5) <> "") Then
                    Dim frmDatasheet As New frmDataGrid
                    frmDatasheet.MdiParent = frmVelneBex
                    If IsIntervalTable(NodePath(7)) = False Then
                        sqlstring = "SELECT * FROM " & fPar(NodePath(5)) & " WHERE  " & fPar(NodePath(5)) & "." & fPar(ProjectFieldName) & " = '" & SqlQuoted(NodePath(3)) & "'"
                    Else
                        sqlstring = "SELECT * FROM " & fPar(NodePath(5)) & " WHERE  " & fPar(NodePath(5)) & "." & fPar(ProjectFieldName) & " = '" & SqlQuoted(NodePath(3)) & "' ORDER BY " & fPar(DepthFromFieldName) & ";"
                    End If
                    frmDatasheet.SQLstring = sqlstring
                    frmDatasheet.Text = NodePath(3) & " " & NodePath(5)
                    frmDatasheet.DataCaptureMode = True
                    frmDatasheet.Project = NodePath(3)
                    frmDatasheet.BaseTable = NodePath(5)
                    frmDatasheet.Show()
                Else
                    If (NodePath(6) = "Samples") And (fParse(ClickedNode.FullPath, 4, "\") = "Boreholes") And (fParse(ClickedNode.FullPath, 7, "\") <> "") Then
                        ' The borehole and sample number here come from positions 5 and 7 of
                        ' ClickedNode's path, not from NodePath.
                        sqlstring = "SELECT * FROM " & fPar(AnalysisTable) & " WHERE " & fPar(AnalysisTable) & "." & fPar(ProjectFieldName) & " = '" & SqlQuoted(CurrentProject) & "'  AND " & fPar(AnalysisTable) & "." & fPar(BoreholeFieldName) & "='" & SqlQuoted(fParse(ClickedNode.FullPath, 5, "\")) & "' AND " & fPar(AnalysisTable) & "." & fPar(SampleNumberFieldName) & "='" & SqlQuoted(fParse(ClickedNode.FullPath, 7, "\")) & "';"
                        Dim frmSample As New frmDataGrid
                        frmSample.MdiParent = frmVelneBex
                        frmSample.SQLstring = sqlstring
                        frmSample.Text = NodePath(3) & " " & NodePath(5) & " " & fParse(ClickedNode.FullPath, 5, "\")
                        frmSample.DataCaptureMode = True
                        frmSample.Project = NodePath(3)
                        frmSample.BaseTable = AnalysisTable
                        frmSample.Show()
                    End If
                    If (NodePath(6) = "Composites") And (fParse(ClickedNode.FullPath, 4, "\") = "Boreholes") And (fParse(ClickedNode.FullPath, 7, "\") <> "") Then
                        ' Composite rows are matched on CompositeField against position 7, and the
                        ' grid is opened view-only with data capture off.
                        sqlstring = "SELECT * FROM " & fPar(CompositeFractionsTable) & " WHERE " & fPar(CompositeFractionsTable) & "." & fPar(ProjectFieldName) & " = '" & SqlQuoted(CurrentProject) & "'  AND " & fPar(CompositeFractionsTable) & "." & fPar(BoreholeFieldName) & "='" & SqlQuoted(fParse(ClickedNode.FullPath, 5, "\")) & "' AND " & fPar(CompositeFractionsTable) & "." & fPar(CompositeField) & "='" & SqlQuoted(fParse(ClickedNode.FullPath, 7, "\")) & "';"
                        Dim frmSample As New frmDataGrid
                        frmSample.MdiParent = frmVelneBex
                        frmSample.SQLstring = sqlstring
                        frmSample.Text = NodePath(3) & " " & NodePath(5) & " " & fParse(ClickedNode.FullPath, 5, "\")
                        frmSample.DataCaptureMode = False
                        frmSample.ViewOnly = True
                        frmSample.Project = NodePath(3)
                        frmSample.BaseTable = NodePath(5)
                        frmSample.Show()
                    End If
                End If
            End If
            ' The wait cursor flag is cleared on both the normal path and the error path.
            Me.UseWaitCursor = False
        Catch ex As Exception
            FormatError(ex, "", False, 0)
            Me.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each single quote so that the value stays inside a single-quoted SQL literal. For
    ''' example, O'Neil becomes O''Neil, and a value with no quotes is returned unchanged.
    ''' </summary>
    Private Function SqlQuoted(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmDBOptions.Show()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        RefreshTreeView()
    End Sub

    Private Sub CloseDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseDatabaseToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The schemas are refreshed before the tree is rebuilt, and admin privileges are applied after
    ''' it. Both the per-call cursor and the application-wide wait flag are then reset.
    ''' </summary>
    Sub RefreshTreeView()
        Me.UseWaitCursor = True
        RefreshSchemas(True)
        PopulateTreeview()
        SetAdminPriviledges()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.UseWaitCursor = False
    End Sub

    Private Sub RefreshToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshTreeView()
        DefaultCursor1()
    End Sub

    Private Sub BoreholeLogToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim frmBHLogFormat As New BoreholeLogViewer
        frmBHLogFormat.MdiParent = frmVelneBex
        frmBHLogFormat.Show()
        DefaultCursor1()
    End Sub

    Private Sub OptionsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OptionsToolStripMenuItem1.Click
        frmDBOptions.ShowDialog()
        DefaultCursor1()
    End Sub

    Private Sub ValidateDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValidateDatabaseToolStripMenuItem.Click
        ' The validation form receives the current project and the literal "*" in place of a
        ' single borehole name.
        frmValidation.Project = CurrentProject
        frmValidation.Borehole = "*"
        frmValidation.ShowDialog()
    End Sub

    Private Sub cmsBoreholes_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsBoreholes.Opening
    End Sub

    Private Sub ValidateBoreholeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frmValidation.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs three checks on the borehole at path position 5, after clearing its stored validation
    ''' errors. A failing check only sets intls to False and never exits early, so all three checks
    ''' always run. The node icon (6 or 5) and the "Valid"/"Invalid" value written to the INI file
    ''' both follow the combined result.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs)
        Dim intls As Boolean
        Dim INI As New IniFile(CurrentDBDefFile)
        intls = True
        DeleteValidationErrors(CurrentProject, fParse(ClickedNode.FullPath, 5, "\"))
        If CheckForGaps(CurrentProject, fParse(ClickedNode.FullPath, 5, "\")) = False Then intls = False
        If ValidateBHDepths(CurrentProject, fParse(ClickedNode.FullPath, 5, "\")) = False Then intls = False
        If CheckForMaxDepth(CurrentProject, fParse(ClickedNode.FullPath, 5, "\")) = False Then intls = False
        If intls = True Then
            ClickedNode.ImageIndex = 6
            ' The INI entry is keyed by borehole name with the key "Validation", so it keeps the
            ' last result across sessions.
            INI.WriteString(fParse(ClickedNode.FullPath, 5, "\"), "Validation", "Valid")
        Else
            ClickedNode.ImageIndex = 5
            INI.WriteString(fParse(ClickedNode.FullPath, 5, "\"), "Validation", "Invalid")
        End If
    End Sub
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click, tsmiAddBorehole.Click
        AddBorehole()
    End Sub
    Private Sub AddBorehole()
        ShowHelpTopic("Add Borehole")
        Dim Project As String
        Project = InputBox("Enter the project name for the new borehole", "Add Borehole", CurrentProject)
        ' InputBox returns an empty string on Cancel, so cancelling any prompt stops before
        ' anything is inserted.
        If Len(Project) < 1 Then Exit Sub
        Dim Borehole As String
        Borehole = InputBox("Enter the borehole name ", "Add Borehole", "")
        If Len(Borehole) < 1 Then Exit Sub
        Dim MaxDepth As String = InputBox("Enter the end of hole depth for the new borehole", "Add Borehole", "0")
        If Not IsNumeric(MaxDepth) Then Exit Sub
        ' IsNumeric was checked just above, so this implicit conversion from String to Double has
        ' a numeric string to work on.
        Dim md As Double = MaxDepth
        Dim sqlstring As String
        Try
            ' The project and borehole are quote-doubled inline, the same way SqlQuoted does it.
            ' The depth is inserted unquoted, as a number.
            sqlstring = "INSERT INTO " & fPar(BoreholeTableName) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(MaxDepthFieldName) & ") VALUES ('" & Replace(Project, "'", "''") & "','" & Replace(Borehole, "'", "''") & "'," & InvariantText(md) & ");"
            ExecuteSQL(sqlstring, True, False, Nothing, Nothing)
        Catch ex As Exception
            ' An insert failure is reported, but the steps below still run.
            FormatError(ex, "", False, 0)
        End Try
        ' The audit columns are stamped only when both DateModified and ModifiedBy exist in the
        ' borehole table. Errors from this update are ignored, so a failure here does not undo or
        ' report against the insert.
        If CheckIfFieldExists(BoreholeTableName, "DateModified") = True And CheckIfFieldExists(BoreholeTableName, "ModifiedBy") = True Then
            Try
                sqlstring = "UPDATE " & fPar(BoreholeTableName) & " SET " & fPar(BoreholeTableName) & ".DateModified = Now(), " & fPar(BoreholeTableName) & ".ModifiedBy = '" & SqlQuoted(Environment.UserName) & "' WHERE (((" & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & ")='" & Replace(Project, "'", "''") & "') AND ((" & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ")='" & Replace(Borehole, "'", "''") & "'));"
                ExecuteSQL(sqlstring, True, False, Nothing, Nothing)
            Catch ex As Exception

            End Try
        End If
        ' The tree is rebuilt and the new borehole is then located in it. A failure here is
        ' ignored.
        Try
            RefreshTreeView()
            FindBorehole(Borehole, True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' This applies only to a table node, where position 2 is "Tables" and position 3 holds a
        ' name, and not to the Tables folder. The table is marked Hidden in the INI file and its
        ' node is removed at once, without a full refresh.
        If fParse(ClickedNode.FullPath, 2, "\") = "Tables" And fParse(ClickedNode.FullPath, 3, "\") <> "" Then
            Dim INI As New IniFile(CurrentDBDefFile)
            INI.WriteString("Tables", fParse(ClickedNode.FullPath, 3, "\"), "Hidden")
            ClickedNode.Remove()
        End If
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Dim dt As DataTable
        Dim INI As New IniFile(CurrentDBDefFile)
        Try
            ' Every row in the tables schema is marked Visible again, keyed by the value in column
            ' 2. The node's children are then rebuilt from that state.
            dt = CurrentDatabaseTablesSchema
            Dim row As DataRow
            For Each row In dt.Rows
                INI.WriteString("Tables", row(2), "Visible")
            Next
            AddTablesToNode(ClickedNode, False, False)
            ClickedNode.EnsureVisible()
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Adds one child node per view under ThisNode, and only when UseQueries is set. A row
    ''' qualifies when column 3 is "VIEW" and its INI entry is not "Hidden"; a missing entry reads
    ''' as "Visible", so new views are shown.
    ''' </summary>
    Private Sub AddViewsToNode(ThisNode As TreeNode)
        Try
            If Not IsNothing(ThisNode) Then
                Dim parnode As TreeNode
                Dim INI As New IniFile(CurrentDBDefFile)
                WaitCursor()
                If UseQueries = True Then
                    For Each row As DataRow In CurrentDatabaseViewsSchema.Rows
                        If row(3) = "VIEW" And INI.GetString("Tables", row(2), "Visible") <> "Hidden" Then
                            ' Errors from adding a node are ignored per row, so one failed row
                            ' does not stop the remaining views from being added.
                            Try
                                ' The view name is used as both the node key and the node text.
                                parnode = ThisNode.Nodes.Add(row(2), row(2))
                                parnode.ImageIndex = 2
                                parnode.SelectedImageIndex = 1
                            Catch ex As Exception

                            End Try
                        End If
                    Next
                End If
            End If
            DefaultCursor1()
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub
End Class
