''' <summary>
''' xUnit tests that drive the database explorer tree and the data grids it opens through the same
''' handlers the UI uses, against a vbt_grid database seeded by OpenExplorer. Node finds tree nodes
''' by backslash-separated text paths, Click and DoubleClick select a node and invoke the explorer's
''' private mouse handlers by reflection, and Cells flattens one grid column into a comma-separated
''' string for assertions. Each UI action runs inside Answering, whose returned list of shown texts
''' the tests assert on and whose optional callback fills in or dismisses the windows that open.
''' Dispose tears the forms down after every test.
''' </summary>
Public Class ExplorerGridTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test, so the windows and dialogs a test opened are closed
        ' before the next test seeds the database again.
        For Each Child In Forms.frmVelneBex.MdiChildren
            ' Each child is closed with any prompt answered No, so an edited grid is closed
            ' without being saved and the next test does not see its changes.
            Answering(Sub() Child.Close(), Sub(W) W.DialogResult = DialogResult.No)
        Next
        Forms.frmVelneBex.Close()
        ' Sets the dialog references on Forms to Nothing, so later tests do not reuse a dialog
        ' with text or selections left by this one.
        Forms.DepthRangeDialog = Nothing
        Forms.FindAndReplace = Nothing
        Forms.Listbox_reorderable = Nothing
        Forms.frmDataGroupOptions = Nothing
        Forms.ListSelector = Nothing
    End Sub
    ''' <summary>Opens vbt_grid holding project P1 with boreholes BH1 and BH2 and three geology intervals of BH1, and shows the explorer.</summary>
    Private Shared Function OpenExplorer() As List(Of String)
        OpenTestDatabase("vbt_grid")
        ' Seeds the tables the tests rely on. BH1 gets three Geology intervals, 0-2, 2-5 and 6-8,
        ' with rocktype codes that LoggingCodes can translate. BH2 gets no intervals but one
        ' ValidationErrors row. DateModified and ModifiedBy start empty so a save's stamp can be
        ' checked.
        For Each Statement In {"CREATE TABLE collar (Project VARCHAR(100), hole_id VARCHAR(100), x DOUBLE, y DOUBLE, z DOUBLE, max_depth DOUBLE, DateModified DATETIME, ModifiedBy VARCHAR(100), PRIMARY KEY (Project, hole_id))",
                         "CREATE TABLE Geology (Project VARCHAR(100), hole_id VARCHAR(100), depth_from DOUBLE, depth_to DOUBLE, rocktype VARCHAR(255), datemodified DATETIME, modifiedby VARCHAR(100), PRIMARY KEY (Project, hole_id, depth_from))",
                         "CREATE TABLE AssayResults (Project VARCHAR(100), samp_id VARCHAR(100), type VARCHAR(100), batch VARCHAR(100))",
                         "CREATE TABLE ValidationErrors (Project VARCHAR(255), hole_id VARCHAR(255), Error VARCHAR(255))",
                         "CREATE TABLE LoggingCodes (Type VARCHAR(100), Code VARCHAR(100), Description VARCHAR(255), PRIMARY KEY (Type, Code))",
                         "CREATE TABLE SubmittedControls (Project VARCHAR(100), samp_id VARCHAR(100), ControlName VARCHAR(100), hole_id VARCHAR(100), batch VARCHAR(100), PRIMARY KEY (Project, samp_id))",
                         "CREATE TABLE Standards (StandardName VARCHAR(100), Element VARCHAR(100), AcceptedValue DOUBLE, PRIMARY KEY (StandardName, Element))",
                         "INSERT INTO collar (Project, hole_id, x, y, z) VALUES ('P1','BH1',1,2,3), ('P1','BH2',4,5,6)",
                         "INSERT INTO Geology (Project, hole_id, depth_from, depth_to, rocktype) VALUES ('P1','BH1',0,2,'SST'), ('P1','BH1',2,5,'SH'), ('P1','BH1',6,8,'SST')",
                         "INSERT INTO LoggingCodes VALUES ('rocktype','SST','Sandstone'), ('rocktype','SH','Shale')",
                         "INSERT INTO ValidationErrors VALUES ('P1','BH2','Gap at 5')"}
            Run("vbt_grid", Statement)
        Next
        ' Opening the explorer as an MDI child of the main form and pumping messages with DoEvents
        ' lets its tree finish loading before the caller looks up any nodes.
        Return Answering(Sub()
                             Forms.DatabaseExplorer.MdiParent = Forms.frmVelneBex
                             Forms.DatabaseExplorer.Show()
                             Application.DoEvents()
                         End Sub)
    End Function


    Private Shared ReadOnly Property Explorer As DatabaseExplorer
        Get
            Return Forms.DatabaseExplorer
        End Get
    End Property

    ''' <summary>
    ''' Starts at the tree roots and matches one path part per level by exact Text, taking the first
    ''' match. It returns Nothing as soon as a part has no match, which lets tests assert that a
    ''' node is absent.
    ''' </summary>
    Private Shared Function Node(ByVal Path As String) As TreeNode
        Dim Found As TreeNode = Nothing
        Dim Nodes = Explorer.TreeView.Nodes
        For Each Part In Path.Split("\"c)
            Found = Nodes.Cast(Of TreeNode).FirstOrDefault(Function(N) N.Text = Part)
            If Found Is Nothing Then Return Nothing
            Nodes = Found.Nodes
        Next
        Return Found
    End Function

    ''' <summary>Clicks the tree node at Path (below the database node) as the mouse does.</summary>
    Private Shared Function Click(ByVal Path As String) As TreeNode
        Dim Clicked = Node("vbt_grid\" & Path)
        Explorer.TreeView.SelectedNode = Clicked
        ' Setting SelectedNode alone does not call the explorer's NodeMouseClick handler. The
        ' private handler is therefore called directly with a left single-click event for the
        ' node, so any work it does, such as adding child nodes, takes place.
        Answering(Sub() Explorer.GetType.GetMethod("TreeView_NodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Explorer, {Explorer.TreeView, New TreeNodeMouseClickEventArgs(Clicked, MouseButtons.Left, 1, 0, 0)}))
        Return Clicked
    End Function

    ''' <summary>Double-clicks the node at Path and gives the grid it opens.</summary>
    Private Shared Function DoubleClick(ByVal Path As String) As frmDataGrid
        Dim Clicked = Click(Path)
        ' Records the grids that are already open so the one created by the double-click can be
        ' told apart from them.
        Dim Before = Forms.frmVelneBex.MdiChildren.OfType(Of frmDataGrid).ToList
        Answering(Sub() Explorer.GetType.GetMethod("TreeView_NodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Explorer, {Explorer.TreeView, New TreeNodeMouseClickEventArgs(Clicked, MouseButtons.Left, 2, 0, 0)}))
        ' SingleOrDefault returns Nothing when no new visible grid appeared and throws if more
        ' than one did, so a test fails instead of picking the wrong window.
        Return Forms.frmVelneBex.MdiChildren.OfType(Of frmDataGrid).Except(Before).SingleOrDefault(Function(G) G.Visible)
    End Function

    Private Shared Function Cells(ByVal Grid As frmDataGrid, ByVal Column As String) As String
        ' Skips the empty new-row placeholder. A null database value bound as DBNull appears as an
        ' empty entry between the commas.
        Return String.Join(",", Grid.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(R) Not R.IsNewRow).Select(Function(R) R.Cells(Column).Value.ToString))
    End Function


    <Fact>
    Public Sub RefreshBoreholesRebuildsTheTree()
        OpenExplorer()
        ' BH9 is inserted under a new project P2 after the tree is built, so only the refresh
        ' button can make it appear.
        Run("vbt_grid", "INSERT INTO collar (Project, hole_id) VALUES ('P2','BH9')")
        Answering(Sub() Explorer.ToolStripButton2.PerformClick())
        ' After the rebuild, nodes from before the refresh and the new project must both be
        ' present, along with the table list.
        Assert.NotNull(Node("vbt_grid\Projects\P1\Boreholes\BH1\Validation Errors"))
        Assert.NotNull(Node("vbt_grid\Projects\P2\Boreholes\BH9"))
        Assert.NotNull(Node("vbt_grid\Tables\Geology"))
    End Sub

    <Fact>
    Public Sub ClickingDatasheetsAddsTheBoreholeTables()
        OpenExplorer()
        ' Under BH1 the Datasheets node must be clicked before its table children exist. The later
        ' double-click tests repeat this step for the same reason.
        Click("Projects\P1\Boreholes\BH1\Datasheets")
        Assert.NotNull(Node("vbt_grid\Projects\P1\Boreholes\BH1\Datasheets\Geology"))
    End Sub

    <Fact>
    Public Sub DoubleClickingATableOpensItAll()
        OpenExplorer()
        Dim Grid = DoubleClick("Tables\Geology")

        ' Opening a table from the Tables branch shows every row, here the three seeded intervals
        ' in insert order.
        Assert.Equal("SST,SH,SST", Cells(Grid, "rocktype"))
    End Sub

    <Fact>
    Public Sub DoubleClickingABoreholeDatasheetOpensItsRowsByDepth()
        OpenExplorer()
        ' Adds a BH1 interval starting at -1 and a BH2 interval. The borehole datasheet must show
        ' only BH1's rows, ordered by depth: -1, 0, 2, 6.
        Run("vbt_grid", "INSERT INTO Geology (Project, hole_id, depth_from, depth_to) VALUES ('P1','BH1',-1,0), ('P1','BH2',0,1)")
        Click("Projects\P1\Boreholes\BH1\Datasheets")
        Dim Grid = DoubleClick("Projects\P1\Boreholes\BH1\Datasheets\Geology")
        Assert.Equal("-1,0,2,6", Cells(Grid, "depth_from"))
        ' A datasheet opened for a single borehole is expected to be in data-capture mode.
        Assert.True(Grid.DataCaptureMode)
    End Sub

    <Fact>
    Public Sub DoubleClickingAProjectDatasheetOpensTheProjectRows()
        OpenExplorer()
        ' The project datasheet must hold P1's rows from every borehole (BH1's three plus the new
        ' BH2 row) and leave out P2's row, giving BH1,BH1,BH1,BH2.
        Run("vbt_grid", "INSERT INTO Geology (Project, hole_id, depth_from, depth_to) VALUES ('P1','BH2',0,1), ('P2','BH9',0,1)")
        Click("Projects\P1\Borehole Datasheets")
        Dim Grid = DoubleClick("Projects\P1\Borehole Datasheets\Geology")
        Assert.Equal("BH1,BH1,BH1,BH2", Cells(Grid, "hole_id"))
    End Sub

    <Fact>
    Public Sub DoubleClickingValidationErrorsOpensThemReadOnly()
        OpenExplorer()
        Dim Grid = DoubleClick("Projects\P1\Boreholes\BH2\Validation Errors")
        Assert.Equal("Gap at 5", Cells(Grid, "Error"))
        ' The hidden Submit button is how the test shows that the grid is read-only.
        Assert.False(Grid.SubmitButton.Visible)
    End Sub

    <Fact>
    Public Sub DoubleClickingQualityControlNodesOpensTheirTables()
        OpenExplorer()
        ' S2 belongs to P2, so a result of only S1 shows the SubmittedControls grid is filtered to
        ' the clicked project. Standards has no Project column and is opened whole.
        Run("vbt_grid", "INSERT INTO SubmittedControls (Project, samp_id) VALUES ('P1','S1'), ('P2','S2')")
        Run("vbt_grid", "INSERT INTO Standards (StandardName, Element, AcceptedValue) VALUES ('STD1','Au',1.5)")
        Assert.Equal("S1", Cells(DoubleClick("Projects\P1\Assay Quality Control\SubmittedControls"), "samp_id"))
        Assert.Equal("STD1", Cells(DoubleClick("Projects\P1\Assay Quality Control\Standards - Accepted Values"), "StandardName"))
    End Sub

    <Fact>
    Public Sub HideTableAndShowAllTables()
        OpenExplorer()
        Click("Tables\Geology")
        ' ToolStripMenuItem1 acts on the selected table node. The hide is checked both in the tree
        ' and in the database definition ini file under the Tables section.
        Answering(Sub() Explorer.ToolStripMenuItem1.PerformClick())
        Assert.Null(Node("vbt_grid\Tables\Geology"))
        Assert.Equal("Hidden", New IniFile(CurrentDBDefFile).GetString("Tables", "Geology", ""))
        Click("Tables")
        ' ToolStripMenuItem2 is run with the Tables node selected and sets hidden tables back to
        ' Visible in the same ini entry.
        Answering(Sub() Explorer.ToolStripMenuItem2.PerformClick())
        Assert.Equal("Visible", New IniFile(CurrentDBDefFile).GetString("Tables", "Geology", ""))
    End Sub

    <Fact>
    Public Sub ViewTableInMSAccessWritesTheShortcutAndNamesOffice()
        OpenExplorer()
        Click("Tables\Geology")
        Dim Shown = Answering(Sub() Explorer.ViewTableInMSAccessToolStripMenuItem.PerformClick())
        ' The explorer writes a shortcut file named AccessShortCut.MAT into the help folder, which
        ' must name the selected table. The message it shows is checked in the next assertion.
        Assert.Contains("ObjectName=Geology", IO.File.ReadAllText(GeneralFunctions.Helpfolder() & "AccessShortCut.MAT"))
        Assert.Contains(Shown, Function(M) M.Contains("Microsoft Office Installation"))
    End Sub

    <Fact>
    Public Sub FindBoreholeHighlightsItOrSaysNotFound()
        OpenExplorer()
        Dim Typed As String = "bh2"
        ' Only a window containing a text box is filled in and accepted; any other window is left
        ' to Answering. Typed is captured by the lambda, so changing it before the second run
        ' changes what is entered.
        Dim Type As Action(Of Form) = Sub(W)
                                          If W.Controls.OfType(Of TextBox).Any Then W.Controls.OfType(Of TextBox).First.Text = Typed : W.DialogResult = DialogResult.OK
                                      End Sub
        Answering(Sub() Explorer.ToolStripButton1.PerformClick(), Type)
        ' The lowercase "bh2" still finds BH2, so the search ignores case. A found borehole is
        ' highlighted with a DarkBlue background.
        Assert.Equal(Color.DarkBlue, Node("vbt_grid\Projects\P1\Boreholes\BH2").BackColor)
        Typed = "BH7"
        Dim Shown = Answering(Sub() Explorer.ToolStripButton1.PerformClick(), Type)
        ' A borehole that does not exist produces a message naming the text that was typed.
        Assert.Contains(Shown, Function(M) M.Contains("Borehole BH7 not found."))
    End Sub

    <Fact>
    Public Sub ACollarFieldBecomesTheBoreholeTooltip()
        OpenExplorer()
        Click("Projects\P1\Boreholes\BH1")
        Answering(Sub() Explorer.AddFieldTextAsTooltipToolStripMenuItem.PerformClick(), Sub(W)
                                                                                             ' Picks collar column z in the list selector and
                                                                                             ' presses Button2 before OK. The tooltip then reads
                                                                                             ' "z=3" from BH1's z value of 3.
                                                                                             Forms.ListSelector.lbItems.SelectedItem = "z"
                                                                                             Forms.ListSelector.Button2.PerformClick()
                                                                                             W.DialogResult = DialogResult.OK
                                                                                         End Sub)
        Assert.Equal("z", New IniFile(CurrentDBDefFile).GetString("Database", "ToolTipField", ""))
        Assert.Equal("z=3", Node("vbt_grid\Projects\P1\Boreholes\BH1").ToolTipText)
        ' OK with the field kept in the selected list leaves the setting as it is.
        Answering(Sub() Explorer.AddFieldTextAsTooltipToolStripMenuItem.PerformClick(), Sub(W) W.DialogResult = DialogResult.OK)
        Assert.Equal("z", New IniFile(CurrentDBDefFile).GetString("Database", "ToolTipField", ""))
    End Sub

    <Fact>
    Public Sub FlagValidationErrorsMarksTheBoreholes()
        OpenExplorer()
        Answering(Sub() Explorer.butFlagValidationErrors.PerformClick())
        ' BH2 has a ValidationErrors row and BH1 has none, so only BH2's node takes image index 5.
        Assert.Equal(5, Node("vbt_grid\Projects\P1\Boreholes\BH2").ImageIndex)
        Assert.NotEqual(5, Node("vbt_grid\Projects\P1\Boreholes\BH1").ImageIndex)
    End Sub

    <Fact>
    Public Sub ConfigureDataGroupsOpensTheOptions()
        OpenExplorer()
        Click("Projects\P1\Data Groups")
        Answering(Sub() Explorer.ConfigureToolStripMenuItem.PerformClick(), Sub(W)
                                                                                 ' Adds collar field z as the first group field,
                                                                                 ' stored as Field0. Grouping P1's boreholes by z
                                                                                 ' then gives one node each for BH1's 3 and BH2's 6.
                                                                                 Forms.frmDataGroupOptions.cboField.Text = "z"
                                                                                 Forms.frmDataGroupOptions.butAdd.PerformClick()
                                                                                 Forms.frmDataGroupOptions.OK_Button.PerformClick()
                                                                             End Sub)
        Assert.Equal("z", New IniFile(CurrentDBDefFile).GetString("GroupFields", "Field0", ""))
        ' Data Groups is clicked again so its child nodes are rebuilt from the new setting before
        ' they are read.
        Assert.Equal({"3", "6"}, Click("Projects\P1\Data Groups").Nodes.Cast(Of TreeNode).Select(Function(N) N.Text).ToArray)
    End Sub
    ''' <summary>Opens BH1's geology datasheet from the tree.</summary>
    Private Shared Function OpenGeology() As frmDataGrid
        OpenExplorer()
        Click("Projects\P1\Boreholes\BH1\Datasheets")
        Return DoubleClick("Projects\P1\Boreholes\BH1\Datasheets\Geology")
    End Function

    Private Shared Sub Invoke(ByVal Target As Object, ByVal Method As String, ParamArray Arguments() As Object)
        ' Calls a non-public instance method by name. A misspelled name makes GetMethod return
        ' Nothing, and the call then fails with a NullReferenceException.
        Target.GetType.GetMethod(Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, Arguments)
    End Sub

    <Fact>
    Public Sub SaveWritesEditedRowsWithTheirStamp()
        Dim Grid = OpenGeology()
        ' Only the first row is edited. The assertions on the stamp therefore expect exactly one
        ' row dated today and ModifiedBy on that row only.
        Grid.DataGridView1.Item("rocktype", 0).Value = "GRN"
        Dim Shown = Answering(Sub() Grid.SubmitButton.PerformClick())
        ' An empty list shows that the save raised no message or prompt.
        Assert.Empty(Shown)
        Assert.Equal("GRN", Run("vbt_grid", "SELECT rocktype FROM Geology WHERE depth_from = 0"))
        Assert.Equal(Environment.UserName, Run("vbt_grid", "SELECT ModifiedBy FROM Geology WHERE depth_from = 0"))
        Assert.Equal(1L, Run("vbt_grid", "SELECT COUNT(*) FROM Geology WHERE DATE(DateModified) = CURDATE()"))
    End Sub

    <Fact>
    Public Sub SavingARowThatRepeatsTheKeyGivesTheServerMessage()
        Dim Grid = OpenGeology()
        ' Adds a new row through the grid's BindingSource with key P1/BH1/10. The same key is then
        ' inserted straight into the database, so saving the grid hits the primary key.
        Dim Row As DataRowView = CType(Grid.DataGridView1.DataSource, BindingSource).AddNew()
        Row("Project") = "P1" : Row("hole_id") = "BH1" : Row("depth_from") = 10 : Row("depth_to") = 11
        Row.EndEdit()
        Run("vbt_grid", "INSERT INTO Geology (Project, hole_id, depth_from, depth_to) VALUES ('P1','BH1',10,12)")
        Dim Shown = Answering(Sub() Grid.SaveToolStripButton.PerformClick())
        ' The server's "Duplicate entry" text is passed on to the user. The row already in the
        ' database keeps its depth_to of 12.
        Assert.Contains(Shown, Function(M) M.Contains("Duplicate entry"))
        Assert.Equal(12.0, Run("vbt_grid", "SELECT depth_to FROM Geology WHERE depth_from = 10"))
    End Sub

    <Fact>
    Public Sub ReloadShowsTheDatabaseRows()
        Dim Grid = OpenGeology()
        ' The change is made behind the grid's back, so only the reload can bring BAS into row 2.
        Run("vbt_grid", "UPDATE Geology SET rocktype = 'BAS' WHERE depth_from = 6")
        Answering(Sub() Grid.Reloadbutton.PerformClick())
        Assert.Equal("SST,SH,BAS", Cells(Grid, "rocktype"))
    End Sub

    <Fact>
    Public Sub CopyAndPasteCells()
        Dim Grid = OpenGeology()
        ' Copies SH from row 1 and pastes it over row 0's SST, giving SH,SH,SST.
        Grid.DataGridView1.CurrentCell = Grid.DataGridView1.Item("rocktype", 1)
        Answering(Sub() Grid.CopyToolStripButton.PerformClick())
        Grid.DataGridView1.CurrentCell = Grid.DataGridView1.Item("rocktype", 0)
        Answering(Sub() Grid.PasteToolStripButton.PerformClick())
        Assert.Equal("SH,SH,SST", Cells(Grid, "rocktype"))
    End Sub

    <Fact>
    Public Sub DoubleClickingACellPicksALoggingCode()
        Dim Grid = OpenGeology()
        Dim Column = Grid.DataGridView1.Columns("rocktype").Index
        Grid.DataGridView1.CurrentCell = Grid.DataGridView1.Item(Column, 0)
        ' The private double-click handler is called for rocktype in row 0. The callback expects a
        ' diaCodes list, picks "SH=Shale" and calls its private click handler. The cast fails if
        ' another window opens first.
        Answering(Sub() Invoke(Grid, "DataGridView1_CellMouseDoubleClick", Grid.DataGridView1, New DataGridViewCellMouseEventArgs(Column, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))),
                  Sub(W)
                      Dim Codes = CType(W, diaCodes)
                      Codes.ListBox1.SelectedItem = "SH=Shale"
                      Invoke(Codes, "ListBox1_Click", Codes.ListBox1, EventArgs.Empty)
                  End Sub)
        ' The cell receives the description Shale, not the code SH.
        Assert.Equal("Shale", Grid.DataGridView1.Item(Column, 0).Value)
    End Sub

    <Fact>
    Public Sub TranslateCodesToLiteralsAndBack()
        Dim Grid = OpenGeology()
        ' Codes are swapped for their LoggingCodes descriptions and then swapped back, so a round
        ' trip restores SST,SH,SST.
        Answering(Sub() Grid.TranslateCodesToolStripMenuItem.PerformClick())
        Assert.Equal("Sandstone,Shale,Sandstone", Cells(Grid, "rocktype"))
        Answering(Sub() Grid.TranslateLiteralsToCodesToolStripMenuItem.PerformClick())
        Assert.Equal("SST,SH,SST", Cells(Grid, "rocktype"))
    End Sub

    <Fact>
    Public Sub RecalculateFieldsWorksOutCoreRecovery()
        OpenExplorer()
        ' The CoreRecovery table is created after the explorer has loaded, so the refresh below is
        ' needed before Tables\CoreRecovery can be double-clicked.
        Run("vbt_grid", "CREATE TABLE CoreRecovery (Project VARCHAR(100), hole_id VARCHAR(100), depth_from DOUBLE, depth_to DOUBLE, RecoveredLength DOUBLE, RQDLength DOUBLE, RecoveryPercent DOUBLE, RQDPercent DOUBLE, PRIMARY KEY (Project, hole_id, depth_from))")
        Run("vbt_grid", "INSERT INTO CoreRecovery (Project, hole_id, depth_from, depth_to, RecoveredLength, RQDLength) VALUES ('P1','BH1',0,3,2,1)")
        Answering(Sub() Explorer.ToolStripButton2.PerformClick())
        Dim Grid = DoubleClick("Tables\CoreRecovery")
        Answering(Sub() Grid.RecalculateFieldsToolStripMenuItem.PerformClick())
        ' Over the 0-3 interval, a recovered length of 2 gives 2/3 = 66.67 percent and an RQD
        ' length of 1 gives 1/3 = 33.33 percent.
        Assert.Equal(66.67, Math.Round(CDbl(Cells(Grid, "RecoveryPercent")), 2))
        Assert.Equal(33.33, Math.Round(CDbl(Cells(Grid, "RQDPercent")), 2))
    End Sub

    <Fact>
    Public Sub AddRangeOfDepthsInsertsTheIntervals()
        Dim Grid = OpenGeology()
        Answering(Sub() Grid.AddRangeOfDepthsToolStripMenuItem.PerformClick(), Sub(W)
                                                                                    ' Only the depth range dialog is filled in. Start
                                                                                    ' 10, end 14 and step 2 make two intervals, 10-12
                                                                                    ' and 12-14.
                                                                                    If TypeOf W Is DepthRangeDialog Then
                                                                                        Forms.DepthRangeDialog.txStartDepth.Text = "10"
                                                                                        Forms.DepthRangeDialog.txEndDepth.Text = "14"
                                                                                        Forms.DepthRangeDialog.txStep.Text = "2"
                                                                                        Forms.DepthRangeDialog.OK_Button.PerformClick()
                                                                                    End If
                                                                                End Sub)
        ' The new intervals appear in the grid after BH1's existing 0, 2 and 6. The query that
        ' follows confirms they were saved with their depth_to values.
        Assert.Equal("0,2,6,10,12", Cells(Grid, "depth_from"))
        Assert.Equal("10-12,12-14", Run("vbt_grid", "SELECT GROUP_CONCAT(CONCAT(depth_from, '-', depth_to) ORDER BY depth_from) FROM Geology WHERE hole_id = 'BH1' AND depth_from >= 10"))
    End Sub

    <Fact>
    Public Sub AStepOfZeroIsRefused()
        Dim Grid = OpenGeology()
        Dim Shown As New List(Of String)
        Answering(Sub() Grid.AddRangeOfDepthsToolStripMenuItem.PerformClick(), Sub(W)
                                                                                    If TypeOf W Is DepthRangeDialog Then
                                                                                        Forms.DepthRangeDialog.txStartDepth.Text = "10"
                                                                                        Forms.DepthRangeDialog.txEndDepth.Text = "14"
                                                                                        Forms.DepthRangeDialog.txStep.Text = "0"
                                                                                        ' The OK click is wrapped in its own Answering so
                                                                                        ' the message it raises is collected while the
                                                                                        ' dialog is still open.
                                                                                        Shown.AddRange(Answering(Sub() Forms.DepthRangeDialog.OK_Button.PerformClick()))
                                                                                    End If
                                                                                End Sub)
        Assert.Contains(Shown, Function(M) M.Contains("Enter numeric depths and a step greater than 0"))
        ' The Geology table still has its three seeded rows, so a refused step inserts nothing.
        Assert.Equal(3L, Run("vbt_grid", "SELECT COUNT(*) FROM Geology"))
    End Sub

    <Fact>
    Public Sub FindAndReplaceInTheSelectedCells()
        Dim Grid = OpenGeology()
        ' Only rows 0 and 1 of rocktype are selected. Row 2's SST keeps its S even though it
        ' matches.
        Grid.DataGridView1.ClearSelection()
        Grid.DataGridView1.Item("rocktype", 0).Selected = True
        Grid.DataGridView1.Item("rocktype", 1).Selected = True
        Dim Find As String = "S"
        Dim Shown As New List(Of String)
        Dim Fill As Action(Of Form) = Sub(W)
                                          If TypeOf W Is FindAndReplace Then
                                              Forms.FindAndReplace.txFind.Text = Find
                                              Forms.FindAndReplace.txReplace.Text = "X"
                                              ' Shown collects the messages from both runs, so the
                                              ' second assertion can find its text alongside the
                                              ' first run's.
                                              Shown.AddRange(Answering(Sub() Forms.FindAndReplace.OK_Button.PerformClick()))
                                          End If
                                      End Sub
        Answering(Sub() Grid.FindAndReplaceToolStripMenuItem.PerformClick(), Fill)
        ' Every S in the selected cells is replaced: SST becomes XXT and SH becomes XH, which is 2
        ' changed cells.
        Assert.Equal("XXT,XH,SST", Cells(Grid, "rocktype"))
        Assert.Contains(Shown, Function(M) M.Contains("2 cell(s) changed"))
        ' Find is captured by Fill, so clearing it makes the second run submit empty search text.
        Find = ""
        Answering(Sub() Grid.FindAndReplaceToolStripMenuItem.PerformClick(), Fill)
        Assert.Contains(Shown, Function(M) M.Contains("Enter the text to find"))
    End Sub

    <Fact>
    Public Sub ValidateDepthsMarksOverlaps()
        Dim Grid = OpenGeology()
        ' Ending the first interval at 3 makes it run past the start of the next interval at 2,
        ' which is an overlap. The 6-8 row touches neither and must carry no error text.
        Grid.DataGridView1.Item("depth_to", 0).Value = 3
        Dim Shown = Answering(Sub() Grid.ValidateDataToolStripMenuItem.PerformClick())
        Assert.Contains(Shown, Function(M) M.Contains("Validation Error"))
        Assert.Equal("Overlap!", Grid.DataGridView1.Item("depth_to", 0).ErrorText)
        Assert.True(String.IsNullOrEmpty(Grid.DataGridView1.Item("depth_to", 2).ErrorText))
    End Sub

    ''' <summary>Shows the grid's print preview and returns the number of pages it holds.</summary>
    Private Shared Function PreviewPages(ByVal Grid As frmDataGrid) As Integer
        ' Pages stays Nothing unless the preview window opens and the callback runs, so the return
        ' line fails in that case.
        Dim Pages As Array = Nothing
        Dim Shown = Answering(Sub() Grid.PrintPreviewToolStripMenuItem.PerformClick(),
                              Sub(W)
                                  ' The preview control is refreshed before its non-public
                                  ' page_infos array is read, so the page count comes from the
                                  ' document as currently drawn.
                                  Grid.PrintPreviewDialog1.PrintPreviewControl.Refresh()
                                  Pages = GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Grid.PrintPreviewDialog1.PrintPreviewControl)
                              End Sub)
        ' The preview dialog's title must be the only text Answering reports.
        Assert.Equal({Grid.PrintPreviewDialog1.Text}, Shown)
        Return Pages.Length
    End Function

    <Fact>
    Public Sub PrintPreviewShowsTheGrid()
        Dim Grid = OpenGeology()
        Assert.Equal(1, PreviewPages(Grid))
        Dim Pdfs = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Counts the files already in the user's PDF folder. Accepting the print dialog is
        ' expected to add a new file there within 30 seconds.
        Dim Before = If(IO.Directory.Exists(Pdfs), IO.Directory.GetFiles(Pdfs).Length, 0)
        Assert.Equal({"Print"}, Answering(Sub() Grid.PrintToolStripMenuItem.PerformClick(), Sub(W) W.AcceptButton.PerformClick()))
        Assert.True(Threading.SpinWait.SpinUntil(Function() IO.Directory.Exists(Pdfs) AndAlso IO.Directory.GetFiles(Pdfs).Length > Before, 30000))
        Assert.Equal({"Page Setup"}, Answering(Sub() Grid.PageSetupToolStripMenuItem.PerformClick()))
    End Sub

    <Fact>
    Public Sub A128RowGridPrintsOnThreePages()
        OpenExplorer()
        ' The seq_10_to_134 sequence table yields depths 10 through 134, which is 125 rows.
        ' Together with BH1's 3 seeded rows that makes 128 rows, which the preview must lay out on
        ' 3 pages.
        Run("vbt_grid", "INSERT INTO Geology (Project, hole_id, depth_from, depth_to) SELECT 'P1', 'BH1', seq, seq + 1 FROM seq_10_to_134")
        Click("Projects\P1\Boreholes\BH1\Datasheets")
        Assert.Equal(3, PreviewPages(DoubleClick("Projects\P1\Boreholes\BH1\Datasheets\Geology")))
    End Sub

    <Fact>
    Public Sub TheToolbarPrintsTheRows()
        Dim Grid = OpenGeology()
        Dim Pdfs = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        IO.Directory.CreateDirectory(Pdfs)
        ' The names of files already in the PDF folder are recorded so the printout can be found
        ' as the one new file.
        Dim Before = IO.Directory.GetFiles(Pdfs)
        Answering(Sub() Grid.PrintToolStripButton.PerformClick(), Sub(W) W.AcceptButton.PerformClick())
        Dim Rows = Function()
                       Dim Pdf = IO.Directory.GetFiles(Pdfs).Except(Before).FirstOrDefault
                       If Pdf Is Nothing Then Return ""
                       ' Runs pdftotext with -layout and output to standard output. The printed
                       ' text comes back as lines that keep the page's column layout.
                       Dim Text = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd
                       ' Keeps the lines for BH1's rows, leaving out the title line that contains
                       ' Geology, and takes the last word of each as the rocktype.
                       Return String.Join(",", Text.Split(ControlChars.Lf).Where(Function(L) L.Contains("BH1") And Not L.Contains("Geology")).Select(Function(L) L.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Last))
                   End Function
        ' The file may not exist yet, or may still be incomplete, so the check is repeated for up
        ' to 30 seconds. The last result is passed as the failure message.
        Assert.True(Threading.SpinWait.SpinUntil(Function() Rows() = "SST,SH,SST", 30000), Rows())
    End Sub

    <Fact>
    Public Sub AnUntouchedDatasheetClosesWithoutAsking()
        Dim Grid = OpenGeology()
        ' A grid with no edits closes without showing any prompt.
        Assert.Empty(Answering(Sub() Grid.Close()))
    End Sub

    <Fact>
    Public Sub ViewOptionsChangeTheGrid()
        Dim Grid = OpenGeology()
        Dim Size = Grid.DataGridView1.Font.Size
        Answering(Sub() Grid.IncreaToolStripMenuItem.PerformClick())
        Assert.True(Grid.DataGridView1.Font.Size > Size)
        ' With the current cell in depth_to, freezing columns must leave hole_id frozen, since it
        ' sits to the left of depth_to.
        Grid.DataGridView1.CurrentCell = Grid.DataGridView1.Item("depth_to", 0)
        Answering(Sub() Grid.FreezeColumnsToolStripMenuItem.PerformClick())
        Assert.True(Grid.DataGridView1.Columns("hole_id").Frozen)
        Answering(Sub() Grid.UnfreezeColumnsToolStripMenuItem.PerformClick())
        Assert.False(Grid.DataGridView1.Columns("hole_id").Frozen)
    End Sub

    <Fact>
    Public Sub ReorderColumnsListsTheColumnsInDisplayOrder()
        Dim Grid = OpenGeology()
        Dim Listed As String = ""
        Answering(Sub() Grid.ReorderColumnsToolStripMenuItem1.PerformClick(), Sub(W)
                                                                                   ' The list is captured before rocktype is moved up,
                                                                                   ' so the assertion checks the display order as it
                                                                                   ' was when the dialog opened.
                                                                                   Listed = String.Join(",", Forms.Listbox_reorderable.ListBox1.Items.Cast(Of String))
                                                                                   Forms.Listbox_reorderable.ListBox1.SelectedItem = "rocktype"
                                                                                   Forms.Listbox_reorderable.butUp.PerformClick()
                                                                                   Forms.Listbox_reorderable.OK_Button.PerformClick()
                                                                               End Sub)
        Assert.Equal("Project,hole_id,depth_from,depth_to,rocktype,datemodified,modifiedby", Listed)
    End Sub

    <Fact>
    Public Sub EditLegendMakesTheCodeBitmap()
        Dim Grid = OpenGeology()
        Dim Bitmap = VGLegendBitmapsFolder & "\SST.bmp"
        ' Any existing SST bitmap is deleted first, so the file found afterwards must have been
        ' made by Edit Legend for the current cell's code.
        IO.File.Delete(Bitmap)
        Grid.DataGridView1.CurrentCell = Grid.DataGridView1.Item("rocktype", 0)
        Answering(Sub() Grid.EditLegendToolStripMenuItem.PerformClick())
        Assert.True(IO.File.Exists(Bitmap))
    End Sub
End Class
