' Loads map section definitions from the Sections table, loads one validation rule for a table and
' field pair, and compares each borehole's stored maximum depth with the deepest value found in
' its interval tables. Each routine opens its own Globals.MyDBConnection, builds SQL text in which
' single quotes are doubled, and reads rows by column position. Callers must therefore keep the
' SELECT column order in step with the ordinals each reader uses.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.IO.StringWriter
Imports System.Data
Imports System.Data.DataTable
Imports System.Data.DataColumn
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Math
Imports devDept.Eyeshot.Entities
Partial Module DatabaseFunctions


#Region "Replace Codes"
#End Region

#Region "Sections"

    Public Class TableType   ' class to store table type (File, sub group or main group) 
        Public TableName, TableType As String
    End Class

#End Region

#Region "Map Sections"


    ''' <summary>
    ''' Section rows fill slots 1 onward and slot 0 is left as Nothing. Three rows give an array of
    ''' length 4, and no rows give a one-slot array holding Nothing. If any exception occurs, the
    ''' message is printed and the function ends without a Return, so it returns Nothing.
    ''' </summary>
    Public Function LoadSections() As Globals.MapSection()

        Dim cmd As String

        Try

            ' The reader below reads fields by ordinal 0 to 15, so changing the order of this
            ' column list shifts every assignment.
            cmd = "SELECT SectionName,x1,y1,z1,x2,y2,z2,xScale,yScale,TopElevation,WidthLeft,WidthRight,SheetSize,Orientation,LeftOffset,Project FROM Sections ORDER BY SectionName ;"

            Debug.Print(cmd)
            Dim Sections() As Globals.MapSection

            Dim nCounter As Integer

            Dim Conn As New Globals.MyDBConnection
            Using Conn.Connection
                With Conn.Connection
                    With .CreateCommand
                        .CommandText = cmd
                        Dim Reader = .ExecuteReader

                        nCounter = 0
                        ReDim Sections(0)
                        While Reader.Read
                            nCounter += 1
                            ' The array grows by one slot per row, and Preserve copies the
                            ' existing entries on each growth.
                            ReDim Preserve Sections(nCounter)
                            Sections(nCounter) = New Globals.MapSection
                            Sections(nCounter).SectionName = Reader(0)
                            Sections(nCounter).x1 = CType(Reader(1), Double)
                            Sections(nCounter).y1 = CType(Reader(2), Double)
                            ' If conversion fails, for example on a DBNull, z1 falls back to 0.
                            ' Columns without this guard make the outer Catch abandon the whole
                            ' load when they fail.
                            Try
                                Sections(nCounter).z1 = CType(Reader(3), Double)
                            Catch ex As Exception
                                Sections(nCounter).z1 = 0
                            End Try

                            Sections(nCounter).x2 = CType(Reader(4), Double)
                            Sections(nCounter).y2 = CType(Reader(5), Double)
                            ' z2 gets the same fallback to 0 as z1.
                            Try
                                Sections(nCounter).z2 = CType(Reader(6), Double)
                            Catch ex As Exception
                                Sections(nCounter).z2 = 0
                            End Try

                            Sections(nCounter).xScale = CType(Reader(7), Double)
                            Sections(nCounter).yScale = CType(Reader(8), Double)
                            Sections(nCounter).TopElevation = CType(Reader(9), Double)
                            Sections(nCounter).WidthLeft = CType(Reader(10), Double)
                            Sections(nCounter).WidthRight = CType(Reader(11), Double)
                            Sections(nCounter).SheetSize = CType(Reader(12), String)
                            Sections(nCounter).Orientation = CType(Reader(13), String)
                            Sections(nCounter).LeftOffset = CType(Reader(14), Double)
                            Sections(nCounter).Project = CType(Reader(15), String)
                            ' This runs only after every field of the row has been assigned.
                            Sections(nCounter).CalculateWidthPolygon()


                        End While

                    End With

                End With

            End Using


            Return Sections


        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Function

#End Region

#Region "Validation Rules"


    ''' <summary>
    ''' The defaults mean no restriction. With no matching row, RuleExists stays False and the range
    ''' stays from -1.0E+33 to 1.0E+32.
    ''' </summary>
    Public Class ValidationRule
        Public TableName As String = ""
        Public Fieldname As String = ""
        Public FieldType As String = ""
        Public Required As Boolean = False
        Public LimitCodes As Boolean = False
        Public LimitRange As Boolean = False
        Public ValFrom As Double = -1.0E+33
        Public Valto As Double = 1.0E+32
        Public DateFrom, DateTo As Date
        Public RuleExists As Boolean = False

        ''' <summary>
        ''' TableName and Fieldname are stored before the lookup, so they keep the requested names
        ''' even when no rule is found.
        ''' </summary>
        Public Sub LoadValidationRule(_Tablename As String, _Fieldname As String)
            TableName = _Tablename
            Fieldname = _Fieldname
            Dim cmd As String
            cmd = "SELECT TableName,FieldName,FieldType,FieldTypeExt,Required,LimitToCodes,LimitToRange,ValFrom,ValTo,DateFrom,DateTo FROM vgbValidationRules "
            ' Doubling quotes keeps a name such as O'Brien inside the SQL literal as O''Brien.
            cmd &= " WHERE  TableName = '" & Replace(_Tablename, "'", "''") & "' AND FieldName = '" & Replace(_Fieldname, "'", "''") & "' ;"

            Debug.Print(cmd)

            Try
                Dim Conn As New Globals.MyDBConnection
                Using Conn.Connection
                    With Conn.Connection
                        Using Command = .CreateCommand
                            With Command
                                .CommandText = cmd
                                ' SingleRow means only the first matching rule is used, even if
                                ' duplicates exist.
                                Using Reader = .ExecuteReader(CommandBehavior.SingleRow)
                                    If Reader.Read Then
                                        ' Each column is checked for DBNull so that a null keeps
                                        ' its default. A rule with only ValTo filled keeps ValFrom
                                        ' at -1.0E+33.
                                        If Not Reader.IsDBNull(2) Then FieldType = Reader(2)
                                        If Not Reader.IsDBNull(4) Then Required = TextToBool(Reader(4))
                                        If Not Reader.IsDBNull(5) Then LimitCodes = TextToBool(Reader(5))
                                        If Not Reader.IsDBNull(6) Then LimitRange = TextToBool(Reader(6))
                                        If Not Reader.IsDBNull(7) Then ValFrom = Convert.ToDouble(Reader(7))
                                        If Not Reader.IsDBNull(8) Then Valto = Convert.ToDouble(Reader(8))
                                        If Not Reader.IsDBNull(9) Then DateFrom = Convert.ToDateTime(Reader(9))
                                        If Not Reader.IsDBNull(10) Then DateTo = Convert.ToDateTime(Reader(10))
                                        ' RuleExists is set only after all columns are copied. A
                                        ' failure partway through leaves it False, although
                                        ' earlier fields may already be changed.
                                        RuleExists = True
                                    End If

                                End Using
                            End With
                        End Using

                    End With
                End Using

            Catch ex As Exception
                ' Errors are reported through FormatError and not rethrown to the caller.
                FormatError(ex, "", True, 0)
            End Try


        End Sub

    End Class

#End Region

    ''' <summary>
    ''' "*" acts as a wildcard. A ProjectName of "*" selects every borehole and ignores
    ''' Boreholename. A specific project with Boreholename "*" selects all boreholes in that
    ''' project. In the reader, column 0 is the borehole and column 1 is the project.
    ''' </summary>
    Public Sub UpdateMaxDepth(ProjectName As String, Boreholename As String)
        Dim cmd, CmdUpdate As String
        Dim IntervalTables() As String
        Dim i As Integer
        cmd = ""
        CmdUpdate = ""

        ' The interval table list is fetched once and reused for every borehole row.
        IntervalTables = GetArrayOfIntervalTables()

        If ProjectName = "*" Then cmd = "SELECT " & fPar(BoreholeFieldName) & "," & fPar(ProjectFieldName) & " FROM " & fPar(BoreholeTableName) & ""
        If ProjectName <> "*" And Boreholename = "*" Then cmd = "SELECT " & fPar(BoreholeFieldName) & "," & fPar(ProjectFieldName) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "';"
        If ProjectName <> "*" And Boreholename <> "*" Then cmd = "SELECT " & fPar(BoreholeFieldName) & "," & fPar(ProjectFieldName) & " FROM " & fPar(BoreholeTableName) & " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' AND " & fPar(BoreholeFieldName) & " = '" & Replace(Boreholename, "'", "''") & "';"


        Dim MaxDepth As Double
        Dim MaxDepthintables As Double
        Dim MaxDepthInTable As Double
        Dim temp As MsgBoxResult
        Dim temp2 As MsgBoxResult
        Dim UpdateAll As Boolean = False

        Dim Conn As New Globals.MyDBConnection
        Using Conn.Connection
            With Conn.Connection
                With .CreateCommand
                    .CommandText = cmd
                    Dim Reader = .ExecuteReader
                    While Reader.Read
                        MaxDepth = GetMaxDepth(Reader(1), Reader(0), False)
                        MaxDepthintables = 0
                        ' The running maximum starts at 0, so tables that report 0 or negative
                        ' depths never raise it.
                        For i = 0 To UBound(IntervalTables) Step 1
                            MaxDepthInTable = GetMaxDepthinTable(Reader(1), Reader(0), IntervalTables(i))
                            If MaxDepthInTable > MaxDepthintables Then MaxDepthintables = MaxDepthInTable
                        Next
                        HelpMessage("Checking Borehole - " & Reader(1) & " : " & Reader(0) & " Current max depth : " & MaxDepth & ". Max depth in tables : " & MaxDepthintables)
                        ' A stored depth of 12.5 with a table maximum of 15 triggers the prompt,
                        ' while a table maximum of 10 leaves the borehole unchanged. A negative
                        ' stored depth is shown as DBNULL in the message.
                        If MaxDepthintables > MaxDepth AndAlso MaxDepthintables > 0 Then
                            Dim msg As String = MaxDepth.ToString
                            If MaxDepth < 0 Then msg = "DBNULL"

                            ' Once the user has answered "Update all" with Yes, later boreholes
                            ' are treated as Yes without prompting.
                            If UpdateAll Then temp = vbYes Else temp = MsgBox("Update maximum depth of borehole " & Reader(1) & " : " & Reader(0) & " from " & msg & " to " & MaxDepthintables & "?", vbYesNoCancel, "Update Borehole Maximum Depth")
                            ' Cancel leaves the routine at once. The Using block still disposes
                            ' the connection, but the final "Done" message is skipped.
                            If temp = vbCancel Then Exit Sub
                            If temp = vbNo Then Beep()
                            ' The "Update all" question appears only after a Yes given to a real
                            ' prompt, not after an automatic Yes.
                            If temp = vbYes And Not UpdateAll Then
                                temp2 = MsgBox("Update all?", vbYesNo, Nothing)
                                If temp2 = vbYes Then UpdateAll = True
                            End If
                            If temp = vbYes Then
                                ' The WHERE clause matches both the borehole and the project, so
                                ' boreholes with the same name in other projects are left
                                ' unchanged.
                                CmdUpdate = "UPDATE " & fPar(BoreholeTableName) & " SET " & MaxDepthFieldName & " = " & InvariantText(MaxDepthintables) & " WHERE " & fPar(BoreholeFieldName) & " = '" & Replace(Reader(0).ToString, "'", "''") & "' AND " & fPar(ProjectFieldName) & " = '" & Replace(Reader(1).ToString, "'", "''") & "';"
                                ExecuteSQL(CmdUpdate, True, True, Nothing, Nothing)
                            End If

                        End If
                    End While
                End With

            End With
        End Using

        ' This line is reached only when the user never chose Cancel.
        HelpMessage("Done")


    End Sub

End Module
