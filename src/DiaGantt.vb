''' <summary>
''' Collects a project, a label field and two date fields of the borehole table. The caller presets
''' Project and LabelField, then reads all four back after OK.
''' </summary>
Public Class DiaGantt

    Public Property Project As String
    Public Property LabelField As String

    ''' <summary>
    ''' Read live from the combo rather than stored, so it returns whatever the combo shows at the
    ''' time it is read.
    ''' </summary>
    Public ReadOnly Property DateFromField As String
        Get
            Return cboDateFrom.Text
        End Get
    End Property

    Public ReadOnly Property DateToField As String
        Get
            Return cboDateTo.Text
        End Get
    End Property

    Private Sub DiaGantt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddProjectsToCombo(cboProject, False, Project)
        AddFieldNamesAsItems(cboLabelField, BoreholeTableName)
        ' Set after the items are loaded, so the caller's preset label field is shown over the
        ' filled list.
        cboLabelField.Text = LabelField
        AddFieldNamesAsItems(cboDateFrom, BoreholeTableName)
        AddFieldNamesAsItems(cboDateTo, BoreholeTableName)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Project = cboProject.Text
        LabelField = cboLabelField.Text
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Project and LabelField keep the caller's values here, since only OK copies the combos back.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
