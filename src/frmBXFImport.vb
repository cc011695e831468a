''' <summary>
''' Imports chosen tables from a BXF file into the database for one borehole. FilePath must be set
''' before the form loads, because it creates the reader that the Load handler uses to fill the
''' table grid and the borehole and project boxes. Each grid row holds a table name, an import tick,
''' an action and a preview cell. Import first backs up the current borehole to a .bxf file, then
''' passes each ticked row to ImportBxfTable, then closes the form and refreshes the database
''' explorer.
''' </summary>
Public Class frmBXFImport
    Private ExportBorehole As String
    Private ExportProject As String

    Private BXFFilePath As String
    Dim bxfFileReader As clsBXFFileReader

    Public Property FilePath() As String
        Get
            Return BXFFilePath
        End Get
        Set(ByVal value As String)

            BXFFilePath = value
            ' Ticking Import All here, before Load builds the grid, makes every table row start
            ' ticked.
            chkImportAll.Checked = True

            bxfFileReader = New clsBXFFileReader(BXFFilePath)

        End Set
    End Property
    Private Sub LoadControls()

        If ExportProject <> "" Then

            txProject.Text = ExportProject

        End If

        If ExportBorehole <> "" Then

            txBorehole.Text = ExportBorehole

        End If

        If BXFFilePath <> "" Then

            txFilePath.Text = BXFFilePath

        End If
    End Sub

    Private Sub ConfigureForm()
        Call AddTablesToDGV()

        ' The boxes start from the borehole and project found in the file; the user may edit them,
        ' and both backup and import use the edited text.
        txBorehole.Text = bxfFileReader.Borehole
        txProject.Text = bxfFileReader.Project
        txFilePath.Text = BXFFilePath

    End Sub

    Private Sub AddTablesToDGV()

        dgvTables.Rows.Clear()

        For Each bxfTable As String In bxfFileReader.bxfTables
            ' Each table starts ticked as the Import All box is, with Merge.
            dgvTables.Rows.Add(bxfTable, chkImportAll.Checked, "Merge")
        Next

    End Sub


    Private Sub frmBXFImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ConfigureForm()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub btImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImport.Click
        Dim tableName As String
        Dim tableAction As String

        ' For a borehole named BH1 this gives VGBackupsFolder\BH1.bxf.
        Dim taBorehole As String = VGBackupsFolder & "\" & ReplaceIllegalFilenameChars(txBorehole.Text) & ".bxf"


        HelpMessage("Backing up borehole " & txBorehole.Text & " to " & taBorehole)
        ' The backup is written before any table is imported, so the borehole's prior data is
        ' saved before it changes.
        ExportBXF(taBorehole, _
                  txProject.Text, _
                  txBorehole.Text, _
                  ReturnBoreholeTableArray(txBorehole.Text, txProject.Text), _
                  False)

        For Each Row As DataGridViewRow In dgvTables.Rows

            ' Columns by index are 0 for the table name, 1 for the import tick and 2 for the
            ' action.
            If dgvTables(1, Row.Index).Value = True Then
                tableName = dgvTables(0, Row.Index).Value
                tableAction = dgvTables(2, Row.Index).Value

                ImportBxfTable(bxfFileReader, tableName, tableAction)

            End If

        Next

        MsgBox("Complete import of " & txBorehole.Text)

        Me.Close()
        ' The explorer tree is refreshed and the imported borehole selected, so the new data is
        ' shown.
        DatabaseExplorer.Activate()
        DatabaseExplorer.RefreshTreeView()
        DatabaseExplorer.FindBorehole(txBorehole.Text, True)

    End Sub

    Private Sub chkImportAll_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImportAll.CheckStateChanged

        ' Unticking Import All clears every row's tick, not just the ones it set.
        If chkImportAll.Checked = True Then
            For Each Row As DataGridViewRow In dgvTables.Rows
                dgvTables(1, Row.Index).Value = True
            Next
        Else
            For Each Row As DataGridViewRow In dgvTables.Rows
                dgvTables(1, Row.Index).Value = False
            Next
        End If

    End Sub


    Private Sub dgvTables_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTables.CellContentClick

        Try
            'Preview Table 
            If e.ColumnIndex = 3 Then
                Dim frmBXFTablePreview As New frmBXFTablePreview

                frmBXFTablePreview.MdiParent = frmVelneBex
                frmBXFTablePreview.FilePath = BXFFilePath
                frmBXFTablePreview.BXFTable = dgvTables(0, e.RowIndex).Value
                frmBXFTablePreview.ConfigureForm()
                frmBXFTablePreview.Show()
            End If

        Catch ex As Exception

        End Try

    End Sub


    Private Sub dgvTables_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTables.CellEndEdit

        Debug.Print(dgvTables(0, e.RowIndex).Value)

        ' When the borehole table's action becomes Replace, every row is switched to Replace;
        ' setting it back to Merge leaves the other rows as they are.
        If dgvTables(0, e.RowIndex).Value = BoreholeTableName Then

            If dgvTables(2, e.RowIndex).Value = "Replace" Then

                For Each Row As DataGridViewRow In dgvTables.Rows

                    dgvTables(2, Row.Index).Value = "Replace"

                Next

            End If

        End If

    End Sub

End Class
