Imports System.Data.OleDb
Imports System.Reflection
Imports GemBox
Imports GemBox.Spreadsheet
Imports System.Threading
Imports devDept.Eyeshot.Translators
Imports Syncfusion
Imports System.Windows.Forms
Imports System.Drawing


Partial Module DatabaseFunctions

    ''' <summary>
    ''' Deletes every depth interval for one project and borehole that lies wholly inside DepthFrom
    ''' to DepthTo, then trims or splits any interval that only partly overlaps that range. It
    ''' returns True once all steps finish; on an exception it reports through FormatError and
    ''' returns False.
    ''' </summary>
    Public Function DeleteRecordsBetween(ByVal ProjectName As String, ByVal BoreholeName As String, ByVal TableName As String, ByVal DepthFrom As Double, ByVal DepthTo As Double, ByVal SplitRecords As Boolean) As Boolean


        Try
            ' Doubling single quotes lets the names sit inside quoted SQL literals, so a name such
            ' as A'B is written into the query as A''B.
            ProjectName = Replace(ProjectName, "'", "''")
            BoreholeName = Replace(BoreholeName, "'", "''")

            ' This first pass removes only intervals fully inside the range (From >= DepthFrom and
            ' To <= DepthTo). For a deletion of 10 to 20, rows 12-18 and 10-20 go, but 8-15 and
            ' 5-30 stay for the later steps.
            Dim Sqlstring As String = "DELETE * FROM " & fPar(TableName) & " WHERE " & fPar(TableName) & "." & fPar(ProjectFieldName) & "='" & ProjectName & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & "='" & BoreholeName & "' AND "
            Sqlstring = Sqlstring & fPar(DepthFromFieldName) & ">=" & InvariantText(DepthFrom) & " AND " & fPar(DepthToFieldName) & "<=" & InvariantText(DepthTo) & ";"
            ' Access accepts "DELETE * FROM", but other database types do not, so the asterisk is
            ' removed for them.
            If CurrentDBType <> "MSAccess" Then Sqlstring = Replace(Sqlstring, "DELETE * FROM", "DELETE FROM")
            Debug.Print(Sqlstring)
            ExecuteSQL(Sqlstring, False, False, Nothing, Nothing)

            'then for records where deletion interval is internal but intersects an existing interval
            Sqlstring = "SELECT " & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & " FROM " & fPar( _
                TableName) & " WHERE " & fPar(DepthFromFieldName) & "<" & InvariantText(DepthFrom) & " AND " & fPar(DepthToFieldName) & ">" & InvariantText(DepthTo)
            ' The query looks for an interval that strictly encloses the deletion range, such as
            ' 5-30 around 10-20, limited to the same project and borehole.
            Sqlstring = Sqlstring & " AND " & fPar(TableName) & "." & fPar(ProjectFieldName) & "='" & _
               ProjectName & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & "='" & BoreholeName & "';"
            Debug.Print(Sqlstring)

            ' -1 marks "no row found", and the later branch tests and WHERE clauses rely on it.
            ' When nothing matches, the UPDATE statements look for an interval of -1 to -1.
            Dim cDepthFrom As Double = -1
            Dim cDepthTo As Double = -1
            Dim MyConnection As New MyDBConnection
            Using MyConnection.Connection
                Dim MYCommand = MyConnection.Connection.CreateCommand
                Dim myDataReader

                MYCommand.CommandText = Sqlstring
                myDataReader = MYCommand.ExecuteReader()

                ' If several rows match, each pass overwrites the values, so only the last row
                ' read is trimmed or split.
                While myDataReader.Read()
                    cDepthFrom = myDataReader(0)
                    cDepthTo = myDataReader(1)
                End While
                myDataReader.close()

                ' Splitting happens only when an enclosing interval was found and SplitRecords is
                ' True. Otherwise the else branch runs. For example, with SplitRecords False, an
                ' enclosing 5-30 also matches the top-straddle query there and is cut to 5-10,
                ' losing the part below 20.
                If (cDepthFrom <> -1) And (cDepthTo <> -1) And SplitRecords Then
                    'split recort into 2
                    Dim NewTableName As String = "VGBTemp" & Int(Rnd() * 1000)
                    ' The enclosing record, found by its original depths, becomes the upper piece:
                    ' 5-30 has its To cut back to DepthFrom, giving 5-10.
                    Sqlstring = "UPDATE " & fPar(TableName) & " Set " & fPar(DepthToFieldName) & " = " & InvariantText(DepthFrom) & " WHERE " & fPar(TableName) & "." & fPar(ProjectFieldName) & "='" & ProjectName & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & "='" & BoreholeName & "' AND "
                    Sqlstring = Sqlstring & fPar(DepthFromFieldName) & "=" & InvariantText(cDepthFrom) & " AND " & fPar(DepthToFieldName) & "=" & InvariantText(cDepthTo) & ";"
                    Debug.Print(Sqlstring)
                    ExecuteSQL(Sqlstring, False, False, Nothing, Nothing)
                    ' This copies the trimmed row (now cDepthFrom to DepthFrom) into the scratch
                    ' table. The copy keeps all its other columns for the lower piece.
                    Sqlstring = "SELECT * INTO " & fPar(NewTableName) & " FROM " & fPar(TableName) & " WHERE " & fPar(TableName) & "." & fPar(ProjectFieldName) & "='" & ProjectName & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & "='" & BoreholeName & "' AND "
                    Sqlstring = Sqlstring & fPar(DepthFromFieldName) & "=" & InvariantText(cDepthFrom) & " AND " & fPar(DepthToFieldName) & "=" & InvariantText(DepthFrom) & ";"
                    ' MySQL has no SELECT INTO for new tables, so the statement is rewritten as
                    ' CREATE TABLE ... SELECT.
                    If CurrentDBType = "MySQL" Then Sqlstring = Replace(Sqlstring, "SELECT * INTO " & fPar(NewTableName) & " FROM", "CREATE TABLE " & fPar(NewTableName) & " SELECT * FROM")
                    Debug.Print(Sqlstring)
                    ExecuteSQL(Sqlstring, False, False, Nothing, Nothing)
                    ' The statement has no WHERE clause, so every row in the scratch table gets
                    ' DepthTo to cDepthTo. The 5-10 copy becomes the lower piece, 20-30.
                    Sqlstring = "UPDATE " & fPar(NewTableName) & " SET " & fPar(DepthFromFieldName) & " = " & InvariantText(DepthTo) & "," & fPar(DepthToFieldName) & " = " & InvariantText(cDepthTo)
                    Debug.Print(Sqlstring)
                    ExecuteSQL(Sqlstring, False, False, Nothing, Nothing)

                    ' Appending the scratch rows restores the lower piece, so deleting 10-20 from
                    ' 5-30 leaves 5-10 and 20-30. The scratch table is then dropped.
                    Sqlstring = " INSERT INTO " & fPar(TableName) & " Select " & fPar(NewTableName) & ".* From " & fPar(NewTableName) & ";"
                    Debug.Print(Sqlstring)
                    ExecuteSQL(Sqlstring, False, False, Nothing, Nothing)
                    DeleteTable(NewTableName, True)
                Else

                    ' The sentinels are reset because the enclosing-interval query may have set
                    ' them when SplitRecords is False.
                    cDepthFrom = -1
                    cDepthTo = -1
                    'for  records with a deletion interval top that falls withing a record and the base of the deletion falls below the base of the record
                    Sqlstring = "Select " & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & " FROM " & fPar( _
                        TableName) & " WHERE " & fPar(DepthFromFieldName) & "<" & InvariantText(DepthFrom) & " And " & fPar(DepthToFieldName) & ">" & InvariantText(DepthFrom)
                    ' This query finds an interval that straddles the top of the deletion range:
                    ' it starts above DepthFrom and ends below it, such as 8-15 for a deletion of
                    ' 10-20.
                    Sqlstring = Sqlstring & " And " & fPar(TableName) & "." & fPar(ProjectFieldName) & "='" & _
                       ProjectName & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & "='" & BoreholeName & "';"
                    Debug.Print(Sqlstring)

                    ' The query runs on the same open connection, which the Using block closes
                    ' when it ends.
                    MYCommand = MyConnection.Connection.CreateCommand
                    Dim myDataReader_A


                    MYCommand.CommandText = Sqlstring
                    myDataReader_A = MYCommand.ExecuteReader()

                    While myDataReader_A.Read()
                        cDepthFrom = myDataReader_A(0)
                        cDepthTo = myDataReader_A(1)
                    End While
                    myDataReader_A.Close()
                    ' The straddling record keeps its top and has its base moved up to DepthFrom,
                    ' so 8-15 becomes 8-10.
                    Sqlstring = "UPDATE " & fPar(TableName) & " Set " & fPar(DepthToFieldName) & " = " & InvariantText(DepthFrom) & " WHERE " & fPar(TableName) & "." & fPar(ProjectFieldName) & "='" & ProjectName & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & "='" & BoreholeName & "' AND "
                    Sqlstring = Sqlstring & fPar(DepthFromFieldName) & "=" & InvariantText(cDepthFrom) & " AND " & fPar(DepthToFieldName) & "=" & InvariantText(cDepthTo) & ";"
                    Debug.Print(Sqlstring)
                    ExecuteSQL(Sqlstring, False, False, Nothing, Nothing)

                    'for records who are partially overlapped by an not fully spanned by a deletion interval top
                    Sqlstring = "SELECT " & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & " FROM " & fPar( _
                     TableName) & " WHERE " & fPar(DepthFromFieldName) & "<" & InvariantText(DepthTo) & " AND " & fPar(DepthToFieldName) & ">" & InvariantText(DepthTo)
                    ' This query finds an interval that straddles the base of the deletion range:
                    ' it starts above DepthTo and ends below it, such as 18-25 for a deletion of
                    ' 10-20.
                    Sqlstring = Sqlstring & " AND " & fPar(TableName) & "." & fPar(ProjectFieldName) & "='" & _
                       ProjectName & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & "='" & BoreholeName & "';"

                    Debug.Print(Sqlstring)

                    ' The sentinels are cleared again so a hit from the previous query is not
                    ' reused if this one returns no rows.
                    cDepthFrom = -1
                    cDepthTo = -1

                    Dim MY3Command = MyConnection.Connection.CreateCommand
                    Dim myDataReader_B
                    MY3Command.CommandText = Sqlstring
                    myDataReader_B = MY3Command.ExecuteReader()

                    While myDataReader_B.Read()
                        cDepthFrom = myDataReader_B(0)
                        cDepthTo = myDataReader_B(1)
                    End While
                    myDataReader_B.Close()

                    ' The record's top is moved down to DepthTo, so 18-25 becomes 20-25, and the
                    ' deleted range ends up with no records.
                    Sqlstring = "UPDATE " & fPar(TableName) & " SET " & fPar(DepthFromFieldName) & " = " & InvariantText(DepthTo) & " WHERE " & fPar(TableName) & "." & fPar(ProjectFieldName) & "='" & ProjectName & "' AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & "='" & BoreholeName & "' AND "
                    Sqlstring = Sqlstring & fPar(DepthFromFieldName) & "=" & InvariantText(cDepthFrom) & " AND " & fPar(DepthToFieldName) & "=" & InvariantText(cDepthTo) & ";"
                    Debug.Print(Sqlstring)
                    ExecuteSQL(Sqlstring, False, False, Nothing, Nothing)

                End If
            End Using
            ' This line is reached only when no SQL step has thrown.
            DeleteRecordsBetween = True
        Catch ex As Exception

            'don't call LogBHError as that saves to the logging table which may not yet be defined at this point
            'note that we're making sure the error is visible to the user at least.
            FormatError(ex, " while deleting existing records for merge", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Reads the borehole's recorded maximum depth from the borehole table. It returns 0 when no
    ''' row is found or the read fails, and -1 when the field is null. When LogErrors is True, a
    ''' result of 0 or below is logged.
    ''' </summary>
    Public Function GetMaxDepth(ByVal Project As String, ByVal Borehole As String, ByVal LogErrors As Boolean) As Double

        Try
            ' The borehole name is escaped inline by doubling quotes, while the project goes
            ' through EscapeSQLValue.
            Dim Sqlstring As String = "SELECT " & fPar(BoreholeTableName) & "." & fPar(MaxDepthFieldName) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "='" & Replace(Borehole, "'", "''") & "' AND " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "='" & EscapeSQLValue(Project) & "';"

            GetMaxDepth = 0
            Dim MyConnection As New MyDBConnection
            Using MyConnection.Connection
                Dim MYCommand = MyConnection.Connection.CreateCommand
                Dim myDataReader

                MYCommand.CommandText = Sqlstring
                myDataReader = MYCommand.ExecuteReader()
                ' NullSafeString gives "-1" for a null field, and assigning it to the Double
                ' result turns a missing depth into -1, which the check below logs.
                If myDataReader.Read() Then GetMaxDepth = NullSafeString(myDataReader(0), "-1")

                myDataReader.Close()
            End Using

            ' Both zero (no row) and negative (null field) results count as missing.
            If GetMaxDepth <= 0 And LogErrors Then LogBHError(Project, Borehole, "Missing " & fPar(MaxDepthFieldName) & " value.")
        Catch ex As Exception
            ' Any failure, such as a value that will not convert to Double, gives 0 and, if
            ' requested, the same log entry.
            GetMaxDepth = 0
            If LogErrors Then LogBHError(Project, Borehole, "Missing " & fPar(MaxDepthFieldName) & " value.")
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when a row comes back and its first column equals the unescaped Borehole.
    ''' A missing row or any error leaves the result False.
    ''' </summary>
    Public Function CheckIfBoreholeExists(ByVal Project As String, ByVal Borehole As String) As Boolean


        Try
            CheckIfBoreholeExists = False

            Dim Sqlstring As String = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "='" & Replace(Borehole, "'", "''") & "' AND " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "='" & Replace(Project, "'", "''") & "';"

            Dim MyConnection As New MyDBConnection
            Using MyConnection.Connection
                Dim MYCommand = MyConnection.Connection.CreateCommand
                Dim myDataReader

                MYCommand.CommandText = Sqlstring
                myDataReader = MYCommand.ExecuteReader()

                ' AndAlso stops the column from being read when Read finds no row.
                If myDataReader.Read() AndAlso myDataReader(0) = Borehole Then CheckIfBoreholeExists = True
                myDataReader.Close()
            End Using
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Looks up which borehole a sample belongs to in the given sample table, filtered by project.
    ''' When several rows match, the first row returned is used.
    ''' </summary>
    Public Function GetBoreholeName(ByVal Project As String, ByVal SampleTable As String, ByVal SampleField As String, ByVal Sample As String) As String

        Try
            ' The preset text is what the caller gets on any failure. With no matching row,
            ' reading column 0 throws, the exception is caught, and this value remains.
            GetBoreholeName = "Borehole Not Found"
            Dim SqlString As String = "SELECT " & fPar(SampleTable) & "." & fPar(BoreholeFieldName) & " FROM " & fPar(SampleTable) _
                & " WHERE " & fPar(SampleTable) & "." & fPar(SampleField) & "='" & Replace(Sample, "'", "''") & "' AND " & fPar(SampleTable) & "." & fPar(ProjectFieldName) & "='" & Replace(Project, "'", "''") & "';"
            Debug.Print(SqlString)

            Dim cName As String
            Dim MyConnection As New MyDBConnection
            Using MyConnection.Connection
                Dim MYCommand = MyConnection.Connection.CreateCommand
                Dim myDataReader

                MYCommand.CommandText = SqlString
                myDataReader = MYCommand.ExecuteReader()

                ' The result of Read is not checked. A missing row surfaces as an exception on the
                ' next line, and the catch then keeps the preset result.
                myDataReader.Read()

                cName = myDataReader(0)
                GetBoreholeName = cName
                myDataReader.Close()
            End Using
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' This is the general form of GetBoreholeName: it returns ReturnValueInField from the first
    ''' row whose LookinField equals LookFor within the project. It returns "Not Found" when the row
    ''' is missing or the value cannot be read as a string.
    ''' </summary>
    Public Function GetValueInOtherField(ByVal Project As String, ByVal LookinTable As String,
                                         ByVal LookinField As String, ByVal LookFor As String,
                                         ByVal ReturnValueInField As String) As String
        Try
            GetValueInOtherField = "Not Found"
            Dim SqlString As String = "SELECT " & fPar(LookinTable) & "." & fPar(ReturnValueInField) & " FROM " & fPar(LookinTable) _
                & " WHERE " & fPar(LookinTable) & "." & fPar(LookinField) & "='" & Replace(LookFor, "'", "''") & "' AND " & fPar(LookinTable) & "." & fPar(ProjectFieldName) & "='" & Replace(Project, "'", "''") & "';"

            Dim cName As String
            Dim MyConnection As New MyDBConnection
            Using MyConnection.Connection
                Dim MYCommand = MyConnection.Connection.CreateCommand
                Dim myDataReader

                MYCommand.CommandText = SqlString
                myDataReader = MYCommand.ExecuteReader()

                myDataReader.Read()

                cName = myDataReader(0)
                GetValueInOtherField = cName
                myDataReader.Close()
            End Using
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the deepest interval base recorded in a data table for one borehole, or 0 when the
    ''' table has no rows for it or the query fails.
    ''' </summary>
    Public Function GetMaxDepthinTable(ByVal Project As String, ByVal Borehole As String, ByVal table As String) As Double

        Try
            ' Sorting DepthTo in descending order puts the largest value first, so rows 0-5 and
            ' 5-12 give 12 without scanning the rest.
            Dim SQlString As String = "SELECT " & fPar(table) & "." & fPar(DepthToFieldName) & " FROM " & fPar(table) & " WHERE " & fPar(table) & "." & fPar(BoreholeFieldName) & "='" & Replace(Borehole, "'", "''") & "' AND " & fPar(table) & "." & fPar(ProjectFieldName) & "='" & EscapeSQLValue(Project) & "' ORDER BY " & fPar(table) & "." & fPar(DepthToFieldName) & " DESC;"

            Dim cmaxdepth As Double
            Dim MyConnection As New MyDBConnection
            Using MyConnection.Connection
                Dim MYCommand = MyConnection.Connection.CreateCommand
                Dim myDataReader

                MYCommand.CommandText = SQlString
                myDataReader = MYCommand.ExecuteReader()

                myDataReader.Read()

                cmaxdepth = myDataReader(0)
                GetMaxDepthinTable = cmaxdepth
                myDataReader.Close()
            End Using
        Catch ex As Exception
            GetMaxDepthinTable = 0
        End Try

    End Function

    ''' <summary>
    ''' Builds the SubmittedDuplicates table in a fixed order: fields, composite primary key,
    ''' indexes, tracking fields, then a schema refresh. It returns True only if no step throws, and
    ''' errors are shown only when ReportError is set.
    ''' </summary>
    Public Function CreateDuplicatesTable(Optional ByVal ReportError As Boolean = False) As Boolean
        Try
            CreateTable("SubmittedDuplicates")
            AddField("SubmittedDuplicates", ProjectFieldName, "VARCHAR(100)", False, True, False)
            AddField("SubmittedDuplicates", "Original_" & SampleNumberFieldName, "VARCHAR(100)", False, True, False)
            AddField("SubmittedDuplicates", "Duplicate_" & SampleNumberFieldName, "VARCHAR(100)", False, True, False)
            AddField("SubmittedDuplicates", "DuplicateType", "VARCHAR(255)", False, True, False)
            AddField("SubmittedDuplicates", BoreholeFieldName, "VARCHAR(100)", True, True, False)
            AddField("SubmittedDuplicates", "Batch", "VARCHAR(255)", True, True, False)
            AddField("SubmittedDuplicates", "DateSubmitted", "DATE", True, True, False)

            ' The key spans project, original sample, duplicate sample and DuplicateType. The same
            ' original-duplicate pair can therefore appear once for each type.
            Dim SqlString As String = "ALTER TABLE SubmittedDuplicates ADD CONSTRAINT PKSubmittedDuplicates PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar("Original_" & SampleNumberFieldName) & " ," & fPar("Duplicate_" & SampleNumberFieldName) & ",DuplicateType)"
            ExecuteSQL(SqlString, ReportError, False, Nothing, Nothing)

            CreateIndex("SubmittedDuplicates", ProjectFieldName, ReportError)
            CreateIndex("SubmittedDuplicates", "Original_" & SampleNumberFieldName, ReportError)
            CreateIndex("SubmittedDuplicates", "Batch", ReportError)
            CreateIndex("SubmittedDuplicates", "Duplicate_" & SampleNumberFieldName, ReportError)
            CreateIndex("SubmittedDuplicates", "DuplicateType", ReportError)

            AddTrackingFields("SubmittedDuplicates")
            ' RefreshSchemas runs last so the cached schema includes every field, key, index and
            ' tracking field added above.
            RefreshSchemas(True)
            CreateDuplicatesTable = True

        Catch ex As Exception
            If ReportError Then FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Ensures a Standards table exists with its four SD limit columns. If the table already has
    ''' "_+2SD", it exits at once. If the table exists without that column, only the SD columns are
    ''' added. Otherwise the full table is built first.
    ''' </summary>
    Public Function CreateStandardsTable(Optional ByVal ReportError As Boolean = False) As Boolean
        Dim SQLString As String
        Try

            If CheckIfTableExists("Standards") Then
                If CheckIfFieldExists("Standards", "_+2SD") Then
                    Exit Function
                End If
            Else

                ' The two key columns are created NOT NULL directly in CREATE TABLE, ahead of the
                ' primary key added below.
                SQLString = "CREATE TABLE Standards (StandardName" & " varchar(100)" & " NOT NULL " & ", Measurement varchar(100)" & " NOT NULL" & ")"
                ExecuteSQL(SQLString, ReportError, False, Nothing, Nothing)

                AddField("Standards", "AcceptedValue", "DOUBLE", False, True, False)
                AddField("Standards", "UpperLimit", "DOUBLE", False, True, False)
                AddField("Standards", "LowerLimit", "DOUBLE", False, True, False)

                ' The key makes StandardName plus Measurement unique, so each standard holds at
                ' most one row per measurement.
                SQLString = "ALTER TABLE Standards" & " ADD CONSTRAINT PKStandards PRIMARY KEY (StandardName,Measurement)"
                ExecuteSQL(SQLString, ReportError, False, Nothing, Nothing)

                CreateIndex("Standards", "StandardName", ReportError)
                CreateIndex("Standards", "Measurement", ReportError)

                AddTrackingFields("Standards")
            End If

            ' This point is reached both for a newly built table and for an existing table that
            ' lacks the SD columns, so both end up with the same layout.
            AddField("Standards", "_+2SD", "DOUBLE", True, True, False)
            AddField("Standards", "_-2SD", "DOUBLE", True, True, False)
            AddField("Standards", "_+3SD", "DOUBLE", True, True, False)
            AddField("Standards", "_-3SD", "DOUBLE", True, True, False)
            RefreshSchemas(True)

        Catch ex As Exception
            If ReportError Then FormatError(ex, "", False, 0)
        End Try
    End Function

End Module
