' Runs the explorer form's menu actions for finding samples, running saved SQL, managing submitted
' sample batches, printing a batch request sheet and attaching documents to projects or boreholes.
' The handlers share the form-level CurrentProject, CurrentBorehole, CurrentBatch, CurrentTable
' and CurrentDocument values, which FigureCurrents derives from a backslash-separated tree path,
' so a batch or document action works on whatever those values hold when it runs. Printing takes
' two steps: the print menu only opens a preview, and the preview raises PrintPage, which queries
' SubmittedBatches and SubmittedBatchesDetail on their own connections. The document handlers put
' the project in place of an empty borehole and then restore the borehole.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Windows.Forms.Chart
Imports System.Environment
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports VelneBex.GraphFunctions

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

#Region "Sampler"

    ''' <summary>
    ''' Asks for a sample number and searches for it within the current project.
    ''' </summary>
    Private Sub FindSampleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindSampleToolStripMenuItem.Click

        Try

            Dim strSampleNumber As String = InputBox("Enter the sample number to look for", "Find Sample Number")
            ' Upper-casing runs before the empty test, but UCase of an empty string is still
            ' empty, so a blank entry or Cancel still exits at the next line.
            strSampleNumber = UCase(strSampleNumber)

            If strSampleNumber = "" Then Exit Sub
            FindSample(strSampleNumber, CurrentProject)

        Catch ex As Exception

            ' Any failure is passed to FormatError rather than rethrown, so the menu click never
            ' escapes with an exception.
            FormatError(ex, "", False, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the saved-SQL window non-modally as an MDI child of frmVelneBex, so several copies can
    ''' be open at once.
    ''' </summary>
    Private Sub RunSavedSQLStatementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RunSavedSQLStatementToolStripMenuItem.Click

        Dim nSavedSQL As New frmSavedSQL

        nSavedSQL.MdiParent = frmVelneBex
        nSavedSQL.Show()

    End Sub

#End Region

#Region "DatabaseExplorerShown"

    ''' <summary>
    ''' When the form is first shown it builds the tree, then runs every saved SQL statement whose
    ''' run time is marked "Database Opened" in the SavedSQL section of the database definition
    ''' file.
    ''' </summary>
    Private Sub DatabaseExplorer_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim IniFile As IniFile
        Dim strName, strRunTime, strSQLStatement As String
        Dim lngCount, i As Integer

        HelpMessage("Loading Data...")

        ' The tree is built before any saved SQL runs.
        PopulateTreeview()

        IniFile = New IniFile(CurrentDBDefFile)

        lngCount = IniFile.GetInteger("SavedSQL", "Count", 0)
        ' SavedSQL keys are numbered from 1. For example, Count=3 reads Name1..Name3,
        ' RunTime1..RunTime3 and SQL1..SQL3. A missing Count defaults to 0, so the loop body never
        ' runs.
        For i = 1 To lngCount

            strName = IniFile.GetString("SavedSQL", "Name" & i, "")
            strRunTime = IniFile.GetString("SavedSQL", "RunTime" & i, "")
            strSQLStatement = IniFile.GetString("SavedSQL", "SQL" & i, "")

            ' Saved statements with any other run-time value are read but skipped here.
            If strRunTime = "Database Opened" Then
                ' run the saved SQL
                HelpMessage("Executing Saved SQL Statement : " & strSQLStatement)
                ExecuteSQL(strSQLStatement, True, False, Nothing, Nothing)
            End If
        Next i

        ' Puts the cursor back after the loading messages.
        DefaultCursor1()


    End Sub

#End Region

