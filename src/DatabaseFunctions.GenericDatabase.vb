Imports devDept.Geometry
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.Reflection
Imports System.Diagnostics.Process
Imports System.Data.Common
Imports System.IO
Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Module DatabaseFunctions

    ''' <summary>
    ''' Builds the standard set of tables in a new or existing database. With CreateAccessDB set,
    ''' the argument is treated as a file path for a new empty Access file; otherwise it is used
    ''' directly as the connection string. The database name is then either prompted for or taken
    ''' from the argument, with folders and extension removed.
    ''' </summary>
    Public Sub CreateGenericDatabase(ByVal DBFileNameOrDSN As String, ByVal CreateAccessDB As Boolean, ByVal PromptForSettingsFileName As Boolean)
        Cursor.Current = Cursors.WaitCursor
        If (CreateAccessDB) Then
            CreateEmptyMDB(DBFileNameOrDSN)
        Else
            CurrentConnectionString = DBFileNameOrDSN
        End If

        Dim ReturnedString As String

        If (PromptForSettingsFileName) Then
            ReturnedString = InputBox("Enter the Database Name" & Chr(13) & "(Can differ from the file name)", "Database Name", ReturnFilenameNoFoldersOrExt(DBFileNameOrDSN))
        Else
            ReturnedString = ReturnFilenameNoFoldersOrExt(DBFileNameOrDSN)
        End If

        ' Whatever CurrentConnectionString holds is saved before LoadGlobals and put back after
        ' it. This keeps settings read from the definition file from redirecting the table
        ' creation that follows.
        Dim DBConnectionSTring = CurrentConnectionString
        LoadGlobals(CurrentDBDefFile)
        CurrentConnectionString = DBConnectionSTring
        ' The schemas are refreshed before any Create call, so the table and field lists those
        ' helpers read describe the database being built.
        RefreshSchemas(False)
        CreateCollarTable()
        CreateStandardsTable(False)
        CreateSurveyTable()
        CreateLoggingCodesTable()
        CreateCompoundLoggingCodesTable()
        CreateAssayResultsTable(False)
        CreateControlsTable(False)
        CreateDuplicatesTable(False)
        CreateDensityTable()
        CreateCoreRecoveryTable()
        CreateSubmittedBatchesTable(False)
        CreateSubmittedBatchesDetailTable(False)
        CreateDocumentTable(False)
        CreateValidationTable(False)

        ' Each interval table must exist before AddField adds its logging columns. Every column
        ' except CoreBeddingAngle, which is DOUBLE, is varchar.
        CreateIntervalTable("Geology")

        AddField("Geology", "RockType", "varchar", True, True, False)
        AddField("Geology", "Qualifier", "varchar", True, True, False)
        AddField("Geology", "Qualifier2", "varchar", True, True, False)
        AddField("Geology", "Qualifier3", "varchar", True, True, False)
        AddField("Geology", "Weathering", "varchar", True, True, False)
        AddField("Geology", "Texture", "varchar", True, True, False)
        AddField("Geology", "ContactType", "varchar", True, True, False)
        AddField("Geology", "SedimentaryStructure", "varchar", True, True, False)
        AddField("Geology", "CoreBeddingAngle", "DOUBLE", True, True, False)
        AddField("Geology", "GrainSize", "varchar", True, True, False)
        AddField("Geology", "Roundness", "varchar", True, True, False)
        AddField("Geology", "Alteration", "varchar", True, True, False)
        AddField("Geology", "AlterationIntensity", "varchar", True, True, False)
        AddField("Geology", "MineralisationStyle", "varchar", True, True, False)
        AddField("Geology", "MineralDistribution", "varchar", True, True, False)
        AddField("Geology", "MineralisationType", "varchar", True, True, False)
        AddField("Geology", "MineralisationType2", "varchar", True, True, False)
        AddField("Geology", "MineralisationType3", "varchar", True, True, False)
        AddField("Geology", "MineralisationType4", "varchar", True, True, False)
        AddField("Geology", "AccessoryMinerals", "varchar", True, True, False)
        AddField("Geology", "Comments", "varchar", True, True, False)

        CreateIntervalTable("Stratigraphy")

        AddField("Stratigraphy", "RegionalStratigraphy", "varchar", True, True, False)
        AddField("Stratigraphy", "LocalStratigraphy", "varchar", True, True, False)
        AddField("Stratigraphy", "LocalSubStratigraphy", "varchar", True, True, False)
        AddField("Stratigraphy", "Comments", "varchar", True, True, False)

        CreateIntervalTable(SamplesTable)

        AddField(SamplesTable, "samp_id", "varchar", True, True, False)

        ' The index on the sample number field is created only after the samples table and its
        ' samp_id column have been added.
        CreateIndex(SamplesTable, SampleNumberFieldName, True)

        CreateStructureTable("Structure")

        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Inserts 30 demo collars into the collar table, with hole ids BH001 to BH030 under project
    ''' 'Demo', each 100 deep. For example, BoreholeCount 7 gives hole BH007 at x=700, y=700, z=100.
    ''' The loop stops when the counter reaches 31, so 31 itself is never inserted.
    ''' </summary>
    Public Sub PutSomeDummyDataInTheDummyDBDummy()
        Dim BoreholeCount As Long = 1

        Do Until BoreholeCount = 31

            Dim SQL = "INSERT INTO collar (Project,hole_id,max_depth,x,y,z) VALUES ('Demo','BH" & Pad(BoreholeCount.ToString, 3, "0") & "',100," & (BoreholeCount * 100) & "," & (BoreholeCount * 100) & ",100)"

            ExecuteSQL(SQL, False, False, Nothing, Nothing)

            BoreholeCount += 1
        Loop

    End Sub

    ''' <summary>
    ''' Case is ignored because the text is upper-cased first. "TRUE", "1" and "-1" map to True, and
    ''' "FALSE" and "0" map to False. Any other text, including an empty string, matches no case and
    ''' the function returns False, the Boolean default.
    ''' </summary>
    Public Function TextToBool(ByVal InText As String) As Boolean

        InText = UCase(InText)

        Select Case InText
            Case "TRUE"
                Return True
            Case "FALSE"
                Return False
            Case "0"
                Return False
            Case "1"
                Return True
            Case "-1"
                Return True
            Case Else

        End Select
    End Function

    ''' <summary>
    ''' Returns "True" or "False", the same words TextToBool accepts back.
    ''' </summary>
    Public Function BoolToText(ByVal InBool As Boolean) As String
        Dim TrueValue As Boolean = True

        Select Case InBool

            Case False
                Return "False"
            Case TrueValue
                Return "True"


            Case Else
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' Deletes every row of one table whose project and borehole fields match. Single quotes in the
    ''' values are doubled so that names such as O'Neil stay inside the SQL literal. Errors raised
    ''' by ExecuteSQL are caught and discarded, so a missing table or column does not stop the
    ''' caller.
    ''' </summary>
    Public Sub DeleteBoreholeDataFromTable(ByVal Project As String, ByVal Borehole As String, ByVal TableName As String, ByVal Reporterrors As Boolean, ByVal ReportSuccess As Boolean)
        Dim SQL As String = "DELETE * FROM " & fPar(TableName) & " WHERE " & fPar(TableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "';"
        ' The Access form "DELETE * FROM" is not accepted by SQL Server or MySQL, so for those
        ' engines the statement is rebuilt without the asterisk.
        If CurrentDBType = "SQL Server" Or CurrentDBType = "MySQL" Then
            SQL = "DELETE FROM " & fPar(TableName) & " WHERE " & fPar(TableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "';"
        End If
        Try
            ExecuteSQL(SQL, Reporterrors, ReportSuccess, Nothing, Nothing)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Always produces an ISO year-month-day string with no quotes, whatever the current database
    ''' type is.
    ''' </summary>
    Public Function ExportDateFormat(ByVal ExpDate As Date) As String
        Return Format(ExpDate, "yyyy-MM-dd")
    End Function


    ''' <summary>
    ''' The return value is first set to the unquoted ISO date. A database type that matches no case
    ''' therefore still gets that unquoted string back. MySQL and ODBC get the date wrapped in
    ''' single quotes.
    ''' </summary>
    Public Function FormatDBDate(ByVal InDate As Date) As String

        FormatDBDate = Format(InDate, "yyyy-MM-dd")

        Select Case CurrentDBType
            Case "MySQL"
                Return "'" & Format(InDate, "yyyy-MM-dd") & "'"
            Case "SQL Server"
                Return Format(InDate, "yyyy-MM-dd")
            Case "MSAccess"
                Return Format(InDate, "yyyy-MM-dd")

            Case "ODBC"
                Return "'" & Format(InDate, "yyyy-MM-dd") & "'"

            Case Else


        End Select

    End Function

    ''' <summary>
    ''' Wraps a table or field name in the quoting characters of the current database type:
    ''' backticks for MySQL, and square brackets for SQL Server, Access and ODBC. Any other type
    ''' returns the name unchanged.
    ''' </summary>
    Public Function fPar(ByVal Fieldname As String) As String
        Select Case CurrentDBType
            Case "MySQL"
                Fieldname = QuoteIdentifier(Fieldname, "`", "`")
            Case "SQL Server"
                Fieldname = QuoteIdentifier(Fieldname, "[", "]")

            Case "MSAccess"
                Fieldname = QuoteIdentifier(Fieldname, "[", "]")

            Case "ODBC"
                Fieldname = QuoteIdentifier(Fieldname, "[", "]")
        End Select

        Return Fieldname

    End Function

    ''' <summary>
    ''' One leading open character and one trailing close character are stripped, so already-quoted
    ''' names are not quoted twice. Close characters left inside the name are doubled. For example,
    ''' "[Depth]" becomes "[Depth]" again, and "a]b" becomes "[a]]b]". A null name gives just the
    ''' two quote characters.
    ''' </summary>
    Private Function QuoteIdentifier(ByVal Name As String, ByVal OpenChar As String, ByVal CloseChar As String) As String
        If Name Is Nothing Then Name = ""
        If Name.StartsWith(OpenChar) Then Name = Name.Substring(1)
        If Name.Length > 0 AndAlso Name.EndsWith(CloseChar) Then Name = Name.Substring(0, Name.Length - 1)
        Return OpenChar & Name.Replace(CloseChar, CloseChar & CloseChar) & CloseChar
    End Function

    ''' <summary>
    ''' Returns False if the user cancels the warning. Otherwise it returns True, even when
    ''' individual deletes fail, because those errors are swallowed per table.
    ''' </summary>
    Function DeleteBorehole(ByVal ProjectName As String, ByVal BoreholeName As String, ByVal ShowMessages As Boolean) As Boolean
        Dim ExecSQL As String
        Try
            DeleteBorehole = False

            If ShowMessages Then
                Dim response
                response = MsgBox("Warning : This function will delete ALL data for this borehole. A backup of the borehole will be created in " & _
                                  VGBackupsFolder & " before the borehole is deleted.", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical)
                If response = vbCancel Then GoTo ExitFunction
            End If

            Cursor.Current = Cursors.WaitCursor
            DeleteBorehole = True

            ' The borehole is exported to a file in the backups folder before any delete runs. If
            ' this export throws, the outer Catch reports the error and no rows are removed.
            ExportBXF(VGBackupsFolder & "\" & BoreholeName & ".bxf", ProjectName, BoreholeName, ReturnBoreholeTableArray(BoreholeName, ProjectName), True)

            Dim SafeBoreholeName As String = Replace(BoreholeName, "'", "''")
            Dim SafeProjectName As String = Replace(ProjectName, "'", "''")

            ' Walks every table in the schema, using column 2 of each row as the table name. Both
            ' delete attempts in each pass sit in their own Try, so a table without project or
            ' borehole fields is simply skipped.
            For Each dr As DataRow In CurrentDatabaseTablesSchema.Rows
                Try
                    ExecSQL = "DELETE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "  FROM " & _
                                   fPar(BoreholeTableName) & " WHERE " & fPar(BoreholeTableName) & "." & fPar( _
                                    BoreholeFieldName) & "='" & SafeBoreholeName & "' AND " & fPar(BoreholeTableName) _
                                    & "." & fPar(ProjectFieldName) & "='" & SafeProjectName & "' ;"
                    If CurrentDBType = "SQL Server" Or CurrentDBType = "MySQL" Then ExecSQL = "DELETE FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "='" & SafeBoreholeName & "' AND " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "='" & SafeProjectName & "' ;"
                    ExecuteSQL(ExecSQL, False, False, Nothing, Nothing)
                Catch ex As Exception

                End Try
                Try
                    Dim QuotedTable As String = fPar(dr.Item(2))
                    ' "DELETE table.field FROM" is the Access form. SQL Server and MySQL get a
                    ' plain DELETE FROM on the next line.
                    ExecSQL = "DELETE " & QuotedTable & "." & fPar(ProjectFieldName) & "  FROM " & _
                                    QuotedTable & " WHERE " & QuotedTable & "." & fPar(BoreholeFieldName) & "='" & SafeBoreholeName & "' AND " & QuotedTable & "." & fPar(ProjectFieldName) & "='" & SafeProjectName & "' ;"
                    If CurrentDBType = "SQL Server" Or CurrentDBType = "MySQL" Then ExecSQL = "DELETE FROM " & QuotedTable & " WHERE " & QuotedTable & "." & fPar(BoreholeFieldName) & "='" & SafeBoreholeName & "' AND " & QuotedTable & "." & fPar(ProjectFieldName) & "='" & SafeProjectName & "' ;"
                    ExecuteSQL(ExecSQL, False, False, Nothing, Nothing)
                Catch ex As Exception

                End Try

            Next

            If ShowMessages Then MsgBox("Successfully deleted borehole " & BoreholeName & " from project " & ProjectName, MsgBoxStyle.Information)
' Reached either normally or by the GoTo on cancel. The cursor is restored in both cases.
ExitFunction:
            Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            Cursor.Current = System.Windows.Forms.Cursors.Default
            FormatError(ex, "", False, 0)
        End Try

    End Function

    ''' <summary>
    ''' Copies every result column from ResultsTable into TargetTable, row by row, matched on
    ''' project and sample number. A ProjectName of "*" drops the project filter, so every project
    ''' is processed.
    ''' </summary>
    Public Sub MatchResultsToSamples(ByVal ProjectName As String, ByVal ResultsTable As String, ByVal TargetTable As String, ByVal SampleNumberField As String)
        Try

            AddTrackingFields(TargetTable)
            Dim ProjectQry As String
            If Not ProjectName = "*" Then
                ProjectQry = " AND " & fPar(ResultsTable) & "." & fPar(ProjectFieldName) & "='" & EscapeSQLValue(ProjectName) & "'"
            Else
                ProjectQry = ("")
            End If

            Dim MyDBConnection As MyDBConnection = New MyDBConnection
            Using Conn = MyDBConnection.Connection
                Dim QryStr As String
                Dim tableNames = CurrentDatabaseTablesSchema
                Dim fieldNames = CurrentDatabaseFieldsSchema
                ' Each row of the fields schema is read as column 2 for the table name and column
                ' 3 for the field name. Only fields of ResultsTable are used.
                For Each dr2 As DataRow In fieldNames.Rows
                    If dr2.Item(2) = ResultsTable Then
                        ' Bookkeeping fields such as project, batch, borehole, modification stamps
                        ' and the sample number fields are left out, so only measured values are
                        ' copied.
                        If dr2.Item(3) <> "SubmissionNumber" And dr2.Item(3) <> ProjectFieldName And dr2.Item(3) <> "Batch" And dr2.Item(3) <> BoreholeFieldName And dr2.Item(3) <> "ModifiedBy" And dr2.Item(3) <> "DateModified" And dr2.Item(3) <> "Type" And dr2.Item(3) <> "DateRecieved" And dr2.Item(3) <> SampleNumberFieldName And dr2.Item(3) <> SampleNumberField Then
                            HelpMessage("Updating Field " & dr2.Item(3))
                            ' The target column is added as VARCHAR before any values are written
                            ' to it, so the update never refers to a missing field.
                            AddField(TargetTable, dr2.Item(3), "VARCHAR", True, True, False)

                            QryStr = "SELECT " & fPar(ResultsTable) & "." & fPar(SampleNumberField) & "," & fPar(ResultsTable) & "." & fPar(dr2.Item(3)) & "," & fPar(ResultsTable) & "." & fPar(ProjectFieldName) & " FROM " & _
                            fPar(ResultsTable) & " WHERE   " & fPar(ResultsTable) & "." & fPar(dr2.Item(3)) & " IS NOT NULL AND " & _
                           fPar(ResultsTable) & "." & fPar(SampleNumberField) & " IS NOT NULL " & ProjectQry & ";"
                            Dim myCommand As Object = MyDBConnection.Connection.CreateCommand
                            myCommand.CommandText = QryStr
                            Dim dr As Object = myCommand.ExecuteReader()
                            Do While dr.Read()
                                ' The reader columns follow the SELECT order: 0 is the sample
                                ' number, 1 is the value and 2 is the project. They are passed in
                                ' the order UpdateSampleValue_local expects: project, sample,
                                ' field, value.
                                UpdateSampleValue_local(TargetTable, dr(2), dr(0), dr2.Item(3), dr(1))

                                HelpMessage(dr(2) & " - Updating Sample : " & dr(0) & " : " & dr2.Item(3) & " = " & dr(1))
                            Loop
                            ' The reader is closed before the next field's command is created,
                            ' because the same connection is reused for every field.
                            dr.Close()
                            myCommand.Dispose()
                        End If
                    End If
                Next

            End Using

            HelpMessage("")
            HelpMessage("Done")
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub


    ''' <summary>
    ''' Writes one value into one field of one sample row and stamps ModifiedBy and DateModified.
    ''' Failures are reported through HelpMessage and are not rethrown.
    ''' </summary>
    Public Sub UpdateSampleValue_local(ByVal SampleTable As String, ByVal ProjectName As String, ByVal SampleNumber As String, ByVal SampleField As String, ByVal Result As String)

        Dim ExecSQL As String
        Dim convResult As String
        Try

            ' Numbers bound for numeric fields are rendered with the invariant culture and the
            ' round-trip format. For example, a result of 0.5 becomes "0.5" even where the local
            ' decimal separator is a comma, which would otherwise break the SET list.
            If IsNumeric(Result) And IsNumericField(SampleTable, SampleField) Then
                convResult = CDbl(Result).ToString("R", CultureInfo.InvariantCulture)
            Else
                ' Text that is not numeric is passed through CalculateHalfBDL. If that result is
                ' numeric, it is used in place of the original text.
                If IsNumeric(CalculateHalfBDL(Result)) And IsNumericField(SampleTable, SampleField) Then
                    convResult = CDbl(CalculateHalfBDL(Result)).ToString("R", CultureInfo.InvariantCulture)
                Else
                    ' A value that still is not numeric cannot go into a numeric field. The sub
                    ' reports this and jumps to the end without running any SQL.
                    If IsNumericField(SampleTable, SampleField) Then
                        HelpMessage("Cannot update " & SampleField & " to " & Result & ". Field Type Mismatch")
                        GoTo AbortThisSub
                    End If
                    convResult = NumberString(Result)
                End If
            End If

            Dim QuotedTable As String = fPar(SampleTable)
            ExecSQL = "UPDATE " & QuotedTable & " SET " & QuotedTable & "." & fPar(SampleField) & " = " & convResult & ","
            ExecSQL = ExecSQL & " " & QuotedTable & "." & fPar("ModifiedBy") & " = " & NumberString(Environment.UserName) & ","
            ' Now() is evaluated by the database engine when the statement runs, not by this
            ' program.
            ExecSQL = ExecSQL & " " & QuotedTable & "." & fPar("DateModified") & " = Now()"
            ExecSQL = ExecSQL & " WHERE " & QuotedTable & "." & fPar(ProjectFieldName) & " = '" & EscapeSQLValue(ProjectName) & "' AND "
            ExecSQL = ExecSQL & QuotedTable & "." & fPar(SampleNumberFieldName) & " = '" & Replace(SampleNumber, "'", "''") & "'; "
            Debug.Print(ExecSQL)
            ExecuteSQL(ExecSQL, False, False, Nothing, Nothing)
