' Builds and alters the database schema and exports table data to files. The table builders create
' a table, add typed columns through AddField, and add a composite primary key on project and
' borehole plus a depth, date or sample column. They then index key columns, call
' AddTrackingFields and finish with RefreshSchemas. AddField turns generic type names into the
' dialect picked by CurrentDBType. The shortcut-code routines write to LoggingCodes and then call
' LoadLogCodes. ExportTableToSpreadsheet takes column names from CurrentDatabaseFieldsSchema and
' writes rows to CSV or Excel through GemBox, and every quoted string value in the SQL here passes
' through QuoteSQLText.
Imports System.Data.Odbc
Imports System.Windows.Forms

Imports System.IO
Imports System.Data


Partial Module DatabaseFunctions


    ''' <summary>
    ''' Creates SubmittedBatchesDetail only when CheckIfTableExists reports it absent, so repeated
    ''' calls do nothing. The key is project, batch and first sample, so rows for one batch must
    ''' differ in SampleFrom. With ReportError False, every failure, including the catch below,
    ''' stays silent.
    ''' </summary>
    Public Function CreateSubmittedBatchesDetailTable(ReportError As Boolean) As Boolean
        Dim SQLString As String

        Try

            'Checks whether table already exists
            If CheckIfTableExists("SubmittedBatchesDetail") = True Then Exit Function

            ' Only the project column name goes through fPar; the other column names are written
            ' literally.
            SQLString = "CREATE TABLE SubmittedBatchesDetail (" &
                        fPar(ProjectFieldName) & " varchar(100) Not NULL , " &
                        "Batch varchar(100) Not NULL , " &
                        "SampleFrom varchar(100) Not NULL, " &
                        "SampleTo varchar(100),  " &
                        "Type varchar(100), " &
                        "AssayRequest varchar(100) )"

            ExecuteSQL(SQLString, ReportError, False, Nothing, Nothing)

            ' The key is added by a separate ALTER after creation, so the key columns must already
            ' exist and be Not NULL, as declared above.
            SQLString = "ALTER TABLE SubmittedBatchesDetail ADD CONSTRAINT PKSubmittedBatchesDetail PRIMARY KEY (" & fPar(ProjectFieldName) & ",Batch,SampleFrom)"
            ExecuteSQL(SQLString, ReportError, False, Nothing, Nothing)

            ' Project and batch are indexed separately, so either column can be searched alone
            ' without the full key.
            CreateIndex("SubmittedBatchesDetail", ProjectFieldName, ReportError)
            CreateIndex("SubmittedBatchesDetail", "Batch", ReportError)
            AddTrackingFields("SubmittedBatchesDetail")
        Catch ex As Exception
            If ReportError = True Then FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Makes a table keyed on project, borehole and point depth, so each hole holds at most one row
    ''' per depth. There is no existence check here, and it passes True where
    ''' CreateSubmittedBatchesDetailTable passes its ReportError flag.
    ''' </summary>
    Public Function CreatePointMeasurementTable(ByVal TableName As String) As Boolean

        Dim SQLString As String

        Try
            SQLString = "CREATE TABLE " & fPar(TableName) & " (" &
                        fPar(ProjectFieldName) & " varchar(100) Not NULL , " &
                        fPar(BoreholeFieldName) & " varchar(100) Not NULL )"

            ExecuteSQL(SQLString, True, False, Nothing, Nothing)

            ' The depth column must be added before the ALTER below, because the key refers to it;
            ' nullable False makes it NOT NULL where the dialect appends that text.
            AddField(TableName, PointDepthFieldName, "Double", False)

            ' The constraint name is "PK" plus the table name through RemoveSpaces, so a table
            ' named "Point Data" would get PKPointData. The depth column is not passed through
            ' fPar, unlike the other two key columns.
            SQLString = "ALTER TABLE " & fPar(TableName) & " ADD CONSTRAINT PK" & (RemoveSpaces(TableName)) & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & PointDepthFieldName & ")"

            ExecuteSQL(SQLString, True, False, Nothing, Nothing)
            CreateIndex(TableName, ProjectFieldName, True)
            CreateIndex(TableName, BoreholeFieldName, True)
            CreateIndex(TableName, PointDepthFieldName, True)

            AddTrackingFields(TableName)
            ' Schemas refresh last, after key, indexes and tracking fields exist, so the refresh
            ' sees the finished table.
            RefreshSchemas(True)

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Function

    ''' <summary>
    ''' Builds the table with CreateTable and then adds each column with AddField, unlike its
    ''' neighbours, which write CREATE TABLE directly. The key project, borehole, Date allows one
    ''' row per hole per date, and no indexes are made beyond the key.
    ''' </summary>
    Public Function CreateTimeTable(TableName As String)
        Try
            CreateTable(TableName)
            AddField(TableName, ProjectFieldName, "VARCHAR(100)", False)
            AddField(TableName, BoreholeFieldName, "VARCHAR(100)", False)
            AddField(TableName, "Date", "Date", False)
            Dim SQLString As String = "ALTER TABLE " & fPar(TableName) & " ADD CONSTRAINT PK" & RemoveSpaces(TableName) & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & ",Date)"
            ExecuteSQL(SQLString, True, False, Nothing, Nothing)

            AddTrackingFields(TableName)
            RefreshSchemas(True)
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' An interval is keyed by where it starts: two intervals in one hole cannot share a DepthFrom,
    ''' while DepthTo stays outside the key. Unlike the point builders, this passes False to
    ''' ExecuteSQL and CreateIndex.
    ''' </summary>
    Public Function CreateIntervalTable(ByVal TableName As String) As Boolean
        Dim SQLString As String

        Try
            SQLString = "CREATE TABLE " & fPar(TableName) & " (" &
                        fPar(ProjectFieldName) & " varchar(100) Not NULL , " &
                        fPar(BoreholeFieldName) & " varchar(100) Not NULL )"

            ExecuteSQL(SQLString, False, False, Nothing, Nothing)

            AddField(TableName, DepthFromFieldName, "Double", False)
            AddField(TableName, DepthToFieldName, "Double", False)

            ' The key is added only after both depth columns exist; DepthFrom is wrapped in fPar
            ' here.
            SQLString = "ALTER TABLE " & fPar(TableName) & " ADD CONSTRAINT PK" & (RemoveSpaces(TableName)) & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & ")"
            ExecuteSQL(SQLString, False, False, Nothing, Nothing)

            CreateIndex(TableName, ProjectFieldName, False)
            CreateIndex(TableName, BoreholeFieldName, False)
            CreateIndex(TableName, DepthFromFieldName, False)

            AddTrackingFields(TableName)
            RefreshSchemas(True)

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Function

    ''' <summary>
    ''' Has the same structure and key as CreatePointMeasurementTable: project, borehole and point
    ''' depth, each indexed on its own.
    ''' </summary>
    Public Function CreatePointTable(ByVal TableName As String) As Boolean

        Dim SQLString As String

        Try
            SQLString = "CREATE TABLE " & fPar(TableName) & " (" & fPar(ProjectFieldName) & " varchar(100) Not NULL , " & fPar(BoreholeFieldName) & " varchar(100) Not NULL  )"

            ExecuteSQL(SQLString, True, False, Nothing, Nothing)

            AddField(TableName, PointDepthFieldName, "Double", False)

            SQLString = "ALTER TABLE " & fPar(TableName) & " ADD CONSTRAINT PK" & (RemoveSpaces(TableName)) & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & PointDepthFieldName & ")"
            ExecuteSQL(SQLString, True, False, Nothing, Nothing)

            CreateIndex(TableName, ProjectFieldName, True)
            CreateIndex(TableName, BoreholeFieldName, True)
            CreateIndex(TableName, PointDepthFieldName, True)

            AddTrackingFields(TableName)
            RefreshSchemas(True)

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Function

    ''' <summary>
    ''' Extends a point measurement table with nullable descriptive columns. Each AddField skips a
    ''' column that already exists. "varchar" becomes VARCHAR(255) for MySQL, SQL Server and ODBC,
    ''' but reaches MSAccess unchanged. AddTrackingFields and RefreshSchemas run again here, after
    ''' CreatePointMeasurementTable has already called both.
    ''' </summary>
    Public Sub CreateStructureTable(Tablename As String)

        CreatePointMeasurementTable(Tablename)
        AddField(Tablename, "Structure1", "varchar", True)
        AddField(Tablename, "Structure2", "varchar", True)
        AddField(Tablename, "Style1", "varchar", True)
        AddField(Tablename, "Style2", "varchar", True)
        AddField(Tablename, "Surface1", "varchar", True)
        AddField(Tablename, "Surface2", "varchar", True)
        AddField(Tablename, "Fill1", "varchar", True)
        AddField(Tablename, "Fill2", "varchar", True)
        AddField(Tablename, "Alteration1", "varchar", True)
        AddField(Tablename, "Alteration2", "varchar", True)
        AddField(Tablename, "Texture", "varchar", True)
        AddField(Tablename, "CoreAxisAngle", "Double", True)
        AddField(Tablename, "Mineralisation1", "varchar", True)
        AddField(Tablename, "Mineralisation2", "varchar", True)
        AddField(Tablename, "Comments", "varchar", True)

        AddTrackingFields(Tablename)
        RefreshSchemas(True)

    End Sub

    ''' <summary>
    ''' Parses with the en-GB culture, so the first field is always the day: a string whose first
    ''' field is 13 reads as the thirteenth rather than failing as a month.
    ''' </summary>
    Public Function FormatBXFDateToMySQL(ByVal InString As String) As String

        'Accepts a date from BXF format and formats for MySQL, e.g.
        ' dd/mm/yyyy hh:mm:ss (24 hr)
        'To
        ' yyyy-MM-dd hh:mm:ss (24 hr)

        Dim CurrentDate As String = InString

        Dim MyDate As Date

        Try
            ' The day comes first whatever the current culture.
            MyDate = Date.Parse(CurrentDate, Globalization.CultureInfo.GetCultureInfo("en-GB"))
        Catch ex As Exception
            ' Unparseable input quietly becomes the current time, so the caller gets a valid
            ' timestamp either way and cannot tell a bad input from a good one.
            MyDate = Now()
        End Try

        ' HH gives the 24-hour clock, and the year-month-day order matches what the header comment
        ' gives for MySQL.
        Return Format(MyDate, "yyyy-MM-dd HH:mm:ss")

    End Function

    ''' <summary>
    ''' Returns True only when it actually ran the ALTER. An existing field leaves the result at its
    ''' default False without touching the database, and an exception also yields False and is
    ''' reported only when ReportErrors is True. Type names are matched after UCase and
    ''' RemoveSpaces, so "double" and "Double" map the same way.
    ''' </summary>
    Public Function AddField(ByVal TableName As String, ByVal FieldName As String, ByVal FieldType As String, nullable As Boolean, Optional ReportErrors As Boolean = True, Optional RefreshSchemasNow As Boolean = False) As Boolean

        Dim sql As String = ""
        Dim AllowNullText As String = ""

        'Set conditions for null values
        If nullable = True Then
            AllowNullText = " NULL "
        Else
            AllowNullText = " NOT NULL "
        End If

        Try

            If CheckIfFieldExists(TableName, FieldName) = False Then

                HelpMessage("Attempting to create field " & FieldName & " in table " & fPar(TableName) & " Data type : " & FieldType)

                Select Case CurrentDBType

                    Case "MySQL"

                        'Set conditions for null values
                        If nullable = True Then
                            AllowNullText = " NULL "
                        Else
                            AllowNullText = " NOT NULL "
                        End If

                        'Add field with properties
                        If RemoveSpaces(UCase(FieldType)) = "BOOLEAN" Then
                            ' Boolean becomes TINYINT and its null clause is cleared.
                            FieldType = "TINYINT"
                            AllowNullText = ""

                        End If

                        If RemoveSpaces(UCase(FieldType)) = "OLEOBJECT" Then
                            FieldType = "LONGBLOB"
                        End If

                        If RemoveSpaces(UCase(FieldType)) = "MEMO" Then
                            FieldType = "TEXT"
                        End If

                        If RemoveSpaces(UCase(FieldType)) = "LONGCHAR" Then
                            FieldType = "TEXT"
                        End If

                        ' Only a bare "varchar" gets the 255 length; "VARCHAR(100)" does not equal
                        ' "VARCHAR" and passes through unchanged.
                        If RemoveSpaces(UCase(FieldType)) = "VARCHAR" Then
                            FieldType = "VARCHAR(255)"
                        End If

                        If RemoveSpaces(UCase(FieldType)) = "CURRENCY" Then
                            FieldType = "DECIMAL(19,4)"
                        End If


                        ' The MySQL statement never appends AllowNullText, so nullable has no
                        ' effect here. The column name is lowercased and wrapped in backticks.
                        sql = "ALTER TABLE " & fPar(TableName) & " ADD COLUMN `" & LCase(FieldName) & "` " + FieldType + ";"

                    ' SQL Server maps Double to FLOAT and Boolean to BIT. BIT columns get no NULL
                    ' or NOT NULL text, and the column name keeps its case inside square brackets.
                    Case "SQL Server"

                        If RemoveSpaces(UCase(FieldType)) = "OLEOBJECT" Then
                            FieldType = "VARBINARY(MAX)"
                        End If
                        If RemoveSpaces(UCase(FieldType)) = "DOUBLE" Then
                            FieldType = "FLOAT"
                        End If
                        If RemoveSpaces(UCase(FieldType)) = "BOOLEAN" Then
                            FieldType = "BIT"
                            AllowNullText = ""

                        End If

                        If RemoveSpaces(UCase(FieldType)) = "VARCHAR" Then
                            FieldType = "VARCHAR(255)"
                        End If

                        If RemoveSpaces(UCase(FieldType)) = "MEMO" Then
                            FieldType = "TEXT"
                        End If

                        If RemoveSpaces(UCase(FieldType)) = "LONGCHAR" Then
                            FieldType = "TEXT"
                        End If

                        sql = "ALTER TABLE " & fPar(TableName) & "  ADD [" & FieldName & "] " & FieldType & AllowNullText & vbCr

                    ' ODBC uses exactly the same type mapping and statement form as SQL Server.
                    Case "ODBC"

                        If RemoveSpaces(UCase(FieldType)) = "OLEOBJECT" Then
                            FieldType = "VARBINARY(MAX)"
                        End If
                        If RemoveSpaces(UCase(FieldType)) = "DOUBLE" Then
                            FieldType = "FLOAT"
                        End If
                        If RemoveSpaces(UCase(FieldType)) = "BOOLEAN" Then
                            FieldType = "BIT"
                            AllowNullText = ""

                        End If

                        If RemoveSpaces(UCase(FieldType)) = "VARCHAR" Then
                            FieldType = "VARCHAR(255)"
                        End If

                        If RemoveSpaces(UCase(FieldType)) = "MEMO" Then
                            FieldType = "TEXT"
                        End If

                        If RemoveSpaces(UCase(FieldType)) = "LONGCHAR" Then
                            FieldType = "TEXT"
                        End If

                        sql = "ALTER TABLE " & fPar(TableName) & "  ADD [" & FieldName & "] " & FieldType & AllowNullText & vbCr

                    ' MSAccess maps only Boolean, to BIT; every other type name, such as "Double"
                    ' or "varchar", is sent as given.
                    Case "MSAccess"

                        'Set conditions for null values
                        If nullable = True Then
                            AllowNullText = " NULL "
                        Else
                            AllowNullText = " NOT NULL "
                        End If

                        'Add field with properties
                        If RemoveSpaces(UCase(FieldType)) = "BOOLEAN" Then
                            FieldType = "BIT"
                            AllowNullText = ""

                        End If

                        sql = "ALTER TABLE " & fPar(TableName) & " ADD COLUMN [" & FieldName & "] " & FieldType + AllowNullText + ";"

                End Select

                ' This always passes True for reporting, so a failing ALTER can still raise a
                ' report even when ReportErrors is False.
                ExecuteSQL(sql, True, False, Nothing, Nothing)

                ' RefreshSchemasNow defaults to False, so a caller adding many columns can refresh
                ' once at the end, as the table builders do.
                If RefreshSchemasNow = True Then RefreshSchemas(False)

                AddField = True

                HelpMessage("Successfully created field " & FieldName & " type : " & FieldType & " in table " & TableName)

            End If

        Catch ex As Exception
            If ReportErrors = True Then FormatError(ex, "", True, 0)

            AddField = False
        End Try

    End Function

    ''' <summary>
    ''' Sets FieldName to Value in every row of the table, because the UPDATE has no WHERE. Returns
    ''' True unless an exception reaches the catch. FieldName is not passed through fPar.
    ''' </summary>
    Public Function AssignProjectName(ConnectionString As String, TableName As String, FieldName As String, Value As String)
        Try

            AssignProjectName = True

            Dim SQLText As String = "UPDATE " & fPar(TableName) & " SET " & fPar(TableName) & "." & FieldName & "='" & QuoteSQLText(Value) & "';"

            ExecuteSQL(SQLText, True, False, Nothing, Nothing)

        Catch ex As Exception
            AssignProjectName = False
        End Try
    End Function

    ''' <summary>
    ''' Adds the code to LogCodes and then inserts it into LoggingCodes, stored uppercase in both
    ''' places, then calls LoadLogCodes.
    ''' </summary>
    Public Sub AddShortcutCode(codetype As String, code As String, description As String)
        Try
            LogCodes.Add((Tuple.Create(codetype, UCase(code), description)))
            Dim SQLText As String = "INSERT INTO LoggingCodes (Type,Code,Description) VALUES ('" & QuoteSQLText(codetype) & "','" & QuoteSQLText(UCase(code)) & "','" & QuoteSQLText(description) & "');"

            ' Insert errors are not reported here, since the second argument is False.
            ExecuteSQL(SQLText, False, False, Nothing, Nothing)
            HelpMessage("Adding Logging Code : " & codetype & " - " & code & " = " & description)

            LoadLogCodes()

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by type and uppercase code, the same uppercasing AddShortcutCode uses, so a code
    ''' entered in any case is matched, then calls LoadLogCodes.
    ''' </summary>
    Public Sub DeleteShortcutCode(CodeType As String, Code As String)
        Try
            Dim SQLString = "DELETE FROM LoggingCodes WHERE (((LoggingCodes.Type)='" & QuoteSQLText(CodeType) & "') AND ((LoggingCodes.Code)='" & QuoteSQLText(UCase(Code)) & "'));"
            ' SQL Server gets its short DELETE form; every other database uses the standard form
            ' above.
            If CurrentDBType = "SQL Server" Then SQLString = "DELETE LoggingCodes WHERE LoggingCodes.Type='" & QuoteSQLText(CodeType) & "' AND LoggingCodes.Code='" & QuoteSQLText(UCase(Code)) & "';"

            ExecuteSQL(SQLString, True, False, Nothing, Nothing)

            LoadLogCodes()

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Chooses the output by file extension: CSV is written as text, and XLS or XLSX through
    ''' GemBox. Any other extension writes no data yet still returns True. Header names come from
    ''' schema rows whose item 2 equals the table name, and data comes from SELECT *, so columns
    ''' line up only when both list columns in the same order.
    ''' </summary>
    Public Function ExportTableToSpreadsheet(ByVal Tablename As String, ByVal Filepath As String, ByVal ProjectConstraint As String) As Boolean
        Try
            ExportTableToSpreadsheet = True
            Dim ProjectFieldFound As Boolean = False
            Dim cc As Long = 0
            WaitCursor()
            'Delete existing file
            Try
                ' An existing file is removed first, and any error from that is swallowed, so a
                ' missing file does not stop the export.
                DeleteFile(Filepath, False)
            Catch ex As Exception

            End Try

            Dim fieldlist As String = ""

            ' The workbook and sheet are created for every format but saved only for Excel
            ' extensions.
            Dim ExcelFile = New GemBox.Spreadsheet.ExcelFile
            Dim ws = ExcelFile.Worksheets.Add(Tablename)

            'Form field list from schema
            For Each row As DataRow In CurrentDatabaseFieldsSchema.Rows
                If row.Item(2) = Tablename Then
                    If UCase(row.Item(3)) = UCase(ProjectFieldName) Then ProjectFieldFound = True

                    fieldlist &= row.Item(3) & ","
                    'Filter and enter fieldnames as header
                    If UCase(ReturnFileExt(Filepath)) = "XLS" Or UCase(ReturnFileExt(Filepath)) = "XLSX" Then
                        ws.Cells(0, cc).Value = row.Item(3).ToString
                        ' Font weight 700 is bold.
                        ws.Cells(0, cc).Style.Font.Weight = 700
                    End If
                    cc += 1

                End If

            Next
            If fieldlist <> "" Then
            Else

                Dim CurrentDatabaseColumns = CurrentDatabaseViewsSchema
                For Each row As DataRow In CurrentDatabaseFieldsSchema.Rows
                    If row.Item(2) = Tablename Then
                        If UCase(row.Item(3)) = UCase(ProjectFieldName) Then ProjectFieldFound = True

                        fieldlist &= row.Item(3) & ","
                        'Filter and enter fieldnames as header
                        If UCase(ReturnFileExt(Filepath)) = "XLS" Or UCase(ReturnFileExt(Filepath)) = "XLSX" Then
                            ws.Cells(0, cc).Value = row.Item(3).ToString
                            ws.Cells(0, cc).Style.Font.Weight = 700
                        End If
                        cc += 1

                    End If

                Next

            End If
            Dim SQLString As String

            'Select only project constrained view
            If ProjectConstraint = "*" Then
                SQLString = "SELECT * FROM " & fPar(Tablename) & ";"
            Else
                If ProjectFieldFound = True Then
                    SQLString = "SELECT * FROM " & fPar(Tablename) & " WHERE " & fPar(Tablename) & "." & fPar(ProjectFieldName) & " = '" & QuoteSQLText(ProjectConstraint) & "';"
                Else
                    SQLString = "SELECT * FROM " & fPar(Tablename) & ";"
                End If
            End If

            '**************************************
            'EXPORT TABLE DATA
            '**************************************
            If UCase(ReturnFileExt(Filepath)) = "CSV" Then

                ' The header line and every data line end with a trailing comma, and each value
                ' goes through CsvValue.
                Using writetext = New StreamWriter(Filepath)

                    writetext.WriteLine(fieldlist)
                    fieldlist = ""

                    ' The Using block closes the connection when the rows are written.
                    Dim currentConnection As New MyDBConnection
                    Using currentConnection.Connection
                        Dim myCommand = currentConnection.Connection.CreateCommand
                        myCommand.CommandText = SQLString

                        Dim myReader = myCommand.ExecuteReader()
                        While myReader.Read()
                            Dim columncount As Integer = myReader.FieldCount - 1
                            For cloop = 0 To columncount
                                Try

                                    fieldlist &= CsvValue(myReader(cloop).ToString) & ","

                                Catch myloopex As Exception

                                End Try
                            Next
                            writetext.WriteLine(fieldlist)
                            fieldlist = ""

                        End While
                        myReader.Close()

                        myCommand.Dispose()
                    End Using

                End Using

            End If


            'BEGIN EXCEL EXPORT
            '**************************************
            'EXPORT TABLE DATA
            '**************************************
            Dim xrc As Long = 1
            ' Data starts at row 1 because row 0 holds the bold header names.
            If UCase(ReturnFileExt(Filepath)) = "XLS" Or UCase(ReturnFileExt(Filepath)) = "XLSX" Then

                Dim currentConnection As New MyDBConnection
                Using currentConnection.Connection
                    Dim myCommand = currentConnection.Connection.CreateCommand
                    myCommand.CommandText = SQLString

                    Dim myReader = myCommand.ExecuteReader()
                    While myReader.Read()
                        Dim columncount As Integer = myReader.FieldCount - 1
                        For cloop = 0 To columncount
                            ' Each cell is first set to an empty string, so a value whose
                            ' assignment throws leaves that cell blank and the row continues.
                            ws.Cells(xrc, cloop).Value = ""
                            Try
                                ws.Cells(xrc, cloop).Value = (myReader(cloop))
                            Catch myloopex As Exception

                            End Try
                        Next

                        xrc += 1
                    End While
                    myReader.Close()

                    myCommand.Dispose()
                End Using


                ' The save format follows the extension, using the same test that chose the Excel
                ' path above.
                Select Case UCase(ReturnFileExt(Filepath))

                    Case "XLSX"
                        ExcelFile.SaveXlsx(Filepath)

                    Case "XLS"

                        ExcelFile.SaveXls(Filepath)


                End Select

                ExcelFile = Nothing

            End If

            HelpMessage("Finished export of " & fPar(Tablename) & " to " & Filepath)

            ArrowCursor()

        Catch ex As Exception
            ' Any failure returns False and restores the normal cursor before reporting.
            ExportTableToSpreadsheet = False
            ArrowCursor()
            FormatError(ex, "", False, 0)

        End Try
    End Function

    'Escapes a value for use inside a quoted SQL string literal
    Private Function QuoteSQLText(ByVal Value As String) As String
        ' Nothing becomes an empty string, so callers always get back a string to place inside the
        ' quotes.
        If Value Is Nothing Then Return ""
        ' MySQL treats a backslash as an escape, so it is doubled before quotes are doubled; for
        ' example a\b's becomes a\\b''s on MySQL and a\b''s elsewhere.
        If CurrentDBType = "MySQL" Then Value = Value.Replace("\", "\\")
        Return Value.Replace("'", "''")
    End Function


End Module
