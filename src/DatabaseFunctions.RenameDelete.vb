' Exports a table's rows to a CSV file and runs schema and maintenance SQL: dropping tables and
' columns, building a point table with a compound key, renaming a project or borehole across every
' table, and small existence checks. All SQL is built as text, with identifiers passed through
' fPar and text literals through EscapeSQLValue. Several methods open their own
' Globals.MyDBConnection; project renames are queued on DatabaseExplorer.BackGroundSQL, while
' borehole renames run one after another on a single shared connection. Most failures are caught
' and either reported with FormatError or ignored, and a Boolean result is returned.
Imports System.IO
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports MathNet.Numerics.LinearAlgebra
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports VelneBex.Globals


Partial Module DatabaseFunctions

#Region "Export Functions"
    ''' <summary>
    ''' Writes a header line built from the cached fields schema, then one line per row from a
    ''' SELECT. Every value, including the last, is followed by a comma, so the header and the data
    ''' lines have the same shape. An ExportProject of "*" exports every row. Returns False if
    ''' anything throws, after reporting it.
    ''' </summary>
    Public Function ExportTableProjectToCSV(ByVal Tablename As String, ByVal Filepath As String, ByVal ExportProject As String) As Boolean
        Dim ReturnValue As Boolean
        Try
            ReturnValue = True
            'export called tablename ie petrology or lithology sequence into the given filepath

            'Get all the fields from the Tablename
            Dim fieldnames As String = ""

            Dim Query As String
            Dim i As Integer

            Dim DataTable As DataTable
            Dim drSchema As DataRow

            ' Column 2 of a fields-schema row holds the table name and column 3 holds the field
            ' name. For fields a and b the header becomes "a,b,".
            For Each drSchema In CurrentDatabaseFieldsSchema.Rows
                If (drSchema(2)) = Tablename Then
                    fieldnames = fieldnames & drSchema(3) & ","
                End If
            Next

            ' Runs only when the table name matched no field rows in the first pass.
            If fieldnames = "" Then 'get views
                DataTable = CurrentDatabaseViewsSchema

                For Each drSchema In CurrentDatabaseFieldsSchema.Rows
                    If (drSchema(2)) = Tablename Then
                        fieldnames = fieldnames & drSchema(3) & ","
                    End If
                Next
            End If

            ' With a single project, the WHERE clause keeps only rows whose project field equals
            ' the escaped name.
            If ExportProject = "*" Then
                Query = "Select * FROM " & fPar(Tablename) & ";"
            Else
                Query = "Select * FROM " & fPar(Tablename) & " WHERE " & fPar(Tablename) & "." & fPar(ProjectFieldName) & " = '" & EscapeSQLValue(ExportProject) & "';"
            End If

            ' StreamWriter created with only a path overwrites any existing file at that path.
            Using sw As New StreamWriter(Filepath)
                sw.WriteLine(fieldnames)
                fieldnames = ""

                ' Declared as Object so that Read, FieldCount and indexing are resolved at run
                ' time, whatever command and reader types the connection returns.
                Dim Xreader As Object
                Dim xcommand As Object
                Dim conn As New Globals.MyDBConnection
                Using conn.Connection

                    xcommand = conn.Connection.CreateCommand()
                    xcommand.CommandText = Query

                    Xreader = xcommand.ExecuteReader()

                    ' Each row becomes one line. A value that throws when read becomes an empty
                    ' field, so the columns stay aligned. The row (1, "a,b") is written as
                    ' 1,"a,b",
                    Do While Xreader.Read
                        For i = 0 To Xreader.FieldCount - 1
                            Try
                                fieldnames = fieldnames & CsvValue(Xreader(i)) & ","
                            Catch ex As Exception
                                fieldnames = fieldnames & ","
                            End Try
                        Next

                        sw.WriteLine(fieldnames)
                        fieldnames = ""

                    Loop
                    Xreader.Close()
                    xcommand.Dispose()
                End Using
            End Using
            ' Reached only when the whole export succeeded; any exception goes straight to the
            ' Catch below.
            HelpMessage("Finished export of " & fPar(Tablename) & " to " & Filepath)
        Catch ex As Exception
            ReturnValue = False
            FormatError(ex, "", False, 0)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Nothing becomes empty text through the concatenation. Text containing a comma, a double
    ''' quote, CR or LF is wrapped in quotes with its inner quotes doubled, so say "hi" becomes "say
    ''' ""hi""". Any other text is returned unchanged.
    ''' </summary>
    Private Function CsvValue(ByVal Value As Object) As String
        Dim Text As String = "" & Value
        If Text.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & Text.Replace("""", """""") & """"
        End If
        Return Text
    End Function

