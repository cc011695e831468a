' Menu and tree handlers on the DatabaseExplorer form: a Q-Q plot of duplicate assays, the
' assay-matching dialog, help topics shown on hover, setup of the coal wash tables, and a list of
' boreholes with no rows in a chosen table. The Q-Q handler reads segments of the clicked node's
' path to pick a query and a field, loads the numeric pairs into one GraphRange, sorts each axis
' on its own and gives the range to a new graph child window. Exceptions in the click handlers are
' passed to FormatError.
Imports devDept.Eyeshot
Imports System.Math
Imports System.Drawing.Drawing2D
Imports devDept.Geometry
Imports devDept.Eyeshot.Translators
Imports Syncfusion.Windows.Forms.Grid
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports GemBox.Spreadsheet


Partial Public Class DatabaseExplorer
	Inherits Form

	Private Sub QQGraphToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QQGraphToolStripMenuItem.Click
		Try
			' Only element 1 is created and filled; element 0 of the array is left Nothing.
			Dim MyGraphRanges(1) As GraphRange
			MyGraphRanges(1) = New GraphRange

			Dim MyGraph As New frmGraph
			MyGraph.MdiParent = frmVelneBex
			Dim MySQL As String = ""
			Dim YValue As Integer
			Dim XValue As Integer
			Dim LabelValue As Integer

			'Need to define what Xaxis and Yaxis fields are to be used
			If GeneralFunctions.fParse(ClickedNode.FullPath, 5, "\") = "Submitted Duplicates" Then
				' Path segment 6 is the duplicate type and segment 7 the assay field. AssayResults
				' is joined through the Duplicate_ sample number and AssayResults_1 through the
				' Original_ one, and both must be RESULT1 rows with a non-null field.
				MySQL = "SELECT SubmittedDuplicates.DuplicateType,AssayResults." & fPar(SampleNumberFieldName) & ", AssayResults." & fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")) & ", AssayResults_1." & fPar(SampleNumberFieldName) & ", AssayResults_1." & fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")) & " " & _
										"FROM (SubmittedDuplicates INNER JOIN AssayResults AS AssayResults_1 ON (SubmittedDuplicates.Original_" & SampleNumberFieldName & "=AssayResults_1." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults_1." & fPar(ProjectFieldName) & ")) INNER JOIN AssayResults ON (SubmittedDuplicates.Duplicate_" & SampleNumberFieldName & "=AssayResults." & fPar(SampleNumberFieldName) & ") AND (SubmittedDuplicates." & fPar(ProjectFieldName) & "=AssayResults." & fPar(ProjectFieldName) & ") " & _
										"WHERE (((SubmittedDuplicates." & fPar(ProjectFieldName) & ")='" & Replace(CurrentProject, "'", "''") & "')) AND AssayResults.type = '" & "RESULT1" & "' AND AssayResults_1.type = '" & "RESULT1'" & _
										" AND SubmittedDuplicates.DuplicateType = '" & Replace(GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\"), "'", "''") & "' AND AssayResults." & fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL AND AssayResults_1." & fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")) & " IS NOT NULL;"

				Debug.Print(MySQL)
				' These ordinals follow the SELECT above. Column 2 is the duplicate's value and
				' column 4 the original's, which matches the Duplicate and Original axis titles.
				YValue = 2
				XValue = 4
				LabelValue = 3
				MyGraphRanges(1).Name = GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")

				MyGraph.Title = "Submitted Duplicates Q-Q Plot - " & GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\") & " - " & GeneralFunctions.fParse(ClickedNode.FullPath, 7, "\")
			End If

			If GeneralFunctions.fParse(ClickedNode.FullPath, 5, "\") = "Laboratory Duplicates" Then
				' Each Result1 row is paired with the DUPLICATE1 row that has the same sample
				' number and project. The assay field comes from path segment 6.
				MySQL = "SELECT AssayResults." & fPar(SampleNumberFieldName) & ", AssayResults." & fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\")) & ", AssayResults_1." & fPar(SampleNumberFieldName) & ", AssayResults_1." & fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\")) & " " & _
										"FROM AssayResults AS AssayResults_1 INNER JOIN AssayResults ON (AssayResults_1." & fPar(SampleNumberFieldName) & " = AssayResults." & fPar(SampleNumberFieldName) & ") AND (AssayResults_1." & fPar(ProjectFieldName) & " = AssayResults." & fPar(ProjectFieldName) & ") " & _
										"WHERE (((AssayResults.Type)='Result1') AND ((AssayResults_1.Type)='DUPLICATE1'))" & _
										" AND AssayResults." & fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\")) & " is not null AND AssayResults_1." & fPar(GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\")) & " IS NOT NULL AND (AssayResults." & fPar(ProjectFieldName) & " ='" & Replace(CurrentProject, "'", "''") & "');"

				' In this SELECT, column 3 is the DUPLICATE1 value and column 1 the Result1 value.
				YValue = 3
				XValue = 1
				LabelValue = 0
				MyGraphRanges(1).Name = GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\")

				MyGraph.Title = "Laboratory Duplicates Q-Q Plot - " & GeneralFunctions.fParse(ClickedNode.FullPath, 6, "\")
			End If


			Dim MyDBConnection As New MyDBConnection

			' The Using block disposes the connection on every way out, including the early Exit
			' Sub and any exception.
			Using MyDBConnection.Connection

				Dim SampleCommand As Object = MyDBConnection.Connection.CreateCommand
				SampleCommand.CommandText = MySQL
				Dim SampleReader = SampleCommand.ExecuteReader


				' With no rows the method returns and no graph window is shown.
				If SampleReader.HasRows = False Then
					Exit Sub
				End If
				Dim LabelCounter As Integer


				Do While SampleReader.Read
					' A row is kept only when both sides pass IsNumeric after RemoveSpaces and
					' CalculateHalfBDL, so a pair with one bad side is dropped as a whole.
					If IsNumeric(CalculateHalfBDL(GeneralFunctions.RemoveSpaces(SampleReader(YValue)))) = True And IsNumeric(CalculateHalfBDL(GeneralFunctions.RemoveSpaces(SampleReader(XValue)))) = True Then

						' The counter starts at 0 and is incremented before use, so data fill
						' indices 1 to n. After three kept rows each array has length 4, with
						' indices 1 to 3 filled.
						LabelCounter += 1


						' Each kept row grows the three arrays by one element, and Preserve keeps
						' the earlier entries.
						ReDim Preserve MyGraphRanges(1).Labels(LabelCounter)
						ReDim Preserve MyGraphRanges(1).XValues(LabelCounter)
						ReDim Preserve MyGraphRanges(1).YValues(LabelCounter)
						MyGraphRanges(1).Labels(LabelCounter) = ""
						MyGraphRanges(1).XValues(LabelCounter) = CalculateHalfBDL(GeneralFunctions.RemoveSpaces(SampleReader(XValue)))
						MyGraphRanges(1).YValues(LabelCounter) = CalculateHalfBDL(GeneralFunctions.RemoveSpaces(SampleReader(YValue)))
					End If
				Loop

				SampleReader.Close()
				SampleCommand.Dispose()

			End Using

			'sort by ascending x value
			System.Array.Sort(MyGraphRanges(1).XValues)
			' X and Y are sorted separately, which deliberately breaks the row pairing. The kth
			' smallest original is then plotted against the kth smallest duplicate, which is what
			' makes the chart a Q-Q plot rather than a scatter of pairs.
			System.Array.Sort(MyGraphRanges(1).YValues)
			' The chart draws points joined by a line with no labels, and both axes are pinned to
			' start at 0.
			MyGraphRanges(1).DrawPoints = True
			MyGraphRanges(1).DrawLine = True
			MyGraphRanges(1).DrawLabels = False

			MyGraphRanges(1).LineWeight = 3
			MyGraphRanges(1).Colour = Color.Red
			MyGraphRanges(1).YMin = 0
			MyGraphRanges(1).XMin = 0
			MyGraph.XAxisTitle = "Original"
			MyGraph.YAxisTitle = "Duplicate"
			MyGraph.GraphType = "XY"
			MyGraph.GraphRanges = MyGraphRanges
			MyGraph.Show()
		Catch ex As Exception
			FormatError(ex, "", False, 0)
		End Try
	End Sub

	Private Sub TreeView_NodeMouseHover(sender As Object, e As TreeNodeMouseHoverEventArgs) Handles TreeView.NodeMouseHover
	End Sub

	Private Sub MatchAssayResultsToSamplesToolStripMenuItem_Click(sender As Object, e As EventArgs)
		DialogMatchAssays.ShowDialog()
	End Sub

	''' <summary>
	''' This menu item and the one below open the same dialog modally.
	''' </summary>
	Private Sub MatchAssayResultsToSamplesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles MatchAssayResultsToSamplesToolStripMenuItem1.Click
		DialogMatchAssays.ShowDialog()
	End Sub

	Private Sub MatchAssayResultsToSamplesToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles MatchAssayResultsToSamplesToolStripMenuItem.Click
		DialogMatchAssays.ShowDialog()
	End Sub

	''' <summary>
	''' Hovering over a menu item shows the matching help topic.
	''' </summary>
	Private Sub FindSampleToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles FindSampleToolStripMenuItem.MouseEnter
		Call ShowHelpTopic("Find Sample")
	End Sub

	Private Sub MatchAssayResultsToSamplesToolStripMenuItem1_MouseEnter(sender As Object, e As EventArgs) Handles MatchAssayResultsToSamplesToolStripMenuItem1.MouseEnter
		Call ShowHelpTopic("Match Samples")
	End Sub

	Private Sub MatchAssayResultsToSamplesToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles MatchAssayResultsToSamplesToolStripMenuItem.MouseEnter
		Call ShowHelpTopic("Match Samples")
	End Sub

	''' <summary>
	''' The samples table must exist before AddField can add the sample number and RawRD columns to
	''' it. The analysis and wash-default tables are created after that.
	''' </summary>
	Private Sub CoalWashDataTablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CoalWashDataTablesToolStripMenuItem.Click
		Try
			If Not CheckIfTableExists(SamplesTable) Then
				CreateIntervalTable(SamplesTable)
			End If
			AddField(SamplesTable, SampleNumberFieldName, "VARCHAR", True, True, False)
			AddField(SamplesTable, "RawRD", "DOUBLE", True, True, True)

			CreateAnalysisTable()
			CreateWashDefaultsTable()
		Catch ex As Exception
			FormatError(ex, "", False, 0)
		End Try
	End Sub

	Private Sub NormaliseFractionsToolStripMenuItem_Click(sender As Object, e As EventArgs)
	End Sub

	Private Sub ListMissingEntriesInATableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListMissingEntriesInATableToolStripMenuItem.Click

		Try


			' These properties are set before ShowDialog so that the dialog can use them.
			' TableName is read after the dialog closes.
			frmSelectTable.TableNameOnly = True
			frmSelectTable.SelectProject = False
			frmSelectTable.Text = "Select the table to look for the missing entries in"
			frmSelectTable.ShowDialog()
			Dim MyTable As String = frmSelectTable.TableName
			' The LEFT JOIN keeps every borehole. Count over the chosen table's column counts only
			' non-null matches, so HAVING = 0 leaves just the boreholes with no row there. For
			' example, a borehole with three matching rows has a count of 3 and is excluded, while
			' one with no match joins to nulls, has a count of 0 and is listed.
			Dim MySQL = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & ", " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) &
				" FROM " & fPar(BoreholeTableName) & " LEFT JOIN " & fPar(MyTable) & " ON (" & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = " & fPar(MyTable) & "." & fPar(BoreholeFieldName) & ") AND (" & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = " & fPar(MyTable) & "." & fPar(ProjectFieldName) & ") GROUP BY " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & ", " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " HAVING (((Count(" & fPar(MyTable) & "." & fPar(BoreholeFieldName) & "))=0));"


			Dim MyDataGrid As New frmDataGrid()
			MyDataGrid.MdiParent = frmVelneBex
			MyDataGrid.SQLstring = MySQL
			' The query results open as a read-only MDI child grid.
			MyDataGrid.ViewOnly = True
			MyDataGrid.Show()

		Catch ex As Exception
			Call FormatError(ex, "", False, 0)
		End Try

	End Sub
End Class
