' Reads text data files for import and tidies their lines. LAS well-log files and comma-separated
' files become arrays, with small string helpers and a helper that fills a list control with fixed
' scale ratios. ReadLASintoArray walks the LAS file one section at a time and cleans each line
' with RegulariseLASLine, RemoveLeadingChars and RemoveConsecutiveCharacters before fParse splits
' it. It can also write well information to the borehole table, and it returns a 1-based string
' matrix. The CSV readers return either a 1-based matrix built in two passes or a zero-based list
' of rows built in one pass.
Imports VB = Microsoft.VisualBasic
Partial Module GeneralFunctions

    ''' <summary>
    ''' Fills any late-bound object that has an Items collection with Clear and Add, such as a combo
    ''' box, with 35 scale ratios in rising order of the second number.
    ''' </summary>
    Public Sub AddScalesAsItems(ByVal cbo As Object)
        ' Clearing first means a repeated call replaces the list instead of appending a second
        ' copy.
        cbo.Items.Clear()
        cbo.Items.Add("1:1")
        cbo.Items.Add("1:2")
        cbo.Items.Add("1:3")
        cbo.Items.Add("1:4")
        cbo.Items.Add("1:5")
        cbo.Items.Add("1:6")
        cbo.Items.Add("1:7")
        cbo.Items.Add("1:8")
        cbo.Items.Add("1:9")
        cbo.Items.Add("1:10")
        cbo.Items.Add("1:12")
        cbo.Items.Add("1:14")
        cbo.Items.Add("1:16")
        cbo.Items.Add("1:18")
        cbo.Items.Add("1:20")
        cbo.Items.Add("1:25")
        cbo.Items.Add("1:50")
        cbo.Items.Add("1:75")
        cbo.Items.Add("1:100")
        cbo.Items.Add("1:125")
        cbo.Items.Add("1:150")
        cbo.Items.Add("1:200")
        cbo.Items.Add("1:250")
        cbo.Items.Add("1:300")
        cbo.Items.Add("1:350")
        cbo.Items.Add("1:400")
        cbo.Items.Add("1:500")
        cbo.Items.Add("1:750")
        cbo.Items.Add("1:1000")
        cbo.Items.Add("1:2000")
        cbo.Items.Add("1:2500")
        cbo.Items.Add("1:4000")
        cbo.Items.Add("1:5000")
        cbo.Items.Add("1:7500")
        cbo.Items.Add("1:10000")

    End Sub

    ''' <summary>
    ''' Example with a space delimiter: "  VERS.   2.0 :  Version" becomes "VERS. 2.0 :Version". The
    ''' leading blanks go, the run of spaces before the colon collapses to one, and the blanks after
    ''' the colon are dropped.
    ''' </summary>
    Public Function RegulariseLASLine(ByVal inLASLine As String, ByVal delim As String) As String

        'Returns the passed LAS File line with consecutive instances of the delimiter removed.

        Dim outString As String = ""
        ' Leading spaces are removed first, so callers can test the mnemonic with Left(line, n).
        Dim s As String = RemoveLeadingChars(inLASLine, " ")
        Dim s1 As String = fParse(s, 1, ":")
        Dim s2 As String = fParse(s, 2, ":")
        ' Only the part before the colon has its delimiter runs collapsed, so callers can read the
        ' value as field 2 by the delimiter. The description after the colon keeps its inner
        ' spacing.
        outString = RemoveConsecutiveCharacters(s1, delim) + ":" + RemoveLeadingChars(s2, " ")
        RegulariseLASLine = outString

    End Function

    ''' <summary>
    ''' Keeps the first character of each run and drops the rest, so "a,,,b" with "," gives "a,b".
    ''' Leading or trailing runs shrink to one character but are not removed. Because Mid returns
    ''' one character at a time, a CharToConcatenate longer than one character never matches, and
    ''' the string comes back unchanged.
    ''' </summary>
    Public Function RemoveConsecutiveCharacters(ByVal instring As String, ByVal CharToConcatenate As String) As String

        'Returns selected string with consecutive instances of selected character removed.

        Dim outstring As String = ""
        Dim lLen As Long, p As Long
        ' The writing flag is True while inside a run of the target character, so only the first
        ' one of the run is appended.
        Dim writing As Boolean = False
        Dim Char_ As String = ""

        lLen = Len(instring)
        For p = 1 To lLen
            ' The two tests are exclusive: a target character is copied only when it starts a run,
            ' and any other character is always copied and ends the run.
            If Mid(instring, p, 1) = CharToConcatenate Then
                If Not writing Then
                    writing = True
                    Char_ = Char_ + Mid(instring, p, 1)
                End If
            End If
            If Mid(instring, p, 1) <> CharToConcatenate Then
                writing = False
                Char_ = Char_ + Mid(instring, p, 1)
            End If
        Next p
        outstring = Char_
        RemoveConsecutiveCharacters = outstring

    End Function

    'Removes leading characters 
    Public Function RemoveLeadingChars(ByVal instring As String, ByVal CharToRemove As String) As String

        ' The loop stops at the first non-matching character. If every character matches, i ends
        ' at lLen + 1, and Mid$ then returns an empty string.
        Dim i As Long
        Dim lLen As Long = Len(instring)

        i = 1
        Do While i <= lLen
            If Mid$(instring, i, 1) <> CharToRemove Then
                Exit Do
            End If
            i += 1
        Loop
        RemoveLeadingChars = Mid$(instring, i)

    End Function

    ''' <summary>
    ''' Reads the sections in this order: ~V for version, wrap and delimiter; ~W for well
    ''' information; ~C for curve names; and ~A for data. Each inner loop stops on the next "~"
    ''' line, which stays in CurrentLine, so the following If blocks can handle that header in the
    ''' same pass. A header is handled in that pass only by the checks below the one that read it.
    ''' Returns Nothing on error.
    ''' </summary>
    Public Function ReadLASintoArray(ByVal LASFileName As String) As Array

        'Reads a Log Ascii Standard file into a string array. 
        'The file is searched for the 'Curve Information' header. 
        'Column 1 data should be DEPTH the fields after DEPTH ar the appropriate column headings in the database.
        'The data from this table is then read into a seperate array.

        ReadLASintoArray = Nothing
        WaitCursor()
        ' This is only the default shown in the prompt below. A NULL entry in the ~W section
        ' overrides whatever the user types.
        Dim NullValue As String = "-999.25"
        Dim CurrentLine As String
        Dim CurrentBoreholeNameNoExt As String = ReturnFileNameNoExt(LASFileName)
        ' Set from the file name first, then replaced by the name the user enters once the first
        ' non-comment line has been read.
        Globals.CurrentBorehole = CurrentBoreholeNameNoExt
        Dim WrapVal As String = "NO"
        ' Starts as a space and changes only if the ~V section has a DLM entry of SPACE, COMMA or
        ' TAB. Later splitting of curve data uses this delimiter.
        Dim LineDelim As String = " "
        Dim versionstr As String = ""
        Dim s1 As String, s2 As String
        '***************** WELL INFORMATION VARIABLES *****************************
        Dim HeaderFields() As String = Nothing
        Dim NoOfHeaderFields As Long = 0

        '================================================================================================================
        '================================= END OF VARIABLE DECLARATION ==================================================
        '================================================================================================================

        Dim DataLine() As String = Nothing

        Dim NoOfDataLines As Long = 0
        Dim DataLineIndex As Long, FieldIndex As Long

        Dim StringMatrix(,) As String
        Dim inputLine As String


        Try
            NullValue = InputBox("Enter the null (no data) code for this LAS file", "Log ASCII Standard Import", NullValue)
            Using sr As New System.IO.StreamReader(LASFileName)
                Dim iResult As VB.MsgBoxResult
                Dim BoreholeNamed As Boolean = False
                Do
                    CurrentLine = sr.ReadLine()
                    'If the first character is a hash then ignore the line
                    If VB.Left(CurrentLine, 1) = "#" Then
                        '
                    Else
                        'Section switch
                        If VB.Left(CurrentLine, 1) = "~" Then
                            ' Shows the section header without its leading "~".
                            HelpMessage("Reading LAS File Section : " & (VB.Mid(CurrentLine, 2)))
                            If UCase(VB.Left(CurrentLine, 2)) = "~V" Then
                                Do
                                    CurrentLine = sr.ReadLine()
                                    If CurrentLine Is Nothing Then Exit Do
                                    If VB.Left(CurrentLine, 1) = "#" Then
                                        '
                                    Else
                                        CurrentLine = RegulariseLASLine(CurrentLine, LineDelim)
                                        If UCase(VB.Left(CurrentLine, 4)) = "VERS" Then
                                            versionstr = fParse(CurrentLine, 2, LineDelim)
                                            ' Val turns "2.0" into 2, so only versions above 2
                                            ' trigger the warning.
                                            If Val(versionstr) > 2 Then
                                                HelpMessage("Warning : Only LAS version 2.0 supported currently. All data may not be imported. Contact support@vendor.example for further info.")
                                            End If
                                        End If
                                        If UCase(VB.Left(CurrentLine, 4)) = "WRAP" Then
                                            WrapVal = fParse(CurrentLine, 2, LineDelim)

                                        End If
                                        If UCase(VB.Left(CurrentLine, 3)) = "DLM" Then
                                            Select Case UCase(fParse(CurrentLine, 2, LineDelim))
                                                Case "SPACE"
                                                    LineDelim = " "
                                                Case "COMMA"
                                                    LineDelim = ","
                                                Case "TAB"
                                                    LineDelim = vbTab
                                            End Select
                                        End If
                                    End If
                                Loop Until VB.Left(CurrentLine, 1) = "~"
                            End If
                        End If
                        '******************************************* WELL INFORMATION  SECTION ********************************************************
                        If Not BoreholeNamed Then
                            ' The flag makes the borehole-name prompt appear only once per file,
                            ' at the first line that is not a comment.
                            BoreholeNamed = True
                            Globals.CurrentBorehole = InputBox("Enter the borehole name", "Import LAS File", ReturnFileNameNoExt(LASFileName))
                            CurrentBoreholeNameNoExt = Globals.CurrentBorehole
                        End If
                        If UCase(VB.Left(CurrentLine, 2)) = "~W" Then
                            ' Asked once per ~W section. The answer decides, for every line in the
                            ' section, whether it is written to the database.
                            iResult = MsgBox("Add the well information to the " & BoreholeTableName & " table?", MsgBoxStyle.YesNo, "Log ASCII Standard Import")
                            Do
                                CurrentLine = sr.ReadLine()
                                If CurrentLine Is Nothing Then Exit Do
                                If VB.Left(CurrentLine, 1) = "#" Then
                                    '
                                Else
                                    If VB.Left(CurrentLine, 1) <> "~" Then
                                        CurrentLine = RegulariseLASLine(CurrentLine, LineDelim)
                                        HelpMessage(CurrentLine)
                                        ' A NULL entry sets the no-data code used when building
                                        ' the matrix, and it is never written to the table.
                                        If UCase(VB.Left(CurrentLine, 4)) = "NULL" Then
                                            NullValue = fParse(CurrentLine, 2, LineDelim)
                                        Else
                                            If iResult = MsgBoxResult.Yes Then
                                                ' For each accepted well line, a row is first
                                                ' inserted for the current project and borehole. The
                                                ' field is then added and updated on the rows that
                                                ' match that project and borehole. Single quotes in
                                                ' values are doubled so they stay inside the SQL
                                                ' literals.
                                                s1 = "INSERT INTO " & DatabaseFunctions.fPar(BoreholeTableName) & " (" & DatabaseFunctions.fPar(ProjectFieldName) & "," & DatabaseFunctions.fPar(BoreholeFieldName) & ") "
                                                s1 = s1 + " VALUES ('" & Replace(CurrentProject, "'", "''") & "','" & Replace(CurrentBorehole, "'", "''") & "')"

                                                Debug.Print(s1)
                                                DatabaseFunctions.ExecuteSQL(s1, False, False, Nothing, Nothing)

                                                ' The column name is the text before the first "."
                                                ' and the value is the next "."-separated field.
                                                s1 = fParse(CurrentLine, 1, ".")
                                                s2 = fParse(CurrentLine, 2, ".")
                                                ' For an OTHER entry the roles come from the colon
                                                ' instead: the text after the colon names the column
                                                ' and the text before it is the value, both with
                                                ' spaces removed.
                                                If UCase(s1) = "OTHER" Then
                                                    s1 = RemoveSpaces(fParse(s2, 2, ":"))
                                                    s2 = RemoveSpaces(fParse(s2, 1, ":"))
                                                End If

                                                ' Makes sure a VARCHAR column of that name exists
                                                ' before the UPDATE sets it.
                                                DatabaseFunctions.AddField(BoreholeTableName, s1, "VARCHAR", True, False, True)

                                                s1 = "UPDATE " & DatabaseFunctions.fPar(BoreholeTableName) & " SET " & DatabaseFunctions.fPar(s1) & " = '" & Replace(s2, "'", "''") & "' WHERE " & DatabaseFunctions.fPar(ProjectFieldName) & " = '" & Replace(CurrentProject, "'", "''") & "' AND " & DatabaseFunctions.fPar(BoreholeFieldName) & " = '" & Replace(CurrentBorehole, "'", "''") & "'"
                                                Debug.Print(s1)
                                                DatabaseFunctions.ExecuteSQL(s1, False, False, Nothing, Nothing)
                                            End If
                                        End If
                                    End If
                                End If
                            Loop Until VB.Left(CurrentLine, 1) = "~"
                        End If
                        '******************************************* CURVE  INFORMATION  SECTION ********************************************************
                        If UCase(VB.Left(CurrentLine, 2)) = "~C" Then
                            Do
                                CurrentLine = sr.ReadLine()
                                If CurrentLine Is Nothing Then Exit Do
                                If VB.Left(CurrentLine, 1) = "#" Then
                                    '
                                Else
                                    CurrentLine = RegulariseLASLine(CurrentLine, LineDelim)
                                    HelpMessage(CurrentLine)
                                    If UCase(VB.Left(CurrentLine, 1)) <> "~" Then

                                        '***************************** read header information into an array
                                        NoOfHeaderFields = NoOfHeaderFields + 1
                                        ' HeaderFields is 1-based, and index 0 is never used. Each
                                        ' curve name is the text before the first "." in its ~C
                                        ' line, in file order, so curve i lines up with data field
                                        ' i.
                                        ReDim Preserve HeaderFields(NoOfHeaderFields)
                                        HeaderFields(NoOfHeaderFields) = fParse(CurrentLine, 1, ".")
                                    End If
                                End If
                            Loop Until VB.Left(CurrentLine, 1) = "~"
                        End If
                        '******************************************* DATA   SECTION ********************************************************
                        If UCase(VB.Left(CurrentLine, 2)) = "~A" Then
                            Do
                                CurrentLine = sr.ReadLine()
                                ' In VB, comparing a string with = Nothing is also true for an
                                ' empty string. A blank line in the data section therefore ends
                                ' reading just as the end of the file does.
                                If CurrentLine = Nothing Then
                                    ' Jumping out of the Using block still disposes the reader
                                    ' before the matrix is built.
                                    GoTo EndOfFile
                                Else
                                    If VB.Left(CurrentLine, 1) <> "#" Then
                                        ' Leading blanks are dropped, then runs of the delimiter
                                        ' collapse to one.
                                        CurrentLine = RemoveConsecutiveCharacters(RemoveLeadingChars(CurrentLine, " "), LineDelim)
                                        NoOfDataLines = NoOfDataLines + 1
                                        ' Lines are stored 1-based to match the matrix rows built
                                        ' below.
                                        ReDim Preserve DataLine(NoOfDataLines)
                                        DataLine(NoOfDataLines) = CurrentLine
                                        ' True only when the count is a multiple of 10, for
                                        ' example 30 / 10 = 3 = Int(3), so progress is shown every
                                        ' tenth line.
                                        If NoOfDataLines / 10 = VB.Int(NoOfDataLines / 10) Then
                                            HelpMessage("Reading data line : " & NoOfDataLines)
                                        End If
                                    End If
                                End If
                            Loop Until (VB.Left(CurrentLine, 1) = "~") Or (CurrentLine Is Nothing)
                        End If
                    End If
                Loop Until CurrentLine Is Nothing
            End Using
