' Responds to a click on a node of the database explorer tree. It picks a context menu from the
' node's path, fills the node's children on demand from database queries, document folders or log
' files, and on a right-click shows the matching menu. It finally tells any open map and 3D view
' which borehole is current. The handler reads the path through the form-level NodePath array,
' filled by FigureCurrents, and moves between its three stages with the ShowMenu and UpdateViews
' labels.
Imports VelneBex.SharedFunctions


Imports System.Data.OleDb
Imports devDept.Geometry
Imports Syncfusion.Windows.Forms.Grid
Imports GemBox.Spreadsheet
Imports Syncfusion.Windows.Forms.Tools
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text.StringBuilder
Imports System.Math
Imports System.Text

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form
#Region "tree view stuff"
    ''' <summary>
    ''' Runs on every mouse click on a tree node, left or right. The three stages are menu
    ''' selection, lazy loading of children, and showing the menu. Any exception is reported through
    ''' ErrorHandling.FormatError and the cursor is restored, so a bad query never leaves the wait
    ''' cursor showing.
    ''' </summary>
    Private Sub TreeView_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView.NodeMouseClick

        Dim INI As New IniFile(CurrentDBDefFile)
        Try
            ' Paired with DefaultCursor1 at the end of the Try and in the outer Catch, so the
            ' cursor comes back whichever way the handler exits.
            GeneralFunctions.WaitCursor()
            Dim myConnString As String
            ' ClickedNode is not declared in this method, so it keeps the clicked node after the
            ' handler returns.
            ClickedNode = e.Node
            ToolStripStatusLabel1.Text = ClickedNode.FullPath

            ' Cleared first so that a node matching none of the rules below gets no menu, rather
            ' than keeping the one left by the previous click.
            TreeView.ContextMenuStrip = Nothing
            ' Every test below compares NodePath entries by depth and treats an empty string as
            ' "the path has no piece at this depth", so this call has to come before them.
            Call FigureCurrents(ClickedNode.FullPath)

            ' A named borehole itself (piece 5 filled, piece 6 empty) gets the borehole menu.
            ' Deeper nodes under it fall to the later, more specific tests.
            If NodePath(4) = "Boreholes" And NodePath(5) <> "" And NodePath(6) = "" Then
                TreeView.ContextMenuStrip = cmsBoreholes
            ElseIf NodePath(2) = "Tables" And NodePath(3) = "" Then
                TreeView.ContextMenuStrip = cmsTables
                ToolStripMenuItem2.Enabled = True
                ToolStripMenuItem1.Enabled = False
            ElseIf NodePath(2) = "Tables" And NodePath(3) <> "" Then
                TreeView.ContextMenuStrip = cmsTables
                ToolStripMenuItem2.Enabled = False
                ToolStripMenuItem1.Enabled = True
            ElseIf NodePath(2) = "Projects" And NodePath(3) <> "" And NodePath(4) = "" Then
                TreeView.ContextMenuStrip = cmsProjects
            ElseIf NodePath(6) = "Graphical Log" And NodePath(4) = "Boreholes" Then
                TreeView.ContextMenuStrip = cmsGraphicalLog
            ElseIf NodePath(4) = "Assay Results" And NodePath(5) = "" Then
                TreeView.ContextMenuStrip = cmsAssays
            ElseIf NodePath(5) = "Submitted Batches" Then
                TreeView.ContextMenuStrip = cmsBatches
            ElseIf NodePath(5) = "Laboratory Standards" And NodePath(6) <> "" Or NodePath(7) = "Laboratory Standards" And NodePath(8) <> "" Then
                TreeView.ContextMenuStrip = cmsStandards
            ElseIf NodePath(5) = "Submitted Controls" And NodePath(6) <> "" Or NodePath(7) = "Submitted Controls" And NodePath(8) <> "" Then
                TreeView.ContextMenuStrip = cmsStandards
            ElseIf NodePath(5) = "Submitted Duplicates" And NodePath(6) <> "" And NodePath(7) <> "" Or NodePath(7) = "Submitted Duplicates" And NodePath(8) <> "" And NodePath(9) <> "" Then
                TreeView.ContextMenuStrip = cmsDuplicates
            ElseIf NodePath(5) = "Laboratory Duplicates" And NodePath(6) <> "" Or NodePath(7) = "Laboratory Duplicates" And NodePath(8) <> "" Then
                TreeView.ContextMenuStrip = cmsDuplicates
            ElseIf Globals.WashDataSet Then
                If NodePath(6) = "Samples" And NodePath(4) = "Boreholes" Then
                    TreeView.ContextMenuStrip = cmsWashFractions
                End If
                If NodePath(6) = "Normalised Samples" And NodePath(4) = "Boreholes" Then
                    TreeView.ContextMenuStrip = cmsWashFractions
                End If
                If NodePath(6) = "Composites" And NodePath(4) = "Boreholes" Then
                    TreeView.ContextMenuStrip = cmsWashFractions
                End If
            End If
            ' Document folders are reloaded from disk on every click and then expanded, so files
            ' added since the last click appear at once.
            If NodePath(6) = "Documents" And NodePath(7) = "" Then
                TreeView.ContextMenuStrip = cmsDocuments
                AddDocumentsToNode(ClickedNode, CurrentProject, CurrentBorehole)
                e.Node.Expand()
            ElseIf NodePath(4) = "Documents" And NodePath(5) = "" Or NodePath(6) = "Documents" And NodePath(7) = "" Then
                TreeView.ContextMenuStrip = cmsDocuments
                AddDocumentsToNode(ClickedNode, CurrentProject, CurrentProject)
                e.Node.Expand()
            ElseIf NodePath(5) = "Laboratory Result Files" And NodePath(6) = "" Then
                TreeView.ContextMenuStrip = cmsDocuments
                AddDocumentsToNode(ClickedNode, CurrentProject, "Laboratory Result Files")
                e.Node.Expand()
            Else
                ' Data groups nest the project's boreholes under one tree level per entry of
                ' GroupFields, each level listing the distinct values of its field. Only runs when
                ' at least one group field is configured.
                If NodePath(4) = "Data Groups" And GroupFieldsCount > 0 Then
                    Try
                        Dim sCriteria As String = "SELECT "
                        Dim i, j As Integer
                        ' Finds j, the first group level whose path piece is still empty, reading
                        ' fParse's piece 4+i of the path. With GroupFieldsCount = 2, a click on
                        ' "Data Groups" gives j = 1. A click on value "A" gives j = 2, and a click
                        ' on "A\B" gives j = 3. The loop runs to GroupFieldsCount+1 so that this
                        ' last case can be found.
                        For i = 1 To GroupFieldsCount + 1
                            If GeneralFunctions.fParse(ClickedNode.FullPath, 4 + i, "\") = "" Then
                                j = i
                                Exit For
                            End If
                        Next
                        ' Every group level already has a value, so the children are the boreholes
                        ' matching all chosen values rather than another level of values.
                        If j > GroupFieldsCount Then
                            sCriteria = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & Strings.Replace(CurrentProject, "'", "''") & "'"
                            For i = 2 To j
                                ' Adds one equality filter per chosen level: GroupFields(i-1) must
                                ' equal path piece 4+(i-1). In the example "A\B" this adds two
                                ' filters, one for each group field.
                                sCriteria = sCriteria & " AND " & fPar(BoreholeTableName) & "." & fPar(GroupFields(i - 1)) & " = '" & Strings.Replace(GeneralFunctions.fParse(ClickedNode.FullPath, 4 + (i - 1), "\"), "'", "''") & "' "
                            Next
                            sCriteria = sCriteria & "  ORDER BY " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ";"
                            Dim sb As New StringBuilder(sCriteria)
                            ' A group value shown as the text Null is rewritten to an IS NULL
                            ' test, because "= NULL" matches no row in SQL. This is why boreholes
                            ' whose group field is empty can still be listed.
                            sb.Replace("= 'Null'", "IS NULL")
                            Debug.Print(sb.ToString)
                            sCriteria = sb.ToString
                            Debug.Print(sCriteria)

                            Call AddThingsToNode(ClickedNode, sCriteria, 6, 1)
                            ' Exit Try leaves only this inner Try, so execution carries on to the
                            ' datasheet and assay tests below.
                            Exit Try
                        End If
                        ' Lists the distinct values of group level j under the values already
                        ' chosen. GROUP BY collapses repeats, and ORDER BY sorts them for the
                        ' tree.
                        sCriteria = "SELECT " & fPar(BoreholeTableName) & "." & fPar(GroupFields(j)) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & Strings.Replace(CurrentProject, "'", "''") & "'"
                        For i = 2 To j
                            sCriteria = sCriteria & " AND " & fPar(BoreholeTableName) & "." & fPar(GroupFields(i - 1)) & " = '" & Strings.Replace(GeneralFunctions.fParse(ClickedNode.FullPath, 4 + (i - 1), "\"), "'", "''") & "' "
                        Next
                        sCriteria = sCriteria & " GROUP BY " & fPar(BoreholeTableName) & "." & fPar(GroupFields(j)) & " ORDER BY " & fPar(BoreholeTableName) & "." & fPar(GroupFields(j))
                        Debug.Print(sCriteria)
                        Call AddThingsToNode(ClickedNode, sCriteria, 0, 1)
                        Exit Try

                    Catch ex As Exception
                        ' A failed data-group query is reported but not rethrown, so the rest of
                        ' the handler still runs.
                        ErrorHandling.FormatError(ex, "", False, 0)
                    End Try
                End If
                ' Datasheet nodes list tables, and also views when UseQueries is set. A borehole's
                ' Datasheets folder and the project's Borehole Datasheets folder differ only in
                ' the first flag passed to AddTablesToNode.
                If NodePath(6) = "Datasheets" And NodePath(4) = "Boreholes" And NodePath(7) = "" Then
                    Call AddTablesToNode(ClickedNode, True, False)
                    If UseQueries = True Then Call AddViewsToNode(ClickedNode)
                ElseIf NodePath(4) = "Borehole Datasheets" And NodePath(5) = "" Then
                    Call AddTablesToNode(ClickedNode, False, False)
                    If UseQueries = True Then Call AddViewsToNode(ClickedNode)
                ElseIf NodePath(6) = "Graphical Log" And NodePath(4) = "Boreholes" And NodePath(7) = "" Then
                    ' The log list is rebuilt on every click from the *.BHLog files in
                    ' VGFileFolder. Each node takes the file name without its extension as key and
                    ' text, and a final Create New node follows them.
                    ShowHelpTopic(NodePath(6))
                    ClickedNode.Nodes.Clear()
                    'find .BHlog files in VGFileFolder
                    Dim di As New IO.DirectoryInfo(VGFileFolder)
                    Dim aryFi As IO.FileInfo() = di.GetFiles("*.BHLog")
                    Dim fi As IO.FileInfo
                    Dim afullpath As String
                    Dim myNode As TreeNode
                    For Each fi In aryFi
                        afullpath = fi.Name
                        myNode = ClickedNode.Nodes.Add(RemoveFileExt(afullpath), RemoveFileExt(afullpath))
                        myNode.ImageIndex = 8
                        myNode.SelectedImageIndex = 1
                    Next
                    myNode = ClickedNode.Nodes.Add("Create New", "Create New")
                    myNode.ImageIndex = 8
                    myNode.SelectedImageIndex = 1
                ElseIf Not CheckIfTableExists("AssayResults") Then
                    GoTo ShowMenu
                ElseIf NodePath(5) = "Laboratory Batches Received" And NodePath(6) = "" Then
                    AddAssayBatchesToNode(ClickedNode, CurrentProject)
                ElseIf NodePath(5) = "Laboratory Batches Received" And NodePath(6) <> "" And NodePath(7) = "" Then
                    ' A received batch always gets the same five fixed children: its datasheet
                    ' plus the four quality-control folders. They are cleared first so that
                    ' repeated clicks do not duplicate them.
                    Dim myNode As TreeNode
                    ClickedNode.Nodes.Clear()
                    myNode = ClickedNode.Nodes.Add("Datasheet", "Datasheet")
                    myNode.ImageIndex = 2
                    myNode.SelectedImageIndex = 2
                    myNode = ClickedNode.Nodes.Add("Submitted Controls", "Submitted Controls")
                    myNode.ImageIndex = 0
                    myNode.SelectedImageIndex = 1
                    myNode = ClickedNode.Nodes.Add("Submitted Duplicates", "Submitted Duplicates")
                    myNode.ImageIndex = 0
                    myNode.SelectedImageIndex = 1
                    myNode = ClickedNode.Nodes.Add("Laboratory Standards", "Laboratory Standards")
                    myNode.ImageIndex = 0
                    myNode.SelectedImageIndex = 1
                    myNode = ClickedNode.Nodes.Add("Laboratory Duplicates", "Laboratory Duplicates")
                    myNode.ImageIndex = 0
                    myNode.SelectedImageIndex = 1
                ElseIf NodePath(5) = "Laboratory Batches Received" And NodePath(6) <> "" And NodePath(7) = "Datasheet" Then
                    If CheckIfTableExists("AssayResults") Then
                        ' Shows every AssayResults row for the current project and this batch
                        ' (path piece 6). Both values have single quotes doubled so a name with an
                        ' apostrophe cannot end the SQL literal.
                        myConnString = "SELECT * FROM AssayResults WHERE AssayResults." & fPar(ProjectFieldName) & "='" & Strings.Replace(CurrentProject, "'", "''") & "' AND AssayResults.Batch='" & Strings.Replace(NodePath(6), "'", "''") & "'; "
                        Call ShowDatasheet(myConnString, CurrentProject & " : Batch : " & NodePath(6), False)
                    End If
                ElseIf NodePath(5) = "Laboratory Standards" And NodePath(6) = "" Or NodePath(7) = "Laboratory Standards" And NodePath(8) = "" Then
                    ' Project-wide standards: rows whose Type starts with STANDARD or BLANK (8 and
                    ' 5 are those words' lengths). They are grouped by project and sample number
                    ' so each standard sample is listed once.
                    If NodePath(5) = "Laboratory Standards" And NodePath(6) = "" Then
                        myConnString = "SELECT " & " AssayResults." & fPar(SampleNumberFieldName) & ",AssayResults." & fPar(ProjectFieldName) & " FROM AssayResults "
                        myConnString = myConnString & " WHERE((Left(Type, 8) = 'STANDARD' Or Left(Type, 5) = 'BLANK'))"
                        myConnString = myConnString & " GROUP BY AssayResults." & fPar(ProjectFieldName) & ", AssayResults." & fPar(SampleNumberFieldName) & " " _
                        & " HAVING(((AssayResults." & fPar(ProjectFieldName) & ") = " & NumberString(CurrentProject) & "))"
                        myConnString = myConnString & " ORDER BY AssayResults." & fPar(SampleNumberFieldName) & ";"
                    End If
                    ' The same list inside a batch, further limited to rows whose Batch equals
                    ' path piece 6.
                    If NodePath(7) = "Laboratory Standards" And NodePath(8) = "" Then
                        myConnString = "SELECT " & " AssayResults." & fPar(SampleNumberFieldName) & ",AssayResults." & fPar(ProjectFieldName) & " FROM AssayResults "
                        myConnString = myConnString & " WHERE ((Left(Type, 8) = 'STANDARD' Or Left(Type, 5) = 'BLANK')) AND AssayResults.Batch ='" & Strings.Replace(NodePath(6), "'", "''") & "'"
                        myConnString = myConnString & " GROUP BY AssayResults." & fPar(ProjectFieldName) & ", AssayResults." & fPar(SampleNumberFieldName) & " " _
                        & " HAVING(((AssayResults." & fPar(ProjectFieldName) & ") = " & NumberString(CurrentProject) & "))"
                        myConnString = myConnString & " ORDER BY AssayResults." & fPar(SampleNumberFieldName) & ";"
                        Debug.Print(myConnString)
                    End If
                    Call AddThingsToNode(ClickedNode, myConnString, 0, 1)
                ElseIf NodePath(5) = "Laboratory Standards" And NodePath(6) <> "" And NodePath(7) = "" Then
                    Call AddFieldNamesAsChildNodes(ClickedNode, "AssayResults", 13, 12, False)
                ElseIf NodePath(7) = "Laboratory Standards" And NodePath(8) <> "" And NodePath(9) = "" Then
                    Call AddFieldNamesAsChildNodes(ClickedNode, "AssayResults", 13, 12, False)
                Else
                    ' If SubmittedDuplicates is missing it is created and no duplicates branch
                    ' runs. The click then falls through to the controls checks below.
                    If Not CheckIfTableExists("SubmittedDuplicates") Then
                        Call CreateDuplicatesTable(True)
                    ElseIf NodePath(5) = "Submitted Duplicates" And NodePath(6) = "" Or NodePath(7) = "Submitted Duplicates" And NodePath(8) = "" Then
                        ' Lists the distinct DuplicateType values recorded for the current
                        ' project.
                        myConnString = "SELECT SubmittedDuplicates.DuplicateType FROM SubmittedDuplicates" &
                        " WHERE SubmittedDuplicates." & fPar(ProjectFieldName) & " = '" & Strings.Replace(CurrentProject, "'", "''") & "'" &
                        " GROUP BY SubmittedDuplicates.DuplicateType" &
                        " ORDER BY SubmittedDuplicates.DuplicateType;"
                        Call AddThingsToNode(ClickedNode, myConnString, 0, 1)
                        ' Each duplicates branch jumps straight to the menu stage, so the controls
                        ' checks below never run for a duplicates node.
                        GoTo ShowMenu
                    ElseIf NodePath(5) = "Submitted Duplicates" And NodePath(6) <> "" And NodePath(7) = "" Then
                        Call AddFieldNamesAsChildNodes(ClickedNode, "AssayResults", 13, 12, False)
                        GoTo ShowMenu
                    ElseIf NodePath(5) = "Laboratory Duplicates" And NodePath(6) = "" Or NodePath(7) = "Laboratory Duplicates" And NodePath(8) = "" Then
                        Call AddFieldNamesAsChildNodes(ClickedNode, "AssayResults", 13, 12, False)
                        GoTo ShowMenu
                    ElseIf NodePath(7) = "Submitted Duplicates" And NodePath(8) <> "" And NodePath(9) = "" Then
                        Call AddFieldNamesAsChildNodes(ClickedNode, "AssayResults", 13, 12, False)
                        GoTo ShowMenu
                    ElseIf NodePath(7) = "Laboratory Duplicates" And NodePath(8) = "" Or NodePath(9) = "Laboratory Duplicates" And NodePath(8) = "" Then
                        Call AddFieldNamesAsChildNodes(ClickedNode, "AssayResults", 13, 12, False)
                        GoTo ShowMenu
                    End If
                    ' Unlike duplicates, a missing SubmittedControls table is not created here;
                    ' loading is simply skipped.
                    If Not CheckIfTableExists("SubmittedControls") Then
                        GoTo ShowMenu
                    ElseIf NodePath(5) = "Submitted Controls" And NodePath(6) = "" Or NodePath(7) = "Submitted Controls" And NodePath(8) = "" Then
                        If NodePath(5) = "Submitted Controls" And NodePath(6) = "" Then
                            ' Project-wide controls list each distinct ControlName once.
                            myConnString = "SELECT SubmittedControls.ControlName " &
                            " FROM SubmittedControls " &
                            " WHERE SubmittedControls." & fPar(ProjectFieldName) & " = '" & Strings.Replace(CurrentProject, "'", "''") & "'" &
                            " GROUP BY SubmittedControls.ControlName" &
                            " ORDER BY SubmittedControls.ControlName;"
                            Debug.Print(myConnString)
                        End If
                        If NodePath(7) = "Submitted Controls" And NodePath(8) = "" Then
                            ' Inside a batch the batch number is held only in AssayResults, so
                            ' controls are joined to it on sample number and project, and then
                            ' filtered on AssayResults.Batch.
                            myConnString = "SELECT SubmittedControls.ControlName "
                            myConnString = myConnString & " FROM SubmittedControls INNER JOIN AssayResults ON " _
                            & "(SubmittedControls." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & ") AND " _
                            & "(SubmittedControls." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & ") " _
                            & " "
                            myConnString = myConnString & " WHERE SubmittedControls." & fPar(ProjectFieldName) & " = '" & Strings.Replace(CurrentProject, "'", "''") & "' AND Assayresults.Batch ='" & Strings.Replace(NodePath(6), "'", "''") & "' "
                            myConnString = myConnString & "GROUP BY SubmittedControls.ControlName ORDER BY SubmittedControls.ControlName;"
                            Debug.Print(myConnString)
                        End If
                        Call AddThingsToNode(ClickedNode, myConnString, 0, 1)
                    ElseIf NodePath(5) = "Submitted Controls" And NodePath(6) <> "" And NodePath(7) = "" Or NodePath(7) = "Submitted Controls" And NodePath(8) <> "" And NodePath(9) = "" Then
                        Call AddFieldNamesAsChildNodes(ClickedNode, "AssayResults", 13, 12, False)
                    ElseIf NodePath(5) = "Batches Submitted" And NodePath(6) <> "" And NodePath(7) <> "Detail" Then
                        ' The constant one-row query gives AddThingsToNode, which takes SQL, a
                        ' single Detail entry under a submitted batch. The NodePath(7) test stops
                        ' this from firing again on the Detail node itself.
                        Call AddThingsToNode(ClickedNode, "SELECT 'Detail' as A", 2, 2)
                    ElseIf Not WashDataSet Then
                        GoTo ShowMenu
                    ElseIf NodePath(6) = "Samples" And NodePath(4) = "Boreholes" And NodePath(7) = "" Then
                        ' Wash samples of the borehole in path piece 5, in order of their
                        ' from-depth.
                        myConnString = "SELECT " & fPar(SampleNumberFieldName) & " FROM " & fPar(SamplesTable) & " WHERE " & fPar(SamplesTable) & "." & fPar(ProjectFieldName) & " = '" & Strings.Replace(CurrentProject, "'", "''") & "'  AND " & fPar(SamplesTable) & "." & fPar(BoreholeFieldName) & "='" & Strings.Replace(NodePath(5), "'", "''") & "' ORDER BY " & fPar(DepthFromFieldName) & ";"
                        Call AddThingsToNode(ClickedNode, myConnString, 2, 3)
                        ClickedNode.Expand()
                    ElseIf NodePath(6) = "Normalised Samples" And NodePath(4) = "Boreholes" And NodePath(7) = "" Then
                        If CheckIfFieldExists(CompositeTable, CompositeField) Then
                            ' Normalised fractions can hold several rows per sample. Grouping on
                            ' sample and depth lists each sample once, and depth must be in the
                            ' GROUP BY because it is the ORDER BY column.
                            myConnString = "SELECT " & fPar(SampleNumberFieldName) & " FROM " & fPar("NormalisedFractions") & " WHERE " & fPar("NormalisedFractions") & "." & fPar(ProjectFieldName) & " = '" & Strings.Replace(CurrentProject, "'", "''") & "'  AND " & fPar("NormalisedFractions") & "." & fPar(BoreholeFieldName) & "='" & Strings.Replace(NodePath(5), "'", "''") & "' GROUP BY " & fPar(SampleNumberFieldName) & "," & fPar(DepthFromFieldName) & " ORDER BY " & fPar(DepthFromFieldName) & ";"
                            Debug.Print(myConnString)
                            Call AddThingsToNode(ClickedNode, myConnString, 2, 3)
                            ClickedNode.Expand()
                        End If
                    ElseIf NodePath(6) = "Composites" And NodePath(4) = "Boreholes" And NodePath(7) = "" Then
                        If CheckIfFieldExists(CompositeTable, CompositeField) Then
                            myConnString = "SELECT " & fPar(CompositeField) & " FROM " & fPar(CompositeTable) & " WHERE " & fPar(CompositeTable) & "." & fPar(ProjectFieldName) & " = '" & Strings.Replace(CurrentProject, "'", "''") & "'  AND " & fPar(CompositeTable) & "." & fPar(BoreholeFieldName) & "='" & Strings.Replace(NodePath(5), "'", "''") & "' ORDER BY " & fPar(DepthFromFieldName) & ";"
                            Call AddThingsToNode(ClickedNode, myConnString, 2, 3)
                            ClickedNode.Expand()
                        End If
                    End If
                End If
            End If
' Reached by falling through the loading stage or by GoTo from branches that skip it. Nothing here
' runs on a left click.
ShowMenu:
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If Globals.WashDataSet = True Then
                    If NodePath(6) = "Samples" And NodePath(4) = "Boreholes" Then
                        TreeView.ContextMenuStrip = cmsWashFractions
                        cmsWashFractions.Show()
                        GoTo UpdateViews
                    End If
                    If NodePath(6) = "Normalised Samples" And NodePath(4) = "Boreholes" Then
                        TreeView.ContextMenuStrip = cmsWashFractions
                        cmsWashFractions.Show()
                        GoTo UpdateViews
                    End If
                    If NodePath(6) = "Composites" And NodePath(4) = "Boreholes" Then
                        TreeView.ContextMenuStrip = cmsWashFractions
                        cmsWashFractions.Show()
                        GoTo UpdateViews
                    End If
                End If
                ' Only the Data Groups root itself gets this menu. Deeper group nodes fall through
                ' to the rules below.
                If NodePath(4) = "Data Groups" And NodePath(5) = "" Then
                    TreeView.ContextMenuStrip = cmsDataGroup
                    cmsDataGroup.Show()
                    GoTo UpdateViews
                End If
                ' Looser than the loading tests: any node anywhere inside a documents folder gets
                ' the documents menu.
                If NodePath(6) = "Documents" Or NodePath(4) = "Documents" Or NodePath(5) = "Laboratory Result Files" Then
                    TreeView.ContextMenuStrip = cmsDocuments
                    cmsDocuments.Show()
                    If NodePath(5) = "Laboratory Result Files" Then
                        CurrentBorehole = "Laboratory Result Files"
                    End If
                    GoTo UpdateViews
                End If
                If NodePath(2) = "Tables" And NodePath(3) = "" Then
                    TreeView.ContextMenuStrip = cmsTables
                    cmsTables.Show()
                    GoTo UpdateViews
                End If
                If NodePath(4) = "Boreholes" And NodePath(5) <> "" And NodePath(6) = "Datasheets" And NodePath(7) <> "" Then
                    TreeView.ContextMenuStrip = cmsBoreholeTables
                    cmsBoreholeTables.Show()
                    GoTo UpdateViews
                End If
                If NodePath(6) = "Graphical Log" And NodePath(4) = "Boreholes" Then
                    TreeView.ContextMenuStrip = cmsGraphicalLog
                    cmsGraphicalLog.Show()
                    GoTo UpdateViews
                End If
                ' Catches every remaining node under a named borehole.
                If NodePath(4) = "Boreholes" And NodePath(5) <> "" Then
                    TreeView.ContextMenuStrip = cmsBoreholes
                    cmsBoreholes.Show()
                    GoTo UpdateViews
                End If
                If NodePath(4) = "Assay Results" And NodePath(5) = "" Then
                    TreeView.ContextMenuStrip = cmsAssays
                    cmsAssays.Show()
                    GoTo UpdateViews
                End If
                ' Sets which items are enabled before cmsStandards is shown below. The deviation
                ' and graph items work only when a field (path piece 7) under a chosen standard or
                ' control is selected. Both the Fram and From items are switched together.
                If NodePath(5) = "Laboratory Standards" And NodePath(7) <> "" Then
                    CumulativeDeviationFramAssayMeanToolStripMenuItem.Enabled = True
                    CumulativeDeviationFromAssayMeanToolStripMenuItem.Enabled = True
                    GraphToolStripMenuItem.Enabled = True
                End If
                If NodePath(5) = "Laboratory Standards" And NodePath(7) = "" Then
                    CumulativeDeviationFramAssayMeanToolStripMenuItem.Enabled = False
                    CumulativeDeviationFromAssayMeanToolStripMenuItem.Enabled = False
                    GraphToolStripMenuItem.Enabled = False
                End If
                If NodePath(5) = "Submitted Controls" And NodePath(7) <> "" Then
                    CumulativeDeviationFramAssayMeanToolStripMenuItem.Enabled = True
                    CumulativeDeviationFromAssayMeanToolStripMenuItem.Enabled = True
                    GraphToolStripMenuItem.Enabled = True
                End If
                If NodePath(5) = "Submitted Controls" And NodePath(7) = "" Then
                    CumulativeDeviationFramAssayMeanToolStripMenuItem.Enabled = False
                    CumulativeDeviationFromAssayMeanToolStripMenuItem.Enabled = False
                    GraphToolStripMenuItem.Enabled = False
                End If
                ' Standards and controls share one menu. The enabled states set just above decide
                ' which items are usable.
                If NodePath(5) = "Laboratory Standards" And NodePath(6) <> "" Then
                    TreeView.ContextMenuStrip = cmsStandards
                    cmsStandards.Show()
                    GoTo UpdateViews
                End If
                If NodePath(5) = "Submitted Controls" And NodePath(6) <> "" Then
                    TreeView.ContextMenuStrip = cmsStandards
                    cmsStandards.Show()
                    GoTo UpdateViews
                End If
                If NodePath(5) = "Submitted Duplicates" And NodePath(6) <> "" And NodePath(7) <> "" Then
                    TreeView.ContextMenuStrip = cmsDuplicates
                    cmsDuplicates.Show()
                    GoTo UpdateViews
                End If
                If NodePath(5) = "Laboratory Duplicates" And NodePath(6) <> "" Then
                    TreeView.ContextMenuStrip = cmsDuplicates
                    cmsDuplicates.Show()
                    GoTo UpdateViews
                End If
                ' At the Batches Submitted root no batch is chosen, so delete and print are
                ' hidden. The batch tables are created here if missing, so menu actions that
                ' follow can use them.
                If NodePath(5) = "Batches Submitted" And NodePath(6) = "" Then
                    TreeView.ContextMenuStrip = cmsBatches
                    DeleteBatchToolStripMenuItem.Visible = False
                    PrintBatchToolStripMenuItem.Visible = False
                    cmsBatches.Show()
                    If Not CheckIfTableExists("SubmittedBatches") Then
                        CreateSubmittedBatchesTable(True)
                        CreateSubmittedBatchesDetailTable(True)
                    End If
                    GoTo UpdateViews
                End If
                ' A specific batch shows the delete and print items again.
                If NodePath(5) = "Batches Submitted" And NodePath(6) <> "" Then
                    TreeView.ContextMenuStrip = cmsBatches
                    DeleteBatchToolStripMenuItem.Visible = True
                    PrintBatchToolStripMenuItem.Visible = True
                    cmsBatches.Show()
                    GoTo UpdateViews
                End If
                If NodePath(6) = "Graphical Log" Then
                    TreeView.ContextMenuStrip = cmsGraphicalLog
                    cmsBoreholes.Show()
                    If NodePath(7) <> "Create New" And NodePath(7) <> "" Then DeleteToolStripMenuItem.Visible = True
                    If NodePath(7) <> "Create New" And NodePath(7) = "" Then DeleteToolStripMenuItem.Visible = False
                End If
            End If
' Reached on every path, left or right click, so the other views always follow the current
' borehole.
UpdateViews:
            Try
                ' An empty handle is treated as "the map is not open", and the map step is
                ' skipped.
                If IsNothing(QuickMapHandle) Then
                    Exit Try
                End If
                ' The map is given the new borehole and invalidated so that it repaints with it.
                ' Any error here is swallowed so a faulty view cannot stop the click.
                QuickMapHandle.Borehole = CurrentBorehole
                QuickMapHandle.Invalidate()
            Catch ex As Exception
            End Try
            Try
                ' The 3D view is handled the same way: skipped when its handle is empty, and
                ' errors are ignored.
                If IsNothing(View3DHandle) Then
                    Exit Try
                End If
                View3DHandle.Borehole = CurrentBorehole
            Catch ex As Exception
            End Try
            ' Restores the cursor set at the start of the handler.
            GeneralFunctions.DefaultCursor1()
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
            GeneralFunctions.DefaultCursor1()
        End Try
    End Sub

#End Region

End Class
