' Looks up logging codes and descriptions, stores core box photos in interval tables, tests
' database connections, exports project data and builds maximum-value composites. LoadLogCodes
' fills the shared LogCodes list of (type, code, description) tuples from the LoggingCodes table,
' and the four lookup functions scan that list in memory, so it must be loaded before lookups
' return anything useful. SQL text is built by hand, with fPar around names and doubled single
' quotes in values, and the variant is chosen by CurrentDBType. The export routines walk
' CurrentDatabaseTablesSchema and hand each borehole data table to a per-table exporter.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports GemBox.Spreadsheet
Imports MySql.Data.MySqlClient
Imports VelneBex.GeneralFunctions
Imports VelneBex.ProgressBar


Partial Module DatabaseFunctions
    Public TableTypes As New List(Of TableType)

    ''' <summary>
    ''' Returns the description for a code under a logging type, comparing type and code without
    ''' regard to case. For example, if LogCodes holds ("LITH","SST","Sandstone") and TextPart of
    ''' the field gives "LITH", code "sst" yields "Sandstone".
    ''' </summary>
    Public Function CodeToDescription(ByVal inField As String, ByVal inCode As String) As String
        ' Set before the code is upper-cased, so a miss returns the caller's original spelling,
        ' while the Catch returns the upper-cased code.
        CodeToDescription = inCode
        inCode = UCase(inCode)
        Dim WFI As String = TextPart(inField)
        Try  'bug page 5 in PRJ file causes this line to fail when LogCodes is empty
            For Each tpl In LogCodes
                If UCase(tpl.Item1) = UCase(WFI) And UCase(tpl.Item2) = UCase(inCode) Then
                    Return tpl.Item3
                End If
            Next
        Catch ex As Exception
            CodeToDescription = inCode
        End Try
    End Function

    ''' <summary>
    ''' True as soon as any tuple has the field's type, ignoring case. False when none does,
    ''' including an empty list. If the scan throws, the Catch falls through and the default False
    ''' is returned.
    ''' </summary>
    Public Function CodeTypeExists(ByVal inField As String) As Boolean
        Dim WFI As String = TextPart(inField)
        Try
            For Each tpl In LogCodes
                If UCase(tpl.Item1) = UCase(WFI) Then Return True
            Next
            Return False
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Same scan as CodeToDescription, but it only reports whether the type and code pair exists.
    ''' </summary>
    Public Function CodeExists(ByVal inField As String, ByVal inCode As String) As Boolean
        inCode = UCase(inCode)
        Dim WFI As String = TextPart(inField)
        Try
            For Each tpl In LogCodes
                If UCase(tpl.Item1) = UCase(WFI) And UCase(tpl.Item2) = UCase(inCode) Then Return True
            Next
            Return False
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Reverse lookup by description. The type is compared with exact case here, while the
    ''' description is compared upper-cased, so a field part "lith" does not match a stored type
    ''' "LITH".
    ''' </summary>
    Public Function DescriptionExists(ByVal field As String, ByVal inCode As String) As Boolean
        inCode = UCase(inCode)
        field = TextPart(field)
        Try
            For Each Tpl In LogCodes
                If Tpl.Item1 = field And UCase(Tpl.Item3) = inCode Then Return True
            Next
            Return False
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the code whose description matches, e.g. "sandstone" under the type above gives
    ''' "SST". With no match the text comes back unchanged. If the scan throws, it comes back
    ''' upper-cased.
    ''' </summary>
    Public Function DescriptionToCode(ByVal field As String, ByVal inCode As String) As String
        Dim RetVal As String = inCode
        inCode = UCase(inCode)
        field = TextPart(field)
        Try
            For Each Tpl In LogCodes
                If Tpl.Item1 = field And UCase(Tpl.Item3) = inCode Then Return Tpl.Item2
            Next
        Catch ex As Exception
            RetVal = inCode
        End Try
        Return RetVal
    End Function

    ''' <summary>
    ''' Creates an interval table and adds the photo columns. SaveImageFile writes the image field
    ''' and CoreBoxNumber of tables shaped this way.
    ''' </summary>
    Public Sub CreateCoreBoxPhotoTable(ByVal NewTableName As String)
        CreateIntervalTable(NewTableName)
        AddField(NewTableName, "Image", "OLEOBJECT", True, True, True)
        AddField(NewTableName, "CoreBoxNumber", "VARCHAR", True, True, False)
        AddField(NewTableName, "Comment", "VARCHAR", True, True, False)
        AddTrackingFields(NewTableName)
    End Sub

    ''' <summary>
    ''' Stores a bitmap as binary in one interval row, keyed by project, borehole and depth from. It
    ''' writes a temporary JPEG, deletes any row at that key, inserts a new row with the bytes as a
    ''' parameter, removes the temp file, then sets the core box number if one was given.
    ''' </summary>
    Public Sub SaveImageFile(ByVal TableName As String, ByVal Fieldname As String, ByVal Project As String, ByVal Borehole As String, ByVal DepthFrom As Double, ByVal depthto As Double, ByVal Img As Bitmap, Optional ByVal coretray As String = "")
        ' A random number from 1 to 100000000 names the temp file, so repeated saves rarely share
        ' a name.
        Dim Num As Integer = Math.Ceiling(Rnd() * 100000000)
        Dim FilePath As String = TempFolder() & "temp" & Num & ".jpg"
        Img.Save(FilePath)
        Dim SQL As String
        ' The reader wrapped around this stream is closed in Finally, which also closes the file;
        ' that must happen before File.Delete can remove it.
        Dim fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim sr As New StreamReader(fs)
        Try
            ' Only DepthFrom is in the key, so a new image at the same start depth replaces the
            ' old row even when DepthTo differs.
            SQL = "DELETE * FROM " & fPar(TableName) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "' AND " & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "' AND " & fPar(DepthFromFieldName) & " = " & DepthFrom & ";"
            ' SQL Server and MySQL take DELETE without the asterisk.
            If CurrentDBType = "SQL Server" Or CurrentDBType = "MySQL" Then SQL = "DELETE FROM " & fPar(TableName) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "' AND " & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "' AND " & fPar(DepthFromFieldName) & " = " & DepthFrom & ";"
            ExecuteSQL(SQL, True, False, Nothing, Nothing)
        Catch ex As Exception
            ' Errors occur if no image exists - this is ok
        End Try

        Try
            Dim blist As New List(Of Byte())
            Dim plist As New List(Of String)

            Dim b(fs.Length - 1) As Byte
            fs.Read(b, 0, fs.Length)

            ' The insert also writes DateModified and ModifiedBy, so the target table needs those
            ' columns. Now() is evaluated by the database.
            SQL = "INSERT INTO " & fPar(TableName) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) &
                ",DateModified,ModifiedBy," & fPar(Fieldname) & ") "

            ' Select Value   
            SQL = SQL & "VALUES ('" & Replace(Project, "'", "''") & "','" & Replace(Borehole, "'", "''") & "'," & DepthFrom & "," & depthto & ",Now(),'" & Environment.UserName & "'," & If(CurrentDBType = "MSAccess" Or CurrentDBType = "ODBC", "?", "@Image") & ");"


            ' The byte array and the parameter name travel as parallel lists. MSAccess and ODBC
            ' use the positional ? placeholder, and other types use the named @Image.
            blist.Add(b)
            plist.Add("@Image")

            Debug.Print(SQL)
            ExecuteSQL(SQL, True, False, blist, plist)

        Catch ex As Exception
            ErrorHandling.FormatError(ex, " Error occurred while saving image.", False, 0)
        Finally
            sr.Close()
            ' Failure to delete the temp file is ignored, so it cannot turn a saved image into an
            ' error.
            Try
                File.Delete(FilePath)
            Catch
            End Try
        End Try

        Try
            ' The core box number is written by a separate update on the same key, after the
            ' insert has created the row. An empty string leaves the column untouched.
            If coretray <> "" Then
                SQL = "UPDATE " & fPar(TableName) & " SET " & fPar("CoreBoxNumber") & " = '" & Replace(coretray, "'", "''") & "'  WHERE " & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "' AND " & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "' AND " & fPar(DepthFromFieldName) & " = " & DepthFrom & ";"
                ExecuteSQL(SQL, True, False, Nothing, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reloads LogCodes from LoggingCodes. GROUP BY over all three columns drops duplicate rows. If
    ''' two rows share a type and code but differ in description, the lookups return whichever was
    ''' loaded first.
    ''' </summary>
    Public Sub LoadLogCodes()
        Try
            Dim MyConnection As New MyDBConnection()

            Dim strSQL = "SELECT LoggingCodes.Type,LoggingCodes.Code,LoggingCodes.Description FROM LoggingCodes GROUP BY LoggingCodes.Type,LoggingCodes.Code,LoggingCodes.Description ORDER BY LoggingCodes.Type,LoggingCodes.Code;"

            Dim objCmd = MyConnection.Connection.CreateCommand()

            objCmd.CommandText = strSQL


            Dim MyReader = objCmd.ExecuteReader()

            Dim wrkid As String = ""

            ' Cleared only after the query has executed, so a failing query leaves the previous
            ' codes in place.
            LogCodes.Clear()

            While MyReader.Read
                ' Codes are stored upper-cased. Types and descriptions keep their stored case.
                LogCodes.Add(Tuple.Create(MyReader(0).ToString, UCase(MyReader(1).ToString), MyReader(2).ToString))

            End While
            MyReader.Close()


            objCmd.Dispose()
            MyConnection.Dispose()
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Builds and seeds the demo database only when the file is absent, so an existing demo file is
    ''' never rebuilt here.
    ''' </summary>
    Public Sub CheckAndCreateDemoDB()
        'Check if Demo Database exists if not create it
        If File.Exists(VGFileFolder & "\Demo Database.mdb") = False Then
            HelpMessage("Configuring Demo Database....")
            CreateGenericDatabase(VGFileFolder & "\Demo Database.mdb", True, False)
            PutSomeDummyDataInTheDummyDBDummy()
        End If
    End Sub

    ''' <summary>
    ''' Writes one CSV per borehole data table not typed "System Table". A project of "*" writes
    ''' straight into the given folder. Any other name gets its own subfolder, e.g. project "P1" and
    ''' folder "Out" put the files under "Out\P1".
    ''' </summary>
    Public Sub ExportProjectToFolderCSV(ByVal ExportProject As String, ByVal ExportPathName As String)
        Try
            If ExportProject = "*" Then
            Else
                System.IO.Directory.CreateDirectory(ExportPathName & "\" & ExportProject)
                ExportPathName = ExportPathName & "\" & ExportProject & "\"
            End If

            ' Column 2 of each schema row is used both as the table name and as the file name.
            For Each TBL As DataRow In CurrentDatabaseTablesSchema.Rows
                If IsBoreholeDataTable(TBL(2)) And GetTableType(TBL(2)) <> "System Table" Then
                    ExportTableProjectToCSV(TBL(2), ExportPathName & "\" & TBL(2) & ".csv", ExportProject)

                    HelpMessage("Exporting " & TBL(2) & " to " & ExportPathName & "\" & TBL(2) & ".csv")
                End If
            Next
            MsgBox("Finished Export")
            HelpMessage("Finished Export")
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only if the ODBC connection opens. The Using block disposes it either way, and
    ''' on failure the driver's message is shown through HelpMessage.
    ''' </summary>
    Public Function TestODBCConnection(ByVal ConnectionString As String) As Boolean
        TestODBCConnection = False
        Try
            HelpMessage("Testing Connection String : " & ConnectionString)
            Using DBConnection As New OdbcConnection(ConnectionString)
                DBConnection.Open()
                DBConnection.Close()
            End Using
            Return True

        Catch ex As Exception

            TestODBCConnection = False
            HelpMessage("Connection to database failed" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Same open-and-close test, using the SQL Server client.
    ''' </summary>
    Public Function TestSQLServerConnection(ByVal ConnectionString As String) As Boolean
        TestSQLServerConnection = False
        Try
            HelpMessage("Testing Connection String : " & ConnectionString)
            Using DBConnection As New SqlClient.SqlConnection(ConnectionString)
                DBConnection.Open()
                DBConnection.Close()
            End Using
            Return True

        Catch ex As Exception
            TestSQLServerConnection = False
            HelpMessage("Connection to database failed" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Same test with the MySQL connector.
    ''' </summary>
    Public Function TestMySQLConnection(ByVal ConnectionString As String) As Boolean
        TestMySQLConnection = False
        Try
            HelpMessage("Testing Connection String : " & ConnectionString)
            Using DBConnection As New MySqlConnection(ConnectionString)
                DBConnection.Open()
                DBConnection.Close()
            End Using
            Return True

        Catch ex As Exception
            TestMySQLConnection = False
            HelpMessage("Connection to database failed" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Same walk as the CSV export, writing each table to a .xls file through
    ''' ExportTableToSpreadsheet.
    ''' </summary>
    Public Sub ExportProjectToFolderXLS(ByVal ExportProject As String, ByVal ExportPathName As String)
        Try
            If ExportProject = "*" Then
            Else
                System.IO.Directory.CreateDirectory(ExportPathName & "\" & ExportProject)
                ExportPathName = ExportPathName & "\" & ExportProject & "\"
            End If

            For Each TBL As DataRow In CurrentDatabaseTablesSchema.Rows
                If IsBoreholeDataTable(TBL(2)) And GetTableType(TBL(2)) <> "System Table" Then
                    ExportTableToSpreadsheet(TBL(2), ExportPathName & "\" & TBL(2) & ".xls", ExportProject)
                    HelpMessage("Exporting " & TBL(2) & " to " & ExportPathName & "\" & TBL(2) & ".xls")

                End If
            Next
            MsgBox("Finished Export")
            HelpMessage("Finished Export")
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Matches the .xls export except for the .xlsx extension passed to ExportTableToSpreadsheet.
    ''' </summary>
    Public Sub ExportProjectToFolderXLSX(ByVal ExportProject As String, ByVal ExportPathName As String)
        Try
            If ExportProject = "*" Then
            Else
                System.IO.Directory.CreateDirectory(ExportPathName & "\" & ExportProject)
                ExportPathName = ExportPathName & "\" & ExportProject & "\"
            End If

            For Each TBL As DataRow In CurrentDatabaseTablesSchema.Rows
                If IsBoreholeDataTable(TBL(2)) And GetTableType(TBL(2)) <> "System Table" Then
                    ExportTableToSpreadsheet(TBL(2), ExportPathName & "\" & TBL(2) & ".xlsx", ExportProject)
                    HelpMessage("Exporting " & TBL(2) & " to " & ExportPathName & "\" & TBL(2) & ".xlsx")

                End If
            Next
            MsgBox("Finished Export")
            HelpMessage("Finished Export")
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds composites for one project and result code. Earlier result rows with that code are
    ''' deleted first. Then the project's non-null cutoff values are read in borehole and depth
    ''' order and passed to CalcMaxContComposite one borehole at a time, with the cutoff.
    ''' </summary>
    Public Sub CreateMaximumValueComposites(ByVal CutoffTable As String, ByVal CutoffField As String, ByVal Cutoff As Double, ByVal ResultsTable As String, ByVal ResultsField As String, ByVal ResultsCode As String, ByVal ProjectName As String)
        Dim Prev As String, x As Globals.Interval()
        Dim n As Long, SQL As String
        Try
            SQL = "DELETE " & fPar(ResultsTable) & "." & fPar(ProjectFieldName) & ", " & fPar(ResultsTable) & "." & fPar(ResultsField) & " FROM " & fPar(ResultsTable) & " WHERE (((" & fPar(ResultsTable) & "." & fPar(ProjectFieldName) & ")='" & Replace(ProjectName, "'", "''") & "') AND ((" & fPar(ResultsTable) & "." & fPar(ResultsField) & ")='" & Replace(ResultsCode, "'", "''") & "'));"
            ' SQL Server takes the DELETE without the column list, and the other types use the
            ' Access-style form.
            If CurrentDBType = "SQL Server" Then SQL = "DELETE  " & fPar(ResultsTable) & " WHERE (((" & fPar(ResultsTable) & "." & fPar(ProjectFieldName) & ")='" & Replace(ProjectName, "'", "''") & "') AND ((" & fPar(ResultsTable) & "." & fPar(ResultsField) & ")='" & Replace(ResultsCode, "'", "''") & "'));"
            ExecuteSQL(SQL, True, False, Nothing, Nothing)

            SQL = "SELECT " & fPar(CutoffTable) & "." & fPar(BoreholeFieldName) & ", " & fPar(CutoffTable) & "." & fPar(DepthFromFieldName) & ", " & fPar(CutoffTable) & "." & fPar(DepthToFieldName) & ", " & fPar(CutoffTable) & "." & fPar(CutoffField) & "  FROM(" & fPar(CutoffTable) & ") WHERE " & fPar(CutoffTable) & "." & fPar(ProjectFieldName) & "='" & Replace(ProjectName, "'", "''") & "' AND " & fPar(CutoffTable) & "." & fPar(CutoffField) & " IS NOT NULL " &
                " ORDER BY " & fPar(CutoffTable) & "." & fPar(BoreholeFieldName) & ", " & fPar(CutoffTable) & "." & fPar(DepthFromFieldName) & " ;"

            Dim MyConnection As New MyDBConnection()
            Using MyConnection.Connection
                Dim objCmd = MyConnection.Connection.CreateCommand()

                objCmd.CommandText = SQL


                Dim MyReader = objCmd.ExecuteReader()


                Prev = ""
                ' Read-ahead: HasRow always describes the row not yet consumed. The inner loop can
                ' therefore stop on a borehole change without losing that row for the next pass.
                Dim HasRow As Boolean = MyReader.Read


                While HasRow

                    Try
                        Prev = MyReader(0)
                    Catch ex As Exception
                    End Try    ' This wipes out the borehole if its missing amount

                    ' Intervals are stored from index 1, so index 0 is never filled, and the upper
                    ' bound ends equal to the interval count. A borehole with three rows leaves
                    ' x(1) to x(3) and UBound 3. ReDim Preserve at n = 1 shrinks any longer array
                    ' left from the previous borehole.
                    n = 1
                    HelpMessage("Processing Borehole : " & Prev)
                    Do While HasRow AndAlso Prev = MyReader(0)
                        ReDim Preserve x(n)

                        x(n).DepthFrom = MyReader(1)
                        x(n).DepthTo = MyReader(2)
                        x(n).Value = MyReader(3)
                        HasRow = MyReader.Read()
                        n = n + 1
                    Loop
                    CalcMaxContComposite(x, ResultsTable, ResultsField, ResultsCode, Cutoff, ProjectName, Prev)

                End While
                MyReader.Close()


                objCmd.Dispose()
            End Using
        Catch ex As Exception
            ' This message comes from reading a column with no current row. It is ignored
            ' silently, and any other error is reported.
            If ex.Message = "No data exists for the row/column." Then
            Else
                ErrorHandling.FormatError(ex, " Error occurred while creating composites.", False, 0)
            End If
        End Try
    End Sub
End Module
