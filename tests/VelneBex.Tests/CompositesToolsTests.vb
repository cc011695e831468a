Imports System.IO

''' <summary>
''' Exercises the compositing dialog and the explorer's and main window's tool menus. Each test
''' builds a fresh vbt_comp with the generic structure, drives the forms directly or through
''' Answering, and then checks tables, files or window fields.
''' </summary>
Public Class CompositesToolsTests
    Implements IDisposable
    Private Const DB As String = "vbt_comp"

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing runs inside Answering, like every other action in these tests that may raise a
        ' question.
        Answering(Sub() Forms.frmVelneBex.Close())
    End Sub

    ''' <summary>Opens vbt_comp with the program's generic structure, as the explorer makes it on a new database.</summary>
    Private Shared Function OpenStructuredDatabase() As List(Of String)
        Answering(Sub()
                      ' Every explorer left open by a previous test is closed first. ToList copies
                      ' OpenForms, because closing a window changes that collection while it is
                      ' being enumerated.
                      For Each Window In Application.OpenForms.OfType(Of DatabaseExplorer).ToList
                          Window.Close()
                      Next
                  End Sub)
        OpenTestDatabase(DB)
        ' Both flags are set before the explorer is shown, so showing it builds the generic
        ' structure into vbt_comp.
        NewDB = True
        NewDBGenericStructure = True
        Return Answering(Sub()
                             Forms.DatabaseExplorer.MdiParent = Forms.frmVelneBex
                             Forms.DatabaseExplorer.Show()
                             ' DoEvents lets the shown explorer handle its pending messages before
                             ' Answering returns.
                             Application.DoEvents()
                         End Sub)
    End Function

    ''' <summary>The HelpMessage log that the help window keeps.</summary>
    Private Shared Function Log() As String
        ' The help window's rich text box is found by name in any nested container, and
        ' Find(...)(0) throws if it is absent. CR is turned into LF so assertions can search with
        ' vbLf.
        Return CType(Help, Form).Controls.Find("rtbMessages", True)(0).Text.Replace(vbCr, vbLf)
    End Function

    ''' <summary>Opens vbt_comp with boreholes BH1 and BH2 (10 m), each with the Au assays 0-1 m 2, 1-2 m 4 and 2-4 m 1.</summary>
    Private Shared Sub OpenAssayDatabase()
        OpenStructuredDatabase()
        Run(DB, "INSERT INTO collar (Project, hole_id, max_depth) VALUES ('P1','BH1',10),('P1','BH2',10)")
        ' Assays is created outside the generic structure, so tests call RefreshSchemas before the
        ' dialog has to list it.
        Run(DB, "CREATE TABLE Assays (Project varchar(100), hole_id varchar(100), depth_from double, depth_to double, Au double)")
        Run(DB, "INSERT INTO Assays VALUES ('P1','BH1',0,1,2),('P1','BH1',1,2,4),('P1','BH1',2,4,1),('P1','BH2',0,1,2),('P1','BH2',1,2,4),('P1','BH2',2,4,1)")
    End Sub

    ''' <summary>
    ''' This is the success question that a compositing run raises: the caption, a colon, then the
    ''' text with a CR before "Close form?". Handlers recognise it by the window text "Compositing".
    ''' </summary>
    Private Const Done As String = "Compositing: Compositing Successful!" & vbCr & "Close form?"

    <Fact>
    Public Sub CompositeIntervalsAndFixedLengthFillTheResultsTables()
        OpenAssayDatabase()
        Run(DB, "CREATE TABLE Zones (Project varchar(100), hole_id varchar(100), depth_from double, depth_to double, Zone varchar(50))")
        Run(DB, "INSERT INTO Zones VALUES ('P1','BH1',0,2,'Ore'),('P1','BH1',2,4,'Waste'),('P1','BH2',0,2,'Ore'),('P1','BH2',2,4,'Waste')")
        ' BH2's 2-4 m assay becomes 2.5, so BH2's results differ from BH1's.
        Run(DB, "UPDATE Assays SET Au=2.5 WHERE hole_id='BH2' AND depth_from=2")
        RefreshSchemas(False)
        ' A user whose locale writes decimals with a comma gets the same results.
        Dim Messages As List(Of String) = Nothing
        ' InCulture runs the whole dialog session with de-DE as the culture, where 2.5 is written
        ' 2,5.
        InCulture("de-DE", Sub() Messages = Answering(Sub()
                                     Forms.DatabaseExplorer.CreateCompositesToolStripMenuItem.PerformClick()
                                     Dim Dialog = OpenWindow(Of CompositesDialogBox)()
                                     Dialog.cboProject.Text = "P1"
                                     Dialog.TabControl1.SelectedTab = Dialog.tabCompositeIntervals
                                     Dialog.cboIntervalsTable.Text = "Zones"
                                     Dialog.cboIntervalsFieldname.Text = "Zone"
                                     Dialog.cboTableToComposite.Text = "Assays"
                                     Dialog.dgvFields.Rows.Add("Au")
                                     Dialog.cboResultsIntervalTableName.Text = "AuComp"
                                     Dialog.Button1.PerformClick()
                                     ' The handler answers No to "Close form?", so the dialog
                                     ' stays open and the fixed-length job can run in it next.
                                     Dialog.OK_Button.PerformClick()
                                     Dialog.TabControl1.SelectedTab = Dialog.tabFixedIntervals
                                     Dialog.chkIntervals.Checked = False
                                     Dialog.cboFixedCompTableName.Text = "Assays"
                                     Dialog.dgvFixedWidth.Rows.Add("Au")
                                     ' The intervals are 2 m wide, with a minimum of 1 m.
                                     Dialog.txIntervalWidth.Text = "2" : Dialog.txMinimumWidth.Text = "1"
                                     Dialog.cboFixedWidthResultsTable.Text = "AuFixed"
                                     Dialog.OK_Button.PerformClick()
                                 End Sub, Sub(W) If W.Text = "Compositing" Then W.DialogResult = DialogResult.No))
        ' Each result field is added once, for the first borehole, with no error box for the second.
        Assert.Equal({Done, Done}, Messages)
        ' BH2's Ore zone of 0-2 m covers Au 2 over 0-1 and Au 4 over 1-2, which gives the
        ' length-weighted (2 × 1 + 4 × 1) / 2 = 3.
        Assert.Equal(3.0, CDbl(Run(DB, "SELECT Au FROM AuComp WHERE hole_id='BH2' AND Zone='Ore'")))
        Assert.Equal(2.5, CDbl(Run(DB, "SELECT Au FROM AuComp WHERE hole_id='BH2' AND Zone='Waste'")))
        ' BH2's fixed intervals are 0-2 → 3 and 2-4 → 2.5. The comma is GROUP_CONCAT's separator,
        ' so a value stored as "2,5" would fail the match. The depth_to filter drops the intervals
        ' below 4 m.
        Assert.Equal("3,2.5", Run(DB, "SELECT GROUP_CONCAT(Au ORDER BY depth_from) FROM AuFixed WHERE hole_id='BH2' AND depth_to<=4"))
    End Sub

    ''' <summary>Classifies Au of InputTable for borehole BH1 of Project into AuClass (Low up to 1, High up to 10) in the compositing dialog, answering its windows with Answer.</summary>
    Private Shared Function ClassifyBH1(ByVal Project As String, ByVal InputTable As String, ByVal Answer As Action(Of Form)) As List(Of String)
        ' Neither create button is pressed, so AuClass and its Class field must already exist when
        ' this is called.
        Return Answering(Sub()
                             Forms.DatabaseExplorer.CreateCompositesToolStripMenuItem.PerformClick()
                             Dim Dialog = OpenWindow(Of CompositesDialogBox)()
                             Dialog.cboProject.Text = Project : Dialog.cboBorehole.Text = "BH1"
                             Dialog.TabControl1.SelectedTab = Dialog.tabClassifyNumeric
                             Dialog.cboInpTable.Text = InputTable : Dialog.cboInpField.Text = "Au"
                             Dialog.cboDestTable.Text = "AuClass" : Dialog.cboDestField.Text = "Class"
                             ' Each grid row gives a lower bound, an upper bound and a class name.
                             Dialog.DataGridView1.Rows.Add("0", "1", "Low")
                             Dialog.DataGridView1.Rows.Add("1", "10", "High")
                             Dialog.OK_Button.PerformClick()
                         End Sub, Answer)
    End Function

    <Fact>
    Public Sub ClassifyByValueWritesTheClassIntervals()
        OpenAssayDatabase()
        RefreshSchemas(False)
        Dim Messages = Answering(Sub()
                                     Forms.DatabaseExplorer.CreateCompositesToolStripMenuItem.PerformClick()
                                     Dim Dialog = OpenWindow(Of CompositesDialogBox)()
                                     Dialog.cboProject.Text = "P1"
                                     Dialog.TabControl1.SelectedTab = Dialog.tabClassifyNumeric
                                     Dialog.cboInpTable.Text = "Assays" : Dialog.cboInpField.Text = "Au"
                                     Dialog.cboDestTable.Text = "AuClass" : Dialog.cboDestField.Text = "Class"
                                     ' The destination table and field are created before the run.
                                     Dialog.butCreateTable.PerformClick() : Dialog.butCreateField.PerformClick()
                                     Dialog.DataGridView1.Rows.Add("0", "1", "Low")
                                     Dialog.DataGridView1.Rows.Add("1", "10", "High")
                                     Dialog.OK_Button.PerformClick()
                                 End Sub, Sub(W) If W.Text = "Compositing" Then W.DialogResult = DialogResult.Yes)
        Assert.Equal({Done}, Messages)
        ' Au 2 and 4 are over 1 and join as one High interval; Au 1 is Low.
        For Each Borehole In {"BH1", "BH2"}
            ' Au 1 lands in Low, whose upper bound is 1, rather than in High, which starts at 1.
            Assert.Equal("0-2 High,2-4 Low", Run(DB, "SELECT GROUP_CONCAT(depth_from,'-',depth_to,' ',Class ORDER BY depth_from) FROM AuClass WHERE hole_id='" & Borehole & "'"))
        Next
        ' One borehole of every project, keeping the rows already there after No.
        Run(DB, "DELETE FROM AuClass WHERE hole_id='BH1'")
        Run(DB, "INSERT INTO AuClass (Project, hole_id, depth_from, depth_to, Class) VALUES ('P1','BH1',5,6,'Old')")
        ' The handler answers by caption: Yes to "Compositing", and No to every other window,
        ' including the overwrite question.
        Messages = ClassifyBH1("*", "Assays", Sub(W) W.DialogResult = If(W.Text = "Compositing", DialogResult.Yes, DialogResult.No))
        ' The overwrite question comes before the success message.
        Assert.Equal({"Overwrite Existing Compositing Results: Delete the contents of the destinations table?", Done}, Messages)
        Assert.Equal("0-2 High,2-4 Low,5-6 Old", Run(DB, "SELECT GROUP_CONCAT(depth_from,'-',depth_to,' ',Class ORDER BY depth_from) FROM AuClass WHERE hole_id='BH1'"))
        ' Each point of a point-depth table spans halfway to its neighbours, and the last one down
        ' to its own depth, in a locale that writes decimals with a comma too.
        Run(DB, "CREATE TABLE AuPoints (Project varchar(100), hole_id varchar(100), depth double, Au double)")
        ' The points are at 10 m (Au 2), 11 m (0.5) and 16 m (5). The midpoints 10.5 and 13.5 give
        ' the spans 10-10.5, 10.5-13.5 and 13.5-16, classed High, Low and High.
        Run(DB, "INSERT INTO AuPoints VALUES ('P1','BH1',10,2),('P1','BH1',11,0.5),('P1','BH1',16,5)")
        RefreshSchemas(False)
        ' Yes to every window, including the overwrite question, so BH1's earlier rows, 'Old'
        ' among them, are gone from the result below.
        InCulture("de-DE", Sub() ClassifyBH1("P1", "AuPoints", Sub(W) W.DialogResult = DialogResult.Yes))
        Assert.Equal("10-10.5 High,10.5-13.5 Low,13.5-16 High", Run(DB, "SELECT GROUP_CONCAT(depth_from,'-',depth_to,' ',Class ORDER BY depth_from) FROM AuClass WHERE hole_id='BH1'"))
    End Sub

    <Fact>
    Public Sub CompositeByReefDesignationWritesTheDesignatedIntervals()
        OpenAssayDatabase()
        Run(DB, "CREATE TABLE Reefs (Project varchar(100), hole_id varchar(100), depth_from double, depth_to double, Reef varchar(50))")
        ' BH1 has Reef over 0.5-2 and Footwall over 2-5. BH2 has only Reef over 2.5-3, inside its
        ' 2-4 assay.
        Run(DB, "INSERT INTO Reefs VALUES ('P1','BH1',0.5,2,'Reef'),('P1','BH1',2,5,'Footwall'),('P1','BH2',2.5,3,'Reef')")
        RefreshSchemas(False)
        Dim Messages = Answering(Sub()
                                     Forms.DatabaseExplorer.CreateCompositesToolStripMenuItem.PerformClick()
                                     Dim Dialog = OpenWindow(Of CompositesDialogBox)()
                                     Dialog.cboProject.Text = "P1"
                                     Dialog.TabControl1.SelectedTab = Dialog.TabReef
                                     Dialog.cboDesigTablename.Text = "Reefs" : Dialog.cboDesigFieldname.Text = "Reef"
                                     Dialog.cboDesigCompositeTable.Text = "Assays"
                                     Dialog.dgvDesig.Rows.Add("Au")
                                     Dialog.cboDesigResultsTable.Text = "ReefComp"
                                     Dialog.OK_Button.PerformClick()
                                 End Sub, Sub(W) If W.Text = "Compositing" Then W.DialogResult = DialogResult.Yes)
        Assert.Equal({Done}, Messages)
        ' The assays, padded with 0 to the end of the hole, cut at the designations' depths.
        Assert.Equal("0.5-1 Reef 2,1-2 Reef 4,2-4 Footwall 1,4-5 Footwall 0", Run(DB, "SELECT GROUP_CONCAT(depth_from,'-',depth_to,' ',Reef,' ',Au ORDER BY depth_from) FROM ReefComp WHERE hole_id='BH1'"))
        ' A designation inside one assay interval is that interval's piece alone.
        Assert.Equal("2.5-3 Reef 1", Run(DB, "SELECT GROUP_CONCAT(depth_from,'-',depth_to,' ',Reef,' ',Au ORDER BY depth_from) FROM ReefComp WHERE hole_id='BH2'"))
    End Sub

    <Fact>
    Public Sub ABoreholeWithNoIntervalsIsReportedAndKeepsItsResults()
        OpenStructuredDatabase()
        Run(DB, "INSERT INTO collar (Project, hole_id, max_depth) VALUES ('P1','BH1',10)")
        Run(DB, "CREATE TABLE Assays (Project varchar(100), hole_id varchar(100), depth_from double, depth_to double, Au double)")
        Run(DB, "INSERT INTO Assays VALUES ('P1','BH1',0,1,2)")
        ' Zones is created empty, so the run finds no interval for BH1.
        Run(DB, "CREATE TABLE Zones (Project varchar(100), hole_id varchar(100), depth_from double, depth_to double, Zone varchar(50))")
        RefreshSchemas(False)
        Dim Messages = Answering(Sub()
                                     Forms.DatabaseExplorer.CreateCompositesToolStripMenuItem.PerformClick()
                                     Dim Dialog = OpenWindow(Of CompositesDialogBox)()
                                     Dialog.cboProject.Text = "P1"
                                     Dialog.TabControl1.SelectedTab = Dialog.tabCompositeIntervals
                                     Dialog.cboIntervalsTable.Text = "Zones" : Dialog.cboIntervalsFieldname.Text = "Zone"
                                     Dialog.cboTableToComposite.Text = "Assays"
                                     Dialog.dgvFields.Rows.Add("Au")
                                     Dialog.cboResultsIntervalTableName.Text = "AuComp"
                                     Dialog.OK_Button.PerformClick()
                                     ' Cancel closes the dialog, which stays open after OK. The
                                     ' last assertion checks that no compositing dialog remains.
                                     Dialog.Cancel_Button.PerformClick()
                                 End Sub)
        Assert.Equal({Done}, Messages)
        ' The missing intervals are reported in the help log rather than in a message box, and the
        ' run still ends with the success message.
        Assert.Contains("WARNING : No composite intervals found in table : Zones", Log())
        ' The count succeeds, so AuComp was created, but it holds no row.
        Assert.Equal(0L, Run(DB, "SELECT COUNT(*) FROM AuComp"))
        Assert.Empty(Application.OpenForms.OfType(Of CompositesDialogBox))
    End Sub

    Private Shared Function OpenWindow(Of T As Form)() As T
        ' The search covers Application.OpenForms, so windows that are not MDI children are found
        ' too. Last throws when none of type T is open.
        Return Application.OpenForms.OfType(Of T).Last
    End Function

    Private Shared Sub Press(ByVal Window As Form, ByVal Caption As String)
        ' The first button with exactly this caption in any nested container is pressed; First
        ' throws if there is none.
        AllControls(Window).OfType(Of Button).First(Function(B) B.Text = Caption).PerformClick()
    End Sub

    ''' <summary>Types FileName into a file dialog's name box and presses Open.</summary>
    Private Shared Sub ChooseFile(ByVal Window As Form, ByVal FileName As String)
        ' The exact type ComboBox, excluding subclasses, with the DropDown style is taken as the
        ' file dialog's editable name box.
        AllControls(Window).OfType(Of ComboBox).First(Function(C) C.GetType Is GetType(ComboBox) AndAlso C.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
        Press(Window, "Open")
    End Sub

    ''' <summary>Presses OK in the folder browser window, which opens on the dialog's SelectedPath.</summary>
    Private Shared Sub ChooseFolder(ByVal Window As Form)
        Press(Window, "OK")
    End Sub

    Private Shared Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        ' Each control is yielded before its descendants, depth-first and lazily, so First in
        ' Press and ChooseFile stops at the first match.
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(C) {C}.Concat(AllControls(C)))
    End Function

    <Fact>
    Public Sub DmsToDegreesAndBack()
        OpenStructuredDatabase()
        Forms.DatabaseExplorer.DMSToDegreesToolStripMenuItem.PerformClick()
        Dim Calculator = OpenWindow(Of dmscalculator)()
        ' The degrees' sign applies to the whole angle: −(10 + 30/60) = −10.5.
        Calculator.txdeg.Text = "-10" : Calculator.txmin.Text = "30" : Calculator.txsec.Text = "0"
        Calculator.Button1.PerformClick()
        Assert.Equal("-10.5", Calculator.txdecdeg.Text)
        ' 10.5125° gives 10°; 0.5125 × 60 = 30.75' gives 30'; and 0.75 × 60 gives 45.00", with two
        ' decimals.
        Calculator.txdecdeg.Text = "10.5125"
        Calculator.Button2.PerformClick()
        Assert.Equal({"10", "30", "45.00"}, {Calculator.txdeg.Text, Calculator.txmin.Text, Calculator.txsec.Text})
        ' An angle between -1 and 0 keeps its sign both ways.
        Calculator.txdeg.Text = "-0" : Calculator.txmin.Text = "30" : Calculator.txsec.Text = "0"
        Calculator.Button1.PerformClick()
        Assert.Equal("-0.5", Calculator.txdecdeg.Text)
        Calculator.Button2.PerformClick()
        ' On the way back the seconds come out with two integer digits: 00.00.
        Assert.Equal({"-0", "30", "00.00"}, {Calculator.txdeg.Text, Calculator.txmin.Text, Calculator.txsec.Text})
        Calculator.Close()
    End Sub

    <Fact>
    Public Sub CoreSampleVolumeAndMass()
        OpenStructuredDatabase()
        Forms.DatabaseExplorer.CoreSampleMassToolStripMenuItem.PerformClick()
        Dim Calculator = OpenWindow(Of CoreSampleVolumeCalculator)()
        ' Volume and mass are read right after the texts are set, with no button pressed.
        Calculator.txDiameter.Text = "50" : Calculator.txCoreLength.Text = "1" : Calculator.txDensity.Text = "2.7"
        Calculator.cboCoreSplit.Text = "Half Core"
        ' The volume fits a core radius of 2.5 and a length of 100 in the same unit: π × 2.5² ×
        ' 100 / 2 = 981.7 for half core. The mass, 2650.6, is 981.7 × 2.7 rounded.
        Assert.Equal({"981.7", "2650.6"}, {Calculator.txVolume.Text, Calculator.txMass.Text})
        Calculator.txDensity.Text = "abc"
        ' A density that is not a number leaves the last mass shown.
        Assert.Equal("2650.6", Calculator.txMass.Text)
        Calculator.Close()
    End Sub

    <Fact>
    Public Sub PeriodicTableShowsEveryElement()
        OpenStructuredDatabase()
        Forms.DatabaseExplorer.PeriodicTableToolStripMenuItem.PerformClick()
        Dim Table = Forms.frmPeriodicTable1
        ' Each label's line breaks become spaces, so a cell reads as number, symbol and name.
        Dim Cells = Table.Controls.OfType(Of Label).Select(Function(L) L.Text.Replace(vbCrLf, " ")).ToList
        ' The table is closed before the assertions, so a failing check does not leave it open.
        Table.Close()
        Assert.Equal(118, Cells.Count)
        Assert.Contains("79 Au Gold", Cells)
    End Sub

    <Fact>
    Public Sub DipAndDipDirectionFromAlphaBeta()
        OpenStructuredDatabase()
        Run(DB, "INSERT INTO collar (Project, hole_id, max_depth, x, y, z) VALUES ('P1','BH1',50,0,0,0)")
        Run(DB, "INSERT INTO survey (Project, hole_id, depth, azimuth, dip) VALUES ('P1','BH1',0,90,-60)")
        ' BH2 has the same attitude from two surveys, so its hole dip comes from between them.
        Run(DB, "INSERT INTO collar (Project, hole_id, max_depth, x, y, z) VALUES ('P1','BH2',50,0,0,0)")
        ' BH1 has one survey, azimuth 90 and dip −60. BH2 has two surveys with that same attitude.
        Run(DB, "INSERT INTO survey (Project, hole_id, depth, azimuth, dip) VALUES ('P1','BH2',0,90,-60),('P1','BH2',40,90,-60)")
        Run(DB, "ALTER TABLE Structure ADD alpha double, ADD beta double")
        ' Both boreholes have a structure at 10 m with alpha 30 and beta 0.
        Run(DB, "INSERT INTO Structure (Project, hole_id, depth, alpha, beta) VALUES ('P1','BH1',10,30,0),('P1','BH2',10,30,0)")
        Dim Form = Forms.frmOrientedCore
        Dim Messages = Answering(Sub()
                                     Forms.DatabaseExplorer.CalculateDipDirectionFromAToolStripMenuItem.PerformClick()
                                     ' The single calculation uses the same hole attitude and
                                     ' angles as the stored rows, so its result fields hold the
                                     ' answer expected for every row.
                                     Form.txBhDipDir.Text = "90" : Form.txBhDip.Text = "-60" : Form.txAlpha.Text = "30" : Form.txBeta.Text = "0"
                                     Form.butCalc.PerformClick()
                                     ' Borehole "*" runs the table calculation over all of P1's
                                     ' boreholes.
                                     Form.cboProject.Text = "P1" : Form.cboBorehole.Text = "*"
                                     Form.cboTableName.Text = "Structure"
                                     Form.cboAlpha.Text = "alpha" : Form.cboBeta.Text = "beta" : Form.cboDip.Text = "PlaneDip" : Form.cboDipDir.Text = "PlaneDipDir"
                                     Form.butOK.PerformClick()
                                 End Sub, Sub(W) W.DialogResult = DialogResult.Yes)
        For Each Borehole In {"BH1", "BH2"}
            ' The stored dip and dip direction, formatted "0.00", must equal the texts of the
            ' single calculation.
            Assert.Equal({Form.txPlaneDip.Text, Form.txPlaneDipDir.Text}, {Format(CDbl(Run(DB, "SELECT PlaneDip FROM Structure WHERE hole_id='" & Borehole & "'")), "0.00"), Format(CDbl(Run(DB, "SELECT PlaneDipDir FROM Structure WHERE hole_id='" & Borehole & "'")), "0.00")})
        Next
        Assert.Contains("Plane Calculation: Calculation Complete, Close Form?", Messages)
    End Sub

    <Fact>
    Public Sub CreateBoreholeFolderStructure()
        OpenStructuredDatabase()
        Run(DB, "INSERT INTO collar (Project, hole_id, max_depth) VALUES ('P1','BH1',10),('P1','BH2',10),('P2','BH3',10)")
        Dim Root = Path.Combine(Path.GetTempPath, "vbt_comp_folders")
        ' The root is deleted and created again, so each run starts from an empty folder.
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        Directory.CreateDirectory(Root)
        ' SelectedPath is set in advance, so the folder browser opens on Root and ChooseFolder
        ' only presses OK.
        Forms.DatabaseExplorer.FolderBrowserDialog1.SelectedPath = Root
        Dim Messages = Answering(Sub() Forms.DatabaseExplorer.CreateFolderStructureToolStripMenuItem.PerformClick(),
                  Sub(W)
                      ' Choosing P1 means P2's BH3 gets no folder, as the last assertion checks.
                      If TypeOf W Is diaSelectProject Then CType(W, diaSelectProject).Project = "P1"
                      If W.Text = "Browse For Folder" Then ChooseFolder(W)
                      If TypeOf W Is diaBasicList Then
                          Dim List = CType(W, diaBasicList)
                          ' The list holds one sub-folder, Logs, with the include box ticked.
                          List.chkInclude.Checked = True
                          List.DataGridView1.Rows.Add("Logs")
                          List.OK_Button.PerformClick()
                      End If
                  End Sub)
        ' The folders are built as Root/project/borehole/sub-folder.
        Assert.True(Directory.Exists(Root & "/P1/BH1/Logs"))
        Assert.True(Directory.Exists(Root & "/P1/BH2/Logs"))
        Assert.False(Directory.Exists(Root & "/P2"))
    End Sub

    ''' <summary>Clicks the explorer's tree nodes along Path (node texts below the root), as a user opens them; gives the last.</summary>
    Private Shared Function ClickNode(ByVal ParamArray Path() As String) As TreeNode
        Dim Tree = Forms.DatabaseExplorer.TreeView
        ' The walk starts from the root's children, so the path begins at "Projects".
        Dim Nodes = Tree.Nodes(0).Nodes
        Dim Node As TreeNode = Nothing
        For Each Name In Path
            Node = Nodes.Cast(Of TreeNode).First(Function(N) N.Text = Name)
            Tree.SelectedNode = Node
            ' Every node gets a right click, raised through reflection on the protected
            ' OnNodeMouseClick.
            GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree, {New TreeNodeMouseClickEventArgs(Node, MouseButtons.Right, 1, 0, 0)})
            ' Expand follows each click, as a user opening the branch would, and the next name is
            ' then looked up among this node's children.
            Node.Expand()
            Nodes = Node.Nodes
        Next
        Return Node
    End Function

    ''' <summary>Shows the explorer again on the open database, so its tree holds the rows a test added.</summary>
    Private Shared Function ReopenExplorer() As List(Of String)
        ' NewDB is cleared first, unlike in OpenStructuredDatabase, so this show works on the
        ' tables that already exist.
        NewDB = False
        Return Answering(Sub()
                             ' The explorer is closed and then reached again through
                             ' Forms.DatabaseExplorer before Show, so the shown explorer builds
                             ' its tree from the current rows.
                             Forms.DatabaseExplorer.Close()
                             Forms.DatabaseExplorer.MdiParent = Forms.frmVelneBex
                             Forms.DatabaseExplorer.Show()
                             Application.DoEvents()
                         End Sub)
    End Function

    ''' <summary>Opens vbt_comp with the borehole P1/BH1, documents embedded or not as Embed says.</summary>
    Private Shared Sub OpenWithBH1(ByVal Embed As Boolean)
        OpenStructuredDatabase()
        Run(DB, "INSERT INTO collar (Project, hole_id, max_depth) VALUES ('P1','BH1',10)")
        ReopenExplorer()
        ' EmbedDocuments is set after the reopen and before any document is added.
        EmbedDocuments = Embed
    End Sub

    ''' <summary>Adds Document under the tree node at Node with Add New Image, choosing the file and pressing OK as the user does.</summary>
    Private Shared Function AddDocument(ByVal Document As String, ByVal ParamArray Node() As String) As List(Of String)
        Return Answering(Sub()
                             ClickNode(Node)
                             Forms.DatabaseExplorer.AddNewImageToolStripMenuItem.PerformClick()
                         End Sub, Sub(W)
                                      ' The handler types the file into "Import Image" and presses
                                      ' OK in "Import Document Reference"; other windows are left
                                      ' alone.
                                      If W.Text = "Import Image" Then ChooseFile(W, Document)
                                      If W.Text = "Import Document Reference" Then Press(W, "OK")
                                  End Sub)
    End Function

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub AddViewAndDeleteABoreholeDocument(Embed As Boolean)
        OpenWithBH1(Embed)
        Dim Document = Path.Combine(Path.GetTempPath, "vbt_comp_log.txt")
        File.WriteAllText(Document, "core log")
        Dim Messages = AddDocument(Document, "Projects", "P1", "Boreholes", "BH1", "Documents")
        ' The document's name is looked up by hole and path, and a non-null name proves its row
        ' exists.
        Dim Name As String = Run(DB, "SELECT DocumentName FROM Documents WHERE Project='P1' AND hole_id='BH1' AND DocumentPath='" & Document & "'")
        Assert.NotNull(Name)
        ' When embedded, the source file is deleted before viewing. The content check further down
        ' then passes only if viewing wrote the stored content back to that path.
        If Embed Then File.Delete(Document)
        Messages.AddRange(Answering(Sub()
                                        ClickNode("Projects", "P1", "Boreholes", "BH1", "Documents", Name)
                                        Forms.DatabaseExplorer.ViewImageToolStripMenuItem.PerformClick()
                                        Forms.DatabaseExplorer.DeleteImageToolStripMenuItem.PerformClick()
                                    End Sub))
        ' The only messages are the captions of the two import windows.
        Assert.Equal({"Import Image", "Import Document Reference"}, Messages)
        Assert.Equal("core log", File.ReadAllText(Document))
        ' The context-menu delete removes the document's row.
        Assert.Equal(0L, Run(DB, "SELECT COUNT(*) FROM Documents"))
    End Sub

    <Fact>
    Public Sub ADocumentAddedAgainUnderItsNameReplacesOnlyThatBoreholes()
        OpenWithBH1(True)
        Run(DB, "INSERT INTO collar (Project, hole_id, max_depth) VALUES ('P1','BH2',10)")
        ReopenExplorer()
        Dim Document = Path.Combine(Path.GetTempPath, "vbt_comp_log.txt")
        ' The first word of each content names the borehole it is added under: BH1, BH2, then BH1
        ' again, always from the same file path.
        For Each Content In {"BH1 first", "BH2 only", "BH1 second"}
            File.WriteAllText(Document, Content)
            AddDocument(Document, "Projects", "P1", "Boreholes", Content.Split(" "c)(0), "Documents")
        Next
        ' CAST to CHAR turns the embedded bytes into text. BH1 keeps only its second content, and
        ' BH2 keeps its own.
        Assert.Equal("BH1 second,BH2 only", Run(DB, "SELECT GROUP_CONCAT(CAST(EmbeddedDocument AS CHAR) ORDER BY hole_id) FROM Documents"))
    End Sub

    <Fact>
    Public Sub Tools_GeoEasGridToStringWritesTheStringFile()
        Forms.frmVelneBex.Show()
        Dim Grid = Path.Combine(Path.GetTempPath, "vbt_comp_grid.dat")
        Dim Output = Path.Combine(Path.GetTempPath, "vbt_comp_grid.str")
        ' The grid file holds a title, a field count of 1, the field name Au and six values.
        File.WriteAllText(Grid, "grid" & vbLf & "1" & vbLf & "Au" & vbLf & "1" & vbLf & "2" & vbLf & "3" & vbLf & "4" & vbLf & "5" & vbLf & "6" & vbLf)
        Answering(Sub() Forms.frmVelneBex.GeoEasGridToStringToolStripMenuItem.PerformClick(),
                  Sub(W)
                      Dim Dialog = CType(W, GEASGRIDTOSTRING)
                      Dialog.txInput.Text = Grid : Dialog.txOutput.Text = Output
                      ' The origin is (100, 200, 0), the cell size (10, 20, 5) and the counts 3 ×
                      ' 2 × 1.
                      Dialog.txTargx.Text = "100" : Dialog.txTargy.Text = "200" : Dialog.txTargz.Text = "0"
                      Dialog.txTargSizex.Text = "10" : Dialog.txTargSizey.Text = "20" : Dialog.txTargSizez.Text = "5"
                      Dialog.txTargnx.Text = "3" : Dialog.txTargny.Text = "2" : Dialog.txTargnz.Text = "1"
                      Dialog.Button3.PerformClick()
                  End Sub)
        ' Cell centres, x running fastest: records give 1, then Y, X, Z and the value.
        Assert.Equal({"1,210,105,2.5,1,", "1,210,115,2.5,2,", "1,210,125,2.5,3,", "1,230,105,2.5,4,", "1,230,115,2.5,5,", "1,230,125,2.5,6,",
                      "0, 0.000, 0.000, 0.000,", "0, 0.000, 0.000, 0.000, END"}, File.ReadAllLines(Output).Skip(2))
    End Sub

    <Fact>
    Public Sub Tools_GeologicalPatternsShowsThePresetPatterns()
        Forms.frmVelneBex.Show()
        Using Pattern As New Bitmap(8, 8)
            ' A blank 8 × 8 bitmap is saved into the presets folder, with backslashes in the
            ' folder path turned into forward slashes.
            Pattern.Save(Path.Combine(VGLegendPresetsFolder.Replace("\", "/"), "vbt_comp_pattern.bmp"), Imaging.ImageFormat.Bmp)
        End Using
        Forms.frmVelneBex.GeologicalPatternsToolStripMenuItem.PerformClick()
        Dim Editor = Forms.frmPatternEditor
        Assert.Same(Forms.frmVelneBex, Editor.MdiParent)
        ' Each preset appears in the panel as a control named after its file.
        Assert.Contains("vbt_comp_pattern.bmp", Editor.FlowLayoutPanel1.Controls.Cast(Of Control).Select(Function(C) C.Name))
        Assert.NotNull(Editor.PicLeg.Image)
        ' Cancelling a colour dialog leaves the picked pattern's colours as they are.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Editor.FlowLayoutPanel1.Controls("vbt_comp_pattern.bmp"), {EventArgs.Empty})
        Dim Picked = Editor.PicLeg.Image
        Answering(Sub() Editor.butFore.PerformClick())
        Answering(Sub() Editor.butBack.PerformClick())
        ' Same compares references, so the picked image must be the very object shown before the
        ' colour dialogs.
        Assert.Same(Picked, Editor.PicLeg.Image)
        Editor.Close()
    End Sub

    <Fact>
    Public Sub Tools_MunsellColourPaletteWritesTheBitmaps()
        Forms.frmVelneBex.Show()
        ' One known output file is deleted first, so its existence afterwards proves that this run
        ' wrote it.
        File.Delete(VGLegendBitmapsFolder & "\7.5PB4_12.bmp")
        Assert.Empty(Answering(Sub() Forms.frmVelneBex.MunsellColourPaletteToolStripMenuItem.PerformClick()))
        Assert.True(File.Exists(VGLegendBitmapsFolder & "\7.5PB4_12.bmp"))
        Assert.True(File.Exists(Helpfolder() & "Munsell Colour Palette.html"))
    End Sub

    ''' <summary>Opens vbt_comp as a coal wash set holding BH1's sample S1 (1-2 m) and, where asked, S2 (2-4 m), with their float-sink fractions.</summary>
    Private Shared Sub OpenCoalDatabase(Optional ByVal WithS2 As Boolean = False)
        ' NewDBCoalWash is set before the structure is built, so the new database has the coal
        ' tables used below, such as ProximateAnalysis and Samples with RawRD.
        NewDBCoalWash = True
        OpenStructuredDatabase()
        ' The definition file is marked as a coal dataset with Geology.RockType as the lithology.
        ' LoadGlobals then reads it again so the settings take effect.
        Dim DBdef As New IniFile(CurrentDBDefFile)
        DBdef.WriteString("Database", "CoalDataSet", "True")
        DBdef.WriteString("Database", "LithTable", "Geology") : DBdef.WriteString("Database", "LithField", "RockType")
        LoadGlobals(CurrentDBDefFile)
        Run(DB, "INSERT INTO collar (Project, hole_id, max_depth) VALUES ('P1','BH1',10)")
        Run(DB, "INSERT INTO Samples (Project, hole_id, samp_id, depth_from, depth_to, RawRD) VALUES ('P1','BH1','S1',1,2,1.5)")
        ' S1's fractions at RD 1.4, 1.6 and 2.0 yield 40, 30 and 30, which add up to 100.
        Run(DB, "INSERT INTO ProximateAnalysis (Project, hole_id, samp_id, FloatRD, Yield, Ash) VALUES ('P1','BH1','S1',1.4,40,10),('P1','BH1','S1',1.6,30,20),('P1','BH1','S1',2.0,30,50)")
        If WithS2 Then
            Run(DB, "INSERT INTO Samples (Project, hole_id, samp_id, depth_from, depth_to, RawRD) VALUES ('P1','BH1','S2',2,4,1.8)")
            ' S2's fractions yield 20, 20 and 60 at the same densities.
            Run(DB, "INSERT INTO ProximateAnalysis (Project, hole_id, samp_id, FloatRD, Yield, Ash) VALUES ('P1','BH1','S2',1.4,20,10),('P1','BH1','S2',1.6,20,20),('P1','BH1','S2',2.0,60,50)")
            Run(DB, "CREATE TABLE Seams (Project varchar(100), hole_id varchar(100), depth_from double, depth_to double, Seam varchar(50))")
            Run(DB, "INSERT INTO Seams VALUES ('P1','BH1',1,4,'A')")
            Run(DB, "INSERT INTO Geology (Project, hole_id, depth_from, depth_to, RockType) VALUES ('P1','BH1',0,10,'COAL')")
        End If
        ' The explorer is reopened so its tree lists the new borehole and sample.
        ReopenExplorer()
    End Sub

    <Fact>
    Public Sub NormaliseProximateFractions()
        OpenCoalDatabase()
        Assert.True(Forms.DatabaseExplorer.mnuCoalCompositing.Enabled)
        Dim Messages = Answering(Sub()
                                     ClickNode("Projects", "P1")
                                     Forms.DatabaseExplorer.NormaliseProxFractionsToolStripMenuItem.PerformClick()
                                 End Sub, Sub(W) If TypeOf W Is diaSelectProject Then CType(W, diaSelectProject).OK_Button.PerformClick())
        Assert.Contains("P1 : Results in table : NormalisedFractions", String.Join(vbLf, Messages))
        ' 55 lies halfway between the cumulative yields 40 at RD 1.4 and 70 at RD 1.6.
        Assert.Equal(55.0, CDbl(Run(DB, "SELECT Yield FROM NormalisedFractions WHERE samp_id='S1' AND FloatRD=1.5")))
        ' The default densities run from 1.2 to 1.95 in steps of 0.05, the last one included.
        Assert.Equal(1L, CLng(Run(DB, "SELECT COUNT(*) FROM NormalisedFractions WHERE samp_id='S1' AND FloatRD=1.95")))
    End Sub

    ''' <summary>Composites the proximate fractions of S1 and S2 over seam A through the menu.</summary>
    Private Shared Function CompositeSeams() As List(Of String)
        OpenCoalDatabase(True)
        Return Answering(Sub()
                             ClickNode("Projects", "P1")
                             Forms.DatabaseExplorer.CompositeProxFractionsToolStripMenuItem.PerformClick()
                         End Sub, Sub(W)
                                      ' The handler acts only on the table selection window, which
                                      ' it points at Seams and its Seam field.
                                      If TypeOf W IsNot frmSelectTable Then Exit Sub
                                      CType(W, frmSelectTable).TableName = "Seams" : CType(W, frmSelectTable).FieldName = "Seam"
                                      CType(W, frmSelectTable).OK_Button.PerformClick()
                                  End Sub)
    End Function

    <Fact>
    Public Sub CompositeProximateFractionsOverSeams()
        Dim Messages = CompositeSeams()
        Assert.Equal("Select the intervals to composite over", Messages(0))
        ' S1 (1 m, RD 1.5) gives a cumulative yield of 55 at 1.5, S2 (2 m, RD 1.8) 30, weighted by metres times RD.
        Assert.Equal((1.5 * 55 + 3.6 * 30) / 5.1, CDbl(Run(DB, "SELECT Yield FROM CompositeFractions WHERE Seam='A' AND FloatRD=1.5")), 6)
        ' CompositeZones records that S2 lies in seam A.
        Assert.Equal("A", Run(DB, "SELECT Seam FROM CompositeZones WHERE samp_id='S2'"))
    End Sub

    <Fact>
    Public Sub CalculateWashProducts()
        CompositeSeams()
        ' As in a new session, where no job has filled the field names yet.
        Array.Clear(FieldNamesArray, 0, FieldNamesArray.Length)
        Dim Messages As New List(Of String)
        Answering(Sub() Forms.DatabaseExplorer.CalculateWashProductsToolStripMenuItem.PerformClick(),
                  Sub(W)
                      Dim Dialog = CType(W, WashSelectDialog)
                      Dialog.cboProject.Text = "P1" : Dialog.cboZoneField.Text = "Seam"
                      Dialog.cboSpec1Field.Text = "FloatRD" : Dialog.txSpec1Value.Text = "1.5" : Dialog.txSpec2Value.Text = ""
                      ' The OK press runs in its own Answering, so its messages are collected here
                      ' while the outer result is dropped.
                      Messages = Answering(Sub() Dialog.OK_Button.PerformClick())
                  End Sub)
        ' Product 1 is seam A's cumulative float at 1.5 (37.35, as CompositeSeams gives it), product 3 the rest.
        Assert.Equal({37.4, 62.6}, {CDbl(Run(DB, "SELECT `1_Yield` FROM WashProducts WHERE samp_id='A'")), CDbl(Run(DB, "SELECT `3_Yield` FROM WashProducts WHERE samp_id='A'"))})
        Assert.True(CLng(Run(DB, "SELECT COUNT(*) FROM PrimaryWashSinks")) > 0)
        Assert.DoesNotContain(Messages, Function(M) M.StartsWith("Error:"))
    End Sub

    ''' <summary>Makes a fresh folder under the temporary folder with files at the given relative paths.</summary>
    Private Shared Function MakeFolder(ByVal Name As String, ByVal ParamArray Files() As String) As String
        Dim Root = Path.Combine(Path.GetTempPath, Name)
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        For Each F In Files
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Root, F)))
            ' Each file's content is its own relative path. With no files given, Root is not
            ' created, so callers that need the folder create it themselves.
            File.WriteAllText(Path.Combine(Root, F), F)
        Next
        Return Root
    End Function

    <Fact>
    Public Sub ReportFolderStructure()
        OpenStructuredDatabase()
        ' P1/BH1 holds two files and P1/BH2 holds one.
        Dim Root = MakeFolder("vbt_comp_report", "P1/BH1/a.txt", "P1/BH1/b.txt", "P1/BH2/c.txt")
        Forms.DatabaseExplorer.FolderBrowserDialog1.SelectedPath = Root
        Dim Messages = Answering(Sub() Forms.DatabaseExplorer.ReportFolderStructureToolStripMenuItem.PerformClick(),
                                 Sub(W)
                                     If W.Text = "Browse For Folder" Then ChooseFolder(W)
                                     ' No answers the report's own question.
                                     If W.Text = "Report Folder Structure" Then W.DialogResult = DialogResult.No
                                 End Sub)
        ' The CSV's header row lists the boreholes, and each project row gives its file counts:
        ' BH1 2 and BH2 1.
        Assert.Equal({",BH1,BH2,", "P1,2,1"}, File.ReadAllLines(Root & "/FileCount.csv"))
    End Sub

    <Fact>
    Public Sub BackupFolder()
        OpenStructuredDatabase()
        Dim Source = MakeFolder("vbt_comp_source", "a.txt", "Logs/b.txt")
        Dim Backup = MakeFolder("vbt_comp_backup")
        Directory.CreateDirectory(Backup)
        Forms.DatabaseExplorer.FolderBrowserDialog1.SelectedPath = Source
        Dim Folders = 0
        ' The first browse accepts the source set in advance. The second switches SelectedPath to
        ' Backup before OK, so it picks the destination.
        Dim Choose As Action(Of Form) = Sub(W)
                                            If W.Text <> "Browse For Folder" Then Exit Sub
                                            Folders += 1
                                            If Folders = 2 Then Forms.DatabaseExplorer.FolderBrowserDialog1.SelectedPath = Backup
                                            ChooseFolder(W)
                                        End Sub
        Answering(Sub() Forms.DatabaseExplorer.FolderBackupToolStripMenuItem.PerformClick(), Choose)
        Assert.Equal("Logs/b.txt", File.ReadAllText(Backup & "/Logs/b.txt"))
        Assert.True(File.Exists(Backup & "/a.txt"))
        ' A file changed since the last backup, but not read since, is copied again.
        File.SetLastWriteTime(Backup & "/a.txt", Now.AddDays(-1))
        File.WriteAllText(Source & "/a.txt", "changed")
        File.SetLastAccessTime(Source & "/a.txt", Now.AddDays(-2))
        ' The counter and the path are reset, so the same handler serves the second run.
        Folders = 0
        Forms.DatabaseExplorer.FolderBrowserDialog1.SelectedPath = Source
        Answering(Sub() Forms.DatabaseExplorer.FolderBackupToolStripMenuItem.PerformClick(), Choose)
        Assert.Equal("changed", File.ReadAllText(Backup & "/a.txt"))
    End Sub

    <Fact>
    Public Sub WashDatasheetAndGraphOfASample()
        OpenCoalDatabase()
        Dim Messages = Answering(Sub()
                                     ClickNode("Projects", "P1", "Boreholes", "BH1", "Samples", "S1")
                                     Forms.DatabaseExplorer.DatasheetToolStripMenuItem2.PerformClick()
                                     Forms.DatabaseExplorer.GraphToolStripMenuItem2.PerformClick()
                                 End Sub)
        Assert.Empty(Messages)
        ' The wash graph opens as an MDI child of the main window.
        Assert.Contains(Application.OpenForms.OfType(Of frmGraph), Function(G) G.MdiParent Is Forms.frmVelneBex)
        Dim Sheet = Application.OpenForms.OfType(Of frmDataGrid).Last
        Assert.Equal("P1 BH1 S1", Sheet.Text)
        ' The datasheet lists S1's three fractions, not counting the grid's new-row line.
        Assert.Equal(3, Sheet.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(R) Not R.IsNewRow))
        ' No answers any question raised on closing.
        Answering(Sub() Sheet.Close(), Sub(W) W.DialogResult = DialogResult.No)
        ' A double-click opens the sample's rows for capture into the analysis table.
        Dim Sample = ClickNode("Projects", "P1", "Boreholes", "BH1", "Samples", "S1")
        ' The explorer's double-click handler is invoked directly through reflection, with the
        ' tree as sender.
        Answering(Sub() Forms.DatabaseExplorer.GetType.GetMethod("TreeView_NodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.DatabaseExplorer, {Sample.TreeView, New TreeNodeMouseClickEventArgs(Sample, MouseButtons.Left, 2, 0, 0)}))
        Sheet = Application.OpenForms.OfType(Of frmDataGrid).Last
        ' The capture sheet is based on ProximateAnalysis.
        Assert.Equal("ProximateAnalysis", Sheet.BaseTable)
        Answering(Sub() Sheet.Close(), Sub(W) W.DialogResult = DialogResult.No)
    End Sub

    <Fact>
    Public Sub AddProjectAndLabResultsDocuments()
        OpenWithBH1(False)
        Dim Document = Path.Combine(Path.GetTempPath, "vbt_comp_report.txt")
        File.WriteAllText(Document, "lab report")
        ' The same file is added under the project's Documents folder and under Laboratory Result
        ' Files.
        For Each Folder In {({"Projects", "P1", "Documents"}), ({"Projects", "P1", "Assay Results", "Laboratory Result Files"})}
            AddDocument(Document, Folder)
        Next
        ' The count of 2 covers rows whose hole_id is 'P1' or 'Laboratory Result Files', the
        ' values that these two folders store in hole_id.
        Assert.Equal(2L, Run(DB, "SELECT COUNT(*) FROM Documents WHERE Project='P1' AND hole_id IN ('P1','Laboratory Result Files')"))
    End Sub
End Class
