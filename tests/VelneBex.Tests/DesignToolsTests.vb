Imports System.IO

Public Class DesignToolsTests
    Implements IDisposable

    ''' <summary>
    ''' Name of the test database. Value and several tests pass it to Run, and the
    ''' information_schema queries below hard-code 'vbt_design', so those queries must keep the same
    ''' name.
    ''' </summary>
    Private Const DB As String = "vbt_design"
    ''' <summary>
    ''' The explorer form, taken from Forms.DatabaseExplorer once setup has shown it. Every test
    ''' drives its menu items or tree through this field.
    ''' </summary>
    Private ReadOnly E As DatabaseExplorer

    ''' <summary>A fresh vbt_design with a collar table and a Geology interval table, borehole P1/BH1 with two intervals, and the explorer on it.</summary>
    Public Sub New()
        OpenTestDatabase(DB)
        NewDB = False
        ' Setup runs inside Answering, and so does every later action that can raise a window, so
        ' the windows raised on the way get handled.
        Answering(Sub()
                      ' Schemas are refreshed before the tables are created and again after the
                      ' inserts, so the explorer shown at the end builds its tree from a schema
                      ' that already holds collar and Geology.
                      RefreshSchemas(False)
                      CreateCollarTable()
                      CreateIntervalTable("Geology")
                      ExecuteSQL("INSERT INTO collar (project, hole_id, max_depth) VALUES ('P1','BH1',10)")
                      ' The intervals 0–6 and 5–10 overlap by one metre; the validation tests
                      ' depend on that overlap. The deepest depth_to of 10 also equals the
                      ' collar's max_depth.
                      ExecuteSQL("INSERT INTO Geology (project, hole_id, depth_from, depth_to) VALUES ('P1','BH1',0,6),('P1','BH1',5,10)")
                      RefreshSchemas(False)
                      ' The parent is set before Show, so the explorer becomes an MDI child of
                      ' frmVelneBex. Tests look up other windows among frmVelneBex.MdiChildren in
                      ' the same way.
                      Forms.DatabaseExplorer.MdiParent = Forms.frmVelneBex
                      Forms.DatabaseExplorer.Show()
                      ' Pumps the message queue so the explorer's load and show handling finishes
                      ' before the field is read and tests start clicking.
                      Application.DoEvents()
                  End Sub)
        E = Forms.DatabaseExplorer
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing inside Answering means any window raised while the explorer closes is answered.
        ' The forced collection and the wait for finalizers let closed objects finalize before the
        ' next test opens the database again.
        Answering(Sub()
                      E.Close()
                  End Sub)
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>Fills the dialogs in turn: a text box gets the next text, a frmSelectTable/frmAddField the next "table|field|type", then OK.</summary>
    Private Shared Function Typing(ParamArray Texts As String()) As Action(Of Form)
        ' Index lives in the closure, so each window the handler sees takes the next text in
        ' order. Once the texts run out, later windows are left untouched. Windows titled "Error…"
        ' are skipped without using up a text.
        Dim Index As Integer = 0
        Return Sub(Window As Form)
                   If Index >= Texts.Length OrElse Window.Text.StartsWith("Error") Then Return
                   ' One text can carry several fields. For example "Lith|modifiedby" gives table
                   ' Lith and field modifiedby, and "Geology|Colour|VARCHAR" gives the three parts
                   ' that frmAddField reads. Parts(2) needs all three.
                   Dim Parts = Texts(Index).Split("|"c)
                   Index += 1
                   ' The validation form gets overlap checking ticked, and Validate is clicked
                   ' inside a nested Answering so its own prompts are handled. It returns before
                   ' the DialogResult line, so no result is set on that form.
                   If TypeOf Window Is frmValidation Then
                       CType(Window, frmValidation).chkOverlaps.Checked = True
                       Answering(Sub() CType(Window, frmValidation).cmdValidate.PerformClick())
                       Return
                   ElseIf TypeOf Window Is frmSelectTable Then
                       CType(Window, frmSelectTable).cboTableName.Text = Parts(0)
                       CType(Window, frmSelectTable).cboFieldName.Text = If(Parts.Length > 1, Parts(1), "")
                   ElseIf TypeOf Window Is frmAddField Then
                       With CType(Window, frmAddField)
                           .cboTableName.Text = Parts(0) : .txFieldName.Text = Parts(1) : .cboFieldType.Text = Parts(2)
                           .OK_Button.PerformClick()
                       End With
                       Return
                   Else
                       ' Any other window gets the text in its first TextBox, found depth-first
                       ' through nested containers. Message boxes with no text box fall straight
                       ' through to the DialogResult.
                       Dim Box = AllControls(Window).OfType(Of TextBox).FirstOrDefault
                       If Box IsNot Nothing Then Box.Text = Parts(0)
                   End If
                   ' The text "Cancel" cancels the window, for example the third prompt in
                   ' Typing("P1","BH3","Cancel"). A window titled "Delete Field" always gets Yes,
                   ' whatever the text; everything else gets OK.
                   Window.DialogResult = If(Parts(0) = "Cancel", DialogResult.Cancel, If(Window.Text = "Delete Field", DialogResult.Yes, DialogResult.OK))
               End Sub
    End Function

    Private Shared Function AllControls(Parent As Control) As IEnumerable(Of Control)
        ' Recursive flattening of the control tree. Each control is followed by all its
        ' descendants before its next sibling, so "first" in the callers means depth-first, in the
        ' order of each Controls collection.
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(C) {C}.Concat(AllControls(C)))
    End Function

    ''' <summary>Right-clicks the tree node at Path (expanding on the way), as the user does before a context menu item.</summary>
    Private Function RightClick(ParamArray Path As String()) As TreeNode
        ' The search starts under the first root node. Each Path part must match a child's Text
        ' exactly, and First throws if no child matches.
        Dim Nodes = E.TreeView.Nodes(0).Nodes
        Dim Node As TreeNode = Nothing
        For Each Part In Path
            Node = Nodes.Cast(Of TreeNode).First(Function(N) N.Text = Part)
            ' Each level is expanded and the message queue pumped before the next level is
            ' searched, so handlers that run on expansion have finished first.
            Node.Expand()
            Application.DoEvents()
            Nodes = Node.Nodes
        Next
        ' Calls the explorer's private click handler by reflection, with the right button on the
        ' final node. This mirrors the right-click a user makes before choosing a context menu
        ' item, and the node is returned so tests can inspect it.
        GetType(DatabaseExplorer).GetMethod("TreeView_NodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(E, {E.TreeView, New TreeNodeMouseClickEventArgs(Node, MouseButtons.Right, 1, 0, 0)})
        Return Node
    End Function

    ''' <summary>
    ''' Runs SQL against the test database. The callers treat what comes back as a single scalar and
    ''' convert it with CLng, CDbl or CStr.
    ''' </summary>
    Private Shared Function Value(SQL As String) As Object
        Return Run(DB, SQL)
    End Function

    <Fact>
    Public Sub ToolsAddBoreholeInsertsTheCollarRow()
        ' The add-borehole prompts are answered in turn: project, hole id, then maximum depth.
        Answering(Sub() E.tsmiAddBorehole.PerformClick(), Typing("P1", "BH2", "120"))
        Assert.Equal(120.0, CDbl(Value("SELECT max_depth FROM collar WHERE project='P1' AND hole_id='BH2'")))
        ' Cancelling the depth prompt adds nothing.
        Answering(Sub() E.tsmiAddBorehole.PerformClick(), Typing("P1", "BH3", "Cancel"))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM collar WHERE hole_id='BH3'")))
    End Sub

    <Fact>
    Public Sub AnEmptyBoreholeNameInsertsNothing()
        ' The empty hole name goes into the second prompt. The count stays at 1, which is setup's
        ' BH1 row.
        Answering(Sub() E.AddBoreholeToolStripMenuItem.PerformClick(), Typing("P1", ""))
        Assert.Equal(1L, CLng(Value("SELECT COUNT(*) FROM collar")))
    End Sub

    <Fact>
    Public Sub ToolsRenameBoreholeRenamesItInEveryTable()
        ' Selecting BH1 through a right-click comes first, because the rename item acts on that
        ' node. The prompts then take the new project and the new hole id.
        RightClick("Projects", "P1", "Boreholes", "BH1")
        Answering(Sub() E.stmiRenameBorehole.PerformClick(), Typing("P2", "BH9"))
        Assert.Equal(1L, CLng(Value("SELECT COUNT(*) FROM collar WHERE project='P2' AND hole_id='BH9'")))
        ' Two rows are expected because both Geology intervals of BH1 must follow the rename.
        Assert.Equal(2L, CLng(Value("SELECT COUNT(*) FROM Geology WHERE project='P2' AND hole_id='BH9'")))
    End Sub

    <Fact>
    Public Sub ToolsDeleteBoreholeDeletesItsRowsAfterABackup()
        RightClick("Projects", "P1", "Boreholes", "BH1")
        ' One confirmation is answered with OK. The backup file is expected in VGBackupsFolder,
        ' named after the hole.
        Answering(Sub() E.tsmiDeleteBorehole.PerformClick(), Typing("OK"))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM collar")))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM Geology")))
        Assert.True(File.Exists(VGBackupsFolder & "\BH1.bxf"))
    End Sub

    <Fact>
    Public Sub ValidateBoreholeRecordsTheOverlapFlagsTheNodeAndClearsItOnceMended()
        Dim Node = RightClick("Projects", "P1", "Boreholes", "BH1")
        ' Errors runs the validation and waits up to 10 000 ms for the background worker to stop.
        ' It then counts the rows recorded for BH1, so it can be called again after the data
        ' changes.
        Dim Errors = Function()
                         Answering(Sub() E.ValidateBoreholeToolStripMenuItem.PerformClick(), Typing("Validate"))
                         Threading.SpinWait.SpinUntil(Function()
                                                          Application.DoEvents()
                                                          Return Not E.BackGroundSQL.bgw.IsBusy
                                                      End Function, 10000)
                         Return CLng(Value("SELECT COUNT(*) FROM ValidationErrors WHERE hole_id='BH1'"))
                     End Function
        Assert.True(Errors() > 0)
        Assert.Equal(5, Node.ImageIndex)
        ' Moving depth_from from 5 to 6 makes the intervals 0–6 and 6–10 meet without overlapping,
        ' so the second validation records no errors.
        Value("UPDATE Geology SET depth_from=6 WHERE depth_from=5")
        Assert.Equal(0L, Errors())
        ' A hole with a single reversed interval fails too.
        Value("INSERT INTO Geology (project, hole_id, depth_from, depth_to) VALUES ('P1','BH2',6,4)")
        ' The single interval from 6 to 4 has depth_from above depth_to. The depth check is called
        ' directly here, with no dialogs involved.
        Assert.False(ValidateBHTableDepths("P1", "BH2", "Geology"))
    End Sub

    <Fact>
    Public Sub ValidateProjectListsTheErrorsInAGrid()
        RightClick("Projects", "P1")
        ' The click runs outside Answering, and the validation form is then driven directly
        ' through Forms.frmValidation. Only the Validate click, which can raise windows, is
        ' wrapped.
        E.ValidateProjectToolStripMenuItem.PerformClick()
        Forms.frmValidation.chkOverlaps.Checked = True
        Answering(Sub() Forms.frmValidation.cmdValidate.PerformClick())
        Assert.True(CLng(Value("SELECT COUNT(*) FROM ValidationErrors WHERE project='P1'")) > 0)
        ' The results grid is found by its title, which ends with the project name.
        Dim Grid = Forms.frmVelneBex.MdiChildren.FirstOrDefault(Function(F) F.Text = "Validation Errors : P1")
        Assert.NotNull(Grid)
        Answering(Sub()
                      Grid.Close()
                      Forms.frmValidation.Close()
                  End Sub)
    End Sub

    <Fact>
    Public Sub RenameProjectRenamesItInEveryTable()
        RightClick("Projects", "P1")
        ' The prompts take the new name P7 and then a confirmation.
        Answering(Sub() E.RenameProjectToolStripMenuItem.PerformClick(), Typing("P7", "OK"))
        ' The rename finishes in the background, so the test waits up to 20 seconds, pumping
        ' messages, until the queue is empty and the worker is idle.
        Dim Until = Now.AddSeconds(20)
        Do While (E.BackGroundSQL.SQLInQueue > 0 Or E.BackGroundSQL.bgw.IsBusy) And Now < Until
            Application.DoEvents()
        Loop
        Assert.Equal(2L, CLng(Value("SELECT COUNT(*) FROM Geology WHERE project='P7'")))
        Assert.Equal(1L, CLng(Value("SELECT COUNT(*) FROM collar WHERE project='P7'")))
    End Sub

    <Fact>
    Public Sub DeleteProjectAfterThreeConfirmationsDeletesItsRows()
        RightClick("Projects", "P1")
        ' Each confirmation window gets the next OK in turn from Typing.
        Answering(Sub() E.DeleteProjectToolStripMenuItem.PerformClick(), Typing("OK", "OK", "OK", "OK"))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM collar")))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM Geology")))
    End Sub

    <Fact>
    Public Sub RunSQLStatementRunsTheTypedSQL()
        ' The statement is typed into the prompt's text box and must change the single collar row.
        Answering(Sub() E.RunSQLStatementToolStripMenuItem.PerformClick(), Typing("UPDATE collar SET max_depth=55"))
        Assert.Equal(55.0, CDbl(Value("SELECT max_depth FROM collar")))
    End Sub

    <Fact>
    Public Sub SavedSQLIsSavedAndRunsWhenTheDatabaseOpens()
        ' The saved-SQL grid uses column 0 for the name, column 1 for the trigger, which here is
        ' "Database Opened", and column 3 for the statement.
        E.RunSavedSQLStatementToolStripMenuItem.PerformClick()
        Dim Saved = Forms.frmVelneBex.MdiChildren.OfType(Of frmSavedSQL).Single
        Saved.DataGridView1.Item(0, 0).Value = "Deepen"
        Saved.DataGridView1.Item(1, 0).Value = "Database Opened"
        Saved.DataGridView1.Item(3, 0).Value = "UPDATE collar SET max_depth=77"
        Saved.DataGridView1.Rows.Add()
        ' Saving and then reloading proves the row was stored rather than just left in the grid.
        Saved.SaveToolStripMenuItem.PerformClick()
        Saved.ReloadToolStripMenuItem.PerformClick()
        Assert.Equal("UPDATE collar SET max_depth=77", Saved.DataGridView1.Item(3, 0).Value)
        Saved.Close()
        ' Closing and showing the explorer again is what opens the database, so max_depth reaching
        ' 77 proves the saved statement ran on open.
        Answering(Sub()
                      E.Close()
                      Forms.DatabaseExplorer.MdiParent = Forms.frmVelneBex
                      Forms.DatabaseExplorer.Show()
                      Application.DoEvents()
                  End Sub)
        Assert.Equal(77.0, CDbl(Value("SELECT max_depth FROM collar")))
    End Sub

    <Fact>
    Public Sub RunNowRunsTheSQLOfItsRow()
        E.RunSavedSQLStatementToolStripMenuItem.PerformClick()
        Dim Saved = Forms.frmVelneBex.MdiChildren.OfType(Of frmSavedSQL).Single
        Saved.DataGridView1.Item(3, 0).Value = "UPDATE collar SET max_depth=66"
        ' Column 2 of row 0 holds the run button. The mouse point is the centre of that cell, for
        ' example X + Width \ 2.
        Dim Button = Saved.DataGridView1.GetCellDisplayRectangle(2, 0, False)
        Dim Mouse As New MouseEventArgs(MouseButtons.Left, 1, Button.X + Button.Width \ 2, Button.Y + Button.Height \ 2, 0)
        ' The grid's protected mouse handlers are invoked in the order a real click produces them:
        ' down, up, click.
        For Each Method In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            GetType(DataGridView).GetMethod(Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Saved.DataGridView1, {Mouse})
        Next
        Saved.Close()
        Assert.Equal(66.0, CDbl(Value("SELECT max_depth FROM collar")))
    End Sub

    <Fact>
    Public Sub NewTableFromTemplatesCreatesTheTables()
        ' The three template items run in one Answering. Only the first prompt gets the name
        ' "Lithology"; the other two tables are expected under the names Density and Structure.
        Answering(Sub()
                      E.IntervalTableToolStripMenuItem.PerformClick()
                      E.DensityTableToolStripMenuItem.PerformClick()
                      E.StructureTableToolStripMenuItem.PerformClick()
                  End Sub, Typing("Lithology"))
        ' Table names are compared ignoring case, because information_schema may report them in a
        ' different case from the one asked for.
        Dim Tables As String = Value("SELECT GROUP_CONCAT(TABLE_NAME) FROM information_schema.TABLES WHERE TABLE_SCHEMA='vbt_design'")
        For Each T In {"Lithology", "Density", "Structure"}
            Assert.Contains(T, Tables.Split(","c), StringComparer.OrdinalIgnoreCase)
        Next
    End Sub

    <Fact>
    Public Sub DeleteTableBacksItUpAndDropsIt()
        Answering(Sub() E.DeleteTableToolStripMenuItem.PerformClick(), Typing("Geology", "OK"))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA='vbt_design' AND TABLE_NAME='Geology'")))
        ' The backup name includes today's date in the dd-MMMM-yyyy format, so its month name
        ' follows the current culture.
        Assert.True(File.Exists(VGBackupsFolder & "/Geology Deleted " & Format(Now, "dd-MMMM-yyyy") & ".csv"))
        ' Removing any earlier Photos.csv means the Exists check below can only pass if this run
        ' wrote the file.
        File.Delete(VGBackupsFolder & "/Photos.csv")
        Answering(Sub()
                      ExecuteSQL("CREATE TABLE Photos (hole_id varchar(20))")
                      RefreshSchemas(False)
                      E.RefreshTreeView()
                  End Sub)
        RightClick("Tables", "Photos")
        ' The context-menu delete gets Yes and then OK. Dequeue throws if a third window appears.
        Dim Answers As New Queue(Of DialogResult)({DialogResult.Yes, DialogResult.OK})
        Answering(Sub() E.DeleteTableToolStripMenuItem1.PerformClick(), Sub(W) W.DialogResult = Answers.Dequeue)
        Assert.True(File.Exists(VGBackupsFolder & "/Photos.csv"))
    End Sub

    <Fact>
    Public Sub RenameTableAndField()
        ' The texts are, in order: the table to rename, its new name, the field to rename in the
        ' renamed table, and the field's new name. The texts of the windows shown are collected so
        ' that error windows can be ruled out.
        Dim Shown = Answering(Sub()
                                  E.RenameTableToolStripMenuItem.PerformClick()
                                  E.RenameFieldToolStripMenuItem.PerformClick()
                              End Sub, Typing("Geology", "Lith", "Lith|modifiedby", "Remarks"))
        Assert.Equal(1L, CLng(Value("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA='vbt_design' AND TABLE_NAME='Lith' AND COLUMN_NAME='Remarks'")))
        Assert.DoesNotContain(Shown, Function(S) S.StartsWith("Error"))
    End Sub

    <Fact>
    Public Sub AddFieldAddsTheColumn()
        ' A VARCHAR chosen without a length must come out as varchar(255).
        Answering(Sub() E.AddFieldToTableToolStripMenuItem.PerformClick(), Typing("Geology|Colour|VARCHAR"))
        Assert.Equal("varchar(255)", Value("SELECT COLUMN_TYPE FROM information_schema.COLUMNS WHERE TABLE_SCHEMA='vbt_design' AND TABLE_NAME='Geology' AND COLUMN_NAME='Colour'"))
    End Sub

    <Fact>
    Public Sub DeleteFieldDropsTheColumn()
        ' Field deletion writes to the same dated backup name as table deletion. The file is
        ' removed first so the Exists check proves this run wrote it.
        Dim Backup = VGBackupsFolder & "/Geology Deleted " & Format(Now, "dd-MMMM-yyyy") & ".csv"
        File.Delete(Backup)
        ' "Yes" reaches the window titled "Delete Field", which Typing answers with Yes in any
        ' case. The field modifiedby comes from the interval table that setup creates.
        Answering(Sub() E.DeleteFieldFromTableToolStripMenuItem.PerformClick(), Typing("Geology|modifiedby", "Yes", "OK"))
        Assert.True(File.Exists(Backup))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA='vbt_design' AND TABLE_NAME='Geology' AND COLUMN_NAME='modifiedby'")))
    End Sub

    <Fact>
    Public Sub AddProjectFieldGivesEveryRowTheProject()
        ' Photos starts with no project column. The prompts take the table and then the project
        ' value, which must appear on its existing row.
        Answering(Sub()
                      ExecuteSQL("CREATE TABLE Photos (hole_id varchar(20))")
                      ExecuteSQL("INSERT INTO Photos VALUES ('BH1')")
                      RefreshSchemas(False)
                      E.AddProjectFieldToDatabaseToolStripMenuItem.PerformClick()
                  End Sub, Typing("Photos", "P5"))
        Assert.Equal("P5", Value("SELECT Project FROM Photos"))
    End Sub
    <Fact>
    Public Sub AddTrackingFieldsAddsDateModifiedAndModifiedBy()
        Answering(Sub()
                      ExecuteSQL("CREATE TABLE Photos (hole_id varchar(20))")
                      RefreshSchemas(False)
                      E.AddTrackingFieldsToTableToolStripMenuItem.PerformClick()
                  End Sub, Typing("Photos"))
        ' Both tracking columns must exist, so the count is 2.
        Assert.Equal(2L, CLng(Value("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA='vbt_design' AND TABLE_NAME='Photos' AND COLUMN_NAME IN ('DateModified','ModifiedBy')")))
    End Sub

    <Fact>
    Public Sub AddDefaultRockCodesFillsLoggingCodes()
        Answering(Sub()
                      CreateLoggingCodesTable()
                      E.AddDefaultRockCodesToolStripMenuItem.PerformClick()
                  End Sub)
        ' Filling the default codes must add more than ten rows.
        Assert.True(CLng(Value("SELECT COUNT(*) FROM LoggingCodes")) > 10)
        ' A code deleted through the codes list leaves the table.
        Dim Code = CStr(Value("SELECT Code FROM LoggingCodes LIMIT 1"))
        ' The first row's Type and Code are passed to DeleteShortcutCode, and that code must then
        ' be gone from the table.
        Answering(Sub() DeleteShortcutCode(CStr(Value("SELECT Type FROM LoggingCodes LIMIT 1")), Code))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM LoggingCodes WHERE Code='" & Code & "'")))
    End Sub

    <Fact>
    Public Sub InitialiseSchedulingCreatesTheScheduleTables()
        ' No window handler is given. The window texts that come back must contain no error.
        Dim Shown = Answering(Sub() E.InitialiseToolStripMenuItem.PerformClick())
        Assert.Equal(3L, CLng(Value("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA='vbt_design' AND TABLE_NAME IN ('schedShutDowns','schedTargetPriority','schedRigs')")))
        Assert.DoesNotContain(Shown, Function(S) S.StartsWith("Error"))
    End Sub

    ''' <summary>Answers the windows in turn: "=Yes" (any DialogResult name) closes a box with that result; a text fills the first combo box or text box and OKs.</summary>
    Private Shared Function Replying(ParamArray Replies As String()) As Action(Of Form)
        ' Index lives in the closure, as in Typing, so each window takes the next reply.
        Dim Index As Integer = 0
        Return Sub(Window As Form)
                   If Index >= Replies.Length Then Return
                   Dim Reply = Replies(Index)
                   Index += 1
                   ' "=Name" is parsed as a DialogResult member, case-sensitively. For example
                   ' "=Yes" closes the window with DialogResult.Yes and types nothing.
                   If Reply.StartsWith("=") Then
                       Window.DialogResult = CType([Enum].Parse(GetType(DialogResult), Reply.Substring(1)), DialogResult)
                       Return
                   End If
                   ' Any other reply goes into the first ComboBox or TextBox in depth-first order,
                   ' and the window is then OKed. This throws if the window has neither.
                   Dim Box As Control = AllControls(Window).FirstOrDefault(Function(C) TypeOf C Is ComboBox OrElse TypeOf C Is TextBox)
                   Box.Text = Reply
                   Window.DialogResult = DialogResult.OK
               End Sub
    End Function

    ''' <summary>The grid window a job opened last (closed here), as rows of its cell values joined by "|".</summary>
    Private Shared Function GridRows() As List(Of String)
        ' Takes the last frmDataGrid in the MDI children collection. DBNull cells become empty
        ' strings, and the grid's new-row placeholder is left out.
        Dim Grid = Forms.frmVelneBex.MdiChildren.OfType(Of frmDataGrid).Last
        Dim Rows = Grid.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(R) Not R.IsNewRow).
            Select(Function(R) String.Join("|", R.Cells.Cast(Of DataGridViewCell).Select(Function(C) If(C.Value Is DBNull.Value, "", CStr(C.Value))))).ToList
        ' The grid is closed before the rows are returned, so a later GridRows call cannot pick it
        ' up again.
        Answering(Sub() Grid.Close())
        Return Rows
    End Function

    <Fact>
    Public Sub CreateProjectsFromFieldMovesEachBoreholeToItsValue()
        Answering(Sub()
                      ' Every existing collar row gets area North. BH2 is inserted afterwards, so
                      ' its area is NULL.
                      ExecuteSQL("ALTER TABLE collar ADD area varchar(20)")
                      ExecuteSQL("UPDATE collar SET area='North'")
                      ExecuteSQL("INSERT INTO collar (project, hole_id) VALUES ('P1','BH2')")
                      RefreshSchemas(False)
                      E.RefreshTreeView()
                      ' A borehole added after the tree was filled takes the progress bar past its count.
                      ExecuteSQL("INSERT INTO collar (project, hole_id) VALUES ('P1','BH3')")
                  End Sub)
        ' The field dialog is given "area", and every window is closed with OK.
        Answering(Sub() E.CreateProjectsFromFieldToolStripMenuItem.PerformClick(),
                  Sub(Window)
                      If TypeOf Window Is DiaSelectField Then CType(Window, DiaSelectField).FieldName = "area"
                      Window.DialogResult = DialogResult.OK
                  End Sub)
        ' BH1's two Geology intervals must follow it into project North.
        Assert.Equal(2L, CLng(Value("SELECT COUNT(*) FROM Geology WHERE project='North' AND hole_id='BH1'")))
        ' BH2 and BH3 have no area value, and both must end up in project "None".
        Assert.Equal("None", Value("SELECT project FROM collar WHERE hole_id='BH2'"))
        Assert.Equal("None", Value("SELECT project FROM collar WHERE hole_id='BH3'"))
    End Sub

    <Fact>
    Public Sub UpdateMaxDepthRaisesItToTheDeepestInterval()
        ' A max_depth of 4 is below the deepest depth_to of 10.
        Run(DB, "UPDATE collar SET max_depth=4")
        ' The replies are: project P1, then Yes to the first question, No to the next, and OK to
        ' the last window.
        Answering(Sub() E.UpdateMaxDepthFieldToolStripMenuItem.PerformClick(), Replying("P1", "=Yes", "=No", "=OK"))
        Assert.Equal(10.0, CDbl(Value("SELECT max_depth FROM collar")))
    End Sub

    <Fact>
    Public Sub NoAnswerToTheDepthLeavesIt()
        Run(DB, "UPDATE collar SET max_depth=4")
        ' Answering the question after the project with No must leave the depth at 4.
        Answering(Sub() E.UpdateMaxDepthFieldToolStripMenuItem.PerformClick(), Replying("P1", "=No"))
        Assert.Equal(4.0, CDbl(Value("SELECT max_depth FROM collar")))
    End Sub

    <Fact>
    Public Sub FindSampleOpensAGridOfTheTableHoldingIt()
        Answering(Sub()
                      ExecuteSQL("ALTER TABLE Geology ADD samp_id varchar(20)")
                      ' Only the 0–6 interval gets sample S1. The search for "s1" in lower case
                      ' must still find it.
                      ExecuteSQL("UPDATE Geology SET samp_id='S1' WHERE depth_from=0")
                      RefreshSchemas(False)
                      E.FindSampleToolStripMenuItem1.PerformClick()
                  End Sub, Replying("s1"))
        Dim Rows = GridRows()
        Assert.Single(Rows)
        ' The grid's first columns must be project, hole id and the interval depths.
        Assert.StartsWith("P1|BH1|0|6", Rows(0))
    End Sub

    <Fact>
    Public Sub ListUniqueEntriesCountsEachValue()
        Answering(Sub() E.ListUniqueEntriesInAFieldToolStripMenuItem.PerformClick(),
                  Sub(Window)
                      With CType(Window, frmSelectTable)
                          ' Both depth_to values, 6 and 10, occur once each, so each grid row
                          ' pairs the value with 1.
                          .cboTableName.Text = "Geology" : .cboFieldName.Text = "depth_to" : .ProjectName = "P1"
                          .DialogResult = DialogResult.OK
                      End With
                  End Sub)
        Assert.Equal({"6|1", "10|1"}, GridRows())
    End Sub

    <Fact>
    Public Sub ListMissingEntriesListsBoreholesWithoutRows()
        ' BH2 has no Geology rows, so it is the only missing borehole.
        Run(DB, "INSERT INTO collar (project, hole_id) VALUES ('P1','BH2')")
        Answering(Sub() E.ListMissingEntriesInATableToolStripMenuItem.PerformClick(), Typing("Geology"))
        Assert.Equal({"P1|BH2"}, GridRows())
    End Sub

    <Fact>
    Public Sub MultiFindAndReplaceReplacesEachListedValue()
        Answering(Sub() E.FindAndReplaceEntriesInATableToolStripMenuItem.PerformClick(),
                  Sub(Window)
                      Dim F = CType(Window, MultiFindAndReplace)
                      F.cboTableName.Text = "collar" : F.cboFieldName.Text = "hole_id"
                      ' One grid row asks for BH1 to be replaced by BH5. OK is clicked inside a
                      ' nested Answering so any window it raises is handled.
                      F.DataGridView1.Rows.Add("BH1", "BH5")
                      Answering(Sub() F.OK_Button.PerformClick())
                  End Sub)
        Assert.Equal("BH5", Value("SELECT hole_id FROM collar"))
    End Sub

    <Fact>
    Public Sub NoTableOrFieldAsksForThem()
        Dim Shown As New List(Of String)
        ' OK is clicked with no table or field chosen, and the texts of the windows it raises are
        ' gathered.
        Answering(Sub() E.FindAndReplaceEntriesInATableToolStripMenuItem.PerformClick(),
                  Sub(Window) Shown.AddRange(Answering(Sub() CType(Window, MultiFindAndReplace).OK_Button.PerformClick())))
        Assert.Contains(Shown, Function(S) S.EndsWith("Choose a table and a field"))
    End Sub

    <Fact>
    Public Sub RecordCountReportCountsEachTablesRows()
        Answering(Sub() E.DataReToolStripMenuItem.PerformClick(), Replying("P1"))
        Dim Lines = File.ReadAllLines("P1 Validation.csv")
        File.Delete("P1 Validation.csv")
        Assert.StartsWith("P1,BH1,", Lines(1))
        ' BH1's row must contain 2, the number of its Geology intervals.
        Assert.Contains(",2,", Lines(1))
    End Sub

    <Fact>
    Public Sub DrillingSummaryGivesTheBoreholesAndMetres()
        RightClick("Projects", "P1")
        Dim Shown = Answering(Sub() E.ProjectDataSummaryToolStripMenuItem.PerformClick())
        ' BH1 is the only borehole, and both its max_depth and its deepest depth_to are 10.
        Assert.Contains("P1: P1 contains 1 boreholes with a total meterage of 10m.", Shown)
    End Sub

    <Fact>
    Public Sub ConcatenateFieldsWritesEachRowsValues()
        Run(DB, "ALTER TABLE Geology ADD lith varchar(10)")
        Run(DB, "UPDATE Geology SET lith='SST'")
        Answering(Sub()
                      RefreshSchemas(False)
                      E.ConcatenateFieldsToolStripMenuItem.PerformClick()
                  End Sub, Sub(Window)
                               With CType(Window, frmSelectTable)
                                   .cboTableName.Text = "Geology" : .ProjectName = "P1"
                                   .DialogResult = DialogResult.OK
                               End With
                           End Sub)
        ' The concatenated text takes the form "name : value; " for the lith column. It is checked
        ' on the 5–10 interval.
        Assert.Equal("lith : SST; ", Value("SELECT ConcatenatedFields FROM Geology WHERE depth_from=5"))
    End Sub

    <Fact>
    Public Sub InsertBlankSamplesFillsTheGapsToTheMaxDepth()
        Run(DB, "ALTER TABLE Geology ADD samp_id varchar(20)")
        ' The intervals become 0–6 and 8.5–10 with a max depth of 12.5. That leaves gaps at 6–8.5
        ' and at 10 up to the max depth, 12.5.
        Run(DB, "UPDATE Geology SET depth_from=8.5 WHERE depth_from=5")
        Run(DB, "UPDATE collar SET max_depth=12.5")
        ' Fractional depths are written the same in a locale that writes decimals with a comma.
        InCulture("de-DE", Sub() Answering(Sub()
                                               RefreshSchemas(False)
                                               E.IToolStripMenuItem.PerformClick()
                                           End Sub, Sub(Window)
                                                        With CType(Window, frmSelectTable)
                                                            .cboTableName.Text = "Geology" : .cboFieldName.Text = "samp_id" : .ProjectName = "P1"
                                                            .DialogResult = DialogResult.OK
                                                        End With
                                                    End Sub))
        ' Both gaps must be filled with blank sample rows, written with decimal points.
        Assert.Equal("6-8.5,10-12.5", Value("SELECT GROUP_CONCAT(CONCAT(depth_from,'-',depth_to) ORDER BY depth_from) FROM Geology WHERE samp_id='DUMMY BLANK SAMPLE'"))
    End Sub

    <Fact>
    Public Sub RepairIndexesAndKeysGivesAnIntervalTableItsKeyAndIndexes()
        ' Lith is created with no keys or indexes.
        Run(DB, "CREATE TABLE Lith (project varchar(100) NOT NULL, hole_id varchar(100) NOT NULL, depth_from double NOT NULL, depth_to double)")
        Answering(Sub()
                      RefreshSchemas(False)
                      E.RepairIndexesAndKeysToolStripMenuItem.PerformClick()
                  End Sub)
        ' The expected names are PRIMARY plus IDX, the table name and the column name, sorted by
        ' the server's ordering.
        Assert.Equal("IDXLithdepth_from,IDXLithdepth_to,IDXLithhole_id,IDXLithProject,PRIMARY",
                     Value("SELECT GROUP_CONCAT(DISTINCT INDEX_NAME ORDER BY INDEX_NAME) FROM information_schema.STATISTICS WHERE TABLE_SCHEMA='vbt_design' AND TABLE_NAME='Lith'"))
    End Sub

    <Fact>
    Public Sub LoggingCodesEditorOpensTheCodesForEditing()
        ' One code is inserted before the editor opens.
        Answering(Sub()
                      CreateLoggingCodesTable()
                      ExecuteSQL("INSERT INTO LoggingCodes (Type, Code, Description) VALUES ('Rock','SST','Sandstone')")
                      E.LoggingCodesToolStripMenuItem.PerformClick()
                  End Sub)
        Dim Grid = Forms.frmVelneBex.MdiChildren.OfType(Of frmDataGrid).Last
        ' The editor must edit LoggingCodes and show a submit button. The expected row ends with
        ' two empty cells.
        Assert.Equal("LoggingCodes", Grid.BaseTable)
        Assert.True(Grid.SubmitButton.Available)
        Assert.Equal({"Rock|SST|Sandstone||"}, GridRows())
    End Sub
End Class
