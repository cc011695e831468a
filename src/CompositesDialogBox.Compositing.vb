' Runs the compositing chosen by the selected tab when OK is pressed. The handler first checks the
' entries and prepares the destination table. If that table already has rows, it asks once whether
' to clear them and backs it up to CSV on Yes. It then reads the boreholes that match the project
' and borehole filters, and for each one builds result intervals and writes them with INSERT
' statements. The answer to the overwrite prompt is kept in Result and checked again inside each
' branch before that borehole's old rows are deleted. One connection serves the borehole reader
' and every inner reader until the loop ends.
Imports System.Data.OleDb
Imports GemBox.Spreadsheet
Imports MathNet.Numerics.Statistics
Imports Syncfusion.Windows.Forms.Tools
Imports System.Math
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class CompositesDialogBox
    Inherits System.Windows.Forms.Form


    Private Sub OK_Button_Click_1(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Try
            Dim CompositeType As String
            Dim ProjectName As String
            Dim BoreholeName As String
            Dim Result As MsgBoxResult

            ' This runs before any check, so the entries are saved even when the click stops at a
            ' missing project or table.
            SaveFormEntries(Me)

            Dim CompositeResultsTable As String = ""
            CompositeType = ""
            ' The tab caption picks the mode, so the strings in both Select Case blocks must match
            ' the captions exactly. A tab whose caption matches no case leaves
            ' CompositeResultsTable empty.
            CompositeType = TabControl1.SelectedTab.Text
            'Exit if no project selected
            If cboProject.Text = "" Then
                ' Stops before any table is created or prompt shown, so nothing in the database
                ' changes.
                HelpMessage("Error : Select a project")
                Exit Sub
            End If

            'Set Borehole to "*" if nothing entered
            If cboBorehole.Text = "" Then cboBorehole.Text = "*"

            'Check if valid destination table was enetered or create it
            Select Case CompositeType
                ' Every one of the four entries must be filled in. A blank one shows a message and
                ' ends the click before the results table is touched.
                Case "Composite by Reef Designation"
                    CompositeResultsTable = cboDesigResultsTable.Text
                    If CompositeResultsTable = "" Then
                        MsgBox("No output table specified.", MsgBoxStyle.Exclamation, "Composite by reef Designation")
                        Exit Sub
                    End If
                    If cboDesigTablename.Text = "" Then
                        MsgBox("No designation table specified.", MsgBoxStyle.Exclamation, "Composite by reef Designation")
                        Exit Sub
                    End If
                    If cboDesigFieldname.Text = "" Then
                        MsgBox("No designation fieldname specified.", MsgBoxStyle.Exclamation, "Composite by reef Designation")
                        Exit Sub
                    End If
                    If cboDesigCompositeTable.Text = "" Then
                        MsgBox("No table to composite specified.", MsgBoxStyle.Exclamation, "Composite by reef Designation")
                        Exit Sub
                    End If
                    ' The table is created only if it is missing. The designation field and one
                    ' field per grid row are then passed to AddField every time, whether or not
                    ' the table was just created.
                    If Not CheckIfTableExists(CompositeResultsTable) Then
                        CreateIntervalTable((CompositeResultsTable))
                    End If
                    AddField(CompositeResultsTable, cboDesigFieldname.Text, "VARCHAR", True, True, True)
                    ' The loop runs to Rows.Count - 1 and reads row I - 1, so the last grid row is
                    ' skipped. In a grid that lets users add rows, that row is the blank new row.
                    For I = 1 To dgvDesig.Rows.Count - 1
                        AddField(CompositeResultsTable, dgvDesig(0, I - 1).Value.ToString, "DOUBLE", True, True, True)
                    Next
                ' Nothing is created or added for this mode. The inserts later write straight into
                ' cboDestTable and the field named in cboDestField, so they must already exist.
                Case "Classify by Value"
                    CompositeResultsTable = cboDestTable.Text
                Case "Composite Intervals"
                    CompositeResultsTable = cboResultsIntervalTableName.Text
                    If Not CheckIfTableExists(CompositeResultsTable) Then
                        CreateIntervalTable((CompositeResultsTable))
                    End If
                    ' Unlike the designation mode, the label field is added only when
                    ' CheckIfFieldExists says it is missing.
                    If Not CheckIfFieldExists(CompositeResultsTable, cboIntervalsFieldname.Text) Then
                        AddField(CompositeResultsTable, cboIntervalsFieldname.Text, "VARCHAR", True, True, False)
                    End If
                Case "Composite Fixed Length Intervals"
                    CompositeResultsTable = cboFixedWidthResultsTable.Text
                    If Not CheckIfTableExists(CompositeResultsTable) Then
                        CreateIntervalTable((CompositeResultsTable))
                    End If
                    ' The label field is needed only when fixed widths are cut from an interval
                    ' table. The whole-hole inserts further down carry no label column.
                    If chkIntervals.CheckState = CheckState.Checked Then
                        AddField(CompositeResultsTable, cboFixedWidthFieldName.Text, "VARCHAR", True, True, False)
                    End If
                Case "Composite by Elevation"
                Case "Composite Interval - Undilute"
                    CompositeResultsTable = cboUndilResults.Text
                    If Not CheckIfTableExists(CompositeResultsTable) Then
                        CreateIntervalTable((CompositeResultsTable))
                    End If
                    ' The label field and one field per dgvUndil row (again leaving out the last
                    ' row) are added to the results table.
                    AddField(CompositeResultsTable, cboUndilField.Text, "VARCHAR", True, False, False)

                    For I = 1 To dgvUndil.Rows.Count - 1
                        AddField(CompositeResultsTable, dgvUndil(0, I - 1).Value.ToString, "DOUBLE", True, False, False)
                    Next
            End Select

            'ask if existing data in destination table is to be overwritten
            If CheckifTableHasRows(CompositeResultsTable) Then
                ' Result is read again in each branch to decide whether to clear each borehole's
                ' rows, so after No the earlier rows stay.
                Result = MsgBox("Delete the contents of the destinations table?", MsgBoxStyle.YesNo, "Overwrite Existing Compositing Results")
                If Result = MsgBoxResult.No Then ' User chose No.
                End If
                ' Before any rows are deleted, Yes exports the table to a CSV in VGBackupsFolder.
                ' The file name is the table name, the word Deleted and the current date as day,
                ' full month and year. When the table has no rows, no prompt is shown and Result
                ' keeps its default value, which is neither Yes nor No.
                If Result = MsgBoxResult.Yes Then ' User chose Yes.
                    ExportTableToSpreadsheet(CompositeResultsTable, VGBackupsFolder & "/" & CompositeResultsTable & " Deleted " & Format(Now(), "dd-MMMM-yyyy") & ".csv", cboProject.Text)
                End If
            End If
            'get list of boreholes to process
            Dim CriteriaString As String = ""
            Dim ClassifySQL As String = ""
            Dim QueryString As String = ""

            ' The column order matters. The loop reads project as column 0, borehole as column 1
            ' and max depth as column 2; the whole-hole fixed-width mode uses column 2 as the
            ' bottom of the hole.
            QueryString = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," &
                fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(MaxDepthFieldName) &
                 " FROM " & fPar(BoreholeTableName)
            ' so far just add project and borehole as multiple project borehole query to come
            If cboProject.Text = "*" Then QueryString = QueryString & " "
            ' Apostrophes in the project name are doubled so the name fits inside a quoted SQL
            ' literal.
            If Not cboProject.Text = "*" Then
                QueryString = QueryString & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(cboProject.Text, "'", "''") & "' "
            End If
            ' The keyword depends on whether a project filter was added. With project "*" and
            ' borehole BH1 the text gets WHERE Borehole = 'BH1'; with a named project it gets AND.
            ' A borehole of "*" adds no filter.
            If Not cboBorehole.Text = "*" And Not cboBorehole.Text = "" Then
                QueryString = QueryString & If(cboProject.Text = "*", " WHERE ", " AND ") & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = '" & Replace(cboBorehole.Text, "'", "''") & "' "
            End If

            'get records
            QueryString = QueryString & " ORDER BY " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " "
            ' The rows come back ordered by project and then borehole, so the progress messages
            ' follow that order.
            Debug.Print(QueryString)

            Dim Composite As Intervals = Nothing
            ' This connection is shared by the borehole reader and every command created inside
            ' the loop. It is disposed only after the last borehole.
            Dim myconn As New MyDBConnection

            Dim myComm = myconn.Connection.CreateCommand
            myComm.CommandText = QueryString
            Dim myReader = ReadAll(myComm)
            ' With no matching boreholes the click ends here, without the closing prompt and
            ' without disposing myconn.
            If myReader.HasRows = False Then
                HelpMessage("No boreholes found for these criteria")
                Exit Sub
            End If

            While myReader.Read = True
                ' Each borehole has its own Try. An exception is reported with that borehole's
                ' project and name, and the loop goes on to the next borehole.
                Try

                    ' The apostrophe-doubled copies below are what every WHERE and VALUES literal
                    ' in the branches uses.
                    BoreholeName = myReader(1)
                    ProjectName = myReader(0)
                    Dim SafeProject As String = Replace(ProjectName, "'", "''")
                    Dim SafeBorehole As String = Replace(BoreholeName, "'", "''")

                    HelpMessage("Processing Borehole " & ProjectName & " : " & BoreholeName)

                    Select Case CompositeType
                        Case "Classify by Value"
                            ' A new list is made for each borehole, so classes from one borehole
                            ' never carry into the next.
                            Composite = New Intervals
                            'create classified interval information
                            If IsIntervalTable((cboInpTable.Text)) Then
                                ClassifySQL = "SELECT " & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," &
                            fPar(cboInpField.Text) & " FROM " & fPar(cboInpTable.Text) & " "
                                ClassifySQL = ClassifySQL & " WHERE " & fPar(ProjectFieldName) & " = '" & SafeProject & "' AND  " &
                            fPar(BoreholeFieldName) & " = '" & SafeBorehole & "' "
                                ClassifySQL = ClassifySQL & " ORDER BY " & fPar(DepthFromFieldName) & " "
                            End If
                            If IsPointdepthTable((cboInpTable.Text)) Then
                                ClassifySQL = "SELECT " & fPar(PointDepthFieldName) & "," & fPar(cboInpField.Text) & " FROM " & fPar(cboInpTable.Text) & " "
                                ClassifySQL = ClassifySQL & " WHERE " & fPar(ProjectFieldName) & " = '" & SafeProject & "' AND  " &
                            fPar(BoreholeFieldName) & " = '" & SafeBorehole & "' "
                                ClassifySQL = ClassifySQL & " ORDER BY " & fPar(PointDepthFieldName) & " "
                            End If
                            Debug.Print(ClassifySQL)

                            Dim IntervalCommand = myconn.Connection.CreateCommand
                            IntervalCommand.CommandText = ClassifySQL
                            Dim IntervalReader = ReadAll(IntervalCommand)

                            ' A borehole with no input rows does nothing at all, so its earlier
                            ' results stay in the destination table.
                            If IntervalReader.HasRows = False Then
                            Else 'select  first record in record set

                                If IsIntervalTable((cboInpTable.Text)) Then
                                    While IntervalReader.Read = True
                                        For intCompTableCount = 0 To (DataGridView1.RowCount - 2)
                                            ' Every class row is tested against the value read
                                            ' from column 2. Each class that matches adds the
                                            ' whole from-to interval with the class name, so
                                            ' overlapping class ranges add the same depths more
                                            ' than once.
                                            If IsGreaterThanLowerLimitandLessThanOrEqualUpperLimit(Val(DataGridView1("ValueFrom", intCompTableCount).Value), Val(DataGridView1("ValueTo", intCompTableCount).Value), Val(InvariantText(IntervalReader(2)))) Then
                                                Composite = AddNewInterval(Composite, IntervalReader(0), IntervalReader(1), DataGridView1("ClassName", intCompTableCount).Value, "", "")
                                            End If
                                        Next
                                    End While
                                End If
                                If IsPointdepthTable((cboInpTable.Text)) Then
                                    Dim StartDepth As Double = 0
                                    Dim EndDepth As Double
                                    Dim PointDepth As Double
                                    Dim Field1String As String = Nothing

                                    'put first point in starting value
                                    IntervalReader.Read()
                                    ' The first point is read outside the loop; HasRows has
                                    ' already shown there is at least one row. Its value is kept
                                    ' as text and turned into a number with Val for each class
                                    ' test.
                                    StartDepth = IntervalReader(0)
                                    PointDepth = StartDepth
                                    Field1String = InvariantText(IntervalReader(1))
                                    While IntervalReader.Read = True
                                        For intCompTableCount = 0 To (DataGridView1.RowCount - 2)
                                            If IsGreaterThanLowerLimitandLessThanOrEqualUpperLimit _
                                                (Val(DataGridView1("ValueFrom", intCompTableCount).Value), Val(DataGridView1("ValueTo", intCompTableCount).Value), Val(Field1String)) Then
                                                ' Each point's value gets the span from StartDepth
                                                ' to halfway towards the next point. StartDepth then
                                                ' moves to that midpoint. For example, points at 10,
                                                ' 12 and 16 give the spans 10 to 11, 11 to 14 and,
                                                ' for the last point, 14 to 16.
                                                EndDepth = (IntervalReader(0) + PointDepth) / 2
                                                ' The interval added belongs to the previous point,
                                                ' whose value is held in Field1String. The current
                                                ' row's value is stored only after the class loop.
                                                Composite = AddNewInterval(Composite, StartDepth, EndDepth, DataGridView1("ClassName", intCompTableCount).Value, "", "")
                                            End If
                                        Next
                                        'assign new starting values
                                        StartDepth = (IntervalReader(0) + PointDepth) / 2
                                        PointDepth = IntervalReader(0)
                                        Field1String = InvariantText(IntervalReader(1))
                                    End While
                                    ' The last point gets the span from the last midpoint down to
                                    ' its own depth. A single point at 10 leaves StartDepth and
                                    ' PointDepth both at 10, so the greater-than test adds
                                    ' nothing.
                                    For intCompTableCount = 0 To (DataGridView1.RowCount - 2)
                                        If PointDepth > StartDepth And IsGreaterThanLowerLimitandLessThanOrEqualUpperLimit _
                                            (Val(DataGridView1("ValueFrom", intCompTableCount).Value), Val(DataGridView1("ValueTo", intCompTableCount).Value), Val(Field1String)) Then
                                            Composite = AddNewInterval(Composite, StartDepth, PointDepth, DataGridView1("ClassName", intCompTableCount).Value, "", "")
                                        End If
                                    Next
                                End If

                                ' The list returned by OptimiseIntervals replaces Composite and is
                                ' what gets written below.
                                Composite = OptimiseIntervals(Composite)


                                Dim q As Long
                                Dim SQL1 As String

                                ' Old rows are cleared only now, after input data was found, and
                                ' unless the user chose No. The raw project and borehole values
                                ' from the outer reader are passed in.
                                If Result <> MsgBoxResult.No Then DeleteBoreholeDataFromTable(myReader(0), myReader(1), cboDestTable.Text, True, False)

                                'loop through pseudo
                                For q = 1 To Composite.count
                                    SQL1 = "INSERT INTO " & fPar(cboDestTable.Text) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(cboDestField.Text) & ") "
                                    ' The class name is written as a quoted literal with its
                                    ' apostrophes doubled.
                                    SQL1 = SQL1 & " VALUES ('" & SafeProject & "','" & SafeBorehole & "'," & InvariantText(Composite.Froms(q)) & "," & InvariantText(Composite.Tos(q)) & ",'" & Replace(Composite.Field1(q), "'", "''") & "')"
                                    Debug.Print(SQL1)
                                    ExecuteSQL(SQL1, True, False, Nothing, Nothing)

                                Next q
                            End If


                            ' ClassNames is grown one slot at a time and filled from index 1, so
                            ' index 0 stays empty. Three grid rows plus the blank row give an
                            ' array of length 4 with names in 1 to 3.
                            Case "Composite by Reef Designation"
                                Dim DR As clsUndergroundChannels = Nothing
                                Dim SampleAmounts As New clsUndergroundChannels.SampleChannel
                                Dim ClassNames() As String = Nothing

                                For i = 1 To (dgvDesig.RowCount - 1)
                                    ReDim Preserve ClassNames(i)
                                    ClassNames(i) = dgvDesig(0, i - 1).Value.ToString
                                Next

                                'composite sampgrades with description
                                If Result <> MsgBoxResult.No Then DeleteBoreholeDataFromTable(myReader(0), myReader(1), cboDesigResultsTable.Text, False, False)
                                ' The borehole's rows are cleared first unless the user chose No.
                                ' LoadUGChannel then gets the connection string, the table and
                                ' field names, the class list, the results table and this
                                ' borehole, and does the compositing itself.
                                SampleAmounts.LoadUGChannel(CurrentConnectionString, cboDesigTablename.Text, cboDesigFieldname.Text, cboDesigCompositeTable.Text, ClassNames, cboDesigResultsTable.Text, ProjectName, BoreholeName)
                            Case "Composite Intervals"
                                Dim GetIntervals As String
                                GetIntervals = "SELECT " & fPar(cboIntervalsTable.Text) & "." & fPar(DepthFromFieldName) & "," & fPar(cboIntervalsTable.Text) & "." & fPar(DepthToFieldName) & "," & fPar(cboIntervalsTable.Text) & "." & fPar(cboIntervalsFieldname.Text) _
                                  & " FROM " & cboIntervalsTable.Text & " WHERE " & fPar(ProjectFieldName) & " = '" & SafeProject & "' AND  " &
                            fPar(BoreholeFieldName) & " = '" & SafeBorehole & "'  ORDER BY " & fPar(DepthFromFieldName) & "; "
                                Dim Fields As Integer
                                Dim i As Integer

                                ' Fields counts the grid rows without the trailing blank row.
                                ' Field i matches grid row i - 1 and column 1 + i of the sample
                                ' query.
                                Fields = dgvFields.RowCount - 1

                                Dim GetSamples As String
                                GetSamples = "SELECT " & fPar(cboTableToComposite.Text) & "." & fPar(DepthFromFieldName) & "," & fPar(cboTableToComposite.Text) & "." & fPar(DepthToFieldName)

                                For i = 1 To Fields
                                    GetSamples = GetSamples & "," & fPar(cboTableToComposite.Text) & "." & fPar(dgvFields(0, i - 1).Value.ToString)
                                    ' AddField is called for every field on every borehole, not
                                    ' only once before the loop.
                                    AddField(cboResultsIntervalTableName.Text, dgvFields(0, i - 1).Value.ToString, "DOUBLE", True, True, True)
                                Next
                                GetSamples = GetSamples & " FROM " & fPar(cboTableToComposite.Text) & " WHERE " & fPar(ProjectFieldName) & " = '" & SafeProject & "' AND  " &
                            fPar(BoreholeFieldName) & " = '" & SafeBorehole & "'  ORDER BY " & fPar(DepthFromFieldName) & "; "

                                Debug.Print(GetSamples)
                                Dim ISamps() As Intervals

                                Dim ISamp As Intervals
                                ' One list per field, using indexes 1 to Fields; slot 0 is never
                                ' filled.
                                ReDim ISamps(Fields)

                                For i = 1 To Fields
                                    ISamp = New Intervals
                                    ISamps(i) = ISamp
                                Next

                                Dim SampleCommand = myconn.Connection.CreateCommand
                                SampleCommand.CommandText = GetSamples
                                Debug.Print(GetSamples)
                                Dim SampleReader = ReadAll(SampleCommand)

                                If SampleReader.HasRows = False Then
                                    ' The borehole is left as it is when it has no samples; its
                                    ' intervals are not read and its old results are not deleted.
                                    HelpMessage("WARNING : No samples found in table : " & cboTableToComposite.Text)
                                Else
                                    'loop through first table and get samples between depths
                                    While SampleReader.Read = True
                                        For i = 1 To Fields
                                            ' Every sample row is added to every field's list, so
                                            ' all lists share the same depths. The new last entry
                                            ' at index count gets the row's from, to and the text
                                            ' of that field's value.
                                            ISamps(i).AddInterval(ISamps(i))
                                            ISamps(i).Froms(ISamps(i).count) = SampleReader(0)
                                            ISamps(i).Tos(ISamps(i).count) = SampleReader(1)
                                            ISamps(i).Field1(ISamps(i).count) = InvariantText(SampleReader(1 + i))
                                        Next
                                    End While


                                    Debug.Print(GetIntervals)
                                    Dim IntervalCommand = myconn.Connection.CreateCommand
                                    Dim Average As Nullable(Of Double)
                                    Dim QueryString1 As String
                                    Dim CalcString As String = "Calculating composite : "
                                    Dim CalcCount As Integer = 0

                                    IntervalCommand.CommandText = GetIntervals
                                    Dim IntervalReader = ReadAll(IntervalCommand)
                                    ' With no composite intervals, Continue While moves on to the
                                    ' next borehole before the delete below, so its earlier
                                    ' results stay.
                                    If IntervalReader.HasRows = False Then
                                        HelpMessage("WARNING : No composite intervals found in table : " & cboIntervalsTable.Text)
                                        Continue While
                                    End If
                                    If Result <> MsgBoxResult.No Then DeleteBoreholeDataFromTable(myReader(0), myReader(1), cboResultsIntervalTableName.Text, False, False)
                                    While IntervalReader.Read = True

                                        CalcString = "Calculating composite : " & IntervalReader(2) & " (" &
                                            IntervalReader(0) & "-" & IntervalReader(1) & ") "

                                        ' The column list and the VALUES list are built side by
                                        ' side. A field joins both only when CalculateComposite
                                        ' returns a value, so a field with no overlapping samples
                                        ' is left out of that row.
                                        QueryString = "INSERT INTO " & fPar(cboResultsIntervalTableName.Text) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," &
                                        fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(cboIntervalsFieldname.Text)
                                        QueryString1 = " VALUES ('" & SafeProject & "','" & SafeBorehole & "'," & InvariantText(IntervalReader(0)) & "," & InvariantText(IntervalReader(1)) & ",'" & Replace(IntervalReader(2).ToString, "'", "''") & "'"

                                        For i = 1 To Fields
                                            Average = Nothing
                                            ' The average for this field is taken over the
                                            ' interval's from and to depths, using that field's
                                            ' sample list.
                                            Average = CalculateComposite(ISamps(i).Froms, ISamps(i).Tos, ISamps(i).Field1, IntervalReader(0), IntervalReader(1), True)
                                            If Average.HasValue Then
                                                QueryString = QueryString & "," & dgvFields(0, i - 1).Value.ToString
                                                ' For example, with fields Au and Ag where only Au
                                                ' gives 2.5 over the interval, the row ends with Au
                                                ' in the column list and 2.5 in VALUES, and Ag stays
                                                ' unset.
                                                QueryString1 = QueryString1 & "," & InvariantText(Average)
                                                CalcCount += 1
                                                CalcString = CalcString & dgvFields(0, i - 1).Value.ToString & "=" & Average & " "
                                            End If
                                        Next i
                                        If CalcCount > 0 Then

                                            HelpMessage(CalcString)
                                            'insert retrieved data into temp file Interval, From, Depth, AvGrade, AvGT, AvGradeXAcc
                                            QueryString = QueryString & ") " & QueryString1 & ");"
                                            ExecuteSQL(QueryString, False, False, Nothing, Nothing)
                                        End If
                                    End While
                                End If
                            Case "Composite Fixed Length Intervals"
                            Dim Fields As Integer
                            Dim i As Integer

                            ' Val gives 0 for text that is not a number, so a blank or wrong width
                            ' is caught by the check below. A blank minimum width gives 0, which
                            ' keeps every piece.
                            Dim IntervalWidth As Double = Val(txIntervalWidth.Text)
                            Dim MinimumWidth As Double = Val(txMinimumWidth.Text)
                            ' A width of 0 would never step on down the hole, so the borehole is
                            ' left as it is.
                            If IntervalWidth <= 0 Then HelpMessage("The interval width must be above 0") : Exit Select

                            ' As in the interval mode, field i comes from grid row i - 1 and from
                            ' column i + 1 of the sample query.
                            Fields = dgvFixedWidth.RowCount - 1

                            ' get the base iterations
                            Dim GetSamples As String
                            GetSamples = "SELECT " & fPar(cboFixedCompTableName.Text) & "." & fPar(DepthFromFieldName) & "," & fPar(cboFixedCompTableName.Text) & "." & fPar(DepthToFieldName)

                            For i = 1 To Fields
                                GetSamples = GetSamples & "," & fPar(cboFixedCompTableName.Text) & "." & fPar(dgvFixedWidth(0, i - 1).Value.ToString)
                                AddField(cboFixedWidthResultsTable.Text, dgvFixedWidth(0, i - 1).Value.ToString, "DOUBLE", True, True, True)
                            Next
                            GetSamples = GetSamples & " FROM " & fPar(cboFixedCompTableName.Text) & " WHERE " & fPar(ProjectFieldName) & " = '" & SafeProject & "' AND  " &
                        fPar(BoreholeFieldName) & " = '" & SafeBorehole & "'  ORDER BY " & fPar(DepthFromFieldName) & "; "
                                Dim ISamps() As Intervals

                                Dim ISamp As Intervals
                                ' One list per field from index 1, filled for each borehole from
                                ' that borehole's samples only.
                                ReDim ISamps(Fields)

                                For i = 1 To Fields
                                    ISamp = New Intervals
                                    ISamps(i) = ISamp
                                Next

                                ''' get all the baseline values for the composites

                                Dim SampleCommand = myconn.Connection.CreateCommand
                                SampleCommand.CommandText = GetSamples
                                Debug.Print(GetSamples)
                                Dim SampleReader = ReadAll(SampleCommand)

                                If SampleReader.HasRows = False Then
                                    HelpMessage("WARNING : No samples found in table : " & cboTableToComposite.Text)
                                Else
                                    'loop through first table and get samples between depths
                                    While SampleReader.Read = True
                                        For i = 1 To Fields
                                            ' Each sample row adds its from and to, with the text
                                            ' of column i + 1 as the value, to field i's list.
                                            ISamps(i).AddIntervalWithData(SampleReader(0), SampleReader(1), "", InvariantText(SampleReader(i + 1)), "", "")
                                        Next
                                    End While
                                    ' Unless the user chose No, this clears the borehole's results
                                    ' before the interval table is read, so a borehole with no
                                    ' intervals ends up with no rows.
                                    If Result <> MsgBoxResult.No Then DeleteBoreholeDataFromTable(myReader(0), myReader(1), cboFixedWidthResultsTable.Text, False, False)
                                    Dim Average As Nullable(Of Double)
                                    Dim CalcString As String = "Calculating composite : "
                                    Dim CalcCount As Integer = 0


                                    ' When checked, each interval from the chosen table is cut
                                    ' into pieces that keep that interval's label. When unchecked,
                                    ' the whole hole from 0 to its max depth is cut and no label
                                    ' is written.
                                    If chkIntervals.CheckState = CheckState.Checked Then
                                        Dim GetIntervals As String
                                        GetIntervals = "SELECT " & fPar(cboFixedWidthTableName.Text) & "." & fPar(DepthFromFieldName) & "," & fPar(cboFixedWidthTableName.Text) & "." & fPar(DepthToFieldName) & "," & fPar(cboFixedWidthTableName.Text) & "." & fPar(cboFixedWidthFieldName.Text) _
                                 & " FROM " & fPar(cboFixedWidthTableName.Text) & " WHERE " & fPar(ProjectFieldName) & " = '" & SafeProject & "' AND  " &
                             fPar(BoreholeFieldName) & " = '" & SafeBorehole & "'  ORDER BY " & fPar(DepthFromFieldName) & "; "

                                        Debug.Print(GetIntervals)
                                        Dim QueryString1 As String

                                        Dim IntervalCommand = myconn.Connection.CreateCommand
                                        IntervalCommand.CommandText = GetIntervals
                                        Dim IntervalReader = ReadAll(IntervalCommand)

                                        If IntervalReader.HasRows = False Then
                                            HelpMessage("WARNING : No composite intervals found in table : " & cboIntervalsTable.Text)
                                            ' Moves on to the next borehole; unless the user
                                            ' chose No, its results were already cleared above.
                                            Continue While
                                        End If
                                        Dim Y As Double
                                        Dim X As Double

                                        ' Unless the user chose No, the results are cleared again
                                        ' here, now that intervals are known to exist, before the
                                        ' pieces are written.
                                        If Result <> MsgBoxResult.No Then DeleteBoreholeDataFromTable(myReader(0), myReader(1), cboFixedWidthResultsTable.Text, False, False)

                                        While IntervalReader.Read = True
                                            X = IntervalReader(0)
                                            Y = IntervalReader(1)
                                            ' break the big interval into sections
                                            For fullFrom = X To Y Step IntervalWidth
                                                Dim startDepth As Double = fullFrom
                                                Dim finishDepth As Double = fullFrom + IntervalWidth
                                                If (finishDepth > Y) Then finishDepth = Y
                                                If (finishDepth - startDepth < MinimumWidth) Then Continue For
                                                CalcString = "Calculating composite : " & IntervalReader(2) & " (" &
                                                            startDepth & "-" & finishDepth & ") "

                                                QueryString = "INSERT INTO " & fPar(cboFixedWidthResultsTable.Text) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," &
                                                            fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(cboFixedWidthFieldName.Text)
                                                ' Every piece carries the label of the interval it
                                                ' was cut from, with apostrophes doubled.
                                                QueryString1 = " VALUES ('" & SafeProject & "','" & SafeBorehole & "'," & InvariantText(startDepth) & "," & InvariantText(finishDepth) & ",'" & Replace(IntervalReader(2).ToString, "'", "''") & "'"

                                                For i = 1 To Fields
                                                    Average = Nothing
                                                    ' Each piece is averaged on its own from that
                                                    ' field's sample list, so narrow pieces can have no
                                                    ' value for some fields.
                                                    Average = CalculateComposite(ISamps(i).Froms, ISamps(i).Tos, ISamps(i).Field1, startDepth, finishDepth, True)
                                                    If Average.HasValue Then
                                                        QueryString = QueryString & "," & dgvFixedWidth(0, i - 1).Value.ToString
                                                        QueryString1 = QueryString1 & "," & InvariantText(Average)
                                                        CalcCount += 1
                                                        CalcString = CalcString & dgvFixedWidth(0, i - 1).Value.ToString & "=" & Average & " "
                                                    End If
                                                Next i
                                                If CalcCount > 0 Then
                                                    HelpMessage(CalcString)
                                                    'insert retrieved data into temp file Interval, From, Depth, AvGrade, AvGT, AvGradeXAcc
                                                    QueryString = QueryString & ") " & QueryString1 & ");"
                                                    Debug.Print(QueryString)
                                                    ExecuteSQL(QueryString, False, False, Nothing, Nothing)
                                                End If

                                            Next fullFrom  ' move the interval down to next depth

                                        End While
                                    End If ''' if interavls

                                    If chkIntervals.CheckState = CheckState.Unchecked Then
                                        'Create fixed width intervals from start to end of hole
                                        Dim Y As Double
                                        Dim X As Double
                                        Dim QueryString1 As String
                                        ' The hole is taken from depth 0 down to the max depth
                                        ' read as column 2 of the borehole query.
                                        X = 0
                                        Y = myReader(2)
                                        For fullFrom = X To Y Step IntervalWidth
                                            Dim startDepth As Double = fullFrom
                                            Dim finishDepth As Double = fullFrom + IntervalWidth
                                            If (finishDepth > Y) Then finishDepth = Y
                                            If (finishDepth - startDepth < MinimumWidth) Then Continue For
                                            CalcString = "Calculating composite : (" & startDepth & "-" & finishDepth & ") "

                                            QueryString = "INSERT INTO " & fPar(cboFixedWidthResultsTable.Text) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," &
                                                        fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName)
                                            ' Only the from and to depths start the value list
                                            ' here; the field averages are added after them in the
                                            ' same order as their column names.
                                            QueryString1 = " VALUES ('" & SafeProject & "','" & SafeBorehole & "'," & InvariantText(startDepth) & "," & InvariantText(finishDepth) & ""

                                            For i = 1 To Fields
                                                Average = Nothing
                                                Average = CalculateComposite(ISamps(i).Froms, ISamps(i).Tos, ISamps(i).Field1, startDepth, finishDepth, True)
                                                If Average.HasValue Then
                                                    QueryString = QueryString & "," & dgvFixedWidth(0, i - 1).Value.ToString
                                                    QueryString1 = QueryString1 & "," & InvariantText(Average)
                                                    CalcCount += 1
                                                    CalcString = CalcString & dgvFixedWidth(0, i - 1).Value.ToString & "=" & Average & " "
                                                End If
                                            Next i
                                            If CalcCount > 0 Then
                                                HelpMessage(CalcString)
                                                'insert retrieved data into temp file Interval, From, Depth, AvGrade, AvGT, AvGradeXAcc
                                                QueryString = QueryString & ") " & QueryString1 & ");"
                                                ExecuteSQL(QueryString, False, False, Nothing, Nothing)
                                            End If

                                        Next fullFrom
                                    End If ''' unchecked

                                End If
                            Case "Composite Interval - Undilute"

                            ' part 1 - check intervals needing to be diluted for existing composite data , and create undilute values

                            If myReader(1) = "PSA137D1" Then Debug.Print(myReader(1))
                            ' get the intervals
                            Dim UndiluteSamples As New Intervals
                            ' AssignDataToIntervals is called on a new list, and its return value
                            ' replaces that list. Here it loads the sample field from the
                            ' compositing table with no extra filter.
                            UndiluteSamples = UndiluteSamples.AssignDataToIntervals(ProjectName, BoreholeName, cboUndilCompTable.Text, cboUndilSampField.Text, "")

                            ' get the dilute intervals
                            Dim DiluteIntervals As New Intervals
                            ' The last argument is a condition that keeps only rows whose label
                            ' field equals the entered interval name, with apostrophes doubled.
                            DiluteIntervals = DiluteIntervals.AssignDataToIntervals(ProjectName, BoreholeName, cboUndilTable.Text, cboUndilField.Text, " " & cboUndilField.Text & " = '" & Replace(txUndilIntervalName.Text, "'", "''") & "' ")
                            ' exit if no intervals to undilute
                            If DiluteIntervals.count = 0 Then
                                ' When the borehole has no intervals with that name, Exit Select
                                ' leaves it as it is, with no delete or insert.
                                HelpMessage("No " & txUndilIntervalName.Text & " found in " & ProjectName & " : " & BoreholeName)
                                Exit Select
                            End If

                            ' After this call the code uses Froms and Tos as the full span and
                            ' TempFroms and TempTos as the narrower span. The narrower span is
                            ' what gets written as the row's depths.
                            DiluteIntervals = DiluteIntervals.ReturnUndiluteIntervals(UndiluteSamples)
                            Dim i As Integer
                            ' get the composite values for all fields - need to delet the record ID fields
                            Dim CompSamples(dgvUndil.RowCount - 1) As Intervals

                            For i = 1 To dgvUndil.RowCount - 1
                                CompSamples(i) = New Intervals
                                CompSamples(i) = CompSamples(i).AssignDataToIntervals(ProjectName, BoreholeName, cboUndilCompTable.Text, dgvUndil(0, i - 1).Value.ToString, "")
                            Next

                            Dim SG As New Intervals
                            ' The weight list is loaded only when a weight field is chosen.
                            ' Otherwise it stays empty and the no-weight formula further down is
                            ' used.
                            If Not cboUndilWeight.Text = "" Then
                                SG = SG.AssignDataToIntervals(ProjectName, BoreholeName, cboUndilCompTable.Text, cboUndilWeight.Text, "")
                            End If

                            ' create the somposite, this will just to the dilute interval, need amount being diluted
                            ' get the amount of undilute used in the dilution , multiply the undilute amount by the SG and the value
                            Dim OreAv As Double = 0
                            ' iterate through the undilute intervals returned and create a command and calculate the inputted data
                            For i = 1 To DiluteIntervals.count
                                Dim SQL As String
                                Dim ValSQL As String

                                SQL = "INSERT INTO " & fPar(cboUndilResults.Text) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(cboUndilField.Text) & " "
                                ValSQL = " VALUES ('" & SafeProject & "','" & SafeBorehole & "'," & InvariantText(DiluteIntervals.TempFroms(i)) & "," & InvariantText(DiluteIntervals.TempTos(i)) & ",'" & Replace(txUndilIntervalName.Text, "'", "''") & "'"

                                ' get the dilute amount for this sample
                                Dim LengthOfDilutant As Double = DiluteIntervals.Tos(i) - DiluteIntervals.Froms(i) - (DiluteIntervals.TempTos(i) - DiluteIntervals.TempFroms(i))

                                Dim CompVal As Double
                                For sqlCount = 1 To (dgvUndil.RowCount - 1)
                                    ' calculate UNDILUTE %
                                    Dim UndiluteVal As Double

                                    ' The composite for this field is taken over the full span.
                                    ' The loop below then scales it to the narrower span.
                                    CompVal = CalculateComposite(CompSamples(sqlCount).Froms, CompSamples(sqlCount).Tos, CompSamples(sqlCount).Field1, DiluteIntervals.Froms(i), DiluteIntervals.Tos(i), True)
                                    SQL = SQL & "," & dgvUndil(0, sqlCount - 1).Value.ToString
                                    ' get the ore SG

                                    Dim OreLegth As Double = DiluteIntervals.TempTos(i) - DiluteIntervals.TempFroms(i)
                                    Dim AddedInt As Double = DiluteIntervals.Tos(i) - DiluteIntervals.Froms(i)

                                    ' With weights, OreAv is the weighted composite over the full
                                    ' span. If that comes back as 0, the ore SG typed by the user
                                    ' is used instead.
                                    If Not cboUndilWeight.Text = "" Then
                                        ' calculate the composite of the undilute
                                        OreAv = CalculateComposite(SG.Froms, SG.Tos, SG.Field1, DiluteIntervals.Froms(i), DiluteIntervals.Tos(i), False)
                                        ' if no value in ore then use the user value
                                        If IsNothing(OreAv) Or OreAv = 0 Then OreAv = Val(txOreSG.Text)

                                        ' calculate the mass of the ZUT based on the ore SG and the user entered dilutant SG
                                        Dim UDSG As Double = ((OreLegth * OreAv) + ((AddedInt - OreLegth) * Val(txDilutantSG.Text))) / AddedInt
                                        ' calculate mass of the UT based on the user entered mass
                                        If chkUndiluteSG.CheckState = CheckState.Checked Then
                                            ' For example, a full span of 1.2, a narrow span of
                                            ' 1.0, OreAv 3.0, dilutant SG 2.7 and CompVal 5 give
                                            ' UDSG = (3.0 + 0.2 × 2.7) / 1.2 = 2.95. The result is
                                            ' then 1.2 × 2.95 × 5 / (1.0 × 3.0) = 5.9.
                                            UndiluteVal = (AddedInt * UDSG * CompVal) / (OreLegth * OreAv)
                                        Else
                                            ' OreAv cancels out here, so the result is CompVal ×
                                            ' full span / narrow span. With the numbers above that
                                            ' is 5 × 1.2 / 1.0 = 6.0.
                                            UndiluteVal = (AddedInt * OreAv * CompVal) / (OreLegth * OreAv)
                                            Debug.Print("!")
                                        End If
                                    Else ' if no weights specified then just calculate the amount of undilute to the composite in the dilutant area
                                        ' Without weights the same ratio is used. With the numbers
                                        ' above, 5 × 1.2 / 1.0 gives 6.0.
                                        UndiluteVal = (CompVal * AddedInt / OreLegth)
                                    End If

                                    ' Values are added in the same order as the field names were
                                    ' added to SQL in this loop, so the columns and values line
                                    ' up.
                                    ValSQL = ValSQL & "," & InvariantText(UndiluteVal)

                                Next
                                ' complete the insert sql

                                SQL = SQL & ") " & ValSQL & ");"
                                Debug.Print(SQL)
                                ' insert the record
                                If Result = MsgBoxResult.Yes And i = 1 Then ' User chose Yes.
                                    ' Here the borehole's old rows are cleared only when the user
                                    ' chose Yes, and only before the first insert. When the table
                                    ' was empty, or the user chose No, nothing is deleted.
                                    DeleteBoreholeDataFromTable(ProjectName, BoreholeName, cboUndilResults.Text, True, False)
                                End If
                                ExecuteSQL(SQL, False, False, Nothing, Nothing)
                            Next

                        Case "Next"

                    End Select

                Catch ex As Exception
                    ' The message uses the outer reader's current project and borehole, which
                    ' identify the borehole that failed.
                    HelpMessage("Error Compositing Borehole " & myReader(0) & " : " & myReader(1) & " - " & ex.Message)
                End Try


            End While


            ' Disposed only after every borehole, because the inner commands all use this
            ' connection.
            myconn.Dispose()
            ' Result is reused for the closing question; the overwrite answer is no longer needed
            ' at this point.
            Result = MsgBox("Compositing Successful!" & vbCr & "Close form?", MsgBoxStyle.YesNo, "Compositing")
            If Result = MsgBoxResult.Yes Then ' User chose Yes.
                ' The entries are saved again just before the form closes.
                SaveFormEntries(Me)
                Me.Close()
            End If
        Catch ex As Exception
            ' Errors outside the per-borehole Try, such as during table setup, the backup or the
            ' borehole query, end the click here.
            FormatError(ex, "", False, 0)
        End Try
    End Sub


End Class
