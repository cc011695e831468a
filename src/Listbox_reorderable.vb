''' <summary>
''' Lets the user reorder the items of ListBox1 with up and down buttons, then closes with OK or
''' Cancel as its DialogResult. Both buttons go through MoveSelectedItem, which removes the selected
''' item, reinserts it one place earlier or later, and selects it again so repeated clicks keep
''' moving it. Nothing happens when no item is selected, or when the move would pass the top or
''' bottom of the list.
''' </summary>
Public Class Listbox_reorderable

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub butUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.Click
        MoveSelectedItem(-1)
    End Sub

    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click
        MoveSelectedItem(1)
    End Sub

    Private Sub MoveSelectedItem(ByVal Offset As Integer)
        Dim i As Integer = ListBox1.SelectedIndex
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= ListBox1.Items.Count Then Exit Sub
        Dim Item As Object = ListBox1.Items(i)
        ListBox1.Items.RemoveAt(i)
        ListBox1.Items.Insert(i + Offset, Item)
        ListBox1.SelectedIndex = i + Offset
    End Sub

End Class
