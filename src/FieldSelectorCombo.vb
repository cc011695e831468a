''' <summary>
''' Borderless form holding a combo of one table's field names. It closes on any selection or text
''' change, and callers read FieldName afterwards.
''' </summary>
Public Class FieldSelectorCombo
    Private Table_Name As String
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary> Used to set or get the current table you are retrieving field names from </summary>
    Public Property TableName() As String
        Get
            Return Table_Name
        End Get
        Set(ByVal value As String)
            Table_Name = value
            ' Setting the table refills the combo with that table's field names.
            AddFieldNamesAsItems(cboField, Table_Name)
        End Set
    End Property
    ''' <summary> Used to set or get the selected field name </summary>
    Public Property FieldName() As String
        Get
            FieldName = cboField.Text
        End Get
        Set(ByVal value As String)
            ' Assigning a different Text raises TextChanged, and that handler closes this form.
            cboField.Text = value
        End Set
    End Property
    Private Sub cboField_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cboField.MouseUp
    End Sub

    Private Sub cboField_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cboField.SelectedValueChanged
        Me.Close()
    End Sub

    Private Sub cboField_TextChanged(sender As Object, e As System.EventArgs) Handles cboField.TextChanged
        Me.Close()
    End Sub

    Private Sub cboField_TextUpdate(sender As Object, e As System.EventArgs) Handles cboField.TextUpdate
        Me.Close()
    End Sub

    Private Sub cboField_Validated(sender As Object, e As System.EventArgs) Handles cboField.Validated
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
