' Edits a database table shown in DataGridView1. Each cell edit marks the form as unsaved, stamps
' the audit columns, fills blank key fields and recomputes derived values for density and core
' recovery tables. Menu and toolbar handlers save, copy and paste, insert a range of depth
' intervals with SQL, translate between codes and descriptions, recalculate derived fields and run
' find-and-replace over the selection. Shared form state links the handlers: DataChanged,
' booViewOnly, LastDepthto, the project and borehole values and the configured field names.
' ValidateCells checks each row's depth interval against every other row and marks failing rows
' through their ErrorText.
Partial Public Class frmDataGrid
    Inherits System.Windows.Forms.Form

#Region "Control Events"
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ' A view-only grid returns before anything is marked changed, so loading or browsing never
        ' shows unsaved edits.
        If booViewOnly Then Exit Sub
        DataChanged = True
        ' Red Submit and Save buttons are the visible sign of unsaved changes. SetDataChanged does
        ' the same for added and deleted rows.
        SubmitButton.BackColor = Color.Red
        SaveToolStripButton.BackColor = Color.Red
        Try
            Try
                ' This inner Try swallows the exception thrown when DepthToFieldName is not a grid
                ' column, so the rest of the handler still runs. LastDepthto keeps the depth-to
                ' just entered so that a blank depth-from can be filled from it later. For
                ' example, typing 4.5 as depth-to and then editing a new row fills that row's
                ' depth-from with 4.5.
                If DataGridView1.Columns(DepthToFieldName).Index = e.ColumnIndex Then
                    LastDepthto = DataGridView1.CurrentCell.Value
                End If
            Catch ex As Exception
            End Try
            Try
                Dim iCol As Integer
                Dim cell As DataGridViewCell
                ' Walks every cell of the edited row to stamp the audit columns and fill blank key
                ' fields.
                For iCol = 0 To DataGridView1.ColumnCount - 1
                    cell = DataGridView1.Item(iCol, e.RowIndex)
                    If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "DATEMODIFIED" Then
                        ' The values are compared as strings so a write happens only when the text
                        ' differs. Each write raises CellValueChanged again, and the comparison
                        ' stops that re-entry once the values match. A cell holding Nothing makes
                        ' ToString throw, and the outer Catch then ends the work for this row.
                        If cell.Value.ToString <> Now.ToString Then cell.Value = Now()
                    End If
                    If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "MODIFIEDBY" Then
                        If cell.Value.ToString <> Environment.UserName Then cell.Value = Environment.UserName
                    End If
                    ' Defaults go only into empty cells, meaning Nothing or DBNull, so values the
                    ' user typed are never overwritten.
                    If cell.Value Is Nothing OrElse IsDBNull(cell.Value) Then
                        If DataGridView1.Columns.Item(cell.ColumnIndex).Name = ProjectFieldName And ThisProject <> "" Then
                            DataGridView1.Item(iCol, e.RowIndex).Value = ThisProject
                        End If
                        If DataGridView1.Columns.Item(cell.ColumnIndex).Name = BoreholeFieldName And Borehole <> "" Then
                            DataGridView1.Item(iCol, e.RowIndex).Value = Borehole
                        End If
                        ' Val returns 0 for text that is not numeric, so depth-from is filled only
                        ' when the remembered depth-to is a positive number.
                        If DataGridView1.Columns.Item(cell.ColumnIndex).Name = DepthFromFieldName And Val(LastDepthto) > 0 Then
                            DataGridView1.Item(iCol, e.RowIndex).Value = LastDepthto
                        End If
                    End If
                Next
                ' BaseTable is upper-cased, so any casing of the table name selects the rule for
                ' derived values.
                Select Case UCase(Me.BaseTable)
                    Case "DENSITY"
                        Try
                            Dim MassAir As Object = 0
                            Dim MassWater As Object = 0
                            For iCol = 0 To DataGridView1.ColumnCount - 1
                                cell = DataGridView1.Item(iCol, e.RowIndex)
                                ' The mass column names are matched case-sensitively here, while
                                ' RecalculateFields upper-cases them before comparing.
                                If DataGridView1.Columns.Item(cell.ColumnIndex).Name = "mass_air" Then MassAir = cell.Value
                                If DataGridView1.Columns.Item(cell.ColumnIndex).Name = "mass_water" Then MassWater = cell.Value
                            Next
                            For iCol = 0 To DataGridView1.ColumnCount - 1
                                cell = DataGridView1.Item(iCol, e.RowIndex)
                                If DataGridView1.Columns.Item(cell.ColumnIndex).Name = "SG" Or DataGridView1.Columns.Item(cell.ColumnIndex).Name = "RD" Or DataGridView1.Columns.Item(cell.ColumnIndex).Name = "Density" Or DataGridView1.Columns.Item(cell.ColumnIndex).Name = "BulkDensity" Then
                                    ' Both masses must be positive before the ratio is computed.
                                    ' The values are Objects, so the comparison and the arithmetic
                                    ' are late-bound.
                                    If MassAir > 0 And MassWater > 0 Then
                                        Try
                                            ' The result is mass in air divided by the mass lost
                                            ' in water. For example, 250 in air and 150 in water
                                            ' give 250 / 100 = 2.5. The same value goes into
                                            ' whichever of the SG, RD, Density or BulkDensity
                                            ' columns exist.
                                            Dim calcSg As Double = (MassAir / (MassAir - MassWater))
                                            If cell.Value.ToString <> calcSg.ToString Then cell.Value = calcSg
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Case "CORERECOVERY"
                        Try
                            ' These hold raw cell values as Objects, so the percentages below use
                            ' late-bound arithmetic.
                            Dim DepthFrom As Object = 0, DepthTo As Object = 0, RQDLength As Object = 0, RecoveredLength As Object = 0
                            For iCol = 0 To DataGridView1.ColumnCount - 1
                                cell = DataGridView1.Item(iCol, e.RowIndex)
                                If DataGridView1.Columns.Item(cell.ColumnIndex).Name = DepthFromFieldName Then DepthFrom = cell.Value
                                If DataGridView1.Columns.Item(cell.ColumnIndex).Name = DepthToFieldName Then DepthTo = cell.Value
                                If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "RQDLENGTH" Then RQDLength = cell.Value
                                If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "RECOVEREDLENGTH" Then RecoveredLength = cell.Value
                            Next
                            For iCol = 0 To DataGridView1.ColumnCount - 1
                                cell = DataGridView1.Item(iCol, e.RowIndex)
                                ' Each percentage is the length divided by the interval length,
                                ' times 100. For example, an interval from 10 to 13 with an RQD
                                ' length of 2.4 gives 2.4 / 3 * 100 = 80. As above, a cell is
                                ' written only when its text differs.
                                If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "RQDPERCENT" AndAlso cell.Value.ToString <> (RQDLength / (DepthTo - DepthFrom) * 100).ToString Then cell.Value = RQDLength / (DepthTo - DepthFrom) * 100
                                If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "RECOVERYPERCENT" AndAlso cell.Value.ToString <> (RecoveredLength / (DepthTo - DepthFrom) * 100).ToString Then cell.Value = RecoveredLength / (DepthTo - DepthFrom) * 100

                            Next
                        Catch ex As Exception
                        End Try
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Only a failure that escapes every inner Try reaches this Catch and resets
            ' LastDepthto; the inner blocks swallow their own exceptions.
            LastDepthto = 0
        End Try
    End Sub


    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        Try
            ' Errors are ignored while nothing has been edited or the grid is view-only, for
            ' example during loading.
            If Not DataChanged Or booViewOnly Then
                'Do nothing
            ElseIf DataGridView1.RowCount > 1 Then
                ' The message shows only when the grid has more than one row; otherwise the error
                ' is dropped silently.
                MsgBox("Data error occurred :" & e.Exception.Message)
                e.Cancel = True 'cancel error updates
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1_MouseEnter(sender As Object, e As System.EventArgs) Handles DataGridView1.MouseEnter
        ShowHelpTopic("Datasheet")
    End Sub

    ''' <summary>
    ''' Row additions and deletions use this to mark the form as unsaved. Unlike the cell handler,
    ''' it does not check booViewOnly.
    ''' </summary>
    Private Sub SetDataChanged()
        DataChanged = True
        SubmitButton.BackColor = Color.Red
        SaveToolStripButton.BackColor = Color.Red
    End Sub

    Private Sub DataGridView1_RowEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
    End Sub

    Private Sub DataGridView1_UserAddedRow(sender As Object, e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserAddedRow
        SetDataChanged()
    End Sub

    Private Sub DataGridView1_UserDeletedRow(sender As Object, e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
        SetDataChanged()
    End Sub

    Private Sub FieldFormatCheckBox_Click(sender As Object, e As System.EventArgs) Handles FieldFormatCheckBox.Click
        DataGridView1.Invalidate()
    End Sub
    Private Sub SaveToolStripButton_Click(sender As Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        SaveData(False)
    End Sub
    Private Sub CopyToolStripButton_Click(sender As Object, e As System.EventArgs) Handles CopyToolStripButton.Click
        CopyToClipBoard()
    End Sub
    Private Sub HelpToolStripButton_Click(sender As Object, e As System.EventArgs) Handles HelpToolStripButton.Click
        ShowHelpTopic("Datasheet")
    End Sub
    Private Sub PasteToolStripButton_Click(sender As Object, e As System.EventArgs) Handles PasteToolStripButton.Click
        PasteFromClipBoard()
    End Sub

    Private Sub OpenToolStripButton_Click(sender As Object, e As EventArgs)
        ReloadData()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Reports the outcome of ValidateDepths as a message box only; it changes no data.
        If Not ValidateDepths() Then
            MsgBox("Validation Error", MsgBoxStyle.Exclamation)
        Else
            MsgBox("Valid", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        DataGridView1.SelectAll()
    End Sub

    Private Sub AddRangeOfDepthsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles AddRangeOfDepthsToolStripMenuItem.Click
        ' Pending grid edits are saved first, because the inserted rows are shown by reloading the
        ' grid afterwards.
        SaveData(False)
        RangeStartDepth = Nothing
        RangeEndDepth = Nothing
        RangeStep = Nothing
        DepthRangeDialog.ShowDialog()
        ' RangeStartDepth, RangeEndDepth and RangeStep are cleared before the dialog so values
        ' from an earlier run are not reused.
        If DepthRangeDialog.DialogResult = Windows.Forms.DialogResult.OK Then
            Try
                Dim iDep As Double, strSQL As String, EndDep As Double, StartDep As Double
                StartDep = RangeStartDepth
                ' The loop limit allows one thousandth of a step extra. Without it, rounding in
                ' the repeated addition of RangeStep could push iDep just past EndDep and drop the
                ' last interval.
                EndDep = (RangeEndDepth - RangeStep)
                ' Each pass inserts one interval from iDep to iDep plus RangeStep. The loop stops at
                ' RangeEndDepth minus RangeStep, so the last interval ends at RangeEndDepth. For
                ' example, RangeStartDepth = 0, RangeEndDepth = 10 and RangeStep = 2 give five rows:
                ' 0-2, 2-4, 4-6, 6-8 and 8-10.
                For iDep = StartDep To EndDep + RangeStep / 1000 Step RangeStep
                    ' Column names pass through fPar. The project and borehole values have their
                    ' single quotes doubled inside the quoted literals, and the depths are written
                    ' as plain numbers.
                    strSQL = "INSERT INTO " & Me.TableName & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & ") "
                    strSQL = strSQL & " VALUES ('" & Replace(CurrentProject, "'", "''") & "','" & Replace(Borehole, "'", "''") & "'," & CStr(iDep) & "," & (iDep + RangeStep) & ");"
                    ' Each interval is a separate statement. A failure jumps to the Catch, which
                    ' reports the error and exits without reloading, so the grid does not show any
                    ' rows already inserted.
                    ExecuteSQL(strSQL, True, False, Nothing, Nothing)
                Next
            Catch ex As Exception
                FormatError(ex, "", False, 0)
                Exit Sub
            End Try
            ' Reloading shows the new rows in the grid.
            ReloadData()
        End If
    End Sub

    Private Sub TranslateCodesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TranslateCodesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            DatabaseExplorer.ToolStripProgressBar1.Visible = True
            Dim iCol As Integer
            Dim iRow As Integer
            ' Column 0 is skipped, and so are the project, borehole and depth columns, matched by
            ' header text. Their values are keys and are never translated.
            For iCol = 1 To DataGridView1.ColumnCount - 1
                ' Progress is the fraction of columns done, scaled to the bar's maximum. For
                ' example, column 5 of 20 with a maximum of 100 sets 25.
                DatabaseExplorer.ToolStripProgressBar1.Value = CInt(iCol / DataGridView1.ColumnCount * DatabaseExplorer.ToolStripProgressBar1.Maximum)
                If DataGridView1.Columns(iCol).HeaderText <> ProjectFieldName And DataGridView1.Columns(iCol).HeaderText <> BoreholeFieldName And DataGridView1.Columns(iCol).HeaderText <> DepthFromFieldName And DataGridView1.Columns(iCol).HeaderText <> DepthToFieldName Then
                    ' Stops at RowCount - 2, leaving the last grid row untouched.
                    For iRow = 0 To DataGridView1.RowCount - 2
                        Dim cell As DataGridViewCell = DataGridView1.Item(iCol, iRow)
                        ' Empty cells are left as they are. A cell holding Nothing throws here,
                        ' and the Catch reports the error and hides the progress bar.
                        If cell.Value.ToString <> "" Then
                            cell.Value = CodeToDescription(DataGridView1.Columns(iCol).HeaderText, cell.Value.ToString)
                        End If
                    Next
                End If
            Next
            DatabaseExplorer.ToolStripProgressBar1.Visible = False
            DatabaseExplorer.ToolStripProgressBar1.Value = 0
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            FormatError(ex, "", False, 0)
            DatabaseExplorer.ToolStripProgressBar1.Visible = False
        End Try
    End Sub

    Private Sub TranslateLiteralsToCodesToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles TranslateLiteralsToCodesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim iCol As Integer
            Dim iRow As Integer
            ' Goes row by row over every column from 1, key columns included, unlike the
            ' code-to-description pass.
            For iRow = 0 To DataGridView1.RowCount - 2
                For iCol = 1 To DataGridView1.ColumnCount - 1
                    Dim cell As DataGridViewCell = DataGridView1.Item(iCol, iRow)
                    If cell.Value.ToString <> "" Then
                        ' The cell is assigned only when the lookup changes the text, so unchanged
                        ' cells do not raise CellValueChanged.
                        If DescriptionToCode(DataGridView1.Columns(iCol).HeaderText, cell.Value.ToString) <> cell.Value.ToString Then
                            cell.Value = DescriptionToCode(DataGridView1.Columns(iCol).HeaderText, cell.Value.ToString)
                        End If
                    End If
                Next
            Next
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub


    Private Sub RecalculateFieldsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RecalculateFieldsToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim iRow As Integer, iCol As Integer
        Try
            Dim cell As DataGridViewCell
            ' This table-name test is case-sensitive, while the density test below upper-cases the
            ' name. Core recovery also covers every row, while density skips the last.
            If TableName = "CoreRecovery" Then
                For iRow = 0 To DataGridView1.RowCount - 1
                    cell = DataGridView1.Item(iCol, iRow)
                    Dim DepthFrom As Object = 0, DepthTo As Object = 0, RQDLength As Object = 0, RecoveredLength As Object = 0
                    ' Each row has its own Try, so a row with blank values or a zero-length
                    ' interval is skipped and the others are still recalculated.
                    Try
                        Dim iField As Integer
                        For iField = 0 To DataGridView1.ColumnCount - 1
                            cell = DataGridView1.Item(iField, iRow)
                            If DataGridView1.Columns.Item(cell.ColumnIndex).Name = DepthFromFieldName Then DepthFrom = cell.Value
                            If DataGridView1.Columns.Item(cell.ColumnIndex).Name = DepthToFieldName Then DepthTo = cell.Value
                            If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "RQDLENGTH" Then RQDLength = cell.Value
                            If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "RECOVEREDLENGTH" Then RecoveredLength = cell.Value
                        Next
                        For iField = 0 To DataGridView1.ColumnCount - 1
                            cell = DataGridView1.Item(iField, iRow)
                            ' The percentage is truncated to two decimals by Int(x * 100) / 100.
                            ' For example, 1 / 3 * 100 = 33.333 becomes 3333.33, then Int gives
                            ' 3333, then 33.33.
                            If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "RQDPERCENT" Then cell.Value = Int(RQDLength / (DepthTo - DepthFrom) * 100 * 100) / 100
                            If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "RECOVERYPERCENT" Then cell.Value = Int(RecoveredLength / (DepthTo - DepthFrom) * 100 * 100) / 100
                        Next
                    Catch ex As Exception
                    End Try
                Next
            End If
            If UCase(TableName) = "DENSITY" Then
                For iRow = 0 To DataGridView1.RowCount - 2
                    Try
                        Dim MassAir As Object = 0
                        Dim MassWater As Object = 0
                        Dim iField As Integer
                        For iField = 0 To DataGridView1.ColumnCount - 1
                            cell = DataGridView1.Item(iField, iRow)
                            If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "MASS_AIR" Then MassAir = cell.Value
                            If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "MASS_WATER" Then MassWater = cell.Value
                        Next
                        For iField = 0 To DataGridView1.ColumnCount - 1
                            cell = DataGridView1.Item(iField, iRow)
                            If UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "RD" Or UCase(DataGridView1.Columns.Item(cell.ColumnIndex).Name) = "SG" Then
                                ' Unlike the change handler, this writes only to RD and SG and
                                ' does not require positive masses first.
                                cell.Value = MassAir / (MassAir - MassWater)
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                Next
            End If
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    Private Sub FindAndReplaceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FindAndReplaceToolStripMenuItem.Click
        If DataGridView1.SelectedCells.Count > 0 Then
            ' The dialog works directly on the selected cells. Invalidate then repaints the grid
            ' so the replacements appear.
            FindAndReplace.Cells = DataGridView1.SelectedCells
            FindAndReplace.ShowDialog()
            DataGridView1.Invalidate()
        Else
            MsgBox("No cells selected", MsgBoxStyle.Exclamation, "Find and Replace")
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Returns True as initialised and never changes it. Problems are reported only through
    ''' HelpMessage and row ErrorText. The interval checks run only when both depth columns are
    ''' found, that is when iFound reaches 2.
    ''' </summary>
    Private Function ValidateCells() As Boolean
        ValidateCells = True
        Dim DepthFromCol As Integer, DepthToCol As Integer, iFound As Integer
        Dim column As DataGridViewColumn
        For Each column In DataGridView1.Columns
            If column.Name = DepthFromFieldName Then
                DepthFromCol = column.Index
                iFound = iFound + 1
            End If
            If column.Name = DepthToFieldName Then
                DepthToCol = column.Index
                iFound = iFound + 1
            End If
        Next
        If iFound = 2 Then
            Dim iRow As Integer
            Dim sngFrom() As Double, sngTo() As Double
            ' One array slot per grid row holds each row's depth-from and depth-to, so every row
            ' can be compared with every other row.
            ReDim sngFrom(0 To DataGridView1.RowCount - 1)
            ReDim sngTo(0 To DataGridView1.RowCount - 1)
            For Each row As DataGridViewRow In DataGridView1.Rows
                iRow = iRow + 1
                Dim cellFrom As DataGridViewCell = DataGridView1.Item(DepthFromFieldName, iRow - 1)
                Dim cellTo As DataGridViewCell = DataGridView1.Item(DepthToFieldName, iRow - 1)
                ' Cell values are converted to Double on assignment.
                sngFrom(iRow - 1) = cellFrom.Value
                sngTo(iRow - 1) = cellTo.Value
            Next
            iRow = 1
            For Each row As DataGridViewRow In DataGridView1.Rows
                Dim cellFrom As DataGridViewCell = DataGridView1.Item(DepthFromFieldName, iRow - 1)
                Dim cellTo As DataGridViewCell = DataGridView1.Item(DepthToFieldName, iRow - 1)
                ' Each row is first checked for an inverted interval, then for a zero-length one.
                ' A later check overwrites ErrorText, so only the last failing message stays on
                ' the row.
                If cellFrom.Value > cellTo.Value Then
                    HelpMessage("Error at depth " & cellFrom.Value)
                    row.ErrorText = "Depth to less than depth to"
                End If
                If cellFrom.Value = cellTo.Value Then
                    HelpMessage("Error at depth " & cellFrom.Value)
                    row.ErrorText = "Depth from equals depth to"
                End If
                Dim iCheck As Integer
                For iCheck = 0 To DataGridView1.RowCount - 1
                    ' Flags a depth-from lying strictly inside another interval. A row never
                    ' matches itself here, because its depth-from is not greater than itself. For
                    ' example, a row from 4 to 6 against another from 2 to 5 gives 4 > 2 and 4 <
                    ' 5, so it is an overlap.
                    If cellFrom.Value > sngFrom(iCheck) And cellFrom.Value < sngTo(iCheck) Then
                        HelpMessage("Error at depth " & cellFrom.Value)
                        row.ErrorText = "Overlapping Interval"
                    End If
                    ' Excludes the row itself and treats interval ends as open, so intervals that
                    ' only touch pass. For example, a row from 2 to 5 against one from 5 to 8
                    ' gives 5 > 5, which is false, so no error.
                    If iCheck <> iRow - 1 And cellTo.Value > sngFrom(iCheck) And cellFrom.Value < sngTo(iCheck) Then
                        HelpMessage("Error at depth " & cellFrom.Value)
                        row.ErrorText = "Overlapping Interval"
                    End If
                Next
                iRow = iRow + 1
            Next
        End If
    End Function

End Class
