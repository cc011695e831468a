' Builds the tables of a coal-wash drilling database and runs small reports and lookups against
' it, using the connection settings, field-name and table-name globals shared by the rest of the
' module. Each database routine opens its own MyDBConnection, builds SQL text by joining names
' through fPar and values with single quotes doubled, then reads with late-bound command and
' reader objects, which Option Strict Off allows. CreateCoalWashDatabase has to set up the target
' (a new MDB file or CurrentConnectionString) before it creates any tables. Failures go to
' FormatError and come back as an empty string, False, Nothing or -1 rather than being thrown.
Option Strict Off
Option Explicit On

Imports devDept.Geometry
Imports system.Math
Imports devDept.Eyeshot.Entities
Imports Syncfusion.Licensing
Imports System.Data.Common
Partial Module DatabaseFunctions

    ''' <summary>
    ''' Writes a CSV with one row per borehole and, for each borehole data table, the number of rows
    ''' that table holds for that project and borehole, then returns the report's file name. It
    ''' returns an empty string on any outer failure.
    ''' </summary>
    Public Function SummariseDataEntries(ByVal projectname As String) As String

        Dim sw As System.IO.StreamWriter = Nothing
        Try

            Dim ReportFile As String = ""
            ' "*" reports every project and names the file after CurrentDBDefName. The path is
            ' relative, so it lands in the process's current directory, and False overwrites any
            ' existing report.
            If projectname = "*" Then
                ReportFile = CurrentDBDefName & " Validation.csv"
                sw = New System.IO.StreamWriter(ReportFile, False)
            Else
                ReportFile = projectname & " Validation.csv"
                sw = New System.IO.StreamWriter(ReportFile, False)
            End If

            Dim BoreholeTbl As DataTable
            Dim sql As String
            If projectname = "*" Then
                ' When all projects are included, rows are ordered by project and then borehole,
                ' so the rows of each project stay together in the CSV.
                sql = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " FROM " & fPar(BoreholeTableName) & " " & " ORDER BY " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ";"
            Else
                ' Doubling single quotes keeps a project name such as O'Neil from ending the SQL
                ' string early.
                sql = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = '" & Replace(projectname, "'", "''") & "' ORDER BY " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ";"
            End If
            Dim ProjectStatus As New ProjectStatus
            Dim mydb As New MyDBConnection
            ' A second connection runs the per-table counts, because the outer reader on mydb
            ' stays open for the whole loop.
            Dim mydbBH As New MyDBConnection
            Using mydb.Connection
                Dim cmd As Object = mydb.Connection.CreateCommand
                cmd.CommandText = sql
                Dim MyRdr As Object = cmd.ExecuteReader()
                Dim BoreholeCount As Long = 0

                ' Column 2 of each schema row is used as the table name. The header and every data
                ' row apply the same IsBoreholeDataTable filter in the same order, which keeps the
                ' count columns lined up under their headings.
                BoreholeTbl = CurrentDatabaseTablesSchema
                Dim headerstr As String = ProjectFieldName & "," & BoreholeFieldName & ","
                For Each row As DataRow In BoreholeTbl.Rows
                    If IsBoreholeDataTable(row(2)) Then
                        headerstr &= row(2) & ","
                    End If
                Next
                sw.WriteLine(headerstr)


                While MyRdr.Read
                    BoreholeCount += 1
                    ' The array grows by one for each borehole before it is filled, so index 0 is
                    ' never used. For example, the first borehole goes in slot 1 of a two-element
                    ' array.
                    ReDim Preserve ProjectStatus.BHStatus(BoreholeCount)
                    ProjectStatus.BHStatus(BoreholeCount) = New BoreholeDataStatus()
                    ProjectStatus.BHStatus(BoreholeCount).BoreholeName = MyRdr(0)
                    HelpMessage("Processing Borehole : " & MyRdr(0) & ":" & MyRdr(1))
                    Dim boreholerowstr As String = MyRdr(0) & "," & MyRdr(1) & ","

                    For Each row As DataRow In BoreholeTbl.Rows
                        If IsBoreholeDataTable(row(2)) Then
                            Dim TblPointCount As Long = 0
                            ' Start search for borehole 
                            Try
                                ' Appending "" to each reader value turns a database null into an
                                ' empty string before the quotes are escaped.
                                sql = "SELECT " & fPar(row(2)) & "." & fPar(BoreholeFieldName) & " FROM " & fPar(row(2)) & " WHERE " & fPar(row(2)) & "." & fPar(ProjectFieldName) & " = '" & _
                                    Replace(MyRdr(0) & "", "'", "''") & "' AND " & fPar(row(2)) & "." & fPar(BoreholeFieldName) & " = '" & Replace(MyRdr(1) & "", "'", "''") & "';"
                                Debug.Print(sql)


                                Dim cmdBH = mydbBH.Connection.CreateCommand
                                cmdBH.CommandText = sql
                                Dim RdrBH = cmdBH.ExecuteReader()
                                ' Rows are counted by reading them one by one rather than with
                                ' COUNT, so the total equals the number of rows the reader
                                ' returns.
                                While RdrBH.Read
                                    TblPointCount += 1
                                End While
                                ' A zero count gives an empty cell rather than "0". For example, 3
                                ' matching rows add "3," and none add ",".
                                If TblPointCount > 0 Then
                                    boreholerowstr &= TblPointCount & ","
                                Else
                                    boreholerowstr &= ","
                                End If
                                RdrBH.Close()
                                cmdBH.Dispose()
                            Catch ex As Exception
                                ' A failed query still adds a separator, so the columns after it
                                ' keep their positions; an empty cell can therefore mean either no
                                ' rows or an error.
                                boreholerowstr &= ","
                            End Try
                        End If
                    Next
                    sw.WriteLine(boreholerowstr)
                End While
                MyRdr.Close()
                cmd.Dispose()
                ' The inner connection is disposed by hand, while mydb is released when the Using
                ' block ends.
                mydbBH.Dispose()
            End Using
            sw.Close()
            SummariseDataEntries = ReportFile
            HelpMessage("Results in file : " & ReportFile)
        Catch ex As Exception
            ' Closing the writer here releases the partly written report file before the error is
            ' reported.
            If sw IsNot Nothing Then sw.Close()
            FormatError(ex, "", False, 0)
            SummariseDataEntries = ""
        End Try
    End Function


    ''' <summary>
    ''' When CreateAccessDB is True the argument is taken as a file name and a new empty MDB is
    ''' created. Otherwise it becomes CurrentConnectionString, and every table below is created
    ''' through that connection.
    ''' </summary>
    Public Sub CreateCoalWashDatabase(ByVal DBFileNameOrDSN As String, ByVal CreateAccessDB As Boolean)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If CreateAccessDB Then
            CreateEmptyMDB(DBFileNameOrDSN)
        Else
            CurrentConnectionString = DBFileNameOrDSN
        End If
        ' Tables are created in a fixed sequence; the Geology, Stratigraphy and samples tables
        ' start from CreateIntervalTable and then get their own attribute columns through
        ' AddField.
        CreateCollarTable()
        CreateStandardsTable(True)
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
        CreateIntervalTable("Geology")
        AddField("Geology", "RockType", "varchar", True, True, False)
        AddField("Geology", "Qualifier", "varchar", True, True, False)
        AddField("Geology", "Qualifier2", "varchar", True, True, False)
        AddField("Geology", "Qualifier3", "varchar", True, True, False)
        AddField("Geology", "Weathering", "varchar", True, True, False)
        AddField("Geology", "Texture", "varchar", True, True, False)
        AddField("Geology", "ContactType", "varchar", True, True, False)
        AddField("Geology", "Texture", "varchar", True, True, False)
        AddField("Geology", "SedimentaryStructure", "varchar", True, True, False)
        AddField("Geology", "CoreBeddingAngle", "DOUBLE", True, True, False)
        AddField("Geology", "GrainSize", "varchar", True, True, False)
        AddField("Geology", "Alteration", "varchar", True, True, False)
        AddField("Geology", "AlterationIntensity", "varchar", True, True, False)
        AddField("Geology", "AccessoryMinerals", "varchar", True, True, False)
        AddField("Geology", "Comments", "varchar", True, True, False)

        CreateStructureTable("Structure")
        CreateIntervalTable("Stratigraphy")
        AddField("Stratigraphy", "RegionalStratigraphy", "varchar", True, True, False)
        AddField("Stratigraphy", "LocalStratigraphy", "varchar", True, True, False)
        AddField("Stratigraphy", "LocalSubStratigraphy", "varchar", True, True, False)

        AddField("Stratigraphy", "Comments", "varchar", True, True, False)

        ' The samples table carries the sample number, seam and raw RD value that the fraction
        ' tables further down also hold.
        CreateIntervalTable(SamplesTable)
        AddField(SamplesTable, SampleNumberFieldName, "varchar", True, True, False)
        AddField(SamplesTable, SeamField, "varchar", True, True, False)
        AddField(SamplesTable, RawRDField, "DOUBLE", True, True, False)
        CreateIndex(SamplesTable, SampleNumberFieldName, True)
        CreateAnalysisTable()
        CreateWashDefaultsTable()
        ' The cursor is set back only on this normal exit path.
        System.Windows.Forms.Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Creates a table of wash fractions keyed by project, borehole, zone value and wash value, so
    ''' one zone can hold one row per wash. It returns True unless an exception occurs.
    ''' </summary>
    Public Function CreateCompositeFractionsTable(ByVal TableName As String, ByVal Zonefield As String) As Boolean

        Try
            ' The result is set to True first, so falling off the end reports success and only the
            ' Catch returns False.
            CreateCompositeFractionsTable = True
            CreateGenericTable(TableName)
            AddField(TableName, DepthFromFieldName, "DOUBLE", True, True, False)
            AddField(TableName, DepthToFieldName, "DOUBLE", True, True, False)
            AddField(TableName, RawRDField, "DOUBLE", True, True, False)
            AddField(TableName, SampleNumberFieldName, "VARCHAR", True, True, False)
            AddField(TableName, WashField, "DOUBLE", True, True, False)
            AddField(TableName, YieldField, "DOUBLE", True, True, False)
            AddField(TableName, MoistureField, "DOUBLE", True, True, False)
            AddField(TableName, AshField, "DOUBLE", True, True, False)
            AddField(TableName, VolatilesField, "DOUBLE", True, True, False)
            AddField(TableName, FCField, "DOUBLE", True, True, False)
            AddField(TableName, SulphurField, "DOUBLE", True, True, False)
            AddField(TableName, CVField, "DOUBLE", True, True, False)
            AddField(TableName, PhosphorusField, "DOUBLE", True, True, False)
            CreateIndex(TableName, ProjectFieldName, True)
            CreateIndex(TableName, BoreholeFieldName, True)
            CreateIndex(TableName, SampleNumberFieldName, True)
            CreateIndex(TableName, WashField, True)
            ' The zone column is added after the indexes but before the primary key, which the
            ' ALTER TABLE below needs to exist.
            AddField(TableName, Zonefield, "VARCHAR", True, True, False)
            ' The table name goes into the statement unquoted, including the constraint name PK
            ' plus the table name, so it must be a plain identifier.
            Dim sql As String = "ALTER TABLE " & TableName & " ADD CONSTRAINT PK" & TableName & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(Zonefield) & "," & fPar(WashField) & ")"
            ExecuteSQL(sql, True, False, Nothing, Nothing)

        Catch ex As Exception
            FormatError(ex, "", False, 0)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same layout as the composite table but without a zone column: the key is project, borehole,
    ''' sample number and wash, so each sample can have one row per wash value.
    ''' </summary>
    Public Function CreateNormalisedFractionsTable(ByVal TableName As String) As Boolean

        Try
            CreateNormalisedFractionsTable = True
            CreateGenericTable(TableName)
            AddField(TableName, DepthFromFieldName, "DOUBLE", True, True, False)
            AddField(TableName, DepthToFieldName, "DOUBLE", True, True, False)
            AddField(TableName, RawRDField, "DOUBLE", True, True, False)
            AddField(TableName, SampleNumberFieldName, "VARCHAR", True, True, False)
            AddField(TableName, WashField, "DOUBLE", True, True, False)
            AddField(TableName, YieldField, "DOUBLE", True, True, False)
            AddField(TableName, MoistureField, "DOUBLE", True, True, False)
            AddField(TableName, AshField, "DOUBLE", True, True, False)
            AddField(TableName, VolatilesField, "DOUBLE", True, True, False)
            AddField(TableName, FCField, "DOUBLE", True, True, False)
            AddField(TableName, SulphurField, "DOUBLE", True, True, False)
            AddField(TableName, CVField, "DOUBLE", True, True, False)
            AddField(TableName, PhosphorusField, "DOUBLE", True, True, False)
            CreateIndex(TableName, ProjectFieldName, True)
            CreateIndex(TableName, BoreholeFieldName, True)
            CreateIndex(TableName, SampleNumberFieldName, True)
            CreateIndex(TableName, WashField, True)
            Dim sql As String = "ALTER TABLE " & TableName & " ADD CONSTRAINT PK" & TableName & " PRIMARY KEY (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(SampleNumberFieldName) & "," & fPar(WashField) & ")"
            ExecuteSQL(sql, True, False, Nothing, Nothing)

        Catch ex As Exception
            FormatError(ex, "", False, 0)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Counts a project's boreholes and adds up their maximum depths into a one-line summary; it
    ''' returns an empty string if the query fails.
    ''' </summary>
    Public Function SummariseProjectDrillingData(ByVal ProjectName As String) As String


        SummariseProjectDrillingData = ""
        Dim BoreholeCount As Integer
        Dim TotalMeterage As Double

        Try
            Dim sql As String = "SELECT " & fPar(BoreholeTableName) & "." & fPar(MaxDepthFieldName) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = " & "'" & Replace(ProjectName, "'", "''") & "'" & " ORDER BY " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ";"
            Dim mydb As New MyDBConnection
            Using mydb.Connection
                Dim cmd = mydb.Connection.CreateCommand
                cmd.CommandText = sql
                Dim RsCoords = cmd.ExecuteReader()
                Do While RsCoords.Read
                    BoreholeCount = BoreholeCount + 1
                    ' A null or non-numeric depth becomes 0 through Val, so that borehole is still
                    ' counted but adds no meterage.
                    TotalMeterage = TotalMeterage + Val(NullSafeString(RsCoords(0), ""))
                Loop
            End Using
            ' Int truncates to two decimals rather than rounding. For example, 123.456 becomes
            ' 12345.6, then 12345, then 123.45.
            Return (ProjectName & " contains " & BoreholeCount & " boreholes with a total meterage of " & Int(TotalMeterage * 100) / 100 & "m.")
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

    End Function

    ''' <summary>
    ''' Removes every row of the table that belongs to the project, whatever its borehole.
    ''' </summary>
    Public Sub DeleteProjectFromtable(ByVal Projectname As String, ByVal TableName As String)
        ' "DELETE * FROM" is Access syntax. SQL Server and MySQL get "DELETE FROM table WHERE" instead.
        Dim sql As String = "DELETE * FROM " & fPar(TableName) & " WHERE " & fPar(TableName) & "." & fPar(ProjectFieldName) & " = '" & _
            Replace(Projectname, "'", "''") & "';"
        ' Any database type other than these two keeps the Access form.
        If CurrentDBType = "SQL Server" Or CurrentDBType = "MySQL" Then
            sql = "DELETE FROM " & fPar(TableName) & " WHERE " & fPar(TableName) & "." & fPar(ProjectFieldName) & " = '" & _
            Replace(Projectname, "'", "''") & "';"
        End If
        ExecuteSQL(sql, True, False, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Returns the maximum depth recorded for one borehole. A null depth gives 0; a missing
    ''' borehole, or any failure, gives -1.
    ''' </summary>
    Public Function ReturnEOH(ByVal Project As String, ByVal Borehole As String) As Double
        Try
            Dim sql As String = "SELECT " & fPar(MaxDepthFieldName) & " from " & fPar(BoreholeTableName) & _
                                " WHERE " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " ='" & Replace(Borehole, "'", "''") & "' AND " & _
                                 fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " ='" & Replace(Project, "'", "''") & "';"
            Dim mydb As New MyDBConnection
            Using mydb.Connection
                Dim cmd As Object = mydb.Connection.CreateCommand
                cmd.CommandText = sql
                Dim myrdr As Object = cmd.ExecuteReader()
                ' If no row matches, Read returns False and reading column 0 then throws, which
                ' the Catch turns into -1.
                myrdr.Read()
                ' The string is converted to Double implicitly under Option Strict Off, so a
                ' non-numeric value also ends in the Catch.
                ReturnEOH = NullSafeString(myrdr(0), "0")
            End Using
        Catch ex As Exception
            ReturnEOH = -1
        End Try
    End Function
    ''' <summary>
    ''' Reads a binary column for a project and borehole, returning Nothing when there is no row or
    ''' the read fails.
    ''' </summary>
    Public Function ExtractObjectFromDB(ByVal ObjectTablename As String, ByVal ObjectFieldName As String, ByVal Project As String, ByVal Borehole As String, ByVal depthfrom As Double) As Byte()
        Dim sql As String
        Dim bin As Byte() = Nothing
        Try
            sql = "SELECT " & fPar(ObjectFieldName) & " FROM " & fPar(ObjectTablename) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "' AND " & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "' "
            ' A negative depthfrom leaves out the depth filter, so every row of the borehole
            ' matches.
            If depthfrom >= 0 Then
                ' The depth is matched with =, so only a stored value exactly equal to depthfrom
                ' is found.
                sql = sql & " AND " & fPar(DepthFromFieldName) & " = " & InvariantText(depthfrom) & " "
            End If
            Debug.Print(sql)
            Dim mydb As New MyDBConnection
            Using mydb.Connection
                Dim cmd As Object = mydb.Connection.CreateCommand
                cmd.CommandText = sql
                Dim myrdr = cmd.ExecuteReader()
                ' When several rows match, each one overwrites bin, so the last row read is
                ' returned. For example, a depthfrom of -1 on a borehole with three rows returns
                ' the third.
                While myrdr.Read()
                    ' A null value cannot be cast to Byte(), so it raises an exception that leads
                    ' to the Nothing result.
                    bin = myrdr(0)
                End While
                myrdr.Close()
                cmd.Dispose()
            End Using
            Return bin
        Catch ex As Exception
            ExtractObjectFromDB = Nothing
            FormatError(ex, "", False, 0)
        End Try
    End Function


End Module
