''' <summary>
''' A dialog for picking items: the user moves the highlighted entry of lbItems into lbSelectedItems
''' with Button2 and takes entries out with Button1. In single-select mode the chosen list holds at
''' most one entry. When ColourItems is on, chosen entries are painted in the colour from
''' Globals.getLegendColour, and double-clicking one lets the user change that colour through
''' Globals.setLegendColour. OK and Cancel close the form with the matching DialogResult.
''' </summary>
Public Class ListSelector
    Dim booMultiSelect As Boolean
    ''' <summary>
    ''' Decides both whether chosen rows are filled with their legend colour and whether a
    ''' double-click opens the colour dialog.
    ''' </summary>
    Dim BooColour As Boolean = False

    Public Property Multiselect() As Boolean
        Get
            Return booMultiSelect
        End Get
        Set(ByVal value As Boolean)
            booMultiSelect = value
        End Set
    End Property

    Public WriteOnly Property ItemsName() As String
        Set(value As String)
            Label1.Text = value
        End Set
    End Property

    Public WriteOnly Property SelectedItemsName() As String
        Set(value As String)
            Label2.Text = value
        End Set
    End Property


    Public WriteOnly Property ColourItems() As Boolean
        Set(value As Boolean)
            BooColour = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' In single-select mode the chosen list is emptied first, so picking "B" while it holds
        ' "A" leaves only "B".
        If Multiselect = False Then
            lbSelectedItems.Items.Clear()
        End If
        If lbItems.SelectedItems.Count > 0 Then
            ' The Contains check keeps any entry from being added twice in multi-select mode.
            If lbSelectedItems.Items.Contains(lbItems.SelectedItem) = False Then
                lbSelectedItems.Items.Add(lbItems.SelectedItem)
            End If
        End If
        Me.Invalidate()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' In single-select mode the whole chosen list is cleared, but only while one of its rows
        ' is highlighted.
        If Multiselect = False Then
            If lbSelectedItems.SelectedItems.Count > 0 Then
                lbSelectedItems.Items.Clear()
            End If
        Else
            lbSelectedItems.Items.Remove(lbSelectedItems.SelectedItem)
        End If
    End Sub



    ''' <summary>
    ''' Fill colour is chosen in three steps, each overriding the last: the legend colour, then
    ''' white when colouring is off, then the system highlight for the selected row.
    ''' </summary>
    Private Sub lbSelectedItems_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbSelectedItems.DrawItem

        Try

            lbSelectedItems.ForeColor = Color.Black
            e.DrawBackground()
            Dim sBrush As SolidBrush
            sBrush = New SolidBrush(Globals.getLegendColour(lbSelectedItems.Items(e.Index).ToString))
            If BooColour = False Then sBrush.Color = Color.White

            If lbSelectedItems.SelectedIndex = e.Index Then
                sBrush.Color = System.Drawing.SystemColors.Highlight
            End If

            e.Graphics.FillRectangle(sBrush, e.Bounds)
            ' The custom brush is disposed as soon as the fill is done, because the text is drawn
            ' with the shared black brush.
            sBrush.Dispose()
            e.Graphics.DrawString(lbSelectedItems.Items(e.Index).ToString, e.Font, Brushes.Black, New PointF(e.Bounds.X, e.Bounds.Y))
            e.DrawFocusRectangle()

        Catch ex As Exception
            Return
        End Try
    End Sub


    Private Sub ListSelector_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    Private Sub lbSelectedItems_MouseEnter(sender As Object, e As EventArgs) Handles lbSelectedItems.MouseEnter


    End Sub

    Private Sub lbSelectedItems_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lbSelectedItems.MouseDoubleClick
        ' The current legend colour is loaded into the dialog before it opens. The dialog's result
        ' is not checked, so cancelling stores that same colour back.
        If BooColour AndAlso lbSelectedItems.SelectedIndex >= 0 Then
            Dim colour As System.Drawing.Color
            Dim str As String
            str = lbSelectedItems.Items(lbSelectedItems.SelectedIndex).ToString
            ColorDialog1.Color = (Globals.getLegendColour(str))
            ColorDialog1.ShowDialog()
            colour = ColorDialog1.Color
            str = lbSelectedItems.Items(lbSelectedItems.SelectedIndex).ToString
            Globals.setLegendColour(str, colour)
            ' Clearing the selection means the row repaints in its new colour and not in the
            ' highlight colour.
            lbSelectedItems.SelectedIndices.Clear()
            lbSelectedItems.Invalidate()
        End If
    End Sub

    Private Sub lbSelectedItems_MouseDown(sender As Object, e As MouseEventArgs) Handles lbSelectedItems.MouseDown
        ' A repaint on mouse down moves the highlight fill to the newly clicked row.
        lbSelectedItems.Invalidate()

    End Sub
End Class
