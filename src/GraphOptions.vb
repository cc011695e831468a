''' <summary>
''' Lets the user choose a project, borehole, table, X field, Y field and graph type, then reads
''' matching rows from the database and opens them as a graph in a new child window of frmVelneBex.
''' The five properties store preset selections in private fields, which the Load handler applies
''' after filling the combo boxes; any box still empty then takes its saved default. The OK handler
''' saves the current choices as defaults and builds a query filtered by project and borehole unless
''' "*" is chosen. It turns each row into a point, styles the range from the graph type and shows
''' the graph. Changing the project or table refills the borehole or field lists that depend on it.
''' </summary>
Public Class GraphOptions
    ''' <summary>
    ''' Backing fields for the properties below; they are only read in GraphOptions_Load, so presets
    ''' must be set before the form loads to have any effect.
    ''' </summary>
    Dim GraphProject As String
    Dim GraphBH As String
    Dim GraphTable As String
    Dim XField As String
    Dim YField As String
    Public Property Project() As String
        Get
            Project = GraphProject
        End Get
        Set(ByVal value As String)
            GraphProject = value
        End Set
    End Property
    Public Property Borehole() As String
        Get
            Borehole = GraphBH
        End Get
        Set(ByVal value As String)
            GraphBH = value
        End Set
    End Property
    Public Property Table() As String
        Get
            Table = GraphTable
        End Get
        Set(ByVal value As String)
            GraphTable = value
        End Set
    End Property
    Public Property XAxisField() As String
        Get
            XAxisField = XField
        End Get
        Set(ByVal value As String)
            XField = value
        End Set
    End Property
    Public Property YAxisField() As String
        Get
            YAxisField = YField
        End Get
        Set(ByVal value As String)
            YField = value
        End Set
    End Property
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim GraphRanges(1) As Globals.GraphRange
        Dim graph As frmGraph
        Dim SQl As String
        Dim FixedSQL As String
        Dim FixedSQLBore As String
        Dim SQLEnd As String = ""
        Dim d As Date

        graph = New frmGraph

        graph.MdiParent = frmVelneBex
        ' Defaults are saved before the selection is validated, so an incomplete selection is
        ' still remembered.
        SaveDefaults(Me, cboProject)
        SaveDefaults(Me, cboBorehole)
        SaveDefaults(Me, cboGraphType)
        SaveDefaults(Me, cboTable)
        SaveDefaults(Me, cboXField)
        SaveDefaults(Me, cboYField)

        Dim DBConnection As MyDBConnection = Nothing
        Try
            ' Only empty boxes are rejected here; "*" passes and means no filter for project or
            ' borehole.
            If cboProject.Text = "" Or cboBorehole.Text = "" Or cboTable.Text = "" Or cboXField.Text = "" Or cboYField.Text = "" Then
                MsgBox("Invalid selection", MsgBoxStyle.Critical, "Error ")
                Exit Sub
            End If

            ' Table and field names come from the combo text through fPar, while project and
            ' borehole values are passed as parameters; rows with a null in either selected column
            ' are excluded.
            SQl = "SELECT " + fPar(cboTable.Text) + "." + fPar(cboXField.Text) + "," + fPar(cboTable.Text) + "." + fPar(cboYField.Text) + " FROM " + fPar(cboTable.Text) + "  WHERE  " + fPar(cboTable.Text) + "." + fPar(cboXField.Text) + " IS NOT NULL AND " + fPar(cboTable.Text) + "." + fPar(cboYField.Text) + " IS NOT NULL "
            ' This condition must match the one that adds @Project, so that the placeholder and
            ' the parameter are always present or absent together; the same holds for @Borehole.
            If cboProject.Text <> "*" And cboProject.Text <> "" Then
                FixedSQL = " AND " + fPar(cboTable.Text) + "." + fPar(ProjectFieldName) + " = @Project "
            Else
                FixedSQL = ""
            End If

            If cboBorehole.Text <> "*" And cboBorehole.Text <> "" Then
                FixedSQLBore = " AND " + fPar(cboTable.Text) + "." + fPar(BoreholeFieldName) + " = @Borehole "
            Else
                FixedSQLBore = ""
            End If

            ' Rows are ordered by project and then by the X field when it is a depth or date
            ' field, e.g. X = DepthFromFieldName gives ORDER BY project, depth-from, so a line
            ' graph joins points in X order.
            SQLEnd = " ORDER BY " + fPar(ProjectFieldName) + ""

            If cboXField.Text = DepthFromFieldName Then SQLEnd = SQLEnd + "," + fPar(DepthFromFieldName) + ""
            If cboXField.Text = DepthToFieldName Then SQLEnd = SQLEnd + "," + fPar(DepthToFieldName) + ""
            If cboXField.Text = "Date" Then SQLEnd = SQLEnd + ",Date"
            SQl = SQl + FixedSQL + FixedSQLBore + SQLEnd + ";"

            Debug.Print(SQl)


            DBConnection = New MyDBConnection


            Dim sqlCmd = DBConnection.Connection.CreateCommand
            sqlCmd.CommandText = SQl
            If cboProject.Text <> "*" And cboProject.Text <> "" Then sqlCmd.Parameters.AddWithValue("@Project", cboProject.Text)
            If cboBorehole.Text <> "*" And cboBorehole.Text <> "" Then sqlCmd.Parameters.AddWithValue("@Borehole", cboBorehole.Text)
            Dim sqlReader = sqlCmd.ExecuteReader
            ' With no rows the code jumps to DoneReading, so no graph and no message appear;
            ' Finally still disposes the connection.
            If sqlReader.HasRows = False Then
                sqlReader.Close()
                sqlCmd.Dispose()
                GoTo DoneReading
            End If
            ' Only element 1 of the two-element array is filled; element 0 stays Nothing.
            GraphRanges(1) = New Globals.GraphRange

            While sqlReader.Read
                ' Each value has its spaces removed and then passes through CalculateHalfBDL; the
                ' row is plotted only when both results are numeric.
                If IsNumeric(CalculateHalfBDL(RemoveSpaces(sqlReader(0)))) And IsNumeric(CalculateHalfBDL(RemoveSpaces(sqlReader(1)))) Then
                    GraphRanges(1).Add(CalculateHalfBDL(RemoveSpaces(sqlReader(0))), CalculateHalfBDL(RemoveSpaces(sqlReader(1))))
                End If
                ' A date X value is plotted as its OLE Automation day number with the short date
                ' as the point label.
                If IsDate(sqlReader(0)) And IsNumeric(CalculateHalfBDL(RemoveSpaces(sqlReader(1)))) Then
                    d = New Date
                    d = sqlReader(0)
                    GraphRanges(1).Add(d.ToOADate(), CalculateHalfBDL(RemoveSpaces(sqlReader(1))), Format(sqlReader(0), "Short Date"))
                End If
            End While
            sqlReader.Close()
            sqlCmd.Dispose()
            sqlCmd.dispose()
            DBConnection.Dispose()
            ' Clearing the reference stops the Finally block from disposing the connection a
            ' second time.
            DBConnection = Nothing

            ' These are the styles for an unrecognised graph type; the Select Case below overrides
            ' them for the three known types.
            GraphRanges(1).DrawPoints = True
            GraphRanges(1).DrawLine = False
            GraphRanges(1).DrawLabels = False
            GraphRanges(1).LineWeight = 3
            GraphRanges(1).Colour = Color.Red
            GraphRanges(1).Name = cboYField.Text

            'Display the graph
            graph.XAxisTitle = cboXField.Text
            graph.YAxisTitle = cboYField.Text
            graph.Title = cboProject.Text & " : " & cboBorehole.Text & " : " & cboTable.Text

            graph.GraphRanges = GraphRanges

            ' "XY Graph" draws labelled points without a line; the two line types also join the
            ' points, and "Line Graph" uses the "Line" chart type.
            Select Case cboGraphType.Text
                Case "XY Graph"
                    graph.GraphType = "XY"
                    GraphRanges(1).DrawPoints = True
                    GraphRanges(1).DrawLine = False
                    GraphRanges(1).DrawLabels = True
                Case "XY Line Graph"
                    graph.GraphType = "XY"
                    GraphRanges(1).DrawPoints = True
                    GraphRanges(1).DrawLine = True
                    GraphRanges(1).DrawLabels = True
                Case "Line Graph"
                    graph.GraphType = "Line"
                    GraphRanges(1).DrawPoints = True
                    GraphRanges(1).DrawLine = True
                    GraphRanges(1).DrawLabels = True
            End Select

            graph.Show()
' Target of the empty-result jump; execution falls through to Finally.
DoneReading:
        Catch ex As Exception
            ' Any failure while building the query, reading or opening the graph is reported here,
            ' and no graph is shown.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ")
        Finally
            If DBConnection IsNot Nothing Then DBConnection.Dispose()
        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The order matters: the borehole list depends on the chosen project and the field lists
    ''' depend on the chosen table, so each is filled after its parent.
    ''' </summary>
    Private Sub GraphOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cboGraphType.Items.Clear()
        cboGraphType.Items.Add("XY Graph")
        cboGraphType.Items.Add("XY Line Graph")
        cboGraphType.Items.Add("Line Graph")
        'default project
        AddProjectsToCombo(cboProject, True, CurrentProject)

        ' A preset project takes priority over CurrentProject.
        If GraphProject = "" Then cboProject.Text = CurrentProject Else cboProject.Text = GraphProject

        If cboProject.Text <> "" Then
            AddBoreholesToCombo(cboBorehole, cboProject.Text, True)
        End If
        If GraphBH <> "" Then
            cboBorehole.Text = GraphBH
        End If


        AddTableNamesAsItems(cboTable)

        ' Setting the table text can also raise cboTable_TextChanged, which refills the same field
        ' lists.
        If GraphTable <> "" Then cboTable.Text = GraphTable


        If cboTable.Text <> "" Then
            AddFieldNamesAsItems(cboXField, cboTable.Text)
            AddFieldNamesAsItems(cboYField, cboTable.Text)
        End If
        If YField <> "" Then
            cboYField.Text = YField
        End If
        If XField <> "" Then
            cboXField.Text = XField
        End If
        ' Saved defaults apply only to boxes that are still empty after the presets, so presets
        ' always win.
        If cboProject.Text = "" Then LoadDefaults(Me, cboProject)
        If cboBorehole.Text = "" Then LoadDefaults(Me, cboBorehole)
        If cboGraphType.Text = "" Then LoadDefaults(Me, cboGraphType)
        If cboTable.Text = "" Then LoadDefaults(Me, cboTable)
        If cboXField.Text = "" Then LoadDefaults(Me, cboXField)
        If cboYField.Text = "" Then LoadDefaults(Me, cboYField)

    End Sub

    Private Sub cboGraphType_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGraphType.TextChanged
        Dim graphtype As String
        'show the additional graph options
        graphtype = Me.cboGraphType.Text

        ' Only "XY Graph" shows the extra options group; choosing another type does not hide it
        ' again.
        Select Case graphtype
            Case "XY Graph"
                Me.gbXYGraphOptions.Visible = True
        End Select
    End Sub
    'load all fields for table when selected
    Private Sub cboTable_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTable.TextChanged
        ' Runs on every text change, including partial typing, so the field lists always follow
        ' the current table text.
        AddFieldNamesAsItems(cboXField, cboTable.Text)
        AddFieldNamesAsItems(cboYField, cboTable.Text)
    End Sub

    Private Sub cboProject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProject.TextChanged
        ' The borehole list is rebuilt whenever the project text changes.
        AddBoreholesToCombo(cboBorehole, cboProject.Text, True)
    End Sub
End Class
