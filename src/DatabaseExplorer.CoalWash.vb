' Menu and button handlers for the explorer form, mostly over project and borehole data. Most
' handlers open a dialog or hand off to routines kept elsewhere in the program. The largest
' handler writes a text summary of each row's other fields into a ConcatenatedFields column, keyed
' by project, borehole and depth-from. Other handlers normalise or composite fractions and save
' the compositing choices to the database definition ini file, or open grid windows for the tree
' node the user clicked. State is shared through globals such as CurrentProject, ClickedNode, the
' field-name settings and reused dialog instances.
Imports VelneBex.Globals
Imports VelneBex.ErrorHandling
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms

Partial Public Class DatabaseExplorer
	Inherits Form
	
	''' <summary>
	''' Fills ConcatenatedFields for every row of the chosen project. The rows are read in
	''' depth-from order. Each row's non-key, non-audit, non-empty values are joined as "name :
	''' value; ". The text is written back with an UPDATE that matches project, borehole and
	''' depth-from.
	''' </summary>
	Private Sub ConcatenateFieldsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcatenateFieldsToolStripMenuItem.Click
		Dim frmSelectTable As frmSelectTable
		Dim Count As Integer
		Dim SQLstring As String
		Dim UpdateSQL As String
		Dim TableName As String
		Dim ProjectName As String
		Dim i As Integer
		Dim Mycommand As Object
		Dim MyReader As Object
		Dim ConcatenatedFields As String
		Dim DepthFromValue As Double
		Dim Borehole As String
		Dim KeyIsNull As Boolean
		Dim DBConnection As MyDBConnection
		
		Try
			frmSelectTable = New frmSelectTable
			Windows.Forms.Cursor.Current = Cursors.WaitCursor
			frmSelectTable.TableNameOnly = True
			frmSelectTable.SelectProject = True
			frmSelectTable.Text = "Select the table and project to have fields concatenated"
			frmSelectTable.ShowDialog()
			TableName = frmSelectTable.TableName
			ProjectName = frmSelectTable.ProjectName
			' Closing the dialog without a choice leaves a name empty, so the handler stops before
			' the table's columns are changed.
			If ProjectName = "" Or TableName = "" Then Exit Sub
			' The column is added before the SELECT so that the UPDATE has a column to write to.
			' It also appears in SELECT *, but the name filter below keeps its old text out of the
			' new summary.
			Call AddField(TableName, "ConcatenatedFields", "VARCHAR", True, True, True)
			' Table and field names go through fPar, and quotes in the project name are doubled so
			' the name stays inside its string literal.
			SQLstring = "SELECT * FROM " & fPar(TableName) & " WHERE  " & fPar(TableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' ORDER BY " & fPar(TableName) & "." & fPar(DepthFromFieldName) & " "
			DBConnection = New MyDBConnection
			Using DBConnection.Connection
				
				Mycommand = DBConnection.Connection.CreateCommand
				Mycommand.CommandText = SQLstring
				MyReader = Mycommand.ExecuteReader()
				
				
				Do While MyReader.Read = True
					Count = Count + 1
					' Borehole and DepthFromValue are not reset here and may still hold the
					' previous row's values. KeyIsNull keeps the UPDATE from running when either
					' key is null in this row.
					ConcatenatedFields = ""
					KeyIsNull = False
					
					For i = 0 To MyReader.VisibleFieldCount - 1
						If MyReader.GetName(i).ToString = DepthFromFieldName Then
							If IsDBNull(MyReader(i)) Then
								KeyIsNull = True
							Else
								DepthFromValue = MyReader(i)
							End If
						End If
						If MyReader.GetName(i).ToString = BoreholeFieldName Then
							If IsDBNull(MyReader(i)) Then
								KeyIsNull = True
							Else
								Borehole = MyReader(i)
							End If
						End If
						' Keys, depth-to, the target column itself and the audit fields are left
						' out of the summary. Example: a row with Ash 12.3, Moisture null and CV
						' empty gives "Ash : 12.3; ".
						If MyReader.GetName(i).ToString <> "ConcatenatedFields" And MyReader.GetName(i).ToString <> DepthFromFieldName And MyReader.GetName(i).ToString <> DepthToFieldName And MyReader.GetName(i).ToString <> ProjectFieldName And MyReader.GetName(i).ToString <> BoreholeFieldName And MyReader.GetName(i).ToString <> "DateModified" And MyReader.GetName(i).ToString <> "ModifiedBy" And MyReader.GetName(i).ToString <> "AppendDate" Then
							If MyReader(i).GetType.ToString <> "DBNull" Then
								' A null value's ToString is an empty string, so nulls and empty
								' values are both skipped here.
								If MyReader(i).ToString <> "" Then
									
									ConcatenatedFields = ConcatenatedFields & MyReader.GetName(i).ToString & " : " & MyReader(i) & "; "
									
									
									' Progress shows when Count is a multiple of ten; for example,
									' 20 gives Int(2)*10 = 20. The check sits inside the field
									' loop, so it runs once for each value appended to that row.
									If Int(Count / 10) * 10 = Count Then Call HelpMessage("Processing : " & Count)
									
								End If
							End If
						End If
					Next
					
					
					UpdateSQL = "UPDATE " & fPar(TableName) & " SET ConcatenatedFields = '" & Replace(ConcatenatedFields, "'", "''") & "' WHERE "
					' The "R" format with the invariant culture writes the depth with a point
					' decimal separator in any locale, for example 10.5 and not "10,5". This keeps
					' the equality match working. Rows that share project, borehole and depth-from
					' all receive the text of whichever of them is processed last.
					UpdateSQL = UpdateSQL & fPar(TableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "' AND " & fPar(TableName) & "." & fPar(DepthFromFieldName) & " = " & DepthFromValue.ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ";"
					
					If Not KeyIsNull Then Call ExecuteSQL(UpdateSQL, False, False, Nothing, Nothing)
					
					
				Loop
				MyReader.Close()
				
			End Using
			' Reached only after every row is read and the reader is closed. An exception goes to
			' FormatError instead.
			Call HelpMessage("Done.")
			
		Catch ex As Exception
			Call FormatError(ex, "", False, 0)
		End Try
	End Sub
	
	''' <summary>
	''' Opens the composites dialog modally; the work happens inside that form.
	''' </summary>
	Private Sub CreateMaximumContentCompositesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		frmMaximiseComposites.ShowDialog()
	End Sub
	
	''' <summary>
	''' Runs the summary for the project already current, without a picker. The report it returns is
	''' not opened here, unlike the handler that uses the project dialog.
	''' </summary>
	Private Sub SummariseDataEntriesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If CurrentProject <> "" Then
			Call SummariseDataEntries(CurrentProject)
		Else
			MsgBox("No Current Project. Click a Project Name on the Treeview", vbInformation)
		End If
	End Sub
	
	Private Sub SectionsTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionsTableToolStripMenuItem.Click
		Call CreateSectionsTable()
	End Sub
	
	''' <summary>
	''' Each click creates a new non-modal GraphOptions window as an undocked child of the main MDI
	''' form.
	''' </summary>
	Private Sub GraphToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim frmGraphOptions As GraphOptions
		frmGraphOptions = New GraphOptions
		frmGraphOptions.MdiParent = frmVelneBex
		frmGraphOptions.Dock = DockStyle.None
		
		frmGraphOptions.Show()
	End Sub
	
	
	''' <summary>
	''' The picker is preset with the current project and accepts wildcards. Its result replaces the
	''' global CurrentProject. The report is opened only when SummariseDataEntries returns a
	''' non-empty string.
	''' </summary>
	Private Sub DataReToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataReToolStripMenuItem.Click
		Dim Report As String
		diaSelectProject.Project = CurrentProject
		diaSelectProject.WildCard = True
		diaSelectProject.ShowDialog()
		CurrentProject = diaSelectProject.Project
		If CurrentProject <> "" Then
			Report = SummariseDataEntries(CurrentProject)
			If Report <> "" Then Call OpenDocument(Report)
		End If
	End Sub
	
	Private Sub butFlagValidationErrors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFlagValidationErrors.Click
		Call FlagInvalidBoreholes()
	End Sub
	
	''' <summary>
	''' Confirmation is asked before the new name is checked. Cancelling the input box returns an
	''' empty string, and that value, like the untouched default text, is rejected after the OK. The
	''' tree is rebuilt so its nodes show the new name.
	''' </summary>
	Private Sub RenameProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameProjectToolStripMenuItem.Click
		Dim ProjectName As String
		Try
			' rename project
			ProjectName = InputBox("Enter the new name for project : '" & CurrentProject & "'", "Rename " & CurrentProject, "New Project Name")
			If MsgBox("Would you like to rename project : '" & CurrentProject & "' to '" & ProjectName & "'?", MsgBoxStyle.OkCancel, "Rename Project") = MsgBoxResult.Ok Then
				If ProjectName <> "" And ProjectName <> "New Project Name" Then
					Call RenameProject(CurrentProject, ProjectName)
					Call RefreshTreeView()
				End If
			End If
		Catch ex As Exception
			Call FormatError(ex, "", False, 0)
		End Try
	End Sub
	
	''' <summary>
	''' These MouseEnter handlers show the help topic for a menu item while the pointer is over it.
	''' </summary>
	Private Sub ValidateProjectToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidateProjectToolStripMenuItem.MouseEnter
		Call ShowHelpTopic("Validate Project")
	End Sub
	
	
	Private Sub RenameProjectToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameProjectToolStripMenuItem.MouseEnter
		Call ShowHelpTopic("Rename Project")
	End Sub
	
	Private Sub DeleteProjectToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteProjectToolStripMenuItem.MouseEnter
		Call ShowHelpTopic("Delete Project")
	End Sub
	
	''' <summary>
	''' Reads CurrentProject after the project dialog closes. Cancel or an empty project ends the
	''' handler before NormaliseFractions runs.
	''' </summary>
	Private Sub NormaliseProxFractionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormaliseProxFractionsToolStripMenuItem.Click
		Try
			diaSelectProject.ShowDialog()
			If diaSelectProject.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
				Exit Sub
			End If
			If CurrentProject = "" Then Exit Sub
			Call NormaliseFractions(CurrentProject)
			Call HelpMessage(CurrentProject & " : Results in table : NormalisedFractions")
			MsgBox(CurrentProject & " : Results in table : NormalisedFractions" & Chr(13))
		Catch ex As Exception
			Call FormatError(ex, "", False, 0)
		End Try
	End Sub
	
	''' <summary>
	''' The dialog is preset with the last saved composite table, field and current project.
	''' Normalising runs first, then compositing writes into CompositeFractions. The globals and ini
	''' entries are updated only after both succeed, so an exception leaves the earlier settings in
	''' place.
	''' </summary>
	Private Sub CompositeProxFractionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompositeProxFractionsToolStripMenuItem.Click
		Try
			frmSelectTable.TableName = CompositeTable
			frmSelectTable.FieldName = CompositeField
			frmSelectTable.SelectProject = True
			frmSelectTable.IntervalsOnly = True
			frmSelectTable.ProjectName = CurrentProject
			frmSelectTable.Title = "Select the intervals to composite over"
			frmSelectTable.TableNameOnly = False
			frmSelectTable.ShowDialog()
			If frmSelectTable.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
				Exit Sub
			End If
			CompTable = frmSelectTable.TableName
			CompField = frmSelectTable.FieldName
			If CurrentProject = "" Or CompTable = "" Or CompField = "" Then Exit Sub
			Call NormaliseFractions(CurrentProject)
			Call HelpMessage("Start Compositing.......")
			CompositeFractionsTable = "CompositeFractions"
			Call CompositeFractionsOverIntervals(CurrentProject, CompTable, CompField, LithTable, LithField, "CompositeZones")
			CompositeTable = CompTable
			CompositeField = CompField
			
			' Saves the choices in the Database section of the current definition file, so the
			' next run presets the dialog with them.
			With New IniFile(CurrentDBDefFile)
				.WriteString("Database", "CompositeTable", CompositeTable)
				.WriteString("Database", "CompositeField", CompositeField)
				.WriteString("Database", "CompositeFractionsTable", CompositeFractionsTable)
				
			End With
		Catch ex As Exception
			
			Call FormatError(ex, "", False, 0)
			
		End Try
		
	End Sub
	
	Private Sub DefaultProximateNamalysisTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultProximateNamalysisTableToolStripMenuItem.Click
		Call CreateWashDefaultsTable()
	End Sub
	
	Private Sub CalculateWashProductsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateWashProductsToolStripMenuItem.Click
		WashSelectDialog.ShowDialog()
	End Sub
	
	''' <summary>
	''' Opens a grid for the clicked tree node, choosing the source by parts of the node's path
	''' split on "\". Part 4 must be "Boreholes" and part 7 must be non-empty. Part 6 selects the
	''' group, part 5 is matched as the borehole and part 7 as the sample or composite value. The
	''' WHERE clause filters on CurrentProject, while the window's Project comes from part 3.
	''' </summary>
	Private Sub DatasheetToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatasheetToolStripMenuItem2.Click
		Dim SQLstring As String
		Dim frmDataentrySheet As frmDataGrid
		Try
			' Raw samples open from AnalysisTable in data-capture mode, so the grid can be edited.
			If fParse(ClickedNode.FullPath, 6, "\") = "Samples" And fParse(ClickedNode.FullPath, 4, "\") = "Boreholes" And fParse(ClickedNode.FullPath, 7, "\") <> "" Then
				SQLstring = "SELECT * FROM " & fPar(AnalysisTable) & " WHERE " & _
								fPar(AnalysisTable) & "." & fPar(ProjectFieldName) & _
								" = '" & Replace(CurrentProject, "'", "''") & "'  AND " & _
								fPar(AnalysisTable) & "." & fPar(BoreholeFieldName) & "='" & Replace(fParse(ClickedNode.FullPath, 5, "\"), "'", "''") & "' " & _
								"AND " & fPar(AnalysisTable) & "." & fPar(SampleNumberFieldName) & _
								"='" & Replace(fParse(ClickedNode.FullPath, 7, "\"), "'", "''") & "';"
				
				frmDataentrySheet = New frmDataGrid
				frmDataentrySheet.MdiParent = frmVelneBex
				frmDataentrySheet.SQLstring = SQLstring
				
				frmDataentrySheet.Text = fParse(ClickedNode.FullPath, 3, "\") & " " & fParse(ClickedNode.FullPath, 5, "\") & " " & fParse(ClickedNode.FullPath, 7, "\")
				
				frmDataentrySheet.DataCaptureMode = True
				frmDataentrySheet.Project = fParse(ClickedNode.FullPath, 3, "\")
				frmDataentrySheet.BaseTable = fParse(ClickedNode.FullPath, 5, "\")
				
				frmDataentrySheet.Show()
				
			End If
			' Normalised samples use the NormalisedFractions table with the same filters, also in
			' data-capture mode.
			If fParse(ClickedNode.FullPath, 6, "\") = "Normalised Samples" And fParse(ClickedNode.FullPath, 4, "\") = "Boreholes" And fParse(ClickedNode.FullPath, 7, "\") <> "" Then
				SQLstring = "SELECT * FROM " & fPar("NormalisedFractions") & " WHERE " & _
								fPar("NormalisedFractions") & "." & fPar(ProjectFieldName) & _
								" = '" & Replace(CurrentProject, "'", "''") & "'  AND " & _
								fPar("NormalisedFractions") & "." & fPar(BoreholeFieldName) & "='" & Replace(fParse(ClickedNode.FullPath, 5, "\"), "'", "''") & "' " & _
								"AND " & fPar("NormalisedFractions") & "." & fPar(SampleNumberFieldName) & _
								"='" & Replace(fParse(ClickedNode.FullPath, 7, "\"), "'", "''") & "';"
				Debug.Print(SQLstring)
				frmDataentrySheet = New frmDataGrid
				frmDataentrySheet.MdiParent = frmVelneBex
				
				frmDataentrySheet.SQLstring = SQLstring
				frmDataentrySheet.Text = fParse(ClickedNode.FullPath, 3, "\") & " " & fParse(ClickedNode.FullPath, 5, "\") & " " & fParse(ClickedNode.FullPath, 7, "\")
				
				frmDataentrySheet.DataCaptureMode = True
				frmDataentrySheet.Project = fParse(ClickedNode.FullPath, 3, "\")
				frmDataentrySheet.BaseTable = fParse(ClickedNode.FullPath, 5, "\")
				
				frmDataentrySheet.Show()
				
			End If
			' Composites are filtered on the saved CompositeField instead of sample number and
			' open view-only.
			If fParse(ClickedNode.FullPath, 6, "\") = "Composites" And fParse(ClickedNode.FullPath, 4, "\") = "Boreholes" And fParse(ClickedNode.FullPath, 7, "\") <> "" Then
				SQLstring = "SELECT * FROM " & fPar(CompositeFractionsTable) & " WHERE " & _
								fPar(CompositeFractionsTable) & "." & fPar(ProjectFieldName) & " = '" & Replace(CurrentProject, "'", "''") & "'  " & _
								"AND " & fPar(CompositeFractionsTable) & "." & fPar(BoreholeFieldName) & "='" & Replace(fParse(ClickedNode.FullPath, 5, "\"), "'", "''") & "' " & _
								"AND " & fPar(CompositeFractionsTable) & "." & fPar(CompositeField) & "='" & Replace(fParse(ClickedNode.FullPath, 7, "\"), "'", "''") & "';"
				
				
				frmDataentrySheet = New frmDataGrid
				frmDataentrySheet.MdiParent = frmVelneBex
				
				frmDataentrySheet.SQLstring = SQLstring
				frmDataentrySheet.Text = fParse(ClickedNode.FullPath, 3, "\") & " " & fParse(ClickedNode.FullPath, 5, "\") & " " & fParse(ClickedNode.FullPath, 7, "\")
				
				frmDataentrySheet.DataCaptureMode = False
				frmDataentrySheet.ViewOnly = True
				frmDataentrySheet.Project = fParse(ClickedNode.FullPath, 3, "\")
				frmDataentrySheet.BaseTable = fParse(ClickedNode.FullPath, 5, "\")
				
				frmDataentrySheet.Show()
				
			End If
		Catch ex As Exception
			' Any error in building the query or opening the grid is reported through FormatError,
			' and no window is shown.
			Call FormatError(ex, "", False, 0)
		End Try
	End Sub
End Class
