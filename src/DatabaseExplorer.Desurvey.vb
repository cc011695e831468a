' Menu handlers for the database explorer form. The main routine desurveys every borehole of a
' chosen project (or all projects) and writes each row of a chosen interval table, placed at its
' mid-depth in 3D, to a CSV, Surpac string or GeoEase file; the output format follows the saved
' file's extension. Other handlers open grid editors over fixed tables, prompt for names and hand
' them to database helper routines, copy the database to an Access file, or add scheduling fields
' and tables. They share module-level settings such as field names, the current database type, the
' cached schema tables and default form instances shown as dialogs.
Imports devDept.Eyeshot.Entities

Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Translators


Imports System.Drawing.Drawing2D
Imports System
Imports System.IO
Imports System.IO.StringReader

Imports System.ComponentModel
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.SqlClient

Imports GemBox.Spreadsheet
Imports GemBox.Spreadsheet.WorksheetCellRange

Partial Public Class DatabaseExplorer

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in a fixed order: make sure coordinate field names exist, pick project and table, pick
    ''' the output file, write the header, then for each borehole get its trace and write one
    ''' positioned line per interval row. The format is chosen by the upper-cased file extension; an
    ''' extension other than CSV, STR or DAT still runs the queries but writes neither header nor
    ''' data.
    ''' </summary>
    Private Sub DesurveyAndExportTablesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesurveyAndExportTablesToolStripMenuItem.Click
        Dim mStringOut As String
        Dim mProjectName As String = ""
        Dim mTableName As String = ""
        ' mField counts table fields only for the STR column report; mFieldIndex counts every
        ' field of the table and serves as the running position used to find the depth columns.
        Dim mField As Integer = 0
        Dim mFieldIndex As Integer = 0
        ' Zero-based column ordinals of the depth-from and depth-to fields in the interval table;
        ' if no schema field matches the configured names they stay 0.
        Dim mTableDepthFromField, mTableDepthToField As Integer

        Try


            ' The options dialog is shown when any of the three coordinate field names is empty,
            ' because those names head the CSV and DAT output; the export continues whatever the
            ' dialog returns.
            If ElevationField = "" Or EastingField = "" Or NorthingField = "" Then
                frmQuickMapOptions.ShowDialog()

            End If
            '
            'Get project name

            frmSelectTable.SelectProject = True
            frmSelectTable.Title = "Select Table to Export"
            frmSelectTable.IntervalsOnly = True
            frmSelectTable.TableNameOnly = True
            ' With wildcards allowed the dialog can return "*" as the project, which selects the
            ' all-projects query below.
            frmSelectTable.ProjectWildCard = True
            frmSelectTable.ShowDialog()
            mProjectName = frmSelectTable.ProjectName
            '
            '
            mTableName = frmSelectTable.TableName
            '
            '***************************
            'File Selection
            '***************************

            Me.SaveFileDialog1.Title = "Desurvey and Export Table"
            ' Filter order is CSV, STR, DAT, but the filter index is never read; only the
            ' extension of the name the user ends up with decides the format.
            Me.SaveFileDialog1.Filter = "Comma Separated Value (*.csv)|*.csv|Surpac String (*.str)|*.str|GeoEase Format (*.dat)|*.dat"
            Me.SaveFileDialog1.ValidateNames = True
            Me.SaveFileDialog1.FileName = ""
            Me.SaveFileDialog1.CheckFileExists = False
            Me.SaveFileDialog1.DefaultExt = "*.csv"
            Me.SaveFileDialog1.ShowDialog()

            Dim mFileName As String
            mFileName = Me.SaveFileDialog1.FileName

            ' FileName was cleared before the dialog, so it is still empty when the user cancels
            ' and the export stops here.
            If mFileName = "" Then
                Exit Sub

            End If
            '
            '***********************************
            'Select string
            '***********************************
            '
            GeneralFunctions.HelpMessage("Retrieving Boreholes")
            GeneralFunctions.WaitCursor()
            Dim mSql As String = ""

            ' "*" lists the boreholes of every project; ordering by project then borehole groups
            ' the output file by project.
            If mProjectName = "*" Then
                mSql = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " FROM " & fPar(BoreholeTableName) & " ORDER BY  " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ";"

            End If

            If mProjectName <> "*" Then
                ' Single quotes in the project name are doubled for the SQL literal, e.g. Hill's
                ' becomes 'Hill''s'.
                mSql = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "='" & Replace(mProjectName, "'", "''") & "' ORDER BY  " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "," & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ";"

            End If
            '
            '

            Using FileWriter As New System.IO.StreamWriter(mFileName)
                Dim mTablesSchema As DataTable = CurrentDatabaseTablesSchema
                Dim mFieldsSchema As DataTable = CurrentDatabaseFieldsSchema
                '
                '******************************************************
                'Write STR header 
                '******************************************************
                '
                For Each mRow As DataRow In mFieldsSchema.Rows
                    ' In the fields schema, column 2 holds the table name and column 3 the field
                    ' name. Ordinals are counted in schema order, so the depth columns are found
                    ' only if that order matches the column order of the SELECT * below; e.g.
                    ' fields Project, Hole, From, To give from = 2 and to = 3.
                    If mRow(2) = mTableName Then
                        mFieldIndex = mFieldIndex + 1

                        If DepthFromFieldName = mRow(3) Then
                            mTableDepthFromField = mFieldIndex - 1

                        End If

                        If DepthToFieldName = mRow(3) Then
                            mTableDepthToField = mFieldIndex - 1
                        End If
                        If UCase(ReturnFileExt(mFileName)) = "STR" Then
                            mField = mField + 1
                            ' Concatenation binds looser than addition, so mField + 2 is evaluated
                            ' first: the first field is reported as D3, the second as D4,
                            ' following the three coordinate columns.
                            HelpMessage("D" & mField + 2 & " = " & mRow(3))

                        End If

                    End If

                Next


                If UCase(ReturnFileExt(mFileName)) = "DAT" Then
                    ' GeoEase header: the variable count (table fields plus three coordinates,
                    ' e.g. 5 fields give 8), then one name per line, coordinates first in the same
                    ' order as the data columns.
                    FileWriter.WriteLine((mFieldIndex + 3))
                    FileWriter.WriteLine(NorthingField)
                    FileWriter.WriteLine(EastingField)
                    FileWriter.WriteLine(ElevationField)
                End If


                If UCase(ReturnFileExt(mFileName)) = "CSV" Then
                    ' CSV header starts with the coordinate field names; each table field is
                    ' appended with a trailing comma, so the header line ends in a comma while
                    ' data lines do not.
                    mStringOut = NorthingField & "," & EastingField & "," & ElevationField & ","
                End If

                For Each mRow As DataRow In mFieldsSchema.Rows
                    If mRow(2) = mTableName Then

                        If UCase(ReturnFileExt(mFileName)) = "DAT" Then
                            FileWriter.WriteLine(mRow(3))

                        End If

                        If UCase(ReturnFileExt(mFileName)) = "CSV" Then
                            mStringOut = mStringOut & mRow(3) & ","
                        End If

                    End If

                Next

                If UCase(ReturnFileExt(mFileName)) = "CSV" Then
                    FileWriter.WriteLine(mStringOut)
                End If
                If UCase(ReturnFileExt(mFileName)) = "STR" Then
                    ' Surpac header: table name, today's short date and a styles reference,
                    ' followed by an all-zero record line.
                    FileWriter.WriteLine(mTableName & "," & Format(Now(), "Short Date") & ",,ssi_styles:styles.ssi")
                    FileWriter.WriteLine("0,           0.000,           0.000,           0.000,           0.000,           0.000,           0.000")
                End If

                '
                '********************************************************************
                'Write data
                '*********************************************************************
                '
                Dim mMyConnection As New MyDBConnection


                ' Leaving this Using disposes the connection that carries the borehole reader;
                ' interval rows are read over a second connection so they can be queried while
                ' that reader is still open.
                Using mMyConnection.Connection

                    Dim mCommand As Object = mMyConnection.Connection.CreateCommand

                    Dim mReader As Object
                    Dim mSql2 As String
                    mCommand.CommandText = mSql
                    mReader = mCommand.ExecuteReader

                    Dim mDhTrace As Globals.BoreholeTrace
                    Dim mDhPoint As Globals.MapPoint
                    Dim mCount As Integer
                    Dim mMidDepth As Decimal
                    Dim mMyConnection2 As New MyDBConnection
                    While mReader.Read
                        ' The trace is built from project and borehole name for every borehole,
                        ' including ones that later turn out to have no interval rows.
                        mDhTrace = modDesurveyBoreholes.DesurveyBorehole(mReader(0), mReader(1))
                        ' Selects every column of the interval table for this borehole, with
                        ' quotes in both names doubled; the reader's column ordinals therefore
                        ' follow the table's column order.
                        mSql2 = "SELECT * FROM " & fPar(mTableName) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(mReader(0), "'", "''") & "' AND " & fPar(BoreholeFieldName) & " = '" & Replace(mReader(1), "'", "''") & "'"
                        Dim mCommand2 As Object = mMyConnection2.Connection.CreateCommand
                        mCommand2.CommandText = mSql2
                        Dim mReader2 = mCommand2.ExecuteReader

                        ' Boreholes without interval rows are skipped; the reader is closed first
                        ' so the next borehole's command can run on the same second connection.
                        If mReader2.HasRows = False Then
                            mReader2.Close()
                            Continue While

                        End If

                        While mReader2.Read
                            ' Each row is placed at the middle of its interval, e.g. from 10 and
                            ' to 12 gives 11, and the trace supplies the point at that depth.
                            mMidDepth = (mReader2(mTableDepthFromField) + mReader2(mTableDepthToField)) / 2
                            mDhPoint = modDesurveyBoreholes.GetDownHolePoint(mDhTrace, mMidDepth)

                            Select Case UCase(ReturnFileExt(mFileName))

                                Case "CSV"
                                    ' y, x, z are written in that order to line up with the
                                    ' Northing, Easting, Elevation header; then every column of
                                    ' the row follows, nulls become empty text and CR/LF are
                                    ' stripped so each record stays on one line.
                                    mStringOut = mDhPoint.y & "," & mDhPoint.x & "," & mDhPoint.z
                                    For mCount = 1 To mReader2.FieldCount
                                        mStringOut = mStringOut & "," & RemoveChars(RemoveChars(NullSafeString((mReader2(mCount - 1)), ""), vbCr), vbLf)
                                    Next
                                    FileWriter.WriteLine(mStringOut)

                                Case "STR"
                                    ' Each data line carries string number 1; the zero line
                                    ' written after each borehole separates the boreholes into
                                    ' segments, and a final END line closes the file.
                                    mStringOut = "1," & mDhPoint.y & "," & mDhPoint.x & "," & mDhPoint.z
                                    For mCount = 1 To mReader2.FieldCount
                                        mStringOut = mStringOut & "," & RemoveChars(RemoveChars(NullSafeString((mReader2(mCount - 1)), ""), vbCr), vbLf)
                                    Next
                                    FileWriter.WriteLine(mStringOut)

                                Case "DAT"
                                    ' Same column order as CSV but tab-separated, matching the
                                    ' one-name-per-line header.
                                    mStringOut = mDhPoint.y & vbTab & mDhPoint.x & vbTab & mDhPoint.z
                                    For mCount = 1 To mReader2.FieldCount
                                        mStringOut = mStringOut & vbTab & RemoveChars(RemoveChars(NullSafeString((mReader2(mCount - 1)), ""), vbCr), vbLf)
                                    Next
                                    FileWriter.WriteLine(mStringOut)

                                Case "DM"

                            End Select

                        End While
                        mReader2.Close()

                        If UCase(ReturnFileExt(mFileName)) = "STR" Then
                            FileWriter.WriteLine("0, 0.000, 0.000, 0.000,")
                        End If

                    End While
                    ' The second connection is released only after all boreholes are done; the
                    ' first is disposed when its Using block ends.
                    mMyConnection2.Dispose()

                End Using

                '
                Select Case UCase(ReturnFileExt(mFileName))

                    Case "CSV"

                    Case "STR"
                        ' Only STR output gets a closing line; CSV and DAT simply end after the
                        ' last data row.
                        FileWriter.WriteLine("0, 0.000, 0.000, 0.000, END")

                    Case "DAT"

                    Case "DM"

                End Select

                If UCase(ReturnFileExt(mFileName)) = "STR" Then
                    HelpMessage("Sjoe, wouldn't it be useful if Surpac did this!")

                End If

                HelpMessage("Desurveyed and exported table " & mTableName & " to file " & mFileName & vbCr & "Project : " & mProjectName)

                ArrowCursor()

            End Using

        Catch ex As Exception
            ' Any failure is reported here; because the writer sits in a Using block, lines
            ' already written are flushed and a partial file remains.
            FormatError(ex, "", False, 0)

        End Try

    End Sub

    Private Sub ConfigureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigureToolStripMenuItem.Click
        frmDataGroupOptions.ShowDialog()

    End Sub

    Private Sub LoggingCodesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoggingCodesToolStripMenuItem.Click
        Try


            Dim dg As New frmDataGrid

            ' Each grid editor opens as a child window of the main MDI form over the whole table;
            ' BaseTable is set after Show, by name, to the same table the query reads.
            dg.MdiParent = frmVelneBex
            dg.SQLstring = "SELECT * FROM LoggingCodes"
            dg.Text = "LoggingCodes"
            dg.Show()
            dg.BaseTable = "LoggingCodes"

        Catch ex As Exception
            FormatError(ex, "", False, 0)

        End Try

    End Sub

    Private Sub StandardsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardsToolStripMenuItem.Click
        Try


            Dim dg As New frmDataGrid

            dg.MdiParent = frmVelneBex
            dg.SQLstring = "SELECT * FROM Standards"
            dg.Text = "Standards"
            dg.Show()
            dg.BaseTable = "Standards"

        Catch ex As Exception
            FormatError(ex, "", False, 0)

        End Try

    End Sub

    Private Sub ShowBoreholeIn3DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowBoreholeIn3DToolStripMenuItem.Click
        Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only an empty project text stops processing; otherwise the chosen project is passed with "*"
    ''' as the second argument.
    ''' </summary>
    Private Sub UpdateMaxDepthFieldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateMaxDepthFieldToolStripMenuItem.Click
        Dim mProject As String = ""

        diaSelectProject.Text = "Select Project to Process"
        diaSelectProject.ShowDialog()
        mProject = diaSelectProject.cboProject.Text

        If mProject = "" Then
            Exit Sub

        End If

        UpdateMaxDepth(mProject, "*")

    End Sub

    Private Sub DViewerExternalWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub WaterMonitoringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WaterMonitoringToolStripMenuItem.Click
        Dim mTable As String = ""

        ' InputBox returns an empty string on Cancel, so cancelling and entering nothing both skip
        ' table creation.
        mTable = InputBox("Enter the table name to be created", "Time Dependent Measurement", "")

        If mTable <> "" Then
            CreateTimeTable(mTable)

        End If

    End Sub

    Private Sub GrToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Options As New GraphOptions

        Options.Borehole = CurrentBorehole
        Options.Project = CurrentProject
        Options.Table = CurrentTable
        Options.Show()

    End Sub

    Private Sub FieldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub FromTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromTemplateToolStripMenuItem.Click

    End Sub
    Private Sub FindSampleToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindSampleToolStripMenuItem1.Click
        Dim mSample As String

        Try


            mSample = InputBox("Enter the sample number to look for", "Find Sample Number")

            ' The sample number is upper-cased before searching, and an empty entry (including
            ' Cancel) ends the search.
            mSample = UCase(mSample)

            If mSample = "" Then
                Exit Sub

            End If

            FindSample(mSample, "*")

        Catch ex As Exception
            FormatError(ex, "", False, 0)

        End Try


    End Sub

    Private Sub CoreBoxPhotographsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoreBoxPhotographsToolStripMenuItem.Click
        Dim mTable As String

        ' CoreBoxImages is offered as the default name; the tree view is refreshed even when
        ' nothing was created.
        mTable = InputBox("Enter the new table name", "Core Box Photos Template", "CoreBoxImages")

        If mTable <> "" Then

            DatabaseFunctions.CreateCoreBoxPhotoTable(mTable)

        End If

        Me.RefreshTreeView()

    End Sub

    Private Sub CalculateDipDirectionFromAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateDipDirectionFromAToolStripMenuItem.Click
        frmOrientedCore.Show()

    End Sub
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

    End Sub

    Private Sub mnuCopyDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyDatabase.Click
        Dim mF As New SaveFileDialog
        Dim mFile As String
        Dim mTable As DatabaseFunctions.TableType
        Dim mConnString As String

        mF.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        mF.Filter = "Microsoft Access Database (*.mdb)|*.mdb"

        mF.ShowDialog(Me)

        mFile = mF.FileName

        ' A cancelled dialog leaves FileName empty and nothing is copied or created.
        If mFile = "" Then
            Exit Sub
        End If

        ' For non-Access sources an empty MDB is created at the target first, and an Access ODBC
        ' connection string is built from the target path and the login credentials.
        If CurrentDBType <> "MSAccess" Then
            CreateEmptyMDB(mFile)

            mConnString = "Driver={Microsoft Access Driver (*.mdb)};" _
                   & "Dbq=" & mFile & ";" & _
                   "Uid=" & LoginForm1.UID & ";" & _
                    "Pwd=" & LoginForm1.PWD & ";"


        End If

        Select Case CurrentDBType

            Case "MSAccess"

                ' An Access source is copied file-for-file, overwriting any existing target.
                File.Copy(CurrentDBPath, mFile, True)

            Case "SQL Server"

                Dim mMyConnection As New Globals.MyDBConnection

                ' For SQL Server a connection to the current database is opened and closed around
                ' a pass over the known table types.
                Using mConnection As New OdbcConnection(CurrentConnectionString)
                    mConnection.Open()

                    For Each mTable In TableTypes

                    Next

                    mConnection.Close()

                End Using

                mMyConnection.Dispose()


            Case "MySQL"

                Dim mMyConnection As New Globals.MyDBConnection

                mMyConnection.Dispose()


            Case "ODBC"

                Dim mMyConnection As New Globals.MyDBConnection

                mMyConnection.Dispose()

        End Select

    End Sub

    Private Sub RepairIndexesAndKeysToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepairIndexesAndKeysToolStripMenuItem.Click
        DatabaseFunctions.CleanUpPrimaryKeys()

    End Sub

    Private Sub CompundLoggingCodesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompundLoggingCodesToolStripMenuItem.Click
        Try

            Dim dg As New frmDataGrid

            dg.MdiParent = frmVelneBex
            dg.SQLstring = "SELECT * FROM CompoundLoggingCodes"
            dg.Text = "CompoundLoggingCodes"
            dg.Show()
            dg.BaseTable = "CompoundLoggingCodes"

        Catch ex As Exception
            FormatError(ex, "", False, 0)

        End Try

    End Sub

    Private Sub ExportBXFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmBXFExport.ShowDialog()

    End Sub

    Private Sub InitialiseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitialiseToolStripMenuItem.Click
        Dim mSQL As String

        ' Adds scheduling columns to the borehole table, then creates three scheduling tables,
        ' each with a primary key added by ALTER TABLE after its fields exist.
        DatabaseFunctions.AddField(BoreholeTableName, "StartDepth", "DOUBLE", True, True, False)
        DatabaseFunctions.AddField(BoreholeTableName, "PlannedDepth", "DOUBLE", True, True, False)
        DatabaseFunctions.AddField(BoreholeTableName, "Sequence", "INTEGER", True, True, False)
        DatabaseFunctions.AddField(BoreholeTableName, "RigType", "VARCHAR(100)", True, True, False)
        DatabaseFunctions.AddField(BoreholeTableName, "Target", "VARCHAR(100)", True, True, False)
        DatabaseFunctions.AddField(BoreholeTableName, "DateStarted", "DATETIME", True, True, False)
        DatabaseFunctions.AddField(BoreholeTableName, "DateCompleted", "DATETIME", True, True, False)
        '
        DatabaseFunctions.CreateTable("schedShutDowns")
        DatabaseFunctions.AddField("schedShutDowns", "DateFrom", "DATETIME", False, True, False)
        DatabaseFunctions.AddField("schedShutDowns", "DateTo", "DATETIME", False, True, False)
        DatabaseFunctions.AddField("schedShutDowns", "Name", "VARCHAR", False, True, False)
        ' Name is the key of the shutdown table, so each shutdown period must have a distinct
        ' name.
        mSQL = "ALTER TABLE schedShutDowns ADD CONSTRAINT PKName PRIMARY KEY (Name)"
        DatabaseFunctions.ExecuteSQL(mSQL, True, False, Nothing, Nothing)
        DatabaseFunctions.CreateIndex("schedShutDowns", "Name", True)
        '
        DatabaseFunctions.CreateTable("schedTargetPriority")
        DatabaseFunctions.AddField("schedTargetPriority", ProjectFieldName, "VARCHAR", False, True, False)
        DatabaseFunctions.AddField("schedTargetPriority", "Target", "VARCHAR", False, True, False)
        DatabaseFunctions.AddField("schedTargetPriority", "Priority", "INTEGER", False, True, False)
        DatabaseFunctions.AddField("schedTargetPriority", "MaxRigs", "INTEGER", False, True, False)
        ' The composite key allows one row per priority value for each target within a project.
        mSQL = "ALTER TABLE schedTargetPriority ADD CONSTRAINT PKTarget PRIMARY KEY (" & fPar(ProjectFieldName) & ",Target,Priority)"
        DatabaseFunctions.ExecuteSQL(mSQL, True, False, Nothing, Nothing)
        '
        DatabaseFunctions.CreateTable("schedRigs")
        DatabaseFunctions.AddField("schedRigs", "RigType", "VARCHAR", False, True, False)
        DatabaseFunctions.AddField("schedRigs", DepthFromFieldName, "DOUBLE", False, True, False)
        DatabaseFunctions.AddField("schedRigs", DepthToFieldName, "DOUBLE", False, True, False)
        DatabaseFunctions.AddField("schedRigs", "DrillingRate", "DOUBLE", False, True, False)
        DatabaseFunctions.AddField("schedRigs", "DrillingCost", "CURRENCY", False, True, False)
        ' Rig rows are keyed by rig type and depth-from, so one rig type can have several rows,
        ' each with its own depth range, rate and cost.
        mSQL = "ALTER TABLE schedRigs ADD CONSTRAINT PKRigs PRIMARY KEY (RigType," & fPar(DepthFromFieldName) & ")"
        DatabaseFunctions.ExecuteSQL(mSQL, True, False, Nothing, Nothing)

        ' Schemas are refreshed after the structural changes so schema lookups made afterwards see
        ' the new tables and fields.
        DatabaseFunctions.RefreshSchemas(True)

    End Sub


End Class
