Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports System.Data.Odbc
Imports GemBox.Spreadsheet
Imports Chart = System.Windows.Forms.DataVisualization.Charting
Imports MathNet.Numerics
Imports MathNet.Numerics.Statistics

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Plots a cumulative deviation chart for the control or laboratory standard and measurement
    ''' picked in the tree, whose full path segments 5, 6 and 7 give the category, the standard name
    ''' and the measurement column. It first looks up the accepted value for that name and
    ''' measurement in the Standards table, then reads the project's assay results for that
    ''' measurement, ordered by batch. A first pass over the results averages the numeric values,
    ''' and the reference becomes the accepted value when one was found, otherwise that average. A
    ''' second pass runs the same query again and keeps a running total of each value's deviation
    ''' from the reference. That total is drawn against a flat reference line in a graph window that
    ''' is a child of the main MDI form.
    ''' </summary>
    Private Sub CumulativeDeviationFramAssayMeanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CumulativeDeviationFramAssayMeanToolStripMenuItem.Click
        Try
            Dim groupcntr As Integer
            Dim AcceptedValue, AcceptedValueText As Double
            ' Indexes 0 to 2 exist, but only 1 and 2 are filled: 1 is the cumulative series and 2
            ' is the flat reference line; index 0 stays Nothing.
            Dim OutRange(2) As GraphRange
            Dim tgroup As String
            Dim AcceptedValuesMatch As String
            Dim ast As Double
            Dim tGraph As New frmGraph
            Dim gotone As Boolean
            tGraph.MdiParent = frmVelneBex
            Dim sqltext As String
            Dim g1Range As New GraphRange
            Dim g2Range As New GraphRange

            OutRange(1) = g1Range
            OutRange(2) = g2Range

            ' Path segment 6 is the standard or control name and segment 7 is the measurement,
            ' both passed through NumberString before going into the Standards query.
            AcceptedValuesMatch = GeneralFunctions.NumberString(GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\"))
            tgroup = GeneralFunctions.NumberString(GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\"))
            ast = 0
            AcceptedValue = 0
            ' This default name stays only when no Standards row matches; a match renames the line
            ' to "Accepted Value".
            OutRange(2).Name = "Assay Mean"
            'Get the accepted value from the standards table
            sqltext = "SELECT AcceptedValue,UpperLimit,LowerLimit from Standards WHERE Standardname = " & AcceptedValuesMatch & " AND Measurement = " & tgroup & ";"
            Dim StandardsDB As New MyDBConnection

            ' The Using block disposes the connection at its end, and StandardsDB itself is then
            ' disposed separately below.
            Using connect As Object = StandardsDB.Connection
                Dim command As Object = StandardsDB.Connection.CreateCommand
                command.CommandText = sqltext
                command.Connection = StandardsDB.Connection
                Dim reader As Object = command.ExecuteReader
                ' gotone records whether an accepted value exists, and later picks the reference
                ' value and the graph title.
                If reader.HasRows = False Then
                    gotone = False
                Else
                    reader.Read()
                    gotone = True
                    OutRange(2).Name = "Accepted Value"
                    ' Only the first matching row's AcceptedValue column is used.
                    AcceptedValueText = reader(0)
                    reader.Close()
                    command.Dispose()
                End If
            End Using
            StandardsDB.Dispose()


            ' Only one of the two category branches can run, because they test the same path
            ' segment for different text, so groupcntr and ast start from zero in either one.
            If GeneralFunctions.fParse(ClickedNode.FullPath, 5, "\") = "Submitted Controls" And GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\") <> "" Then
                sqltext = "SELECT " + "AssayResults." + DatabaseFunctions.fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")) + ",AssayResults.Batch" + " FROM SubmittedControls INNER JOIN AssayResults ON SubmittedControls." & DatabaseFunctions.fPar(Globals.SampleNumberFieldName) & " = AssayResults." & DatabaseFunctions.fPar(Globals.SampleNumberFieldName) & " AND SubmittedControls." + DatabaseFunctions.fPar(Globals.ProjectFieldName) + " = AssayResults." + DatabaseFunctions.fPar(Globals.ProjectFieldName) + " " +
                "WHERE AssayResults.Type='RESULT1' AND SubmittedControls." & DatabaseFunctions.fPar(Globals.ProjectFieldName) & "='" & Globals.CurrentProject & "' AND SubmittedControls.ControlName =" & GeneralFunctions.NumberString(GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\")) + " AND AssayResults." + DatabaseFunctions.fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")) + " IS NOT NULL ORDER BY AssayResults.Batch,AssayResults." & DatabaseFunctions.fPar(Globals.SampleNumberFieldName) & ";"
                Dim ControlsDB As New MyDBConnection
                Using connect As Object = ControlsDB.Connection
                    Dim command As Object = ControlsDB.Connection.CreateCommand
                    command.CommandText = sqltext
                    Dim reader As Object = command.ExecuteReader
                    If reader.HasRows = False Then
                        ' Leaving here still lets the Using block dispose the connection, and no
                        ' graph is shown.
                        MsgBox("No data found")
                        Exit Sub
                    End If
                    'iterate through the dt and collect the number of non blank, non BDL results
                    While reader.Read
                        ' A row counts only if CalculateHalfBDL returns something IsNumeric
                        ' accepts after spaces are removed; the same test is used in the second
                        ' pass, so both passes count the same rows.
                        If IsNumeric(CalculateHalfBDL(GeneralFunctions.RemoveSpaces(reader(0)))) Then
                            groupcntr = groupcntr + 1
                            ast = ast + CalculateHalfBDL(GeneralFunctions.RemoveSpaces(reader(0)))
                        End If
                    End While

                    reader.Close()
                    ' If no row passes the numeric test, groupcntr is 0 and this gives NaN, which
                    ' becomes the reference only when there is no accepted value.
                    ast = ast / groupcntr
                    If gotone = True Then
                        AcceptedValue = AcceptedValueText
                        ' With an accepted value, the average just computed is discarded and the
                        ' accepted value becomes both the starting point and the reference.
                        ast = AcceptedValueText
                    Else
                        MsgBox("There is no accepted value for " & AcceptedValuesMatch & " - " & tgroup & ". Using assay average.", MsgBoxStyle.Exclamation)
                        AcceptedValue = ast
                    End If


                    ' The first reader was closed above, so the same command can be run again on
                    ' the same connection for the second pass.
                    Dim reader2 As Object = command.ExecuteReader
                    groupcntr = 0

                    While reader2.Read
                        If IsNumeric(CalculateHalfBDL(GeneralFunctions.RemoveSpaces(reader2(0)))) Then
                            groupcntr = groupcntr + 1
                            ' The arrays grow by one per counted row and use indexes 1 to
                            ' groupcntr, matching the 1-based series slots; XValues is resized but
                            ' never assigned here.
                            ReDim Preserve OutRange(1).XValues(groupcntr), OutRange(1).YValues(groupcntr), OutRange(1).Labels(groupcntr)
                            ReDim Preserve OutRange(2).XValues(groupcntr), OutRange(2).YValues(groupcntr), OutRange(2).Labels(groupcntr)
                            ' Running total that starts at the reference: with reference 10 and
                            ' values 11, 9 and 12, the plotted points are 11, 10 and 12, so a flat
                            ' stretch means results close to the reference.
                            AcceptedValue = AcceptedValue + (CalculateHalfBDL(GeneralFunctions.RemoveSpaces(reader2(0))) - ast)
                            OutRange(1).YValues(groupcntr) = AcceptedValue
                            ' Every point of the reference line has the same value, which draws a
                            ' horizontal line.
                            OutRange(2).YValues(groupcntr) = ast
                            ' The batch from the second column labels each point, giving the batch
                            ' axis its ticks in the query's batch order.
                            OutRange(1).Labels(groupcntr) = reader2(1)
                        End If
                    End While

                    reader2.Close()
                    command.Dispose()

                    ' The cumulative series is named after the measurement column and drawn
                    ' heavier, in red with markers, so it stands out from the plain black
                    ' reference line.
                    OutRange(1).Name = GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")
                    OutRange(1).DrawPoints = True
                    OutRange(1).Colour = Color.Red
                    OutRange(1).LineWeight = 3
                    OutRange(2).Colour = Color.Black
                    OutRange(2).LineWeight = 2
                    OutRange(2).DrawPoints = False
                End Using
                ControlsDB.Dispose()

            End If

            If GeneralFunctions.fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Standards" And GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\") <> "" Then
                ' Laboratory standards are read straight from AssayResults, matching the sample
                ' number field against the standard name, with no join to SubmittedControls.
                sqltext = "SELECT " + "AssayResults." + DatabaseFunctions.fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")) + ",AssayResults.Batch" + _
                " FROM  AssayResults " + _
                " WHERE AssayResults." & DatabaseFunctions.fPar(Globals.ProjectFieldName) & "='" & Globals.CurrentProject & "' AND AssayResults." & DatabaseFunctions.fPar(Globals.SampleNumberFieldName) & " =" & GeneralFunctions.NumberString(GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\")) + " AND AssayResults." + DatabaseFunctions.fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")) + " IS NOT NULL ORDER BY AssayResults.Batch,AssayResults." & DatabaseFunctions.fPar(Globals.SampleNumberFieldName) & ";"
                Dim LabStandardsDB As New MyDBConnection
                Using connect As Object = LabStandardsDB.Connection
                    Dim command As Object = LabStandardsDB.Connection.CreateCommand
                    command.CommandText = sqltext
                    Dim reader As Object = command.ExecuteReader
                    If reader.HasRows = False Then
                        MsgBox("No data found")
                        Exit Sub
                    End If
                    'iterate through the dt and collect the number of non blank, non BDL results
                    While reader.Read
                        If IsNumeric(CalculateHalfBDL(GeneralFunctions.RemoveSpaces(reader(0)))) Then
                            groupcntr = groupcntr + 1
                            ast = ast + CalculateHalfBDL(GeneralFunctions.RemoveSpaces(reader(0)))

                        End If
                    End While

                    reader.Close()
                    ' Same averaging as the controls branch, with the same NaN result when no row
                    ' is numeric.
                    ast = ast / groupcntr
                    If gotone = True Then
                        AcceptedValue = AcceptedValueText
                        ast = AcceptedValueText
                    Else
                        MsgBox("There is no accepted value for " & AcceptedValuesMatch & " - " & tgroup & ". Using assay average.", MsgBoxStyle.Exclamation)
                        AcceptedValue = ast
                    End If

                    ' The counter is reset before the second pass so that the arrays are rebuilt
                    ' from index 1.
                    groupcntr = 0
                    Dim reader2 As Object = command.ExecuteReader
                    While reader2.Read
                        If IsNumeric(CalculateHalfBDL(GeneralFunctions.RemoveSpaces(reader2(0)))) Then
                            groupcntr = groupcntr + 1
                            ReDim Preserve OutRange(1).XValues(groupcntr), OutRange(1).YValues(groupcntr), OutRange(1).Labels(groupcntr)
                            ReDim Preserve OutRange(2).XValues(groupcntr), OutRange(2).YValues(groupcntr), OutRange(2).Labels(groupcntr)
                            ' Same running total of deviations from the reference as in the
                            ' controls branch.
                            AcceptedValue = AcceptedValue + (CalculateHalfBDL(GeneralFunctions.RemoveSpaces(reader2(0))) - ast)
                            OutRange(1).YValues(groupcntr) = AcceptedValue
                            OutRange(2).YValues(groupcntr) = ast
                            OutRange(1).Labels(groupcntr) = reader2(1)
                        End If
                    End While
                    reader2.Close()
                    command.Dispose()

                    OutRange(1).Name = GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")
                    OutRange(1).DrawPoints = True
                    OutRange(1).Colour = Color.Red
                    OutRange(1).LineWeight = 3
                    OutRange(2).Colour = Color.Black
                    OutRange(2).LineWeight = 2
                    OutRange(2).DrawPoints = False
                End Using

            End If
            ' The title says which reference was used: the accepted value when a Standards row
            ' matched, otherwise the assay average.
            If gotone = True Then
                tGraph.Title = Globals.CurrentProject & " : " & GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\") & " - " & GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\") & " Cumulative Deviation from Accepted Value"
            Else
                tGraph.Title = Globals.CurrentProject & " : " & GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\") & " - " & GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\") & " Cumulative Deviation from Assay Average"
            End If

            tGraph.GraphType = "Line"
            ' The whole array, including the empty slot at index 0, is handed to the graph form.
            tGraph.GraphRanges = OutRange
            tGraph.XAxisTitle = "Batch"
            tGraph.YAxisTitle = GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")
            tGraph.Show()
        Catch ex As Exception
            ' Any exception from the queries, the parsing or the graph setup is passed to
            ' FormatError instead of being raised to the menu handler's caller.
            FormatError(ex, "", False, 0)
        End Try

    End Sub

End Class