#Region "Submitted Batches"

    Private Sub SubmittedBatchesTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubmittedBatchesTableToolStripMenuItem.Click

        ' The batch header table and the detail table are always created together, header first.
        CreateSubmittedBatchesTable(True)
        CreateSubmittedBatchesDetailTable(True)

    End Sub
    ''' <summary>
    ''' Clears every current-location value and empties NodePath so that FigureCurrents can rebuild
    ''' it with fresh indexes.
    ''' </summary>
    Private Sub ResetCurrentVariables()

        CurrentBorehole = ""
        CurrentProject = ""
        CurrentTable = ""
        CurrentBatch = ""
        CurrentDocument = ""
        NodePath.Clear()

    End Sub
    ''' <summary>
    ''' Splits a tree path into fields and sets the current project, borehole, table, batch and
    ''' document from fixed positions. For example, if fields 2–7 are Projects, P1, Boreholes, BH1,
    ''' Datasheets and Assays, then CurrentProject is P1, CurrentBorehole is BH1 and CurrentTable is
    ''' Assays. Any value whose pattern does not match stays empty.
    ''' </summary>
    Private Sub FigureCurrents(PathString As String)

        ResetCurrentVariables()

        Dim i As Integer

        'Reset current location variables
        NodePath.Add("Zeroth")
        ' Exactly ten fields are always added after the "Zeroth" placeholder, so Item(i) lines up
        ' with field i. Items 1–10 therefore always exist, even for short paths, and the index
        ' checks below cannot fall out of range.
        For i = 1 To 10
            NodePath.Add(fParse(PathString, i, "\"))
        Next
        ' CurrentBorehole
        If NodePath.Item(4) = "Boreholes" And NodePath.Item(5) <> "" Then CurrentBorehole = NodePath.Item(5)

        ' CurrentProject
        If NodePath.Item(2) = "Projects" And NodePath.Item(3) <> "" Then CurrentProject = NodePath.Item(3)

        ' CurrentTable
        If NodePath.Item(4) = "Boreholes" And NodePath.Item(5) <> "" And NodePath.Item(6) = "Datasheets" And NodePath.Item(7) <> "" Then CurrentTable = NodePath.Item(7)

        ' CurrentBatch
        If NodePath.Item(5) = "Batches Submitted" And NodePath.Item(6) <> "" Then CurrentBatch = NodePath.Item(6)

        'Current Document
        If NodePath.Item(4) = "Boreholes" And NodePath.Item(6) = "Documents" And NodePath.Item(7) <> "" Then CurrentDocument = NodePath.Item(7)
        ' The document rules run in order, so a later match overwrites an earlier one. A file
        ' under "Laboratory Result Files" at position 5 gives its name from position 6.
        If NodePath.Item(5) = "Laboratory Result Files" And NodePath.Item(6) <> "" Then CurrentDocument = NodePath.Item(6)

        ' A project-level document (position 4 "Documents", for example field 5 "Map.pdf") sets
        ' CurrentDocument while CurrentBorehole stays empty. This is why the document handlers
        ' fall back to the project.
        If NodePath.Item(4) = "Documents" And NodePath.Item(5) <> "" Then CurrentDocument = NodePath.Item(5)

    End Sub

    Private Sub cmsBatches_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsBatches.Opening

    End Sub

    Private Sub DeleteBatchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteBatchToolStripMenuItem.Click

        ' DELETE * is the Access/Jet form. SQL Server and MySQL reject the asterisk, so they get
        ' their own statements below. All remove only the rows for the current project and batch.
        Dim SQL1 As String = "DELETE * FROM SubmittedBatches WHERE " & _
        fPar(ProjectFieldName) & " = '" & Replace(CurrentProject, "'", "''") & "' AND Batch = '" & Replace(CurrentBatch, "'", "''") & "';"
        If CurrentDBType = "SQL Server" Then
            SQL1 = "DELETE  SubmittedBatches WHERE " & _
            fPar(ProjectFieldName) & " = '" & Replace(CurrentProject, "'", "''") & "' AND Batch = '" & Replace(CurrentBatch, "'", "''") & "';"
        End If
        ' This replacement runs after the SQL Server branch. That statement contains no "DELETE *
        ' FROM", so it is never changed; only the Jet form is rewritten for MySQL.
        If CurrentDBType = "MySQL" Then SQL1 = Replace(SQL1, "DELETE * FROM", "DELETE FROM")
        ExecuteSQL(SQL1, True, True, Nothing, Nothing)

        ' The tree is rebuilt so the deleted batch's node disappears.
        RefreshTreeView()

    End Sub

    ''' <summary>
    ''' Names the print job from the project and batch, for example "P1_B07". The preview is shown
    ''' non-modally, and the page itself is drawn later by PrintDocument1_PrintPage.
    ''' </summary>
    Private Sub PrintBatchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintBatchToolStripMenuItem.Click

        PrintDocument1.DocumentName = CurrentProject & "_" & CurrentBatch

        Try

            Dim pp As New PrintPreviewDialog
            ' StandardPrintController prints without the "Printing page" status dialog.
            PrintDocument1.PrintController = New StandardPrintController
            pp.Document = PrintDocument1
            pp.Show()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Draws the one-page analysis request sheet in millimetres: the logo at top right, a title,
    ''' the batch header, a table of sample ranges with counts and a total, ruled lines for
    ''' instructions and signatures, and a fixed contact block for one Company value. HasMorePages
    ''' is never set, so only one page is produced.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Try

            Using fSubject As New Font("Arial Narrow", 14, FontStyle.Bold, GraphicsUnit.Point), _
                fReportName As New Font("Arial", 18, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point), _
                fCellContents As New Font("Arial Narrow", 10, FontStyle.Bold, GraphicsUnit.Point), _
                fHeader As New Font("Arial Narrow", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point), _
                fFooter As New Font("Arial Narrow", 9, FontStyle.Bold, GraphicsUnit.Point)
            Dim IniFile As New IniFile(CurrentDBDefFile)

            Dim xRes, yRes As Object ' Resolution of Graphics object in dots per inch.
            Dim HeightMM, WidthMM, MarginLeft, MarginTop As Single
            ' With millimetre units, every literal coordinate below (20, 30, 55, 70 and so on) is
            ' measured in millimetres from the page origin.
            e.Graphics.PageUnit = GraphicsUnit.Millimeter

            ' Get the resolution of the Graphics object.
            Dim myPage As System.Drawing.Printing.PageSettings = Me.PrintDocument1.DefaultPageSettings
            xRes = e.Graphics.DpiY
            yRes = e.Graphics.DpiX

            ' Get total usable page area in millimeters.
            HeightMM = hInTomm(myPage.PaperSize.Height - myPage.Margins.Top - myPage.Margins.Bottom) - 1
            WidthMM = hInTomm(myPage.PaperSize.Width - myPage.Margins.Left - myPage.Margins.Right) - 1

            MarginLeft = hInTomm(myPage.Margins.Left)
            MarginTop = hInTomm(myPage.Margins.Top)

            myPage = Nothing

            ' In landscape the usable height and width are swapped so that WidthMM follows the
            ' printed orientation.
            If PrintDocument1.DefaultPageSettings.Landscape Then
                Dim Temp As Double = HeightMM
                HeightMM = WidthMM
                WidthMM = Temp
            End If

            Dim ColumnPosition As Object = 20
            Dim img As System.Drawing.Image = Nothing
            Dim str As String

            Try

                ' The logo path comes from LogoFileName in the Database section. If the path is
                ' empty, the file is missing or the image will not load, the inner Catch lets the
                ' sheet print without a logo.
                Using fs As New FileStream(IniFile.GetString("Database", "LogoFileName", ""), FileMode.Open, FileAccess.Read)
                    img = System.Drawing.Image.FromStream(fs)
                End Using
                ' Right-aligns the logo: pixel width divided by horizontal DPI times 25.4 gives
                ' millimetres. For example, 300 px at 150 dpi is 50.8 mm, placed at WidthMM +
                ' MarginLeft − 50.8 − 1, and 1 mm below the top margin.
                e.Graphics.DrawImage(img, CSng(WidthMM + MarginLeft - (img.Width / img.HorizontalResolution * 25.4)) - 1, CSng(1 + MarginTop))

            Catch ex As Exception

            End Try

            e.Graphics.DrawString("Geochemical Analysis Request Sheet ", fReportName, System.Drawing.Brushes.Black, 20, 20)

            ' Single quotes in the project and batch are doubled so they stay inside the string
            ' literals.
            str = "SELECT " & fPar(ProjectFieldName) & ",Batch,Laboratory,DateSubmitted FROM SubmittedBatches WHERE " & _
            fPar(ProjectFieldName) & " = '" & Replace(CurrentProject, "'", "''") & "' AND Batch = '" & Replace(CurrentBatch, "'", "''") & "';"

            ' Each query gets its own MyDBConnection, and its Connection is disposed by the Using
            ' block.
            Dim MyDBConnection1 As New MyDBConnection
            Using (MyDBConnection1.Connection)
                Dim objCmd = MyDBConnection1.Connection.CreateCommand
                objCmd.CommandText = str
                Dim objDR = objCmd.ExecuteReader

                objDR.Read()

                ' Only the first matching header row is printed; its four fields are stacked 6 mm
                ' apart starting at 30 mm.
                If objDR.HasRows = True Then
                    e.Graphics.DrawString("Project : " & objDR(0).ToString, fSubject, System.Drawing.Brushes.Black, MarginLeft, 30)
                    e.Graphics.DrawString("Batch : " & objDR(1).ToString, fSubject, System.Drawing.Brushes.Black, MarginLeft, 36)
                    e.Graphics.DrawString("Laboratory : " & objDR(2).ToString, fSubject, System.Drawing.Brushes.Black, MarginLeft, 42)
                    e.Graphics.DrawString("Date Submitted : " & Format(objDR(3).ToString, "Short Date"), fSubject, System.Drawing.Brushes.Black, MarginLeft, 48)
                End If

            End Using
            MyDBConnection1.Dispose()

            e.Graphics.DrawLine(System.Drawing.Pens.Black, MarginLeft, 55, WidthMM + MarginLeft, 55)

            ' Sorting by SampleFrom prints the sample ranges in their stored order.
            str = "SELECT SampleFrom,SampleTo,Type,AssayRequest FROM SubmittedBatchesDetail WHERE " & _
            fPar(ProjectFieldName) & " = '" & Replace(CurrentProject, "'", "''") & "' AND Batch = '" & Replace(CurrentBatch, "'", "''") & "' ORDER BY SampleFrom;"

            Dim MyDBConnection2 As New MyDBConnection
            Using (MyDBConnection2.Connection)
                Dim objCmd = MyDBConnection2.Connection.CreateCommand
                objCmd.CommandText = str
                Dim objDR = objCmd.ExecuteReader

                ' Rows start 70 mm down with a 4 mm pitch. Columns are 20 mm apart, and the count
                ' column sits at 5.5 × 20 = 110 mm from the margin, which leaves the assay request
                ' column 50 mm wide.
                Dim Y As Single = 70
                Dim XI As Single = 20
                Dim Ys, YT As Long
                YT = 0
                If objDR.HasRows = True Then
                    e.Graphics.DrawString("Sample From", fHeader, System.Drawing.Brushes.Black, MarginLeft, Y)
                    e.Graphics.DrawString("Sample To", fHeader, System.Drawing.Brushes.Black, MarginLeft + XI, Y)
                    e.Graphics.DrawString("Type", fHeader, System.Drawing.Brushes.Black, MarginLeft + (XI * 2), Y)
                    e.Graphics.DrawString("AssayRequest", fHeader, System.Drawing.Brushes.Black, MarginLeft + (XI * 3), Y)
                    e.Graphics.DrawString("NoOfSamples", fHeader, System.Drawing.Brushes.Black, MarginLeft + (XI * 5.5), Y)
                    Do While objDR.Read()
                        Y = Y + 4
                        e.Graphics.DrawString(objDR(0), fCellContents, System.Drawing.Brushes.Black, MarginLeft, Y)
                        e.Graphics.DrawString(objDR(1), fCellContents, System.Drawing.Brushes.Black, MarginLeft + XI, Y)
                        e.Graphics.DrawString(objDR(2), fCellContents, System.Drawing.Brushes.Black, MarginLeft + (XI * 2), Y)
                        e.Graphics.DrawString(objDR(3), fCellContents, System.Drawing.Brushes.Black, MarginLeft + (XI * 3), Y)
                        ' The range count is inclusive. If NumberPart yields 1001 for the From
                        ' sample and 1020 for the To sample, the row shows 1020 − 1001 + 1 = 20,
                        ' and that is added to the running total YT.
                        Ys = Val(NumberPart(objDR(1))) - Val(NumberPart(objDR(0))) + 1
                        YT = YT + Ys
                        e.Graphics.DrawString(Ys, fCellContents, System.Drawing.Brushes.Black, MarginLeft + (XI * 5.5), Y)
                    Loop
                End If
                Y = Y + 4
                ' The total is drawn even when there are no detail rows, in which case it prints
                ' 0.
                e.Graphics.DrawString(YT, fHeader, System.Drawing.Brushes.Black, MarginLeft + (XI * 5.5), Y)

                Y = Y + 10
                e.Graphics.DrawString("Instructions", fSubject, System.Drawing.Brushes.Black, MarginLeft, Y)

                For i As Long = 1 To 5
                    Y = Y + 6
                    e.Graphics.DrawLine(System.Drawing.Pens.Black, MarginLeft, Y, CType(WidthMM, Single) + MarginLeft, Y)
                Next
                e.Graphics.DrawString("Requested By:", fSubject, System.Drawing.Brushes.Black, MarginLeft, Y)
                Y = Y + 6
                e.Graphics.DrawLine(System.Drawing.Pens.Black, MarginLeft, Y, CType(WidthMM, Single) + MarginLeft, Y)
                e.Graphics.DrawString("Authorised By:", fSubject, System.Drawing.Brushes.Black, MarginLeft, Y)
                Y = Y + 6
                e.Graphics.DrawLine(System.Drawing.Pens.Black, MarginLeft, Y, CType(WidthMM, Single) + MarginLeft, Y)

                Y = Y + 16
                e.Graphics.DrawString("Data Handling Instructions:", fSubject, System.Drawing.Brushes.Black, MarginLeft, Y)
                Y = Y + 8
                e.Graphics.DrawString("Certificate and Invoice To:", fHeader, System.Drawing.Brushes.Black, MarginLeft, Y)
                Y = Y + 4
                ' The fixed certificate and invoice contact block is printed only for this one
                ' Company value. For any other value the section has only its headings.
                If Company = "SolraFen" Then
                    e.Graphics.DrawString("Sam Carter : sam.carter@company.example", fCellContents, System.Drawing.Brushes.Black, MarginLeft, Y)
                    Y = Y + 4
                    e.Graphics.DrawString("Certificate to Alex Morgan : alex.morgan@company.example", fCellContents, System.Drawing.Brushes.Black, MarginLeft, Y)
                    Y = Y + 8
                    e.Graphics.DrawString("Northfield Minerals", fCellContents, System.Drawing.Brushes.Black, MarginLeft, Y)
                    Y = Y + 4
                    e.Graphics.DrawString("P.O. Box 100", fCellContents, System.Drawing.Brushes.Black, MarginLeft, Y)
                    Y = Y + 4
                    e.Graphics.DrawString("Sampletown", fCellContents, System.Drawing.Brushes.Black, MarginLeft, Y)
                    Y = Y + 4
                    e.Graphics.DrawString("0000", fCellContents, System.Drawing.Brushes.Black, MarginLeft, Y)

                End If

            End Using
            MyDBConnection2.Dispose()
            End Using

        Catch ex As Exception

            ' Any error while drawing is reported through FormatError, and the preview shows
            ' whatever was drawn before the error.
            FormatError(ex, "", False, 0)

        End Try

    End Sub


    ''' <summary>
    ''' Asks for a batch number and a laboratory, inserts a SubmittedBatches row for the current
    ''' project, then refreshes the tree and moves to the new batch.
    ''' </summary>
    Private Sub NewBatchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewBatchToolStripMenuItem.Click
        Dim CurrentFile As IniFile
        Dim SQL1, NewBatchNo, NewBatchLab As String

        CurrentFile = New IniFile(CurrentDBDefFile)
        NewBatchNo = InputBox("Enter the new batch number", "New batch submission")
        ' The laboratory prompt defaults to the LastLab value stored in an ini section named after
        ' the current project.
        NewBatchLab = InputBox("Enter the Laboratory", "New batch submission", CurrentFile.GetString(CurrentProject, "LastLab", ""))


        ' Both answers must be non-empty; a Cancel on either prompt returns an empty string and
        ' skips the insert.
        If NewBatchNo <> "" And NewBatchLab <> "" Then

            ' Single quotes are doubled so an apostrophe in a value stays inside its string
            ' literal. The date is the server's Now() (GETDATE() on SQL Server, see ExecuteSQL).
            SQL1 = "INSERT INTO SubmittedBatches (" & fPar(ProjectFieldName) & ",Batch,Laboratory,DateModified,ModifiedBy) VALUES (" _
                 & "'" & Replace(CurrentProject, "'", "''") & "'," _
                 & "'" & Replace(NewBatchNo, "'", "''") & "'," _
                 & "'" & Replace(NewBatchLab, "'", "''") & "'," _
                 & "Now()," _
                 & "'" & Replace(Environment.UserName, "'", "''") & "');"

            ExecuteSQL(SQL1, True, False, Nothing, Nothing)

            ' The tree is refreshed before FindBorehole so that the new batch node exists to be
            ' found.
            RefreshTreeView()

            FindBorehole(NewBatchNo, True)

        End If

        ' Sits outside the If block, so the laboratory answer is written as the project's next
        ' default whether or not a row was inserted.
        CurrentFile.WriteString(CurrentProject, "LastLab", NewBatchLab)

    End Sub

    Private Sub PrintSetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintSetupToolStripMenuItem.Click

        PrintDialog1.ShowDialog()

    End Sub

    Private Sub DocumentsTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentsTableToolStripMenuItem.Click

        ' After the Documents table is created, the tree is refreshed so it appears.
        CreateDocumentTable(True)
        RefreshTreeView()

    End Sub

    Private Sub DocumentsTableToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles DocumentsTableToolStripMenuItem.MouseEnter

        ' Hovering over the menu item shows the matching help topic. The other MouseEnter handlers
        ' below follow the same pattern.
        ShowHelpTopic("Create Document Table")

    End Sub

#End Region

#Region "Documents"

    ''' <summary>
    ''' Imports one or more files as document references for the current borehole or, when no
    ''' borehole is selected, for the project, which is stored in the borehole field. It then
    ''' reloads the clicked node's document list.
    ''' </summary>
    Private Sub AddNewImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddNewImageToolStripMenuItem.Click

        Try

            Dim SaveCurrentBorehole As String

            OpenFileDialog1.Multiselect = True

            OpenFileDialog1.Title = "Import Image"
            OpenFileDialog1.Filter = "All Files (*.*)|*.*"
            OpenFileDialog1.ValidateNames = True
            OpenFileDialog1.DefaultExt = ""
            ' Clearing FileName before showing the dialog lets an empty FileName below mean the
            ' dialog was cancelled.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.ShowDialog()

            Dim FileName, DocumentName As String
            SaveCurrentBorehole = CurrentBorehole

            ' An empty borehole is replaced by the project name for the duration of the import and
            ' restored at the end.
            If CurrentBorehole = "" Then CurrentBorehole = CurrentProject
            If OpenFileDialog1.FileName <> "" Then
                Dim flList As String() = OpenFileDialog1.FileNames
                For Each FileName In flList

                    ' Each file gets its own name prompt, defaulting to its file name without
                    ' folders.
                    DocumentName = InputBox("Enter the document name", "Import Document Reference", ReturnFileNameNoFolders(FileName))
                    SaveDocument(CurrentProject, CurrentBorehole, FileName, DocumentName, "", True)
                Next

                ' The clicked node's documents are rebuilt only once, after every file is saved.
                AddDocumentsToNode(ClickedNode, CurrentProject, CurrentBorehole)
                ClickedNode.Expand()
            End If

            CurrentBorehole = SaveCurrentBorehole

        Catch ex As Exception

            FormatError(ex, "", False, 0)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the current document, using the project as the borehole key when no borehole is
    ''' selected, as it does on import.
    ''' </summary>
    Private Sub ViewImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewImageToolStripMenuItem.Click

        Dim CurrentBoreholeStore As String = CurrentBorehole
        If CurrentBorehole = "" Then CurrentBorehole = CurrentProject

        OpenAndDisplayDocument(CurrentProject, CurrentBorehole, CurrentDocument)
        CurrentBorehole = CurrentBoreholeStore

    End Sub

    Private Sub DeleteImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteImageToolStripMenuItem.Click

        Try

            Dim CurrentBoreholeStore As String = CurrentBorehole
            If CurrentBorehole = "" Then CurrentBorehole = CurrentProject

            ' Matches the row by project, borehole (or project, for project-level documents) and
            ' document name. This statement already uses DELETE FROM, so only SQL Server gets its
            ' own form.
            Dim SQL1 As String = "DELETE FROM Documents WHERE " & fPar(ProjectFieldName) & " = " & NumberString(CurrentProject) & " AND " & _
                    fPar(BoreholeFieldName) & " = " & NumberString(CurrentBorehole) & " AND DocumentName = " & NumberString(CurrentDocument) & ";"
            If CurrentDBType = "SQL Server" Then
                SQL1 = "DELETE  Documents WHERE " & fPar(ProjectFieldName) & " = " & NumberString(CurrentProject) & " AND " & _
                    fPar(BoreholeFieldName) & " = " & NumberString(CurrentBorehole) & " AND DocumentName = " & NumberString(CurrentDocument) & ";"
            End If

            ExecuteSQL(SQL1, True, False, Nothing, Nothing)

            CurrentBorehole = CurrentBoreholeStore
            ' Only the clicked node is removed; the tree is not rebuilt here.
            ClickedNode.Remove()

        Catch ex As Exception

            FormatError(ex, "", False, 0)

        End Try

    End Sub

    Private Sub DeleteImageToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles DeleteImageToolStripMenuItem.MouseEnter

        ShowHelpTopic("Delete Document")
    End Sub

    Private Sub AddNewImageToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles AddNewImageToolStripMenuItem.MouseEnter

        ShowHelpTopic("Add New Document")

    End Sub

    Private Sub ViewImageToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles ViewImageToolStripMenuItem.MouseEnter

        ShowHelpTopic("View Document")
    End Sub

#End Region

    Private Sub ShowMapWindowToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub
End Class
