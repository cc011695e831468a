' Stores documents against a project and borehole in a Documents table and opens them again, and
' also saves map sections, finds the midpoint of the boreholes on a section, and marks which
' sections each borehole lies on. SaveDocument makes sure the table and its EmbeddedDocument field
' exist, then writes either just the file path or the file's contents, choosing the SQL dialect
' from CurrentDBType. OpenAndDisplayDocument reads those rows back: it tries the stored path
' first, then falls back to writing the embedded contents to a temporary file. ParamMarker,
' AddParameters and ExecuteParameterSQL are shared by all the queries. Values are bound in call
' order as @p0, @p1 and so on, so the markers in each SQL string must appear in the same order as
' the values passed.
Imports System.Data.SqlClient
Imports devDept.Geometry
Partial Module DatabaseFunctions

    Public Function OpenAndDisplayDocument(Project As String, Borehole As String, Document As String) As Boolean
        Try
' First check if the path to some document exists i.e. perhaps it is located in a network
            If Borehole = "" Then Borehole = Project
            ' The three values are bound in the order project, borehole, document name, matching
            ' markers 0, 1 and 2.
            Dim sqlstring As String = "SELECT DocumentPath FROM Documents WHERE " & fPar(ProjectFieldName) & " = " & ParamMarker(0) & " AND " & fPar(BoreholeFieldName) & " = " & ParamMarker(1) & " AND DocumentName = " & ParamMarker(2) & ";"

            Dim DBConnection As New MyDBConnection
            ' The Using block closes the connection when it ends, including on the early Exit
            ' Function below.
            Using DBConnection.Connection
                Dim Command = DBConnection.Connection.CreateCommand
                Command.CommandText = sqlstring
                AddParameters(Command, Project, Borehole, Document)
                Dim DBReader = Command.ExecuteReader()
                ' Only the first matching row is checked. Exit Do leaves the loop whether or not
                ' its path exists, so later duplicate rows are never tried here.
                Do While DBReader.Read()
' First check if there is a valid path
                    If IO.File.Exists(DBReader.Item(0)) Then
                        OpenDocument(DBReader.Item(0))
                        OpenAndDisplayDocument = True
                        Exit Function
                    End If
                    Exit Do
                Loop
                DBReader.Close()
                Command.Dispose()
            End Using
' Now check if we have embedded document
            sqlstring = "SELECT EmbeddedDocument,DocumentPath FROM Documents WHERE " & fPar(ProjectFieldName) & " = " & ParamMarker(0) & " AND " & fPar(BoreholeFieldName) & " = " & ParamMarker(1) & " AND DocumentName = " & ParamMarker(2) & ";"

            ' This second query runs only when no row was found or the stored path no longer
            ' exists. It uses a fresh connection because the first one was closed by its Using
            ' block.
            Dim DBConnection2 As New MyDBConnection
            Using DBConnection2.Connection
                Dim Command = DBConnection2.Connection.CreateCommand
                Command.CommandText = sqlstring
                AddParameters(Command, Project, Borehole, Document)
                Dim DBReader = Command.ExecuteReader()

                Dim Data() As Byte, TempFile As String
                ' Each matching row is written out and opened in turn. The function returns True
                ' once any row is opened; if no row matches, it returns the Boolean default of
                ' False.
                Do While DBReader.Read
                    ' The temporary copy takes only the file name from the stored path, so a
                    ' stored path ending in report.pdf becomes report.pdf in the temp folder.
                    ' FileMode.Create overwrites an earlier copy of the same name.
                    TempFile = TempFolder() & ReturnFileNameNoFolders(DBReader.Item(1))
                    Data = DBReader.Item(0)

                    Dim writeStream As New IO.FileStream(TempFile, IO.FileMode.Create)
                    writeStream.Write(Data, 0, Data.Length)
                    writeStream.Close()
                    OpenDocument(TempFile)
                    OpenAndDisplayDocument = True
                Loop
                DBReader.Close()
                Command.Dispose()
            End Using
        Catch ex As Exception
            OpenAndDisplayDocument = False
            FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' The file is read from DocumentFileName on disk and stored under DocumentAlias. Any failure
    ''' is printed, and is shown to the user only when ReportError is True.
    ''' </summary>
    Public Function SaveDocument(Project As String, Borehole As String, DocumentFileName As String, DocumentAlias As String, Description As String, ReportError As Boolean)
