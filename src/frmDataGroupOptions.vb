Public Class frmDataGroupOptions

    Private Sub frmDataGroupOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddFieldNamesAsItems(cboField, BoreholeTableName)
        lbGroupFields.Items.Clear()
        For i = 1 To GroupFieldsCount
            lbGroupFields.Items.Add(GroupFields(i))
        Next
    End Sub

    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        If cboField.Text <> "" And Not lbGroupFields.Items.Contains(cboField.Text) Then lbGroupFields.Items.Add(cboField.Text)
    End Sub

    Private Sub butRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRemove.Click
        If lbGroupFields.SelectedIndex >= 0 Then lbGroupFields.Items.RemoveAt(lbGroupFields.SelectedIndex)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Same layout LoadGlobals reads: GroupFields(1) is key Field0.
        Dim DBDef As New IniFile(CurrentDBDefFile)
        GroupFieldsCount = lbGroupFields.Items.Count
        ReDim GroupFields(GroupFieldsCount)
        DBDef.WriteString("GroupFields", "count", GroupFieldsCount.ToString)
        For i = 1 To GroupFieldsCount
            GroupFields(i) = lbGroupFields.Items(i - 1).ToString
            DBDef.WriteString("GroupFields", "Field" & (i - 1), GroupFields(i))
        Next
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
