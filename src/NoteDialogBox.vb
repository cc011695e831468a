''' <summary>
''' Builds formatted text in the rich text box rtx1 one piece at a time. Each Append method moves
''' the caret to the end, sets a font made from the box's own font with the requested style, and
''' then appends, so text added earlier keeps its style.
''' </summary>
Public Class NoteDialogBox

    Sub AppendRegularText(ByVal text As String)
        AppendStyledText(text, FontStyle.Regular)
    End Sub

    Sub AppendBoldText(ByVal text As String)
        AppendStyledText(text, FontStyle.Bold)
    End Sub

    Sub AppendBoldUnderlineText(ByVal text As String)
        AppendStyledText(text, FontStyle.Bold Or FontStyle.Underline)
    End Sub

    Private Sub AppendStyledText(ByVal text As String, ByVal Style As FontStyle)
        With rtx1
            .Select(.TextLength, 0)
            .SelectionFont = New System.Drawing.Font(.Font, Style)
            .AppendText(text)
        End With
    End Sub

End Class
