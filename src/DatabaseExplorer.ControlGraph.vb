' Builds and opens a control-chart window for the tree node last clicked, reading the node's
' backslash-separated FullPath to decide which assay results and which reference values to plot.
' Path fields fetched with fParse set the node shape: "Submitted Controls" or "Laboratory
' Standards" at position 5 or 7. They also give the sample or control name, an optional batch and
' the measurement column. Matching AssayResults rows become series 1, and one Standards row then
' supplies flat reference lines in series 2 to 8, sized to the same point count. All queries share
' one MyDBConnection, and the finished ranges and titles go to a new frmGraph that is a child of
' frmVelneBex.
#Region "Imports"

Imports System.Data.OleDb
Imports System.Drawing.Color
Imports Microsoft.VisualBasic.FileIO

#End Region

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form

    'TreeView Variables

    Private Sub GraphToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphToolStripMenuItem.Click
        ' Any exception in the query or plotting steps goes to FormatError, and since glf.Show is
        ' the last step, the graph window is then never opened.
        Try

            ' Index 0 of GraphRanges is left unset; series are numbered 1 to 8, and Counter counts
            ' plotted result points, so point arrays are also used from index 1.
            Dim GraphRanges(8) As GraphRange, Counter As Integer
            ' IsControl records which path shape matched. It is False when the category sits at
            ' field 5, and True when it sits at field 7, where fields 6, 8 and 9 hold batch, name
            ' and measurement. HasSD records whether the Standards table carries the SD columns.
            Dim HasSD As Boolean = False, IsControl As Boolean = False
            GraphRanges(1) = New GraphRange
            GraphRanges(2) = New GraphRange
            GraphRanges(3) = New GraphRange
            GraphRanges(4) = New GraphRange
            GraphRanges(5) = New GraphRange
            GraphRanges(6) = New GraphRange
            GraphRanges(7) = New GraphRange
            GraphRanges(8) = New GraphRange
            Dim glf As New frmGraph 'Graphlines form
            Dim SQLQuery As String = ""
            glf.MdiParent = frmVelneBex
            Dim cn1 As New MyDBConnection
            Using cn1.Connection
                Dim cmd As Object
                Dim drd As Object, I As Integer
                ' In VB, And binds tighter than Or, so this reads as (category at field 5 with
                ' field 6 set) Or (category at field 7 with field 8 set); every operand is
                ' evaluated because And and Or do not short-circuit.
                If fParse(ClickedNode.FullPath, 5, "\") = "Submitted Controls" And fParse(ClickedNode.FullPath, 6, "\") <> "" Or fParse(ClickedNode.FullPath, 7, "\") = "Submitted Controls" And fParse(ClickedNode.FullPath, 8, "\") <> "" Then
                    Debug.Print(ClickedNode.FullPath)
                    If fParse(ClickedNode.FullPath, 5, "\") = "Submitted Controls" And fParse(ClickedNode.FullPath, 6, "\") <> "" Then
                        ' In the shallow shape, field 6 is the control name and field 7 the
                        ' measurement column. Rows are joined on sample number and project and
                        ' limited to Type 'RESULT1', the current project (single quotes doubled
                        ' inside the literal) and a non-null measurement. They are ordered by
                        ' batch, then sample, so points plot in batch order, with columns value,
                        ' batch label and sample-number tag.
                        SQLQuery = "SELECT AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & ",AssayResults.Batch,AssayResults." & fPar(SampleNumberFieldName) & " FROM SubmittedControls INNER JOIN AssayResults ON SubmittedControls." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & " AND SubmittedControls." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & " WHERE AssayResults.Type='RESULT1' AND SubmittedControls." & fPar(ProjectFieldName) & "='" & Replace(CurrentProject, "'", "''") & "' AND SubmittedControls.ControlName =" & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & " AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL ORDER BY AssayResults.Batch,AssayResults." & fPar(SampleNumberFieldName) & ";"
                        IsControl = False
                    End If
                    If fParse(ClickedNode.FullPath, 7, "\") = "Submitted Controls" And fParse(ClickedNode.FullPath, 8, "\") <> "" Then
                        ' In the deep shape, field 6 is the batch filter, field 8 the control name
                        ' and field 9 the measurement column. The second and third columns both
                        ' come from the sample number field, so labels and tags here carry the
                        ' sample number.
                        SQLQuery = "SELECT AssayResults." & fPar(fParse(ClickedNode.FullPath, 9, "\")) & ",AssayResults." & fPar(SampleNumberFieldName) & ",AssayResults." & fPar(SampleNumberFieldName) & " FROM SubmittedControls INNER JOIN AssayResults ON SubmittedControls." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & " AND SubmittedControls." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & " WHERE AssayResults.Type='RESULT1' AND SubmittedControls." & fPar(ProjectFieldName) & "='" & Replace(CurrentProject, "'", "''") & "' AND SubmittedControls.ControlName =" & NumberString(fParse(ClickedNode.FullPath, 8, "\")) & " AND SubmittedControls.Batch =" & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & " AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 9, "\")) & " IS NOT NULL ORDER BY AssayResults.Batch,AssayResults." & fPar(SampleNumberFieldName) & ";"
                        IsControl = True
                    End If
                    Debug.Print(SQLQuery)
                    cmd = cn1.Connection.CreateCommand
                    cmd.CommandText = SQLQuery
                    drd = cmd.ExecuteReader()

                    ' With no rows the handler ends here without opening the graph; leaving the
                    ' Using block still disposes the connection.
                    If drd.HasRows = False Then
                        MsgBox("No data found")
                        Exit Sub
                    Else
                        While drd.Read()
                            ' A value becomes a point only if it is numeric after RemoveSpaces and
                            ' CalculateHalfBDL; other rows are skipped without leaving a gap.
                            ' Example: values "5", "n/a", "7" give Counter 2, with the result for
                            ' 5 at index 1 and for 7 at index 2.
                            If IsNumeric(CalculateHalfBDL(RemoveSpaces(drd(0)))) Then
                                Counter = Counter + 1
                                ' Each array grows by one with ReDim Preserve, so after the loop
                                ' every array has upper bound Counter, and one index refers to the
                                ' same row in all of them.
                                ReDim Preserve GraphRanges(1).XValues(Counter)
                                ReDim Preserve GraphRanges(1).YValues(Counter)
                                ReDim Preserve GraphRanges(1).Labels(Counter)
                                ReDim Preserve GraphRanges(1).Tags(Counter)
                                GraphRanges(1).YValues(Counter) = CalculateHalfBDL(RemoveSpaces(drd.Item(0)))
                                GraphRanges(1).Labels(Counter) = drd.Item(1)
                                ' Tags are set only in this branch; the Laboratory Standards
                                ' branch below fills labels but not tags.
                                GraphRanges(1).Tags(Counter) = drd.Item(2)
                            End If
                        End While
                        drd.Close()
                        cmd.Dispose()
                    End If
                End If

                If fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Standards" And fParse(ClickedNode.FullPath, 6, "\") <> "" Or fParse(ClickedNode.FullPath, 7, "\") = "Laboratory Standards" And fParse(ClickedNode.FullPath, 8, "\") <> "" Then

                    ' In the shallow shape, field 6 is the standard's sample number and field 7
                    ' the measurement; results come straight from AssayResults with no control
                    ' join and no Type filter.
                    If fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Standards" And fParse(ClickedNode.FullPath, 6, "\") <> "" Then ' Single Sample Values
                        IsControl = False
                        SQLQuery = "SELECT AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & ",AssayResults.Batch FROM  AssayResults  WHERE AssayResults." & fPar(ProjectFieldName) & "='" & Replace(CurrentProject, "'", "''") & "' AND AssayResults." & fPar(SampleNumberFieldName) & " =" & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & " AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL ORDER BY AssayResults.Batch,AssayResults." & fPar(SampleNumberFieldName) & ";"
                    End If
                    ' In the deep shape, field 8 is the sample number and field 9 the measurement;
                    ' field 6 is not used in this query, only in the title.
                    If fParse(ClickedNode.FullPath, 7, "\") = "Laboratory Standards" And fParse(ClickedNode.FullPath, 8, "\") <> "" Then ' Single Sample Values
                        IsControl = True
                        SQLQuery = "SELECT AssayResults." & fPar(fParse(ClickedNode.FullPath, 9, "\")) & ",AssayResults.Batch FROM  AssayResults  WHERE AssayResults." & fPar(ProjectFieldName) & "='" & Replace(CurrentProject, "'", "''") & "' AND AssayResults." & fPar(SampleNumberFieldName) & " =" & NumberString(fParse(ClickedNode.FullPath, 8, "\")) & " AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 9, "\")) & " IS NOT NULL ORDER BY AssayResults.Batch,AssayResults." & fPar(SampleNumberFieldName) & ";"
                    End If

                    Debug.Print(SQLQuery)
                    cmd = cn1.Connection.CreateCommand
                    cmd.CommandText = SQLQuery
                    drd = cmd.ExecuteReader()

                    If drd.HasRows = False Then
                        MsgBox("No data found")
                        Exit Sub
                    Else
                        While drd.Read()
                            ' This uses the same numeric filter and the same Counter as above, so
                            ' series 1 holds the points added by whichever branches ran.
                            If IsNumeric(CalculateHalfBDL(RemoveSpaces(drd.Item(0)))) Then
                                Counter = Counter + 1
                                ReDim Preserve GraphRanges(1).XValues(Counter)
                                ReDim Preserve GraphRanges(1).YValues(Counter)
                                ReDim Preserve GraphRanges(1).Labels(Counter)
                                GraphRanges(1).YValues(Counter) = CalculateHalfBDL(RemoveSpaces(drd.Item(0)))
                                GraphRanges(1).Labels(Counter) = drd.Item(1)
                            End If
                        End While
                        drd.Close()
                        cmd.Dispose()
                    End If
                End If

                ' A fresh command runs the Standards lookup, which happens whether or not either
                ' result branch matched.
                cmd = cn1.Connection.CreateCommand

                ' The four SD columns are queried only when CheckIfFieldExists finds "_+2SD" in
                ' Standards. In both forms the standard is matched by name (field 6 or 8) and
                ' measurement (field 7 or 9), the same fields the result query used.
                If CheckIfFieldExists("Standards", "_+2SD") = False Then
                    HasSD = False
                    If IsControl = False Then ' Calculate Standard Ranges
                        SQLQuery = "SELECT AcceptedValue,UpperLimit,LowerLimit from Standards WHERE Standardname = " & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & " AND Measurement = " & NumberString(fParse(ClickedNode.FullPath, 7, "\")) & ";"
                    End If
                    If IsControl = True Then ' Calculate Standard Ranges
                        SQLQuery = "SELECT AcceptedValue,UpperLimit,LowerLimit from Standards WHERE Standardname = " & NumberString(fParse(ClickedNode.FullPath, 8, "\")) & " AND Measurement = " & NumberString(fParse(ClickedNode.FullPath, 9, "\")) & ";"
                    End If
                Else
                    HasSD = True
                    If IsControl = False Then ' Calculate Standard Ranges
                        SQLQuery = "SELECT AcceptedValue,UpperLimit,LowerLimit," & fPar("_+2SD") & "," & fPar("_-2SD") & "," & fPar("_+3SD") & "," & fPar("_-3SD") & " FROM Standards WHERE Standardname = " & NumberString(fParse(ClickedNode.FullPath, 6, "\")) & " AND Measurement = " & NumberString(fParse(ClickedNode.FullPath, 7, "\")) & ";"
                    End If
                    If IsControl = True Then ' Calculate Standard Ranges
                        SQLQuery = "SELECT AcceptedValue,UpperLimit,LowerLimit," & fPar("_+2SD") & "," & fPar("_-2SD") & "," & fPar("_+3SD") & "," & fPar("_-3SD") & " from Standards WHERE Standardname = " & NumberString(fParse(ClickedNode.FullPath, 8, "\")) & " AND Measurement = " & NumberString(fParse(ClickedNode.FullPath, 9, "\")) & ";"
                    End If
                End If

                Debug.Print(SQLQuery)
                cmd.CommandText = SQLQuery
                cmd.Connection = cn1.Connection
                ' Series 1 holds the measured results: red labelled points, named after the
                ' measurement column.
                If IsControl = False Then GraphRanges(1).Name = fParse(ClickedNode.FullPath, 7, "\") Else GraphRanges(1).Name = fParse(ClickedNode.FullPath, 9, "\")
                GraphRanges(1).DrawPoints = True
                GraphRanges(1).Colour = Red
                GraphRanges(1).LineWeight = 3

                GraphRanges(1).DrawLabels = True
                drd = cmd.ExecuteReader()


                ' Without a matching Standards row the reference lines are skipped. The graph then
                ' shows series 1 alone, with series 2 to 8 left as freshly created ranges.
                If drd.HasRows = False Then
                    GoTo ShowGraph
                Else
                    ' Only the first Standards row is read, and it supplies every reference value.
                    drd.Read()

                    ' Reference series are sized to Counter, giving one entry per result point, so
                    ' each draws as a flat line across the same batches.
                    For I = 2 To 8
                        ReDim Preserve GraphRanges(I).XValues(Counter)
                        ReDim Preserve GraphRanges(I).YValues(Counter)
                        ReDim Preserve GraphRanges(I).Labels(Counter)

                    Next
                    ' Limits and the accepted value are black and SD lines are blue. The accepted
                    ' value and ±2SD are solid, while the limits and ±3SD are dashed.
                    GraphRanges(2).Name = "Accepted Value"
                    GraphRanges(3).Name = "Upper Limit"
                    GraphRanges(4).Name = "Lower Limit"
                    GraphRanges(5).Name = "+2SD"
                    GraphRanges(6).Name = "-2SD"
                    GraphRanges(7).Name = "+3SD"
                    GraphRanges(8).Name = "-3SD"

                    GraphRanges(2).Colour = Black
                    GraphRanges(3).Colour = Black
                    GraphRanges(4).Colour = Black
                    GraphRanges(5).Colour = Blue
                    GraphRanges(6).Colour = Blue
                    GraphRanges(7).Colour = Blue
                    GraphRanges(8).Colour = Blue
                    GraphRanges(2).Dashstyle = System.Drawing.Drawing2D.DashStyle.Solid
                    GraphRanges(3).Dashstyle = System.Drawing.Drawing2D.DashStyle.Dash
                    GraphRanges(4).Dashstyle = System.Drawing.Drawing2D.DashStyle.Dash
                    GraphRanges(5).Dashstyle = System.Drawing.Drawing2D.DashStyle.Solid
                    GraphRanges(6).Dashstyle = System.Drawing.Drawing2D.DashStyle.Solid
                    GraphRanges(7).Dashstyle = System.Drawing.Drawing2D.DashStyle.Dash
                    GraphRanges(8).Dashstyle = System.Drawing.Drawing2D.DashStyle.Dash

                    GraphRanges(2).LineWeight = 3
                    GraphRanges(3).LineWeight = 3
                    GraphRanges(4).LineWeight = 3
                    GraphRanges(5).LineWeight = 2
                    GraphRanges(6).LineWeight = 2
                    GraphRanges(7).LineWeight = 2
                    GraphRanges(8).LineWeight = 2

                    ' With two or more result points the flat lines need no markers. A single
                    ' point cannot form a line, so markers are turned on to keep the reference
                    ' values visible.
                    If UBound(GraphRanges(1).YValues) > 1 Then
                        GraphRanges(2).DrawPoints = False
                        GraphRanges(3).DrawPoints = False
                        GraphRanges(4).DrawPoints = False
                        GraphRanges(5).DrawPoints = False
                        GraphRanges(6).DrawPoints = False
                        GraphRanges(7).DrawPoints = False
                        GraphRanges(8).DrawPoints = False
                    Else
                        GraphRanges(2).DrawPoints = True
                        GraphRanges(3).DrawPoints = True
                        GraphRanges(4).DrawPoints = True
                        GraphRanges(5).DrawPoints = True
                        GraphRanges(6).DrawPoints = True
                        GraphRanges(7).DrawPoints = True
                        GraphRanges(8).DrawPoints = True

                    End If

                    ' Each index from 1 to Counter gets the same Standards value, producing a
                    ' horizontal line. A null column instead calls Clear on that series on every
                    ' pass, and later steps use PointCount to tell whether a series kept any
                    ' points.
                    For I = 1 To Counter
                        If Not IsDBNull(drd(0)) Then GraphRanges(2).YValues(I) = drd(0) Else GraphRanges(2).Clear()
                        If Not IsDBNull(drd(1)) Then GraphRanges(3).YValues(I) = drd(1) Else GraphRanges(3).Clear()
                        If Not IsDBNull(drd(2)) Then GraphRanges(4).YValues(I) = drd(2) Else GraphRanges(4).Clear()

                        ' Columns 3 to 6 exist only in the SD form of the query, so they are read
                        ' only when HasSD is True. Otherwise series 5 to 8 keep the arrays sized
                        ' above, with nothing assigned to them here.
                        If HasSD = True Then
                            If Not IsDBNull(drd(3)) Then GraphRanges(5).YValues(I) = drd(3) Else GraphRanges(5).Clear()
                            If Not IsDBNull(drd(4)) Then GraphRanges(6).YValues(I) = drd(4) Else GraphRanges(6).Clear()
                            If Not IsDBNull(drd(5)) Then GraphRanges(7).YValues(I) = drd(5) Else GraphRanges(7).Clear()
                            If Not IsDBNull(drd(6)) Then GraphRanges(8).YValues(I) = drd(6) Else GraphRanges(8).Clear()

                        End If
                    Next
                    drd.Close()
                    cmd.Dispose()
                End If
            End Using
            ' When a limit equals an SD value at the first point, that SD label is appended to the
            ' limit's legend name. Example: Upper Limit 12.5 and +2SD 12.5 give "Upper
            ' Limit(+2SD)", and if +3SD is also 12.5 the name becomes "Upper Limit(+2SD)(+3SD)".
            ' This block runs only when a Standards row was found, because the GoTo jumps past it.
            If HasSD = True Then
                If GraphRanges(5).PointCount > 0 Then 'Has +2SD
                    If GraphRanges(3).YValues(1) = GraphRanges(5).YValues(1) Then
                        GraphRanges(3).Name = GraphRanges(3).Name & "(+2SD)"
                    End If
                End If
                If GraphRanges(6).PointCount > 0 Then
                    If GraphRanges(4).YValues(1) = GraphRanges(6).YValues(1) Then
                        GraphRanges(4).Name = GraphRanges(4).Name & "(-2SD)"
                    End If
                End If
                If GraphRanges(7).PointCount > 0 Then
                    If GraphRanges(3).YValues(1) = GraphRanges(7).YValues(1) Then
                        GraphRanges(3).Name = GraphRanges(3).Name & "(+3SD)"
                    End If
                End If

                If GraphRanges(8).PointCount > 0 Then
                    If GraphRanges(4).YValues(1) = GraphRanges(8).YValues(1) Then
                        GraphRanges(4).Name = GraphRanges(4).Name & "(-3SD)"
                    End If
                End If

            End If
' Reached both by normal flow and by the GoTo taken when no Standards row exists.
ShowGraph:
            ' The title joins the project, field 6 and the standard's name field, which is field 7
            ' here and field 8 in the deep shape, where field 6 is the batch. The Y axis takes the
            ' measurement field.
            If IsControl = False Then
                glf.Title = CurrentProject & " : " & fParse(ClickedNode.FullPath, 6, "\") & " - " & fParse(ClickedNode.FullPath, 7, "\") & " Standard Control Graph"
                glf.YAxisTitle = FPARSE(ClickedNode.FullPath, 7, "\")
            End If

            If IsControl = True Then
                glf.Title = CurrentProject & " : " & fParse(ClickedNode.FullPath, 6, "\") & " - " & fParse(ClickedNode.FullPath, 8, "\") & " Standard Control Graph"
                glf.YAxisTitle = FPARSE(ClickedNode.FullPath, 9, "\")
            End If
            ' The window receives the whole GraphRanges array, including the unset index 0, and
            ' Show opens it as a modeless MDI child.
            glf.GraphType = "Line"
            glf.GraphRanges = GraphRanges
            glf.XAxisTitle = "Batch"
            glf.GraphOptions = "Standard Control"
            glf.Show()

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub
End Class
