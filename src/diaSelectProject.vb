''' <summary>
''' Asks the user to pick a project, with Project and Prompt passing straight through to the combo
''' text and the label. WildCard and any preset Project must be set before the form loads. Loading
''' fills the combo, passing WildCard along with the preset text.
''' </summary>
Public Class diaSelectProject

    Public Property WildCard As Boolean

    Public Property Project() As String
        Get
            Return cboProject.Text
        End Get
        Set(ByVal value As String)
            cboProject.Text = value
        End Set
    End Property

    Public Property Prompt() As String
        Get
            Return lblPrompt.Text
        End Get
        Set(ByVal value As String)
            lblPrompt.Text = value
        End Set
    End Property

    Private Sub diaSelectProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddProjectsToCombo(cboProject, WildCard, cboProject.Text)
    End Sub
End Class
