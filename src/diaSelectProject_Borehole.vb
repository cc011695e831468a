''' <summary>
''' Asks for a project and a borehole, with both properties passing straight through to their combo
''' texts. Loading saves the preset borehole before filling the project combo, because changing the
''' project can raise SelectedIndexChanged, which refills the boreholes with no preset. The
''' boreholes are then loaded for the chosen project with the saved preset. Any later change of
''' project reloads the boreholes with none selected.
''' </summary>
Public Class diaSelectProject_Borehole

    Public Property Project() As String
        Get
            Return cboProject.Text
        End Get
        Set(ByVal value As String)
            cboProject.Text = value
        End Set
    End Property

    Public Property Borehole() As String
        Get
            Return cboBorehole.Text
        End Get
        Set(ByVal value As String)
            cboBorehole.Text = value
        End Set
    End Property

    Private Sub diaSelectProject_Borehole_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mBorehole As String = cboBorehole.Text
        AddProjectsToCombo(cboProject, False, cboProject.Text)
        AddBoreholesToCombo(cboBorehole, cboProject.Text, False, mBorehole)
    End Sub

    Private Sub cboProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProject.SelectedIndexChanged
        AddBoreholesToCombo(cboBorehole, cboProject.Text, False, "")
    End Sub
End Class
