''' <summary>
''' Lets the user pick a project, a borehole and a set of database tables, then passes them to
''' ExportBXF to write a .bxf file. Callers can preset TableName, Project, Borehole and FilePath
''' before showing the form. On Load, LoadControls copies those presets into the controls and
''' AddTablesToDGV lists the eligible tables with a tick column. The combo TextChanged handlers keep
''' ExportProject and ExportBorehole in step with the screen, and btBrowse_Click sets BXFFilePath,
''' so the export button reads these fields rather than the controls.
''' </summary>
Public Class frmBXFExport

    ''' <summary>
    ''' When not empty, only this table's row is ticked after the grid is filled.
    ''' </summary>
    Private SingleTableName As String
    Public Property TableName() As String
        Get
            Return SingleTableName
        End Get
        Set(ByVal Value As String)
            SingleTableName = Value
        End Set
    End Property

    Private ExportBorehole As String
    Public Property Borehole() As String
        Get
            Return ExportBorehole
        End Get
        Set(ByVal Value As String)
            ExportBorehole = Value
        End Set
    End Property

    Private ExportProject As String
    Public Property Project() As String
        Get
            Return ExportProject
        End Get
        Set(ByVal Value As String)
            ExportProject = Value
        End Set
    End Property

    Private BXFFilePath As String
    Public Property FilePath() As String
        Get
            Return BXFFilePath
        End Get
        Set(ByVal Value As String)
            BXFFilePath = Value
        End Set
    End Property

    Private Sub LoadControls()
        GeneralFunctions.AddProjectsToCombo(cboProject, False, ExportProject)
        ' Setting the project text raises cboProject_TextChanged, which refills the borehole combo
        ' before the borehole preset on the next line is applied.
        If ExportProject <> "" Then cboProject.Text = ExportProject
        If ExportBorehole <> "" Then cboBorehole.Text = ExportBorehole
        If BXFFilePath <> "" Then txFilePath.Text = BXFFilePath
    End Sub

    Private Sub AddTablesToDGV()
        dgvTables.Rows.Clear()
        Dim row As DataRow
        For Each row In CurrentDatabaseTablesSchema.Rows
            ' In the schema rows, column 3 holds the table type and column 2 the name. Names
            ' starting with "tmp" and the ValidationErrors table are left out, and tables matching
            ' none of the five kinds below get no row.
            If row(3) = "TABLE" And Strings.Left(row(2), 3) <> "tmp" And row(2) <> "ValidationErrors" Then
                If row(2) = BoreholeTableName Then
                    dgvTables.Rows.Add(row(2), "Borehole Table", False)
                ElseIf row(2) = SurveyTableName Then
                    dgvTables.Rows.Add(row(2), "Survey Table", False)
                ElseIf IsIntervalTable(row(2)) Then
                    dgvTables.Rows.Add(row(2), "Interval Table", False)
                ElseIf IsPointdepthTable(row(2)) Then
                    dgvTables.Rows.Add(row(2), "Point Depth Table", False)
                ElseIf IsBHDataTable(row(2)) Then
                    dgvTables.Rows.Add(row(2), "Borehole Data Table", False)
                End If
            End If
        Next

        ' With a preset, every row is set explicitly, so only the matching name ends up ticked.
        ' Without one, each row keeps the False it was added with.
        If SingleTableName <> "" Then
            Dim dgvRow As DataGridViewRow
            For Each dgvRow In dgvTables.Rows
                If dgvTables.Item(0, dgvRow.Index).Value = SingleTableName Then
                    dgvTables.Item(2, dgvRow.Index).Value = True
                Else
                    dgvTables.Item(2, dgvRow.Index).Value = False
                End If
            Next
        End If
    End Sub

    Private Sub ConfigureForm()
        AddTablesToDGV()
    End Sub

    Private Sub cboProject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProject.TextChanged
        ' The borehole list is rebuilt on every change of the project text, whether typed or
        ' selected.
        GeneralFunctions.AddBoreholesToCombo(cboBorehole, cboProject.Text, False, ExportBorehole)
        ExportProject = cboProject.Text
    End Sub

    Private Sub cboBorehole_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBorehole.TextChanged
        ExportBorehole = cboBorehole.Text
    End Sub

    Private Sub frmBXFExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadControls()
        ConfigureForm()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub btBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBrowse.Click
        SaveFileDialog1.Title = "Export borehole to .bxf"
        SaveFileDialog1.Filter = "Borehole Exchange File (*.bxf)|*.bxf"
        SaveFileDialog1.ValidateNames = True
        ' The suggested name comes from CurrentBorehole, not from the borehole chosen on this
        ' form, with characters that are illegal in file names replaced.
        SaveFileDialog1.FileName = GeneralFunctions.ReplaceIllegalFilenameChars(CurrentBorehole) & ".bxf"
        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.DefaultExt = "*.bxf"
        Dim result As DialogResult = SaveFileDialog1.ShowDialog
        ' On cancel, BXFFilePath and the path box keep their earlier values.
        If result = Windows.Forms.DialogResult.Cancel Then Exit Sub

        BXFFilePath = SaveFileDialog1.FileName
        txFilePath.Text = SaveFileDialog1.FileName
    End Sub

    Private Sub butExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExport.Click

        Dim TablesToExport As New List(Of String)

        ' Only the two combo texts are checked here. The values actually exported come from
        ' ExportProject and ExportBorehole, which the TextChanged handlers keep equal to them.
        If cboProject.Text = "" Or cboBorehole.Text = "" Then
            MsgBox("Select a project and borehole to export.", MsgBoxStyle.Exclamation, "Export Borehole")
            Exit Sub
        End If
        Dim dgvRow As DataGridViewRow
        For Each dgvRow In dgvTables.Rows
            ' Column 2 holds the tick and column 0 the table name, so the names are collected in
            ' grid order.
            If dgvTables.Item(2, dgvRow.Index).Value = True Then
                TablesToExport.Add(dgvTables.Item(0, dgvRow.Index).Value)
            End If
        Next
        ExportBXF(BXFFilePath, ExportProject, ExportBorehole, TablesToExport, True)
        Me.Close()
    End Sub

    Private Sub chkExportAll_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExportAll.CheckStateChanged

        ' Ticking or unticking the box overwrites every row's choice, including one preset through
        ' TableName.
        If chkExportAll.Checked = True Then
            Dim dgvRow As DataGridViewRow
            For Each dgvRow In dgvTables.Rows
                dgvTables.Item(2, dgvRow.Index).Value = True
            Next
        Else
            Dim dgvRow As DataGridViewRow
            For Each dgvRow In dgvTables.Rows
                dgvTables.Item(2, dgvRow.Index).Value = False
            Next
        End If

    End Sub
End Class
