' Creates the database file and its tables, and runs SQL statements against whichever engine
' Globals.CurrentDBType names. ExecuteSQL opens a fresh Globals.MyDBConnection for each statement,
' while ExecuteSQLOnConnection uses a connection the caller owns. Both pick the MySQL, SqlClient
' or ODBC command class and bind optional byte arrays through a parallel list of names. The Create
' functions build each table in steps: base table, key columns, a PRIMARY KEY added by ALTER
' TABLE, indexes through CreateIndex, then the other columns and AddTrackingFields. ExecuteSQL
' reports a failure by returning False rather than throwing, so a failed step does not stop the
' steps after it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADOX
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports devDept.Eyeshot

Imports MySql.Data.MySqlClient

Partial Module DatabaseFunctions
   
    ''' <summary>
    ''' Runs one non-query statement on the caller's connection x and leaves that connection open
    ''' for later calls. It returns True on success and False if any step throws. ByteStreams(i) is
    ''' bound under Parameternames(i), so the name list must be at least as long as the byte list;
    ''' otherwise the index error is caught and the call returns False. An empty SQLStr returns
    ''' False without touching the connection.
    ''' </summary>
    Public Function ExecuteSQLOnConnection(ByVal x As Globals.MyDBConnection, ByVal SQLStr As String, ByVal ReportErrors As Boolean, ByVal ReportSuccess As Boolean, Optional ByVal ByteStreams As List(Of Byte()) = Nothing, Optional ByVal Parameternames As List(Of String) = Nothing) As Boolean
        Try
            If SQLStr = "" Then
                Exit Function
            End If

            ' Set before the Select so that every path finishing without an exception returns
            ' True. This includes a CurrentDBType that matches no Case, where nothing is executed.
            ExecuteSQLOnConnection = True

            ' The type string must match one of these four labels exactly. MSAccess and ODBC both
            ' go through OdbcCommand, which matches the ODBC driver string that CreateEmptyMDB
            ' stores for Access files.
            Select Case Globals.CurrentDBType
                Case "MySQL"
                    Dim Cmd As New MySqlCommand(SQLStr, x.Connection)
                    Dim i As Integer
                    If Not IsNothing(ByteStreams) Then
                        For i = 0 To ByteStreams.Count - 1
                            ' Each byte array is typed VarBinary and is attached under the name at
                            ' the same index in Parameternames.
                            Cmd.Parameters.Add(Parameternames(i), MySqlDbType.VarBinary).Value = ByteStreams(i)
                        Next
                    End If
                    Cmd.ExecuteNonQuery()
                    Cmd.Dispose()
                Case "SQL Server"
                    ' String.Replace is case-sensitive, so only the exact text Now() is rewritten:
                    ' "SET DateModified = Now()" becomes "SET DateModified = GETDATE()", while
                    ' "now()" is passed on unchanged.
                    Dim SQLStr2 As String = SQLStr.Replace("Now()", "GETDATE()")
                    Dim Cmd As New SqlCommand(SQLStr2, x.Connection)
                    Dim i As Integer
                    If Not IsNothing(ByteStreams) Then
                        For i = 0 To ByteStreams.Count - 1
                            Cmd.Parameters.AddWithValue(Parameternames(i), SqlDbType.VarBinary).Value = ByteStreams(i)
                        Next
                    End If
                    Cmd.ExecuteNonQuery()
                    Cmd.Dispose()
                Case "MSAccess"
                    Dim Cmd As New OdbcCommand(SQLStr, x.Connection)
                    Dim i As Integer
                    If Not IsNothing(ByteStreams) Then
                        For i = 0 To ByteStreams.Count - 1
                            Cmd.Parameters.AddWithValue(Parameternames(i), OdbcType.VarBinary).Value = ByteStreams(i)
                        Next
                    End If
                    ' The wait cursor is shown only while the ODBC command runs.
                    Windows.Forms.Application.UseWaitCursor = True
                    Dim X1 As Object = Cmd.ExecuteNonQuery()
                    Windows.Forms.Application.UseWaitCursor = False
                    Cmd.Dispose()
                Case "ODBC"
                    Dim Cmd As New OdbcCommand(SQLStr, x.Connection)
                    Dim i As Integer
                    If Not IsNothing(ByteStreams) Then
                        For i = 0 To ByteStreams.Count - 1
                            Cmd.Parameters.AddWithValue(Parameternames(i), OdbcType.VarBinary).Value = ByteStreams(i)
                        Next
                    End If
                    Windows.Forms.Application.UseWaitCursor = True
                    Dim X1 As Object = Cmd.ExecuteNonQuery()
                    Windows.Forms.Application.UseWaitCursor = False
                    Cmd.Dispose()
            End Select

            ' Cleared again after the Select, so the cursor is reset on every branch that
            ' completes.
            Windows.Forms.Application.UseWaitCursor = False
            ' The success message shows the original SQLStr, not the SQL Server text with
            ' GETDATE().
            If ReportSuccess = True Then
                GeneralFunctions.HelpMessage("Successfully executed SQL : " & SQLStr)
            End If

        Catch myException As Exception
            ' Any exception ends here with False, for example a missing parameter name. The
            ' message is shown only when ReportErrors is True.
            ExecuteSQLOnConnection = False
            If ReportErrors = True Then
                ErrorHandling.FormatError(myException, " An error occured while trying to execute the SQL statement : " & SQLStr, False, 0)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Uses the same dispatch as ExecuteSQLOnConnection, but opens its own Globals.MyDBConnection
    ''' for this one statement and disposes it at End Using, even when the command throws. Error
    ''' reporting is on and success reporting is off by default. Returns True on success, and False
    ''' on an exception or an empty SQLStr.
    ''' </summary>
    Public Function ExecuteSQL(ByVal SQLStr As String, Optional ByVal ReportErrors As Boolean = True, Optional ByVal ReportSuccess As Boolean = False, Optional ByVal ByteStreams As List(Of Byte()) = Nothing, Optional ByVal Parameternames As List(Of String) = Nothing) As Boolean
        Try
            If SQLStr = "" Then
                Exit Function
            End If

            ' The wait cursor is set before the connection is opened and cleared at the end of the
            ' success path.
            Windows.Forms.Application.UseWaitCursor = True
            ExecuteSQL = True
            ' Writes the raw statement to the debug output, before any Now() rewrite.
            Debug.Print(SQLStr)
            ' The Using block ties the connection's lifetime to this single statement.
            Using cnConverted As New Globals.MyDBConnection
            Select Case Globals.CurrentDBType
                Case "MySQL"
                    Dim Cmd As New MySqlCommand(SQLStr, cnConverted.Connection)
                    Dim i As Integer
                    If Not IsNothing(ByteStreams) Then
                        For i = 0 To ByteStreams.Count - 1
                            Cmd.Parameters.Add(Parameternames(i), MySqlDbType.VarBinary).Value = ByteStreams(i)
                        Next
                    End If
                    Cmd.ExecuteNonQuery()
                    Cmd.Dispose()
                Case "SQL Server"
                    ' Uses the same Now() to GETDATE() rewrite as ExecuteSQLOnConnection, and the
                    ' byte parameters below are bound to the rewritten command.
                    Dim SQLStr2 As String = SQLStr.Replace("Now()", "GETDATE()")
                    Dim Cmd As New SqlCommand(SQLStr2, cnConverted.Connection)

                    Dim i As Integer
                    If Not IsNothing(ByteStreams) Then
                        For i = 0 To ByteStreams.Count - 1
                            Cmd.Parameters.AddWithValue(Parameternames(i), SqlDbType.VarBinary).Value = ByteStreams(i)
                        Next
                    End If

                    Cmd.ExecuteNonQuery()
                    Cmd.Dispose()
                Case "MSAccess"
                    Dim Cmd As New OdbcCommand(SQLStr, cnConverted.Connection)

                    Dim i As Integer
                    If Not IsNothing(ByteStreams) Then
                        For i = 0 To ByteStreams.Count - 1
                            Cmd.Parameters.AddWithValue(Parameternames(i), OdbcType.VarBinary).Value = ByteStreams(i)
                        Next
                    End If
                    Windows.Forms.Application.UseWaitCursor = True
                    Dim X As Object = Cmd.ExecuteNonQuery()
                    Windows.Forms.Application.UseWaitCursor = False

                    Cmd.Dispose()
                Case "ODBC"
                    Dim Cmd As New OdbcCommand(SQLStr, cnConverted.Connection)

                    Dim i As Integer
                    If Not IsNothing(ByteStreams) Then
                        For i = 0 To ByteStreams.Count - 1
                            Cmd.Parameters.AddWithValue(Parameternames(i), OdbcType.VarBinary).Value = ByteStreams(i)
                        Next
                    End If
                    Windows.Forms.Application.UseWaitCursor = True
                    Dim X As Object = Cmd.ExecuteNonQuery()
                    Windows.Forms.Application.UseWaitCursor = False
                    Cmd.Dispose()
            End Select

            End Using
            If ReportSuccess = True Then
                GeneralFunctions.HelpMessage("Successfully executed SQL : " & SQLStr)
            End If
            Windows.Forms.Application.UseWaitCursor = False
        Catch myException As Exception
            ' The text match is exact and case-sensitive. On a match a notice is shown and
            ' GeneralFunctions.Wait is called, but the statement is not retried here and the
            ' function still returns False.
            If myException.Message.Contains("too manny client tasks") Then
                GeneralFunctions.HelpMessage(myException.Message & " Waiting 200ms.......")
                GeneralFunctions.Wait(0)
            End If
            ExecuteSQL = False
            If ReportErrors = True Then
                ErrorHandling.FormatError(myException, " An error occured while trying to execute the SQL statement : " & SQLStr, False, 0)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Creates a new Access file at Path, makes it the current database, and records it in a .DBDef
    ''' settings file that Globals.LoadGlobals then reads back. Returns True unless a step throws;
    ''' in that case the error is always reported and False is returned. Any globals set before the
    ''' failure stay changed.
    ''' </summary>
    Function CreateEmptyMDB(ByVal Path As String) As Boolean
        CreateEmptyMDB = True

        Dim Catalog As New ADOX.Catalog

        Try
            'Create the MDB file
            Catalog.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path & ";Jet OLEDB:Engine Type=5")

            ' Only the catalog reference is dropped here. The new file is then reached through the
            ' ODBC Access driver string, not through the OLE DB provider used to create it.
            Catalog = Nothing

            'Connect to the MDB file
            Globals.CurrentConnectionString = "Driver={Microsoft Access Driver (*.mdb)};Dbq=" & Path & ";Uid='Admin';Pwd='';"

            ' These globals must be set in this order. CurrentDBDefFile is built from
            ' CurrentDBDefName (for example, a name of Site gives VGFileFolder & "\Site.DBDef"),
            ' and the ini below is written to that path.
            Globals.CurrentDBType = "MSAccess"
            Globals.CurrentDBDefName = GeneralFunctions.ReturnFilenameNoFoldersOrExt(Path)
            Globals.CurrentDBDefFile = Globals.VGFileFolder & "\" & Globals.CurrentDBDefName & ".DBDef"
            Globals.CurrentDBPath = Path

            'save connection details in the .dbdef file
            Dim myini As New IniFile(Globals.CurrentDBDefFile)
            ' LoadGlobals below reads this same file, so all four Database keys must be written
            ' before it is called. CoalDataSet is stored as the text False.
            myini.WriteString("Database", "ConnectionString", Globals.CurrentConnectionString)
            myini.WriteString("Database", "CoalDataSet", "False")
            myini.WriteString("Database", "Type", "MSAccess")
            myini.WriteString("Database", "Path", Path)

            'Load the globals
            Globals.LoadGlobals(Globals.CurrentDBDefFile)

            GeneralFunctions.HelpMessage("Created Database " & Path)
        Catch myException As Exception
            CreateEmptyMDB = False

            ErrorHandling.FormatError(myException, "", False, 0)
        End Try
    End Function
    ''' <summary>
    ''' Creates a table whose project and borehole columns are both NOT NULL, but with no primary
    ''' key or index. It then adds the tracking columns and calls RefreshSchemas(False). Because
    ''' ExecuteSQL reports its own errors and returns False, a failed CREATE still lets
    ''' AddTrackingFields and RefreshSchemas run.
    ''' </summary>
    Public Sub CreateGenericTable(ByVal TableName As String)
        Try

            Dim SQLstr As String

            SQLstr = "CREATE TABLE " & fPar(TableName) & " (" & fPar(Globals.ProjectFieldName) & " varchar(100) NOT NULL , " & fPar(Globals.BoreholeFieldName) & " varchar(100) NOT NULL )"
            ExecuteSQL(SQLstr, True, False)
            AddTrackingFields(TableName)
            RefreshSchemas(False)
        Catch myException As Exception
            ErrorHandling.FormatError(myException, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Creates Sections with a two-column primary key of project and SectionName, so each section
    ''' name may appear once per project. The CREATE and ALTER run with errors silenced, so on an
    ''' existing table those two steps fail without a message and the index and column additions
    ''' still run.
    ''' </summary>
    Public Function CreateSectionsTable() As Boolean
        Try

            Dim SQLstr As String

            SQLstr = "CREATE TABLE Sections (" & fPar(Globals.ProjectFieldName) & " varchar(100) NOT NULL , SectionName varchar(255) NOT NULL )"
            ExecuteSQL(SQLstr, False, False)
            SQLstr = "ALTER TABLE Sections ADD CONSTRAINT PKsections PRIMARY KEY (" & fPar(Globals.ProjectFieldName) & ",SectionName)"
            ExecuteSQL(SQLstr, False, False)

            CreateIndex("Sections", Globals.ProjectFieldName, False)
            CreateIndex("Sections", "SectionName", False)


            ' The remaining columns are added one call at a time, after the key and indexes exist,
            ' so the primary key never depends on these calls succeeding.
            AddField("Sections", "y1", "DOUBLE", True, True, False)
            AddField("Sections", "x1", "DOUBLE", True, True, False)
            AddField("Sections", "z1", "DOUBLE", True, True, False)
            AddField("Sections", "y2", "DOUBLE", True, True, False)
            AddField("Sections", "x2", "DOUBLE", True, True, False)
            AddField("Sections", "z2", "DOUBLE", True, True, False)
            AddField("Sections", "xScale", "DOUBLE", True, True, False)
            AddField("Sections", "yScale", "DOUBLE", True, True, False)
            AddField("Sections", "TopElevation", "DOUBLE", True, True, False)
            AddField("Sections", "WidthLeft", "DOUBLE", True, True, False)
            AddField("Sections", "WidthRight", "DOUBLE", True, True, False)
            AddField("Sections", "LeftOffset", "DOUBLE", True, True, False)
            AddField("Sections", "SheetSize", "VARCHAR(100)", True, True, False)
            AddField("Sections", "Orientation", "VARCHAR(100)", True, True, False)

            RefreshSchemas(True)

        Catch myException As Exception
            ErrorHandling.FormatError(myException, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Builds vgbElevations through CreateTable and AddField, then keys it on LevelName and
    ''' ElevationFrom. Those two columns are added first because the ALTER TABLE below names them. A
    ''' level name can therefore repeat with different starting elevations. Only ElevationFrom gets
    ''' its own index, with errors reported.
    ''' </summary>
    Public Function CreateElevationsTable() As Boolean
        Try

            Dim SQLstr As String

            'Create table
            CreateTable("vgbElevations")
            AddField("vgbElevations", "LevelName", "VARCHAR(100)", True, True, False)
            AddField("vgbElevations", "ElevationFrom", "DOUBLE", True, True, False)
            AddField("vgbElevations", "ElevationTo", "DOUBLE", True, True, True)

            'Create primary key
            SQLstr = "ALTER TABLE vgbElevations ADD CONSTRAINT PKelev PRIMARY KEY (LevelName, ElevationFrom)"
            ExecuteSQL(SQLstr, True, False)

            CreateIndex("vgbElevations", "ElevationFrom", True)

        Catch myException As Exception
            ErrorHandling.FormatError(myException, "", False, 0)
        End Try
    End Function
    ''' <summary>
    ''' Builds the collar table named by Globals.BoreholeTableName, keyed on project and borehole so
    ''' each borehole name is unique within a project. The key columns are added with a first flag
    ''' of False and the descriptive columns with True. The primary key step runs with errors
    ''' silenced, and each key column then gets its own index. Ends with AddTrackingFields and,
    ''' unlike Sections, does not call RefreshSchemas.
    ''' </summary>
    Public Function CreateCollarTable() As Boolean
        Try

            Dim SQLstr As String

            'Create table 
            CreateTable(Globals.BoreholeTableName)
            AddField(Globals.BoreholeTableName, Globals.ProjectFieldName, "VARCHAR(100)", False, True, False)
            AddField(Globals.BoreholeTableName, Globals.BoreholeFieldName, "VARCHAR(100)", False, True, False)

            'Create primary key
            SQLstr = "ALTER TABLE " & fPar(Globals.BoreholeTableName) & " ADD CONSTRAINT PKcollar PRIMARY KEY (" & fPar(Globals.ProjectFieldName) & "," & fPar(Globals.BoreholeFieldName) & ")"
            ExecuteSQL(SQLstr, False, False)

            CreateIndex(Globals.BoreholeTableName, Globals.ProjectFieldName, False)
            CreateIndex(Globals.BoreholeTableName, Globals.BoreholeFieldName, False)

            AddField(Globals.BoreholeTableName, "y", "Double", True, True, False)
            AddField(Globals.BoreholeTableName, "x", "Double", True, True, False)

            AddField(Globals.BoreholeTableName, "z", "Double", True, True, False)

            AddField(Globals.BoreholeTableName, "max_depth", "Double", True, True, False)

            AddField(Globals.BoreholeTableName, "Status", "VARCHAR(100)", True, True, False)

            AddField(Globals.BoreholeTableName, "DateStarted", "Date", True, True, False)

            AddField(Globals.BoreholeTableName, "DateCompleted", "Date", True, True, False)

            AddField(Globals.BoreholeTableName, "DrillingMethod", "VARCHAR(50)", True, True, False)

            AddField(Globals.BoreholeTableName, "LoggedBy", "VARCHAR(50)", True, True, False)
            AddField(Globals.BoreholeTableName, "SampledBy", "VARCHAR(50)", True, True, False)
            AddField(Globals.BoreholeTableName, "hole_path", "VARCHAR(100)", True, True, False)

            AddTrackingFields(Globals.BoreholeTableName)


        Catch myException As Exception
            ErrorHandling.FormatError(myException, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Adds DateModified and ModifiedBy to tablename. Every builder here calls it except
    ''' CreateSectionsTable, CreateElevationsTable, CreateDensityTable and CreateCoreRecoveryTable.
    ''' </summary>
    Function AddTrackingFields(ByVal tablename As String) As Boolean
        AddField(tablename, "DateModified", "Date", True, True, False)
        AddField(tablename, "ModifiedBy", "VARCHAR(100)", True, True, True)
    End Function

    ''' <summary>
    ''' Builds the survey table keyed on project, borehole and Globals.SurveyDepthField, so each
    ''' borehole holds at most one row per depth; readings at depths 0, 30 and 60 give three rows.
    ''' All three key columns are created first, then the key and one index per key column. Azimuth
    ''' and dip follow, then the optional columns and the tracking fields.
    ''' </summary>
    Public Function CreateSurveyTable() As Boolean
        Try

            Dim SQLstr As String

            CreateTable(Globals.SurveyTableName)
            AddField(Globals.SurveyTableName, Globals.ProjectFieldName, "VARCHAR(100)", False, True, False)
            AddField(Globals.SurveyTableName, Globals.BoreholeFieldName, "VARCHAR(100)", False, True, False)
            AddField(Globals.SurveyTableName, Globals.SurveyDepthField, "Double", False, True, False)

            SQLstr = "ALTER TABLE " & Globals.SurveyTableName & " ADD CONSTRAINT PKsurvey PRIMARY KEY (" & fPar(Globals.ProjectFieldName) & "," & fPar(Globals.BoreholeFieldName) & "," & fPar(Globals.SurveyDepthField) & ")"
            ExecuteSQL(SQLstr, False, False)
            CreateIndex(Globals.SurveyTableName, Globals.ProjectFieldName, False)
            CreateIndex(Globals.SurveyTableName, Globals.BoreholeFieldName, False)
            CreateIndex(Globals.SurveyTableName, Globals.SurveyDepthField, False)

            AddField(Globals.SurveyTableName, "azimuth", "Double", False, True, False)
            AddField(Globals.SurveyTableName, "dip", "Double", False, True, False)
            AddField(Globals.SurveyTableName, "InstrumentType", "varchar(100)", True, True, False)
            AddField(Globals.SurveyTableName, "mag_azimuth", "Double", True, True, False)
            AddField(Globals.SurveyTableName, "Comments", "MEMO", True, True, False)
            AddTrackingFields(Globals.SurveyTableName)


        Catch myException As Exception
            ErrorHandling.FormatError(myException, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Creates LoggingCodes only once; if the table exists, this returns at once without changes.
    ''' The primary key covers all three columns, so the same Type and Code can be stored more than
    ''' once as long as each Description differs.
    ''' </summary>
    Public Function CreateLoggingCodesTable() As Boolean
        Try
            Dim SQLstr As String
            If GeneralFunctions.CheckIfTableExists("LoggingCodes") Then
                Exit Function
            End If

            SQLstr = "CREATE TABLE LoggingCodes (Type varchar(100) Not NULL, Code varchar(100) Not NULL , Description varchar(200) Not NULL)"
            ExecuteSQL(SQLstr, True, False)

            SQLstr = "ALTER TABLE LoggingCodes ADD CONSTRAINT PKLoggingCodes PRIMARY KEY (Type,Code,Description)"
            ExecuteSQL(SQLstr, True, False)

            CreateIndex("LoggingCodes", "Type", False)
            CreateIndex("LoggingCodes", "Code", False)
            CreateIndex("LoggingCodes", "Description", False)

            AddTrackingFields("LoggingCodes")

        Catch myException As Exception
            ErrorHandling.FormatError(myException, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Works like CreateLoggingCodesTable, but the key is TableName, CodeField, Code and FieldName
    ''' without Description. Each such combination therefore has exactly one Description, which
    ''' still gets its own index.
    ''' </summary>
    Public Function CreateCompoundLoggingCodesTable() As Boolean
        Try
            Dim SQLstr As String
            If GeneralFunctions.CheckIfTableExists("CompoundLoggingCodes") Then
                Exit Function
            End If

            SQLstr = "CREATE TABLE CompoundLoggingCodes (TableName varchar(100) Not NULL, CodeField varchar(100) Not NULL, Code varchar(100) Not NULL , FieldName varchar(100) Not NULL, Description varchar(100) Not NULL)"
            ExecuteSQL(SQLstr, True, False)

            SQLstr = "ALTER TABLE CompoundLoggingCodes ADD CONSTRAINT PKCompoundLoggingCodes PRIMARY KEY (TableName,CodeField,Code,FieldName)"
            ExecuteSQL(SQLstr, True, False)

            CreateIndex("CompoundLoggingCodes", "TableName", False)
            CreateIndex("CompoundLoggingCodes", "CodeField", False)
            CreateIndex("CompoundLoggingCodes", "Code", False)
            CreateIndex("CompoundLoggingCodes", "FieldName", False)
            CreateIndex("CompoundLoggingCodes", "Description", False)

            AddTrackingFields("CompoundLoggingCodes")

        Catch myException As Exception
            ErrorHandling.FormatError(myException, "", False, 0)
        End Try
    End Function


    ''' <summary>
    ''' Creates Documents only once, keyed on project, borehole and DocumentName, so a document name
    ''' may recur across boreholes but not within one. ReportError is passed to the key and index
    ''' steps and to the Catch, so with False those failures stay silent. The AddField calls do not
    ''' receive it.
    ''' </summary>
    Public Function CreateDocumentTable(ByVal ReportError As Boolean) As Boolean
        Try

            Dim SQLstr As String

            If GeneralFunctions.CheckIfTableExists("Documents") Then
                Exit Function
            End If

            CreateTable("Documents")
            AddField("Documents", Globals.ProjectFieldName, "VARCHAR(100)", False, True, False)
            AddField("Documents", Globals.BoreholeFieldName, "VARCHAR(100)", False, True, False)
            AddField("Documents", "DocumentName", "VARCHAR(255)", False, True, False)
            AddField("Documents", "DocumentPath", "VARCHAR", False, True, False)
            AddField("Documents", "DocumentDescription", "VARCHAR(255)", False, True, False)
            AddField("Documents", "EmbeddedDocument", "OLEOBJECT", True, True, True)

            SQLstr = "ALTER TABLE Documents ADD CONSTRAINT PKDocuments PRIMARY KEY (" & fPar(Globals.ProjectFieldName) & "," & fPar(Globals.BoreholeFieldName) & ",DocumentName)"
            ExecuteSQL(SQLstr, ReportError, False)
            CreateIndex("Documents", Globals.ProjectFieldName, ReportError)
            CreateIndex("Documents", Globals.BoreholeFieldName, ReportError)
            CreateIndex("Documents", "DocumentName", ReportError)

            AddTrackingFields("Documents")

        Catch myException As Exception
            If ReportError = True Then
                ErrorHandling.FormatError(myException, "", False, 0)
            End If
        End Try
    End Function



    ''' <summary>
    ''' Creates AssayResults only once, keyed on project, sample number and Type, so one sample can
    ''' hold one row per Type. ReportError defaults to False and controls reporting for the key, the
    ''' indexes and the Catch. The column additions do not take it.
    ''' </summary>
    Public Function CreateAssayResultsTable(Optional ByVal ReportError As Boolean = False) As Boolean
        Try
            Dim SQLstr As String

            If GeneralFunctions.CheckIfTableExists("AssayResults") Then
                Exit Function
            End If
            CreateTable("AssayResults")
            AddField("AssayResults", Globals.ProjectFieldName, "VARCHAR(100)", False, True, False)
            AddField("AssayResults", Globals.SampleNumberFieldName, "VARCHAR(100)", False, True, False)
            AddField("AssayResults", "Type", "VARCHAR(100)", False, True, False)
            AddField("AssayResults", "Batch", "VARCHAR(100)", True, True, False)
            AddField("AssayResults", "DateRecieved", "Date", True, True, False)

            SQLstr = "ALTER TABLE AssayResults ADD CONSTRAINT PKAssayResults PRIMARY KEY (" & fPar(Globals.ProjectFieldName) & "," & fPar(Globals.SampleNumberFieldName) & ",Type)"
            ExecuteSQL(SQLstr, ReportError, False)

            CreateIndex("AssayResults", Globals.ProjectFieldName, ReportError)
            CreateIndex("AssayResults", Globals.SampleNumberFieldName, ReportError)
            CreateIndex("AssayResults", "Batch", ReportError)
            CreateIndex("AssayResults", "Type", ReportError)
            CreateIndex("AssayResults", "DateRecieved", ReportError)
            AddTrackingFields("AssayResults")

            RefreshSchemas(True)

        Catch myException As Exception
            If ReportError = True Then
                ErrorHandling.FormatError(myException, "", False, 0)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Creates SubmittedControls only once, keyed on project, sample number and ControlName, so one
    ''' sample can be listed against several controls. The borehole column is added but is neither
    ''' part of the key nor indexed here.
    ''' </summary>
    Public Function CreateControlsTable(Optional ByVal ReportError As Boolean = False) As Boolean
        Try
            Dim SQLstr As String

            If GeneralFunctions.CheckIfTableExists("SubmittedControls") Then
                Exit Function
            End If
            CreateTable("SubmittedControls")
            AddField("SubmittedControls", Globals.ProjectFieldName, "VARCHAR(100)", False, True, False)
            AddField("SubmittedControls", Globals.SampleNumberFieldName, "VARCHAR(100)", False, True, False)
            AddField("SubmittedControls", "ControlName", "VARCHAR(100)", False, True, False)
            AddField("SubmittedControls", Globals.BoreholeFieldName, "VARCHAR(100)", True, True, False)
            AddField("SubmittedControls", "Batch", "VARCHAR(100)", True, True, False)
            AddField("SubmittedControls", "DateSubmitted", "Date", True, True, False)
            AddField("SubmittedControls", "Comments", "VARCHAR(255)", True, True, False)

            SQLstr = "ALTER TABLE SubmittedControls ADD CONSTRAINT PKSubmittedControls PRIMARY KEY (" & fPar(Globals.ProjectFieldName) & "," & fPar(Globals.SampleNumberFieldName) & ",ControlName)"
            ExecuteSQL(SQLstr, ReportError, False)
            CreateIndex("SubmittedControls", Globals.ProjectFieldName, ReportError)
            CreateIndex("SubmittedControls", Globals.SampleNumberFieldName, ReportError)
            CreateIndex("SubmittedControls", "Batch", ReportError)
            CreateIndex("SubmittedControls", "ControlName", ReportError)
            AddTrackingFields("SubmittedControls")

            RefreshSchemas(True)

        Catch myException As Exception
            If ReportError = True Then
                ErrorHandling.FormatError(myException, "", False, 0)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds the index name as IDX plus the table and field with spaces removed;
    ''' ("SubmittedBatches", "Batch") gives IDXSubmittedBatchesBatch. The name depends only on these
    ''' two inputs, so a second call for the same pair fails, and the failure is shown only if
    ''' ReportErrors is True. The table passes through fPar, but the column name is inserted as
    ''' given.
    ''' </summary>
    Public Function CreateIndex(ByVal tablename As String, ByVal fieldname As String, ByVal ReportErrors As Boolean) As Boolean
        Try
            Dim SQLStr As String

            SQLStr = "CREATE INDEX IDX" & GeneralFunctions.RemoveSpaces(tablename) & GeneralFunctions.RemoveSpaces(fieldname) & " On " & fPar(tablename) & " (" & fieldname & ")"
            ExecuteSQL(SQLStr, ReportErrors, False)

        Catch myException As Exception
            If ReportErrors = True Then
                ErrorHandling.FormatError(myException, "", False, 0)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds Density on CreateIntervalTable and adds the mass, sample and SG columns. The result
    ''' starts as True and becomes False only if a call here throws, with no message shown. Failures
    ''' that the called routines report themselves without throwing leave it True.
    ''' </summary>
    Public Function CreateDensityTable() As Boolean
        CreateDensityTable = True
        Try
            CreateIntervalTable("Density")
            AddField("Density", "mass_air", "Double", True, True, False)
            AddField("Density", "mass_water", "Double", True, True, False)
            AddField("Density", Globals.SampleNumberFieldName, "VARCHAR(100)", True, True, False)
            AddField("Density", "SG", "Double", True, True, False)

            RefreshSchemas(True)
        Catch myException As Exception
            CreateDensityTable = False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as CreateDensityTable, with the same True-unless-thrown result.
    ''' After the recovery columns, AddCoreSizeTypeCodes is called before RefreshSchemas.
    ''' </summary>
    Public Function CreateCoreRecoveryTable() As Boolean
        CreateCoreRecoveryTable = True
        Try
            CreateIntervalTable("CoreRecovery")
            AddField("CoreRecovery", "RecoveredLength", "Double", True, True, False)
            AddField("CoreRecovery", "RQDLength", "Double", True, True, False)
            AddField("CoreRecovery", "RecoveryPercent", "Double", True, True, False)
            AddField("CoreRecovery", "RQDPercent", "Double", True, True, False)
            AddField("CoreRecovery", "CoreSize", "VARCHAR(20)", True, True, False)
            AddField("CoreRecovery", "Remarks", "VARCHAR(255)", True, True, False)

            Call AddCoreSizeTypeCodes()
            RefreshSchemas(True)
        Catch myException As Exception
            CreateCoreRecoveryTable = False
        End Try
    End Function

    ''' <summary>
    ''' Unlike most builders here, it declares every column in one CREATE TABLE instead of through
    ''' AddField; DateSubmitted and Comments may be NULL. The key of project, Batch and Laboratory
    ''' lets one batch name be recorded for several laboratories within a project.
    ''' </summary>
    Public Function CreateSubmittedBatchesTable(ByVal ReportError As Boolean) As Boolean
        Try

            Dim SQLstr As String

            If GeneralFunctions.CheckIfTableExists("SubmittedBatches") Then
                Exit Function
            End If

            SQLstr = "CREATE TABLE SubmittedBatches (" & fPar(Globals.ProjectFieldName) & " varchar(100) Not NULL , Batch varchar(100) Not NULL , Laboratory varchar(100) Not NULL , DateSubmitted Date , Comments varchar(255))"
            ExecuteSQL(SQLstr, ReportError, False)

            SQLstr = "ALTER TABLE SubmittedBatches ADD CONSTRAINT PKSubmittedBatches PRIMARY KEY (" & fPar(Globals.ProjectFieldName) & ",Batch,Laboratory)"
            ExecuteSQL(SQLstr, ReportError, False)

            CreateIndex("SubmittedBatches", Globals.ProjectFieldName, ReportError)
            CreateIndex("SubmittedBatches", "Batch", ReportError)
            CreateIndex("SubmittedBatches", "Laboratory", ReportError)

            AddTrackingFields("SubmittedBatches")

        Catch myException As Exception
            If ReportError = True Then
                ErrorHandling.FormatError(myException, "", False, 0)
            End If
        End Try
    End Function

End Module
