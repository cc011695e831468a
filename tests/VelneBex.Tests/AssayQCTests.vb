''' <summary>
''' Drives the QC branch of the database explorer's tree on a freshly built database and checks what
''' each menu action writes, opens or plots. Each test first calls Prepare, which seeds project P1
''' with samples S1-S3, batch B1, the standard OREAS1, controls C1 and C2 and field duplicates
''' D1-D3. The test then clicks tree nodes and menu items inside Answering, which collects the
''' messages raised, and reads back database rows, grid tables or graph series. Click and
''' DoubleClick raise the TreeView's protected mouse events through reflection. Opened, All and Rows
''' find the window, controls or data that the action produced. Dispose releases the explorer and
''' closes the main window, answering No, before the next test's Prepare builds them again on the
''' same vbt_qc database.
''' </summary>
Public Class AssayQCTests
    Implements IDisposable
    ''' <summary>
    ''' Every test seeds and queries this one database through OpenTestDatabase and Run.
    ''' </summary>
    Private Const Db As String = "vbt_qc"

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The explorer reference is released before the main window closes; Prepare clears it
        ' again before it shows a new one.
        Forms.DatabaseExplorer = Nothing
        ' Closing may raise a question: the handler presses a button captioned No in any window
        ' that has one, and the ?. makes windows without such a button a no-op.
        Answering(Sub() Forms.frmVelneBex.Close(), Sub(Window) All(Of Button)(Window).FirstOrDefault(Function(b) b.Text = "No")?.PerformClick())
        ' A forced collection with pending finalizers run lets the objects of the closed windows
        ' go before the next test starts.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>A new database made as the explorer makes one, with samples, a batch, a standard, a control and duplicate pairs.</summary>
    Private Function Prepare() As List(Of String)
        ' With the reference cleared, the Show below works on a new explorer, which reads the two
        ' flags set next.
        Forms.DatabaseExplorer = Nothing
        OpenTestDatabase(Db)
        ' Both flags are set before the explorer is shown, so showing it builds the generic
        ' structure that the seed SQL below inserts into (collar, Samples, AssayResults and the
        ' rest).
        NewDB = True
        NewDBGenericStructure = True
        ' Messages raised while the explorer is first shown are kept, and the tree refresh adds
        ' its own, so a caller can check that neither step complained.
        Dim Messages = Answering(Sub()
                                     Forms.DatabaseExplorer.MdiParent = Forms.frmVelneBex
                                     Forms.DatabaseExplorer.Show()
                                 End Sub)
        ' Au and Cu are added as text columns, so a value such as '<0.2' is stored as written. S1
        ' and S2 have both RESULT1 and DUPLICATE1 rows, and D1-D3 are field duplicates of S1-S3.
        ' C1 sits in batch B1 and C2 in B2, both of OREAS1, whose accepted Au is 5.2 with ±2SD at
        ' 5.6/4.8 and ±3SD at 5.8/4.6.
        Run(Db, "ALTER TABLE AssayResults ADD Au VARCHAR(20), ADD Cu VARCHAR(20);" &
            "INSERT INTO collar (Project,hole_id) VALUES ('P1','BH1');" &
            "INSERT INTO Samples (Project,hole_id,depth_from,depth_to,samp_id) VALUES ('P1','BH1',0,1,'S1'),('P1','BH1',1,2,'S2'),('P1','BH1',2,3,'S3');" &
            "INSERT INTO SubmittedBatches (Project,Batch,Laboratory) VALUES ('P1','B1','LabA');" &
            "INSERT INTO SubmittedBatchesDetail (Project,Batch,SampleFrom,SampleTo,Type,AssayRequest) VALUES ('P1','B1','S1','S3','Core','Au');" &
            "INSERT INTO Standards (StandardName,Measurement,AcceptedValue,UpperLimit,LowerLimit,`_+2SD`,`_-2SD`,`_+3SD`,`_-3SD`) VALUES ('OREAS1','Au',5.2,5.6,4.8,5.6,4.8,5.8,4.6);" &
            "INSERT INTO SubmittedControls (Project,samp_id,ControlName,Batch) VALUES ('P1','C1','OREAS1','B1'),('P1','C2','OREAS1','B2');" &
            "INSERT INTO SubmittedDuplicates (Project,Original_samp_id,Duplicate_samp_id,DuplicateType) VALUES ('P1','S1','D1','Field'),('P1','S2','D2','Field'),('P1','S3','D3','Field');" &
            "INSERT INTO AssayResults (Project,samp_id,Type,Batch,Au,Cu) VALUES ('P1','S1','RESULT1','B1','1.0','10'),('P1','S2','RESULT1','B1','2.0','20'),('P1','S3','RESULT1','B1','<0.2','30')," &
            "('P1','D1','RESULT1','B1','1.2','11'),('P1','D2','RESULT1','B1','1.8','19'),('P1','D3','RESULT1','B1','0.2','31')," &
            "('P1','S1','DUPLICATE1','B1','1.1','12'),('P1','S2','DUPLICATE1','B1','2.2','22')," &
            "('P1','C1','RESULT1','B1','5.0','1'),('P1','C2','RESULT1','B2','5.6','1')")
        ' The schema and tree refreshes come after the seed, so the tree is built from the seeded
        ' rows.
        RefreshSchemas(True)
        Messages.AddRange(Answering(Sub() Forms.DatabaseExplorer.RefreshTreeView()))
        Return Messages
    End Function

    ''' <summary>Clicks each node of Path under the project P1 in the explorer's tree, as the user does (the last one with Button).</summary>
    Private Function Click(ByVal Path As String, Optional ByVal Button As MouseButtons = MouseButtons.Left) As TreeNode
        Dim Tree = Forms.DatabaseExplorer.TreeView
        ' The walk starts at the root's "Projects" child and its "P1" child. First throws as soon
        ' as any name on the path is missing, which fails the test at that point.
        Dim Node As TreeNode = Tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Projects").Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "P1")
        Dim Parts = Path.Split("\"c)
        For i = 0 To Parts.Length - 1
            Node = Node.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = Parts(i))
            ' SelectedNode is set before the click is raised, as a user's click would leave it.
            Tree.SelectedNode = Node
            ' Only the last node of the path gets the requested button, and the nodes above it get
            ' left clicks. For example, "Assay Results\Batches Submitted\B1" with Right gives left
            ' clicks on the first two nodes and a right click on B1, whose menu items the tests
            ' then press.
            Dim Args As New TreeNodeMouseClickEventArgs(Node, If(i = Parts.Length - 1, Button, MouseButtons.Left), 1, 0, 0)
            ' OnNodeMouseClick is protected, so it is called through reflection. This raises
            ' NodeMouseClick to the explorer's handlers without a real mouse.
            GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree, {Args})
        Next
        Return Node
    End Function

    ''' <summary>The MDI child of type T that the last action opened.</summary>
    Private Function Opened(Of T As Form)() As T
        ' Last throws when no MDI child of type T is open, so a menu action that failed to open
        ' its window fails here.
        Return Forms.frmVelneBex.MdiChildren.OfType(Of T).Last
    End Function

    ''' <summary>
    ''' The search is depth-first: the direct children of type T come first, then the matches found
    ''' under each child, so controls in nested containers are found too.
    ''' </summary>
    Private Function All(Of T As Control)(ByVal Parent As Control) As List(Of T)
        Dim Found = Parent.Controls.OfType(Of T).ToList
        For Each Child As Control In Parent.Controls
            Found.AddRange(All(Of T)(Child))
        Next
        Return Found
    End Function

    Private Function Rows(ByVal Grid As frmDataGrid) As DataTable
        ' The grid must be bound through a BindingSource over a DataTable; any other binding makes
        ' a CType throw.
        Return CType(CType(Grid.DataGridView1.DataSource, BindingSource).DataSource, DataTable)
    End Function

    <Fact>
    Public Sub NewDeleteAndPrintBatch()
        Prepare()
        ' The queue feeds the two inputs in turn: first the batch name, then the laboratory.
        Dim Inputs As New Queue(Of String)({"B7", "LabZ"})
        Dim Typing As Action(Of Form) = Sub(Window)
                                            ' The handler acts only on the "New batch submission"
                                            ' window and only while inputs remain. It types into
                                            ' the window's first TextBox and presses OK, once per
                                            ' window shown.
                                            If Inputs.Count = 0 OrElse Window.Text <> "New batch submission" Then Return
                                            All(Of TextBox)(Window).First.Text = Inputs.Dequeue
                                            All(Of Button)(Window).First(Function(b) b.Text = "OK").PerformClick()
                                        End Sub
        Dim Messages = Answering(Sub()
                                     Click("Assay Results\Batches Submitted", MouseButtons.Right)
                                     Forms.DatabaseExplorer.NewBatchToolStripMenuItem.PerformClick()
                                 End Sub, Typing)
        ' Batch B7 now exists with laboratory LabZ.
        Assert.Equal("LabZ", Run(Db, "SELECT Laboratory FROM SubmittedBatches WHERE Project='P1' AND Batch='B7'"))
        ' The queue is refilled so the second attempt submits the same B7 again. The test then
        ' expects a message containing "Duplicate entry" from the database rather than an
        ' exception.
        Inputs = New Queue(Of String)({"B7", "LabZ"})
        Messages = Answering(Sub() Forms.DatabaseExplorer.NewBatchToolStripMenuItem.PerformClick(), Typing)
        Assert.Contains(Messages, Function(m) m.Contains("Duplicate entry"))

        ' Printing twice shows that a second preview of the same batch again renders one page and
        ' raises no message.
        For Each Time In {1, 2}
            Messages = Answering(Sub()
                                     Click("Assay Results\Batches Submitted\B1", MouseButtons.Right)
                                     Forms.DatabaseExplorer.PrintBatchToolStripMenuItem.PerformClick()
                                 End Sub)
            ' The preview is a dialog rather than an MDI child, so it is looked up in
            ' Application.OpenForms.
            Dim Preview = Application.OpenForms.OfType(Of PrintPreviewDialog).Last
            ' Refresh makes the preview control render its pages, and any message raised while
            ' rendering joins the list checked below.
            Messages.AddRange(Answering(Sub() Preview.PrintPreviewControl.Refresh()))
            ' The private field page_infos is read through reflection, and its array length is
            ' taken as the number of rendered pages.
            Dim Pages = GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Preview.PrintPreviewControl)
            Assert.Empty(Messages)
            ' The document name joins the project and the batch with an underscore.
            Assert.Equal("P1_B1", Preview.Document.DocumentName)
            Assert.Equal(1, CType(Pages, Array).Length)
            Preview.Close()
        Next
        Answering(Sub()
                      Click("Assay Results\Batches Submitted\B7", MouseButtons.Right)
                      Forms.DatabaseExplorer.DeleteBatchToolStripMenuItem.PerformClick()
                  End Sub)
        ' A count of 0 shows that the context-menu delete removed the B7 row.
        Assert.Equal(0L, Run(Db, "SELECT COUNT(*) FROM SubmittedBatches WHERE Batch='B7'"))
        Forms.frmVelneBex.Close()
    End Sub

    Private Sub DoubleClick(ByVal Node As TreeNode)
        Dim Tree = Forms.DatabaseExplorer.TreeView
        Tree.SelectedNode = Node
        ' This uses the same reflection path as Click, but with a click count of 2. It does not
        ' walk a path, so the tests get the node from Click first.
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree, {New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 2, 0, 0)})
    End Sub

    <Fact>
    Public Sub OpenBatchDetailAndLabBatchDatasheets()
        Prepare()
        ' Click walks to B1 with left clicks, and the double-click then opens the batch's own row
        ' in a datasheet.
        Dim Messages = Answering(Sub() DoubleClick(Click("Assay Results\Batches Submitted\B1")))
        Assert.Equal("LabA", Rows(Opened(Of frmDataGrid)).Rows(0)("Laboratory"))
        Messages.AddRange(Answering(Sub() DoubleClick(Click("Assay Results\Batches Submitted\B1\Detail"))))
        ' B1's detail holds the single sample range S1 to S3.
        Assert.Equal("S3", Rows(Opened(Of frmDataGrid)).Rows(0)("SampleTo"))
        Messages.AddRange(Answering(Sub() Click("Assay Results\Laboratory Batches Received\B1\Datasheet")))
        ' Nine AssayResults rows carry batch B1: S1-S3, D1-D3, the DUPLICATE1 rows of S1 and S2,
        ' and control C1. C2 belongs to B2 and is not counted.
        Assert.Equal(9, Rows(Opened(Of frmDataGrid)).Rows.Count)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub MatchAssayResultsToSamples()
        Prepare()
        Dim Messages = Answering(Sub()
                                     Click("Assay Results", MouseButtons.Right)
                                     Forms.DatabaseExplorer.MatchAssayResultsToSamplesToolStripMenuItem1.PerformClick()
                                 End Sub, Sub(Window) If TypeOf Window Is DialogMatchAssays Then CType(Window, DialogMatchAssays).OK_Button.PerformClick())
        Assert.Equal({"Match Assay Results To Samples"}, Messages)
        ' S3's Cu of 30, taken from its RESULT1 row, ends up on its Samples row.
        Assert.Equal("30", Run(Db, "SELECT Cu FROM Samples WHERE samp_id='S3'").ToString)
    End Sub

    <Fact>
    Public Sub ControlDatasheet()
        Prepare()
        Dim Messages = Answering(Sub()
                                     Click("Assay Results\Submitted Controls\OREAS1", MouseButtons.Right)
                                     Forms.DatabaseExplorer.DatasheetToolStripMenuItem.PerformClick()
                                 End Sub)
        Assert.Empty(Messages)
        ' Both OREAS1 controls are listed, although they sit in batches B1 and B2. Sorting the ids
        ' makes the check independent of row order.
        Assert.Equal({"C1", "C2"}, Rows(Opened(Of frmDataGrid)).Rows.Cast(Of DataRow).Select(Function(r) r("samp_id").ToString).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub StandardControlGraphHasAcceptedValueAndSDLines()
        Prepare()
        Dim Messages = Answering(Sub()
                                     Click("Assay Results\Submitted Controls\OREAS1\Au", MouseButtons.Right)
                                     Forms.DatabaseExplorer.GraphToolStripMenuItem.PerformClick()
                                 End Sub)
        Assert.Empty(Messages)
        ' Every series here is read from index 1 on. Series 1 holds C1's 5.0 and C2's 5.6. Series
        ' 2 is the accepted 5.2 at both points, series 3 is the +2SD limit and series 7 is the
        ' +3SD line at 5.8.
        Dim Ranges = Opened(Of frmGraph).GraphRanges
        Assert.Equal({5.0, 5.6}, Ranges(1).YValues.Skip(1))
        Assert.Equal({5.2, 5.2}, Ranges(2).YValues.Skip(1))
        Assert.Equal("Upper Limit(+2SD)", Ranges(3).Name)
        Assert.Equal({5.8, 5.8}, Ranges(7).YValues.Skip(1))
        ' The mouse over the first point, in the middle of the first of two slots, shows its value.
        Dim Graph = Opened(Of frmGraph)()
        ' The panel is repainted before its private layout fields are read, so they describe the
        ' plot as drawn.
        Graph.Panel1.Refresh()
        Dim Field = Function(Name As String) CDbl(GetType(frmGraph).GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Graph))
        ' The inner width between the margins is split into two slots, and the point sits half a
        ' slot in. For example, LeftMargin 50, PlotWidth 450 and RightMargin 0 give an inner width
        ' of 400, a slot of 200 and X = 50 + 100 = 150.
        Dim X = Field("LeftMargin") + (Field("PlotWidth") - Field("LeftMargin") - Field("RightMargin")) / 2 * 0.5
        ' The value 5.0 is mapped to pixels, measured down from YScaleMax: pixels per unit times
        ' (YScaleMax − 5.0), plus TopMargin. For example, a scale of 4 to 6 over an inner height
        ' of 200 gives 100 px per unit, so Y = 100 + TopMargin.
        Dim Y = (Field("PlotHeight") - Field("TopMargin") - Field("BottomMargin")) / (Field("YScaleMax") - Field("YScaleMin")) * (Field("YScaleMax") - 5.0) + Field("TopMargin")
        ' OnMouseMove is protected and is raised on the panel through reflection, with the
        ' coordinates rounded by CInt.
        GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Graph.Panel1, {New MouseEventArgs(MouseButtons.None, 0, CInt(X), CInt(Y), 0)})
        ' The tooltip text ends with the point's value, 5, between carriage returns.
        Assert.EndsWith(vbCr & "5" & vbCr, Graph.ToolTip1.GetToolTip(Graph.Panel1))
        ' Eight results in two even groups hold no outlier, whatever their unit.
        Run(Db, "UPDATE AssayResults SET Au=IF(samp_id='C1','5000','5600') WHERE samp_id IN ('C1','C2');" &
            "INSERT INTO SubmittedControls (Project,samp_id,ControlName,Batch) VALUES ('P1','C3','OREAS1','B3'),('P1','C4','OREAS1','B4'),('P1','C5','OREAS1','B5'),('P1','C6','OREAS1','B6'),('P1','C7','OREAS1','B7'),('P1','C8','OREAS1','B8');" &
            "INSERT INTO AssayResults (Project,samp_id,Type,Batch,Au) VALUES ('P1','C3','RESULT1','B3','5000'),('P1','C4','RESULT1','B4','5000'),('P1','C5','RESULT1','B5','5000'),('P1','C6','RESULT1','B6','5600'),('P1','C7','RESULT1','B7','5600'),('P1','C8','RESULT1','B8','5600')")
        Answering(Sub()
                      Click("Assay Results\Submitted Controls\OREAS1\Au", MouseButtons.Right)
                      Forms.DatabaseExplorer.GraphToolStripMenuItem.PerformClick()
                      ' The statistics button of the newly opened graph writes its outlier test
                      ' into a note window.
                      Opened(Of frmGraph).tsbStats.PerformClick()
                  End Sub)
        Assert.Contains("No outliers exist at the 95% significance level", Opened(Of NoteDialogBox)().rtx1.Text)
    End Sub

    <Fact>
    Public Sub CumulativeDeviationGraphs()
        Prepare()
        Dim Messages = Answering(Sub()
                                     Click("Assay Results\Submitted Controls\OREAS1\Au", MouseButtons.Right)
                                     Forms.DatabaseExplorer.CumulativeDeviationFramAssayMeanToolStripMenuItem.PerformClick()
                                 End Sub)
        ' The first graph measures from the accepted value. The second menu item is pressed
        ' without clicking the node again, so it works on the same OREAS1\Au selection.
        Dim FromAccepted = Opened(Of frmGraph).GraphRanges
        Messages.AddRange(Answering(Sub() Forms.DatabaseExplorer.CumulativeDeviationFromAssayMeanToolStripMenuItem.PerformClick()))
        Dim FromMean = Opened(Of frmGraph).GraphRanges
        Assert.Empty(Messages)
        ' The series starts at C1's 5.0 and adds each later result's deviation: 5.0 + (5.6 − 5.2)
        ' = 5.4. Rounding to six places hides the floating-point error of the sums.
        Assert.Equal({5.0, 5.4}, FromAccepted(1).YValues.Skip(1).Select(Function(v) Math.Round(v, 6)))
        Assert.Equal({5.2, 5.2}, FromAccepted(2).YValues.Skip(1))
        ' Points are labelled with their batches.
        Assert.Equal({"B1", "B2"}, FromAccepted(1).Labels.Skip(1))
        ' Measured from the mean 5.3 of the two results, the second point is 5.0 + (5.6 − 5.3) =
        ' 5.3, and series 2 becomes the mean line.
        Assert.Equal({5.0, 5.3}, FromMean(1).YValues.Skip(1).Select(Function(v) Math.Round(v, 6)))
        Assert.Equal({5.3, 5.3}, FromMean(2).YValues.Skip(1).Select(Function(v) Math.Round(v, 6)))
    End Sub

    <Fact>
    Public Sub ControlGraphWithoutValuesSaysNoData()
        Prepare()
        ' With both controls' Cu cleared, the Cu graph has nothing to plot.
        Run(Db, "UPDATE AssayResults SET Cu=NULL WHERE samp_id IN ('C1','C2')")
        Dim Messages = Answering(Sub()
                                     Click("Assay Results\Submitted Controls\OREAS1\Cu", MouseButtons.Right)
                                     Forms.DatabaseExplorer.GraphToolStripMenuItem.PerformClick()
                                 End Sub)
        Assert.Equal({"VelneBex: No data found"}, Messages)
        ' A graph window may exist, but none may be visible.
        Assert.DoesNotContain(Forms.frmVelneBex.MdiChildren.OfType(Of frmGraph), Function(f) f.Visible)
    End Sub

    ''' <summary>Opens one of the duplicates graphs on the Au field duplicates and gives its window.</summary>
    Private Function DuplicatesGraph(ByVal Item As ToolStripMenuItem) As frmGraph
        Dim Messages = Answering(Sub()
                                     Click("Assay Results\Submitted Duplicates\Field\Au", MouseButtons.Right)
                                     Item.PerformClick()
                                 End Sub, Sub(Window) All(Of Button)(Window).FirstOrDefault(Function(b) b.Text = "OK")?.PerformClick())
        ' Only messages starting with "Error" fail the helper; other messages are allowed.
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Error"))
        Return Opened(Of frmGraph)()
    End Function

    <Fact>
    Public Sub DuplicatesXYHardAndQQGraphs()
        Prepare()
        Dim XY = DuplicatesGraph(Forms.DatabaseExplorer.XYGraphToolStripMenuItem).GraphRanges(1)
        ' The pairs are S1/D1 (1.0, 1.2), S2/D2 (2.0, 1.8) and S3/D3 ('<0.2', 0.2). The
        ' below-limit '<0.2' plots as 0.1. The points are ordered by x before comparing.
        Assert.Equal({(0.1, 0.2), (1.0, 1.2), (2.0, 1.8)}, XY.XValues.Skip(1).Zip(XY.YValues.Skip(1), Function(x, y) (x, y)).OrderBy(Function(p) p.Item1))
        Dim Hard = DuplicatesGraph(Forms.DatabaseExplorer.HARDGraphToolStripMenuItem).GraphRanges(1)
        ' Each value is |original − duplicate| / (original + duplicate) × 100: S2 0.2/3.8 = 5.263,
        ' S1 0.2/2.2 = 9.091, S3 0.1/0.3 = 33.333, listed in ascending order.
        Assert.Equal({5.263, 9.091, 33.333}, Hard.YValues.Skip(1).Select(Function(v) Math.Round(v, 3)))
        Dim QQ = DuplicatesGraph(Forms.DatabaseExplorer.QQGraphToolStripMenuItem).GraphRanges(1)
        ' Originals and duplicates are each sorted on their own: 0.1, 1.0, 2.0 against 0.2, 1.2,
        ' 1.8.
        Assert.Equal({0.1, 1.0, 2.0}, QQ.XValues.Skip(1))
        Assert.Equal({0.2, 1.2, 1.8}, QQ.YValues.Skip(1))
    End Sub

    <Fact>
    Public Sub PrecisionGraphPutsPairsInTheirBands()
        Prepare()
        Dim Messages = Answering(Sub()
                                     Click("Assay Results\Submitted Duplicates\Field\Au", MouseButtons.Right)
                                     Forms.DatabaseExplorer.PrecisionGraphToolStripMenuItem.PerformClick()
                                 End Sub)
        Assert.Empty(Messages)
        Dim Series = Opened(Of sfPrecisionGraph).ChartControl1.Series
        ' S1 (9.09) and S2 (5.26) fall in the 5-10% band. S3 (33.3) falls in >20% at X 0.15, the
        ' mean of 0.1 and 0.2, so the x axis is the pair mean.
        Assert.Equal(2, Series.First(Function(x) x.Name = "5-10%").Points.Count)
        Assert.Equal(0.15, Series.First(Function(x) x.Name = ">20%").Points.Single.X, 6)
        Assert.Empty(Series.First(Function(x) x.Name = "0-5%").Points)
        ' The 5% line is drawn at 5% of the pair mean from the smallest mean to the largest: 0.05
        ' × 0.15 = 0.0075 and 0.05 × 1.9 = 0.095.
        Assert.Equal({0.0075, 0.095}, Series.First(Function(x) x.Name = "5%").Points.Select(Function(p) Math.Round(p.Y, 6)))
    End Sub

    <Fact>
    Public Sub GraphToolsRegressionStatisticsAndFilter()
        Prepare()
        Dim Graph = DuplicatesGraph(Forms.DatabaseExplorer.XYGraphToolStripMenuItem)
        ' The handler assigns Previewed for every window, so any window handled after the preview
        ' would reset it to Nothing. The preview must therefore be the last window handled.
        Dim Previewed As Printing.PrintDocument = Nothing
        Dim Messages = Answering(Sub()
                                     Graph.AddParityLineToolStripMenuItem.PerformClick()
                                     Graph.AddRegressionLineToolStripMenuItem.PerformClick()
                                     Graph.ToolStripMenuRMA.PerformClick()
                                     Graph.SummaryStatisticsToolStripMenuItem.PerformClick()
                                     Graph.CopyToClipboardToolStripMenuItem.PerformClick()
                                     Graph.PrintToolStripMenuItem.PerformClick()
                                     Graph.tsbToolTips.PerformClick()
                                 End Sub, Sub(Window) Previewed = TryCast(Window, PrintPreviewDialog)?.Document)
        Assert.Single(Messages)
        Assert.Same(Graph.PrintDocument1, Previewed)
        Assert.True(Clipboard.ContainsImage)
        ' With x means of 1.0333 and y means of 1.0667, Sxx = 1.8067, Sxy = 1.5133 and Syy =
        ' 1.3067. These give a slope of 0.84, an intercept of 0.20 and r² = 1.5133²/(1.8067 ×
        ' 1.3067) = 0.97. The RMA slope is √(Syy/Sxx) = 0.85, with an intercept of 1.0667 − 0.85 ×
        ' 1.0333 = 0.19.
        Assert.Equal({"Parity (x=y)", "Regression : y=0.84x + 0.2 r2 = 0.97", "RMA Line : y=0.85x + 0.19"}, Graph.GraphRanges.Skip(2).Select(Function(r) r.Name))
        Dim Notes = Opened(Of NoteDialogBox)().rtx1.Text
        Assert.Contains("All pairs : n = 3", Notes)
        Assert.Contains("Average Original Assay : 1.0333", Notes)
        Assert.Contains("Average Duplicate Assay : 1.0667", Notes)
        Assert.Contains("Coefficient of Variation : 0.5707", Notes)
        Messages = Answering(Sub() Graph.FilterDataToolStripMenuItem.PerformClick(), Sub(Window)
                                                                                        If TypeOf Window Is frmGraphFilterData Then
                                                                                            CType(Window, frmGraphFilterData).TXTxMin.Text = "0.5"
                                                                                            CType(Window, frmGraphFilterData).OK_Button.PerformClick()
                                                                                        End If
                                                                                    End Sub)
        ' The minimum typed into the filter dialog ends up in the graph's xFilterMinimum.
        Assert.Equal(0.5, Graph.xFilterMinimum)
        ' Pairs (0.1, 2.0), (1.0, 1.2), (2.0, 0.2) fall, so the RMA slope is negative.
        Run(Db, "UPDATE AssayResults SET Au=IF(samp_id='D2','0.2','2.0') WHERE samp_id IN ('D2','D3')")
        Dim Falling = DuplicatesGraph(Forms.DatabaseExplorer.XYGraphToolStripMenuItem)
        Answering(Sub() Falling.ToolStripMenuRMA.PerformClick())
        ' Syy becomes 1.6267 with a negative Sxy, so the RMA slope is −√(1.6267/1.8067) = −0.95
        ' and the intercept is 1.1333 + 0.95 × 1.0333 = 2.11.
        Assert.Equal("RMA Line : y=-0.95x + 2.11", Falling.GraphRanges(2).Name)
    End Sub

    <Fact>
    Public Sub EquationsOfPairsInTheHundredsAreShownAndDrawn()
        Prepare()
        ' NOT LIKE '<%' leaves S3's '<0.2' as it is, so the pairs become (2000, 2400), (4000,
        ' 3600) and (0.1, 400).
        Run(Db, "UPDATE AssayResults SET Au = Au * 2000 WHERE Au NOT LIKE '<%'")
        Dim Graph = DuplicatesGraph(Forms.DatabaseExplorer.XYGraphToolStripMenuItem)
        Assert.Empty(Answering(Sub()
                                   Graph.AddRegressionLineToolStripMenuItem.PerformClick()
                                   Graph.ToolStripMenuRMA.PerformClick()
                               End Sub))
        ' Those pairs give a slope of about 0.80 and an intercept of about 533, which the labels
        ' must show with two decimals.
        Assert.Equal({"Regression : y=0.8x + 533.27 r2 = 0.98", "RMA Line : y=0.81x + 516.69"}, Graph.GraphRanges.Skip(2).Select(Function(r) r.Name))
    End Sub
End Class
