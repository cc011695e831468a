''' <summary>
''' Validates borehole data in the current database and stores each problem found as a row in the
''' ValidationErrors table, keyed by project, borehole and message text. Two setup routines build
''' that table and a rules table through DatabaseFunctions, optionally after asking the user to
''' confirm. Each check opens its own MyDBConnection, reads one borehole's rows, and passes every
''' problem to LogBHError, which hands an INSERT to DatabaseExplorer.BackGroundSQL and calls
''' DatabaseExplorer.InvalidateBorehole. ValidateBHDepths and CheckForGaps run the per-table checks
''' over each table type marked "Interval". DeleteValidationErrors clears a borehole's stored rows,
''' and ValidationRecordsExist reports whether any remain.
''' </summary>
Module modValidation
    Public Function CreateValidationTable(Prompt As Boolean) As Boolean
        Dim aMsg As Object
        Dim SQL As String

        Try
            ' The result is set before the prompt, so cancelling returns True even though nothing
            ' was created.
            CreateValidationTable = True
            If Prompt Then
                aMsg = MsgBox("This function will create a Validation Errors table ('ValidationErrors') in the current database", MsgBoxStyle.OkCancel, "Create Validation Errors Table")
                If aMsg = MsgBoxResult.Cancel Then Exit Function
            End If
            ' The table and its three VARCHAR columns must exist before the key below can
            ' reference them.
            DatabaseFunctions.CreateTable("ValidationErrors")
            DatabaseFunctions.AddField("ValidationErrors", ProjectFieldName, "VARCHAR", False, True, False)
            DatabaseFunctions.AddField("ValidationErrors", BoreholeFieldName, "VARCHAR", False, True, False)
            DatabaseFunctions.AddField("ValidationErrors", "Error", "VARCHAR", False, True, False)

            ' The key spans project, borehole and message text, so a given message can be stored
            ' only once per borehole. A second identical INSERT from LogBHError would collide with
            ' it.
            SQL = "ALTER TABLE ValidationErrors ADD CONSTRAINT PKValidation PRIMARY KEY (" & DatabaseFunctions.fPar(ProjectFieldName) & "," & DatabaseFunctions.fPar(BoreholeFieldName) & ",Error)"
            Call DatabaseFunctions.ExecuteSQL(SQL, False, False, Nothing, Nothing)
        Catch ex As Exception
            ' Any failure in the create, field or key steps returns False. The error is shown only
            ' when Prompt is True; otherwise it passes silently.
            CreateValidationTable = False
            If Prompt Then
                Call ErrorHandling.FormatError(ex, " While trying to create ValidationErrors", False, 0)
            End If
            Exit Function
        End Try

    End Function


    Public Function CreateValidationRulesTable(Prompt As Boolean) As Boolean
        Dim aMsg As Object
        Dim SQL As String

        Try
            ' The flow matches CreateValidationTable: True is set before the prompt, so Cancel
            ' also returns True.
            CreateValidationRulesTable = True
            If Prompt Then
                aMsg = MsgBox("This function will create a Validation Errors table ('vgbValidationRules') in the current database", MsgBoxStyle.OkCancel, "Create Validation Rules Table")
                If aMsg = MsgBoxResult.Cancel Then Exit Function
            End If
            DatabaseFunctions.CreateTable("vgbValidationRules")
            DatabaseFunctions.AddField("vgbValidationRules", "TableName", "VARCHAR", False, True, False)
            DatabaseFunctions.AddField("vgbValidationRules", "FieldName", "VARCHAR", False, True, False)
            DatabaseFunctions.AddField("vgbValidationRules", "FieldType", "VARCHAR", False, True, False)
            ' From this column on, the first AddField flag is True, while the three columns above
            ' pass False. The two key columns are among those first three.
            DatabaseFunctions.AddField("vgbValidationRules", "FieldTypeExt", "VARCHAR", True, True, False)
            DatabaseFunctions.AddField("vgbValidationRules", "Required", "VARCHAR", True, True, False)
            DatabaseFunctions.AddField("vgbValidationRules", "LimitToCodes", "VARCHAR", True, True, False)
            DatabaseFunctions.AddField("vgbValidationRules", "LimitToRange", "VARCHAR", True, True, False)
            ' Range bounds are stored as DOUBLE and date bounds as DATETIME, so numeric and date
            ' limits use separate column pairs.
            DatabaseFunctions.AddField("vgbValidationRules", "ValFrom", "DOUBLE", True, True, False)
            DatabaseFunctions.AddField("vgbValidationRules", "ValTo", "DOUBLE", True, True, False)
            DatabaseFunctions.AddField("vgbValidationRules", "DateFrom", "DATETIME", True, True, False)
            DatabaseFunctions.AddField("vgbValidationRules", "DateTo", "DATETIME", True, True, False)

            ' The composite key allows one rule row per table and field pair.
            SQL = "ALTER TABLE vgbValidationRules ADD CONSTRAINT PKValidationRules PRIMARY KEY ([TableName], [FieldName])"
            Call DatabaseFunctions.ExecuteSQL(SQL, False, False, Nothing, Nothing)
        Catch ex As Exception
            CreateValidationRulesTable = False
            If Prompt Then
                Call ErrorHandling.FormatError(ex, " While trying To create vgbValidationRules", False, 0)
            End If
            Exit Function
        End Try

    End Function

    Public Function ValidateBHTableDepths(ProjectName As String, BoreholeName As String, TableName As String) As Boolean
        Try
            ' Starts True, and each logged problem sets it False. If an exception is thrown, the
            ' value reached at that point is returned.
            ValidateBHTableDepths = True
            Dim SQL As String
            Dim FromCommand As Object
            Dim FromReader As Object
            Dim NPoints, I, J As Integer
            Dim DFrom(), DTo() As Double
            Dim MyConnection As MyDBConnection = New MyDBConnection


            SQL = "SELECT " & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(DepthFromFieldName) & "," & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(DepthToFieldName) &
            " FROM " & DatabaseFunctions.fPar(TableName) & "  WHERE  " & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' AND  " & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(BoreholeFieldName) & " = '" & Replace(BoreholeName, "'", "''") & "' ORDER BY  " & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(DepthFromFieldName) & " ;"

            FromCommand = MyConnection.Connection.CreateCommand
            FromCommand.CommandText = SQL
            FromReader = FromCommand.ExecuteReader
            NPoints = 1
            ' Slot 0 is never filled. Rows go into slots 1 to NPoints, which is why both loops
            ' start at 1.
            ReDim DFrom(0), DTo(0)
            Do While FromReader.Read

                ReDim Preserve DFrom(NPoints), DTo(NPoints)
                ' A null depth becomes the string "-1", which converts to -1.0 in the Double
                ' array. The negative-depth checks below then report it instead of the read
                ' failing.
                DFrom(NPoints) = NullSafeString(FromReader(0), "-1")
                DTo(NPoints) = NullSafeString(FromReader(1), "-1")
                NPoints = NPoints + 1
            Loop
            ' Every row is copied into the arrays before the connection closes, so the checks and
            ' LogBHError calls below run with no reader open.
            FromCommand.dispose()
            MyConnection.Close()
            MyConnection.Dispose()

            ' NPoints is incremented after each row, so it ends one past the last row, and this
            ' turns it into the row count. With no rows it becomes 0, so every check below is
            ' skipped.
            NPoints = NPoints - 1
            If NPoints > 0 Then
                For I = 1 To NPoints
                    If DFrom(I) < 0 Then
                        Call LogBHError(ProjectName, BoreholeName, "Missing or negative " & DatabaseFunctions.fPar(DepthFromFieldName) & " : (" & DFrom(I) & "-" & DTo(I) & ") in table " & TableName)
                        ValidateBHTableDepths = False
                    End If
                    If DTo(I) < 0 Then
                        Call LogBHError(ProjectName, BoreholeName, "Missing or negative " & DatabaseFunctions.fPar(DepthToFieldName) & " : (" & DFrom(I) & "-" & DTo(I) & ") in table " & TableName)
                        ValidateBHTableDepths = False
                    End If
                    ' One interval can be logged by several of these checks. For example, (5-3) is
                    ' reported as depth to less than depth from, while (4-4) is reported as equal.
                    If DTo(I) < DFrom(I) Then
                        Call LogBHError(ProjectName, BoreholeName, "Depth to less than depth from : (" & DFrom(I) & "-" & DTo(I) & ") in table " & TableName)
                        ValidateBHTableDepths = False
                    End If
                    If DTo(I) = DFrom(I) Then
                        Call LogBHError(ProjectName, BoreholeName, "Depth to equal to depth from : (" & DFrom(I) & "-" & DTo(I) & ") in table " & TableName)
                        ValidateBHTableDepths = False
                    End If

                    ' Because of the sort, comparing with I-1 finds any repeated depth from. A
                    ' repeated depth to is only found when the two rows are adjacent in depth-from
                    ' order. For example, (0-2) then (0-3) logs a duplicate depth from of 0.
                    If I > 1 Then
                        If DFrom(I) = DFrom(I - 1) Then
                            Call LogBHError(ProjectName, BoreholeName, "Duplicate depth from : (" & DFrom(I) & ") in table " & TableName)
                            ValidateBHTableDepths = False
                        End If
                        If DTo(I) = DTo(I - 1) Then
                            Call LogBHError(ProjectName, BoreholeName, "Duplicate depth to : (" & DTo(I) & ") in table " & TableName)
                            ValidateBHTableDepths = False
                        End If
                    End If

                    For J = 1 To NPoints
                        If J <> I Then
                            If IsBetween(DFrom(I), DTo(I), DTo(J)) Then
                                Call LogBHError(ProjectName, BoreholeName, "Interval (" & DFrom(I) & "-" & DTo(I) & ") overlaps interval (" & DFrom(J) & "-" & DTo(J) & ") in table " & TableName)
                                ValidateBHTableDepths = False
                            End If
                            If IsBetween(DFrom(I), DTo(I), DFrom(J)) Then
                                Call LogBHError(ProjectName, BoreholeName, "Interval (" & DFrom(I) & "-" & DTo(I) & ") overlaps interval (" & DFrom(J) & "-" & DTo(J) & ")in table " & TableName)
                                ValidateBHTableDepths = False
                            End If
                        End If
                    Next
                Next
            End If

        Catch ex As Exception
            ' The error is reported with no extra context text.
            Call ErrorHandling.FormatError(ex, "", False, 0)
            Exit Function
        End Try
    End Function

    Public Function LogBHError(ProjectName As String, BoreholeName As String, ErrorMessage As String) As Boolean
        ' All exceptions are swallowed, so a failure while logging never reaches the check that
        ' called it.
        Try
            Dim CurrentBorehole As String
            Dim SQl As String

            ' Quotes are doubled in all three values. The message text forms part of the
            ' ValidationErrors key.
            SQl = "INSERT INTO ValidationErrors (" & DatabaseFunctions.fPar(ProjectFieldName) & "," & DatabaseFunctions.fPar(BoreholeFieldName) & ",error) VALUES ('" & Replace(ProjectName, "'", "''") & "','" & Replace(BoreholeName, "'", "''") & "','" & Replace(ErrorMessage, "'", "''") & "');"
            ' The statement is handed to DatabaseExplorer.BackGroundSQL.AddNewSQL rather than
            ' executed on a connection in this method.
            DatabaseExplorer.BackGroundSQL.AddNewSQL(SQl)
            Dim inif As IniFile = New IniFile(CurrentDBDefFile)
            ' InvalidateBorehole is called with 1 on every logged error, so a borehole with many
            ' problems is passed there once per problem.
            Call DatabaseExplorer.InvalidateBorehole(BoreholeName, 1)
            CurrentBorehole = CurrentDBDefName & "\Projects\" & ProjectName & "\Boreholes\" & BoreholeName

        Catch ex As Exception

        End Try
    End Function

    Public Function ValidateBHDepths(ProjectName As String, BoreholeName As String) As Boolean
        Try
            Dim MaxDepth As Double
            Dim OK As Boolean
            ' OK stays True unless a table check returns False. Every Interval table is still
            ' checked after one fails, so all problems are logged in a single run.
            MaxDepth = GetMaxDepth(ProjectName, BoreholeName, True)
            OK = True
            For Each T As TableType In TableTypes
                If T.TableType = "Interval" Then
                    ' The per-table result is combined by hand rather than short-circuited, so
                    ' later tables are not skipped.
                    If ValidateBHTableDepths(ProjectName, BoreholeName, T.TableName) = False Then OK = False
                End If
            Next
            ' If an exception escapes the loop, this line is never reached and the function
            ' returns the Boolean default, False.
            ValidateBHDepths = OK
        Catch ex As Exception

        End Try
    End Function


    Public Function CheckForGaps(ProjectName As String, BoreholeName As String) As Boolean
        Try
            Dim OK As Boolean
            OK = True
            For Each T As TableType In TableTypes
                If T.TableType = "Interval" Then
                    ' Every Interval table is checked even after a gap is found, so all gaps are
                    ' logged. An exception in the loop leaves the result False.
                    If CheckForTableGaps(ProjectName, BoreholeName, T.TableName) = False Then OK = False
                End If
            Next
            CheckForGaps = OK
        Catch ex As Exception

        End Try
    End Function

    Public Function DeleteValidationErrors(Project As String, Borehole As String) As Boolean
        ' True is the starting value, but both the ExecuteSQL result and the Catch can override
        ' it.
        DeleteValidationErrors = True
        Try
            Dim SQL As String

            ' This Access form is the default text. The branches below rebuild or edit it for
            ' other database types.
            SQL = "DELETE * FROM " & fPar("ValidationErrors") & " WHERE " & fPar("ValidationErrors") & "." & fPar(ProjectFieldName) & "='" & Replace(Project, "'", "''") & "' AND " &
                fPar("ValidationErrors") & "." & fPar(BoreholeFieldName) & "='" & Replace(Borehole, "'", "''") & "'"
            ' Only Access takes DELETE * FROM: SQL Server gets the DELETE-table form, MySQL and ODBC
            ' the plain DELETE FROM.
            If CurrentDBType = "SQL Server" Then
                SQL = "DELETE " & fPar("ValidationErrors") & " WHERE " & fPar("ValidationErrors") & "." & fPar(ProjectFieldName) & "='" & Replace(Project, "'", "''") & "' AND " &
                    fPar("ValidationErrors") & "." & fPar(BoreholeFieldName) & "='" & Replace(Borehole, "'", "''") & "'"
            ElseIf CurrentDBType = "MySQL" Or CurrentDBType = "ODBC" Then
                ' Replace with start 1 and count 1 changes only the first occurrence, which is the
                ' statement's opening.
                SQL = Replace(SQL, "DELETE * FROM", "DELETE FROM", 1, 1)
            End If
            ' The method returns whatever ExecuteSQL reports for the delete.
            DeleteValidationErrors = DatabaseFunctions.ExecuteSQL(SQL, True, False, Nothing, Nothing)
            Exit Function
        Catch ex As Exception
            DeleteValidationErrors = False
        End Try
    End Function

    Public Function CheckForTableGaps(ProjectName As String, BoreholeName As String, TableName As String) As Boolean
        ' These are declared outside the Try so the Catch can dispose them when reading fails
        ' partway.
        Dim FromCommand As Object = Nothing
        Dim MyConnection As MyDBConnection = Nothing
        Try
            CheckForTableGaps = True
            Dim SQL As String
            Dim FromReader As Object
            Dim NPoints, I As Integer
            Dim DFrom(), DTo() As Double
            MyConnection = New MyDBConnection
            ReDim DFrom(0), DTo(0)

            ' The query is the same as in ValidateBHTableDepths: one borehole's intervals sorted
            ' by depth from, so neighbours in the arrays are neighbours in depth.
            SQL = "SELECT " & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(DepthFromFieldName) & "," & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(DepthToFieldName) &
                " FROM " & DatabaseFunctions.fPar(TableName) & "  WHERE  " & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' AND  " & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(BoreholeFieldName) & " = '" & Replace(BoreholeName, "'", "''") & "' ORDER BY  " & DatabaseFunctions.fPar(TableName) & "." & DatabaseFunctions.fPar(DepthFromFieldName) & " ;"

            FromCommand = MyConnection.Connection.CreateCommand
            FromCommand.CommandText = SQL
            FromReader = FromCommand.ExecuteReader
            NPoints = 1
            Do While FromReader.Read

                ReDim Preserve DFrom(NPoints), DTo(NPoints)
                ' Nothing is substituted for null here. A null depth cannot be assigned to a
                ' Double, so the read throws, and the Catch returns the value held so far.
                DFrom(NPoints) = FromReader(0)
                DTo(NPoints) = FromReader(1)
                NPoints = NPoints + 1
            Loop
            FromCommand.dispose()
            MyConnection.Dispose()

            ' With no rows, NPoints stays 1 and is not reduced, so the check below is skipped.
            ' With one row it goes from 2 to 1 and is also skipped.
            If NPoints > 1 Then NPoints = NPoints - 1
            ' A hole with zero or one interval is never checked for gaps.
            If NPoints > 1 Then
                For I = 1 To NPoints - 1
                    ' Each interval's depth to must exactly equal the next interval's depth from.
                    ' For example, (0-2) then (3-5) logs a gap of 2-3. (0-2) then (1-5) is also
                    ' logged by this line, since 2 is not equal to 1.
                    If DTo(I) <> DFrom(I + 1) Then
                        Call LogBHError(ProjectName, BoreholeName, "Gap in interval from : (" & DTo(I) & "-" & DFrom(I + 1) & ") in table " & TableName)
                        CheckForTableGaps = False
                    End If
                Next
            End If

        Catch ex As Exception
            ' On the normal path the command and connection were already disposed above. This path
            ' covers a throw during the read or the checks.
            If FromCommand IsNot Nothing Then FromCommand.dispose()
            If MyConnection IsNot Nothing Then MyConnection.Dispose()
        End Try
    End Function


    Public Function CheckForMissingRecords(ProjectName As String, BoreholeName As String, TableName As String) As Boolean
        ' If the query throws, the error is shown and the result keeps this starting value of
        ' True.
        CheckForMissingRecords = True

        Try
            Dim SurveyCmd As Odbc.OdbcCommand
            Dim SurveyReader As Object
            Dim SQL As String
            Dim MyConnection As New MyDBConnection

            SurveyCmd = MyConnection.Connection.CreateCommand
            ' Only the project column is selected because only the existence of a row matters.
            SQL = "SELECT " & DatabaseFunctions.fPar(ProjectFieldName) & " FROM " & DatabaseFunctions.fPar(TableName) & " WHERE " & DatabaseFunctions.fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' AND " & DatabaseFunctions.fPar(BoreholeFieldName) & " = '" & Replace(BoreholeName, "'", "''") & "'; "
            SurveyCmd.CommandText = SQL
            SurveyReader = SurveyCmd.ExecuteReader
            ' HasRows is read before any Read call, so no row is fetched. Finding no matching row
            ' logs one "Missing Entries" error for the table.
            If SurveyReader.HasRows Then
                CheckForMissingRecords = True
            Else
                CheckForMissingRecords = False
                LogBHError(ProjectName, BoreholeName, "Missing Entries In Table " & TableName)
            End If
            SurveyReader.dispose()
            SurveyCmd.Dispose()
            MyConnection.Dispose()

        Catch ex As Exception
            Call ErrorHandling.FormatError(ex, " While checking table for records", True, 0)
        End Try

    End Function


    Public Function CheckExcessiveSurveyDeviation(ProjectName As String, BoreholeName As String, DeviationThreshold As Double) As Boolean
        ' These are declared before the Try and hold the azimuth and dip of the last station that
        ' had both values.
        Dim PrevAzimuth, PrevDip As Double
        Try
            Dim SurveyCmd As Object
            Dim SurveyReader As Object
            Dim SQL As String
            Dim MyConnection As New MyDBConnection

            SurveyCmd = MyConnection.Connection.CreateCommand
            SQL = "SELECT " & DatabaseFunctions.fPar(SurveyDepthField) & "," & DatabaseFunctions.fPar(SurveyAzimuthField) & "," & DatabaseFunctions.fPar(SurveyDipField) & " FROM " & DatabaseFunctions.fPar(SurveyTableName) & "   WHERE " & DatabaseFunctions.fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' AND " & DatabaseFunctions.fPar(BoreholeFieldName) & " = '" & Replace(BoreholeName, "'", "''") & "' ORDER BY " & DatabaseFunctions.fPar(SurveyDepthField) & " "
            SurveyCmd.CommandText = SQL
            SurveyReader = SurveyCmd.ExecuteReader
            ' An empty survey logs a single "Missing Survey Records" error and returns before any
            ' comparison.
            If SurveyReader.HasRows = False Then
                Call LogBHError(ProjectName, BoreholeName, "Missing Survey Records")
                SurveyReader.Close()
                SurveyCmd.dispose()
                MyConnection.Dispose()
                Exit Function
            End If
            Dim N As Long
            N = 0
            Do While SurveyReader.Read
                If SurveyReader.HasRows = False Then
                    Call LogBHError(ProjectName, BoreholeName, "Missing Survey Records")
                    Exit Function
                End If
                ' A station missing its azimuth or dip is logged and skipped. Neither the previous
                ' values nor N are updated, so the next complete station is compared with the last
                ' complete one before the gap.
                If IsDBNull(SurveyReader(1)) OrElse IsDBNull(SurveyReader(2)) Then
                    Call LogBHError(ProjectName, BoreholeName, "Missing Survey Azimuth or Dip at Depth " & SurveyReader(0).ToString)
                    Continue Do
                End If
                N = N + 1
                ' The first complete station has nothing to compare against. The previous values
                ' start at 0 but are not used until N reaches 2.
                If N > 1 Then
                    ' The angle is computed once for the test and again for the message. With a
                    ' threshold of 5, a result of 7 logs the station's depth and 7, while exactly
                    ' 5 is not logged.
                    If MathFunctions.AngleBetween2Lines(PrevAzimuth, PrevDip, SurveyReader(1), SurveyReader(2)) > DeviationThreshold Then
                        Call LogBHError(ProjectName, BoreholeName, "Excessive Survey Deviation at Depth " & SurveyReader(0) & " : " & MathFunctions.AngleBetween2Lines(PrevAzimuth, PrevDip, SurveyReader(1), SurveyReader(2)) & " degrees.")
                    End If
                End If
                Dim ThisDepth As Double = SurveyReader(0)
                ' Updated only after the comparison, so each complete station is measured against
                ' the one before it.
                PrevAzimuth = SurveyReader(1)
                PrevDip = SurveyReader(2)
            Loop
            SurveyCmd.dispose()
            MyConnection.Dispose()
        Catch ex As Exception

        End Try
    End Function

    Public Function CheckForMaxDepth(ProjectName As String, BoreholeName As String) As Boolean
        Dim BHCommand As Object
        Dim BHReader As Object
        Dim DepthReader As Object
        Dim MaxDepth As Double

        ' Each failing check records "Invalid" under "Validation" for this borehole in the current
        ' database definition file, as well as logging to ValidationErrors.
        Dim iniF As IniFile = New IniFile(CurrentDBDefFile)

        Dim SQL As String
        Dim OK As Boolean
        OK = True
        CheckForMaxDepth = True
        Try
            Dim MyConnection As MyDBConnection = New MyDBConnection
            BHCommand = MyConnection.Connection.CreateCommand
            SQL = "SELECT " & DatabaseFunctions.fPar(MaxDepthFieldName) & "," & DatabaseFunctions.fPar(BoreholeFieldName) & "," & DatabaseFunctions.fPar(ProjectFieldName) & " FROM " & DatabaseFunctions.fPar(BoreholeTableName) & "   WHERE " & DatabaseFunctions.fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' AND " & DatabaseFunctions.fPar(BoreholeFieldName) & " = '" & Replace(BoreholeName, "'", "''") & "' "
            BHCommand.CommandText = SQL
            BHReader = BHCommand.ExecuteReader
            ' Only the first row is read. If the borehole has no row, reading column 0 throws, the
            ' outer Catch only prints the message, and the result stays True.
            Call BHReader.Read
            Debug.Print("-" & IsNumeric(BHReader(0).ToString).ToString & "-")
            ' A null depth prints as an empty string, which fails IsNumeric. MaxDepth then stays
            ' 0, so any positive interval depth below is also reported as beyond the end of hole.
            If IsNumeric(BHReader(0).ToString) = False Then
                Call LogBHError(ProjectName, BoreholeName, "Invalid end of hole depth")
                iniF.WriteString(BoreholeName, "Validation", "Invalid")
                CheckForMaxDepth = False
            Else
                ' Val reads only the leading number in the text, so it agrees with IsNumeric only
                ' for plain numeric values.
                MaxDepth = Val(BHReader(0))
            End If
            ' A null depth has already been logged by the IsNumeric check above. It therefore
            ' produces both messages and two "Invalid" writes.
            If NullSafeString(BHReader(0), "NULL") = "NULL" Then
                Call LogBHError(ProjectName, BoreholeName, "Invalid end of hole depth (NULL)")
                iniF.WriteString(BoreholeName, "Validation", "Invalid")
                CheckForMaxDepth = False
            Else
                MaxDepth = Val(BHReader(0))
            End If

            BHReader.Close()

            Dim SchemaTable As DataTable = CurrentDatabaseTablesSchema

            ' Column 2 of each schema row is used as the table name. Each table's query sits in
            ' its own Try, so one failing table is skipped and the loop moves on.
            For Each Row As DataRow In SchemaTable.Rows
                Try
                    Debug.Print(Row(2).ToString)
                    If IsIntervalTable(Row(2)) Then

                        ' Takes the deepest depth to of this borehole in this interval table.
                        SQL = "SELECT Max(" & DatabaseFunctions.fPar(Row(2)) & "." & DatabaseFunctions.fPar(DepthToFieldName) & ") AS MaxOfdepth_to FROM " & DatabaseFunctions.fPar(Row(2)) & " WHERE (((" & DatabaseFunctions.fPar(Row(2)) & "." & DatabaseFunctions.fPar(ProjectFieldName) & ")='" & Replace(ProjectName, "'", "''") & "') AND ((" & DatabaseFunctions.fPar(Row(2)) & "." & DatabaseFunctions.fPar(BoreholeFieldName) & ")='" & Replace(BoreholeName, "'", "''") & "'));"
                        Debug.Print(SQL)

                        BHCommand = MyConnection.Connection.CreateCommand
                        BHCommand.CommandText = SQL
                        DepthReader = BHCommand.ExecuteReader
                        Call DepthReader.Read
                        ' An aggregate query returns one row even when the borehole has no
                        ' intervals, so HasRows is True here and the value compared may be null.
                        If DepthReader.HasRows = True Then
                            Debug.Print(CStr(Val(DepthReader(0))))
                            ' The comparison is strictly greater. With MaxDepth 100, a deepest
                            ' depth to of 100 passes, while 100.5 is logged and the borehole is
                            ' marked Invalid.
                            If Val(DepthReader(0)) > MaxDepth Then
                                Call LogBHError(ProjectName, BoreholeName, "Intervals beyond end of hole in table " & Row(2) & ". Check the " & MaxDepthFieldName & " field in table " & DatabaseFunctions.fPar(BoreholeTableName) & ".")
                                iniF.WriteString(BoreholeName, "Validation", "Invalid")
                                CheckForMaxDepth = False
                            End If
                        End If
                        DepthReader.Close()
                    End If
                Catch ex As Exception

                End Try


            Next

            ' A second pass applies the same test to point-depth tables, using PointDepthFieldName
            ' instead of depth to.
            For Each Row As DataRow In SchemaTable.Rows
                Try
                    If IsDepthTable(Row(2)) Then
                        SQL = "SELECT Max(" & DatabaseFunctions.fPar(Row(2)) & "." & DatabaseFunctions.fPar(PointDepthFieldName) & ") AS MaxOfdepth_to FROM " & DatabaseFunctions.fPar(Row(2)) & " WHERE (((" & DatabaseFunctions.fPar(Row(2)) & "." & DatabaseFunctions.fPar(ProjectFieldName) & ")='" & Replace(ProjectName, "'", "''") & "') AND ((" & DatabaseFunctions.fPar(Row(2)) & "." & DatabaseFunctions.fPar(BoreholeFieldName) & ")='" & Replace(BoreholeName, "'", "''") & "'));"
                        BHCommand = MyConnection.Connection.CreateCommand
                        BHCommand.CommandText = SQL
                        DepthReader = BHCommand.ExecuteReader
                        Call DepthReader.Read
                        If DepthReader.HasRows = True Then
                            If Val(DepthReader(0)) > MaxDepth Then
                                Call LogBHError(ProjectName, BoreholeName, "Intervals beyond end of hole in table " & DatabaseFunctions.fPar(Row(2)) & ". Check the " & DatabaseFunctions.fPar(MaxDepthFieldName) & " field in table " & DatabaseFunctions.fPar(BoreholeTableName) & ".")
                                iniF.WriteString(BoreholeName, "Validation", "Invalid")
                                CheckForMaxDepth = False
                            End If
                        End If
                        DepthReader.Close()
                    End If

                Catch ex As Exception
                End Try

            Next
            BHCommand.dispose()
            MyConnection.Dispose()

        Catch ex As Exception
            ' An outer failure is only printed, and the result keeps whatever value it had
            ' reached.
            Debug.Print(ex.Message)
        End Try


    End Function

    Public Function ValidationRecordsExist(ProjectName As String, Boreholename As String) As Boolean
        ' Starts False, so a failed query or connection reports that no validation errors exist.
        ValidationRecordsExist = False
        Try
            Dim ValCmd As Object
            Dim ValReader As Object
            Dim SQL As String
            Dim MyConnection As New MyDBConnection

            ValCmd = MyConnection.Connection.CreateCommand
            ' Selects the project column only, since the method needs nothing beyond whether any
            ' ValidationErrors row matches this project and borehole.
            SQL = "SELECT " & DatabaseFunctions.fPar(ProjectFieldName) & " FROM ValidationErrors   WHERE " & DatabaseFunctions.fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' AND " & DatabaseFunctions.fPar(BoreholeFieldName) & " = '" & Replace(Boreholename, "'", "''") & "' "
            ValCmd.CommandText = SQL
            ValReader = ValCmd.ExecuteReader
            Call ValReader.Read
            ' HasRows tells whether the borehole has at least one stored validation error,
            ' whatever the preceding Read returned.
            If ValReader.HasRows = True Then ValidationRecordsExist = True
            ValReader.Close()
            ValCmd.dispose()
            MyConnection.Dispose()
        Catch ex As Exception

        End Try

    End Function

End Module