EndOfFile:
            ' Row 1 holds the headings and rows 2 to N+1 the data. Column 1 holds the borehole
            ' name and columns 2 to H+1 the curves. Row 0, row N+2 and column 0 stay empty, as in
            ' ReadXLSintoArray. For example, 100 data lines and 5 curves give a 103 by 7 array.
            ReDim StringMatrix(NoOfDataLines + 2, NoOfHeaderFields + 1)
            ' The borehole column heading comes from the shared BoreholeFieldName, so the result
            ' lines up with the borehole table.
            StringMatrix(1, 1) = BoreholeFieldName
            For FieldIndex = 1 To NoOfHeaderFields
                StringMatrix(1, FieldIndex + 1) = HeaderFields(FieldIndex)
            Next FieldIndex

            For DataLineIndex = 1 To NoOfDataLines
                If DataLineIndex / 10 = VB.Int(DataLineIndex / 10) Then
                    HelpMessage("Parsing data line : " & DataLineIndex)
                End If
                ' Every data row carries the borehole name chosen at the prompt, or the file name
                ' if that prompt was never reached.
                StringMatrix(DataLineIndex + 1, 1) = CurrentBoreholeNameNoExt
                For FieldIndex = 1 To NoOfHeaderFields
                    ' Numeric comparison means that, with a null code of "-999.25", a field
                    ' reading "-999.2500" also counts as null. Such cells are left unset instead
                    ' of copied.
                    If Val(fParse(DataLine(DataLineIndex), FieldIndex, LineDelim)) <> Val(NullValue) Then
                        StringMatrix(DataLineIndex + 1, FieldIndex + 1) = fParse(DataLine(DataLineIndex), FieldIndex, LineDelim)
                    End If
                Next FieldIndex
            Next DataLineIndex
            HelpMessage("Parsing data line : " & NoOfDataLines)
            ' The matrix is returned only after a complete read. Otherwise the Nothing set at the
            ' start stays as the result.
            ReadLASintoArray = StringMatrix
            ArrowCursor()
        Catch ex As Exception
            ArrowCursor()
            ' Restores the cursor and reports the error without rethrowing, so the caller receives
            ' Nothing.
            FormatError(ex, " Error occurred reading LAS File", False, 0)
        End Try

    End Function

    'This was developed to read a PDK file into array for processing by TSD1.
    'The file is currently read in in several separate blocks by different calling methods.
    Public Function ReadCSVIntoArray(ByVal CSVFileName As String, ByVal OptionSpecifyColumnCount As Integer) As Array

        ' Returns Nothing unless both passes finish.
        ReadCSVIntoArray = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        '----------------------------------------------------------------------------
        Try
            HelpMessage("Opening File " & CSVFileName)


            ' Defaults to 1 so the matrix has at least one data column, even if CountNoOfFields
            ' returns less for every line.
            Dim MaxColumnCount As Long
            Dim LineNo As Long

            'Scanning file line by line for the first time to count the maximum number of columns.

            '--------------------------------------------------

            MaxColumnCount = 1
            LineNo = 0

            Using sr As New System.IO.StreamReader(CSVFileName)
                Dim CurrentLine As String
                Do
                    ' The loop also counts the final read that returns Nothing, so LineNo ends one
                    ' above the number of text lines.
                    CurrentLine = sr.ReadLine
                    LineNo = LineNo + 1
                    ' Keeps the widest line's field count, so shorter lines leave their extra
                    ' columns to whatever fParse returns for missing fields.
                    If CountNoOfFields(CurrentLine, ",") > MaxColumnCount Then MaxColumnCount = CountNoOfFields(CurrentLine, ",")
                Loop Until CurrentLine Is Nothing
                sr.Close()
            End Using

            'Read in the column count
            If OptionSpecifyColumnCount > 0 Then
                'This parameter is used to override the automatically calculated column count
                MaxColumnCount = OptionSpecifyColumnCount
            End If

            '--------------------------------------------------

            Dim c As Integer
            ' Dimensions are upper bounds, so with 3 text lines whose widest has 4 fields, the
            ' array runs 0 to 4 each way. Row 0 and column 0 stay empty.
            Dim StringMatrix(LineNo, MaxColumnCount) As String

            LineNo = 0

            Using sr As New System.IO.StreamReader(CSVFileName)
                Dim CurrentLine As String
                Do
                    CurrentLine = sr.ReadLine
                    LineNo = LineNo + 1
                    For c = 1 To MaxColumnCount
                        ' Rows and columns are filled from 1, matching the 1-based layout of the
                        ' LAS reader.
                        StringMatrix(LineNo, c) = fParse(CurrentLine, c, ",")
                    Next
                    ' Progress is shown every hundredth line, when LineNo divided by 100 is whole.
                    If LineNo / 100 = VB.Int(LineNo / 100) Then
                        HelpMessage("Reading line " & LineNo)
                    End If
                Loop Until CurrentLine Is Nothing
                sr.Close()
            End Using

            HelpMessage(LineNo & " lines read from file " & CSVFileName)

            ReadCSVIntoArray = StringMatrix
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        Catch ex As Exception
            ReadCSVIntoArray = Nothing
            ArrowCursor()
            FormatError(ex, "", False, 0)
        End Try
    End Function

    'This was developed to read a PDK file into array for processing by TSD1.
    'The file is currently read in in several separate blocks by different calling methods.
    Public Function ReadCSVIntoArrayFast(ByVal CSVFileName As String) As List(Of List(Of String))


        ' Reads the whole file into memory once and splits each line on every comma, with no
        ' special handling of quotes. Each row keeps its own field count.
        WaitCursor()
        Dim DataLineIndex As Long

        Try
            HelpMessage("Opening File " & CSVFileName)

            Dim dTimer As Date
            Dim dTimer1 As Date
            Dim aCurrFields As New List(Of String)
            Dim aData As New List(Of List(Of String))
            Dim ls As String


            dTimer = Now()
            DataLineIndex = 0

            Using sr As New System.IO.StreamReader(CSVFileName)

                Do
                    ls = sr.ReadLine
                    ' The final Nothing from the end of the stream is also added, which is why the
                    ' split loop below stops one short of the end.
                    aCurrFields.Add(ls)

                Loop Until ls Is Nothing
                sr.Close()
            End Using
            dTimer1 = Now()

            ' Stops at Count - 2 to skip that trailing Nothing. For an empty file the list holds
            ' only Nothing, the range is 0 to -1, and an empty list is returned.
            For DataLineIndex = 0 To aCurrFields.Count - 2
                ' An empty line gives one empty-string field, and a line of "a,,b" gives three
                ' fields with an empty middle one.
                Dim sg = aCurrFields(DataLineIndex).Split(",")
                Dim aColumns As New List(Of String)
                aColumns.AddRange(sg)

                aData.Add(aColumns)

            Next DataLineIndex

            ' After the For loop, DataLineIndex is one past the last index, so it equals the
            ' number of text lines read.
            HelpMessage(DataLineIndex & " lines read from file " & CSVFileName)
            ReadCSVIntoArrayFast = aData
            ArrowCursor()

        Catch ex As Exception
            ' Any error yields Nothing instead of a partial list.
            ReadCSVIntoArrayFast = Nothing
            ArrowCursor()
            FormatError(ex, "", False, 0)
        End Try

    End Function

    ''' <summary>
    ''' Counts how often one character appears. An empty Instring gives 0, and a Character longer
    ''' than one character never equals a single Char, so it also gives 0.
    ''' </summary>
    Public Function CountChars(ByVal Instring As String, ByVal Character As String) As Integer

        Dim i As Integer = 0

        For Each c As Char In Instring
            If c = Character Then
                i = i + 1
            End If
        Next
        CountChars = i

    End Function


End Module
