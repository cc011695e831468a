' Builds the explorer tree for the current database definition: a root node with Projects, Tables
' and optional Views branches, then a Project node for every project with fixed categories and one
' node per borehole. PopulateTreeview reads the borehole table twice on the shared connection. The
' first pass only counts rows to size the progress bar. The second lists the projects, and for
' each one it opens a separate connection to fetch that project's boreholes. Module settings
' (table and field names, UseQueries, WashDataSet, the tooltip field in the definition ini file)
' decide which nodes appear. Logging codes are loaded only after the tree has been filled without
' error.
Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

#Region "Variables"

    Dim ClickedNode As TreeNode
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel

#End Region ' Variables

#Region "Methods"

    ''' <summary>
    ''' Clears and rebuilds the whole tree, so any nodes or selection from an earlier call are lost.
    ''' Any exception raised inside the Try block is reported as a connection failure and opens the
    ''' database options dialog.
    ''' </summary>
    Private Sub PopulateTreeview()

        WaitCursor()
        Me.TreeView.Nodes.Clear()
        Me.ToolStripStatusLabel1.Text = ""
        Me.ToolStripStatusLabel.Text = "Configuring"
        ' The progress bar first steps through six setup stages. At the borehole count query it is
        ' re-scaled so that it tracks individual boreholes instead.
        Me.ToolStripProgressBar1.Maximum = 6
        Me.ToolStripProgressBar1.Value = 1
        Me.ToolStripProgressBar1.Visible = True
        ' These node variables are reused as cursors. Each one holds whatever node was added last,
        ' so several assignments below are kept only until the next Add.
        Dim myNode, BoreholeNode, ProjectNode, TablesNode, myTableNode, BoreholeDocNode, DataGroupNode, ViewsNode, myBoreholeNode As TreeNode
        Dim SQLString, ToolTipString As String
        Dim CurrentDB As New IniFile(CurrentDBDefFile)
        myNode = Me.TreeView.Nodes.Add(1, CurrentDBDefName)
        Me.ToolStripProgressBar1.Value = 2
        myNode.ImageIndex = 0
        myNode.SelectedImageIndex = 1

        ' Despite its name, BoreholeNode is the "Projects" branch that every project node is added
        ' under.
        BoreholeNode = myNode.Nodes.Add("Projects", "Projects")
        BoreholeNode.ImageIndex = 0
        BoreholeNode.SelectedImageIndex = 1
        TablesNode = myNode.Nodes.Add("Tables", "Tables")
        TablesNode.ImageIndex = 2
        TablesNode.SelectedImageIndex = 1
        Me.ToolStripProgressBar1.Value = 3
        AddTablesToNode(TablesNode, True, True)
        Me.ToolStripProgressBar1.Value = 4
        ' The Views branch exists only when UseQueries is set, so code looking up "Views" must
        ' allow for it being absent.
        If UseQueries = True Then
            ViewsNode = myNode.Nodes.Add("Views", "Views")
            AddViewsToNode(ViewsNode)
        End If
        Me.ToolStripProgressBar1.Value = 5
        'Add the boreholes to the Treeview
        Dim BoreholeCount As Integer = 0
        Dim ProjectCount As Integer = 0
        Try
            With New MyDBConnection

                ' The Using block disposes the shared connection when loading ends, whether or not
                ' an exception was raised.
                Using OleDBConnection1 As Object = .Connection
                    frmVelneBex.StatusLable.Text = "Scanning Database...."
                    SQLString = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " FROM " & fPar(BoreholeTableName) & " "
                    Dim myBoreholeCountCmd = .Connection.CreateCommand
                    myBoreholeCountCmd.CommandText = SQLString
                    ' Rows are read only to count them. The total sets the progress bar maximum,
                    ' because the per-project borehole queries are filtered subsets of the same
                    ' table.
                    Dim myBoreholeCount = myBoreholeCountCmd.ExecuteReader
                    Dim BoreholeCountTemp As Integer = 0

                    Do While myBoreholeCount.Read
                        BoreholeCountTemp += 1
                    Loop
                    myBoreholeCount.Close()
                    myBoreholeCount.dispose()
                    myBoreholeCountCmd.Dispose()
                    Me.ToolStripProgressBar1.Value = 6
                    Me.ToolStripProgressBar1.Maximum = BoreholeCountTemp
                    Me.ToolStripProgressBar1.Value = 0
                    frmVelneBex.StatusLable.Text = "Loading Boreholes...."
                    ' Projects come from both the borehole table and AssayResults, joined by
                    ' UNION, which removes duplicates. A project that has assay results but no
                    ' boreholes still gets a node, with an empty Boreholes branch.
                    SQLString = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " FROM " & fPar(BoreholeTableName) & "  GROUP BY " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " "
                    SQLString = SQLString & "UNION SELECT AssayResults." & fPar(ProjectFieldName) & " FROM AssayResults  GROUP BY AssayResults." & fPar(ProjectFieldName) & " "
                    SQLString = SQLString & "ORDER BY " & fPar(ProjectFieldName) & ";"

                    Debug.Print(SQLString)
                    Dim myProjectCountCmd = .Connection.CreateCommand
                    myProjectCountCmd.CommandText = SQLString
                    ' The limit is read once and compared against the running total across all
                    ' projects, not per project.
                    Dim BoreholeLimit As Long = Security.BoreholeLimit()
                    'Check licence 
                    Dim myProjectCount = myProjectCountCmd.ExecuteReader
                    Do While myProjectCount.Read
                        ProjectCount = ProjectCount + 1
                        ' The project name is both the key and the text of the node. Images 0 and
                        ' 1 are its normal and selected icons.
                        ProjectNode = BoreholeNode.Nodes.Add(myProjectCount(0).ToString, myProjectCount(0).ToString, 0, 1)
                        BoreholeNode.Expand()
                        'Add A Quality control category to the project
                        myTableNode = ProjectNode.Nodes.Add("Assay Quality Control", "Assay Quality Control", 0, 1)
                        myBoreholeNode = myTableNode.Nodes.Add("SubmittedControls", "SubmittedControls", 2, 1)
                        myBoreholeNode = myTableNode.Nodes.Add("SubmittedDuplicates", "SubmittedDuplicates", 2, 1)
                        myBoreholeNode = myTableNode.Nodes.Add("Standards - Accepted Values", "Standards - Accepted Values", 2, 1)
                        myTableNode = ProjectNode.Nodes.Add("Assay Results", "Assay Results", 0, 1)
                        myBoreholeNode = myTableNode.Nodes.Add("Batches Submitted", "Batches Submitted", 0, 1)
                        'Add Submitted Batches
                        If CheckIfTableExists("SubmittedBatches") = True Then
                            Dim SQLcmd As String
                            ' Single quotes in the project name are doubled to keep the SQL
                            ' literal intact; for example Hill's Creek becomes Hill''s Creek.
                            SQLcmd = "SELECT Batch FROM SubmittedBatches WHERE " & fPar(ProjectFieldName) & " = '" & Replace(myProjectCount(0).ToString, "'", "''") & "' ORDER BY Batch;"
                            AddThingsToNode(myBoreholeNode, SQLcmd, 0, 1)
                        End If
                        'Laboratory Batches Received
                        myBoreholeNode = myTableNode.Nodes.Add("Laboratory Batches Received", "Laboratory Batches Received", 0, 1)
                        If CheckIfTableExists("AssayResults") = True Then
                            ' Laboratory batches are added only when an AssayResults table exists.
                            ' The other category nodes below are always created empty.
                            AddAssayBatchesToNode(myBoreholeNode, myProjectCount(0).ToString)
                        End If
                        'Submitted Controls
                        myBoreholeNode = myTableNode.Nodes.Add("Submitted Controls", "Submitted Controls", 0, 1)
                        'Submitted Duplicates
                        myBoreholeNode = myTableNode.Nodes.Add("Submitted Duplicates", "Submitted Duplicates", 0, 1)
                        'Laboratory Standards
                        myBoreholeNode = myTableNode.Nodes.Add("Laboratory Standards", "Laboratory Standards", 0, 1)

                        'Laboratory Duplicates
                        myBoreholeNode = myTableNode.Nodes.Add("Laboratory Duplicates", "Laboratory Duplicates", 0, 1)
                        myBoreholeNode = myTableNode.Nodes.Add("Laboratory Result Files", "Laboratory Result Files", 11, 11)

                        'Add datsheets node
                        BoreholeDocNode = ProjectNode.Nodes.Add("BoreholeTables", "Borehole Datasheets", 2, 1)
                        ' Overwrites the reference to the datasheets node; nothing later uses
                        ' either value.
                        BoreholeDocNode = ProjectNode.Nodes.Add("ProjectDocuments", "Documents", 11, 11)

                        'Add datagroups node
                        DataGroupNode = ProjectNode.Nodes.Add("DataGroups", "Data Groups", 0, 1)

                        'Add boreholes node
                        ProjectNode = ProjectNode.Nodes.Add("Boreholes", "Boreholes", 0, 1)

                        ToolTipString = ""
                        ' When a ToolTipField is configured, its column is appended to the select
                        ' list and read back as column 1 of each borehole row.
                        If Not CurrentDB.GetString("Database", "ToolTipField", "") = "" Then
                            ToolTipString = "," & fPar(BoreholeTableName) & "." & CurrentDB.GetString("Database", "ToolTipField", "") & " "
                        Else
                            ToolTipString = ""
                        End If
                        SQLString = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " " & ToolTipString & " FROM " & fPar(BoreholeTableName) & "  " _
                            & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(myProjectCount(0).ToString, "'", "''") & "' ORDER BY " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ""
                        ' A second connection is opened because the project reader is still open
                        ' on the outer one. It is disposed after each project's boreholes are
                        ' read.
                        Dim TempConnection As New MyDBConnection
                        Dim myBoreholeCommand = TempConnection.Connection.CreateCommand
                        myBoreholeCommand.CommandText = SQLString
                        Dim myBoreholeQuery = myBoreholeCommand.ExecuteReader

                        Do While myBoreholeQuery.Read
                            BoreholeCount = BoreholeCount + 1
                            ' BoreholeCount accumulates across all projects and drives the
                            ' progress bar value directly.
                            ToolStripProgressBar1.Value = BoreholeCount

                            ' Once the running total passes the limit, later boreholes are still
                            ' counted but get no node. For example, with a limit of 50, the 51st
                            ' borehole read in any project and every one after it is omitted.
                            If BoreholeCount > BoreholeLimit Then

                            Else
                                ' With error flagging on, image 5 marks boreholes that have
                                ' validation records and image 6 marks the rest. Without flagging,
                                ' every borehole uses image 6.
                                If butFlagValidationErrors.Checked Then
                                    If ValidationRecordsExist(myProjectCount(0), myBoreholeQuery(0)) = True Then
                                        myTableNode = ProjectNode.Nodes.Add(myBoreholeQuery(0), myBoreholeQuery(0), 5, 1)
                                    Else
                                        myTableNode = ProjectNode.Nodes.Add(myBoreholeQuery(0), myBoreholeQuery(0), 6, 1)
                                    End If
                                Else
                                    myTableNode = ProjectNode.Nodes.Add(myBoreholeQuery(0), myBoreholeQuery(0), 6, 1)
                                End If
                                myBoreholeNode = myTableNode.Nodes.Add("Datasheets", "Datasheets", 2, 1)
                                myBoreholeNode = myTableNode.Nodes.Add("Graphical Log", "Graphical Log", 8, 1)

                                myBoreholeNode = myTableNode.Nodes.Add("Documents", "Documents", 11, 1)
                                myBoreholeNode = myTableNode.Nodes.Add("Validation Errors", "Validation Errors", 2, 1)
                                ' Sample and composite nodes are added only for wash data sets.
                                If WashDataSet = False Then
                                Else
                                    myBoreholeNode = myTableNode.Nodes.Add("Samples", "Samples", 0, 1)
                                    ' This node reuses the key "Samples" with different text. A
                                    ' lookup by key returns the first node, so code that tells the
                                    ' two apart must use the text.
                                    myBoreholeNode = myTableNode.Nodes.Add("Samples", "Normalised Samples", 0, 1)
                                    myBoreholeNode = myTableNode.Nodes.Add("Composites", "Composites", 0, 1)
                                End If

                                ' A non-empty tooltip value also shades the node light grey;
                                ' DBNull gives an empty string, so the node stays white. Any error
                                ' while reading the column is ignored and the node is left
                                ' unchanged.
                                If Not ToolTipString = "" Then
                                    Try
                                        If myBoreholeQuery(1).ToString <> "" Then
                                            myTableNode.ToolTipText = CurrentDB.GetString("Database", "ToolTipField", "") & "=" & myBoreholeQuery(1).ToString
                                            myTableNode.BackColor = Drawing.Color.LightGray
                                        Else
                                            myTableNode.BackColor = Drawing.Color.White
                                        End If

                                    Catch ex As Exception

                                    End Try
                                End If
                            End If
                        Loop
                        myBoreholeQuery.Close()
                        myBoreholeCommand.Dispose()
                        TempConnection.Connection.Dispose()
                        ProjectNode.Expand()

                    Loop

                    myProjectCount.Close()
                    myProjectCount.dispose()
                    ' The evaluation notice appears once, after all projects have been loaded, and
                    ' only if the total passed the limit.
                    If BoreholeCount > BoreholeLimit Then
                        MsgBox("The evaluation version of VelneBex is limited to displaying the first " & BoreholeLimit & " boreholes in the database.", MsgBoxStyle.Information, "Evaluation Version")
                    End If
                    ' The main window's progress bar and status label are reset as well, since the
                    ' scanning messages were written there.
                    frmVelneBex.ToolStripProgressBar1.Value = 0
                    frmVelneBex.StatusLable.Text = ""
                    ToolStripProgressBar1.Visible = False
                    ' Lets the form repaint the finished tree before the slower logging-code load
                    ' starts.
                    Application.DoEvents()
                End Using

            End With
            ' The borehole figure includes boreholes beyond the limit that were counted but not
            ' shown.
            HelpMessage("Database contains " & ProjectCount & Plural(ProjectCount, " project") & " and " & BoreholeCount & Plural(BoreholeCount, " borehole"))
            Me.TreeView.Nodes(0).Expand()
            DefaultCursor1()
            'Load Logging Codes
            HelpMessage("Loading Logging Codes")
            ' Logging codes load only after a successful tree build. An error here is still caught
            ' below and reported as a connection failure.
            LoadLogCodes()
            CompoundLogCodes.LoadCompoundLoggingCodes()
            HelpMessage("Ready")
            DefaultCursor1()
        Catch ex As Exception
            ' The options dialog opens modally, so this method waits until the user closes it.
            MsgBox("Connection to database failed : " & vbNewLine & ex.Message)
            'Show database configuration
            frmDBOptions.ShowDialog()
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Visible = False
            DefaultCursor1()
        End Try
    End Sub

#End Region ' Methods

End Class
