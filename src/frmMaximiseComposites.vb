Public Class frmMaximiseComposites

    Private Sub frmMaximiseComposites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddProjectsToCombo(cboProject, False, CurrentProject)
        AddIntervalTableNamesAsItems(cboCutoffTable)
        AddIntervalTableNamesAsItems(cboResultsTable)
        LoadFormEntries(Me)
        cboProject.Text = CurrentProject
    End Sub

    Private Sub cboCutoffTable_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCutoffTable.TextChanged
        AddFieldNamesAsItems(cboCutoffField, cboCutoffTable.Text)
    End Sub

    Private Sub cboResultsTable_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResultsTable.TextChanged
        AddFieldNamesAsItems(cboResultsField, cboResultsTable.Text)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SaveFormEntries(Me)
        ' The composite code is written into the results field, so that field must exist.
        If Not CheckIfFieldExists(cboResultsTable.Text, cboResultsField.Text) Then AddField(cboResultsTable.Text, cboResultsField.Text, "VARCHAR", True, True, True)
        WaitCursor()
        CreateMaximumValueComposites(cboCutoffTable.Text, cboCutoffField.Text, Val(txCutoff.Text), cboResultsTable.Text, cboResultsField.Text, txResultsCode.Text, cboProject.Text)
        ArrowCursor()
        HelpMessage("Done.")
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