' Saves the selected document either in a text or binary field
        Dim sqlstring As String

        If Description = "" Then Description = DocumentFileName
        Try
            ' The table and the EmbeddedDocument column are created on demand, so a database made
            ' before embedding existed still accepts the INSERTs below.
            If Not CheckIfTableExists("Documents") Then CreateDocumentTable(True)
            If Not CheckIfFieldExists("Documents", "EmbeddedDocument") Then AddField("Documents", "EmbeddedDocument", "OLEOBJECT", True, True, False)
            ' EmbedDocuments chooses between storing the file's contents and storing only its path
            ' (the Else branch).
            If EmbedDocuments Then
' First delete any record of this borehole with the same document alias
                sqlstring = "DELETE * from Documents WHERE Documents." & fPar(ProjectFieldName) & " = " & ParamMarker(0) & " AND Documents." & fPar(BoreholeFieldName) & " = " & ParamMarker(1) & " AND  Documents.DocumentName = " & ParamMarker(2) & " ;"
                ' Only Access accepts "DELETE * from", so every other database type gets the
                ' standard DELETE FROM.
                If CurrentDBType <> "MSAccess" Then sqlstring = Replace(sqlstring, "DELETE * from", "DELETE FROM")
                ' A failed delete is only printed, so the INSERT is still attempted even if an
                ' older record could not be removed.
                Try
                    ExecuteParameterSQL(sqlstring, CurrentProject, Borehole, DocumentAlias)
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
                Select Case CurrentDBType
                    Case "MSAccess"
                        Dim MyFileStream As New IO.FileStream(DocumentFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                        Dim MyStreamReader As New IO.StreamReader(MyFileStream)

                        sqlstring = "INSERT INTO Documents (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & ",DocumentName,DocumentDescription,DocumentPath,ModifiedBy,DateModified,EmbeddedDocument) "
                        ' The date is written into the SQL text between # delimiters rather than
                        ' bound, so only seven values are bound. The invariant culture keeps the
                        ' format the same whatever the user's locale.
                        sqlstring &= "VALUES (?,?,?,?,?,?,#" & Now().ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#,?);"
                        Debug.Print(sqlstring)

                        Dim NewConnection As New MyDBConnection()
                        Dim MyCommand = NewConnection.Connection.createcommand
                        MyCommand.CommandText = sqlstring
                        ' These six values fill the first six ? markers in order. The
                        ' EmbeddedDocument parameter added below fills the seventh, because ?
                        ' markers are matched by position.
                        AddParameters(MyCommand, CurrentProject, Borehole, DocumentAlias, Description, DocumentFileName, Environment.UserName())
                        Dim MyData As String
                        ' IsTextFile decides how the contents are bound: as a byte array the
                        ' length of the file for binary files, or as an ODBC Text value read with
                        ' ReadAllText for text files.
                        If Not IsTextFile(DocumentFileName) Then
                            Dim bytes(MyFileStream.Length - 1) As Byte
                            MyFileStream.Read(bytes, 0, MyFileStream.Length)
                            MyCommand.Parameters.AddWithValue("@EmbeddedDocument", MyFileStream.Length).Value = bytes
                        Else
                            MyData = System.IO.File.ReadAllText(DocumentFileName)
                            MyCommand.Parameters.Add("@EmbeddedDocument", System.Data.Odbc.OdbcType.Text).Value = MyData
                        End If
                        Try
                            MyCommand.ExecuteNonQuery()
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                            If ReportError Then FormatError(ex, "", False, 0)
                        End Try
                        NewConnection.Dispose()
                        MyFileStream.Close()
                        MyStreamReader = Nothing
                        MyFileStream = Nothing
                    Case "ODBC"
                        Dim MyFileStream As New IO.FileStream(DocumentFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                        Dim MyStreamReader As New IO.StreamReader(MyFileStream)

                        ' This matches the Access branch, with the same # date literal and
                        ' positional ? markers.
                        sqlstring = "INSERT INTO Documents (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & ",DocumentName,DocumentDescription,DocumentPath,ModifiedBy,DateModified,EmbeddedDocument) VALUES (?,?,?,?,?,?,#" & Now().ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#,?);"
                        Debug.Print(sqlstring)

                        Dim NewConnection As New MyDBConnection()
                        Dim MyCommand = NewConnection.Connection.createcommand
                        MyCommand.CommandText = sqlstring
                        AddParameters(MyCommand, CurrentProject, CurrentBorehole, DocumentAlias, Description, DocumentFileName, Environment.UserName())
                        Dim MyData As String
                        If Not IsTextFile(DocumentFileName) Then
                            Dim bytes(MyFileStream.Length - 1) As Byte
                            MyFileStream.Read(bytes, 0, MyFileStream.Length)
                            MyCommand.Parameters.AddWithValue("@EmbeddedDocument", MyFileStream.Length).Value = bytes
                        Else
                            MyData = System.IO.File.ReadAllText(DocumentFileName)
                            MyCommand.Parameters.Add("@EmbeddedDocument", System.Data.Odbc.OdbcType.Text).Value = MyData
                        End If
                        Try
                            MyCommand.ExecuteNonQuery()
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                            If ReportError Then FormatError(ex, "", False, 0)
                        End Try
                        NewConnection.Dispose()
                        MyFileStream.Close()
                        MyStreamReader = Nothing
                        MyFileStream = Nothing
                    Case "SQL Server"
                        Dim fs As IO.Stream
                        Dim br As IO.BinaryReader

                        fs = New IO.FileStream(DocumentFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                        br = New IO.BinaryReader(fs)
                        ' The whole file is read into memory before the command is built.
                        ' ReadBytes takes the stream length, so a 2,048-byte file gives a
                        ' 2,048-element array.
                        Dim bytes() As Byte = br.ReadBytes(fs.Length)
                        br.Close()
                        sqlstring = "INSERT INTO Documents (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & ",DocumentName,DocumentDescription,DocumentPath,ModifiedBy,DateModified,EmbeddedDocument) VALUES "
                        ' SQL Server gets the date as an ISO string with a T separator, inside
                        ' quotes. The contents are bound by name as @Data, separate from the @p0
                        ' to @p5 values added by AddParameters.
                        sqlstring &= "(@p0,@p1,@p2,@p3,@p4,@p5,'" _
                            & Now().ToString("yyyy-MM-dd'T'HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',@Data);"
                        Debug.Print(sqlstring)

                        ' The command is built without a connection; InsertUpdateDataSQLServer
                        ' attaches one and runs it.
                        Dim cmd As New System.Data.SqlClient.SqlCommand(sqlstring)
                        AddParameters(cmd, CurrentProject, Borehole, DocumentAlias, Description, DocumentFileName, Environment.UserName())
                        cmd.Parameters.Add("@Data", System.Data.SqlDbType.Binary).Value = bytes

                        InsertUpdateDataSQLServer(cmd)

                    Case "MySQL"
                        ' The date and the file's bytes go as parameters too, @p6 and @p7.
                        sqlstring = "INSERT INTO Documents (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & ",DocumentName,DocumentDescription,DocumentPath,ModifiedBy,DateModified,EmbeddedDocument) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7);"
                        ' The eight values bind to @p0 to @p7 in order, so the date and the byte
                        ' array must stay seventh and eighth.
                        ExecuteParameterSQL(sqlstring, CurrentProject, Borehole, DocumentAlias, Description, DocumentFileName, Environment.UserName(), Now(), IO.File.ReadAllBytes(DocumentFileName))
                End Select
            Else
