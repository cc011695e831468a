Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports devDept.Eyeshot.Control
Imports MySql.Data.MySqlClient

Partial Module DatabaseFunctions


    ''' <summary>
    ''' Refreshes the cached table, column and view metadata for the current connection and returns
    ''' True, or returns False if any step throws; the progress message appears only when message is
    ''' True.
    ''' </summary>
    Public Function RefreshSchemas(message As Boolean) As Boolean
        If message = True Then HelpMessage("Reading Database Structure....")

        Try
            Dim MydbODBC As New MyDBConnection()
            Try
                ' The later lookups read these tables by position: column 2 is the table name and
                ' column 3 is the column name (or the table type, in the tables list).
                CurrentDatabaseTablesSchema = MydbODBC.Connection.GetSchema("Tables")
                CurrentDatabaseFieldsSchema = MydbODBC.Connection.GetSchema(System.Data.Odbc.OdbcMetaDataCollectionNames.Columns)
                CurrentDatabaseViewsSchema = MydbODBC.Connection.GetSchema("Views")
                If UseQueries = True Then
                    HelpMessage("Evaluating Queries (NB! Complex queries may take some time).... ")
                    CurrentDatabaseViewsSchema = MydbODBC.Connection.GetSchema("Views")

                End If
            Catch ex As ArgumentNullException When CurrentDBType = "ODBC"
                ' Mono's System.Data.Odbc has no schema metadata; INFORMATION_SCHEMA gives the same columns.
                CurrentDatabaseTablesSchema = ReadInformationSchema(MydbODBC.Connection, "TABLE_TYPE FROM INFORMATION_SCHEMA.TABLES")
                ' The select list becomes TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, COLUMN_NAME,
                ' ORDINAL_POSITION, DATA_TYPE, so COLUMN_NAME lands at index 3, where GetSchema
                ' puts it.
                CurrentDatabaseFieldsSchema = ReadInformationSchema(MydbODBC.Connection, "COLUMN_NAME, ORDINAL_POSITION, DATA_TYPE FROM INFORMATION_SCHEMA.COLUMNS")
                ' The literal 'VIEW' fills the fourth column, where a table type would sit, so
                ' view rows have the same shape as table rows.
                CurrentDatabaseViewsSchema = ReadInformationSchema(MydbODBC.Connection, "'VIEW' FROM INFORMATION_SCHEMA.VIEWS")
            End Try
            For Each row As DataRow In CurrentDatabaseTablesSchema.Rows
                ' Both sources can report "BASE TABLE"; renaming it to "TABLE" gives later checks
                ' a single value to compare against.
                If row(3) = "BASE TABLE" Then row(3) = "TABLE"
            Next
            MydbODBC.Dispose()
            ' This runs only after the type names have been normalized, so the table-type refresh
            ' sees "TABLE" rather than "BASE TABLE".
            RefreshTableTypes()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' ColumnsAndView is added after "TABLE_NAME, " and must supply the remaining select columns
    ''' and the FROM clause. The three shared columns keep the first four positions the same for
    ''' every view.
    ''' </summary>
    Private Function ReadInformationSchema(ByVal Connection As System.Data.Odbc.OdbcConnection, ByVal ColumnsAndView As String) As DataTable
        Dim Schema As New DataTable
        Using Adapter As New System.Data.Odbc.OdbcDataAdapter("SELECT TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, " & ColumnsAndView & " WHERE TABLE_SCHEMA = ?", Connection)
            ' ODBC binds the "?" placeholder by position, so the parameter name is not used; the
            ' filter limits rows to the connection's current database.
            Adapter.SelectCommand.Parameters.AddWithValue("@Schema", Connection.Database)
            Adapter.Fill(Schema)
        End Using
        Return Schema
    End Function
    ''' <summary>
    ''' Returns the names of the given table's columns whose schema column 10 reads "1"; an empty
    ''' list means no column qualified or the table is not in the cache.
    ''' </summary>
    Public Function GetNON_NUllFields(TableName As String) As List(Of String)
        Try
            Dim temp As New List(Of String)
            For Each row As DataRow In CurrentDatabaseFieldsSchema.Rows
                If row(2) = TableName Then
                    If row(10).ToString = "1" Then
                        temp.Add(row(3))
                    End If
                End If
            Next
            Return temp
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Function
    ''' <summary>
    ''' Reports whether a cached column has one of five numeric type names, compared in upper case;
    ''' an unknown table or column gives False.
    ''' </summary>
    Public Function IsNumericField(TableName As String, FieldName As String) As Boolean
        Try
            IsNumericField = False
            For Each row As DataRow In CurrentDatabaseFieldsSchema.Rows
                If row(2) = TableName And row(3) = FieldName Then
                    ' Matching is exact, so a type such as "DECIMAL" or "INT" is not treated as
                    ' numeric here.
                    Select Case UCase(row(SchemaFieldTypeColumn))
                        Case "DOUBLE"
                            Return True
                        Case "SINGLE"
                            Return True
                        Case "INTEGER"
                            Return True
                        Case "SMALLINT"
                            Return True
                        Case "LONG"
                            Return True
                    End Select
                End If
            Next
        Catch ex As Exception
            FormatError(ex, "", True, 0)
        End Try
    End Function
    ''' <summary>
    ''' Reports True for TEXT and for any type name that starts with VARCHAR. For example,
    ''' "varchar(50)" upper-cases to "VARCHAR(50)", whose first seven characters match, but
    ''' "NVARCHAR" gives "NVARCHA" and does not.
    ''' </summary>
    Public Function IsTextField(TableName As String, FieldName As String) As Boolean
        Try
            IsTextField = False
            For Each row As DataRow In CurrentDatabaseFieldsSchema.Rows
                If row(2) = TableName And row(3) = FieldName Then
                    Select Case UCase(row(SchemaFieldTypeColumn))
                        Case "TEXT"
                            Return True
                        ' The case expression equals the selector, so this branch catches every
                        ' type other than TEXT and falls back to the prefix test.
                        Case UCase(row(SchemaFieldTypeColumn))
                            If Left(UCase(row(SchemaFieldTypeColumn)), 7) = "VARCHAR" Then Return True

                    End Select
                End If
            Next
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Recognises only the five listed binary and object type names, compared in upper case.
    ''' </summary>
    Public Function IsObjectField(TableName As String, FieldName As String) As Boolean
        Try
            IsObjectField = False
            For Each row As DataRow In CurrentDatabaseFieldsSchema.Rows
                If row(2) = TableName And row(3) = FieldName Then
                    Select Case UCase(row(SchemaFieldTypeColumn))
                        Case "VARBINARY"
                            Return True
                        Case "VARBINARY(MAX)"
                            Return True
                        Case "OLEOBJECT"
                            Return True
                        Case "LONGBLOB"
                            Return True
                        Case "LONGBINARY"
                            Return True
                    End Select
                End If
            Next
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Function
    Public Function IsDateTimeField(TableName As String, FieldName As String) As Boolean
        Try
            IsDateTimeField = False
            For Each row As DataRow In CurrentDatabaseFieldsSchema.Rows
                If row(2) = TableName And row(3) = FieldName Then
                    Select Case UCase(row(SchemaFieldTypeColumn))
                        ' This branch always matches, so the check is a substring test:
                        ' "DATETIME", "TIMESTAMP" and "DATE" all return True.
                        Case UCase(row(SchemaFieldTypeColumn))
                            If UCase(row(SchemaFieldTypeColumn)).contains("TIME") Then Return True
                            If UCase(row(SchemaFieldTypeColumn)).contains("DATE") Then Return True
                    End Select
                End If
            Next
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Function


    ''' <summary>
    ''' Does nothing when a table or view with this name already exists.
    ''' </summary>
    Public Function CreateTable(Tablename As String) As Boolean

        If CheckIfTableExists(Tablename) = False And CheckIfViewExists(Tablename) = False Then
            If CurrentDBType = "ODBC" Then
                ' These three database types get a one-character placeholder column, VGBtemp, so
                ' the CREATE TABLE has a column list; CleanUpTempFields removes that column later.
                ExecuteSQL("CREATE TABLE " & fPar(Tablename) & " (VGBtemp VARCHAR(1));", True, True, Nothing, Nothing)
            ElseIf CurrentDBType = "MySQL" Then
                ExecuteSQL("CREATE TABLE " & fPar(Tablename) & " (VGBtemp VARCHAR(1));", True, True, Nothing, Nothing)
            ElseIf CurrentDBType = "SQL Server" Then
                ExecuteSQL("CREATE TABLE " & fPar(Tablename) & " (VGBtemp VARCHAR(1));", True, True, Nothing, Nothing)
            Else
                ' Any other database type gets a CREATE TABLE with no column list at all.
                ExecuteSQL("CREATE TABLE " & fPar(Tablename) & ";", True, True, Nothing, Nothing)

            End If

        End If


    End Function


    ''' <summary>
    ''' Drops every VGBtemp column listed in the cached field schema, in any table; the schema must
    ''' be current to find them.
    ''' </summary>
    Public Sub CleanUpTempFields()
        For Each row As DataRow In CurrentDatabaseFieldsSchema.Rows
            If row(3) = "VGBtemp" Then
                DeleteField(row(2), row(3), True, False)
            End If

        Next

    End Sub


    ''' <summary>
    ''' For each known table type, first creates single-column indexes and then adds a composite
    ''' primary key named "PK" plus the table name (for example "PKAssay" for a table named Assay).
    ''' </summary>
    Public Sub CleanUpPrimaryKeys()
        Dim t As String = ""
        For Each TT As TableType In TableTypes
            Debug.Print(TT.TableName & "-" & TT.TableType)
            Select Case TT.TableType
                Case "Boreholes"
                    t = "ALTER TABLE " & TT.TableName & " ADD CONSTRAINT PK" & TT.TableName & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & ")"
                    ' Index failures are swallowed, so a missing column or an existing index does
                    ' not stop the key statement from running.
                    Try
                        CreateIndex(TT.TableName, BoreholeFieldName, False)
                        CreateIndex(TT.TableName, ProjectFieldName, False)
                    Catch ex As Exception

                    End Try
                Case "survey"

                    Try
                        CreateIndex(TT.TableName, PointDepthFieldName, False)
                        CreateIndex(TT.TableName, BoreholeFieldName, False)
                        CreateIndex(TT.TableName, ProjectFieldName, False)
                    Catch ex As Exception

                    End Try

                Case "Standards"

                ' Visual Basic Case blocks do not fall through, so Documents, like Standards,
                ' LoggingCodes and Sections, gets no key and no index.
                Case "Documents"
                Case "ValidationErrors"
                    t = "ALTER TABLE " & TT.TableName & " ADD CONSTRAINT PK" & TT.TableName & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar("Error") & ")"
                Case "LoggingCodes"
                Case "Sections"
                Case "Point Depth"
                    t = "ALTER TABLE " & TT.TableName & " ADD CONSTRAINT PK" & TT.TableName & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & PointDepthFieldName & ")"
                    Try
                        CreateIndex(TT.TableName, PointDepthFieldName, False)
                        CreateIndex(TT.TableName, BoreholeFieldName, False)
                        CreateIndex(TT.TableName, ProjectFieldName, False)
                    Catch ex As Exception

                    End Try
                Case "Interval"
                    t = "ALTER TABLE " & TT.TableName & " ADD CONSTRAINT PK" & TT.TableName & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & ")"
                    Try
                        CreateIndex(TT.TableName, DepthToFieldName, False)
                        CreateIndex(TT.TableName, DepthFromFieldName, False)
                        CreateIndex(TT.TableName, BoreholeFieldName, False)
                        CreateIndex(TT.TableName, ProjectFieldName, False)
                    Catch ex As Exception

                    End Try
            End Select
            ' t is cleared after each run so that a table type which builds no statement does not
            ' run the previous table's ALTER again.
            If t <> "" Then
                ExecuteSQL(t, False, False, Nothing, Nothing)
                t = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inserts one row holding the project and borehole values, plus a single space in each text
    ''' column of that table whose schema column 10 reads "1".
    ''' </summary>
    Public Sub InsertBHDataRecord(TableName As String, ProjectName As String, Boreholename As String)

        Dim SQLAttribList As String = "INSERT INTO " & fPar(TableName) & "(" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & ","
        Dim SQLValuesList As String = " VALUES (" & NumberString(ProjectName) & "," & NumberString(Boreholename) & ","
        For Each f As DataRow In CurrentDatabaseFieldsSchema.Rows
            ' The project and borehole columns are skipped here because they were already placed
            ' at the front of both lists.
            If (f(2) = TableName) And (f(3) <> ProjectFieldName) And (f(3) <> BoreholeFieldName) Then
                If f(10).ToString = "1" Then
                    If IsTextField(TableName, f(3)) = True Then
                        SQLAttribList &= fPar(f(3)) & ","
                        SQLValuesList &= "' ',"
                    End If
                End If
            End If
        Next

        ' This removes the trailing comma from both lists and joins them. For a table "Lith" with
        ' one such text column "Code", the result is INSERT INTO Lith(Project,Borehole,Code)
        ' VALUES (p,b,' '); with no such columns, it removes the comma after the borehole value.
        SQLAttribList = Left(SQLAttribList, Len(SQLAttribList) - 1) & ") " & Left(SQLValuesList, Len(SQLValuesList) - 1) & ");"

        ExecuteSQL(SQLAttribList, True, False, Nothing, Nothing)


    End Sub


End Module