AbortThisSub:
        Catch ex As Exception
            HelpMessage("Cannot update " & SampleField & " for sample " & SampleNumber & ". " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Tables are treated as borehole data unless they match a fixed list of lookup, batch,
    ''' document and style tables, or their names start with "MSys". The name comparisons are exact
    ''' literal matches.
    ''' </summary>
    Public Function IsBoreholeDataTable(ByVal InTable As String) As Boolean

        Dim IsBoreholeTable As Boolean
        Try

            IsBoreholeTable = True

            If Left(InTable, 4) = "MSys" Then IsBoreholeTable = False
            If InTable = "Paste Errors" Then IsBoreholeTable = False
            If InTable = "Sections" Then IsBoreholeTable = False
            If InTable = "LoggingCodes" Then IsBoreholeTable = False
            If InTable = "CompoundLoggingCodes" Then IsBoreholeTable = False
            If InTable = "vgbElevations" Then IsBoreholeTable = False
            If InTable = "Documents" Then IsBoreholeTable = False
            If InTable = "Standards" Then IsBoreholeTable = False
            If InTable = "styles" Then IsBoreholeTable = False
            If InTable = "SubmittedBatches" Then IsBoreholeTable = False
            If InTable = "SubmittedBatchesDetail" Then IsBoreholeTable = False

        Catch ex As Exception

        End Try

        Return IsBoreholeTable
    End Function

End Module