' **************************************************************************************************************************** '
' In this case we just add the path to the document                                                                               '
' **************************************************************************************************************************** '
                sqlstring = "INSERT INTO Documents (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & ",DocumentName,DocumentPath,ModifiedBy,DateModified) VALUES (" & ParamMarker(0) & "," & ParamMarker(1) & "," & ParamMarker(2) & "," & ParamMarker(3) & "," & ParamMarker(4) & "," & ParamMarker(5) & ");"
                ' Only the path is stored here, and the six values fill markers 0 to 5 in the
                ' order of the column list.
                ExecuteParameterSQL(sqlstring, CurrentProject, CurrentBorehole, DocumentAlias, DocumentFileName, Environment.UserName(), Now())
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
            If ReportError Then
                FormatError(ex, "", False, 0)
            End If
        End Try
    End Function

' *********************************************  SQL Server ONLY !!! ************************************************* '
    Public Function InsertUpdateDataSQLServer(ByVal cmd As SqlCommand) As Boolean
        ' Each call opens its own connection and disposes of it in the Finally block, whether or
        ' not the command succeeds.
        Dim DBConn As New MyDBConnection
        '----------------------------------------------------------
        'Definition of sql-command
        '----------------------------------------------------------

        cmd.CommandType = CommandType.Text
        cmd.Connection = DBConn.Connection

        '----------------------------------------------------------
        'Execute command
        '----------------------------------------------------------
        Try
            cmd.ExecuteNonQuery()
            InsertUpdateDataSQLServer = True
        Catch ex As Exception
            ' The error is reported to the user here, and False is returned instead of the
            ' exception being rethrown.
            FormatError(ex, " while attempting INSERT", False, 0)
            InsertUpdateDataSQLServer = False
        Finally
            DBConn.Dispose()
        End Try
    End Function
