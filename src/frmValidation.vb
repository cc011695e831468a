''' <summary>
''' Lets the user run data checks on one borehole, or on every borehole of a project or of all
''' projects, and shows any problems found. The caller sets Borehole and Project before the form is
''' shown. A "*" in Borehole means all boreholes, and a "*" in the project box means every project.
''' On Validate, the handler builds parallel 1-based lists of borehole and project names, clears
''' each borehole's old entries in the ValidationErrors table, runs the ticked checks and tracks the
''' combined result in the shared ErrorFlag. If any check fails, it opens a read-only grid over
''' ValidationErrors filtered to match the selection; otherwise it reports that no errors were
''' found.
''' </summary>
Public Class frmValidation
    ''' <summary>
    ''' Holds a borehole name or "*". The local array of the same name in cmdValidate_Click hides
    ''' this field, so that method reaches it as Me.Boreholes.
    ''' </summary>
    Private Boreholes As String
    Private Projects As String

    Public Property Borehole() As String
        Get
            Borehole = Boreholes
        End Get
        Set(ByVal Value As String)
            Boreholes = Value
            ' The "*" wildcard is kept as the stored value; only the label text changes to a
            ' readable phrase.
            If Boreholes = "*" Then
                lblBorehole.Text = "All boreholes"
            Else
                lblBorehole.Text = Value
            End If
        End Set
    End Property
    Public Property Project() As String
        Get
            Project = Projects
        End Get
        Set(ByVal Value As String)
            Projects = Value
            ' Pushes the value into the combo. cmdValidate_Click reads the project back from the
            ' combo, not from this field.
            cboProject.Text = Value

        End Set

    End Property
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmValidation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Loads the project list, then offers the table names as choices in the grid's first
        ' column.
        GeneralFunctions.AddProjectsToCombo(cboProject, True, CurrentProject)
        ' CType throws InvalidCastException if column 0 is not a combo box column.
        Dim dgvCombo As DataGridViewComboBoxColumn = CType(DataGridView1.Columns(0), DataGridViewComboBoxColumn)
        GeneralFunctions.AddTableNamesAsDataGridViewComboItems(dgvCombo)

    End Sub

    Private Sub cboProject_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProject.SelectedValueChanged
        ' Keeps the shared CurrentProject in step with the combo, so the error-grid title and
        ' filter later use the chosen project.
        CurrentProject = cboProject.Text
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click


        ' -----------------------------------------------------------------
        ' This subroutine validates any loaded data for selected boreholes
        ' -----------------------------------------------------------------


        Dim Depths As Boolean
        Dim Gaps As Boolean
        Dim MaxDepth As Boolean


        Dim i As Integer
        Dim SQL As String
        Dim Cmd As Object
        Dim RdrX As Object
        Dim Boreholes() As String
        Dim j As Integer
        Dim CurrentProjects() As String

        Dim frm As frmDataGrid

        WaitCursor()

        Try

            ' An empty project box stops the run early; the form stays open and the Finally block
            ' still restores the cursor.
            If cboProject.Text = "" Then
                MsgBox("Select a project...")
                Exit Sub
            Else

                ' Makes sure the error table exists before DeleteValidationErrors and the checks
                ' use it.
                If CheckIfTableExists("ValidationErrors") = False Then
                    CreateValidationTable(False)
                End If

                ' ErrorFlag starts True and each failing check sets it False, so it ends True only
                ' if every ticked check passed for every borehole.
                ErrorFlag = True
                Projects = cboProject.Text
                ' Me.Boreholes is the form field, while the unqualified Boreholes below is the
                ' local array. Both arrays are 1-based with element 0 unused, and j ends as the
                ' number of boreholes to check.
                If Me.Boreholes <> "*" Then

                    ReDim Boreholes(1)
                    ReDim CurrentProjects(1)
                    Boreholes(1) = Me.Boreholes
                    CurrentProjects(1) = Projects
                    j = 1

                Else
                    Dim MyConnection As New MyDBConnection

                    ReDim Boreholes(1)
                    ReDim CurrentProjects(1)

                    ' A specific project filters the query by project, while "*" reads every
                    ' borehole. Both queries sort by project and then borehole, and quotes in the
                    ' project name are doubled so they stay inside the SQL literal.
                    If cboProject.Text <> "*" Then
                        SQL = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " FROM " & fPar(BoreholeTableName) & "  Where  " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(Projects, "'", "''") & "' ORDER BY  " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " ;"
                    Else
                        SQL = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " FROM " & fPar(BoreholeTableName) & "  ORDER BY  " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " ;"

                    End If

                    Cmd = MyConnection.Connection.CreateCommand
                    Cmd.CommandText = SQL
                    RdrX = Cmd.ExecuteReader


                    ' Each row grows both arrays by one, so index j holds borehole j and its
                    ' project. For three rows j reaches 4 and is stepped back to 3. With no rows j
                    ' ends at 0 and the check loop is skipped.
                    j = 1
                    While RdrX.Read
                        ReDim Preserve Boreholes(j)
                        ReDim Preserve CurrentProjects(j)
                        Boreholes(j) = RdrX(0)
                        CurrentProjects(j) = RdrX(1)
                        j = j + 1
                    End While

                    j = j - 1
                    MyConnection.Dispose()
                    Cmd.dispose()

                End If

                'Do the validation proper

                frmVelneBex.StatusLable.Text = "Validating...."
                If j >= 1 Then
                    For i = 1 To j
                        HelpMessage("Validating Borehole : " & Boreholes(i))
                        Me.Text = "Validating Borehole : " & Boreholes(i)

                        ' Progress is shown as a percentage: with j = 3, i = 1 gives CInt(33.33) =
                        ' 33, and i = 3 gives 100.
                        frmVelneBex.ToolStripProgressBar1.Value = CInt(i / j * 100)
                        frmVelneBex.StatusLable.Text = "Validating Borehole : " & Boreholes(i)
                        ' Old errors for this borehole are removed first, so the error grid shows
                        ' only this run's results.
                        DeleteValidationErrors(CurrentProjects(i), Boreholes(i))

                        If chkOverlaps.CheckState = CheckState.Checked Then
                            Depths = ValidateBHDepths(CurrentProjects(i), Boreholes(i))
                            If Depths = False Then
                                ErrorFlag = False
                            End If
                        End If

                        If chkGaps.CheckState = CheckState.Checked Then
                            Gaps = CheckForGaps(CurrentProjects(i), Boreholes(i))
                            If Gaps = False Then
                                ErrorFlag = False
                            End If
                        End If

                        If chkMaxDepth.CheckState = CheckState.Checked Then
                            MaxDepth = CheckForMaxDepth(CurrentProjects(i), Boreholes(i))
                            If MaxDepth = False Then
                                ErrorFlag = False
                            End If
                        End If

                        If chkSurveys.CheckState = CheckState.Checked Then
                            ' Val turns the limit text into a number and gives 0 for text that
                            ' does not start with digits. This call's return value is not used for
                            ' ErrorFlag.
                            CheckExcessiveSurveyDeviation(CurrentProjects(i), Boreholes(i), Val(txtMaxDev.Text))
                        End If

                        If chkMissing.CheckState = CheckState.Checked Then
                            Dim X As Integer

                            ' Reads grid rows 0 through RowCount - 2, so the final grid row is not
                            ' read. Each table named in those rows is checked for missing records
                            ' for this borehole.
                            For X = 1 To DataGridView1.RowCount - 1
                                Dim TableName As String
                                TableName = DataGridView1.Item("Table", X - 1).Value
                                Dim MissingRecords As Boolean
                                MissingRecords = CheckForMissingRecords(CurrentProjects(i), Boreholes(i), TableName)
                                If MissingRecords = False Then
                                    ErrorFlag = False
                                End If


                            Next

                        End If
                    Next

                End If
                HelpMessage("Validation Complete.")

                frmVelneBex.ToolStripProgressBar1.Value = 0
                frmVelneBex.StatusLable.Text = ""


                Me.Text = "Validation"
                If ErrorFlag = True Then
                    MsgBox("Validation complete." & vbCr & "No errors found", MsgBoxStyle.Information, "Validation")
                Else


                    frm = New frmDataGrid

                    frm.MdiParent = frmVelneBex

                    ' The error grid's filter matches the selection: one borehole, one project, or
                    ' the whole table when the project is "*". The explorer tree is refreshed to
                    ' flag invalid boreholes only in the two project-wide cases.
                    If Me.Boreholes <> "*" Then
                        frm.Text = "Validation Errors : " & CurrentProject & " " & Boreholes(1)
                        frm.SQLstring = "SELECT * FROM ValidationErrors Where  ValidationErrors." & fPar(ProjectFieldName) & " = '" & Replace(CurrentProject, "'", "''") & "' AND ValidationErrors." & fPar(BoreholeFieldName) & " = '" & Replace(Boreholes(1), "'", "''") & "';"

                    Else
                        If cboProject.Text <> "*" Then
                            frm.Text = "Validation Errors : " & CurrentProject
                            frm.SQLstring = "SELECT * FROM ValidationErrors Where  ValidationErrors." & fPar(ProjectFieldName) & " = '" & Replace(CurrentProject, "'", "''") & "' ORDER BY  ValidationErrors." & fPar(BoreholeFieldName)
                            DatabaseExplorer.FlagInvalidBoreholes()
                            DatabaseExplorer.RefreshTreeView()
                        Else
                            frm.Text = "Validation Errors : " & CurrentProject
                            frm.SQLstring = "SELECT * FROM ValidationErrors " & " ORDER BY  ValidationErrors." & fPar(BoreholeFieldName)
                            DatabaseExplorer.FlagInvalidBoreholes()
                            DatabaseExplorer.RefreshTreeView()
                        End If


                    End If

                    ' The grid is opened read-only as a child of the main window, and DoEvents
                    ' lets it paint before this form closes.
                    frm.ViewOnly = True
                    frm.Show()
                    DatabaseExplorer.Refresh()
                    Application.DoEvents()
                End If

            End If

            ' Reached after a completed run whether or not errors were found; an exception skips
            ' it and leaves the form open.
            Me.Close()


        Catch ex As Exception
            ' Errors are passed to FormatError instead of propagating, and Finally then resets the
            ' cursor and the status text either way.
            FormatError(ex, " ", False, 0)
        Finally
            ArrowCursor()
            frmVelneBex.StatusLable.Text = "Ready"
        End Try
    End Sub
End Class
