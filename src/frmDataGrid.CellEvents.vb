' Handles the cell events of DataGridView1 and its clipboard paste. After an edit, a depth-to
' change runs ValidateDepths, while a log-code column rewrites the code and fills the dependent
' columns listed by Globals.CompoundLogCodes. Entering the new row pre-fills project, borehole and
' depth-from. A double-click opens a diaCodes picker, and a right-click shows cmsCell. When
' FieldFormatCheckBox is checked, cells are painted by hand with code images and green boxes.
' Pasting either appends clipboard lines as new rows of the bound table or overwrites cells from
' the top-left of the selection. Shared state includes booViewOnly, CodeChangedFlag, LastDepthto,
' ThisProject and ThisBorehole.
Partial Public Class frmDataGrid
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Try
            ' The switch is on the column header text. VB Select Case does not fall through, so
            ' only the depth-to column runs ValidateDepths, and depth-from, project and borehole
            ' edits do nothing here.
            Select Case DataGridView1.Columns(e.ColumnIndex).HeaderText
                Case Globals.DepthFromFieldName
                Case Globals.DepthToFieldName
                    ValidateDepths()
                Case Globals.ProjectFieldName
                Case Globals.BoreholeFieldName
                Case Else
                    'Test whether a DL is coming into a log code field
                    If Not DatabaseFunctions.CodeToDescription(DataGridView1.Columns(e.ColumnIndex).HeaderText, DataGridView1.CurrentCell.Value) = DataGridView1.CurrentCell.Value Then
                        ' The comparison above passes the full header text, but this replacement
                        ' passes only GeneralFunctions.TextPart of the header.
                        DataGridView1.CurrentCell.Value = DatabaseFunctions.CodeToDescription(GeneralFunctions.TextPart(DataGridView1.Columns(e.ColumnIndex).HeaderText), DataGridView1.CurrentCell.Value)
                    End If

                    ' The shared CompoundLogCodes object is given the table, field and code before
                    ' its FieldsList and ValuesList are read below. Code is taken here, before the
                    ' upper-casing further down.
                    Globals.CompoundLogCodes.TableName = TableName
                    Globals.CompoundLogCodes.CodeFieldName = DataGridView1.Columns(e.ColumnIndex).HeaderText
                    Globals.CompoundLogCodes.Code = DataGridView1.CurrentCell.Value

                    Dim ColOutFieldNames As New List(Of String)
                    Dim ColOutFieldValues As New List(Of String)

                    ' The names and values lists are paired by position, and the value for a name
                    ' is found again below through IndexOf.
                    ColOutFieldNames = Globals.CompoundLogCodes.FieldsList
                    ColOutFieldValues = Globals.CompoundLogCodes.ValuesList

                    If ColOutFieldNames.Count > 0 Then
                        'convert any lower case values of Code to
                        'upper, M is very fussy about case and
                        'does not register lower case values as Codes
                        Dim strUCaseCode As Object

                        strUCaseCode = UCase(DataGridView1.CurrentCell.Value)
                        If Not strUCaseCode = DataGridView1.CurrentCell.Value Then
                            DataGridView1.CurrentCell.Value = UCase(DataGridView1.CurrentCell.Value)
                        End If

                        For Each ColOutFieldName In ColOutFieldNames
                            'Now find the column in the datagrid that corresponds to the
                            'ColOutFieldName
                            Dim intMatchingColIndex As Integer
                            Dim intCurrentRowIndex As Integer

                            ' The dependent values always go into the row being edited, not the
                            ' row under the mouse.
                            intCurrentRowIndex = DataGridView1.CurrentRow.Index

                            For intMatchingColIndex = 0 To DataGridView1.ColumnCount - 1
                                ' Header matching is case-insensitive, and only the first matching
                                ' column is filled.
                                If UCase(DataGridView1.Columns(intMatchingColIndex).HeaderText) = UCase(ColOutFieldName) Then
                                    ' Because IndexOf returns the first position, a name that
                                    ' appears twice in FieldsList always gets the first of its
                                    ' values. A Nothing value makes ToString throw, which the
                                    ' Catch below swallows and leaves the rest of the row
                                    ' unfilled.
                                    DataGridView1.Item(intMatchingColIndex, intCurrentRowIndex).Value = ColOutFieldValues.Item(ColOutFieldNames.IndexOf(ColOutFieldName)).ToString
                                    Exit For
                                End If
                            Next
                            ' If the inner loop ends without Exit For, the counter finishes one
                            ' past the last column. With 5 columns it ends at 5, which is greater
                            ' than 4, so the field is reported as missing.
                            If intMatchingColIndex > DataGridView1.ColumnCount - 1 Then
                                GeneralFunctions.HelpMessage("Warning : Field : '" & ColOutFieldName & "' was not found.")
                            End If
                        Next ColOutFieldName
                    End If
            End Select
        Catch ex As Exception
            ' Any failure is only printed to debug output, and the edited value stays in the cell.
            Debug.Print(ex.Message)
        End Try

    End Sub

    Private Sub DataGridView1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        Try
            ' Defaults are filled only on the grid's new row, and never in view-only mode.
            If DataGridView1.Rows(e.RowIndex).IsNewRow Then
                If Not booViewOnly Then
                    Dim intCellIndex As Integer
                    'fill in project and borehole values if needed
                    For intCellIndex = 0 To (DataGridView1.Columns.Count - 1)
                        ' A cell is filled only while it holds DBNull, so a value the user has
                        ' already typed is kept. And does not short-circuit, so Columns(name) is
                        ' looked up on every pass. A missing column or a Nothing value throws, and
                        ' the silent Catch then stops the rest of the fill.
                        If DataGridView1.Item(intCellIndex, e.RowIndex).Value.GetType().ToString() = "System.DBNull" And DataGridView1.Columns(Globals.ProjectFieldName).Index = intCellIndex Then
                            DataGridView1.Item(intCellIndex, e.RowIndex).Value = ThisProject
                        End If
                        If DataGridView1.Item(intCellIndex, e.RowIndex).Value.GetType().ToString() = "System.DBNull" And DataGridView1.Columns(Globals.BoreholeFieldName).Index = intCellIndex Then
                            DataGridView1.Item(intCellIndex, e.RowIndex).Value = ThisBorehole
                        End If

                        ' Val turns LastDepthto into a number. For "12.5" it gives 12.5, so
                        ' depth-from is filled, but for "0", empty or non-numeric text it gives 0,
                        ' so the cell is left alone.
                        If DataGridView1.Item(intCellIndex, e.RowIndex).Value.GetType().ToString() = "System.DBNull" And DataGridView1.Columns(Globals.DepthFromFieldName).Index = intCellIndex And Val(LastDepthto) > 0 Then
                            DataGridView1.Item(intCellIndex, e.RowIndex).Value = LastDepthto
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick

    End Sub
    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        Dim diaDataGridViewCodes As diaCodes

        If Not booViewOnly Then
            Try
                ' The flag is cleared before the dialog opens, so the check after it reflects only
                ' what happened from here on.
                CodeChangedFlag = False
                diaDataGridViewCodes = New diaCodes
                ' The picker type comes from the column Name, through TextPart, not from the
                ' header text used in CellEndEdit.
                diaDataGridViewCodes.Type = GeneralFunctions.TextPart(DataGridView1.Columns(e.ColumnIndex).Name)
                diaDataGridViewCodes.Left = Cursor.Position.X
                diaDataGridViewCodes.Top = Cursor.Position.Y
                ' The dialog opens at the cursor but is pulled up to fit the form height. With a
                ' form height of 600 and a dialog height of 200, a cursor Y of 500 gives a Top of
                ' 400.
                If diaDataGridViewCodes.Top + diaDataGridViewCodes.Height > Me.Height Then
                    diaDataGridViewCodes.Top = Me.Height - diaDataGridViewCodes.Height
                End If
                diaDataGridViewCodes.LoadListbox()

                diaDataGridViewCodes.ShowDialog()

                ' An empty SelectedValue means nothing was chosen, so the cell keeps its value.
                If Not diaDataGridViewCodes.SelectedValue = "" Then
                    DataGridView1.CurrentCell.Value = diaDataGridViewCodes.SelectedValue
                End If
                ' SelectedValue has already been read, so the dialog can be disposed here.
                diaDataGridViewCodes.Dispose()
                'Move to next cell
                Try
                    ' The move to the next column happens even when nothing was chosen. On the
                    ' last column the index is out of range, and the inner Catch leaves the
                    ' current cell where it is.
                    DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex + 1, DataGridView1.CurrentCell.RowIndex)
                Catch ex As Exception
                End Try

                'if any codes have changed, update the codes dataset
                If CodeChangedFlag Then
                    LoadLogCodes()
                End If

                Me.Invalidate()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub DataGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        Try
            If e.Button = MouseButtons.Right Then
                ' Header cells report -1 for their row or column, so right-clicks on headers show
                ' no menu.
                If e.ColumnIndex.ToString <> "-1" And e.RowIndex.ToString <> "-1" Then
                    cmsCell.Show()
                    ' The clicked cell becomes the current cell, so it is the target for whatever
                    ' the menu then does.
                    DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex, e.RowIndex)
                    cmsCell.Left = Cursor.Position.X
                    cmsCell.Top = Cursor.Position.Y
                End If
            End If
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Sub

    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        ' When formatting is off, the handler returns without setting Handled, so the grid paints
        ' the cell itself.
        If FieldFormatCheckBox.Checked = False Then
            Return
        End If

        Dim img As Image
        Try
            img = Nothing

            Dim sb As New System.Drawing.SolidBrush(e.CellStyle.BackColor)
            Dim sbForeColor As New System.Drawing.SolidBrush(e.CellStyle.ForeColor)
            Dim sbGridColor As New System.Drawing.SolidBrush(DataGridView1.GridColor)
            Dim pn As New Pen(sbGridColor)
            Dim boolDrawCellSelected As Boolean

            ' Cells with error text are painted purple with white text. Row header cells, at
            ' column -1, are excluded.
            If Not e.ErrorText = "" And Not e.ColumnIndex = -1 Then
                sb.Color = Color.Purple
                sbForeColor.Color = Color.White
            Else

                boolDrawCellSelected = False

                ' The flags are distinct bits, so adding them equals Or-ing them. The test is for
                ' exact equality, so a selected cell that also carries another state, such as
                ' ReadOnly or Frozen, is painted as not selected.
                If e.State = (DataGridViewElementStates.Visible + DataGridViewElementStates.Selected + DataGridViewElementStates.Displayed) Then
                    boolDrawCellSelected = True
                End If

                If boolDrawCellSelected Then
                    'Draw the Selected Cell
                    sb.Color = Color.CornflowerBlue 'Different Back Color
                    sbForeColor.Color = Color.White 'Different Fore Color

                Else
                    'Draw the Not Selected Cell
                    sbForeColor.Color = e.CellStyle.ForeColor
                    sb.Color = e.CellStyle.BackColor
                End If
            End If

            ' The box used for the green outline is inset from the cell. A 100x22 cell at (10,10)
            ' gives a rectangle at (11,11) of 96x18.
            Dim ltrRect As New Rectangle(e.CellBounds.X + 1, e.CellBounds.Y + 1, e.CellBounds.Width - 4, e.CellBounds.Height - 4)

            e.Graphics.FillRectangle(sb, e.CellBounds) 'Draw backColor region

            If Not boolDrawCellSelected Then
                If Not FieldFormatCheckBox.Checked = True Then
                    Exit Sub
                End If

                ' "nowt" stands in for a null value, so no image lookup is done for empty cells. A
                ' "/" in the code becomes "_" before the image is fetched.
                If Not GeneralFunctions.NullSafeString(e.Value, "nowt") = "nowt" And Not e.State = DataGridViewElementStates.Selected Then
                    img = GeneralFunctions.GetImageFromCode(GeneralFunctions.ReplaceChar(e.Value, "/", "_"), False)
                Else
                    img = Nothing
                End If

                ' The image is stretched to the whole cell and is never drawn on the column header
                ' row, at -1.
                If Not img Is Nothing And Not e.RowIndex = -1 Then
                    e.Graphics.DrawImage(img, e.CellBounds)
                End If
            End If

            ' Handled is set to True below, so the grid draws no borders itself, and the bottom
            ' and right grid lines are drawn here instead.
            e.Graphics.DrawLine(pn, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
            e.Graphics.DrawLine(pn, e.CellBounds.Right - 1, e.CellBounds.Top, e.CellBounds.Right - 1, e.CellBounds.Bottom)

            If Not GeneralFunctions.NullSafeString(e.Value, "nowt") = "nowt" Then
                ' The value is first drawn in black. The project, borehole and depth blocks below
                ' draw over it in their own colours.
                e.Graphics.DrawString(e.Value,
                e.CellStyle.Font, Brushes.Black, e.CellBounds.X + 2,
                e.CellBounds.Y + 2, StringFormat.GenericDefault)
            End If

            If Not e.State = DataGridViewElementStates.Selected Then
                'Color code depth from and depth to cells
                If DataGridView1.Columns(Globals.ProjectFieldName).Index = e.ColumnIndex Or DataGridView1.Columns(Globals.BoreholeFieldName).Index = e.ColumnIndex Then
                    If Not e.RowIndex < 0 Then
                        Try
                            e.Graphics.DrawRectangle(Pens.Green, ltrRect)
                            If Not GeneralFunctions.NullSafeString(e.Value, "nowt") = "nowt" Then
                                e.Graphics.DrawString(e.Value, e.CellStyle.Font, sbForeColor, e.CellBounds.X + 2, e.CellBounds.Y + 2, StringFormat.GenericDefault)
                            End If
                            e.Handled = True

                        Finally
                            pn.Dispose()
                            sbGridColor.Dispose()
                            sb.Dispose()
                        End Try
                    End If
                End If
                ' Depth-from and depth-to cells get the same green box with CadetBlue text.
                ' Drawing errors here are swallowed.
                If DataGridView1.Columns(Globals.DepthFromFieldName).Index = e.ColumnIndex Or DataGridView1.Columns(Globals.DepthToFieldName).Index = e.ColumnIndex Then
                    If e.RowIndex >= 0 Then
                        Try
                            e.Graphics.DrawRectangle(Pens.Green, ltrRect)
                            If Not GeneralFunctions.NullSafeString(e.Value, "nowt") = "nowt" Then
                                e.Graphics.DrawString(e.Value, e.CellStyle.Font, Brushes.CadetBlue, e.CellBounds.X + 2, e.CellBounds.Y + 2, StringFormat.GenericDefault)
                            End If
                        Catch Ex As Exception
                        End Try
                    End If
                End If
            End If
            pn.Dispose()
            sbGridColor.Dispose()
            sb.Dispose()
            sbForeColor.Dispose()

            ' Handled is set on success and on failure alike, so whenever formatting is on, the
            ' default painting never runs.
            e.Handled = True
        Catch ex As Exception
            e.Handled = True
        End Try
    End Sub

    ''' <summary>
    ''' The name reads the other way round: it takes a display index and returns the column index.
    ''' If no column has that display index it returns 0, so callers skip pasted text beyond the
    ''' last displayed column.
    ''' </summary>
    Private Function DataGridViewDisplayIndex(ByVal DisplayColumnIndex As Integer) As Integer
        'given a column display index, this function returns the corresponding column index
        Dim intColumnindex As Integer
        Dim intColumnIndexResult As Integer
        Dim datacolumn As DataGridViewColumn

        intColumnIndexResult = 0
        For intColumnindex = 0 To DataGridView1.Columns.Count - 1
            datacolumn = DataGridView1.Columns(intColumnindex)
            If datacolumn.DisplayIndex = DisplayColumnIndex Then
                intColumnIndexResult = intColumnindex
                Exit For
            End If
        Next

        Return intColumnIndexResult

    End Function

    Private Sub PasteFromClipBoard()
        Dim ltrArry
        Dim ltrArry1
        Dim i As Integer
        Dim j As Integer
        Dim lngRows As Long
        Dim lngCols As Long
        Dim courClipLine
        Dim k As Integer

        Dim ClipboardList As New List(Of String)

        ltrArry1 = Nothing
        ltrArry = Nothing

        ' On the new row the clipboard is appended as new rows of the bound table. Otherwise it
        ' overwrites cells starting at the current selection.
        If DataGridView1.CurrentRow.IsNewRow Then
            Try
                Dim bs As BindingSource
                Dim newdt As DataTable
                Dim rowValues() As Object

                If Clipboard.ContainsText() Then
                    'get the text and put into a list of strings

                    ClipboardList.Clear()

                    ltrArry = Clipboard.GetText.Split(CChar(vbTab), CChar(vbCr), CChar(vbLf))
                    ' Splitting on CR and LF separately turns "a" CR LF "b" into "a", "" and "b".
                    ' The empty pieces, and any blank lines, are dropped below.
                    ltrArry1 = Clipboard.GetText.Split(CChar(vbCr), CChar(vbLf))

                    lngRows = UBound(ltrArry1) + 1

                    For i = 0 To lngRows - 1
                        If Len(ltrArry1(i)) > 0 Then
                            ClipboardList.Add(ltrArry1(i))
                        End If
                    Next

                    Debug.Print(ClipboardList.Count)
                    ' The column count comes from the first line only. Text made up only of line
                    ' breaks leaves the list empty, so this throws and the error is reported.
                    lngCols = ClipboardList(0).Split(Chr(9)).Length
                    lngRows = ClipboardList.Count
                Else
                    GeneralFunctions.HelpMessage("No content on clipboard.")
                    MsgBox("No content on clipboard", vbInformation, "Paste")
                    Exit Sub
                End If

                bs = New BindingSource
                ' The grid's DataSource must be a BindingSource whose own DataSource exposes
                ' Rows.Add, as a DataTable does. The call below is late-bound.
                bs = DataGridView1.DataSource
                newdt = New DataTable

                Dim rowstext
                For k = 1 To lngRows
                    rowstext = ClipboardList(k - 1).Split(Chr(9))
                    Dim l As Integer
                    ' This sizes rowValues to FieldsList.Count entries, all Nothing, so columns
                    ' the clipboard leaves empty stay null.
                    For l = 0 To FieldsList.Count - 1
                        ReDim Preserve rowValues(l)
                        rowValues(l) = Nothing
                    Next l

                    For j = 0 To UBound(rowstext)
                        ' Empty fields stay Nothing, and fields past the grid's column count are
                        ' skipped. Position j is a display position mapped to a real column index.
                        ' If column 3 is shown first, field 0 goes to rowValues(3). Every such
                        ' index must be below FieldsList.Count.
                        If Not rowstext(j) = "" And j < DataGridView1.Columns.Count Then
                            rowValues(DataGridViewDisplayIndex(j)) = rowstext(j)
                        End If
                    Next

                    ' Each pasted line becomes one row of the bound table, and the data is marked
                    ' changed once per row.
                    bs.DataSource.Rows.Add(rowValues)
                    SetDataChanged()
                Next

                DataGridView1.Rows.Remove(DataGridView1.CurrentRow)

            Catch ex As Exception
                ErrorHandling.FormatError(ex, "", True, 0)
            End Try
        Else
            If DataGridView1.GetCellCount(DataGridViewElementStates.Selected) > 0 Then
                Try
                    Dim intLeftColumnIndex As Integer
                    Dim intTopRowIndex As Integer
                    Dim intSelectedColumnIndex As Integer
                    Dim intSelectedRowIndex As Integer

                    If Clipboard.ContainsText() Then
                        'get the text and put into a list of strings

                        ClipboardList.Clear()

                        ltrArry = Clipboard.GetText.Split(CChar(vbTab), CChar(vbCr), CChar(vbLf))
                        ltrArry1 = Clipboard.GetText.Split(CChar(vbCr), CChar(vbLf))

                        lngRows = UBound(ltrArry1) + 1

                        For i = 0 To lngRows - 1
                            If Len(ltrArry1(i)) > 0 Then
                                ClipboardList.Add(ltrArry1(i))
                            End If
                        Next

                        Debug.Print(ClipboardList.Count)
                        lngCols = ClipboardList(0).Split(Chr(9)).Length
                        lngRows = ClipboardList.Count
                    Else
                        GeneralFunctions.HelpMessage("No content on clipboard.")
                        MsgBox("No content on clipboard", vbInformation, "Paste")
                        Exit Sub
                    End If

                    'Find the column and row of the cell at the left-
                    'most and top-most position in the selection

                    intLeftColumnIndex = 1000000000
                    intTopRowIndex = 1000000000

                    For i = 0 To DataGridView1.SelectedCells.Count - 1
                        intSelectedColumnIndex = DataGridView1.SelectedCells(i).ColumnIndex
                        ' The left edge is measured in display order, so pasting follows the
                        ' columns as the user sees them.
                        intSelectedColumnIndex = DataGridView1.Columns(intSelectedColumnIndex).DisplayIndex
                        If intSelectedColumnIndex < intLeftColumnIndex Then
                            intLeftColumnIndex = intSelectedColumnIndex
                        End If

                        intSelectedRowIndex = DataGridView1.SelectedCells(i).RowIndex
                        If intSelectedRowIndex < intTopRowIndex Then
                            intTopRowIndex = intSelectedRowIndex
                        End If
                    Next

                    Debug.Print(intLeftColumnIndex & ":" & intTopRowIndex)

                    'with the column index of the left-most column and
                    'the row index of the top-most row, put the text
                    'into the cells in the datagrid

                    Dim rowstext
                    For k = 1 To lngRows
                        rowstext = ClipboardList(k - 1).Split(Chr(9))
                        For l As Integer = 1 To lngCols
                            ' Columns past the grid's right edge are skipped. Rows past the grid's
                            ' end, or a line with fewer fields than the first line, throw. The
                            ' error is reported, and the cells already written stay changed.
                            If intLeftColumnIndex + l - 1 < DataGridView1.Columns.Count Then DataGridView1.Item(DataGridViewDisplayIndex(intLeftColumnIndex + l - 1), intTopRowIndex + k - 1).Value = rowstext(l - 1)
                        Next
                    Next
                    ' The clipboard is emptied only after a paste of more than one line.
                    If lngRows > 1 Then
                        Clipboard.Clear()
                    End If

                Catch ex As Exception
                    ErrorHandling.FormatError(ex, "", False, 0)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to PasteButton.Click.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteButton.Click
        PasteFromClipBoard()
    End Sub
End Class
