''' <summary>
''' Collects the settings of one section column and hands them back through Column. Loading fills
''' the table combo and sets the type and left/right combos to their first entry when nothing is
''' chosen. Picking a table refills the field combo and adds "*". OK builds a new Column from the
''' controls and converts the width with Val, so "12cm" gives 12 and non-numeric text gives 0.
''' Cancel leaves Column as it was.
''' </summary>
Public Class SectionColumnProperties

    Public Property Column As Globals.Column

    Private Sub SectionColumnProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddTableNamesAsItems(cboTableName)
        If cboType.SelectedIndex < 0 Then cboType.SelectedIndex = 0
        If cboLeftOrRight.SelectedIndex < 0 Then cboLeftOrRight.SelectedIndex = 0
    End Sub

    Private Sub cboTableName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTableName.SelectedIndexChanged
        AddFieldNamesAsItems(cboFieldName, cboTableName.Text)
        ' Section reads every field of the table into the column when the field is "*".
        cboFieldName.Items.Add("*")
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Column = New Globals.Column
        Column.name = txName.Text
        Column.type = cboType.Text
        Column.Table = cboTableName.Text
        Column.Field = cboFieldName.Text
        Column.width = Val(txWidth.Text)
        Column.LeftOrRight = cboLeftOrRight.Text
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
