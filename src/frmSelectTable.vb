Public Class frmSelectTable

    Private mTableNameOnly As Boolean
    Private mSelectProject As Boolean

    Public Property IntervalsOnly As Boolean
    Public Property ProjectWildCard As Boolean

    Public Property TableNameOnly() As Boolean
        Get
            Return mTableNameOnly
        End Get
        Set(ByVal value As Boolean)
            mTableNameOnly = value
            cboFieldName.Visible = Not value
            lblFieldName.Visible = Not value
        End Set
    End Property

    Public Property SelectProject() As Boolean
        Get
            Return mSelectProject
        End Get
        Set(ByVal value As Boolean)
            mSelectProject = value
            cboProjectName.Visible = value
            lblProjectName.Visible = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public Property TableName() As String
        Get
            Return cboTableName.Text
        End Get
        Set(ByVal value As String)
            cboTableName.Text = value
        End Set
    End Property

    Public Property FieldName() As String
        Get
            Return cboFieldName.Text
        End Get
        Set(ByVal value As String)
            cboFieldName.Text = value
        End Set
    End Property

    Public Property ProjectName() As String
        Get
            Return cboProjectName.Text
        End Get
        Set(ByVal value As String)
            cboProjectName.Text = value
        End Set
    End Property

    Private Sub frmSelectTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mTable As String = cboTableName.Text
        Dim mField As String = cboFieldName.Text
        If IntervalsOnly Then
            AddIntervalTableNamesAsItems(cboTableName)
        Else
            AddTableNamesAsItems(cboTableName)
        End If
        cboTableName.Text = mTable
        AddFieldNamesAsItems(cboFieldName, mTable)
        cboFieldName.Text = mField
        If SelectProject Then AddProjectsToCombo(cboProjectName, ProjectWildCard, cboProjectName.Text)
    End Sub

    Private Sub cboTableName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTableName.SelectedIndexChanged
        AddFieldNamesAsItems(cboFieldName, cboTableName.Text)
    End Sub
End Class
