''' <summary>
''' Tells the user of an exception, with an optional message after it; ShowDetail adds where it
''' happened. The text also goes to the help window's log.
''' </summary>
Public Module ErrorHandling
    Public Sub FormatError(ByVal ex As Exception, Optional ByVal Message As String = "", Optional ByVal ShowDetail As Boolean = False, Optional ByVal Style As MsgBoxStyle = MsgBoxStyle.OkOnly)
        Dim Text As String = ex.Message & Message
        If ShowDetail Then Text = Text & vbCrLf & vbCrLf & ex.StackTrace
        HelpMessage("Error : " & Text)
        MsgBox(Text, Style Or MsgBoxStyle.Exclamation, "Error")
    End Sub
End Module