' *********************************************  SQL Server ONLY !!! ************************************************* '

    Function ExtractPrefix(SourceTableName As String, SourceField As String, Destfield As String) As Boolean
' Extracts the prefix in a field such as BH2_20, leaving behind BH2.
' This is used to derive borehole names from test names
        Dim SQLString As String, prefix As String, newstring As String
        Try
            ' GROUP BY on the source field gives each distinct value once, so each UPDATE below
            ' covers every row sharing that value.
            SQLString = "SELECT " & fPar(SourceTableName) & "." & fPar(SourceField) & " FROM " & fPar(SourceTableName) & _
             " GROUP BY " & fPar(SourceTableName) & "." & fPar(SourceField) & ";"

            Dim DBConnection As New MyDBConnection
            Using DBConnection.Connection
                Dim Command = DBConnection.Connection.CreateCommand
                Command.CommandText = SQLString
                Dim DBReader = Command.ExecuteReader()
                Do While DBReader.Read()
                    ' The new value comes from TextPart applied to the source value.
                    prefix = TextPart(DBReader.Item(0))
                    HelpMessage("Processing : " & DBReader.Item(0) & "-" & prefix)
                    newstring = "UPDATE " & fPar(SourceTableName) & " SET " & fPar(SourceTableName) & "." & fPar(Destfield) & " = " & ParamMarker(0) & " WHERE " _
                           & fPar(SourceTableName) & "." & fPar(SourceField) & " = " & ParamMarker(1) & ";"
                    Try
                        ' ExecuteParameterSQL opens a separate connection for each UPDATE while
                        ' this reader stays open on its own connection. An error on one value is
                        ' only printed, and the loop moves on to the next value.
                        ExecuteParameterSQL(newstring, prefix, DBReader.Item(0))
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try
                Loop
                DBReader.Close()
                Command.Dispose()
            End Using

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Function
    Public Function SaveSections(InSections() As MapSection) As Boolean
        Dim SQLString As String, Record As String
        ' Every section row is removed before the array is written back, so the table ends up
        ' holding exactly the sections passed in. SQL Server uses its own form of DELETE.
        SQLString = "DELETE * FROM Sections"
        If CurrentDBType = "SQL Server" Then
            SQLString = "DELETE  Sections"
        End If
        ExecuteSQL(SQLString, True, False, Nothing, Nothing)

        ' The loop starts at index 1, so element 0 of InSections is never saved.
        For J = 1 To UBound(InSections)
            SQLString = "INSERT INTO Sections (Project,SectionName,x1,y1,z1,x2,y2,z2,xScale,yScale,TopElevation,WidthLeft,WidthRight,SheetSize,Orientation,LeftOffset) "
            ' Text fields are bound as parameters 0 to 3: Project, SectionName, SheetSize,
            ' Orientation. Numbers are written into the SQL through InvariantText, so an x1 of
            ' 12.5 appears as 12.5 even where the locale uses a decimal comma.
            Record = "VALUES (" & ParamMarker(0) & "," & ParamMarker(1) & ","
            Record &= InvariantText(InSections(J).x1) & ","
            Record &= InvariantText(InSections(J).y1) & ","
            Record &= InvariantText(InSections(J).z1) & ","
            Record &= InvariantText(InSections(J).x2) & ","
            Record &= InvariantText(InSections(J).y2) & ","
            Record &= InvariantText(InSections(J).z2) & ","
            Record &= InvariantText(InSections(J).xScale) & ","
            Record &= InvariantText(InSections(J).yScale) & ","
            Record &= InvariantText(InSections(J).TopElevation) & ","
            Record &= InvariantText(InSections(J).WidthLeft) & ","
            Record &= InvariantText(InSections(J).WidthRight) & ","
            Record &= ParamMarker(2) & ","
            Record &= ParamMarker(3) & ","
            Record &= InvariantText(InSections(J).LeftOffset) & ");"

            SQLString &= Record
            Debug.Print(SQLString)
            Try
                ' A failed insert is reported, and the loop continues with the next section.
                ExecuteParameterSQL(SQLString, InSections(J).Project, InSections(J).SectionName, InSections(J).SheetSize, InSections(J).Orientation)
            Catch ex As Exception
                FormatError(ex, "", False, 0)
            End Try
        Next J

    End Function
    ''' <summary>
    ''' Only boreholes flagged OnThisSection count, and each contributes the midpoint of its first
    ''' and last downhole points. For example, one borehole running from (0,0,0) to (0,0,-20) and
    ''' another from (10,4,0) to (10,4,-10) have midpoints (0,0,-10) and (10,4,-5). Their average is
    ''' (5,2,-7.5).
    ''' </summary>
    Public Function GetSectionDataMidpoint(ByRef BHs As BoreholeMapLayer) As Point3D
        Dim npoints As Integer, NBH As Integer
        GetSectionDataMidpoint = New Point3D
        GetSectionDataMidpoint.X = 0
        GetSectionDataMidpoint.Y = 0
        GetSectionDataMidpoint.Z = 0
        NBH = 0
        For J = 1 To UBound(BHs.Boreholes)
            If BHs.Boreholes(J).OnThisSection Then
                ' The point arrays are used from index 1 to their upper bound, so the last point
                ' is at UBound.
                npoints = UBound(BHs.Boreholes(J).DHPoints)
                GetSectionDataMidpoint.X += (BHs.Boreholes(J).DHPoints(1).x + BHs.Boreholes(J).DHPoints(npoints).x) / 2
                GetSectionDataMidpoint.Y += (BHs.Boreholes(J).DHPoints(1).y + BHs.Boreholes(J).DHPoints(npoints).y) / 2
                GetSectionDataMidpoint.Z += (BHs.Boreholes(J).DHPoints(1).z + BHs.Boreholes(J).DHPoints(npoints).z) / 2
                NBH += 1
            End If
        Next J
        ' When no borehole has OnThisSection set, NBH is 0 and the coordinates stay at 0.
        If NBH > 0 Then
            GetSectionDataMidpoint.X /= NBH
            GetSectionDataMidpoint.Y /= NBH
            GetSectionDataMidpoint.Z /= NBH
        End If

    End Function

    ''' <summary>
    ''' This sub resets and then rebuilds each borehole's OnSection list and OnThisSection flag from
    ''' the current section width polygons.
    ''' </summary>
    Public Sub AssignBoreholesToSections(ByRef BHs As BoreholeMapLayer, ByRef Sects() As MapSection, FlagSection As String)
        ' Based on the linework, assign Boreholes/wells to all Sections they are on. Boreholes are modified below this linework
        ' Linework could be road lines or a width polygon from a defined Section
        Try
            Dim SectionLinePoints(4) As MapPoint
            ' Both markers are cleared first, so sections from an earlier call never stay attached
            ' to a borehole.
            For J = 1 To UBound(BHs.Boreholes)
                BHs.Boreholes(J).OnSection.Clear()
                BHs.Boreholes(J).OnThisSection = False
            Next J
            ' A borehole belongs to a section if any of its downhole points falls inside that
            ' section's width polygon. This is why every point is tested against every section.
            For J = 1 To UBound(BHs.Boreholes)
                For K = 1 To UBound(BHs.Boreholes(J).DHPoints)
                    Dim BHPoint As New MapPoint
                    BHPoint.x = BHs.Boreholes(J).DHPoints(K).x
                    BHPoint.y = BHs.Boreholes(J).DHPoints(K).y
                    BHPoint.z = BHs.Boreholes(J).DHPoints(K).z
                    For I = 1 To UBound(Sects)
                        ' Slots 1 to 4 hold the polygon corners, passed in the order P1, P3, P4,
                        ' P2; slot 0 is left unset.
                        SectionLinePoints(1) = Sects(I).WidthPolygon.P1
                        SectionLinePoints(2) = Sects(I).WidthPolygon.P3
                        SectionLinePoints(3) = Sects(I).WidthPolygon.P4
                        SectionLinePoints(4) = Sects(I).WidthPolygon.P2
                        If IsPointInPolygon(BHPoint, SectionLinePoints) Then
                            ' Several points of the same borehole can fall inside the same
                            ' section, so Contains keeps each section name in the list only once.
                            If Not BHs.Boreholes(J).OnSection.Contains(Sects(I).SectionName) Then BHs.Boreholes(J).OnSection.Add(Sects(I).SectionName)
                            If Sects(I).SectionName = FlagSection Then
                                BHs.Boreholes(J).OnThisSection = True
                            End If
                        End If
                    Next I
                Next K
            Next J
        Catch Ex As Exception
            FormatError(Ex, " - While Assigning BHs to sections ", True, 0)
        End Try
    End Sub

    Friend Function ParamMarker(Index As Integer) As String
        ' Access and ODBC use positional ? markers. The other types use named markers, so index 2
        ' gives @p2. Either way, the markers line up with the names AddParameters assigns.
        If CurrentDBType = "MSAccess" OrElse CurrentDBType = "ODBC" Then Return "?"
        Return "@p" & Index
    End Function

    Friend Function InvariantText(Value As Object) As String
        ' Numbers written into SQL text always use a point as the decimal separator.
        Return Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture)
    End Function

    Friend Sub AddParameters(Command As System.Data.IDbCommand, ParamArray Values() As Object)
        For I = 0 To Values.Length - 1
            Dim Param = Command.CreateParameter()
            Param.ParameterName = "@p" & I
            Param.Value = If(Values(I) Is Nothing, CObj(String.Empty), Values(I))
            Command.Parameters.Add(Param)
        Next I
    End Sub

    ''' <summary>
    ''' Each statement runs on a new connection that the Using block closes afterwards. Exceptions
    ''' reach the caller, which is why callers wrap it in Try.
    ''' </summary>
    Private Sub ExecuteParameterSQL(SQL As String, ParamArray Values() As Object)
        Dim DBConnection As New MyDBConnection
        Using DBConnection.Connection
            Dim Command As System.Data.IDbCommand = DBConnection.Connection.CreateCommand
            Command.CommandText = SQL
            AddParameters(Command, Values)
            Command.ExecuteNonQuery()
            Command.Dispose()
        End Using
    End Sub

End Module
