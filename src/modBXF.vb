Imports System.IO
Module modBXF
    Public Class clsBXFFileReader
        Private bxfProject As String
        Private bxfBorehole As String
        Private bxfUser As String
        Private bxfComputer As String
        Private bxfDomain As String
        Private bxfDate As Date
        Private bxfVersion As String
        Private TablesList As New List(Of String)
        Private bxfDataTables As New List(Of bxfTable)
        Private bxfPath As String

        Public ReadOnly Property DataTables() As List(Of bxfTable)
            Get
                Return bxfDataTables
            End Get
        End Property

        Public ReadOnly Property bxfTables() As List(Of String)
            Get
                Return TablesList
            End Get
        End Property

        Public ReadOnly Property Version() As String
            Get
                Return bxfVersion
            End Get
        End Property
        Public ReadOnly Property DateCreated() As Date
            Get
                Return bxfDate
            End Get
        End Property
        Public ReadOnly Property CreatedBy() As String
            Get
                Return bxfUser
            End Get
        End Property
        Public ReadOnly Property CreatedComputerName() As String
            Get
                Return bxfComputer
            End Get
        End Property
        Public ReadOnly Property CreatedDomainName() As String
            Get
                Return bxfDomain
            End Get
        End Property
        Public ReadOnly Property Project() As String
            Get
                Return bxfProject
            End Get
        End Property
        Public ReadOnly Property Borehole() As String
            Get
                Return bxfBorehole
            End Get
        End Property

        Public Sub New(BXFFileName As String)
            bxfPath = BXFFileName
            ReadFile()
        End Sub


        Private Sub ReadFile()
            Dim sLine As String
            Dim dlg As bxfTable
            Dim tname As String
            Dim reci As Long
            Dim ri As Long
            Try
                Using inf As New System.IO.StreamReader(bxfPath)
                    ' get versions
                    sLine = inf.ReadLine
                    bxfVersion = fParse(sLine, 2, "|")
                    sLine = inf.ReadLine
                    bxfDate = fParse(sLine, 2, "|")
                    sLine = inf.ReadLine
                    bxfUser = fParse(sLine, 2, "|")
                    sLine = inf.ReadLine
                    bxfComputer = fParse(sLine, 2, "|")
                    sLine = inf.ReadLine
                    bxfDomain = fParse(sLine, 2, "|")
                    ' get project and borehole
                    sLine = inf.ReadLine
                    bxfProject = fParse(sLine, 2, "|")
                    sLine = inf.ReadLine
                    bxfBorehole = fParse(sLine, 2, "|")
                    Dim dt As New List(Of bxfTable)
                    Do Until sLine = vbNullString
                        ' check for new table
                        If Left(sLine, 1) <> "#" Then
                            If fParse(sLine, 1, "|") = "Record" Then
                                ' new table?
                                tname = NoBrackets(fParse(sLine, 2, "|"))
                                If Not TablesList.Contains(tname) Then
                                    TablesList.Add(tname)
                                    dlg = New bxfTable
                                    dlg.Tablename = tname
                                    bxfDataTables.Add(dlg)
                                End If
                                ' get the record items new info shopuld be for new ri
                                sLine = inf.ReadLine
                                Dim rec As New bxfRecord
                                Do Until fParse(sLine, 1, "|") = "Record Ends"
                                    Dim itm As New bxfItem
                                    itm.FieldName = NoBrackets(fParse(sLine, 1, "|"))
                                    itm.Value = fParse(sLine, 2, "|")
                                    itm.FieldType = fParse(sLine, 3, "|")
                                    rec.Items.Add(itm)
                                    sLine = inf.ReadLine
                                Loop
                                ' find the correct data table
                                If rec.Items.Count > 1 Then
                                    For ri = 0 To bxfDataTables.Count - 1
                                        If bxfDataTables(ri).Tablename = tname Then
                                            reci = ri
                                        End If
                                    Next
                                    bxfDataTables(reci).Records.Add(rec)
                                End If

                            End If
                        End If
                        sLine = inf.ReadLine
                    Loop
                    ' use a while to get every line
                    ' create a new one for each table found.
                    ' while a new border is found then add it to the record
                    ' shou have a record created for each block of information that needs to be inserted or changed.
                End Using
            Catch ex As Exception
                FormatError(ex, "", False, 0)
            End Try
        End Sub

        Public Function GetBXFTableFieldsList(Intable As String) As List(Of String)
            ' use the bxfdatatables list to get to each record and to the fields in that table
            Dim Fieldslist As New List(Of String)
            For Each tbl As bxfTable In bxfDataTables
                If tbl.Tablename = Intable Then
                    For Each rec As bxfRecord In tbl.Records
                        For Each itm As bxfItem In rec.Items
                            If Not Fieldslist.Contains(itm.FieldName) Then
                                Fieldslist.Add(itm.FieldName)
                            End If
                        Next
                    Next
                End If
            Next
            Return Fieldslist
        End Function

        Public Function GetBXFTabletype(Intable As String) As String
            ' find the fields in the table and see if it has project and borehole. The name is a general identifier, but fields 
            ' are what really identify the type
            ' types are BHData, Interval, PointDepth, UIMMeta, Duplicate, Control, BoxRun, Point Depth,Point Reading, Color Line
            Dim TabType As String = ""
            Dim Tfieldslist As New List(Of String)
            Tfieldslist = GetBXFTableFieldsList(Intable)
            If Intable = BoreholeTableName Then
                TabType = "Boreholes"
            Else
                If Tfieldslist.Contains(ProjectFieldName) And Tfieldslist.Contains(BoreholeFieldName) Then
                    TabType = "BHData"
                End If

                If Tfieldslist.Contains(DepthFromFieldName) And Tfieldslist.Contains(DepthToFieldName) Then
                    TabType = "Interval"
                ElseIf Tfieldslist.Contains(PointDepthFieldName) Then
                    TabType = "Point Depth"
                ElseIf Intable = "SubmittedControls" Then
                    TabType = "SubmittedControls"
                ElseIf Intable = "SubmittedDuplicates" Then
                    TabType = "SubmittedDuplicates"
                End If
            End If
            Return TabType
        End Function

        Public Function GetBXFTableMinFrom(intable As String) As List(Of Double)
            ' From a bxf file get the distinct from depth. There may be some interval values in the bxf that overlap, so this should remove them
            Dim FromList As New List(Of Double)
            Dim ToList As New List(Of Double)
            Dim MinFromList As New List(Of Double)
            GetBXFTableMinFrom = MinFromList
            If GetBXFTabletype(intable) <> "Interval" Then
                Exit Function
            End If
            For Each tbl As bxfTable In bxfDataTables
                If tbl.Tablename = intable Then
                    For Each rec As bxfRecord In tbl.Records
                        For Each itm As bxfItem In rec.Items
                            If itm.FieldName = DepthFromFieldName Then FromList.Add(itm.Value)
                            If itm.FieldName = DepthToFieldName Then ToList.Add(itm.Value)
                        Next
                    Next
                End If
            Next
            FromList.Sort()
            ToList.Sort()
            Dim laste As Double = -1
            Dim rs As Long
            ' find the first from, if its not equal to the previous to then add it to minfrom
            For rs = 0 To FromList.Count - 1
                If FromList(rs) <> laste Then
                    MinFromList.Add(FromList(rs))
                End If
                laste = ToList(rs)
            Next
            Return MinFromList
        End Function

        Public Function GetBXFTableMaxto(intable As String) As List(Of Double)
            Dim FromList As New List(Of Double)
            Dim ToList As New List(Of Double)
            Dim MaxToList As New List(Of Double)
            GetBXFTableMaxto = MaxToList
            If GetBXFTabletype(intable) <> "Interval" Then
                Exit Function
            End If
            For Each tbl As bxfTable In bxfDataTables
                If tbl.Tablename = intable Then
                    For Each rec As bxfRecord In tbl.Records
                        For Each itm As bxfItem In rec.Items
                            If itm.FieldName = DepthFromFieldName Then FromList.Add(itm.Value)
                            If itm.FieldName = DepthToFieldName Then ToList.Add(itm.Value)
                        Next
                    Next
                End If
            Next
            FromList.Sort()
            ToList.Sort()
            Dim laste As Double = -1
            Dim rs As Long
            ' find the last to, if its not equal to the previous from then add it to maxto
            For rs = FromList.Count - 1 To 0 Step -1
                If ToList(rs) <> laste Then
                    MaxToList.Add(ToList(rs))
                End If
                laste = FromList(rs)
            Next
            MaxToList.Sort()
            Return MaxToList
        End Function

        Public Function GetTableIndex(TableName As String) As Long
            Return bxfTables.IndexOf(TableName)
        End Function

    End Class

    Function FormatBXFItem(BItem As bxfItem) As String
        Dim bitem_Value As String = BItem.Value
        Dim bitem_FieldType As String = BItem.FieldType
        Dim Lretstr As String

        If bitem_Value = "NaN" And bitem_FieldType = "DOUBLE" Then
            bitem_Value = -999999999999
        End If

        If bitem_FieldType = "VARCHAR" Then
            bitem_Value = QuoteBXFText(bitem_Value)
        End If

        If bitem_FieldType = "BIT" Then
            bitem_Value = RemoveChars(bitem_Value, "'")
        End If

        If (bitem_FieldType = "DATETIME" Or bitem_FieldType = "DATE") And CurrentDBType = "MySQL" Then
            bitem_Value = "'" & FormatBXFDateToMySQL(bitem_Value) & "'"
        End If

        If bitem_FieldType = "DATETIME" And CurrentDBType = "SQL Server" Then
            bitem_Value = "#" & RemoveChars(bitem_Value, "'") & "#"
        End If

        If bitem_FieldType = "LONGBINARY" Then
            bitem_Value = "@" & RemoveChars(BItem.FieldName, " ")
        End If


        If bitem_FieldType <> "VARCHAR" And bitem_FieldType <> "DATETIME" And bitem_FieldType <> "LONGBINARY" _
            And Not IsNumeric(bitem_Value) And LCase(bitem_Value) <> "true" And LCase(bitem_Value) <> "false" Then
            bitem_Value = QuoteBXFText(bitem_Value)
        End If

        Lretstr = bitem_Value

        Return Lretstr
    End Function

    Private Function QuoteBXFText(ByVal Text As String) As String
        If Left(Text, 1) = "'" Then Text = Mid(Text, 2)
        If Right(Text, 1) = "'" Then Text = Left(Text, Len(Text) - 1)
        If CurrentDBType = "MySQL" Then Text = Replace(Text, "\", "\\")
        Return "'" & Replace(Text, "'", "''") & "'"
    End Function

    Function ImportMergeBHDataRecords(bxfTable As bxfTable, Projectname As String, Boreholename As String) As Boolean
        Try

            Dim dsql As String = ""

            Dim bvList As New List(Of Byte())
            Dim bnList As New List(Of String)
            For Each itm As bxfRecord In bxfTable.Records
                dsql = "UPDATE " & fPar(bxfTable.Tablename) & " SET "
                bvList = New List(Of Byte())
                bnList = New List(Of String)
                For Each bitem As bxfItem In itm.Items
                    If Not CheckIfFieldExists(bxfTable.Tablename, bitem.FieldName) Then
                        AddField(bxfTable.Tablename, bitem.FieldName, bitem.FieldType, True, True, True)
                    End If

                    If bitem.FieldName <> ProjectFieldName And bitem.FieldName <> BoreholeFieldName Then
                        If bitem.FieldType = "LONGBINARY" Then
                            bvList.Add(System.Convert.FromBase64String(bitem.Value))
                            bnList.Add("@" & bitem.FieldName)
                            dsql = dsql & " " & fPar(bitem.FieldName) & "=? ,"
                            Debug.Print(dsql)
                        Else
                            dsql = dsql & " " & fPar(bitem.FieldName) & "=" & FormatBXFItem(bitem) & " ,"
                            Debug.Print(dsql)
                        End If

                    End If
                Next
                dsql = Left(dsql, Len(dsql) - 1)
                dsql = dsql & " WHERE " & fPar(ProjectFieldName) & "='" & Replace(Projectname, "'", "''") & "' AND " & fPar(BoreholeFieldName) & "='" & Replace(Boreholename, "'", "''") & "';"
                Debug.Print(dsql)
                ExecuteSQL(dsql, True, False, bvList, bnList)
            Next
            Exit Function
        Catch ex As Exception
            FormatError(ex, " while merging record", False, 0)
        End Try
    End Function

    Function ImportBXFRecords(bxfFile As clsBXFFileReader, bxfTable As bxfTable, Projectname As String, Boreholename As String) As Boolean
        Try
            Dim dsql As String
            Dim vsql As String
            Dim Insertsql As String
            Dim bvList As New List(Of Byte())
            Dim bnList As New List(Of String)
            If Not CheckIfTableExists(bxfTable.Tablename) Then
                ' get the bxf file table type. If it is an interval table and interval table needs to be created
                Dim TType As String = bxfFile.GetBXFTabletype(bxfTable.Tablename)
                Select Case TType
                    Case "Interval"
                        CreateIntervalTable(bxfTable.Tablename)
                    Case "BHData"
                        CreateGenericTable(bxfTable.Tablename)
                    Case "Point Depth" ' Point Reading
                        CreatePointMeasurementTable(bxfTable.Tablename)
                End Select
            End If
            ' create the sql for the table records
            Dim cnt As Long
            For Each itm As bxfRecord In bxfTable.Records
                cnt = cnt + 1
                dsql = "INSERT INTO " & fPar(bxfTable.Tablename) & " ("
                vsql = " VALUES ("
                bvList = New List(Of Byte())
                bnList = New List(Of String)
                If cnt / 10 = Int(cnt / 10) Then HelpMessage("Importing Record " & cnt)
                For Each bitem As bxfItem In itm.Items
                    If Not CheckIfFieldExists(bxfTable.Tablename, bitem.FieldName) Then
                        AddField(bxfTable.Tablename, bitem.FieldName, bitem.FieldType, True, False, True)
                    End If
                    If bitem.FieldType = "LONGBINARY" Then
                        bvList.Add(System.Convert.FromBase64String(bitem.Value))
                        bnList.Add("@" & RemoveSpaces(bitem.FieldName))
                        dsql = dsql & fPar(bitem.FieldName) & ","
                        vsql = vsql & "?,"
                    Else
                        dsql = dsql & fPar(bitem.FieldName) & ","
                        vsql = vsql & FormatBXFItem(bitem) & ","
                    End If
                Next
                Insertsql = Left(dsql, Len(dsql) - 1) & ") " & Left(vsql, Len(vsql) - 1) & ");"
                Debug.Print(Insertsql)
                If Not IsNothing(bvList) Then
                    ExecuteSQL(Insertsql, True, False, bvList, bnList)
                Else
                    ExecuteSQL(Insertsql, True, False, Nothing, Nothing)
                End If
            Next
            HelpMessage("Imported " & cnt & " records into table " & bxfTable.Tablename)
        Catch ex As Exception
            FormatError(ex, " while importing record", False, 0)
        End Try
    End Function

    Function DeletePointDepths(bxfTable As bxfTable, Projectname As String, Boreholename As String) As Boolean
        For Each rec As bxfRecord In bxfTable.Records
            For Each itm As bxfItem In rec.Items
                If itm.FieldName = PointDepthFieldName Then
                    Dim dsql As String
                    dsql = "DELETE * FROM " & fPar(bxfTable.Tablename) & " WHERE " & fPar(ProjectFieldName) & "='" & Replace(Projectname, "'", "''") & "' AND " & fPar(BoreholeFieldName) & "='" & Replace(Boreholename, "'", "''") & "' AND " & fPar(PointDepthFieldName) & "=" & FormatBXFItem(itm) & ";"
                    If CurrentDBType <> "MSAccess" Then dsql = Replace(dsql, "DELETE * FROM", "DELETE FROM")
                    Debug.Print(dsql)
                    ExecuteSQL(dsql, True, False, Nothing, Nothing)
                End If
            Next
        Next
    End Function

    Sub ImportBxfTable(bxfFile As clsBXFFileReader, ImportTable As String, ImportAction As String)
        Dim ProjName As String = bxfFile.Project
        Dim BhName As String = bxfFile.Borehole
        HelpMessage(ProjName & " : " & BhName & " Importing table " & ImportTable)
        Dim inrec As New bxfTable
        Dim recindex As Long = bxfFile.GetTableIndex(ImportTable)
        Dim SQLSx As String
        HelpMessage("Importing " & ImportTable & " : Action = " & ImportAction)
        Debug.Print(bxfFile.GetBXFTabletype(ImportTable))
        Select Case bxfFile.GetBXFTabletype(ImportTable)
            Case "Boreholes"
                Select Case ImportAction
                    Case "Replace"
                        ' delete the borehole if it exists
                        If CheckIfBoreholeExists(ProjName, BhName) Then DeleteBorehole(ProjName, BhName, False)
                        'recreate bh
                        SQLSx = "INSERT INTO " & fPar(BoreholeTableName) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & _
                             "," & fPar(MaxDepthFieldName) & ") VALUES ('" & Replace(ProjName, "'", "''") & "','" & Replace(BhName, "'", "''") & "'," & 0 & ");"
                        ExecuteSQL(SQLSx, True, False, Nothing, Nothing)
                        ' probably fields in the actual record could be replaced by the new ones coming in, so need to create them
                        ImportMergeBHDataRecords(bxfFile.DataTables(recindex), ProjName, BhName)
                    Case "Merge"
                        ' create the borehole if it does not exist
                        If Not CheckIfBoreholeExists(ProjName, BhName) Then
                            SQLSx = "INSERT INTO " & fPar(BoreholeTableName) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & _
                                 "," & fPar(MaxDepthFieldName) & ") VALUES ('" & Replace(ProjName, "'", "''") & "','" & Replace(BhName, "'", "''") & "'," & 0 & ");"
                            ExecuteSQL(SQLSx, True, False, Nothing, Nothing)
                        End If
                        ImportMergeBHDataRecords(bxfFile.DataTables(recindex), ProjName, BhName)
                End Select
            Case "BHData" ' generic table
                Select Case ImportAction
                    Case "Replace"
                        ' delete all the records in the table for the borehole/project if the table exists at all.
                        If CheckIfTableExists(ImportTable) Then
                            DeleteBoreholeDataFromTable(ProjName, BhName, ImportTable, False, False)
                        End If
                        ' create the record
                        InsertBHDataRecord(ImportTable, ProjName, BhName)

                        ImportMergeBHDataRecords(bxfFile.DataTables(recindex), ProjName, BhName)
                    Case "Merge"
                        InsertBHDataRecord(ImportTable, ProjName, BhName)
                        ImportMergeBHDataRecords(bxfFile.DataTables(recindex), ProjName, BhName)
                End Select
            Case "SubmittedControls"
                ImportAction = "Replace"
                Select Case ImportAction
                    Case "Replace"
                        ' delete all the records in the table for the borehole/project if the table exists at all.
                        If CheckIfTableExists(ImportTable) Then
                            DeleteBoreholeDataFromTable(ProjName, BhName, ImportTable, False, False)
                        End If
                        ' create the record
                        InsertBHDataRecord(ImportTable, ProjName, BhName)

                        ImportMergeBHDataRecords(bxfFile.DataTables(recindex), ProjName, BhName)
                    Case "Merge"
                        InsertBHDataRecord(ImportTable, ProjName, BhName)
                        ImportMergeBHDataRecords(bxfFile.DataTables(recindex), ProjName, BhName)
                End Select
            Case "SubmittedDuplicates"
                ImportAction = "Replace"
                Select Case ImportAction
                    Case "Replace"
                        ' delete all the records in the table for the borehole/project if the table exists at all.
                        If CheckIfTableExists(ImportTable) Then
                            DeleteBoreholeDataFromTable(ProjName, BhName, ImportTable, False, False)
                        End If
                        ' create the record
                        InsertBHDataRecord(ImportTable, ProjName, BhName)

                        ImportMergeBHDataRecords(bxfFile.DataTables(recindex), ProjName, BhName)
                    Case "Merge"
                        InsertBHDataRecord(ImportTable, ProjName, BhName)
                        ImportMergeBHDataRecords(bxfFile.DataTables(recindex), ProjName, BhName)
                End Select

            Case "Point Depth"
                Select Case ImportAction
                    Case "Replace"
                        ' delete all the records in the table for the borehole/project if the table exists at all.
                        If CheckIfTableExists(ImportTable) Then
                            DeleteBoreholeDataFromTable(ProjName, BhName, ImportTable, False, False)
                        End If
                        ImportBXFRecords(bxfFile, bxfFile.DataTables(recindex), ProjName, BhName)
                    Case "Merge"
                        ' delete all .PointDepth records in the table 
                        If CheckIfTableExists(ImportTable) Then
                            DeletePointDepths(bxfFile.DataTables(recindex), ProjName, BhName)
                        End If
                        ImportBXFRecords(bxfFile, bxfFile.DataTables(recindex), ProjName, BhName)
                End Select
            Case "Interval"
                Select Case ImportAction
                    Case "Replace"
                        ' delete all the records in the table for the borehole/project if the table exists at all.
                        If CheckIfTableExists(ImportTable) Then
                            DeleteBoreholeDataFromTable(ProjName, BhName, ImportTable, False, False)
                        End If
                        ImportBXFRecords(bxfFile, bxfFile.DataTables(recindex), ProjName, BhName)
                    Case "Merge"
                        If CheckIfTableExists(ImportTable) Then
                            ' Get the list of minimum fromsin the bxf. Then get the Maximum pairs.
                            Dim minfromList As List(Of Double) = bxfFile.GetBXFTableMinFrom(ImportTable)
                            Dim maxtoList As List(Of Double) = bxfFile.GetBXFTableMaxto(ImportTable)
                            Dim di As Long
                            For di = 0 To minfromList.Count - 1
                                DeleteRecordsBetween(ProjName, BhName, ImportTable, minfromList(di), maxtoList(di), True)
                            Next
                        End If
                        ImportBXFRecords(bxfFile, bxfFile.DataTables(recindex), ProjName, BhName)
                End Select
        End Select
    End Sub

    Function ImportDateFormat(ByVal InString As String) As String
        Dim defDate As String = "1900-01-01 00:00:00"
        ' convert from seconds vc_ for 1900-01-01 to date
        If Left(InString, 5) = "Secs:" Then
            Dim base1900 As New DateTime(1900, 1, 1)
            Dim secs As Long = Val(Mid(InString, 6))
            Dim adate As DateTime = base1900.AddSeconds(secs)
            defDate = Format(adate, "yyyy-MM-dd HH:mm:ss")
        End If
        ' convert from string in format yyyy/mm/dd hh:mm:ss
        If Left(InString, 1) = "'" And Right(InString, 1) = "'" Then
            Dim sndate2 As String = Mid(InString, 2, Len(InString) - 2)
            Dim newdate As DateTime = Date.ParseExact(sndate2, "yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo)
            defDate = Format(newdate, "yyyy-MM-dd HH:mm:ss")
        End If
        ' insert the sql for the date search
        Return "'" & defDate & "'"
    End Function
    ''' <param name="bxfFile">The path and file name of the file to be exported</param>
    ''' <param name="Project">The project that the borehole is under</param>
    ''' <param name="Borehole">The borehole name to be exported</param>
    ''' <param name="ExportTables">A list of table names that are to be exported</param>
    ''' <param name="Message">A variable to determine whether a message should be given at the end of the export function.</param>
    Sub ExportBXF(bxfFile As String, Project As String, Borehole As String, ExportTables As List(Of String), Message As Boolean)
        ' this tool should export the values needed for a single borehole. It should export everything that is associated with that borehole. 
        ' This includes everything in interval tables and pointdepth tables, standard tables etc. 
        ' This can then be exported into another database that contains projects. When imported into the database it can be imported for a specific project which comes in with the file.
        ' This has to import whether there are newer boreholes with the same id. It has to do something with the items that cannot be suitably coded into a text documentm, lie blobs, instead of Byte(), (i think its just pictures).
        ' So rather a theoretical type definition should be assigned.
        ' So the first line needs to be the project and the borehole. All the data is dumped in a file.
        ' All the records are imported in a manner that they can be identified by table name at the start of the record, then all the field names and their values and their types are then created to the item. Records are split by a blank line.
        ' Type of values are string, number, date, shortdate, currency,  imagedata? In practice it will not really be used except for importing and exporting.
        Try
            Using exp As New StreamWriter(bxfFile, False)
                ' For version 1.0 variables need to be produced for each source type. 
                exp.WriteLine("Borehole Exchange Format|V1.0")
                exp.WriteLine("Export Date|" & Now)
                exp.WriteLine("User|" & Environment.UserName)
                exp.WriteLine("MachineName|" & Environment.MachineName)
                exp.WriteLine("UserDomain|" & Environment.UserDomainName)
                exp.WriteLine("Project|" & Project)
                exp.WriteLine("Borehole Name|" & Borehole)
                ' Add table names to a list that can be dealt with. Add the project and the borehole to each query according to tables
                exp.WriteLine("#")
                exp.WriteLine("#")
                For Each tabl As String In ExportTables
                    ExportBXFTable(tabl, Project, Borehole, exp)
                Next

            End Using

            If Message Then MsgBox("Successfully exported borehole " & Borehole & " To " & bxfFile, MsgBoxStyle.OkOnly, "Export Borehole To a File")
        Catch ex As Exception
            FormatError(ex, " This Error occurred during the export Of a borehole. It Is possible that the data In the exported file may Not be complete.", False, 0)
        End Try
    End Sub

    Private Sub ExportBXFTable(tablename As String, Project As String, Borehole As String, exp As StreamWriter)
        Try
            Dim value As Object
            Dim dbConnection As New MyDBConnection

            Dim dbc As String
            dbc = "Select * from " & fPar(tablename) & " WHERE " & fPar(tablename) & "." & fPar(BoreholeFieldName) & " = '" & Replace(Borehole, "'", "''") & "' AND " & fPar(tablename) & "." & fPar(ProjectFieldName) & " = '" & Replace(Project, "'", "''") & "';"
            Dim dbcmd As Object = dbConnection.Connection.CreateCommand
            dbcmd.CommandText = dbc

            Dim dw As Object = dbcmd.ExecuteReader
            If dw.HasRows = True Then
                Do While dw.Read()
                    exp.WriteLine("Record|" & fPar(tablename) & "")
                    For i As Integer = 1 To dw.FieldCount
                        Debug.Print(dw(i - 1).ToString & "-" & dw.GetDataTypeName(i - 1).ToString)
                        If Not (IsDBNull(dw(i - 1))) Then
                            Select Case dw.GetDataTypeName(i - 1).ToString
                                Case "LONGBINARY" ' Get the sram fromsthe blob field
                                    Dim imgst As Object
                                    Dim sPic As Byte = Nothing
                                    value = sPic
                                    value = CType(dw(i - 1), Byte())
                                    imgst = Convert.ToBase64String(value)
                                    ' BXF | FieldName | Value | Field type
                                    exp.WriteLine(dw.GetName(i - 1).ToString & "|" & imgst.ToString() & "|" & dw.GetDataTypeName(i - 1).ToString)
                                    value = Nothing
                                Case "VARCHAR"
                                    exp.WriteLine(dw.GetName(i - 1).ToString & "|" & NumberString(dw(i - 1).ToString) & "|" & dw.GetDataTypeName(i - 1).ToString)
                                Case "DATETIME", "DATE"
                                    'DATETIME 
                                    exp.WriteLine(dw.GetName(i - 1).ToString & "|" & ExportDateFormat(dw(i - 1)).ToString & "|" & dw.GetDataTypeName(i - 1).ToString)
                                Case Else
                                    exp.WriteLine(dw.GetName(i - 1).ToString & "|" & NumberString(dw(i - 1).ToString) & "|" & dw.GetDataTypeName(i - 1).ToString)
                            End Select
                        End If
                    Next
                    exp.WriteLine("Record Ends|" & fPar(tablename) & "")
                    exp.WriteLine("#")
                Loop
            End If

            dbcmd.dispose()
            dbConnection.Dispose()
        Catch ex As Exception
            FormatError(ex, "", True, 0)
        End Try
    End Sub

    Sub ImportBXF(bxfFile As String)
        ' have a central variable set for the project and borehole
        ' for blobs save thek in a temp directory and use that same path when importing.
        ' this will read a file and import it into the database. 
        ' The database might need to be filtered out only to import the validated things. The file needs to tell whether the project is there, if the middle values are there, the depth is there etc.
        ' Get the file line by line. Get its contents into a string arrayy. The first bit shows the project and the barehole.
        ' Check whether data exists and post the delete message. 
        ' base this on the description for export.
        Dim Projectname As String
        Dim Boreholename As String
        Try
            Using imp As New StreamReader(bxfFile)
                Dim RecLine As String
                Dim FormatVersion As String
                HelpMessage("Importing from file " & bxfFile)
                ' set the project and the borehole and delete if needed
                RecLine = imp.ReadLine()
                FormatVersion = fParse(RecLine, 2, "|")
                HelpMessage(RecLine)
                ' Borehole Exchange Format Version
                RecLine = imp.ReadLine()
                HelpMessage(RecLine)
                ' Export Date
                RecLine = imp.ReadLine()
                HelpMessage(RecLine)
                ' User
                RecLine = imp.ReadLine()
                HelpMessage(RecLine)
                ' MachineName
                RecLine = imp.ReadLine()
                HelpMessage(RecLine)
                ' UserDomain
                RecLine = imp.ReadLine()
                Projectname = fParse(RecLine, 2, "|")
                HelpMessage(RecLine)
                ' Project
                RecLine = imp.ReadLine()
                Boreholename = fParse(RecLine, 2, "|")

                If CheckIfStringExistsInField(BoreholeTableName, BoreholeFieldName, Projectname, Boreholename) Then
                    Dim ms As MsgBoxResult
                    ms = MsgBox("Data already exists in the database for " & Projectname & "-" & Boreholename & ". Do you want to delete the existing data before importing the new data?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Import Borehole from File")
                    If ms <> MsgBoxResult.No Then
                        DeleteBorehole(Projectname, Boreholename, False)
                    End If

                End If

                Dim reccounter As Integer
                Do Until RecLine = Nothing
                    If Left(RecLine, 1) <> "#" Then
                        If fParse(RecLine, 1, "|") = "Record" Then
                            reccounter = reccounter + 1
                            If reccounter / 10 = Int(reccounter / 10) Then HelpMessage("Importing record " & reccounter)
                            ReadBXFRecord(fParse(RecLine, 2, "|"), Projectname, Boreholename, imp)

                        End If
                    End If
                    RecLine = imp.ReadLine
                Loop
            End Using
            HelpMessage("Successfully imported " & bxfFile)
            CurrentBorehole = Boreholename
            CurrentProject = Projectname
        Catch ex As Exception
            FormatError(ex, " Import error while importing borehole " & bxfFile, False, 0)
        End Try

    End Sub

    Private Sub ReadBXFRecord(TableName As String, ProjectName As String, BoreholeName As String, imp As StreamReader)

        TableName = RemoveChars(RemoveChars(TableName, "]"), "[")

        If Not CheckIfTableExists(TableName) Then
            Dim msres As MsgBoxResult
            msres = MsgBox("Table " & fPar(TableName) & " does not exist. Would you like to create it?", MsgBoxStyle.YesNo, "Import Borehole from File")
            If msres = MsgBoxResult.Yes Then
                CreateGenericTable(TableName)
            Else
                Exit Sub
            End If
        End If
        Dim dsql As String = "INSERT INTO " & fPar(TableName) & " ("
        Dim vsql As String = " VALUES ("
        Dim Recline As String
        Dim bvList As New List(Of Byte())
        Dim bnList As New List(Of String)
        Recline = imp.ReadLine()
        Do Until fParse(Recline, 1, "|") = "Record Ends"
            Dim FieldNamB As String = fParse(Recline, 1, "|")
            FieldNamB = RemoveChars(FieldNamB, "]")
            FieldNamB = RemoveChars(FieldNamB, "[")
            dsql = dsql & fPar(FieldNamB) & ","
            Dim FieldValB As String = fParse(Recline, 2, "|")
            Dim FieldTypB As String = fParse(Recline, 3, "|")
            If FieldValB = "NaN" And FieldTypB = "DOUBLE" Then
                FieldValB = -999999999999
            End If
            If FieldTypB = "VARCHAR" Then
                FieldValB = QuoteBXFText(FieldValB)
            End If
            If FieldTypB = "BIT" Then
                FieldValB = RemoveChars(FieldValB, "'")
            End If
            If (FieldTypB = "DATETIME" Or FieldTypB = "DATE") And CurrentDBType = "MySQL" Then
                FieldValB = "'" & FormatBXFDateToMySQL(FieldValB) & "'"
            End If
            If FieldTypB = "DATETIME" And CurrentDBType = "SQL Server" Then
                FieldValB = "#" & RemoveChars(FieldValB, "'") & "#"
            End If
            If FieldTypB = "LONGBINARY" Then
                bvList.Add(System.Convert.FromBase64String(FieldValB))
                bnList.Add("@" & RemoveSpaces(FieldNamB))
                FieldValB = "?"
            End If
            vsql = vsql & FieldValB & ","
            If Not CheckIfFieldExists(TableName, FieldNamB) Then
                AddField(TableName, FieldNamB, FieldTypB, True, True, False)
            End If
            Recline = imp.ReadLine()
        Loop
        dsql = Left(dsql, Len(dsql) - 1) & ")" & Left(vsql, Len(vsql) - 1) & ");"
        ExecuteSQL(dsql, True, False, bvList, bnList)

    End Sub

    Public Class bxfTable
        Public Tablename As String
        Public Records As New List(Of bxfRecord)
    End Class

    Public Class bxfRecord
        Public Items As New List(Of bxfItem)
    End Class

    Public Class bxfItem
        Public FieldName As String
        Public FieldType As String
        Public Value As String
    End Class

End Module
