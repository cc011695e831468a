Partial Public Class CompositesDialogBox
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub


    ''' <summary>
    ''' The input and destination lists offer interval tables, interval queries and depth tables.
    ''' The intervals list offers tables and queries. Every other list offers interval tables only.
    ''' </summary>
    Private Sub CompositingDialog_Load(ByVal sender As Object, ByVal e As EventArgs)
        Call AddProjectsToCombo(cboProject, True, "")

        Call AddIntervalTableNamesAsItems(cboInpTable)
        Call AddIntervalQueryNamesAsItems(cboInpTable, False)
        Call AddDepthTableNamesAsItems(cboInpTable, False)

        Call AddIntervalTableNamesAsItems(cboDestTable)
        Call AddIntervalQueryNamesAsItems(cboDestTable, False)
        Call AddDepthTableNamesAsItems(cboDestTable, False)

        Call AddIntervalTableNamesAsItems(cboIntervalsTable)
        Call AddIntervalQueryNamesAsItems(cboIntervalsTable, False)

        Call AddIntervalTableNamesAsItems(cboResultsIntervalTableName)

        Call AddIntervalTableNamesAsItems(cboTableToComposite)

        Call AddIntervalTableNamesAsItems(cboFixedCompTableName)

        Call AddIntervalTableNamesAsItems(cboFixedWidthResultsTable)

        Call AddIntervalTableNamesAsItems(cboFixedWidthTableName)

        Call AddIntervalTableNamesAsItems(cboDesigCompositeTable)

        Call AddIntervalTableNamesAsItems(cboDesigResultsTable)

        Call AddIntervalTableNamesAsItems(cboDesigTablename)

        Call AddIntervalTableNamesAsItems(cboUndilTable)

        Call AddIntervalTableNamesAsItems(cboUndilCompTable)

        Call AddIntervalTableNamesAsItems(cboUndilResults)


        ' Called after every list is filled. Any table text it sets fires the matching TextChanged
        ' handler and refills that table's field list.
        Call LoadFormEntries(Me)

    End Sub


    ''' <summary>
    ''' TextChanged fires on every keystroke as well as on a pick from the list, so the borehole
    ''' list is rebuilt for each partial project name typed.
    ''' </summary>
    Private Sub cboProject_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProject.TextChanged
        Call AddBoreholesToCombo(cboBorehole, cboProject.Text, True, CurrentProject)
        ' Set after the refill so the borehole box always shows "*" for a newly entered project,
        ' rather than a borehole left over from the previous project.
        cboBorehole.Text = "*"
    End Sub

    ''' <summary>
    ''' The destination field list follows the destination table text, including partial or empty
    ''' text while the user types.
    ''' </summary>
    Private Sub cboDestTable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDestTable.TextChanged
        Call AddFieldNamesAsItems(cboDestField, cboDestTable.Text)
    End Sub

    ''' <summary>
    ''' The input field list follows the input table text in the same way as the destination pair.
    ''' </summary>
    Private Sub cboInpTable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInpTable.TextChanged
        Call AddFieldNamesAsItems(cboInpField, cboInpTable.Text)
    End Sub


End Class
