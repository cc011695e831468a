''' <summary>
''' Sets up and runs the creation of wash products for a project. Loading fills the project,
''' zone-field and two spec-field combos, restores the saved form entries, and then sets the project
''' to CurrentProject, overriding any restored one. The zone field falls back to CompositeField when
''' no entry was restored. OK saves the entries and shows the wait cursor. It then clears the
''' project from WashProducts, or creates the table, and calls CreateWashProducts. The first spec
''' value is converted with Val, while the second is passed as text.
''' </summary>
Public Class WashSelectDialog

    Private Sub WashSelectDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddProjectsToCombo(cboProject, False, CurrentProject)
        AddFieldNamesAsItems(cboZoneField, "CompositeZones")
        AddWashSpecFieldsToCombo(cboSpec1Field)
        AddWashSpecFieldsToCombo(cboSpec2Field)
        LoadFormEntries(Me)
        cboProject.Text = CurrentProject
        If cboZoneField.Text = "" Then cboZoneField.Text = CompositeField
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SaveFormEntries(Me)
        WaitCursor()
        ' WashProducts is keyed by project, borehole and depth, so a rerun first clears the
        ' project's earlier products.
        If CheckIfTableExists("WashProducts") Then
            DeleteProjectFromtable(cboProject.Text, "WashProducts")
        Else
            CreateWashResultsTable("WashProducts")
        End If
        CreateWashProducts(cboProject.Text, cboSpec1Field.Text, Val(txSpec1Value.Text), cboSpec2Field.Text, txSpec2Value.Text, cboZoneField.Text)
        ArrowCursor()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
