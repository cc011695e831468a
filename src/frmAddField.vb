''' <summary>
''' Adds a field to a table. Loading refills the table combo and then puts back any table name
''' preset by the caller. OK passes the table, field name and type to AddField with three True
''' flags, then sets the DialogResult to OK.
''' </summary>
Public Class frmAddField

    Private Sub frmAddField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mTable As String = cboTableName.Text
        AddTableNamesAsItems(cboTableName)
        cboTableName.Text = mTable
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        AddField(cboTableName.Text, txFieldName.Text, cboFieldType.Text, True, True, True)
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
