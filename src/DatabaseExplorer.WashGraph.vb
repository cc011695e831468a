' Handlers for the explorer form's borehole context menu and top menu, chiefly plotting float/sink
' wash data as line graphs and exporting project tables. The Graph handler picks a loader from the
' clicked tree node's path, and the loader leaves its results in the form-level Washdata and
' WashFractionCount. DisplayWashGraph then turns that grid into seven series on a new frmGraph
' child window. The export handlers share one sequence: choose a project, choose a folder, then
' call a DatabaseFunctions exporter. The remaining handlers open child forms, show help topics, or
' create tables and refresh the tree view.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports VelneBex.GeneralFunctions
Imports System.ComponentModel
Imports GemBox.Spreadsheet


Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form


#Region "Borehole Context Menu"
    '***************************************************************************************
    ' Borehole Context Menu
    '***************************************************************************************
    Private Sub GraphToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles GraphToolStripMenuItem2.Click
        ' fParse is given positions 4, 6 and 7 of the backslash-separated node path. Position 6
        ' must be a different literal for each branch, so at most one branch runs per click, and
        ' position 7 must not be empty.
        Try
            'Make Graphs
            'BH SAMPLES>>SAMPLE WASH DATA
            If fParse(ClickedNode.FullPath, 6, "\") = "Samples" And fParse(ClickedNode.FullPath, 4, "\") = "Boreholes" And fParse(ClickedNode.FullPath, 7, "\") <> "" Then
                ' Only raw samples go through CumulateFractionsArray before drawing; the
                ' normalised and composite branches plot Washdata as their loaders leave it.
                ReadSampleFractionsIntoArray(CurrentProject, CurrentBorehole, fParse(ClickedNode.FullPath, 7, "\"))
                CumulateFractionsArray(Washdata)
                DisplayWashGraph(Washdata, WashFractionCount, CurrentBorehole, fParse(ClickedNode.FullPath, 7, "\"))
            End If

            'BH NORMALISED SAMPLES>>SAMPLE WASH DATA
            If fParse(ClickedNode.FullPath, 6, "\") = "Normalised Samples" And fParse(ClickedNode.FullPath, 4, "\") = "Boreholes" And fParse(ClickedNode.FullPath, 7, "\") <> "" Then
                ReadNormalisedFractionsIntoArray(CurrentProject, CurrentBorehole, fParse(ClickedNode.FullPath, 7, "\"))
                ' The title suffix is the only thing telling the user which kind of data the
                ' window shows, because all three branches draw with the same routine.
                DisplayWashGraph(Washdata, WashFractionCount, CurrentBorehole, fParse(ClickedNode.FullPath, 7, "\") & " Normalised")
            End If

            'BH COMPOSITES>>COMPOSITE WASH DATA
            If fParse(ClickedNode.FullPath, 6, "\") = "Composites" And fParse(ClickedNode.FullPath, 4, "\") = "Boreholes" And fParse(ClickedNode.FullPath, 7, "\") <> "" Then
                ReadCompositeFractionsIntoArray(CurrentProject, CurrentBorehole, fParse(ClickedNode.FullPath, 7, "\"), CompositeField)
                DisplayWashGraph(Washdata, WashFractionCount, CurrentBorehole, fParse(ClickedNode.FullPath, 7, "\") & " Composite")
            End If


        Catch ex As Exception
            ' Any failure in loading or drawing is passed to FormatError, so the menu click never
            ' throws out of the handler.
            FormatError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Row X of WashDataArray is one fraction for X from 1 to FracCount. Column 6 gives the X value
    ''' of every series, and columns 7 to 13 each give one Y series, so there are always seven
    ''' lines.
    ''' </summary>
    Private Sub DisplayWashGraph(ByVal WashDataArray, ByVal FracCount, ByVal Borehole, ByVal Sample)
        ' Series are stored at 1 to 7, which is the column number minus 6, so column 7 goes to
        ' slot 1 and column 13 to slot 7.
        Dim GraphsArray(7) As GraphRange
        Dim IsEmptySeries(7) As Integer
        Dim X, I As Integer
        Dim GH As New frmGraph
        GH.MdiParent = frmVelneBex

        ' A fresh GraphRange is built for every column, so the series never share point arrays.
        For I = 7 To 13
            IsEmptySeries(I - 6) += 1
            Dim TempGraph As New GraphRange
            For X = 1 To FracCount
                ' The point arrays grow one slot per row and index 0 is never filled. If FracCount
                ' is 0 the inner loop does not run and the arrays are never allocated.
                ReDim Preserve TempGraph.XValues(X)
                ReDim Preserve TempGraph.YValues(X)
                ReDim Preserve TempGraph.Labels(X)
                ReDim Preserve TempGraph.Tags(X)
                TempGraph.XValues(X) = WashDataArray(X, 6) 'AvgS.g. 
                ' Val reads only the leading number, so text such as "12.5%" plots as 12.5 and
                ' non-numeric text plots as 0.
                TempGraph.YValues(X) = Val(NullSafeString(WashDataArray(X, I), "0")) 'AvgWtPct(Y variable)
                TempGraph.Labels(X) = WashDataArray(X, 6) 'AvgS.g.
                TempGraph.Tags(X) = ""
            Next X
            GraphsArray(I - 6) = TempGraph
        Next I

        'Add Fraction (Y) Names 
        GetFieldNamesArray()
        For I = 7 To 13
            GraphsArray(I - 6).Name = FieldNamesArray(I)
            GraphsArray(I - 6).DrawPoints = True
            GraphsArray(I - 6).DrawLine = True
            GraphsArray(I - 6).LineWeight = 2
            GraphsArray(I - 6).DrawLabels = False
        Next I

        ' Colours follow column order: field 7 is red, and fields 8 to 13 are blue, black, green,
        ' purple, yellow and orange.
        GraphsArray(1).Colour = Color.Red
        GraphsArray(2).Colour = Color.Blue
        GraphsArray(3).Colour = Color.Black
        GraphsArray(4).Colour = Color.Green
        GraphsArray(5).Colour = Color.Purple
        GraphsArray(6).Colour = Color.Yellow
        GraphsArray(7).Colour = Color.Orange

        GH.YAxisTitle = "wt%"
        GH.XAxisTitle = "Float RD"
        ' The Y axis is fixed from 0 to 100 for weight percent instead of being scaled to the
        ' data.
        GH.yAxisMinimum = 0
        GH.yAxisMaximum = 100
        GH.GraphType = "Line"
        GH.GraphRanges = GraphsArray
        ' Gives titles such as "P1 : BH01 : S3 Composite" from the current project, the borehole
        ' and the suffixed sample name.
        GH.Title = CurrentProject & " : " & Borehole & " : " & Sample
        GH.Show()
    End Sub

    Private Sub ProjectDataSummaryToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProjectDataSummaryToolStripMenuItem.Click
        Dim Summary As String = SummariseProjectDrillingData(CurrentProject)
        ' The same summary text appears in a blocking message box first and then goes to
        ' HelpMessage.
        MsgBox(Summary, , CurrentProject)
        HelpMessage(Summary)
    End Sub

    Private Sub OptionsToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub MapWindowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MapWindowToolStripMenuItem.Click
        WaitCursor()
        ' The "2DDock" key in the "Defaults" section of the defaults file decides where the map
        ' window lives, and it is read as "Undocked Window" when missing.
        Dim inifile As New IniFile(DefaultsFileName)
        ' A new map form is made on every click and replaces the one QuickMapHandle held before.
        QuickMapHandle = New frmMap
        ' Only the exact text "Undocked Window" gives a free-floating window; any other stored
        ' value makes the map an MDI child of frmVelneBex.
        If inifile.GetString("Defaults", "2DDock", "Undocked Window") = "Undocked Window" Then
            QuickMapHandle.MdiParent = Nothing
        Else
            QuickMapHandle.MdiParent = frmVelneBex
        End If
        QuickMapHandle.Dock = DockStyle.None
        QuickMapHandle.Show()
    End Sub

    Private Sub ExportProjectToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportProjectToolStripMenuItem.Click

    End Sub

    Private Sub ProjectTablesTocsvToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProjectTablesTocsvToolStripMenuItem.Click

    End Sub

    Private Sub TableTocsvToolStripMenuItem_MouseEnter(sender As System.Object, e As System.EventArgs) Handles TableTocsvToolStripMenuItem.MouseEnter
        modHelp.ShowHelpTopic("Export Table to Spreadsheet")
    End Sub

    Private Sub ProjectTablesTocsvToolStripMenuItem_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ProjectTablesTocsvToolStripMenuItem.MouseEnter
        modHelp.ShowHelpTopic("Export Project Tables to Spreadsheet")
    End Sub

    Private Sub CsvToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CsvToolStripMenuItem.Click
        diaSelectProject.Text = "Select Project to Export"
        ' The dialog is pre-set to the current project, and the export uses whatever
        ' diaSelectProject.Project holds after the dialog closes.
        diaSelectProject.Project = CurrentProject
        diaSelectProject.ShowDialog()
        'get an output folder
        Dim SelectedPath As String

        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.Description = "Select the folder to export to."
        Dim TmpResult As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()
        ' Cancel or Abort stops before anything is written; any other result exports to the
        ' selected path.
        If (TmpResult = Windows.Forms.DialogResult.Cancel Or TmpResult = Windows.Forms.DialogResult.Abort) Then
            Return
        Else
            SelectedPath = FolderBrowserDialog1.SelectedPath
        End If

        ' The CSV, XLS and XLSX handlers follow the same steps and differ only in the
        ' DatabaseFunctions exporter they call at the end.
        DatabaseFunctions.ExportProjectToFolderCSV(diaSelectProject.Project, SelectedPath)
    End Sub

    Private Sub ExcelXLSOrXLSXToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExcelXLSOrXLSXToolStripMenuItem.Click
        'Select Project to Export
        diaSelectProject.Text = "Select Project to Export"
        ' Pre-set to the current project, as in the CSV export.
        diaSelectProject.Project = CurrentProject
        diaSelectProject.ShowDialog()

        'get an output folder
        Dim SelectedPath As String
        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.Description = "Select the folder to export to."
        Dim TmpResult As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()

        ' Cancel or Abort here also ends the export with nothing written.
        If (TmpResult = Windows.Forms.DialogResult.Cancel Or TmpResult = Windows.Forms.DialogResult.Abort) Then
            Return
        Else
            SelectedPath = FolderBrowserDialog1.SelectedPath
        End If

        'Export all the project tables
        DatabaseFunctions.ExportProjectToFolderXLS(diaSelectProject.Project, SelectedPath)

    End Sub

    Private Sub ExcelXLXSToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExcelXLXSToolStripMenuItem.Click
        'Select Project to Export
        diaSelectProject.Text = "Select Project to Export"
        ' The XLSX export repeats the same project and folder steps as the XLS handler.
        diaSelectProject.Project = CurrentProject
        diaSelectProject.ShowDialog()

        'get an output folder
        Dim SelectedPath As String
        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.Description = "Select the folder to export to."
        Dim TmpResult As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()

        If (TmpResult = Windows.Forms.DialogResult.Cancel Or TmpResult = Windows.Forms.DialogResult.Abort) Then
            Return
        Else
            SelectedPath = FolderBrowserDialog1.SelectedPath
        End If

        'Export all the project tables
        DatabaseFunctions.ExportProjectToFolderXLSX(diaSelectProject.Project, SelectedPath)

    End Sub

    Private Sub DWindowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DWindowToolStripMenuItem.Click
        Try
            WaitCursor()
            Dim Inifile As New IniFile(DefaultsFileName)
            ' View3DHandle is one shared form that is reused, not created per click. Its borehole
            ' is set before Show, and Invalidate forces a repaint so the new borehole is drawn.
            View3DHandle.Dock = DockStyle.None
            View3DHandle.Borehole = CurrentBorehole
            View3DHandle.Show()
            View3DHandle.Invalidate()
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub

#End Region
#Region "Top Menu Items"

    Private Sub FindAndReplaceEntriesInATableToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FindAndReplaceEntriesInATableToolStripMenuItem.Click
        MultiFindAndReplace.ShowDialog()
    End Sub

    Private Sub FindAndReplaceEntriesInATableToolStripMenuItem_MouseEnter(sender As System.Object, e As System.EventArgs) Handles FindAndReplaceEntriesInATableToolStripMenuItem.MouseEnter
        modHelp.ShowHelpTopic("Find and Replace Multiple Items in a Table")
    End Sub

    Private Sub CoreStripImagesTableToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CoreStripImagesTableToolStripMenuItem.Click
        ' Both prompts are answered before anything is created, and an empty answer to either,
        ' including a cancelled prompt, stops with no change.
        Dim NewDHIntImageTable As String = InputBox("Enter the new down hole image table name", "New DH Image Table", "CoreImages")
        Dim NewDHIntImageFieldName As String = InputBox("Enter the new down hole image field name", "New DH Image Table", "Image")
        If NewDHIntImageTable = "" Or NewDHIntImageFieldName = "" Then Return
        ' The interval table has to exist before AddField can give it the OLEOBJECT column that
        ' holds the images; the tree is refreshed afterwards so the new table appears.
        DatabaseFunctions.CreateIntervalTable(NewDHIntImageTable)
        DatabaseFunctions.AddField(NewDHIntImageTable, NewDHIntImageFieldName, "OLEOBJECT", True, True, True)
        RefreshTreeView()
    End Sub

    Private Sub BoreholeCoreImagesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BoreholeCoreImagesToolStripMenuItem.Click
        ' A separate photo form opens on every click as a child of frmVelneBex.
        Dim AddDHPhotoForm As New AddCorePhoto
        AddDHPhotoForm.MdiParent = frmVelneBex
        AddDHPhotoForm.Show()
    End Sub

    Private Sub CreateCompositesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CreateCompositesToolStripMenuItem.Click
        ' Composites are built in their own MDI child form; this handler only opens it.
        Dim CompositesForm As New CompositesDialogBox
        CompositesForm.MdiParent = frmVelneBex
        CompositesForm.Show()
    End Sub

    Private Sub PointMeasurementTableToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PointMeasurementTableToolStripMenuItem.Click
        Dim NewPointMeasurementTable As String = InputBox("Enter the new point measurement table name", "", "New Point Measurement Table")
        ' An empty name, including a cancelled prompt, creates nothing and leaves the tree
        ' unchanged.
        If NewPointMeasurementTable = "" Then Return
        CreatePointMeasurementTable(NewPointMeasurementTable)
        RefreshTreeView()
    End Sub

#End Region
End Class
