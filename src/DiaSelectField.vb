''' <summary>
''' Lets the user pick a field of TableName plus a null value. Both properties read and write the
''' controls directly, so a caller can preset them before showing.
''' </summary>
Public Class DiaSelectField

    Public Property TableName As String

    Public Property FieldName() As String
        Get
            Return cboField.Text
        End Get
        Set(ByVal value As String)
            cboField.Text = value
        End Set
    End Property

    Public Property NullValue() As String
        Get
            Return txNullValue.Text
        End Get
        Set(ByVal value As String)
            txNullValue.Text = value
        End Set
    End Property

    Private Sub DiaSelectField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Saved and restored so a FieldName preset before loading survives the item fill.
        Dim mField As String = cboField.Text
        AddFieldNamesAsItems(cboField, TableName)
        cboField.Text = mField
    End Sub
End Class
