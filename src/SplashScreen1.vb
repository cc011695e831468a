Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The assembly version prints in its four-part Major.Minor.Build.Revision form.
        Version.Text = "Version " & My.Application.Info.Version.ToString

        ' Set title.
        ' -----------------------------------------------------------------------
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ' With no title set, the assembly name is used instead, minus any extension.
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Dim MyYear As String = CType(Date.Today.Year, String)

        ' Set format of copyright.Text.
        Copyright.Text = "Copyright © 2006-" & MyYear

    End Sub
    Private Sub SplashScreen1_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
    End Sub

End Class
