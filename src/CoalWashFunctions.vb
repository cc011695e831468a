''' <summary>
''' Turns wash-fraction analyses of samples into normalised fractions, then into weighted zone
''' composites, and finally into up to three wash products plus their sinks and discard.
''' NormaliseFractions and the two default writers fill NormalisedFractions with one row for each
''' chosen wash value. CompositeFractionsOverIntervals lays samples, geology and zones onto each
''' borehole and calls CompositeAllFractions to weight those rows per zone. CreateWashProducts reads
''' each composite back and cuts products with InterpolateWash and RemoveWashProduct. Every stage
''' works through the shared Washdata grid and WashFractionCount, so it matters which reader or list
''' builder ran last.
''' </summary>
Module CoalWashFunctions
    ''' <summary>
    ''' Wash values that fractions are normalised onto. The array is 1-based: GetWashFractionArray
    ''' never fills index 0, and the highest used index equals WashFractionCount right after that
    ''' call.
    ''' </summary>
    Public WashFractionArray() As Decimal
    ''' <summary>
    ''' Has two meanings. After GetWashFractionArray it is the length of WashFractionArray. After
    ''' EmptyWashDataArray and one of the Read...IntoArray subs it is the number of fraction rows in
    ''' Washdata. Code that reads it has to know which of these ran last.
    ''' </summary>
    Public WashFractionCount As Long
    ''' <summary>
    ''' Untyped 51 by 15 grid shared by every stage. Columns: 0 project, 1 borehole, 2 sample, 3
    ''' depth from, 4 depth to, 5 raw RD, 6 wash, 7 yield, and 8 to 14 the analyses named by
    ''' MoistureField through PhosphorusField, the same order as FieldNamesArray. Rows 1 to n hold n
    ''' fractions and row n+k holds product k. Row 0 is not used, so n plus the highest product
    ''' number must stay within 50.
    ''' </summary>
    Public Washdata(50, 14)
    Dim WashedData(50, 14)
    ''' <summary>
    ''' Database column name for each Washdata column 0 to 14, in the same order. It is filled by
    ''' GetFieldNamesArray, and index 15 is never set.
    ''' </summary>
    Public FieldNamesArray(15) As String
    ''' <summary>
    ''' Format string applied to each Washdata column when it is written to SQL. For example, an ash
    ''' of 12.3456 under "0.00" is written as 12.35. The empty formats of the three text columns
    ''' leave their text as it is.
    ''' </summary>
    Public WashFieldFormat(15) As String

    ''' <summary>
    ''' Clears every cell of rows 0 to 50 and resets WashFractionCount, so a Read...IntoArray call
    ''' can append rows from 1 with no leftovers from the previous borehole or sample.
    ''' </summary>
    Private Sub EmptyWashDataArray()
        Dim row, Col As Integer
        For row = 0 To 50
            For Col = 0 To 14
                Washdata(row, Col) = Nothing
            Next
        Next
        WashFractionCount = 0
    End Sub
    ''' <summary>
    ''' Must run before any SQL is built from FieldNamesArray or WashFieldFormat, because both stay
    ''' Nothing until then. It reads the current field-name settings each time, so calling it again
    ''' picks up renamed fields.
    ''' </summary>
    Public Sub GetFieldNamesArray()
        FieldNamesArray(0) = ProjectFieldName
        WashFieldFormat(0) = ""
        FieldNamesArray(1) = BoreholeFieldName
        WashFieldFormat(1) = ""
        FieldNamesArray(2) = SampleNumberFieldName
        WashFieldFormat(2) = ""
        FieldNamesArray(3) = DepthFromFieldName
        WashFieldFormat(3) = "0.00"
        FieldNamesArray(4) = DepthToFieldName
        WashFieldFormat(4) = "0.00"
        FieldNamesArray(5) = RawRDField
        WashFieldFormat(5) = "0.000"
        FieldNamesArray(6) = WashField
        WashFieldFormat(6) = "0.000"
        FieldNamesArray(7) = YieldField
        WashFieldFormat(7) = "0.0"
        FieldNamesArray(8) = MoistureField
        WashFieldFormat(8) = "0.000"
        FieldNamesArray(9) = AshField
        WashFieldFormat(9) = "0.00"
        FieldNamesArray(10) = VolatilesField
        WashFieldFormat(10) = "0.00"
        FieldNamesArray(11) = FCField
        WashFieldFormat(11) = "0.00"
        FieldNamesArray(12) = SulphurField
        WashFieldFormat(12) = "0.000"
        FieldNamesArray(13) = CVField
        WashFieldFormat(13) = "0.00"
        FieldNamesArray(14) = PhosphorusField
        WashFieldFormat(14) = "0.000"
    End Sub
    ''' <summary>
    ''' Maps a configured analysis field name to its Washdata column; for example, the AshField name
    ''' gives 9. Any other name, including the project, borehole and depth names, falls through and
    ''' returns 0, the Integer default.
    ''' </summary>
    Private Function GetWashColumnNumber(ColName As String) As Integer
        Select Case ColName
            Case WashField : Return 6
            Case YieldField : Return 7
            Case MoistureField : Return 8
            Case AshField : Return 9
            Case VolatilesField : Return 10
            Case FCField : Return 11
            Case SulphurField : Return 12
            Case CVField : Return 13
            Case PhosphorusField : Return 14
        End Select

    End Function
    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' SQL literal, so a'b becomes
    ''' a''b. Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Rebuilds WashFractionArray and sets WashFractionCount to its length. The values come either
    ''' from the data or from the user's fraction range, depending on SpecifyFractions.
    ''' </summary>
    Private Sub GetWashFractionArray()
        Try

            WashFractionCount = 0
            If SpecifyFractions = False Then

                ' Takes each distinct wash value recorded for the current project, in ascending
                ' order, so each value measured in any sample becomes a normalisation target.
                Dim sql_str As String = "SELECT " & fPar(AnalysisTable) & "." & fPar(WashField) & " FROM " & fPar(AnalysisTable) & " WHERE " & fPar(AnalysisTable) & "." & fPar(ProjectFieldName) & " = '" & SqlText(CurrentProject) & "' GROUP BY " & fPar(AnalysisTable) & "." & fPar(WashField) & " ORDER BY " & fPar(AnalysisTable) & "." & fPar(WashField) & ";"
                Dim convconn As New MyDBConnection
                Dim MyCommand = convconn.Connection.CreateCommand()

                MyCommand.CommandText = sql_str
                Dim Dta = MyCommand.ExecuteReader()
                Do While Dta.Read()
                    WashFractionCount = WashFractionCount + 1
                    ' ReDim Preserve grows the array by one slot per value, keeping earlier
                    ' entries and leaving index 0 empty.
                    ReDim Preserve WashFractionArray(WashFractionCount)
                    WashFractionArray(WashFractionCount) = Dta(0)
                Loop

                Dta.Close()
                convconn.Dispose()
            Else
                Dim frac As Decimal
                ' The loop variable is Decimal, so steps add exactly. FracFrom 1.3, FracTo 1.5 and
                ' FracStep 0.1 give 1.3, 1.4 and 1.5 with no rounding drift cutting off the last
                ' step.
                For frac = FracFrom To FracTo Step FracStep
                    WashFractionCount = WashFractionCount + 1
                    ReDim Preserve WashFractionArray(WashFractionCount)
                    WashFractionArray(WashFractionCount) = frac
                Next
                ' The sink value is appended after the stepped list as its last entry, even when
                ' it equals or lies inside the range.
                WashFractionCount = WashFractionCount + 1
                ReDim Preserve WashFractionArray(WashFractionCount)
                WashFractionArray(WashFractionCount) = FracSink
            End If
            Dim frac1 As Double
            For frac1 = 1 To UBound(WashFractionArray, 1)
            Next
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub

    '------------------------------------------------------------wash specification----------------------------------------------------------------------
    Public Sub CreatePrimaryWashSinksTable(tablename As String)
        Try
            Dim SQL_str As String
            ' Creates a table for the fraction rows left after product 1 is removed;
            ' CreateWashProducts also uses it for the Discard table. Rows mirror the Washdata
            ' columns written by WriteWashDataArrayToTable.
            CreateGenericTable(tablename)
            AddField(tablename, SampleNumberFieldName, "VARCHAR", True, True, False)
            AddField(tablename, RawRDField, "DOUBLE", True, True, False)
            AddField(tablename, DepthFromFieldName, "DOUBLE", True, True, False)
            AddField(tablename, DepthToFieldName, "DOUBLE", True, True, False)
            AddField(tablename, WashField, "DOUBLE", True, True, False)
            AddField(tablename, YieldField, "DOUBLE", True, True, False)
            AddField(tablename, MoistureField, "DOUBLE", True, True, False)
            AddField(tablename, AshField, "DOUBLE", True, True, False)
            AddField(tablename, VolatilesField, "DOUBLE", True, True, False)
            AddField(tablename, FCField, "DOUBLE", True, True, False)
            AddField(tablename, SulphurField, "DOUBLE", True, True, False)
            AddField(tablename, CVField, "DOUBLE", True, True, False)
            AddField(tablename, PhosphorusField, "DOUBLE", True, True, True)
            CreateIndex(tablename, ProjectFieldName, False)
            CreateIndex(tablename, BoreholeFieldName, False)
            CreateIndex(tablename, SampleNumberFieldName, False)
            CreateIndex(tablename, "Wash", False)
            ' The key names the project and borehole columns, which this method does not add
            ' itself. Together with wash and sample it allows one row per wash value per sample,
            ' so inserting the same four values twice is rejected by the database. Debug.Print
            ' only echoes the SQL.
            SQL_str = "ALTER TABLE " & fPar(tablename) & " ADD CONSTRAINT PK" & RemoveSpaces(tablename) & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(WashField) & "," & fPar(SampleNumberFieldName) & ")"
            Debug.Print(SQL_str)
            ExecuteSQL(SQL_str, True)
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the product table that WriteWashResults fills: the first three Washdata columns plus
    ''' three prefixed sets of wash and analysis columns, one set for each product number.
    ''' </summary>
    Public Sub CreateWashResultsTable(tablename As String)
        Dim fld As Integer
        Try

            'Create a table to store the results of the wash product samples
            CreateIntervalTable(tablename)
            AddField(tablename, SampleNumberFieldName, "VARCHAR", True, True, False)
            AddField(tablename, RawRDField, "DOUBLE", True, True, False)
            ' The prefix is the product number and an underscore, e.g. "2_" followed by the
            ' AshField name. This matches the prefix WriteWashResults builds from ProductNumber,
            ' so the two must stay in step.
            For fld = 1 To 3
                AddField(tablename, fld & "_" & WashField, "DOUBLE", True, True, False)
                AddField(tablename, fld & "_" & YieldField, "DOUBLE", True, True, False)
                AddField(tablename, fld & "_" & MoistureField, "DOUBLE", True, True, False)
                AddField(tablename, fld & "_" & AshField, "DOUBLE", True, True, False)
                AddField(tablename, fld & "_" & VolatilesField, "DOUBLE", True, True, False)
                AddField(tablename, fld & "_" & FCField, "DOUBLE", True, True, False)
                AddField(tablename, fld & "_" & SulphurField, "DOUBLE", True, True, False)
                AddField(tablename, fld & "_" & CVField, "DOUBLE", True, True, False)
                AddField(tablename, fld & "_" & PhosphorusField, "DOUBLE", True, True, False)
            Next
            CreateIndex(tablename, ProjectFieldName, False)
            CreateIndex(tablename, BoreholeFieldName, False)
            CreateIndex(tablename, SampleNumberFieldName, False)
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the fixed-name ProximateAnalysis table holding one row of wash and analysis values
    ''' per wash value per sample.
    ''' </summary>
    Public Sub CreateAnalysisTable()
        Dim sql_str As String

        Try
            CreateGenericTable("ProximateAnalysis")
            AddField("ProximateAnalysis", SampleNumberFieldName, "VARCHAR", True, True, False)
            AddField("ProximateAnalysis", WashField, "DOUBLE", True, True, False)
            AddField("ProximateAnalysis", YieldField, "DOUBLE", True, True, False)
            AddField("ProximateAnalysis", MoistureField, "DOUBLE", True, True, False)
            AddField("ProximateAnalysis", AshField, "DOUBLE", True, True, False)
            AddField("ProximateAnalysis", VolatilesField, "DOUBLE", True, True, False)
            AddField("ProximateAnalysis", FCField, "DOUBLE", True, True, False)
            AddField("ProximateAnalysis", SulphurField, "DOUBLE", True, True, False)
            AddField("ProximateAnalysis", CVField, "DOUBLE", True, True, False)
            AddField("ProximateAnalysis", PhosphorusField, "DOUBLE", True, True, True)

            ' The key is project, borehole, sample and wash, so a sample can hold many wash rows
            ' but only one row per wash value.
            sql_str = "ALTER TABLE " & "ProximateAnalysis" & " ADD CONSTRAINT PKProximateAnalysis" & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(SampleNumberFieldName) & "," & fPar(WashField) & ")"
            ExecuteSQL(sql_str, True)

            CreateIndex("ProximateAnalysis", ProjectFieldName, False)
            CreateIndex("ProximateAnalysis", BoreholeFieldName, False)
            CreateIndex("ProximateAnalysis", SampleNumberFieldName, False)
            CreateIndex("ProximateAnalysis", "Wash", False)
        Catch ex As Exception

            FormatError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Creates DefaultProximateAnalysis, which holds fallback analyses identified by project,
    ''' sample code and wash rather than by borehole.
    ''' </summary>
    Public Sub CreateWashDefaultsTable()
        Try
            Dim Tbl As String, SQl_str As String
            Dim cmd_str As String
            Tbl = "DefaultProximateAnalysis"
            ' The table is created directly with only the project column as NOT NULL varchar(100);
            ' all other columns come from AddField.
            SQl_str = "CREATE TABLE " & fPar(Tbl) & " (" & fPar(ProjectFieldName) & " varchar(100) NOT NULL )"
            ExecuteSQL(SQl_str, True)
            AddField(Tbl, SampleNumberFieldName, "VARCHAR", False, True, False)
            AddField(Tbl, WashField, "DOUBLE", False, True, False)
            AddField(Tbl, RawRDField, "DOUBLE", True, True, False)
            AddField(Tbl, YieldField, "DOUBLE", True, True, False)
            AddField(Tbl, MoistureField, "DOUBLE", True, True, False)
            AddField(Tbl, AshField, "DOUBLE", True, True, False)
            AddField(Tbl, VolatilesField, "DOUBLE", True, True, False)
            AddField(Tbl, FCField, "DOUBLE", True, True, False)
            AddField(Tbl, SulphurField, "DOUBLE", True, True, False)
            AddField(Tbl, CVField, "DOUBLE", True, True, False)
            AddField(Tbl, PhosphorusField, "DOUBLE", True, True, False)
            ' Removes any borehole column so the defaults are shared by every borehole in the
            ' project.
            DeleteField(Tbl, BoreholeFieldName, False, False)
            CreateIndex(Tbl, ProjectFieldName, False)
            CreateIndex(Tbl, SampleNumberFieldName, False)
            CreateIndex(Tbl, WashField, False)
            ' Keyed on project, sample code and wash, so each code can hold one row per wash
            ' value.
            cmd_str = "ALTER TABLE DefaultProximateAnalysis ADD CONSTRAINT PKDefaultProximateAnalysis PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(SampleNumberFieldName) & "," & fPar(WashField) & ")"
            ExecuteSQL(cmd_str, True)
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' For the current project, replaces every NormalisedFractions row with one row per value in
    ''' WashFractionArray for each sample that has analyses. Rows are grouped by borehole and
    ''' sample, optionally cumulated, and passed to InterpolateWash, which puts each wash value's
    ''' result in the row after the sample's fractions.
    ''' </summary>
    Public Function NormaliseFractions(ProjectName As String)

        ' creates normalised fractions for raw data from samples between the chosen depths ( a table defined sampleNumber intervals)
        Dim depthfrom, depthto, rawrd As Double
        Dim convconn As MyDBConnection = Nothing
        Try
            ' The result stays True unless the outer Catch sees an error other than the
            ' end-of-data message.
            NormaliseFractions = True
            ' Needed here because the INSERT column lists below are built from FieldNamesArray.
            GetFieldNamesArray()
            'create the Normalised fractions table if it doesn't exist
            If CheckIfTableExists("NormalisedFractions") = False Then CreateNormalisedFractionsTable("NormalisedFractions")

            'delete all existing data for this project 
            Dim sql_str As String = "DELETE NormalisedFractions." & fPar(ProjectFieldName) & " FROM NormalisedFractions WHERE (((NormalisedFractions." & fPar(ProjectFieldName) & ")='" & SqlText(CurrentProject) & "'));"
            ' SQL Server and MySQL do not accept the "DELETE table.field FROM table" form, so a plain
            ' DELETE FROM ... WHERE is used there.
            If CurrentDBType = "SQL Server" Or CurrentDBType = "MySQL" Then sql_str = "DELETE FROM NormalisedFractions WHERE (((NormalisedFractions." & fPar(ProjectFieldName) & ")='" & SqlText(CurrentProject) & "'));"

            ExecuteSQL(sql_str, True)

            ' From here WashFractionCount counts wash targets, not Washdata rows, and the insert
            ' loop below depends on that.
            GetWashFractionArray()

            ' make a normalised fraction list for each sample between the depths specified
            Dim row1 As Double

            Dim extrasql_str As String = ""
            ' extrasql_str starts empty, so this always yields "WHERE " and the project condition
            ' below opens the WHERE clause.
            If Len(extrasql_str) < 1 Then extrasql_str = "WHERE " Else extrasql_str = extrasql_str & " AND "

            sql_str = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "," & fPar(SamplesTable) & "." & fPar(SampleNumberFieldName) & "," & fPar(SamplesTable) & "." & fPar(DepthFromFieldName) & "," & fPar(SamplesTable) & "." & fPar(DepthToFieldName) & "," & fPar(SamplesTable) & "." & fPar(RawRDField) & "," & fPar(AnalysisTable) & "." & fPar(WashField) & "," & fPar(AnalysisTable) & "." & fPar(YieldField) & ""
            sql_str = sql_str & "," & fPar(AnalysisTable) & "." & fPar(MoistureField) & " "
            sql_str = sql_str & "," & fPar(AnalysisTable) & "." & fPar(AshField) & " "
            sql_str = sql_str & "," & fPar(AnalysisTable) & "." & fPar(VolatilesField) & " "
            sql_str = sql_str & "," & fPar(AnalysisTable) & "." & fPar(FCField) & " "
            sql_str = sql_str & "," & fPar(AnalysisTable) & "." & fPar(SulphurField) & " "
            sql_str = sql_str & "," & fPar(AnalysisTable) & "." & fPar(CVField) & " "
            sql_str = sql_str & "," & fPar(AnalysisTable) & "." & fPar(PhosphorusField) & " "
            ' Only rows with yield above 0, raw RD above 0 and a wash value are read. Ordering by
            ' borehole, depth from and wash keeps each sample's fractions together and in wash
            ' order, which the grouping loop and InterpolateWash rely on.
            sql_str = sql_str & "FROM (" & fPar(SamplesTable) & " INNER JOIN " & fPar(AnalysisTable) & " ON (" & fPar(SamplesTable) & "." & fPar(ProjectFieldName) & " =" & fPar(AnalysisTable) & "." & fPar(ProjectFieldName) & ") AND (" & fPar(SamplesTable) & "." & fPar(BoreholeFieldName) & " =" & fPar(AnalysisTable) & "." & fPar(BoreholeFieldName) & ") AND (" & fPar(SamplesTable) & "." & fPar(SampleNumberFieldName) & " =" & fPar(AnalysisTable) & "." & fPar(SampleNumberFieldName) & ")) INNER JOIN " & fPar(BoreholeTableName) & " ON (" & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = " & fPar(SamplesTable) & "." & fPar(ProjectFieldName) & ") AND (" & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = " & fPar(SamplesTable) & "." & fPar(BoreholeFieldName) & ") " & extrasql_str & " " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & SqlText(CurrentProject) & "' AND " & fPar(AnalysisTable) & "." & fPar(YieldField) & " > 0  AND " & fPar(SamplesTable) & "." & fPar(RawRDField) & " > 0  AND " & fPar(AnalysisTable) & "." & fPar(WashField) & " IS NOT NULL ORDER BY " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "," & fPar(SamplesTable) & "." & fPar(DepthFromFieldName) & "," & fPar(AnalysisTable) & "." & fPar(WashField) & " "
            Debug.Print(sql_str)
            Dim EndOFFractions = False
            Dim row As Long
            Dim heldid As String = ""
            Dim sampnumlast As String = ""
            Dim Col As Integer
            Dim col2, Col1 As Long
            Dim frac, fld As Integer
            Dim NextItem As Object
            convconn = New MyDBConnection
            Dim MyCommand = convconn.Connection.CreateCommand()

            MyCommand.CommandText = sql_str
            Dim Dta = MyCommand.ExecuteReader()
            ' Moves to the first row; Label1 expects the reader to be positioned on the first row
            ' of a group.
            Dta.Read()
Label1:
            ' The borehole and sample of the current row become the key of the group being
            ' collected.
            heldid = Dta.Item(1)
            sampnumlast = Dta.Item(2)
            HelpMessage("Processing borehole : " & heldid & " Sample : " & sampnumlast)
            row = 1
            ' The loop ends once Read has moved onto a row with a different borehole or sample.
            ' That row stays current, so the jump back to Label1 starts the next group on it
            ' without skipping it.
            Do While heldid = Dta.Item(1) And sampnumlast = Dta.Item(2) And EndOFFractions = False
                heldid = Dta.Item(1)
                sampnumlast = Dta.Item(2)
                depthfrom = Dta.Item(3)
                depthto = Dta.Item(4)
                rawrd = Dta.Item(5)

                ' Only columns 3 to 14 are stored. The project, borehole and sample are written
                ' from CurrentProject, heldid and sampnumlast instead.
                For Col = 3 To 14
                    Washdata(row, Col) = Dta.Item(Col)
                Next
                ' A MySQL reader past its last row keeps giving that row instead of throwing, so
                ' the end of the rows is also marked here.
                If Not Dta.Read() Then EndOFFractions = True

                ' Probing Item(1) throws once an Access or SQL Server reader is past its last row,
                ' so the current row is counted and the group loop ends.
                Try
                    NextItem = Dta.Item(1)
                Catch ex As Exception
                    row = row + 1
                    Exit Do
                End Try

                row = row + 1
            Loop

            ' row is one past the last filled row in every exit path, so after this it is the
            ' sample's fraction count. Three rows give row = 3.
            row = row - 1
            ' Turns per-fraction values into running totals. Yield is summed, and each analysis
            ' becomes a yield-weighted mean over the fractions so far. With yields 40 and 30 and
            ' ash 10 and 20, row 1 keeps ash 10 and yield 40, while row 2 gets ash (400 + 600) /
            ' 70 ≈ 14.29 and yield 70.
            If CumulateFractional = "Fractional" Then
                Dim Totals(14) As Double
                For row1 = 0 To 14
                    Totals(row1) = 0
                Next
                YieldColumn = 7
                For Col1 = 1 To row
                    Totals(YieldColumn) = Totals(YieldColumn) + Washdata(Col1, YieldColumn)
                    For Col = 8 To 14
                        If NullSafeString(Washdata(Col1, Col), "Null") <> "Null" Then
                            Totals(Col) = Totals(Col) + (Washdata(Col1, Col) * Washdata(Col1, YieldColumn))
                            If Totals(YieldColumn) > 0 Then
                                Washdata(Col1, Col) = Totals(Col) / Totals(YieldColumn)
                            End If
                        End If
                    Next
                    ' Yield is replaced only after the analyses for this row are weighted with the
                    ' row's own yield.
                    Washdata(Col1, YieldColumn) = Totals(YieldColumn)
                Next
            End If
            'for each fraction interpolate the normalised proximate analyses
            For frac = 1 To WashFractionCount
                ' Product 1 goes into row row+1, just after the fractions, and is read back from
                ' there below.
                InterpolateWash(14, row, 6, CDbl(WashFractionArray(frac)), 1)
                sql_str = "INSERT INTO NormalisedFractions ("
                ' Depths and raw RD come from the last row read for the sample, so they must be
                ' the same on every fraction row of a sample.
                Dim sql_str2 = " VALUES ('" & SqlText(CurrentProject) & "','" & SqlText(heldid) & "','" & SqlText(sampnumlast) & "'," & depthfrom & "," & depthto & "," & rawrd & ","
                For fld = 0 To 5
                    sql_str = sql_str & FieldNamesArray(fld) & ","
                Next
                For col2 = 6 To 14
                    ' Empty cells and values of -1 or below are left out of the INSERT. This drops
                    ' the -99 that InterpolateWash writes when a neighbour value is missing, so
                    ' that column stays null in the table.
                    If NullSafeString(Washdata(row + 1, col2), "") <> "" Then
                        If Washdata(row + 1, col2) > -1 Then
                            sql_str = sql_str & FieldNamesArray(col2) & ","
                            sql_str2 = sql_str2 & NullSafeString(Washdata(row + 1, col2), "") & ","
                        End If
                    End If
                Next
                ' Removes the trailing comma from both lists before joining them into the INSERT
                ' statement.
                sql_str = Left(sql_str, Len(sql_str) - 1) & ")" & Left(sql_str2, Len(sql_str2) - 1) & ");"
                ExecuteSQL(sql_str, True)
            Next

            'reset the wash array
            ReDim Washdata(50, 14)
            ' Unless the rows ran out above, this jumps back to Label1 for the next sample. Where
            ' they did not mark EndOFFractions, the run ends when Dta.Item(1) at Label1 is read
            ' from an exhausted reader and throws. The Catch below treats that "No data exists for the row/column."
            ' message as normal completion. A query that returns no rows at all ends the same way,
            ' with nothing written.
            If Not EndOFFractions Then GoTo Label1
            convconn.Dispose()
        Catch ex As Exception
            ' Closes the connection on both the normal end and the error path.
            If convconn IsNot Nothing Then convconn.Dispose()
            If ex.Message <> "No data exists for the row/column." Then
                FormatError(ex)
                NormaliseFractions = False
            Else
                HelpMessage("Done")
            End If
        End Try
    End Function
    ''' <summary>
    ''' Writes product ProductNumber's wash and analysis values into its prefixed columns on the row
    ''' matching the product row's project, borehole and sample. Cells that are null or read "-99"
    ''' are left out.
    ''' </summary>
    Public Function WriteDiscardToWashResults(Tablename As String, ProductNumber As Integer, FractionCount As Integer) As Boolean
        Dim SQl_str As String, fldname As Integer, prefix As String
        Try
            Dim t As Object = Washdata
            prefix = CStr(ProductNumber) & "_"
            SQl_str = "UPDATE " & fPar(Tablename) & " SET "
            For fldname = 6 To 14
                If NullSafeString(Washdata(FractionCount + ProductNumber, fldname), "Null") <> "Null" AndAlso Washdata(FractionCount + ProductNumber, fldname).ToString <> "-99" Then
                    SQl_str = SQl_str & fPar(Tablename) & "." & prefix & FieldNamesArray(fldname) & " = " & Format(Washdata(FractionCount + ProductNumber, fldname), WashFieldFormat(fldname)) & ","
                End If
            Next
            ' The last SET comma is removed before the WHERE clause is appended. The key values
            ' come from columns 0 to 2 of the product row, which InterpolateWash copies from row
            ' 1.
            SQl_str = Left(SQl_str, Len(SQl_str) - 1) & " WHERE (" & fPar(Tablename) & "." & fPar(ProjectFieldName) & "=" & NumberString(Washdata(FractionCount + ProductNumber, 0)) & " AND " & fPar(Tablename) & "." & fPar(BoreholeFieldName) & "=" & NumberString(Washdata(FractionCount + ProductNumber, 1)) & " AND " & fPar(Tablename) & "." & fPar(SampleNumberFieldName) & "=" & NumberString(Washdata(FractionCount + ProductNumber, 2)) & ");"
            Debug.Print(SQl_str)
            ExecuteSQL(SQl_str, True)
        Catch ex As Exception

            FormatError(ex, " While writing discard results.")
        End Try
    End Function
    ''' <summary>
    ''' Fills row FractionCount+ProductNumber with the result at WashSpec in column WashColumn. It
    ''' first fills interior gaps. It then copies an exact match, or interpolates between the first
    ''' pair of rows that brackets WashSpec. If neither applies, it falls back on an end row or
    ''' zeros. Columns 6 to ColumnCount are handled, and the identity columns are then copied from
    ''' row 1.
    ''' </summary>
    Public Function InterpolateWash(ColumnCount As Long, FractionCount As Long, WashColumn As Long, WashSpec As Double, ProductNumber As Integer) As Boolean
        Try
            Dim r As Long, Fr As Long, c As Long, fr1 As Long, fr2 As Long, WashMin As Double, WashMax As Double, Decreasing As Boolean
            ' Arrays are reference types, so washdata1 is the same grid as Washdata. Writes
            ' through it change Washdata directly.
            Dim washdata1 As Object = Washdata
            If FractionCount = 1 Then GoTo Label1
            ' A missing value in an interior row is filled from the rows above and below, using
            ' yield (column 7) as the position. First and last rows cannot be filled this way.
            For r = 2 To FractionCount - 1
                For c = 6 To ColumnCount
                    If NullSafeString(washdata1(r, c), "Null") = "Null" Then
                        If NullSafeString(washdata1(r - 1, c), "Null") <> "Null" And NullSafeString(washdata1(r + 1, c), "Null") <> "Null" Then
                            washdata1(r, c) = Interpolate(washdata1(r - 1, c), washdata1(r + 1, c), washdata1(r - 1, 7), washdata1(r + 1, 7), washdata1(r, 7))
                        End If
                    End If
                Next
            Next
Label1:
            ' Sentinels far outside any real value, so the first non-null wash cell replaces both.
            WashMin = 100000000000.0
            WashMax = -100000000000.0
            For fr1 = 1 To FractionCount
                If NullSafeString(Washdata(fr1, WashColumn), "Null") <> "Null" Then
                    If Washdata(fr1, WashColumn) < WashMin Then WashMin = Washdata(fr1, WashColumn)

                    If Washdata(fr1, WashColumn) > WashMax Then WashMax = Washdata(fr1, WashColumn)
                End If
            Next
            ' A WashSpec outside the measured range, or a single fraction row, skips the search
            ' and uses the fallback at Label11.
            If IsBetweenIncludeLimits(WashMin, WashMax, WashSpec) = False Then GoTo Label11
            If FractionCount = 1 Then GoTo Label11
            ' Pairs are taken in row order, so the first bracketing pair wins. With wash values
            ' 1.4, 1.6 and 1.8, a WashSpec of 1.6 matches row 2 exactly, while 1.5 falls between
            ' rows 1 and 2.
            For Fr = 1 To FractionCount - 1
                If NullSafeString(washdata1(Fr, WashColumn), "Null") <> "Null" Then
                    ' On an exact match the row is copied as it is, with nulls turned into empty
                    ' strings so the writers skip them. The final row is never compared here, so a
                    ' match on it is handled as a bracketing end or by the fallback.
                    If washdata1(Fr, WashColumn) = WashSpec Then
                        For c = 6 To ColumnCount
                            If NullSafeString(washdata1(Fr, c), "Null") = "Null" Then
                                washdata1(FractionCount + ProductNumber, c) = ""
                            Else
                                washdata1(FractionCount + ProductNumber, c) = washdata1(Fr, c)
                            End If
                        Next
                        GoTo Exit1
                    ElseIf NullSafeString(washdata1(Fr, WashColumn), "Null") <> "Null" And NullSafeString(washdata1(Fr + 1, WashColumn), "Null") <> "Null" Then
                        ' The product's WashColumn cell is set to WashSpec itself, and every other
                        ' column is interpolated from the two bracketing rows against their
                        ' WashColumn values.
                        If IsBetween(washdata1(Fr, WashColumn), washdata1(Fr + 1, WashColumn), WashSpec) Then

                            For c = 6 To ColumnCount
                                If c = WashColumn Then
                                    washdata1(FractionCount + ProductNumber, c) = WashSpec
                                Else
                                    fr1 = Fr
                                    fr2 = Fr + 1

                                    If NullSafeString(washdata1(fr1, c), "Null") = "Null" Or NullSafeString(washdata1(fr2, c), "Null") = "Null" Then
                                        ' -99 marks a value that could not be interpolated. The
                                        ' writers test for it and leave that column out.
                                        washdata1(FractionCount + ProductNumber, c) = -99
                                    Else
                                        washdata1(FractionCount + ProductNumber, c) = Interpolate(washdata1(fr1, c), washdata1(fr2, c), washdata1(fr1, WashColumn), washdata1(fr2, WashColumn), WashSpec)
                                    End If
                                End If
                            Next
                            GoTo Exit1
                        End If
                    End If
                End If
            Next
Label11:
            ' Sets, for each column that can be the spec column, which way values run across the
            ' fraction rows. That choice decides whether an out-of-range spec falls on the zero
            ' side or the last-row side.
            If WashColumn = 6 Then Decreasing = True
            If WashColumn = 7 Then Decreasing = True
            If WashColumn = 8 Then Decreasing = False
            If WashColumn = 9 Then Decreasing = True
            If WashColumn = 10 Then Decreasing = False
            If WashColumn = 11 Then Decreasing = False
            If WashColumn = 12 Then Decreasing = True
            If WashColumn = 13 Then Decreasing = False
            If WashColumn = 14 Then Decreasing = True
            If Decreasing Then
                ' Below the smallest value of a decreasing column, the product is all zeros.
                If WashSpec < WashMin Then

                    For c = 6 To ColumnCount
                        washdata1(FractionCount + ProductNumber, c) = 0
                    Next

                Else
                    ' Otherwise the last fraction row is copied. Null cells are skipped, so those
                    ' product cells keep whatever they held before.
                    For c = 6 To ColumnCount
                        If NullSafeString(washdata1(FractionCount, c), "Null") <> "Null" Then
                            washdata1(FractionCount + ProductNumber, c) = washdata1(FractionCount, c)
                        End If
                    Next
                End If
            End If
            If Not Decreasing Then
                ' Above the largest value of a non-decreasing column the product is all zeros;
                ' otherwise the last fraction row is copied, with nulls written as empty strings.
                If WashSpec > WashMax Then
                    For c = 6 To ColumnCount
                        washdata1(FractionCount + ProductNumber, c) = 0
                    Next
                Else
                    ' then use the least washed fraction
                    For c = 6 To ColumnCount
                        If NullSafeString(washdata1(FractionCount, c), "Null") = "Null" Then
                            washdata1(FractionCount + ProductNumber, c) = ""
                        Else
                            washdata1(FractionCount + ProductNumber, c) = washdata1(FractionCount, c)
                        End If
                    Next
                End If
            End If
            ' Whatever the fallback copied, the spec column of the product ends up holding
            ' WashSpec itself.
            washdata1(FractionCount + ProductNumber, WashColumn) = WashSpec

Exit1:
            Washdata = washdata1


            ' Copies project, borehole, sample, depths and raw RD from row 1, so the writers can
            ' identify the product row.
            For c = 0 To 5
                Washdata(FractionCount + ProductNumber, c) = Washdata(1, c)

            Next

        Catch ex As Exception
            ' Any error leaves the product row partly filled, reports only a warning naming the
            ' sample, and the caller carries on.
            HelpMessage("WARNING : Error Calculating Wash Results For " & Washdata(1, 0) & " : " & Washdata(1, 1) & " : " & Washdata(1, 2))

        End Try
    End Function
    ''' <summary>
    ''' For each borehole of the project that appears in ZoneTable, builds an interval list from
    ''' samples, geology and zones and writes it to OutTable. Intervals without analyses get
    ''' normalised fractions from defaults, and every zone is then composited into
    ''' CompositeFractionsTable. A failing borehole or zone is reported and skipped. The result is
    ''' False only when the outer block fails.
    ''' </summary>
    Public Function CompositeFractionsOverIntervals(Project As String, ZoneTable As String, ZoneField As String, GeoTable As String, GeoField As String, OutTable As String) As Boolean
        CompositeFractionsOverIntervals = True
        Try
            ' Both tables are dropped and rebuilt. Errors here are swallowed, so a table that does
            ' not exist yet does not stop the run.
            Try
                DeleteTable(OutTable)
                DeleteTable(CompositeFractionsTable)
                CreateCompositeFractionsTable(CompositeFractionsTable, ZoneField)
                CreateIntervalTable(OutTable)

                AddField(OutTable, ZoneField, "varchar", True, True)
                AddField(OutTable, SampleNumberFieldName, "varchar", True, True, True)

            Catch ex As Exception
            End Try
            Dim sql_str As String

            Dim intsval1 As New Intervals
            Dim intsval2 As New Intervals
            Dim intsval3 As New Intervals
            Dim GeoInts As New Intervals
            Dim UnitInts As New Intervals
            Dim OutInts As New Intervals
            Dim row As Long, numrows As Long
            ' One row per borehole of the project that has zone records, with its maximum depth,
            ' ordered by borehole.
            sql_str = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(MaxDepthFieldName) & " FROM " & fPar(BoreholeTableName) & "  INNER JOIN " & fPar(ZoneTable) & " ON (" & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = " & fPar(ZoneTable) & "." & fPar(BoreholeFieldName) & ") AND (" & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = " & fPar(ZoneTable) & "." & fPar(ProjectFieldName) & ") WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & SqlText(Project) & "' GROUP BY " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(MaxDepthFieldName) & " ORDER BY " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ";"
            Debug.Print(sql_str)
            Dim convconn As New MyDBConnection
            Dim MyCommand = convconn.Connection.CreateCommand()

            MyCommand.CommandText = sql_str
            Dim Dta = MyCommand.ExecuteReader()
            Dim BorID = ""
            'Read the Geology zones
            Do While Dta.Read()
                Try
                    ' The progress message is shown only when the borehole changes.
                    If BorID <> Dta.Item(0) Then
                        HelpMessage("Compositing Borehole : " & Dta.Item(0))
                        BorID = Dta.Item(0)
                    End If
                    'get the samples for the borehole

                    intsval1 = intsval1.AssignDataToIntervals(Project, Dta.Item(0), SamplesTable, SampleNumberFieldName, " " & fPar(RawRDField) & " > 0 ")
                    If intsval1.count = 0 Then
                        HelpMessage("WARNING : No samples for borehole : " & Dta.Item(0))
                        ' Jumping to Exit1 ends this borehole's Try block, and the Do loop moves
                        ' on to the next borehole.
                        GoTo Exit1
                    End If
                    If NullSafeString(Dta.Item(1), "NULL") = "NULL" Then
                        HelpMessage("WARNING : Missing " & MaxDepthFieldName & " for borehole : " & Dta.Item(0))
                        GoTo Exit1
                    End If
                    If Dta.Item(1) = 0 Then
                        HelpMessage("WARNING : " & MaxDepthFieldName & " = 0 for borehole : " & Dta.Item(0))

                        GoTo Exit1
                    End If
                    'Get the zones for the borehole that contain samples
                    intsval2 = intsval2.AssignDataToIntervals(Project, Dta.Item(0), GeoTable, GeoField, "")
                    intsval3 = intsval3.AssignDataToIntervals(Project, Dta.Item(0), ZoneTable, ZoneField, "")
                    ' Builds one interval from 0 to the maximum depth, coded NO_GEOLOGY, as the
                    ' base that geology intervals are inserted into, so every depth has a code.
                    GeoInts = GeoInts.AddInterval(GeoInts)
                    'there is no geology so define an interval
                    GeoInts.Field1(1) = "NO_GEOLOGY"
                    GeoInts.Froms(1) = 0
                    GeoInts.Tos(1) = Dta.Item(1)  'Max Depth
                    ' Intervals are layered in order: geology into the base, samples into that,
                    ' then a union with the zone intervals, and finally OptimiseIntervals.
                    UnitInts = UnitInts.InsertIntervals(intsval2, GeoInts)
                    OutInts = OutInts.InsertIntervals(intsval1, UnitInts)
                    OutInts = OutInts.UnionIntervals(OutInts, intsval3)              'insert the zones in the geology and samples
                    OutInts = OptimiseIntervals(OutInts)
                    numrows = OutInts.count
                    For row = 1 To numrows
                        ' Field1 is written as the sample number and Field2 as the zone value for
                        ' each interval.
                        sql_str = "INSERT INTO " & OutTable & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(SampleNumberFieldName) & "," & ZoneField & ") VALUES ('" & SqlText(Project) & "','" & SqlText(Dta.Item(0)) & "'," & OutInts.Froms(row) & "," & OutInts.Tos(row) & ",'" & SqlText(OutInts.Field1(row)) & "','" & SqlText(OutInts.Field2(row)) & "');"
                        Debug.Print(sql_str)
                        ExecuteSQL(sql_str)
                        ' Intervals flagged NOZONE or GEOZONE get fractions from defaults. If a
                        ' default exists for the interval's code it is used; otherwise zero rows
                        ' with all mass in the sink are written and a warning is shown.
                        If OutInts.Flag(row) = "NOZONE" Or OutInts.Flag(row) = "GEOZONE" Then
                            If CheckIfStringExistsInField(DefaultsTable, SampleNumberFieldName, Project, OutInts.Field1(row)) Then
                                AddExistingDefaultToNormalisedFractions(Project, Dta.Item(0), OutInts.Froms(row), OutInts.Tos(row), OutInts.Field1(row))
                            Else
                                HelpMessage("WARNING : No Default Proximate Analysis for code : " & OutInts.Field1(row))
                                AddDefaultDefaultToNormalisedFractions(Project, Dta.Item(0), OutInts.Froms(row), OutInts.Tos(row), OutInts.Field1(row))
                            End If
                        End If
                    Next
                    ' Each zone found for the borehole is composited. A failure stops the
                    ' remaining zones of this borehole only.
                    Try
                        For row = 1 To intsval3.count
                            HelpMessage("Writing Composite : " & Dta.Item(0) & " : Composite : " & intsval3.Field1(row))
                            CompositeAllFractions(Project, Dta.Item(0), intsval3.Field1(row), ZoneField, CompositeFractionsTable)
                        Next
                    Catch ex As Exception
                        FormatError(ex, "-Error Compositing Borehole : " & Dta.Item(0) & " Composite : " & intsval3.Field1(row), False)
                    End Try
Exit1:
                Catch ex As Exception
                    FormatError(ex, "Error processing borehole : " & Dta.Item(0), False)
                    HelpMessage("Error processing borehole : " & Dta.Item(0))
                End Try
            Loop
            convconn.Dispose()
            HelpMessage("Compositing Complete.")

        Catch ex As Exception
            FormatError(ex)
            CompositeFractionsOverIntervals = False

        End Try

    End Function
    ''' <summary>
    ''' Writes placeholder normalised fractions for an interval with no default analysis. Every
    ''' stepped wash value gets yield and analyses of 0, and the sink value gets yield 100 and ash
    ''' 100. The entire interval therefore reports as sink material.
    ''' </summary>
    Public Sub AddDefaultDefaultToNormalisedFractions(Project As String, borehole As String, depthfrom As Double, depthto As Double, SampleNum As String)
        Try
            Dim numfracs As Long
            Dim numfrac As Long
            Dim sql_str As String

            Dim Fractions As Decimal()
            Dim frac1 As Decimal
            ' Builds the same list as the specified-fractions branch of GetWashFractionArray,
            ' whatever SpecifyFractions is set to, with the sink value last.
            For frac1 = FracFrom To FracTo Step FracStep
                numfracs = numfracs + 1
                ReDim Preserve Fractions(numfracs)
                Fractions(numfracs) = frac1
            Next
            numfracs = numfracs + 1
            ReDim Preserve Fractions(numfracs)
            Fractions(numfracs) = FracSink

            For numfrac = 1 To numfracs - 1
                sql_str = "INSERT INTO NormalisedFractions (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(SampleNumberFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(RawRDField) & "," & fPar(WashField) & "," & fPar(YieldField) & "," & fPar(MoistureField) & "," & fPar(AshField) & "," & fPar(VolatilesField) & "," & fPar(FCField) & "," & fPar(SulphurField) & "," & fPar(CVField) & "," & fPar(PhosphorusField) & ")"
                ' Raw RD is written as the literal 2.7, followed by the wash value and eight zeros
                ' for yield and the seven analyses.
                sql_str = sql_str & " VALUES ('" & SqlText(Project) & "','" & SqlText(borehole) & "','" & SqlText(SampleNum) & "'," & depthfrom & "," & depthto & ",2.7," & Fractions(numfrac) & ",0,0,0,0,0,0,0,0);"
                ExecuteSQL(sql_str, True)
            Next
            'create the sink fraction
            sql_str = "INSERT INTO NormalisedFractions (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(SampleNumberFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(RawRDField) & "," & fPar(WashField) & "," & fPar(YieldField) & "," & fPar(MoistureField) & "," & fPar(AshField) & "," & fPar(VolatilesField) & "," & fPar(FCField) & "," & fPar(SulphurField) & "," & fPar(CVField) & "," & fPar(PhosphorusField) & ")"
            ' Sink row: yield 100, moisture 0, ash 100, and the remaining analyses 0.
            sql_str = sql_str & " VALUES ('" & SqlText(Project) & "','" & SqlText(borehole) & "','" & SqlText(SampleNum) & "'," & depthfrom & "," & depthto & ",2.7," & Fractions(numfracs) & ",100,0,100,0,0,0,0,0);"
            ExecuteSQL(sql_str, True)
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the default analysis rows for a sample code into Washdata and optionally cumulates
    ''' them. Each wash target is then interpolated and inserted into NormalisedFractions for the
    ''' given borehole interval, much like one sample group in NormaliseFractions.
    ''' </summary>
    Public Sub AddExistingDefaultToNormalisedFractions(Project As String, borehole As String, depthfrom As Double, depthto As Double, SampleNum As String)

        Dim sql_str As String, fld As Integer
        Try
            sql_str = "SELECT " & fPar(DefaultsTable) & "." & fPar(ProjectFieldName) & "," & fPar(DefaultsTable) & "." & fPar(SampleNumberFieldName) & ""
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(RawRDField) & " "
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(WashField) & " "
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(YieldField) & " "
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(MoistureField) & " "
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(AshField) & " "
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(VolatilesField) & " "
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(FCField) & " "
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(SulphurField) & " "
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(CVField) & " "
            sql_str = sql_str & "," & fPar(DefaultsTable) & "." & fPar(PhosphorusField) & " "
            sql_str = sql_str & "FROM " & fPar(DefaultsTable) & " "
            sql_str = sql_str & "WHERE " & fPar(DefaultsTable) & "." & fPar(ProjectFieldName) & " = '" & SqlText(Project) & "' AND " & fPar(DefaultsTable) & "." & fPar(SampleNumberFieldName) & " = '" & SqlText(SampleNum) & "' "
            sql_str = sql_str & "ORDER BY " & fPar(DefaultsTable) & "." & fPar(WashField) & "; "
            Dim depth As Double, Col As Integer, fldno As Long, rowsofdefaults As Long = 0
            Dim convconn As New MyDBConnection
            Dim MyCommand = convconn.Connection.CreateCommand()

            MyCommand.CommandText = sql_str
            Dim Dta = MyCommand.ExecuteReader()
            Do While Dta.Read()
                rowsofdefaults = rowsofdefaults + 1
                ' Reader columns 2 to 11 go to Washdata columns 5 to 14 (fldno = Col + 3), so raw
                ' RD lands in 5, wash in 6 and yield in 7. Columns 0 to 4 of these rows are not
                ' touched.
                For Col = 2 To 11
                    ' depth ends up holding the raw RD of the last default row and is written as
                    ' the raw RD of every inserted row.
                    depth = Dta.Item(2)
                    fldno = Col + 3
                    ' Only non-null values are copied, and a null clears the cell.
                    If NullSafeString(Dta.Item(Col), "Null") <> "Null" Then
                        Washdata(rowsofdefaults, fldno) = Dta.Item(Col)
                    Else
                        Washdata(rowsofdefaults, fldno) = Nothing
                    End If
                Next
            Loop

            convconn.Dispose()
            GetFieldNamesArray()

            ' Same running-total cumulation as in NormaliseFractions, applied to the default rows.
            If CumulateFractional = "Fractional" Then
                Dim Totals(14) As Double, row1, Col1 As Long
                For row1 = 0 To 14
                    Totals(row1) = 0
                Next
                YieldColumn = 7
                Dim sql_str2 As String = ""
                For Col1 = 1 To rowsofdefaults
                    Totals(YieldColumn) = Totals(YieldColumn) + Washdata(Col1, YieldColumn)
                    For Col = 8 To 14
                        If NullSafeString(Washdata(Col1, Col), "Null") <> "Null" Then
                            Totals(Col) = Totals(Col) + (Washdata(Col1, Col) * Washdata(Col1, YieldColumn))
                            If Totals(YieldColumn) > 0 Then
                                Washdata(Col1, Col) = Totals(Col) / Totals(YieldColumn)
                                sql_str2 = sql_str2 & FieldNamesArray(Col) & " : " & Washdata(Col1, Col) & "  "
                            End If
                        End If
                    Next
                    Washdata(Col1, YieldColumn) = Totals(YieldColumn)
                Next
            End If
            Dim rw As Long

            'get the wash fractions
            GetWashFractionArray()
            For rw = 1 To WashFractionCount
                ' The product is written to row rowsofdefaults+1, which the column loop below
                ' reads.
                InterpolateWash(14, rowsofdefaults, 6, CDbl(WashFractionArray(rw)), 1)

                sql_str = "INSERT INTO NormalisedFractions ("
                ' The depths come from the interval passed in, not from the defaults table.
                Dim sql_str2 = " VALUES ('" & SqlText(Project) & "','" & SqlText(borehole) & "','" & SqlText(SampleNum) & "'," & depthfrom & "," & depthto & "," & depth & ","
                For fld = 0 To 5
                    sql_str = sql_str & FieldNamesArray(fld) & ","
                Next
                For fld = 6 To 14
                    If NullSafeString(Washdata(rowsofdefaults + 1, fld), "") <> "" Then
                        If Washdata(rowsofdefaults + 1, fld) > -1 Then
                            sql_str = sql_str & FieldNamesArray(fld) & ","
                            sql_str2 = sql_str2 & NullSafeString((Washdata(rowsofdefaults + 1, fld)), "") & ","
                        End If
                    End If
                Next
                sql_str = Left(sql_str, Len(sql_str) - 1) & ")" & Left(sql_str2, Len(sql_str2) - 1) & ");"
                ExecuteSQL(sql_str, True)
            Next
        Catch ex As Exception
            FormatError(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Composites the normalised fractions of every interval in one zone of a borehole. Rows come
    ''' back ordered by wash, and each run of equal wash values becomes one composite row.
    ''' Depth-to-from thickness and raw RD weight the results.
    ''' </summary>
    Public Function CompositeAllFractions(Project As String, Borehole As String, CompZone As String, compField As String, OutTable As String) As Boolean
        Dim sql_str As String
        Dim compfrom, compto As Double
        Dim depfr As Double, dept As Double, length As Double, tot As Double, TMicroGrowth As Double, tcv As Double
        Try

            GetFieldNamesArray()
            sql_str = "SELECT CompositeZones." & fPar(ProjectFieldName) & ", " _
             & "CompositeZones." & fPar(BoreholeFieldName) & ", " _
             & "CompositeZones." & fPar(compField) & ", " _
             & "CompositeZones." & fPar(DepthFromFieldName) & ", " _
             & "CompositeZones." & fPar(DepthToFieldName) & ", " _
             & "NormalisedFractions." & fPar(RawRDField) & ", " _
             & "NormalisedFractions." & fPar(WashField) & ", " _
             & "NormalisedFractions." & fPar(YieldField) & ", " _
             & "NormalisedFractions." & fPar(MoistureField) & ", " _
             & "NormalisedFractions." & fPar(AshField) & ", " _
             & "NormalisedFractions." & fPar(VolatilesField) & ", " _
             & "NormalisedFractions." & fPar(FCField) & ", " _
             & "NormalisedFractions." & fPar(SulphurField) & ", " _
             & "NormalisedFractions." & fPar(CVField) & ", " _
             & "NormalisedFractions." & fPar(PhosphorusField) & ""
            ' CompositeZones rows are matched to their normalised fractions by sample, borehole
            ' and project.
            sql_str = sql_str _
            & " FROM CompositeZones " _
            & "INNER JOIN NormalisedFractions ON (CompositeZones." & fPar(SampleNumberFieldName) & " = NormalisedFractions." & fPar(SampleNumberFieldName) & ") " _
            & "AND (CompositeZones." & fPar(BoreholeFieldName) & " = NormalisedFractions." & fPar(BoreholeFieldName) & ") " _
            & "AND (CompositeZones." & fPar(ProjectFieldName) & " = NormalisedFractions." & fPar(ProjectFieldName) & ")"
            sql_str = sql_str _
            & " WHERE(((CompositeZones." & fPar(ProjectFieldName) & ") = '" & SqlText(Project) & "') And ((CompositeZones." & fPar(BoreholeFieldName) & ") = '" & SqlText(Borehole) & "') And ((CompositeZones." & compField & ") = '" & SqlText(CompZone) & "')) ORDER BY NormalisedFractions." & fPar(WashField) & ";"
            Debug.Print(sql_str)

            depfr = 0.0
            TMicroGrowth = 0.0
            Dim fractions(14) As Double
            Dim fractionnull(14) As Boolean
            Dim compsnrfr As Double
            Dim wash As Integer

            ' Sentinels, so the first interval sets both depth extents.
            compfrom = 100000000000.0
            compto = -100000000
            Dim first = True
            Dim convconn As New MyDBConnection
            Dim MyCommand = convconn.Connection.CreateCommand()

            MyCommand.CommandText = sql_str
            Dim Dta = MyCommand.ExecuteReader()

            Do While Dta.Read()
                ' A new wash value closes the previous group; first stops a write before any group
                ' has been collected.
                If Dta.Item(6) <> depfr Then
                    If first = False Then
                        ' Raw RD = tot / length (thickness-weighted), yield = tcv / tot, and each
                        ' analysis = fractions / tcv.
                        WriteComposite(Project, Borehole, CompZone, compfrom, compto, (tot / length), depfr, (tcv / tot), (fractions(8) / tcv), (fractions(9) / tcv), (fractions(10) / tcv), (fractions(11) / tcv), (fractions(12) / tcv), (fractions(13) / tcv), (fractions(14) / tcv), compField, fractionnull)
                    End If
                    tcv = 0.0
                    depfr = Dta.Item(6)
                    compsnrfr = 0.0
                    tot = 0.0
                    length = 0.0
                    first = False
                    TMicroGrowth = Dta.Item(5)
                    For wash = 0 To 14
                        fractions(wash) = 0
                        fractionnull(wash) = False
                    Next
                End If

                ' The depth extents are never reset, so they span all rows read so far, not only
                ' the current wash group.
                If Dta.Item(3) < compfrom Then compfrom = Dta.Item(3)
                If Dta.Item(4) > compto Then compto = Dta.Item(4)
                ' For intervals of 1 m with RD 1.5, yield 40 and ash 10, and 2 m with RD 1.6,
                ' yield 50 and ash 12: length 3, tot 4.7, tcv 60 + 160 = 220. That gives RD 1.567,
                ' yield 46.81 and ash (600 + 1920) / 220 = 11.45.
                dept = Dta.Item(4) - Dta.Item(3)
                length = length + dept
                tot = tot + (dept * Dta.Item(5))
                tcv = tcv + (dept * Dta.Item(5) * Dta.Item(7))
                For wash = 8 To 14
                    ' A single null in a group marks that analysis, and WriteComposite then leaves
                    ' it out for the whole group.
                    If NullSafeString(Dta.Item(wash), "Null") <> "Null" Then fractions(wash) = fractions(wash) + (dept * Dta.Item(5) * Dta.Item(7) * Dta.Item(wash)) Else fractionnull(wash) = True
                Next

            Loop
            ' Writes the group still open when the reader ends.
            If first = False Then WriteComposite(Project, Borehole, CompZone, compfrom, compto, (tot / length), depfr, (tcv / tot), (fractions(8) / tcv), (fractions(9) / tcv), (fractions(10) / tcv), (fractions(11) / tcv), (fractions(12) / tcv), (fractions(13) / tcv), (fractions(14) / tcv), compField, fractionnull)
            convconn.Dispose()

        Catch ex As Exception
            HelpMessage("Error occured writing composites for Borehole : " & Borehole & " Composite : " & CompZone)
            FormatError(ex, "Error occured writing composites for Borehole : " & Borehole & " Composite : " & CompZone)
        End Try
    End Function
    ''' <summary>
    ''' Inserts one composite row. Yield is written as 0 when it is NaN. Each analysis is omitted
    ''' when it is flagged null, NaN or Infinity (Double division by zero gives these, for example
    ''' when tcv is 0), or -1 or below.
    ''' </summary>
    Private Sub WriteComposite(Project, holeid, zonecode, DepthFrom, DepthTo, rawrd, floatrd, yield, moisture, ash, volatiles, fc, sulphur, cv, phosphorus, Zonefield, NullsArray)
        Dim sql_str As String, sql_str2 As String, val As Integer
        Dim fldval(14)
        Try

            fldval(8) = moisture
            fldval(9) = ash
            fldval(10) = volatiles
            fldval(11) = fc
            fldval(12) = sulphur
            fldval(13) = cv
            fldval(14) = phosphorus
            ' 0 / 0 in Double gives NaN, which appears when the group's raw RD weights sum to 0.
            If yield.ToString() = "NaN" Then yield = 0
            sql_str = "INSERT INTO " & fPar(CompositeFractionsTable) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & Zonefield & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(RawRDField) & "," & fPar(WashField) & "," & fPar(YieldField) & ""
            sql_str2 = " VALUES ('" & SqlText(Project) & "','" & SqlText(holeid) & "','" & SqlText(zonecode) & "'," & DepthFrom & "," & DepthTo & "," & rawrd & "," & floatrd & "," & yield

            For val = 8 To 14
                ' The column name and its value are appended together, so both lists stay aligned.
                If NullsArray(val) <> True And fldval(val).ToString <> "NaN" And fldval(val).ToString <> "Infinity" And fldval(val) > -1 Then
                    sql_str = sql_str & "," & FieldNamesArray(val) & ""
                    sql_str2 = sql_str2 & "," & fldval(val)
                End If
            Next
            sql_str = sql_str & ") " & sql_str2 & ");"
            Debug.Print(sql_str)
            ExecuteSQL(sql_str, True)

        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the fields a product spec can target. Each maps to a Washdata column through
    ''' GetWashColumnNumber; yield and phosphorus are not offered.
    ''' </summary>
    Public Sub AddWashSpecFieldsToCombo(inCBO As ComboBox)
        inCBO.Items.Clear()
        inCBO.Items.Add(WashField)
        inCBO.Items.Add(AshField)
        inCBO.Items.Add(CVField)
        inCBO.Items.Add(VolatilesField)
        inCBO.Items.Add(SulphurField)
        inCBO.Items.Add(MoistureField)
        inCBO.Items.Add(FCField)
    End Sub
    ''' <summary>
    ''' Clears the project from PrimaryWashSinks and Discard, then handles each borehole and zone in
    ''' turn. Composite fractions are loaded and product 1 is cut at Spec1; an optional product 2 is
    ''' cut at Spec2 from what is left. Product 3 is taken at a wash value of 100, and the products,
    ''' sinks and discard are written.
    ''' </summary>
    Public Function CreateWashProducts(Project, Spec1Field, Spec1Value, Spec2Field, Spec2Value, ZoneField) As Boolean

        Try

            GetFieldNamesArray()
            ' Each table is created if missing and then cleared of this project, so a rerun
            ' replaces the earlier results.
            If CheckIfTableExists("PrimaryWashSinks") = False Then CreatePrimaryWashSinksTable("PrimaryWashSinks")
            DeleteProjectFromtable(Project, "PrimaryWashSinks")
            If CheckIfTableExists("Discard") = False Then CreatePrimaryWashSinksTable("Discard")
            DeleteProjectFromtable(Project, "Discard")

            Dim sql_str As String

            ' One row per borehole and zone pair, ordered, with the minimum depth from and maximum
            ' depth to of its intervals.
            sql_str = "SELECT CompositeZones." & fPar(BoreholeFieldName) & " , CompositeZones." & fPar(ZoneField) & ", Min(CompositeZones." & fPar(DepthFromFieldName) & ") AS MinOfdepth_from, Max(CompositeZones." & fPar(DepthToFieldName) & ") AS MaxOfdepth_to FROM CompositeZones WHERE(((CompositeZones." & fPar(ProjectFieldName) & ") = '" & SqlText(Project) & "'))" & " GROUP BY CompositeZones." & fPar(BoreholeFieldName) & ", CompositeZones." & fPar(ZoneField) & " ORDER BY CompositeZones." & fPar(BoreholeFieldName) & ", CompositeZones." & fPar(ZoneField) & ";"

            Dim convconn As New MyDBConnection
            Dim MyCommand = convconn.Connection.CreateCommand()

            MyCommand.CommandText = sql_str
            Dim reader = MyCommand.ExecuteReader()
            Do While reader.Read
                HelpMessage("Processing Borehole : " & reader(0) & " Composite : " & reader(1))

                ' Loads the zone's composite fractions into Washdata and sets WashFractionCount to
                ' their number. The product rows then follow at WashFractionCount + 1 to + 3.
                ReadCompositeFractionsIntoArray(Project, reader.Item(0), reader.Item(1), ZoneField)
                ' Product 1 goes in row WashFractionCount + 1. An unmatched spec field name gives
                ' column 0.
                InterpolateWash(14, WashFractionCount, GetWashColumnNumber(Spec1Field), Spec1Value, 1)
                ' Product 1 is inserted as a new WashProducts row. Products 2 and 3 later update
                ' that same row, so this must run first.
                WriteWashResults("WashProducts", WashFractionCount, 1)
                ' Subtracts product 1 from every fraction row. What is left is written as the
                ' primary sinks.
                RemoveWashProduct(1)
                WriteWashDataArrayToTable("PrimaryWashSinks")
                ' Spec2Value is compared with an empty string, so a blank second spec skips
                ' product 2.
                If Spec2Value <> "" Then
                    InterpolateWash(14, WashFractionCount, GetWashColumnNumber(Spec2Field), Spec2Value, 2)
                    ' RemoveWashProduct only changes rows 1 to WashFractionCount, so writing the
                    ' product row after it gives the same values.
                    RemoveWashProduct(2)
                    WriteWashResults("WashProducts", WashFractionCount, 2)
                End If
                ' Product 3 is taken at a wash value of 100. When all remaining wash values are
                ' below 100, the fallback copies the last fraction row and sets its wash cell to
                ' 100.
                InterpolateWash(14, WashFractionCount, GetWashColumnNumber(WashField), 100, 3)
                WriteWashResults("WashProducts", WashFractionCount, 3)
                ' Whatever remains after the products are removed is written as discard.
                WriteWashDataArrayToTable("Discard")
            Loop
            convconn.Dispose()
            HelpMessage("Done." & vbCr & vbCr)
            HelpMessage("Wash results in Table : WashResults")
            HelpMessage("Primary wash sinks in table : PrimaryWashSinks")
            HelpMessage("Secondary wash sinks in table : Discard")

        Catch ex As Exception
            FormatError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Inserts every fraction row 1 to WashFractionCount into the table. Only non-null cells are
    ''' included, each formatted with its WashFieldFormat and passed through NumberString. Rows
    ''' whose yield RemoveWashProduct set to 0 are still written.
    ''' </summary>
    Private Sub WriteWashDataArrayToTable(tablename As String)
        Dim SQl_str As String, fldname As Integer, rw As Integer

        Try

            GetFieldNamesArray()
            For rw = 1 To WashFractionCount
                SQl_str = "INSERT INTO " & fPar(tablename) & " ("
                Dim strAppendValues As String = " VALUES ("
                For fldname = 0 To 14
                    ' Null cells are left out of both lists, so their columns keep the table's
                    ' default.
                    If NullSafeString(Washdata(rw, fldname), "Null") <> "Null" Then
                        SQl_str = SQl_str & fPar(FieldNamesArray(fldname)) & ","
                        strAppendValues = strAppendValues & NumberString(Format((Washdata(rw, fldname)), WashFieldFormat(fldname))) & ","

                    End If

                Next
                ' Trims the trailing commas from both lists and joins them into one INSERT.
                SQl_str = Left(SQl_str, Len(SQl_str) - 1) & ")" & Left(strAppendValues, Len(strAppendValues) - 1) & ");"
                ExecuteSQL(SQl_str, True)
            Next

        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Subtracts product ProductNumber from each fraction row so the rows hold only what remains.
    ''' Rows with no more yield than the product get yield 0. Other rows get the product's
    ''' yield-weighted analyses removed and the product yield deducted.
    ''' </summary>
    Private Sub RemoveWashProduct(ProductNumber As Integer)
        Dim FracNum As Long, ColNum As Long, newval As Double
        Try
            For FracNum = 1 To WashFractionCount
                ' Here the analysis columns of the row are left unchanged and only the yield
                ' becomes 0.
                If Washdata(FracNum, 7) <= Washdata(WashFractionCount + ProductNumber, 7) Then
                    Washdata(FracNum, 7) = 0
                Else
                    For ColNum = 8 To 14
                        If NullSafeString(Washdata(FracNum, ColNum), "Null") <> "Null" And NullSafeString(Washdata(WashFractionCount + ProductNumber, ColNum), "Null") <> "Null" Then

                            ' For a row with yield 70 and ash 14.29 against a product with yield
                            ' 50 and ash 12: 70 × 14.29 − 50 × 12 ≈ 400, divided by 70 − 50 = 20,
                            ' gives ash 20. A null on either side leaves that cell unchanged.
                            newval = (Washdata(FracNum, 7) * Washdata(FracNum, ColNum)) - (Washdata(WashFractionCount + ProductNumber, 7) * Washdata(WashFractionCount + ProductNumber, ColNum))
                            If Washdata(FracNum, 7) > 0 Then Washdata(FracNum, ColNum) = newval / (Washdata(FracNum, 7) - Washdata(WashFractionCount + ProductNumber, 7))
                        End If
                    Next
                    ' The yield is reduced only after every analysis column has used the old
                    ' yield.
                    Washdata(FracNum, 7) = Washdata(FracNum, 7) - Washdata(WashFractionCount + ProductNumber, 7)
                End If
            Next

        Catch ex As Exception
            FormatError(ex, "Error calulating sinks")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the product row FracNum+ProductNumber to TableName. Product 1 inserts a new row with
    ''' unprefixed identity columns and "1_" wash and analysis columns. Later products update the
    ''' row with the same project, borehole and sample using their own prefix. Cells that are null
    ''' or read "-99" are skipped.
    ''' </summary>
    Public Sub WriteWashResults(TableName As String, FracNum As Integer, ProductNumber As Integer)
        Dim SQl_str As String
        Try
            Dim strAppendValues As String
            Dim fldname As Integer
            Dim prefix As String = ProductNumber.ToString() & "_"
            If ProductNumber = 1 Then
                SQl_str = "INSERT INTO " & fPar(TableName) & " ("
                strAppendValues = " VALUES ("
                For fldname = 0 To 14
                    ' ToString of the stored -99 gives "-99", so this test catches the
                    ' interpolation marker whatever numeric type it holds.
                    If NullSafeString(Washdata(FracNum + ProductNumber, fldname), "Null") <> "Null" AndAlso Washdata(FracNum + ProductNumber, fldname).ToString <> "-99" Then

                        ' Columns 0 to 5 use their plain names; wash and analysis columns get the
                        ' product prefix to match CreateWashResultsTable.
                        If fldname > 5 Then SQl_str = SQl_str & prefix & FieldNamesArray(fldname) & "," Else SQl_str = SQl_str & FieldNamesArray(fldname) & ","
                        strAppendValues = strAppendValues & NumberString(Format((Washdata(FracNum + ProductNumber, fldname)), WashFieldFormat(fldname))) & ","
                    End If
                Next
                SQl_str = Left(SQl_str, Len(SQl_str) - 1) & ") " & Left(strAppendValues, Len(strAppendValues) - 1) & "); "
            End If
            ' The UPDATE only finds a row if product 1 has already been inserted for the same
            ' project, borehole and sample.
            If ProductNumber > 1 Then
                SQl_str = "UPDATE " & fPar(TableName) & " SET "
                For fldname = 6 To 14
                    If NullSafeString(Washdata(FracNum + ProductNumber, fldname), "Null") <> "Null" Then
                        If Washdata(FracNum + ProductNumber, fldname).ToString <> "-99" Then
                            SQl_str = SQl_str & fPar(TableName) & "." & fPar(prefix & FieldNamesArray(fldname)) & " = " & Format(Washdata(FracNum + ProductNumber, fldname), WashFieldFormat(fldname)) & ","
                        End If
                    End If
                Next
                ' The trailing comma of the SET list is removed before the WHERE clause built from
                ' columns 0 to 2 of the product row.
                SQl_str = Left(SQl_str, Len(SQl_str) - 1) & " WHERE (" & fPar(TableName) & "." & fPar(ProjectFieldName) & "=" & NumberString(Washdata(FracNum + ProductNumber, 0)) & " AND " & fPar(TableName) & "." & fPar(BoreholeFieldName) & "=" & NumberString(Washdata(FracNum + ProductNumber, 1)) & " AND " & fPar(TableName) & "." & fPar(SampleNumberFieldName) & "=" & NumberString(Washdata(FracNum + ProductNumber, 2)) & ");"
                Debug.Print(SQl_str)
            End If
            ExecuteSQL(SQl_str, True)
        Catch ex As Exception

            ' On any error only a warning is shown, and the row for this product is not written.
            HelpMessage("WARNING : Error Calculating Wash Results For " & Washdata(1, 0) & " : " & Washdata(1, 1) & " : " & Washdata(1, 2))

        End Try
    End Sub

    ''' <summary>
    ''' Clears Washdata and loads one row per composite fraction with yield above 0 for the borehole
    ''' and zone. The selected columns follow the Washdata layout, so reader column c lands in
    ''' Washdata column c.
    ''' </summary>
    Public Sub ReadCompositeFractionsIntoArray(project As String, borehole As String, compcode As String, compfield As String)
        Dim sql_str As String
        Try

            sql_str = "SELECT " & fPar(CompositeFractionsTable) & "." & fPar(ProjectFieldName) & ", " & fPar(CompositeFractionsTable) & "." & fPar(BoreholeFieldName) & ", " & fPar(CompositeFractionsTable) & "." & fPar(compfield) & ", " & fPar(CompositeFractionsTable) & "." & fPar(DepthFromFieldName) & ", " & fPar(CompositeFractionsTable) & "." & fPar(DepthToFieldName) & ", " & fPar(CompositeFractionsTable) & "." & fPar(RawRDField) & ", " & fPar(CompositeFractionsTable) & "." & fPar(WashField) & ", " & fPar(CompositeFractionsTable) & "." & fPar(YieldField) & ", " & fPar(CompositeFractionsTable) & "." & fPar(MoistureField) & ", " & fPar(CompositeFractionsTable) & "." & fPar(AshField) & ", " & fPar(CompositeFractionsTable) & "." & fPar(VolatilesField) & ", " & fPar(CompositeFractionsTable) & "." & fPar(FCField) & ", " & fPar(CompositeFractionsTable) & "." & fPar(SulphurField) & ", " & fPar(CompositeFractionsTable) & "." & fPar(CVField) & ", " & fPar(CompositeFractionsTable) & "." & fPar(PhosphorusField) & " "
            ' Fractions with zero or negative yield are not loaded, so they never count towards
            ' WashFractionCount.
            sql_str = sql_str & " FROM " & fPar(CompositeFractionsTable) & " WHERE (((" & fPar(CompositeFractionsTable) & "." & fPar(ProjectFieldName) & ")='" & SqlText(project) & "') AND ((" & fPar(CompositeFractionsTable) & "." & fPar(BoreholeFieldName) & ")='" & SqlText(borehole) & "') AND ((" & fPar(CompositeFractionsTable) & "." & fPar(compfield) & ")='" & SqlText(compcode) & "')) AND " & fPar(CompositeFractionsTable) & "." & fPar(YieldField) & " > 0;  "
            EmptyWashDataArray()
            Dim Col As Integer
            Dim convconn As New MyDBConnection
            Dim MyCommand = convconn.Connection.CreateCommand()
            MyCommand.CommandText = sql_str
            Dim Dta = MyCommand.ExecuteReader()
            Do While Dta.Read()

                WashFractionCount = WashFractionCount + 1
                For Col = 0 To 14
                    ' Rows are appended from 1, leaving the rows after the last fraction free for
                    ' products.
                    Washdata(WashFractionCount, Col) = Dta.Item(Col)
                Next
            Loop
            convconn.Dispose()
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Loads one sample's analysis rows with yield above 0 into Washdata. The analysis table has no
    ''' depths or raw RD, so constants 0, 1 and 1 fill columns 3 to 5. This keeps the fifteen-column
    ''' layout.
    ''' </summary>
    Public Sub ReadSampleFractionsIntoArray(project As String, borehole As String, sampcode As String)
        Dim sql_str As String, sql_str1 As String, Col As Integer
        Try
            ' The constant columns are aliased to the depth and raw RD field names so reader
            ' columns match the Washdata layout.
            sql_str = "SELECT " & fPar(AnalysisTable) & "." & fPar(ProjectFieldName) & ", " & fPar(AnalysisTable) & "." & fPar(BoreholeFieldName) & ", " & fPar(AnalysisTable) & "." & fPar(SampleNumberFieldName) & ", 0 AS " & fPar(DepthFromFieldName) & ", 1 as " & fPar(DepthToFieldName) & ", 1 as " & fPar(RawRDField) & ", " & fPar(AnalysisTable) & "." & fPar(WashField) & ", " & fPar(AnalysisTable) & "." & fPar(YieldField) & ", " & fPar(AnalysisTable) & "." & fPar(MoistureField) & ", " & fPar(AnalysisTable) & "." & fPar(AshField) & ", " & fPar(AnalysisTable) & "." & fPar(VolatilesField) & ", " & fPar(AnalysisTable) & "." & fPar(FCField) & ", " & fPar(AnalysisTable) & "." & fPar(SulphurField) & ", " & fPar(AnalysisTable) & "." & fPar(CVField) & ", " & fPar(AnalysisTable) & "." & fPar(PhosphorusField) & " "
            sql_str = sql_str & " FROM " & fPar(AnalysisTable) & " WHERE (((" & fPar(AnalysisTable) & "." & fPar(ProjectFieldName) & ")='" & SqlText(project) & "') AND ((" & fPar(AnalysisTable) & "." & fPar(BoreholeFieldName) & ")='" & SqlText(borehole) & "') AND ((" & fPar(AnalysisTable) & "." & fPar(SampleNumberFieldName) & ")='" & SqlText(sampcode) & "')) AND " & fPar(AnalysisTable) & "." & fPar(YieldField) & " > 0;  "
            EmptyWashDataArray()
            Dim convconn As New MyDBConnection
            Dim MyCommand = convconn.Connection.CreateCommand()
            MyCommand.CommandText = sql_str

            Dim Dta = MyCommand.ExecuteReader()
            Do While Dta.Read()
                sql_str1 = ""
                WashFractionCount = WashFractionCount + 1
                For Col = 0 To 14
                    Washdata(WashFractionCount, Col) = Dta.Item(Col)
                    sql_str1 = sql_str1 & FieldNamesArray(Col) & ":" & Dta.Item(Col) & ","

                Next
            Loop
            convconn.Dispose()
        Catch ex As Exception
            FormatError(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Same as ReadSampleFractionsIntoArray but reads NormalisedFractions, again with constants 0,
    ''' 1 and 1 in columns 3 to 5.
    ''' </summary>
    Public Sub ReadNormalisedFractionsIntoArray(project As String, borehole As String, sampcode As String)
        Dim sql_str As String, sql_str1 As String, Col As Integer
        Try
            sql_str = "SELECT " & fPar("NormalisedFractions") & "." & fPar(ProjectFieldName) & ", " & fPar("NormalisedFractions") & "." & fPar(BoreholeFieldName) & ", " & fPar("NormalisedFractions") & "." & fPar(SampleNumberFieldName) & ", 0 AS " & fPar(DepthFromFieldName) & ", 1 as " & fPar(DepthToFieldName) & ", 1 as " & fPar(RawRDField) & ", " & fPar("NormalisedFractions") & "." & fPar(WashField) & ", " & fPar("NormalisedFractions") & "." & fPar(YieldField) & ", " & fPar("NormalisedFractions") & "." & fPar(MoistureField) & ", " & fPar("NormalisedFractions") & "." & fPar(AshField) & ", " & fPar("NormalisedFractions") & "." & fPar(VolatilesField) & ", " & fPar("NormalisedFractions") & "." & fPar(FCField) & ", " & fPar("NormalisedFractions") & "." & fPar(SulphurField) & ", " & fPar("NormalisedFractions") & "." & fPar(CVField) & ", " & fPar("NormalisedFractions") & "." & fPar(PhosphorusField) & " "
            sql_str = sql_str & " FROM " & fPar("NormalisedFractions") & " WHERE (((" & fPar("NormalisedFractions") & "." & fPar(ProjectFieldName) & ")='" & SqlText(project) & "') AND ((" & fPar("NormalisedFractions") & "." & fPar(BoreholeFieldName) & ")='" & SqlText(borehole) & "') AND ((" & fPar("NormalisedFractions") & "." & fPar(SampleNumberFieldName) & ")='" & SqlText(sampcode) & "')) AND " & fPar("NormalisedFractions") & "." & fPar(YieldField) & " > 0;  "
            EmptyWashDataArray()
            Dim convconn As New MyDBConnection
            Dim MyCommand = convconn.Connection.CreateCommand()
            MyCommand.CommandText = sql_str

            Dim Dta = MyCommand.ExecuteReader()
            Do While Dta.Read()
                sql_str1 = ""
                WashFractionCount = WashFractionCount + 1
                For Col = 0 To 14
                    Washdata(WashFractionCount, Col) = Dta.Item(Col)
                    sql_str1 = sql_str1 & FieldNamesArray(Col) & ":" & Dta.Item(Col) & ","

                Next
            Loop
            convconn.Dispose()
        Catch ex As Exception
            FormatError(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Applies the running-total cumulation of NormaliseFractions to Washdata rows 1 to
    ''' WashFractionCount when CumulateFractional is "Fractional", working on Washdata directly.
    ''' With yields 40 and 30 and ash 10 and 20, row 2 becomes yield 70 and ash ≈ 14.29.
    ''' </summary>
    Public Sub CumulateFractionsArray(InArray As Object)
        If CumulateFractional = "Fractional" Then
            Dim Totals(14) As Double, row1, Col1 As Integer, Col As Integer
            For row1 = 0 To 14
                Totals(row1) = 0
            Next
            YieldColumn = 7
            Dim sql_str2 As String
            For Col1 = 1 To WashFractionCount
                Totals(YieldColumn) = Totals(YieldColumn) + Washdata(Col1, YieldColumn)
                sql_str2 = ""
                For Col = 8 To 14
                    If NullSafeString(Washdata(Col1, Col), "Null") <> "Null" Then
                        Totals(Col) = Totals(Col) + (Washdata(Col1, Col) * Washdata(Col1, YieldColumn))
                        sql_str2 = sql_str2 & Washdata(Col1, Col).ToString & "(" & Totals(Col) & "):"
                        If Totals(YieldColumn) > 0 Then
                            Washdata(Col1, Col) = Totals(Col) / Totals(YieldColumn)
                            sql_str2 = sql_str2 & FieldNamesArray(Col) & ":" & Washdata(Col1, Col) & "-"
                        End If
                    End If
                Next
                Washdata(Col1, YieldColumn) = Totals(YieldColumn)
            Next

        End If
    End Sub


End Module
