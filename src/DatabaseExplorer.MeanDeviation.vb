' Menu handlers for the database explorer tree. Each one reads parts of the clicked node's full
' path through fParse and uses them to build SQL, open a child window, or change the schema. The
' cumulative-deviation handler runs one query twice: first to average the numeric results, then to
' build a running sum of deviations from that average. It hands the two resulting GraphRange
' series to an frmGraph child of frmVelneBex. Opening a table passes its SQL to an frmDataGrid,
' and the rename handlers collect names through frmSelectTable and an InputBox before calling
' DatabaseFunctions.ExecuteSQL.
Imports devDept.Geometry
Imports System.Windows.Forms.DataVisualization.Charting
Imports GanttChart
Imports Syncfusion.Windows.Forms.Tools
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports GemBox.Spreadsheet
Imports devDept.Eyeshot.Entities

Partial Public Class DatabaseExplorer
    Inherits Form


    ''' <summary>
    ''' Plots, for one control or standard and one result column, how the running total of results
    ''' drifts from their overall mean, batch by batch. Path part 5 chooses between the
    ''' submitted-controls join and the direct standards query. Part 6 supplies the control name or
    ''' sample number, and part 7 the result column.
    ''' </summary>
    Private Sub CumulativeDeviationFromAssayMeanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CumulativeDeviationFromAssayMeanToolStripMenuItem.Click
        Try
            Dim Oldest As Boolean
            Dim Index As Integer
            Dim SortAsc As String
            Dim OldestYValue As Double
            ' Only slots 1 and 2 are filled, so frmGraph receives a three-element array whose slot
            ' 0 is empty; slot 1 is the cumulative line and slot 2 the flat mean line.
            Dim MyGraphRanges(2) As GraphRange
            Dim MeanDeviation As Double
            Dim TotalDeviation As Double
            Dim SQLString As String
            Dim SampleNumber As String
            Dim BatchNumber As String
            Dim frm As New frmGraph
            frm.MdiParent = frmVelneBex
            Dim MainRange As New GraphRange
            Dim MeanRange As New GraphRange
            MyGraphRanges(1) = MainRange
            MyGraphRanges(2) = MeanRange
            SampleNumber = NumberString(fParse(ClickedNode.FullPath, 6, "\"))
            BatchNumber = NumberString(fParse(ClickedNode.FullPath, 7, "\"))
            MeanDeviation = 0
            TotalDeviation = 0
            MyGraphRanges(2).Name = "Assay Mean"
            Oldest = False
            If fParse(ClickedNode.FullPath, 5, "\") = "Submitted Controls" And Not (fParse(ClickedNode.FullPath, 6, "\") = "") Then
                ' Only RESULT1 rows of the current project joined to the named control are read,
                ' and null results are excluded. Ordering by batch, then sample number, fixes the
                ' plotting order that both passes over the reader rely on. Single quotes in the
                ' project name are doubled to keep the SQL literal intact.
                SQLString = "SELECT AssayResults." & fPar((fParse(ClickedNode.FullPath, 7, "\"))) & ",AssayResults.Batch FROM SubmittedControls INNER JOIN AssayResults ON SubmittedControls." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & " AND SubmittedControls." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & " WHERE AssayResults.Type='RESULT1' AND SubmittedControls." & fPar(ProjectFieldName) & "='" & Replace(CurrentProject, "'", "''") & "' AND SubmittedControls.ControlName =" & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & " AND AssayResults." & fPar((fParse(ClickedNode.FullPath, 7, "\"))) & " IS NOT NULL ORDER BY AssayResults.Batch,AssayResults." & fPar(SampleNumberFieldName) & ";"
                Dim MyConnection2 As New MyDBConnection
                ' The connection sits in a Using block, so the early Exit Sub on an empty result
                ' still disposes it. The command and reader are late-bound Objects whose members
                ' resolve at run time.
                Using command As Object = MyConnection2.Connection
                    Dim MyCommand As Object = MyConnection2.Connection.CreateCommand
                    MyCommand.CommandText = SQLString
                    Dim MyReader As Object = MyCommand.ExecuteReader()
                    If MyReader.HasRows = False Then
                        MsgBox("No data found")
                        Exit Sub
                    Else
                        Do While MyReader.Read()
                            ' Only values that are numeric after RemoveSpaces and CalculateHalfBDL
                            ' count toward the mean. The second pass repeats the same test, so
                            ' both passes count the same rows.
                            If IsNumeric(CalculateHalfBDL(RemoveSpaces(MyReader(0)))) Then
                                Index += 1
                                MeanDeviation += CalculateHalfBDL((RemoveSpaces(MyReader(0))))
                            End If
                        Loop
                    End If
                    ' The first reader is closed here because the second pass executes the same
                    ' command again.
                    MyReader.Close()
                    ' Index now holds the count of numeric rows, which turns the accumulated sum
                    ' into their mean.
                    MeanDeviation /= Index
                    If Oldest = True Then
                        TotalDeviation = OldestYValue
                        MeanDeviation = OldestYValue
                    Else
                        ' The running total starts at the mean rather than at zero, so the red
                        ' line is drawn around the black mean line. For example, results 2, 4 and
                        ' 6 give a mean of 4. The total goes 4+(2-4)=2, then 2+0=2, then 2+2=4,
                        ' ending back on the mean because the deviations sum to zero.
                        TotalDeviation = MeanDeviation
                    End If
                    Dim MyReader2 As Object = MyCommand.ExecuteReader()
                    Index = 0
                    Do While MyReader2.Read()
                        If (IsNumeric(CalculateHalfBDL(RemoveSpaces(MyReader2(0)))) = True) Then
                            Index += 1
                            ' Both series grow together one element at a time, and Preserve keeps
                            ' the earlier points. Element 0 is left unfilled, so plotted points
                            ' start at index 1.
                            ReDim Preserve MyGraphRanges(1).XValues(Index)
                            ReDim Preserve MyGraphRanges(1).YValues(Index)
                            ReDim Preserve MyGraphRanges(1).Labels(Index)
                            ReDim Preserve MyGraphRanges(2).XValues(Index)
                            ReDim Preserve MyGraphRanges(2).YValues(Index)
                            ReDim Preserve MyGraphRanges(2).Labels(Index)
                            TotalDeviation += (CalculateHalfBDL((RemoveSpaces(MyReader2(0)))) - MeanDeviation)
                            MyGraphRanges(1).YValues(Index) = TotalDeviation
                            MyGraphRanges(2).YValues(Index) = MeanDeviation
                            ' The batch value becomes the point's label, which matches the Batch
                            ' title given to the X axis.
                            MyGraphRanges(1).Labels(Index) = MyReader2(1)
                        End If
                    Loop
                    MyReader2.Close()
                    MyCommand.Dispose()
                    MyGraphRanges(1).Name = (fParse(ClickedNode.FullPath, 7, "\"))
                    MyGraphRanges(1).DrawPoints = True
                    MyGraphRanges(1).Colour = Color.Red
                    MyGraphRanges(1).LineWeight = 3
                    MyGraphRanges(2).Colour = Color.Black
                    MyGraphRanges(2).LineWeight = 2
                    MyGraphRanges(2).DrawPoints = False
                End Using
            End If
            If fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Standards" And Not (fParse(ClickedNode.FullPath, 6, "\") = "") Then
                ' Standards are matched directly on the sample-number field of AssayResults, with
                ' no join and no Type filter, unlike the controls query. The rest of this branch
                ' repeats the same two-pass calculation.
                SQLString = "SELECT AssayResults." & fPar((fParse(ClickedNode.FullPath, 7, "\"))) & ",AssayResults.Batch FROM  AssayResults  WHERE AssayResults." & fPar(ProjectFieldName) & "='" & Replace(CurrentProject, "'", "''") & "' AND AssayResults." & fPar(SampleNumberFieldName) & " =" & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & " AND AssayResults." & fPar((fParse(ClickedNode.FullPath, 7, "\"))) & " IS NOT NULL ORDER BY AssayResults.Batch,AssayResults." & fPar(SampleNumberFieldName) & ";"
                Dim MyConnection2 As New MyDBConnection
                Using command As Object = MyConnection2.Connection
                    Dim MyCommand As Object = MyConnection2.Connection.CreateCommand
                    MyCommand.CommandText = SQLString
                    Dim MyReader As Object = MyCommand.ExecuteReader()
                    If MyReader.HasRows = False Then
                        MsgBox("No data found")
                        Exit Sub
                    Else
                        Do While MyReader.Read()
                            If IsNumeric(CalculateHalfBDL(RemoveSpaces(MyReader(0)))) Then
                                Index += 1
                                MeanDeviation += CalculateHalfBDL((RemoveSpaces(MyReader(0))))
                            End If
                        Loop
                    End If
                    MyReader.Close()
                    MeanDeviation /= Index
                    If Oldest = True Then
                        TotalDeviation = OldestYValue
                        MeanDeviation = OldestYValue
                    Else
                        TotalDeviation = MeanDeviation
                    End If
                    ' The counter is reset before the second pass so it becomes the plotted point
                    ' index again.
                    Index = 0
                    Dim MyReader2 As Object = MyCommand.ExecuteReader()
                    Do While MyReader2.Read()
                        If (IsNumeric(CalculateHalfBDL(RemoveSpaces(MyReader2(0)))) = True) Then
                            Index += 1
                            ReDim Preserve MyGraphRanges(1).XValues(Index)
                            ReDim Preserve MyGraphRanges(1).YValues(Index)
                            ReDim Preserve MyGraphRanges(1).Labels(Index)
                            ReDim Preserve MyGraphRanges(2).XValues(Index)
                            ReDim Preserve MyGraphRanges(2).YValues(Index)
                            ReDim Preserve MyGraphRanges(2).Labels(Index)
                            TotalDeviation += (CalculateHalfBDL((RemoveSpaces(MyReader2(0)))) - MeanDeviation)
                            MyGraphRanges(1).YValues(Index) = TotalDeviation
                            MyGraphRanges(2).YValues(Index) = MeanDeviation
                            MyGraphRanges(1).Labels(Index) = MyReader2(1)
                        End If
                    Loop
                    MyReader2.Close()
                    MyCommand.Dispose()
                    MyGraphRanges(1).Name = (fParse(ClickedNode.FullPath, 7, "\"))
                    MyGraphRanges(1).DrawPoints = True
                    MyGraphRanges(1).Colour = Color.Red
                    MyGraphRanges(1).LineWeight = 3
                    MyGraphRanges(2).Colour = Color.Black
                    MyGraphRanges(2).LineWeight = 2
                    MyGraphRanges(2).DrawPoints = False
                End Using
            End If
            ' Path parts 6 and 7 name the sample and the result column in the title, and part 7 is
            ' reused as the Y-axis title.
            frm.Title = CurrentProject & " : " & fParse(ClickedNode.FullPath, 6, "\") & " - " & fParse(ClickedNode.FullPath, 7, "\") & " Cumulative Deviation from Assay Mean"
            frm.GraphType = "Line"
            frm.GraphRanges = MyGraphRanges
            frm.XAxisTitle = "Batch"
            frm.YAxisTitle = fParse(ClickedNode.FullPath, 7, "\")
            frm.Show()
        Catch Ex As Exception
            ' Any exception raised while querying or building the series is reported through
            ' FormatError, and no graph is shown.
            FormatError(Ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the table named by path part 7 in a data-capture grid, filtered to the borehole in
    ''' part 5 and the project in part 3.
    ''' </summary>
    Private Sub OpenTableToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenTableToolStripMenuItem.Click

        Dim MyGrid As New frmDataGrid
        Dim SQLString As String
        MyGrid.MdiParent = frmVelneBex

        ' Interval tables are sorted by the depth-from field so rows appear in depth order. Other
        ' tables get no ORDER BY clause.
        If Not IsIntervalTable(fParse(ClickedNode.FullPath, 7, "\")) Then
            SQLString = "SELECT * FROM " & fPar(fParse(ClickedNode.FullPath, 7, "\")) &
                        " WHERE " & fPar(fParse(ClickedNode.FullPath, 7, "\")) & "." & fPar(BoreholeFieldName) & " = '" & Replace(fParse(ClickedNode.FullPath, 5, "\"), "'", "''") & "' AND " & fPar(fParse(ClickedNode.FullPath, 7, "\")) & "." & fPar(ProjectFieldName) & " = '" & Replace(fParse(ClickedNode.FullPath, 3, "\"), "'", "''") & "'"
        Else
            SQLString = "SELECT * FROM " & fPar(fParse(ClickedNode.FullPath, 7, "\")) &
                        " WHERE " & fPar(fParse(ClickedNode.FullPath, 7, "\")) & "." & fPar(BoreholeFieldName) & " = '" & Replace(fParse(ClickedNode.FullPath, 5, "\"), "'", "''") & "' AND " & fPar(fParse(ClickedNode.FullPath, 7, "\")) & "." & fPar(ProjectFieldName) & " = '" & Replace(fParse(ClickedNode.FullPath, 3, "\"), "'", "''") & "' ORDER BY " & fPar(DepthFromFieldName) & ""
        End If

        MyGrid.SQLstring = SQLString
        MyGrid.Text = fParse(ClickedNode.FullPath, 5, "\") & " " & fParse(ClickedNode.FullPath, 7, "\")
        MyGrid.DataCaptureMode = True
        MyGrid.Borehole = fParse(ClickedNode.FullPath, 5, "\")
        MyGrid.Project = fParse(ClickedNode.FullPath, 3, "\")
        MyGrid.Show()
        MyGrid.BaseTable = fParse(ClickedNode.FullPath, 7, "\")
        Exit Sub

    End Sub


    Private Sub PrintBoreholeLogsFromListToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles PrintBoreholeLogsFromListToolStripMenuItem.MouseEnter

        ' Hovering over this menu entry shows its help topic rather than running anything.
        ShowHelpTopic("Print Borehole Logs From List")

    End Sub

    Private Sub Show3DWindowToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub RenameTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameTableToolStripMenuItem.Click
        Try
            ' Access databases are refused here; for other database types the rename is sent as
            ' ALTER TABLE ... RENAME TO.
            If CurrentDBType = "MSAccess" Then
                MsgBox("Tables must be manually changed in MSAccess databases")
                Exit Sub
            End If

            Dim frm As New frmSelectTable

            frm.TableNameOnly = True
            frm.SelectProject = False
            frm.Text = "Select table to be renamed"
            frm.ShowDialog()

            Dim tname As String = frm.TableName

            Dim newname As String = InputBox("Enter the new table name", "Rename Table", tname)
            ' An empty reply, which InputBox also returns on Cancel, or an unchanged name leaves
            ' the table as it is.
            If newname = "" Then Exit Try
            If newname = tname Then Exit Try

            Dim SQLString As String = "ALTER TABLE " & fPar(tname) & " RENAME TO " & fPar(newname) & ";"
            If Not DatabaseFunctions.ExecuteSQL(SQLString, True, True, Nothing, Nothing) Then Exit Try

            ' The global borehole table name is updated only after ExecuteSQL reports success, so
            ' later queries built from BoreholeTableName use the new name.
            If tname = BoreholeTableName Then BoreholeTableName = newname
            GeneralFunctions.HelpMessage("Successfully renamed '" & tname & "' to '" & newname & "'")

        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Renames the field picked in frmSelectTable with ALTER TABLE ... RENAME COLUMN, after the
    ''' same Access check used for table renames.
    ''' </summary>
    Private Sub RenameFieldToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameFieldToolStripMenuItem.Click
        Try
            If CurrentDBType = "MSAccess" Then
                MsgBox("Tables must be manually changed in MSAccess databases")
                Exit Sub
            End If

            Dim frm As New frmSelectTable

            frm.TableNameOnly = False
            frm.SelectProject = False
            frm.Text = "Select field to be renamed"
            frm.ShowDialog()

            Dim tname As String = frm.TableName
            Dim fname As String = frm.FieldName

            Dim newname As String = InputBox("Enter the new field name", "Rename Field", fname)
            ' An empty reply or an unchanged field name skips the ALTER statement.
            If newname = "" Then Exit Try
            If newname = fname Then Exit Try

            Dim SQLString As String = "ALTER TABLE " & fPar(tname) & " RENAME COLUMN " & fPar(fname) & " TO " & fPar(newname) & ";"
            DatabaseFunctions.ExecuteSQL(SQLString, True, True, Nothing, Nothing)
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the core sample calculator as a free-standing topmost window rather than as an MDI
    ''' child of frmVelneBex, unlike the graph and grid windows.
    ''' </summary>
    Private Sub CoreSampleMassToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CoreSampleMassToolStripMenuItem.Click
        Dim frm As New CoreSampleVolumeCalculator
        frm.Dock = DockStyle.None
        frm.TopMost = True
        frm.Show()
    End Sub

End Class
