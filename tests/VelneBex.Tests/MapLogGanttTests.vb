Imports System.IO
Imports System.Reflection
Imports Braincase.GanttChart

Public Class MapLogGanttTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes each test instance after its test runs. Clearing the shared form references
    ''' makes the next MakeDatabase build fresh ones. Collecting and waiting for finalizers lets the
    ''' closed forms be cleaned up before the next test starts.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Forms.DatabaseExplorer = Nothing
        Forms.frmQuickMapOptions = Nothing
        Forms.frmVelneBex.Close()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>
    ''' Collar and survey rows are inserted without those tables being created here, so the explorer
    ''' shown with NewDB and NewDBGenericStructure set must leave them in place; only lith is made
    ''' by this script. The data holds H1 and H2 in P1 with dates and H3 in P2 with NULL dates, a
    ''' survey for H2, and two lith intervals for H1.
    ''' </summary>
    Private Shared Sub MakeDatabase()
        Forms.DatabaseExplorer = Nothing
        OpenTestDatabase("vbt_map")
        NewDB = True
        NewDBGenericStructure = True
        Answering(Sub()
                      Forms.DatabaseExplorer.MdiParent = Forms.frmVelneBex
                      Forms.DatabaseExplorer.Show()
                  End Sub)
        Run("vbt_map", "INSERT INTO collar (project, hole_id, x, y, z, max_depth, datestarted, datecompleted) VALUES " &
            "('P1','H1',1000,2000,100,50,'2026-03-01','2026-03-04'), ('P1','H2',1100,2100,90,40,'2026-03-05','2026-03-12'), ('P2','H3',1200,2000,80,30,NULL,NULL);" &
            "INSERT INTO survey (project, hole_id, depth, azimuth, dip) VALUES ('P1','H2',0,90,-60), ('P1','H2',40,90,-60);" &
            "CREATE TABLE lith (project VARCHAR(50), hole_id VARCHAR(50), depth_from DOUBLE, depth_to DOUBLE, rock VARCHAR(50));" &
            "INSERT INTO lith VALUES ('P1','H1',0,10,'SST'), ('P1','H1',10,50,'MST')")
    End Sub

    ''' <summary>
    ''' GetField returns Nothing for an unknown name, so a misspelt field fails with a
    ''' NullReferenceException rather than a clear message.
    ''' </summary>
    Private Shared Function Field(Of T)(Target As Object, Name As String) As T
        Return CType(Target.GetType.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Target), T)
    End Function

    <Fact>
    Public Sub MapWindowDrawsCollarsAndTracesColouredByProject()
        MakeDatabase()
        CurrentBorehole = "H2"
        ' Answering returns the captions of the windows that appear while the action runs, so an
        ' empty result means the map opened without any prompt.
        Dim Shown = Answering(Sub()
                                  Forms.DatabaseExplorer.MapWindowToolStripMenuItem.PerformClick()
                                  Application.DoEvents()
                              End Sub)
        Dim Map As frmMap = QuickMapHandle
        Dim ClosingScale As Double
        Try
            Assert.Empty(Shown)
            ' The borehole list is read from index 1; Skip(1) drops slot 0, and the rest follow
            ' the collar rows.
            Assert.Equal({"H1", "H2", "H3"}, BoreholeLayer.Boreholes.Skip(1).Select(Function(B) B.HoleID))
            Dim H2 = BoreholeLayer.Boreholes(2)
            Assert.Equal(1100, H2.x)
            ' H2 is surveyed at azimuth 90 (due east) and dip -60 down to 40 m, which is 40 × cos
            ' 60° = 20 m of horizontal run, so its last trace point sits at x 1100 + 20.
            Assert.Equal(1100 + 20, H2.DHPoints(UBound(H2.DHPoints)).x, 3)
            ' Colouring is by project: H1 and H2 share P1's colour, and H3 in P2 differs.
            Assert.Equal(BoreholeLayer.Boreholes(1).Colour, H2.Colour)
            Assert.NotEqual(BoreholeLayer.Boreholes(1).Colour, BoreholeLayer.Boreholes(3).Colour)
            Dim Before As Double = Field(Of Double)(Map, "MapScale")
            Map.ToolStripButton3.PerformClick()
            ' The button divides the scale by 1.5; for example, 300 becomes 200.
            Assert.Equal(Before / 1.5, Field(Of Double)(Map, "MapScale"), 6)
            Map.ToolStripButton2.PerformClick()
            ' The extents (x 1000 to 1200, y 2000 to 2100) are centred and fill four fifths of the panel.
            Dim Pixel = Function(Scale As String, V As Double) CDbl(GetType(frmMap).GetMethod(Scale, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Map, {V}))
            ' X 1000 lands at 10% of the width and 1200 at 90%, so the 200 m span fills 80% of the
            ' panel.
            Assert.Equal({0.1, 0.9}, {Pixel("ScaleX", 1000), Pixel("ScaleX", 1200)}.Select(Function(X) Math.Round(X / Map.Panel1.Width, 6)))
            Assert.Equal(Map.Panel1.Height / 2, Pixel("ScaleY", 2050), 6)
            Map.CopyToClipboardToolStripMenuItem.PerformClick()
            ' The scale is captured inside Try so it can be compared with what the Finally block's
            ' Close writes to the definition file.
            ClosingScale = Field(Of Double)(Map, "MapScale")
        Finally
            Map.Close()
        End Try
        ' Closing keeps the zoom, fraction and all, for the next opening.
        Assert.Equal(ClosingScale, Val(New IniFile(CurrentDBDefFile).GetString("QuickMap", "Mapscale", "")), 6)
    End Sub

    <Fact>
    Public Sub QuickMapOptionsSetTheFieldsTheMapReads()
        MakeDatabase()
        Dim DBDef As New IniFile(CurrentDBDefFile)
        DBDef.WriteString("Database", "EastingField", "")
        Dim Map As New frmMap
        Dim Shown = Answering(Sub() Map.Show(), Sub(W)
                                                    Dim O = TryCast(W, frmQuickMapOptions)
                                                    If O Is Nothing Then Return
                                                    O.cboEastingField.Text = "y"
                                                    O.cboNorthingField.Text = "x"
                                                    O.cboColourBy.Text = "hole_id"
                                                    O.OK_Button.PerformClick()
                                                End Sub)
        Try
            Assert.Equal("Quick Map Options", Shown.Single)
            Assert.Equal("y", DBDef.GetString("Database", "EastingField", ""))
            Assert.Equal("hole_id", DBDef.GetString("QuickMap", "ColourBy", ""))
            Assert.Equal(2000, BoreholeLayer.Boreholes(1).x)
            Map.ReloadDataToolStripMenuItem.PerformClick()
            ' After a reload, the Tag holds the value of the ColourBy field, which is now hole_id.
            Assert.Equal("H1", BoreholeLayer.Boreholes(1).Tag)
        Finally
            Map.Close()
        End Try
    End Sub

    ''' <summary>
    ''' LogNode builds the chain database, Projects, P1, Boreholes, H1, Graphical Log, layout, and
    ''' sets the explorer's private ClickedNode to the leaf, which the menu handlers use. Nodes.Add
    ''' does not merge names, so each call adds a new parallel chain under the root.
    ''' </summary>
    Private Shared Function LogNode(Layout As String) As TreeNode
        Dim Node As TreeNode = Nothing
        Dim Nodes = Forms.DatabaseExplorer.TreeView.Nodes
        For Each Name In {"vbt_map", "Projects", "P1", "Boreholes", "H1", "Graphical Log", Layout}
            Node = Nodes.Add(Name, Name)
            Nodes = Node.Nodes
        Next
        GetType(DatabaseExplorer).GetField("ClickedNode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Forms.DatabaseExplorer, Node)
        Return Node
    End Function

    ''' <summary>Types Text into a dialog's text box (when given) and clicks its button named Button.</summary>
    Private Shared Sub Fill(Window As Control, Text As String, Button As String)
        For Each C As Control In Window.Controls
            If Text IsNot Nothing AndAlso TypeOf C Is TextBox Then C.Text = Text
            ' Removing "&" lets a mnemonic caption such as "&OK" match. The Return leaves only the
            ' current level of recursion; enclosing levels go on walking their remaining controls.
            If TypeOf C Is Button AndAlso C.Text.Replace("&", "") = Button Then CType(C, Button).PerformClick() : Return
            Fill(C, Text, Button)
        Next
    End Sub

    ''' <summary>
    ''' The layout has one column, which fills lith.rock as colour at width 30, and it is saved
    ''' under VGFileFolder, where the explorer looks for .BHLog files.
    ''' </summary>
    Private Shared Sub WriteLayout(Name As String)
        Dim Layout As New IniFile(VGFileFolder & "\" & Name & ".BHLog")
        Layout.WriteInteger("Layout", "Columns", 1)
        Layout.WriteString("Column1", "Table", "lith")
        Layout.WriteString("Column1", "Field", "rock")
        Layout.WriteString("Column1", "Width", "30")
        Layout.WriteString("Column1", "Style", "Colour")
    End Sub

    <Fact>
    Public Sub GraphicalLogDrawsTheLayoutColumnsInLegendColours()
        MakeDatabase()
        WriteLayout("vbt_log")
        setLegendColour("SST", Color.Yellow)
        Forms.DatabaseExplorer.TreeView.SelectedNode = LogNode("vbt_log")
        ' The double-click handler is invoked with Nothing for its sender and arguments, so the
        ' node it opens comes from SelectedNode and ClickedNode set just before.
        Dim Shown = Answering(Sub() GetType(DatabaseExplorer).GetMethod("TreeView_NodeMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forms.DatabaseExplorer, {Nothing, Nothing}))
        Dim Log = Application.OpenForms.OfType(Of BoreholeLogViewer).Single
        Try
            Assert.Empty(Shown)
            Assert.Equal("P1 : H1 : vbt_log", Log.Text)
            Log.cboScale.Text = "1:1000"
            Using Bmp As New Bitmap(Log.picLog.Width, Log.picLog.Height)
                Log.picLog.DrawToBitmap(Bmp, New Rectangle(Point.Empty, Bmp.Size))
                Dim PxPerMm As Double = Log.picLog.CreateGraphics.DpiY / 25.4
                Assert.Equal(CInt((10 + 50 + 5) * PxPerMm), Bmp.Height, 1)
                Assert.Equal(Color.Yellow.ToArgb, Bmp.GetPixel(CInt(30 * PxPerMm), CInt((10 + 5) * PxPerMm)).ToArgb)
            End Using
        Finally
            Log.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LogLayoutIsCreatedCopiedAndDeleted()
        MakeDatabase()
        Dim Answers As New Queue(Of String)({"vbt_new", "lith", "", "vbt_copy"})
        Dim Shown = Answering(Sub()
                                  LogNode("Create New")
                                  Forms.DatabaseExplorer.CreateNewToolStripMenuItem.PerformClick()
                                  LogNode("vbt_new")
                                  Forms.DatabaseExplorer.CopyLogFormatToolStripMenuItem.PerformClick()
                              End Sub, Sub(W)
                                           Dim Answer = Answers.Dequeue
                                           If TypeOf W Is frmSelectTable Then
                                               CType(W, frmSelectTable).TableName = Answer
                                               CType(W, frmSelectTable).FieldName = "rock"
                                               Fill(W, Nothing, If(Answer = "", "Cancel", "OK"))
                                           Else
                                               Fill(W, Answer, "OK")
                                           End If
                                       End Sub)
        ' Creating the layout opens exactly one viewer, which is closed here.
        Application.OpenForms.OfType(Of BoreholeLogViewer).Single.Close()
        Assert.Empty(Answers)
        Dim Layout As New IniFile(VGFileFolder & "\vbt_new.BHLog")
        Assert.Equal(1, Layout.GetInteger("Layout", "Columns", 0))
        Assert.Equal("lith", Layout.GetString("Column1", "Table", ""))
        Assert.Equal("Colour", Layout.GetString("Column1", "Style", ""))
        Assert.True(File.Exists(VGFileFolder & "\vbt_copy.BHLog"))
        Dim Node = LogNode("vbt_copy")
        Answering(Sub() Forms.DatabaseExplorer.DeleteToolStripMenuItem.PerformClick())
        Assert.False(File.Exists(VGFileFolder & "\vbt_copy.BHLog"))
        ' Deleting removes both the file and the node from its tree, leaving Parent as Nothing.
        Assert.Null(Node.Parent)
    End Sub

    <Fact>
    Public Sub LogsArePrintedFromAList()
        MakeDatabase()
        WriteLayout("vbt_log")
        ' The CSV list sits three folders above the test assembly, under Data\maplog.
        Dim List As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(MapLogGanttTests).Assembly.Location), "..", "..", "..", "Data", "maplog", "logs.csv"))
        Dim Pdfs = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Files already in the PDF folder are counted first, so that only new output is seen.
        Dim Before = If(Directory.Exists(Pdfs), Directory.GetFiles(Pdfs).Length, 0)
        Dim Shown = Answering(Sub() Forms.DatabaseExplorer.PrintBoreholeLogsFromListToolStripMenuItem.PerformClick(),
                              Sub(W) Forms.DatabaseExplorer.OpenFileDialog1.FileName = List)
        Assert.Equal({"Print Borehole Logs From a List File .csv"}, Shown)
        ' Printing may finish after the click returns, so the test waits up to 30 s for one new
        ' PDF, then expects no second one within 5 s.
        Assert.True(Threading.SpinWait.SpinUntil(Function() Directory.Exists(Pdfs) AndAlso Directory.GetFiles(Pdfs).Length > Before, 30000))
        Assert.False(Threading.SpinWait.SpinUntil(Function() Directory.GetFiles(Pdfs).Length > Before + 1, 5000))
        Assert.Empty(Application.OpenForms.OfType(Of BoreholeLogViewer))
    End Sub

    <Fact>
    Public Sub GanttOfAProjectWithNoDrillingDatesSaysSoAndWithNoProjectLetsOneBeChosen()
        MakeDatabase()
        ' P9 has no collars; the chart still opens, and a message whose caption ends in " Gantt
        ' Chart" is shown.
        CurrentProject = "P9"
        Dim Shown = Answering(Sub() Forms.DatabaseExplorer.GanToolStripMenuItem.PerformClick())
        Application.OpenForms.OfType(Of frmGanttChart).Last.Close()
        Assert.EndsWith(" Gantt Chart", Shown.Single)
        ' With no current project, the setup dialog offers the projects P1 and P2 and proposes
        ' hole_id as the label field.
        CurrentProject = ""
        Dim Offered = ""
        Shown = Answering(Sub() Forms.DatabaseExplorer.GanToolStripMenuItem.PerformClick(),
                          Sub(W)
                              Dim Setup = TryCast(W, DiaGantt)
                              If Setup Is Nothing Then Return
                              Offered = Setup.cboLabelField.Text & ":" & String.Join(",", Setup.cboProject.Items.Cast(Of String))
                              Setup.cboProject.Text = "P1"
                              Setup.cboDateFrom.Text = "datestarted"
                              Setup.cboDateTo.Text = "datecompleted"
                              Setup.OK_Button.PerformClick()
                          End Sub)
        Dim Gantt = Application.OpenForms.OfType(Of frmGanttChart).Last
        Gantt.Close()
        Assert.Equal({"Gantt Chart Setup"}, Shown)
        Assert.Equal("hole_id:P1,P2", Offered)
        ' Only P1's holes become bars.
        Assert.Equal({"H1", "H2"}, Field(Of ProjectManager)(Gantt.Chart1, "Manager").Tasks.Select(Function(Bar) Bar.Name))
    End Sub

    <Fact>
    Public Sub GanttChartBarsFollowTheDrillingDates()
        MakeDatabase()
        CurrentProject = "P1"
        Dim Shown = Answering(Sub() Forms.DatabaseExplorer.GanToolStripMenuItem.PerformClick())
        Dim Gantt = Application.OpenForms.OfType(Of frmGanttChart).Last
        Try
            Assert.Empty(Shown)
            Dim Manager As ProjectManager = Field(Of ProjectManager)(Gantt.Chart1, "Manager")
            ' The chart starts on H1's start date, so H1 begins at day 0 and H2 four days later.
            ' Each duration is the completion date minus the start date: 3 and 7 days.
            Assert.Equal(New Date(2026, 3, 1), Manager.Start)
            Assert.Equal({"H1", "H2"}, Manager.Tasks.Select(Function(Bar) Bar.Name))
            Assert.Equal({0.0, 4.0}, Manager.Tasks.Select(Function(Bar) Bar.Start.TotalDays))
            Assert.Equal({3.0, 7.0}, Manager.Tasks.Select(Function(Bar) Bar.Duration.TotalDays))
            ' Switching to days sets the chart's time resolution; printing is only exercised, not
            ' checked.
            Gantt.DaysToolStripMenuItem.PerformClick()
            Assert.Equal(TimeResolution.Day, Gantt.Chart1.TimeResolution)
            Gantt.PrintToolStripMenuItem.PerformClick()
        Finally
            Gantt.Close()
        End Try
    End Sub
End Class
