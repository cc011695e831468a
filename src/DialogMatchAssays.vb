''' <summary>
''' Gathers a project, a results table, an interval target table and a sample-number field, then
''' runs MatchResultsToSamples with those four values on OK.
''' </summary>
Public Class DialogMatchAssays

    Private Sub DialogMatchAssays_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddProjectsToCombo(cboProject, True, CurrentProject)
        AddTableNamesAsItems(cboResultsTable)
        AddIntervalTableNamesAsItems(cboTargetTable)
        ' Set before the sample-number field, because this raises TextChanged and fills that
        ' combo's list first.
        cboResultsTable.Text = "AssayResults"
        cboTargetTable.Text = SamplesTable
        cboSampleNumberField.Text = SampleNumberFieldName
    End Sub

    ''' <summary>
    ''' Reloads the field list from whichever table is now named, so the choices follow the results
    ''' table.
    ''' </summary>
    Private Sub cboResultsTable_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResultsTable.TextChanged
        AddFieldNamesAsItems(cboSampleNumberField, cboResultsTable.Text)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        WaitCursor()
        MatchResultsToSamples(cboProject.Text, cboResultsTable.Text, cboTargetTable.Text, cboSampleNumberField.Text)
        ArrowCursor()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
