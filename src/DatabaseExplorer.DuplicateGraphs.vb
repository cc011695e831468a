' Handles three context-menu actions on a duplicates node of the explorer tree: a datasheet of
' paired assay values, a Half Absolute Relative Difference (HARD) percentile graph, and an
' original-versus-duplicate XY scatter. Each handler reads fParse of ClickedNode.FullPath at
' positions 5 to 7 to learn the duplicate kind, the duplicate type and the assay column. It then
' builds a self-join SQL string over AssayResults, adding SubmittedDuplicates for submitted pairs,
' limited to CurrentProject. The datasheet handler passes that string to ShowDatasheet, while the
' graph handlers read it through MyDBConnection, convert values with RemoveSpaces and
' CalculateHalfBDL, and fill a GraphRange shown in a new frmGraph child of frmVelneBex. The column
' indices each graph handler uses must match the SELECT order of its own query.
Imports velneBex.GeneralFunctions

Partial Public Class DatabaseExplorer
    Inherits System.Windows.Forms.Form


#Region "Grouped Duplicates"
#Region "Datasheets"
    ''' <summary>
    ''' Position 5 of the path picks the query shape. For submitted duplicates, position 6 is the
    ''' duplicate type and position 7 the assay column; for laboratory duplicates, position 6 is the
    ''' column. A path matching neither kind builds nothing and opens no datasheet.
    ''' </summary>
    Private Sub DataSheetToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles DataSheetToolStripMenuItem1.Click
        Dim sSQLPairs As String = ""
        If fParse(ClickedNode.FullPath, 5, "\") = "Submitted Duplicates" Then
            ' Joins AssayResults twice: AssayResults on the duplicate sample number and
            ' AssayResults_1 on the original, both within the same project, so each row pairs a
            ' duplicate's value with its original's. Apostrophes in the project name and duplicate
            ' type are doubled so they stay inside the SQL literals.
            sSQLPairs = "SELECT SubmittedDuplicates.DuplicateType,AssayResults." & fPar(SampleNumberFieldName) & ", AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & ", AssayResults_1." & fPar(SampleNumberFieldName) & ", AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " FROM (SubmittedDuplicates INNER JOIN AssayResults AS AssayResults_1 ON (SubmittedDuplicates.Original_" & SampleNumberFieldName & "=AssayResults_1." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults_1." & fPar(ProjectFieldName) & ")) INNER JOIN AssayResults ON (SubmittedDuplicates.Duplicate_" & SampleNumberFieldName & "=AssayResults." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults." & fPar(ProjectFieldName) & ") WHERE (((SubmittedDuplicates." & fPar(ProjectFieldName) & ")='" & Replace(CurrentProject, "'", "''") & "')) AND AssayResults.type = '" & "RESULT1" & "' AND AssayResults_1.type = '" & "RESULT1" & "' AND SubmittedDuplicates.DuplicateType = '" & Replace(fParse(ClickedNode.FullPath, 6, "\"), "'", "''") & "' ;"
            Debug.Print(sSQLPairs)
            ShowDatasheet(sSQLPairs, fParse(ClickedNode.FullPath, 6, "\") & " - " & fParse(ClickedNode.FullPath, 7, "\"), True)
        End If
        If fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Duplicates" Then
            ' Laboratory pairs come from one sample number that appears both as a Result1 row and
            ' as a DUPLICATE1 row in the same project; SubmittedDuplicates is not involved.
            sSQLPairs = "SELECT AssayResults." & fPar(SampleNumberFieldName) & ", AssayResults." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & ", AssayResults_1." & fPar(SampleNumberFieldName) & ", AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " FROM AssayResults AS AssayResults_1 INNER JOIN AssayResults ON (AssayResults_1." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & ") AND (AssayResults_1." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & ") WHERE (((AssayResults.Type)='" & "Result1" & "') AND ((AssayResults_1.Type)='" & "DUPLICATE1" & "')) AND (AssayResults." & fPar(ProjectFieldName) & " ='" & Replace(CurrentProject, "'", "''") & "');"
            Debug.Print(sSQLPairs)
            ShowDatasheet(sSQLPairs, "Laboratory Duplicates - " & fParse(ClickedNode.FullPath, 6, "\"), True)

        End If
    End Sub
#End Region
    ''' <summary>
    ''' Computes |x1-x2|/(x1+x2) for each kept pair, sorts these ratios and plots them as
    ''' percentages against percentile rank, so the curve shows what share of pairs falls under a
    ''' given relative difference.
    ''' </summary>
    Private Sub HARDGraphToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HARDGraphToolStripMenuItem.Click
        Try

            Dim iMinXvalue As Double = 0
            Dim iMaxXvalue As Double = 1.0E+30
            ' The defaults of 0 and 1E+30 leave the data unfiltered. The InputBox string is
            ' converted to Double implicitly, so non-numeric input throws and is handled in the
            ' Catch block.
            iMinXvalue = InputBox("Minimum value to graph" & vbCr & "Pairs with BOTH values BELOW this threshold will not be included.", "Filter Data", iMinXvalue.ToString)
            iMaxXvalue = InputBox("Maximum value to graph" & vbCr & "Pairs with BOTH values ABOVE this threshold will not be included.", "Filter Data", iMaxXvalue.ToString)

            ' Only Ranges(1) is filled; element 0 of the array stays Nothing.
            Dim Ranges(1) As Globals.GraphRange : Ranges(1) = New GraphRange
            Dim XVals(), YVals(), HardVals() As Double
            Dim j As Integer
            Dim frmG As New frmGraph
            Dim i As Integer = 0
            frmG.MdiParent = frmVelneBex

            Dim sSQLPairs As String = ""
            Dim iColOne As Integer
            Dim iColTwo As Integer
            If fParse(ClickedNode.FullPath, 5, "\") = "Submitted Duplicates" Then
                ' Columns 2 and 4 hold the duplicate and original values of the chosen column.
                ' Rows with null or '-' values are dropped here, and any remaining non-numeric
                ' values are dropped in the read loop.
                sSQLPairs = "SELECT SubmittedDuplicates.DuplicateType,AssayResults." & fPar(SampleNumberFieldName) & ", AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & ", AssayResults_1." & fPar(SampleNumberFieldName) & ", AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " FROM (SubmittedDuplicates INNER JOIN AssayResults AS AssayResults_1 ON (SubmittedDuplicates.Original_" & SampleNumberFieldName & "=AssayResults_1." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults_1." & fPar(ProjectFieldName) & ")) INNER JOIN AssayResults ON (SubmittedDuplicates.Duplicate_" & SampleNumberFieldName & "=AssayResults." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults." & fPar(ProjectFieldName) & ") WHERE (((SubmittedDuplicates." & fPar(ProjectFieldName) & ")='" & Replace(CurrentProject, "'", "''") & "')) AND AssayResults.type = '" & "RESULT1" & "' AND AssayResults_1.type = '" & "RESULT1" & "' AND SubmittedDuplicates.DuplicateType = '" & Replace(fParse(ClickedNode.FullPath, 6, "\"), "'", "''") & "' AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " <> '-' AND AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL AND AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " <> '-';"
                Debug.Print(sSQLPairs)
                iColOne = 2
                iColTwo = 4
                Ranges(1).Name = fParse(ClickedNode.FullPath, 7, "\")
                frmG.Title = "Submitted Duplicates Half Absolute Relative Difference - " & fParse(ClickedNode.FullPath, 6, "\") & " - " & fParse(ClickedNode.FullPath, 7, "\")
            End If
            If fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Duplicates" Then
                sSQLPairs = "SELECT AssayResults." & fPar(SampleNumberFieldName) & ", AssayResults." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & ", AssayResults_1." & fPar(SampleNumberFieldName) & ", AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " FROM AssayResults AS AssayResults_1 INNER JOIN AssayResults ON (AssayResults_1." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & ") AND (AssayResults_1." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & ") WHERE (((AssayResults.Type)='" & "Result1" & "') AND ((AssayResults_1.Type)='" & "DUPLICATE1" & "')) AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " IS NOT NULL AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " <> '-' AND AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " IS NOT NULL AND AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " <> '-' AND (AssayResults." & fPar(ProjectFieldName) & " ='" & Replace(CurrentProject, "'", "''") & "');"
                iColOne = 1
                iColTwo = 3
                Ranges(1).Name = fParse(ClickedNode.FullPath, 6, "\")
                frmG.Title = "Laboratory Duplicates Half Absolute Relative Difference - " & fParse(ClickedNode.FullPath, 6, "\")
            End If
            ' The 1E+29 test sits below the 1E+30 default, so only a lowered maximum is added to
            ' the title.
            If iMinXvalue > 0 Then frmG.Title = frmG.Title & " > " & iMinXvalue
            If iMaxXvalue < 1.0E+29 Then frmG.Title = frmG.Title & " < " & iMaxXvalue

            Dim mDBConnection As New MyDBConnection
            Using mDBConnection.Connection
                Dim Command = mDBConnection.Connection.CreateCommand
                Command.CommandText = sSQLPairs
                Dim reader = Command.ExecuteReader
                ' Leaving the Sub inside Using still disposes the connection, but no graph is
                ' shown when the query returns no rows.
                If reader.HasRows = False Then Exit Sub
                Do While reader.Read = True
                    If IsNumeric(CalculateHalfBDL(RemoveSpaces(reader(iColOne)))) And IsNumeric(CalculateHalfBDL(RemoveSpaces(reader(iColTwo)))) Then
                        ' A pair is kept when at least one value reaches the minimum and at least
                        ' one value is within the maximum. For example, with a minimum of 1, the
                        ' pair 0.5 and 2 is kept because 2 ≥ 1, while 0.5 and 0.8 is dropped.
                        If (CalculateHalfBDL(RemoveSpaces(reader(iColOne))) >= iMinXvalue Or CalculateHalfBDL(RemoveSpaces(reader(iColTwo))) >= iMinXvalue) Then
                            If (CalculateHalfBDL(RemoveSpaces(reader(iColOne))) <= iMaxXvalue Or CalculateHalfBDL(RemoveSpaces(reader(iColTwo))) <= iMaxXvalue) Then
                                i = i + 1
                                ' The three arrays grow by one for each kept pair and are filled
                                ' from index 1, leaving index 0 at its default of 0.
                                ReDim Preserve XVals(i) : ReDim Preserve YVals(i) : ReDim Preserve HardVals(i)
                                XVals(i) = CalculateHalfBDL(RemoveSpaces(reader(iColOne)))
                                YVals(i) = CalculateHalfBDL(RemoveSpaces(reader(iColTwo)))
                                ' The 1E-50 term avoids division by zero when both values are 0,
                                ' giving a ratio of 0 for that pair. For example, 3 and 1 give 2/4
                                ' = 0.5, which is plotted later as 50.
                                HardVals(i) = Math.Abs(XVals(i) - YVals(i)) / (XVals(i) + YVals(i) + 1.0E-50)
                            End If
                        End If
                    End If

                Loop
                reader.Close()
                Command.Dispose()
                ' Sorting ascending puts the ratios in rank order. Because the unused slot 0 holds
                ' 0 and no ratio is negative, the i real ratios still end up in indices 1 to i.
                Array.Sort(HardVals)
            End Using
            ReDim Ranges(1).XValues(i) : ReDim Ranges(1).YValues(i)
            Ranges(1).DrawPoints = True : Ranges(1).DrawLine = True : Ranges(1).LineWeight = 3 : Ranges(1).Colour = Color.Red
            Ranges(1).XMin = 0 : Ranges(1).XMax = 100 : Ranges(1).YMin = 0 : Ranges(1).YMax = 100
            frmG.XAxisTitle = "Percentile Rank" : frmG.YAxisTitle = "|x1-x2|/(x1+x2) %" : frmG.GraphType = "XY"
            ' X is the rank as a percent of the count, so with i = 4 the points sit at 25, 50, 75
            ' and 100. Y is the ratio times 100.
            For j = 1 To i
                Ranges(1).XValues(j) = CDbl(j) / CDbl(i) * 100
                Ranges(1).YValues(j) = HardVals(j) * 100
            Next
            frmG.GraphRanges = Ranges
            frmG.Show()

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Plots each numeric pair as one point, with the original on X and the duplicate on Y. Unlike
    ''' the HARD graph there is no threshold prompt, and '-' values are removed only by the
    ''' IsNumeric check.
    ''' </summary>
    Private Sub XYGraphToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles XYGraphToolStripMenuItem.Click
        Try

            Dim Ranges(1) As Globals.GraphRange : Ranges(1) = New GraphRange
            Dim i As Integer = 0
            Dim frmG As New frmGraph

            frmG.MdiParent = frmVelneBex
            Dim sSQLPairs As String = ""
            Dim iColOne As Integer
            Dim iColTwo As Integer
            Dim iColLabel As Integer
            If fParse(ClickedNode.FullPath, 5, "\") = "Submitted Duplicates" Then
                sSQLPairs = "SELECT SubmittedDuplicates.DuplicateType,AssayResults." & fPar(SampleNumberFieldName) & ", AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & ", AssayResults_1." & fPar(fPar(SampleNumberFieldName)) & ", AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " FROM (SubmittedDuplicates INNER JOIN AssayResults AS AssayResults_1 ON (SubmittedDuplicates.Original_" & SampleNumberFieldName & "=AssayResults_1." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults_1." & fPar(ProjectFieldName) & ")) INNER JOIN AssayResults ON (SubmittedDuplicates.Duplicate_" & SampleNumberFieldName & "=AssayResults." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults." & fPar(ProjectFieldName) & ") WHERE (((SubmittedDuplicates." & fPar(ProjectFieldName) & ")='" & Replace(CurrentProject, "'", "''") & "')) AND AssayResults.type = '" & "RESULT1" & "' AND AssayResults_1.type = '" & "RESULT1" & "' AND SubmittedDuplicates.DuplicateType = '" & Replace(fParse(ClickedNode.FullPath, 6, "\"), "'", "''") & "' AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL AND AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL;"
                Debug.Print(sSQLPairs)
                ' In this query column 4 is the original value and column 2 the duplicate, so
                ' iColTwo feeds X and iColOne feeds Y. Column 3, the original sample number, goes
                ' into the label.
                iColOne = 2
                iColTwo = 4
                iColLabel = 3
                Ranges(1).Name = fParse(ClickedNode.FullPath, 7, "\")
                frmG.Title = "Submitted Duplicates XY Plot - " & fParse(ClickedNode.FullPath, 6, "\") & " - " & fParse(ClickedNode.FullPath, 7, "\")
            End If
            If fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Duplicates" Then
                sSQLPairs = "SELECT AssayResults." & fPar(SampleNumberFieldName) & ", AssayResults." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & ", AssayResults_1." & fPar(SampleNumberFieldName) & ", AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " FROM AssayResults AS AssayResults_1 INNER JOIN AssayResults ON (AssayResults_1." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & ") AND (AssayResults_1." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & ") WHERE (((AssayResults.Type)='" & "Result1" & "') AND ((AssayResults_1.Type)='" & "DUPLICATE1" & "')) AND AssayResults." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " IS NOT NULL AND AssayResults_1." & fPar(fParse(ClickedNode.FullPath, 6, "\")) & " IS NOT NULL AND (AssayResults." & fPar(ProjectFieldName) & " ='" & Replace(CurrentProject, "'", "''") & "');"
                ' Here column 1 is the Result1 value and column 3 the DUPLICATE1 value, so the
                ' Result1 value goes on X and the laboratory duplicate on Y.
                iColOne = 3
                iColTwo = 1
                iColLabel = 0
                Ranges(1).Name = fParse(ClickedNode.FullPath, 6, "\")
                frmG.Title = "Laboratory Duplicates XY Plot - " & fParse(ClickedNode.FullPath, 6, "\")
            End If
            Dim mDBConnection As New MyDBConnection
            Using mDBConnection.Connection
                Dim Command = mDBConnection.Connection.CreateCommand
                Command.CommandText = sSQLPairs
                Dim InnerReader = Command.ExecuteReader
                If InnerReader.HasRows = False Then Exit Sub
                Do While InnerReader.Read = True
                    If IsNumeric(CalculateHalfBDL(RemoveSpaces(InnerReader(iColOne)))) And IsNumeric(CalculateHalfBDL(RemoveSpaces(InnerReader(iColTwo)))) Then
                        i = i + 1
                        ' Labels, XValues and YValues grow together, so index i refers to the same
                        ' pair in each; index 0 stays unused.
                        ReDim Preserve Ranges(1).Labels(i)
                        ReDim Preserve Ranges(1).XValues(i) : ReDim Preserve Ranges(1).YValues(i)
                        ' Each label joins column 1 and the iColLabel column with a slash. The
                        ' labels are stored but not drawn, because DrawLabels is set to False
                        ' below.
                        Ranges(1).Labels(i) = ((InnerReader(1) & "/" & InnerReader(iColLabel)))
                        Ranges(1).XValues(i) = CalculateHalfBDL(RemoveSpaces(InnerReader(iColTwo)))
                        Ranges(1).YValues(i) = CalculateHalfBDL(RemoveSpaces(InnerReader(iColOne)))
                    End If

                Loop
                InnerReader.Close()
                Command.Dispose()
            End Using
            Ranges(1).DrawPoints = True : Ranges(1).DrawLine = False : Ranges(1).DrawLabels = False : Ranges(1).LineWeight = 3 : Ranges(1).Colour = Color.Red
            ' Only the minimums are pinned at 0; no maximum is set here, unlike the fixed 0 to 100
            ' axes of the HARD graph.
            Ranges(1).YMin = 0 : Ranges(1).XMin = 0
            frmG.XAxisTitle = "Original" : frmG.YAxisTitle = "Duplicate" : frmG.GraphType = "XY"
            frmG.GraphRanges = Ranges
            frmG.Show()

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub
#End Region

End Class
