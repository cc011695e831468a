Public Class MultiFindAndReplace

    Private Sub MultiFindAndReplace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddTableNamesAsItems(cboTableName)
    End Sub

    Private Sub cboTableName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTableName.SelectedIndexChanged
        AddFieldNamesAsItems(cboFieldName, cboTableName.Text)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If cboTableName.Text = "" Or cboFieldName.Text = "" Then
            MsgBox("Choose a table and a field", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' Access and ODBC bind "?" markers by position: the new value comes first, then the old.
        Dim Positional As Boolean = (CurrentDBType = "MSAccess" Or CurrentDBType = "ODBC")
        Dim SQL As String = "UPDATE " & fPar(cboTableName.Text) & " SET " & fPar(cboFieldName.Text) & " = " & If(Positional, "?", "@p0") &
            " WHERE " & fPar(cboFieldName.Text) & " = " & If(Positional, "?", "@p1") & ";"
        Dim Count As Integer = 0
        Dim DBConnection As New MyDBConnection
        Try
            For Each Row As DataGridViewRow In DataGridView1.Rows
                If Not Row.IsNewRow AndAlso Row.Cells(0).Value IsNot Nothing Then
                    Dim Command As System.Data.IDbCommand = DBConnection.Connection.CreateCommand
                    Command.CommandText = SQL
                    Dim Values() As Object = {If(Row.Cells(1).Value, ""), Row.Cells(0).Value}
                    For i = 0 To 1
                        Dim Param = Command.CreateParameter()
                        Param.ParameterName = "@p" & i
                        Param.Value = Values(i)
                        Command.Parameters.Add(Param)
                    Next
                    Count += Command.ExecuteNonQuery()
                    Command.Dispose()
                End If
            Next
        Catch ex As Exception
            FormatError(ex, " while replacing entries in " & cboTableName.Text, False, 0)
        Finally
            DBConnection.Dispose()
        End Try
        MsgBox(Count & " entries replaced", MsgBoxStyle.Information, Me.Text)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
