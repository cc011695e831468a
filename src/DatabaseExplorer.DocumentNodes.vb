' Builds the document list under a borehole node of the explorer tree, handles the form's menu
' clicks and hover-help events, and searches the tree for boreholes by name. AddDocumentsToNode
' first makes sure the Documents table and its columns exist, then rebuilds the node's children
' from a query filtered by project and borehole. The table-deletion handlers export the table to a
' CSV in VGBackupsFolder before calling DeleteTable, then refresh the tree. Borehole search walks
' the tree recursively, and FindRecursive reports a hit back to FindBHinTree through the shared
' FoundBorehole flag.
#Region " Imports "

Imports System
Imports System.Diagnostics
Imports System.Convert
Imports System.Math
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports Microsoft.VisualBasic.Devices


#End Region

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

#Region " Events "

    ''' <summary>
    ''' Shared search result: FindBHinTree clears it before searching and FindRecursive sets it, but
    ''' only when highlight is True, so a search with highlight False never sets it.
    ''' </summary>
    Dim FoundBorehole As Boolean

    ''' <summary>
    ''' Replaces the children of ThisNode with one node per Documents row for the given project and
    ''' borehole, sorted by DocumentName. Each node's icon comes from the file extension of
    ''' DocumentPath and its Tag holds that path. Any exception is only printed to debug output, so
    ''' the node can be left cleared or partly filled.
    ''' </summary>
    Private Sub AddDocumentsToNode(ThisNode As TreeNode, Project As String, Borehole As String)

        Try

            ' Schema is repaired before querying, so an older database missing the table or any of
            ' these six columns gains them here and the SELECT below can name them all.
            If Not CheckIfTableExists("Documents") Then CreateDocumentTable(False)
            If Not CheckIfFieldExists("Documents", "DocumentName") Then AddField("Documents", "DocumentName", "VARCHAR", False, False, False)
            If Not CheckIfFieldExists("Documents", "DocumentPath") Then AddField("Documents", "DocumentPath", "VARCHAR", False, False, False)
            If Not CheckIfFieldExists("Documents", "DocumentDescription") Then AddField("Documents", "DocumentDescription", "VARCHAR", True, False, False)
            If Not CheckIfFieldExists("Documents", "EmbeddedDocument") Then AddField("Documents", "EmbeddedDocument", "OLEOBJECT", True, False, False)
            If Not CheckIfFieldExists("Documents", "DateModified") Then AddField("Documents", "DateModified", "DATE", True, False, False)
            If Not CheckIfFieldExists("Documents", "ModifiedBy") Then AddField("Documents", "ModifiedBy", "VARCHAR", True, False, False)
            'What documents exist in the project and borehole?

            Dim SQLstring As String = "SELECT DocumentName,DocumentPath,DocumentDescription,EmbeddedDocument FROM Documents WHERE " & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "'" & " AND " & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "' ORDER BY DocumentName;"

            ' Children are cleared before reading, so calling this again refreshes the list
            ' instead of appending duplicates; if the query then fails, the node stays empty.
            ThisNode.Nodes.Clear()

            ' Runs CreateDocumentTable(True) only when the table is still missing after the
            ' earlier check.
            If Not CheckIfTableExists("Documents") Then CreateDocumentTable(True)

            ' Create the Command object.
            Debug.Print(SQLstring)
            Dim ImageIndex As Integer
            Dim NewNode As TreeNode
            Dim ext As String
            ' The Using block disposes the connection when reading ends, including when an
            ' exception leaves the block.
            Dim DBConnection As New MyDBConnection
            Using DBConnection.Connection
                ' Command and reader are typed As Object, so their members are bound late at run
                ' time against whatever connection type MyDBConnection supplies.
                Dim MyDBCommand As Object = DBConnection.Connection.CreateCommand()
                MyDBCommand.CommandText = SQLstring
                Dim MyDBReader As Object = MyDBCommand.ExecuteReader()
                ' Reader columns follow the SELECT order: 0 DocumentName, 1 DocumentPath, 2
                ' DocumentDescription, 3 EmbeddedDocument.
                While MyDBReader.Read
                    ' Icon 11 is the fallback for any extension not listed in the Select Case
                    ' below, including an empty one.
                    ImageIndex = 11
                    ' The extension is upper-cased, so a path ending ".Pdf" or ".pdf" reaches the
                    ' "PDF" case and gets icon 15.
                    ext = UCase(ReturnFileExt(MyDBReader(1)))
                    ' Several extensions share an icon: HTM and HTML use 18; BMP, JPG, GIF, TIF
                    ' and TIFF use 23; TXT and CSV use 22; PPT and PPTX use 27.
                    Select Case ext

                        Case "PDF"
                            ImageIndex = 15
                        Case "DOC"
                            ImageIndex = 16
                        Case "DOCX"
                            ImageIndex = 25
                        Case "XLS"
                            ImageIndex = 17
                        Case "XLSX"
                            ImageIndex = 26
                        Case "HTM"
                            ImageIndex = 18
                        Case "HTML"
                            ImageIndex = 18
                        Case "ZIP"
                            ImageIndex = 19
                        Case "BMP"
                            ImageIndex = 23
                        Case "JPG"
                            ImageIndex = 23
                        Case "GIF"
                            ImageIndex = 23
                        Case "TIF"
                            ImageIndex = 23
                        Case "TIFF"
                            ImageIndex = 23
                        Case "EXE"
                            ImageIndex = 21
                        Case "TXT"
                            ImageIndex = 22
                        Case "CSV"
                            ImageIndex = 22
                        Case "MDB"
                            ImageIndex = 24
                        Case "PPT"
                            ImageIndex = 27
                        Case "PPTX"
                            ImageIndex = 27
                    End Select

                    ' The document name is both the node key and its text, and the same image
                    ' index is used for the selected and unselected states.
                    NewNode = ThisNode.Nodes.Add(MyDBReader(0), MyDBReader(0), ImageIndex, ImageIndex)
                    ' ToString turns a DBNull description into "", so a missing description falls
                    ' back to showing the path as the tooltip.
                    If MyDBReader(2).ToString() <> "" Then
                        NewNode.ToolTipText = MyDBReader(2)
                    Else
                        NewNode.ToolTipText = MyDBReader(1)
                    End If
                    ' The path kept in Tag lets other handlers find the file from the node alone.
                    NewNode.Tag = MyDBReader(1)

                    ' A row is marked red only when both conditions hold: the file is not on disk
                    ' and there is no embedded copy. A missing file that has an embedded copy is
                    ' shown normally.
                    If Not File.Exists(MyDBReader(1)) And IsDBNull(MyDBReader(3)) Then

                        NewNode.BackColor = Color.Red
                        NewNode.ToolTipText = "Cannot find the file specified :" & MyDBReader(1)

                    End If

                End While

            End Using

        Catch ex As Exception
            Debug.Print(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Asks for a table, a sample name field and a project (a wildcard project is allowed), then
    ''' calls AddBlanksToTable only if the dialog returned OK.
    ''' </summary>
    Private Sub IToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IToolStripMenuItem.Click

        frmSelectTable.TableNameOnly = False
        frmSelectTable.SelectProject = True
        frmSelectTable.ProjectWildCard = True
        frmSelectTable.Title = "Select the table to be processed and the sample name field"
        frmSelectTable.ShowDialog()
        If frmSelectTable.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Dim TableNameOnly As String = frmSelectTable.TableName
            Dim FieldName As String = frmSelectTable.FieldName
            Dim ProjectName As String = frmSelectTable.ProjectName
            AddBlanksToTable(TableNameOnly, FieldName, ProjectName, False)
        End If
        ' The dialog is disposed whatever the result, so the next use of frmSelectTable starts
        ' from a new default instance with no leftover selections.
        frmSelectTable.Dispose()
    End Sub

    Private Sub AddBoreholeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddBoreholeToolStripMenuItem.Click
        AddBorehole()

    End Sub

    Private Sub AddFieldToTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFieldToTableToolStripMenuItem.Click

        ' The table combo is unlocked and cleared so the user can pick any table, not one preset
        ' by another caller.
        frmAddField.cboTableName.Enabled = True
        frmAddField.cboTableName.Text = ""
        frmAddField.ShowDialog()
    End Sub

    Private Sub DMSCalculatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DMSToDegreesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DMSToDegreesToolStripMenuItem.Click

        ' Opened modelessly and kept on top, so the calculator can stay open while the explorer is
        ' used.
        Dim frm As dmscalculator = New dmscalculator
        frm.Dock = DockStyle.None
        frm.TopMost = True
        frm.Show()

    End Sub

    ''' <summary>
    ''' Hovering over a menu item passes that item's topic name to ShowHelpTopic; the other
    ''' MouseEnter handlers below follow the same pattern with their own topic strings.
    ''' </summary>
    Private Sub CalculatorsToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculatorsToolStripMenuItem.MouseEnter

        ShowHelpTopic("Calculators")

    End Sub

    Private Sub DMSToDegreesToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DMSToDegreesToolStripMenuItem.MouseEnter

        ShowHelpTopic("DMS Calculator")

    End Sub

    Private Sub ViewTableInMSAccessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewTableInMSAccessToolStripMenuItem.Click

        Try
            ' The table name is field 3 of the clicked node's FullPath split on backslashes, so
            ' this handler relies on the context menu having been opened on a table node at that
            ' depth.
            CreateAccessShortCut(CurrentDBPath, fParse(ClickedNode.FullPath, 3, "\"), "Table", System.Environment.MachineName, CurrentDBPath)
            ' Process.Start opens the generated shortcut file with whatever application is
            ' registered for its extension.
            System.Diagnostics.Process.Start(Helpfolder() & "AccessShortCut.MAT")
        Catch ex As Exception
            FormatError(ex, "Possibly there is a problem with your Microsoft Office Installation.", False, 0)
        End Try
    End Sub

    Private Sub ViewTableInMSAccessToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewTableInMSAccessToolStripMenuItem.MouseEnter

        ShowHelpTopic("View Table in MSAccess")

    End Sub

    Private Sub IntervalTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntervalTableToolStripMenuItem.Click
        ' InputBox returns "" on Cancel as well as on an empty entry, and both end the handler
        ' before anything is created.
        Dim TableName As String = InputBox("Enter the new interval table name", , "New interval table")
        If TableName = "" Then Exit Sub
        CreateIntervalTable(TableName)
        RefreshTreeView()

    End Sub

    Private Sub DeleteTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteTableToolStripMenuItem.Click

        Try
            ' The table is named by typing, not taken from the tree, so a misspelt name reaches
            ' the confirmation and export steps unchanged.
            Dim tablename = InputBox("Enter the table name to be deleted. NOTE THAT ALL DATA IN THE TABLE WILL BE DELETED! A backup will be made before deletimg this data.", "Table Name", "")
            If tablename = "" Then Exit Sub
            Dim result As MsgBoxResult
            ' Only OK proceeds; Cancel skips the backup and the delete, but the tree is still
            ' refreshed.
            result = MsgBox("Table " & tablename & " is to be permanently deleted.", vbOKCancel + vbCritical, "Delete Table")
            If result = vbOK Then
                ' Backup is written before the delete, with "*" as the project argument. The file
                ' name is the table name plus " Deleted " and the current date as day, full month
                ' name and year, for example "Assays Deleted 07-March-yyyy.csv" with the real
                ' year.
                ExportTableToSpreadsheet(tablename, VGBackupsFolder & "/" & tablename & " Deleted " & Format(Now, "dd-MMMM-yyyy") & ".csv", "*")
                DeleteTable(tablename, True)
            End If
            RefreshTreeView()


        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Sub

    Private Sub ToolsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsToolStripMenuItem1.Click

    End Sub

    Private Sub ToolsToolStripMenuItem1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsToolStripMenuItem1.MouseEnter

        ShowHelpTopic("Database Tools")

    End Sub

    Private Sub CompositingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompositingToolStripMenuItem.Click

    End Sub

    Private Sub CompositingToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompositingToolStripMenuItem.MouseEnter

        ShowHelpTopic("Compositing")

    End Sub

    Private Sub ValidationToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidationToolStripMenuItem1.Click

    End Sub

    Private Sub ValidationToolStripMenuItem1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidationToolStripMenuItem1.MouseEnter

        ShowHelpTopic("Validation")

    End Sub

    Private Sub DatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseToolStripMenuItem.Click

    End Sub

    Private Sub DatabaseToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseToolStripMenuItem.MouseEnter

        ShowHelpTopic("Database Design Tools")

    End Sub

    Private Sub UtilitiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UtilitiesToolStripMenuItem.Click

    End Sub

    Private Sub UtilitiesToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UtilitiesToolStripMenuItem.MouseEnter

        ShowHelpTopic("Utilities")

    End Sub

    Private Sub NewTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewTableToolStripMenuItem.Click

    End Sub

    Private Sub NewTableToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewTableToolStripMenuItem.MouseEnter

        ShowHelpTopic("New Table")

    End Sub

    Private Sub VAlidationErrorsTableToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub IntervalTableToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntervalTableToolStripMenuItem.MouseEnter

        ShowHelpTopic("Create Interval Table")

    End Sub

    Private Sub DeleteTableToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteTableToolStripMenuItem.MouseEnter

        ShowHelpTopic("Delete Table")

    End Sub

    ''' <summary>
    ''' Exports a chosen table, optionally restricted to one project, to a spreadsheet path picked
    ''' in a save dialog.
    ''' </summary>
    Private Sub TableTocsvToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TableTocsvToolStripMenuItem.Click
        'Export the selected table to csv spreadhseet.
        ShowHelpTopic("Export Table to Spreadsheet")

        Try

            frmSelectTable.Text = "Select the Table to Export"
            frmSelectTable.TableNameOnly = True
            frmSelectTable.SelectProject = True
            ' The dialog result is not read; an empty table name is what stops the export.
            frmSelectTable.ShowDialog()
            Dim oFilePath As String
            Dim otableName = frmSelectTable.TableName
            Dim oProjectName = frmSelectTable.ProjectName
            If otableName = "" Then Exit Sub
            ' No project selected means "*", and then the suggested file name carries only the
            ' table name.
            If oProjectName = "" Then
                oProjectName = "*"
            End If
            If oProjectName = "*" Then

                SaveFileDialog1.FileName = otableName & ".xlsx"
            Else
                SaveFileDialog1.FileName = oProjectName & "-" & fPar(otableName) & ".xlsx"
            End If

            SaveFileDialog1.Title = "Export Table to Spreadsheet"
            SaveFileDialog1.Filter = "All Spreadsheet Files|*.xlsx;*.xls;*.csv|Comma Separated Value File (*.csv)|*.csv|Microsoft Excel File (*.xls)|*.xls|Microsoft Excel File (*.xlsx)|*.xlsx"
            ' Name validation is off so the dialog returns the typed name as entered; overwrite
            ' and create prompts are still shown.
            SaveFileDialog1.ValidateNames = False
            SaveFileDialog1.OverwritePrompt = True
            SaveFileDialog1.DefaultExt = "*.csv;*.xlsx;*.xls"
            SaveFileDialog1.CreatePrompt = True
            If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            oFilePath = SaveFileDialog1.FileName
            ' A name without an extension gets ".csv" appended, so "Assays" becomes "Assays.csv"
            ' and is exported as CSV.
            If ReturnFileExt(oFilePath) = "" Then oFilePath = oFilePath & ".csv"

            If oFilePath = "" Then

            Else

                ExportTableToSpreadsheet(otableName, oFilePath, oProjectName)
            End If

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Sub

    Private Sub BoreholeToBXFFormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoreholeToBXFFormatToolStripMenuItem.Click
        ' Passes an empty string as the only argument to ExportToBXF.
        ExportToBXF("")

    End Sub

    Private Sub XYZPointTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYZPointTableToolStripMenuItem.Click
        Try
            ' A blank name or Cancel creates nothing; otherwise the tree is refreshed so the new
            ' table shows, and a confirmation message follows.
            Dim tablename = InputBox("Enter the table name to be created", "New XYZ Point Table", "")
            If tablename <> "" Then
                CreateXYZPointTable(tablename)
                RefreshTreeView()
                HelpMessage("Created new XYZ Point Table : " & tablename)
            End If
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    Private Sub XYZPointTableToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYZPointTableToolStripMenuItem.MouseEnter

        ShowHelpTopic("Create XYZ Point Table")

    End Sub

    Private Sub DeleteTableToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteTableToolStripMenuItem1.Click

        ' Deletion needs two confirmations: Yes on the first box and then OK on the second. Any
        ' other answer leaves the table untouched.
        Dim response = MsgBox("Delete table " & fParse(ClickedNode.FullPath, 3, "\") & ". Are you sure you want to delete this table?", vbCritical + vbYesNoCancel)
        If response = vbYes Then
            response = MsgBox("Delete table " & fParse(ClickedNode.FullPath, 3, "\") & ". Are you VERY SURE????", vbCritical + vbOKCancel)
            If response = vbOK Then
                HelpMessage("Backing up " & fParse(ClickedNode.FullPath, 3, "\") & " to " & VGBackupsFolder & "/" & fParse(ClickedNode.FullPath, 3, "\") & ".csv")
                ' The backup CSV is named after the table alone, with "*" as the project argument,
                ' and is written before DeleteTable runs.
                ExportTableToSpreadsheet(fParse(ClickedNode.FullPath, 3, "\"), VGBackupsFolder & "/" & fParse(ClickedNode.FullPath, 3, "\") & ".csv", "*")
                DeleteTable(fParse(ClickedNode.FullPath, 3, "\"), True)
                HelpMessage("Deleted Table " & fParse(ClickedNode.FullPath, 3, "\"))
                RefreshTreeView()
            End If
        End If

    End Sub

    Private Sub DeleteTableToolStripMenuItem1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteTableToolStripMenuItem1.MouseEnter

        ShowHelpTopic("Delete Table")

    End Sub

    Private Sub ToolStripMenuItem4_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.MouseEnter

        ShowHelpTopic("Rename Borehole")

    End Sub

    Private Sub BoreholeNodeEnsureVisible(newproject As String, newbh As String)
        MsgBox("Ensure visible!!")
    End Sub

    Private Sub ToolStripMenuItem3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.MouseEnter

        ShowHelpTopic("Add Borehole")

    End Sub


    Private Sub ValidateBoreholeToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidateBoreholeToolStripMenuItem.MouseEnter

        ShowHelpTopic("Validate Borehole")

    End Sub

    Private Sub ToolStripMenuItem5_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.MouseEnter

        ShowHelpTopic("Delete Borehole")

    End Sub

    Private Sub FindBoreholeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindBoreholeToolStripMenuItem.Click

        FindBHinTree()

    End Sub

    ''' <summary>
    ''' Prompts for a borehole name, highlights every matching node, and warns when nothing matched.
    ''' The prompt's default is a single space, so an untouched OK or a Cancel both exit early.
    ''' </summary>
    Private Sub FindBHinTree()
        Try
            FoundBorehole = False
            Dim findbh As String = InputBox("Enter the borehole name to search for", "Find Borehole", " ")
            If findbh = " " Or findbh = "" Then Exit Sub
            ' Highlight is requested so that FoundBorehole gets set on a match; that flag is read
            ' right after.
            FindBorehole(findbh, True)
            If Not FoundBorehole Then
                MsgBox("Borehole " & findbh & " not found.", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception

            'no problem

        End Try
    End Sub
    ''' <summary>
    ''' Only the descendants of each root node are compared, never the roots themselves. Every match
    ''' is made visible, and it is recoloured only when highlight is True. Colours set here are not
    ''' cleared again in this code, so earlier highlights stay after a new search.
    ''' </summary>
    Public Sub FindBorehole(findbh As String, Optional highlight As Boolean = True)

        For Each Node As TreeNode In TreeView.Nodes
            FindRecursive(Node, findbh, highlight)
        Next

    End Sub

    ''' <summary>
    ''' Gives every descendant node whose text matches InvalidBorehole image index 5, then
    ''' invalidates the tree so it repaints with the new icons.
    ''' </summary>
    Public Sub InvalidateBorehole(InvalidBorehole As String, ImageIndex As Integer)

        For Each Node As TreeNode In TreeView.Nodes
            FindNode(Node, InvalidBorehole)
        Next

        TreeView.Invalidate()

    End Sub

    Private Sub FindRecursive(ByVal tNode As TreeNode, findbh As String, highlight As Boolean)
        Dim cNode As TreeNode

        For Each cNode In tNode.Nodes
            ' Matching ignores spaces and case, so "BH 01" matches a node named "bh01".
            If UCase(RemoveSpaces(cNode.Text)) = UCase(RemoveSpaces(findbh)) Then
                If highlight Then
                    cNode.BackColor = Color.DarkBlue
                    cNode.ForeColor = Color.White
                    FoundBorehole = True
                End If
                cNode.EnsureVisible()
            End If
            ' Recursion carries on below a matched node too, so matches at any depth are all
            ' found, not only the first one.
            FindRecursive(cNode, findbh, highlight)
        Next

    End Sub

    Private Sub FindNode(ByVal tNode As TreeNode, findbh As String)
        Dim cNode As TreeNode

        For Each cNode In tNode.Nodes
            If UCase(RemoveSpaces(cNode.Text)) = UCase(RemoveSpaces(findbh)) Then
                ' Index 5 is a fixed icon here; matches are compared the same way as in
                ' FindRecursive and are made visible in the same way.
                cNode.ImageIndex = 5
                cNode.EnsureVisible()
            End If
            FindNode(cNode, findbh)
        Next

    End Sub

#End Region

End Class