#End Region

#Region "DDL"

    ''' <summary>
    ''' Drops the whole table. Exceptions are reported only when ReportErrors is True, and the same
    ''' flag is passed on to ExecuteSQL.
    ''' </summary>
    Public Function DeleteTable(ByVal tablename As String, Optional ReportErrors As Boolean = True) As Boolean
        Try
            Dim Q As String
            Q = "DROP TABLE " & fPar(tablename) & ""

            ExecuteSQL(Q, ReportErrors, False, Nothing, Nothing)

        Catch ex As Exception
            If ReportErrors = True Then
                FormatError(ex, "", False, 0)
            End If
        End Try
    End Function

    ''' <summary>
    ''' The order matters. The table and both key fields must exist before the primary-key
    ''' constraint on project plus sample number is added. After that come the three DOUBLE
    ''' coordinate fields, the indexes, the tracking fields and finally a schema refresh.
    ''' </summary>
    Public Function CreateXYZPointTable(ByVal XYZTableName As String) As Boolean
        Try
            'Creates a XYZ table
            '  - With a compound key of the project field and samp_id
            '  - Three numeric fields x, y and z
            '
            CreateTable(XYZTableName)
            AddField(XYZTableName, ProjectFieldName, "VARCHAR(100)", False, True, False)
            AddField(XYZTableName, SampleNumberFieldName, "varchar(100)", True, True, False)

            Dim Q As String
            ' The constraint name is PK followed by the table name passed through RemoveSpaces, so
            ' each table gets its own constraint name.
            Q = "ALTER TABLE " & fPar(XYZTableName) & " ADD CONSTRAINT PK" & RemoveSpaces(XYZTableName) & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(SampleNumberFieldName) & ")"

            ExecuteSQL(Q, True, False, Nothing, Nothing)

            AddField(XYZTableName, "y", "DOUBLE", False, True, False)
            AddField(XYZTableName, "x", "DOUBLE", False, True, False)
            AddField(XYZTableName, "z", "DOUBLE", False, True, False)

            CreateIndex(XYZTableName, ProjectFieldName, True)
            CreateIndex(XYZTableName, "y", True)
            CreateIndex(XYZTableName, "x", True)
            CreateIndex(XYZTableName, "z", True)


            AddTrackingFields(XYZTableName)
            RefreshSchemas(True)
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Does nothing and returns False when either name is empty. Otherwise it queues one UPDATE for
    ''' the borehole table and one for each schema row of type TABLE. It returns True once the
    ''' statements are queued, not once they have run. An OldProject of "*" gives every row the new
    ''' project name.
    ''' </summary>
    Public Function RenameProject(OldProject As String, NewProject As String) As Boolean
        Try
            'Procedure to Rename a project in any Table/View that has a project field

            Dim SQL As String = ""

            If OldProject = "" Or NewProject = "" Then
            Else

                Dim TablesSchema As DataTable = CurrentDatabaseTablesSchema

                '1 Update All_BH Field.
                If OldProject = "*" Then
                    SQL = "UPDATE " & fPar(BoreholeTableName) & " SET " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & EscapeSQLValue(NewProject) & "';"
                Else
                    SQL = "UPDATE " & fPar(BoreholeTableName) & " SET " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & EscapeSQLValue(NewProject) & "'"
                    SQL = SQL & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "='" & EscapeSQLValue(OldProject) & "' ;"
                End If


                DatabaseExplorer.BackGroundSQL.AddNewSQL(SQL)

                ' Table names taken from the schema are inserted without fPar, unlike the borehole
                ' table's name above.
                For Each drSchema As DataRow In TablesSchema.Rows


                    ' Views and other object types are skipped. Every base table gets a statement,
                    ' whether or not it has a project field.
                    If drSchema(3) = "TABLE" Then

                        'then update all other fields:
                        If OldProject = "*" Then
                            SQL = "UPDATE " & drSchema(2) & " SET " & drSchema(2) & "." & fPar(ProjectFieldName) & " = '" & EscapeSQLValue(NewProject) & "'"
                        Else
                            SQL = "UPDATE " & drSchema(2) & " SET " & drSchema(2) & "." & fPar(ProjectFieldName) & " = '" & EscapeSQLValue(NewProject) & "'"
                            SQL = SQL & " WHERE " & drSchema(2) & "." & fPar(ProjectFieldName) & "='" & EscapeSQLValue(OldProject) & "' ;"
                        End If
                        Try
                            ' Only an exception while queuing is caught here. Errors from running
                            ' the statement happen later, outside this method.
                            DatabaseExplorer.BackGroundSQL.AddNewSQL(SQL)
                        Catch ex As Exception
                        End Try

                    End If
                Next
                TablesSchema.Dispose()
                RenameProject = True
            End If
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' When Prompt is True, answering No returns False and leaves the data unchanged. Each UPDATE
    ''' changes both the project and the borehole fields, and only in rows where both old values
    ''' match. A borehole can therefore be moved to another project and renamed in one call.
    ''' </summary>
    Public Function RenameBorehole(OldProject As String, OldBH As String, NewProject As String, NewBH As String, Prompt As Boolean) As Boolean

        Dim Ret As MsgBoxResult

        If Prompt = True Then
            Ret = MsgBox("Would like to rename " & OldProject & " : " & OldBH & " to " & NewProject & " : " & NewBH & "?", vbYesNo, Title:="Rename Borehole")
        Else
            Ret = MsgBoxResult.Yes
        End If

        If Ret = MsgBoxResult.Yes Then
            Dim conn As Globals.MyDBConnection = Nothing
            Try
                conn = New Globals.MyDBConnection

                Dim TablesSchema As DataTable = CurrentDatabaseTablesSchema

                Dim FieldsSchema As DataTable = CurrentDatabaseFieldsSchema

                Dim SQL As String

                'Update main All_BH file:


                SQL = "UPDATE " & fPar(BoreholeTableName) & " SET " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & EscapeSQLValue(NewProject) & "', "
                SQL = SQL & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = '" & EscapeSQLValue(NewBH) & "'"

                SQL = SQL & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "='" & EscapeSQLValue(OldProject) & "' AND "
                SQL = SQL & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "='" & EscapeSQLValue(OldBH) & "';"


                ' The borehole table is updated first. If this throws, the Catch below disposes
                ' the connection and no other table is touched.
                ExecuteSQLOnConnection(conn, SQL, False, False, Nothing, Nothing)

                'Then update all other fields:
                For Each drSchema As DataRow In TablesSchema.Rows

                    If drSchema(3) = "TABLE" Then

                        SQL = "UPDATE " & drSchema(2) & " SET " & drSchema(2) & "." & fPar(ProjectFieldName) & " = '"
                        SQL = SQL & EscapeSQLValue(NewProject) & "', "
                        SQL = SQL & drSchema(2) & "." & fPar(BoreholeFieldName) & " = '" & EscapeSQLValue(NewBH) & "'"
                        SQL = SQL & " WHERE " & drSchema(2) & "." & fPar(ProjectFieldName) & "='"
                        SQL = SQL & EscapeSQLValue(OldProject) & "' AND " & drSchema(2) & "." & fPar(BoreholeFieldName) & "='"
                        SQL = SQL & EscapeSQLValue(OldBH) & "';"
                        ' An exception from one table's update is ignored, so the loop continues
                        ' through the remaining tables.
                        Try
                            ExecuteSQLOnConnection(conn, SQL, False, False, Nothing, Nothing)
                        Catch ex As Exception
                        End Try

                    End If
                Next
                TablesSchema.Dispose()
                FieldsSchema.Dispose()
                conn.Dispose()
                RenameBorehole = True

            Catch ex As Exception
                If conn IsNot Nothing Then conn.Dispose()
                FormatError(ex, "", False, 0)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns True without doing anything when the field does not exist. SQL Server needs DROP
    ''' COLUMN, while the other listed database types use DROP. Returns False only when building or
    ''' running the statement throws.
    ''' </summary>
    Public Function DeleteField(TableName As String, FieldName As String, ByVal ReportErrors As Boolean, Optional ByVal ReportSuccess As Boolean = False) As Boolean
        Dim CurrentSQL As String = ""
        DeleteField = True
        If CheckIfFieldExists(TableName, FieldName) = True Then
            Try
                Select Case CurrentDBType
                    Case "MSAccess"
                        CurrentSQL = "ALTER TABLE " & fPar(TableName) & " DROP " & fPar(FieldName) & ";"
                    Case "SQL Server"
                        CurrentSQL = "ALTER TABLE " & fPar(TableName) & " DROP COLUMN " & fPar(FieldName) & ";"
                    Case "ODBC"
                        CurrentSQL = "ALTER TABLE " & fPar(TableName) & " DROP " & fPar(FieldName) & ";"
                    Case "MySQL"
                        CurrentSQL = "ALTER TABLE " & fPar(TableName) & " DROP " & fPar(FieldName) & ";"
                End Select
                ExecuteSQL(CurrentSQL, ReportErrors, ReportSuccess, Nothing, Nothing)
            Catch ex As Exception
                DeleteField = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' The statement is actually executed with ExecuteNonQuery, so any changes it makes are
    ''' applied. "Valid" only means that it ran without throwing.
    ''' </summary>
    Public Function CheckIfSQLValid(ByVal SQL As String) As Boolean

        Dim ValidSQL As Boolean = False

        Try
            Dim conn As New Globals.MyDBConnection

            Using conn.Connection

                Dim Command = conn.Connection.CreateCommand()
                Command.CommandText = SQL
                Command.ExecuteNonQuery()
                ValidSQL = True
            End Using


        Catch ex As Exception
            ValidSQL = False
        End Try
        Return ValidSQL
    End Function

    ''' <summary>
    ''' Reads only HasRows, so no row data is fetched. A missing table or any other error gives
    ''' False, the same result as an empty table.
    ''' </summary>
    Public Function CheckifTableHasRows(ByVal Tablename As String) As Boolean
        Dim CurrentSQL As String = "SELECT * from " & fPar(Tablename) & ";"
        Try
            Dim conn As New Globals.MyDBConnection
            Dim Reader As Object

            Using conn.Connection
                'OPEN DATABASE


                Dim Command = conn.Connection.CreateCommand()
                Command.CommandText = CurrentSQL

                Reader = Command.ExecuteReader()

                If Reader.HasRows = True Then
                    CheckifTableHasRows = True
                Else
                    CheckifTableHasRows = False
                End If
                Reader.Close()
            End Using

        Catch ex As Exception
            CheckifTableHasRows = False
        End Try
    End Function

    ''' <summary>
    ''' A ProjectName of "*" drops the project filter. When no row matches, Read returns False and
    ''' reading Reader(0) throws, which lands in the Catch and gives False.
    ''' </summary>
    Public Function CheckIfStringExistsInField(TableName As String, FieldName As String, ProjectName As String, Value As String) As Boolean
        CheckIfStringExistsInField = False
        Try
            Dim CurrentSQL As String
            If ProjectName = "*" Then
                CurrentSQL = "SELECT " & fPar(TableName) & "." & fPar(FieldName) & " FROM " & fPar(TableName) &
                                " WHERE " & fPar(TableName) & "." & fPar(FieldName) & "='" & EscapeSQLValue(Value) & "';"
            Else
                CurrentSQL = "SELECT " & fPar(TableName) & "." & fPar(FieldName) & " FROM " & fPar(TableName) &
                    " WHERE " & fPar(TableName) & "." & fPar(FieldName) & "='" & EscapeSQLValue(Value) & "' AND " & fPar(TableName) & "." & fPar(ProjectFieldName) & "='" & EscapeSQLValue(ProjectName) & "';"
            End If

            Dim conn As New Globals.MyDBConnection

            Using conn.Connection

                Dim command = conn.Connection.CreateCommand()
                command.CommandText = CurrentSQL

                Dim Reader = command.ExecuteReader()
                Reader.Read()
                ' The value read back from the first matching row is compared again with Value,
                ' using VB's = operator.
                If Reader(0) = Value Then
                    CheckIfStringExistsInField = True
                End If
                Reader.Close()
            End Using

        Catch ex As Exception
            CheckIfStringExistsInField = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes rows whose project, borehole and point depth all match. The depth is written through
    ''' InvariantText and compared with =, so a stored depth that differs even in its last digits is
    ''' not deleted. Any error is silently ignored.
    ''' </summary>
    Public Function DeletePointDepths(ByVal ProjectName As String, BoreholeName As String, ByVal TableName As String, ByVal PointDepth As Double) As Boolean
        Try
            Dim Q As String
            Q = "DELETE FROM " & fPar(TableName) & " WHERE " & fPar(TableName) & "." & fPar(Globals.ProjectFieldName) & "='" & EscapeSQLValue(ProjectName) & "' AND "
            Q = Q & fPar(TableName) & "." & fPar(Globals.BoreholeFieldName) & "='" & EscapeSQLValue(BoreholeName) & "' AND "
            Q = Q & fPar(Globals.PointDepthFieldName) & "=" & InvariantText(PointDepth) & ";"

            Debug.Print(Q)
            ExecuteSQL(Q, False, False, Nothing, Nothing)
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' On MySQL, backslashes are doubled as well, because MySQL string literals treat a backslash
    ''' as an escape character by default. Single quotes are doubled for every database type, so
    ''' it's becomes it''s.
    ''' </summary>
    Private Function EscapeSQLValue(ByVal Value As String) As String
        'Makes a text value safe to place between single quotes in SQL
        If CurrentDBType = "MySQL" Then
            Value = Replace(Value, "\", "\\")
        End If
        Return Replace(Value, "'", "''")
    End Function

#End Region


End Module
