' Gathers general helpers that move data between spreadsheet files, text files, the database and
' WinForms controls. A workbook sheet is loaded through GemBox into a 1-based object array. Text
' output is read line by line and rewritten either as CSV rows or as a tab-separated file with a
' title, variable count and variable-name header. Values are escaped for SQL text, and project and
' borehole names are read from the borehole table through a MyDBConnection into combo boxes.
' Several routines catch their own exceptions and pass them to FormatError, returning Nothing or
' False instead of throwing, so callers must check the result.
Option Strict Off
Option Explicit On

Imports Math = System.Math
Imports System.Text
Imports GemBox.Spreadsheet
Imports VelneBex.GeneralFunctions
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Geometry.Tessellation
Imports devDept.Eyeshot.Translators
Imports System.Math
Imports devDept.Geometry
Imports devDept.Eyeshot.Environment
Imports devDept.Eyeshot.Geometry
Imports devDept.Data.Interop
Imports MySql.Data.MySqlClient

Partial Module GeneralFunctions
    ''' <summary>
    ''' Returns a 2-D Object array indexed from 1 in both dimensions, where element (r, c) holds the
    ''' text of sheet cell (r-1, c-1) and row 0 and column 0 stay empty. It returns Nothing if the
    ''' sheet dialog is cancelled, if no sheet is picked, or if loading or reading throws.
    ''' </summary>
    Public Function ReadXLSintoArray(ByVal xlsFile As String, ByVal SelectSheet As Boolean) As Array
        '****************************************************************************
        'Procedure:  ReadXLSintoArray
        '
        'Purpose:
        'Sub   Function to read an XLS file into an array
        '
        'Inputs: xlsFile As String = File to be read
        '        SelectSheet As Boolean = If True will prompt for sheet to be read
        'Returns: Array with Excel data
        'Date: 12/11/23
        'Modified:
        '****************************************************************************
        '
        Dim XLSRet As Array = Nothing    'Return array
        ' Declared as Object so the ReDim below can give it any size; it becomes the return value
        ' only once the whole sheet has been read.
        Dim xlsData As Object = Nothing  'Excel data in buffer array
        Dim Worksheet As String = ""     'Worksheet within excel to be read
        Dim SkipSheetSelection As Boolean 'Set true to skip prompting for sheet to be read
        Try
            '
            If SelectSheet Then
                ' The dialog is the default instance from My.Forms, so ExcelFile is set before
                ' ShowDialog and ExcelSheet is read back from the same instance afterwards.
                My.Forms.SelectExcelSheet.ExcelFile = xlsFile
                My.Forms.SelectExcelSheet.ShowDialog()
                If My.Forms.SelectExcelSheet.DialogResult <> System.Windows.Forms.DialogResult.OK Then
                    ' Jumps to the Leave label inside the Try, skipping the load and the read, so
                    ' XLSRet stays Nothing.
                    GoTo Leave
                Else
                    Worksheet = My.Forms.SelectExcelSheet.ExcelSheet
                    If Worksheet = "" Then GoTo Leave
                End If
            End If
            '
            Dim devRow As Long
            Dim devMaxRow As Long
            Dim devCol As Long
            Dim devMaxCol As Long
            Dim i As Long
            Dim ww As Long
            Dim objSheet As ExcelWorksheet
            Dim ExcelSht As Object
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            HelpMessage("Opening File " & xlsFile & " Worksheet : " & Worksheet)
            '
            devMaxCol = 1
            devMaxRow = 0
            '
            Dim ef As New ExcelFile
            '
            Select Case UCase(ReturnFileExt(xlsFile))
                Case "XLSX"
                    ef = ExcelFile.Load(xlsFile, LoadOptions.XlsxDefault)
                Case "XLS"
                    ef = ExcelFile.Load(xlsFile, LoadOptions.XlsDefault)
                Case "CSV"
                    ef = ExcelFile.Load(xlsFile, LoadOptions.CsvDefault)
            End Select
            '
            If Worksheet <> "" Then
                objSheet = ef.Worksheets.Item(Worksheet)
            Else
                objSheet = ef.Worksheets.Item(0)
            End If
            ' Example: a sheet with 10 rows and 3 used columns gives xlsData(11, 3). The loop
            ' below runs devRow from 1 to 11 and reads cell rows 0 to 10 at devRow - 1.
            devMaxRow = objSheet.Rows.Count
            devMaxCol = objSheet.CalculateMaxUsedColumns
            ' 
            ReDim xlsData(devMaxRow + 1, devMaxCol)
            '
            For devRow = 1 To devMaxRow + 1
                ' Progress is reported every 100th row: for 300, 300/100 = 3 equals Int(3), so it
                ' prints, while 301 gives 3.01 and does not.
                If devRow / 100 = Int(devRow / 100) Then HelpMessage("Reading line " & devRow)
                For devCol = 1 To devMaxCol
                    ' A per-cell Try lets a cell that throws be left empty while the loop carries
                    ' on with the next cell.
                    Try
                        ' Cells holding Nothing are skipped. Any value that is unequal to Nothing
                        ' under late-bound comparison is stored as text. A numeric 0 compares
                        ' equal to Nothing, so the third branch stores it through its "0" text,
                        ' while an empty string fails both tests and is left out.
                        If IsNothing(objSheet.Cells(devRow - 1, devCol - 1).Value) = True Then
                        ElseIf objSheet.Cells(devRow - 1, devCol - 1).Value <> Nothing Then
                            xlsData(devRow, devCol) = objSheet.Cells(devRow - 1, devCol - 1).Value.ToString()
                        ElseIf objSheet.Cells(devRow - 1, devCol - 1).Value.ToString = "0" Then
                            xlsData(devRow, devCol) = objSheet.Cells(devRow - 1, devCol - 1).Value.ToString()
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Next
            '
            XLSRet = xlsData
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        ' The label sits inside the Try so the GoTo jumps above can reach it; control then falls
        ' through to the return assignment.
        Leave:
        Catch ex As Exception
            ' On any failure XLSRet is still Nothing, and that is what the function returns.
            FormatError(ex, " Error occurred reading Excel File", False, 0)
        End Try
        '
        ReadXLSintoArray = XLSRet
    End Function
    ''' <summary>
    ''' Counts occurrences of Delimiter one character at a time with Mid and adds one: "a,b,c" with
    ''' "," gives 3, "a,,b" gives 3, and an empty string gives 1. Since Mid takes one character per
    ''' step, a delimiter of two or more characters never matches and the count stays 1. Quoted
    ''' delimiters count like any others.
    ''' </summary>
    Public Function CountNoOfFields(ByVal InString As String,
                                    ByVal Delimiter As String) As Long
        '***************************************************************************
        'Procedure:  CountNoOfFields
        '
        'Purpose:
        'Searches InString looking for instances of Delimiter
        'Returns count of no of fields assuming that instances of delimiter
        '   equals fields -1
        '
        'Inputs: InString   String to be evaluated
        '        Delimiter  Delimiter character
        '
        'Optional inputs:
        '
        'Returns: Count of no of fields
        '
        'Calls:
        '
        'Called by: modLogicvalidation.validatenohöls modEAS_DDH.XgammaToCSVNonProject
        '           modEAS_DDH.EASToCSV() modLogicvalidation.mergehölesintofile
        '
        'Date: 2023-03-11
        'Modified:
        '***************************************************************************
        '
        Dim i As Integer
        Try
            '
            CountNoOfFields = 1
            '
            For i = 1 To Len(InString)
                If Mid(InString, i, 1) = Delimiter Then
                    CountNoOfFields = CountNoOfFields + 1
                End If
            Next
            '
        Catch ex As Exception
            '
        End Try
        '
    End Function
    ''' <summary>
    ''' Line feeds and carriage returns are stripped and single quotes are doubled before the type
    ''' test, so O'Neil comes out as 'O''Neil'. The input is converted to a String by RemoveChars
    ''' before IsNumeric tests it. Any exception makes the result Nothing.
    ''' </summary>
    Public Function NumberString(ByVal InVal As Object) As String
        '***************************************************************************
        'Procedure:  NumberString
        '
        'Purpose:    Function to return formatted version of InVal so that it
        '            can be used in SQL strings
        '   Numbers         2.4> 2.4
        '                   2,4  2.4
        '   Strings         ABC  'ABC'
        '                   10g  '10g'
        '
        'Inputs: InVal String, number or null tp be returned
        '        as a formatted string
        'Returns: Formatted string
        'Called by: Many
        'Date: 2007-01-09
        'Modified:2023-04-11
        '         2023-07-17 Various tests for number, date or string
        '***************************************************************************
        Dim mystring As String
        '
        Try
            InVal = RemoveChars(InVal, vbLf)
            InVal = RemoveChars(InVal, vbCr)
            InVal = ReplaceChar(InVal, "'", "''")
            mystring = ""
            '
            If IsNumeric(InVal) Then
                mystring = InVal.ToString
                ' IsNumeric follows the current culture, so where comma is the decimal separator
                ' 2,4 passes as numeric and is written as 2.4. Where comma is the thousands
                ' separator, 1,234 is written as 1234.
                mystring = ReplaceChar(mystring, ",", If(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator = ",", "", "."))      'For Continental Europe 2023-07-17
            ElseIf Not (IsNumeric(InVal)) Then
                ' Every non-numeric value lands here, dates and empty input included; an empty
                ' input gives ''.
                mystring = ("'" & InVal & "'")
            ElseIf mystring = "''" Then
                mystring = ""
            ElseIf IsDate(InVal) Then
                mystring = ("#" & InVal & "#")
            End If
        Catch ex As Exception
            mystring = Nothing
        End Try
        '
        NumberString = mystring
    End Function
    ''' <summary>
    ''' Compares the text of Value with the text of Globals.Null. On a match it returns ValueIfNull
    ''' unchanged; otherwise it returns Value, turned into a Double when numeric, so "12" comes back
    ''' as 12.0. Value must not be Nothing, because ToString is called on it directly.
    ''' </summary>
    Public Function NZ(Value As Object, ValueIfNull As Object) As Object
        If Value.ToString = Global.VelneBex.Globals.Null.ToString Then
            NZ = ValueIfNull
        Else
            NZ = Value
            If IsNumeric(NZ) Then
                NZ = CDbl(NZ)
            End If
        End If
    End Function
    ''' <summary>
    ''' With Overwrite False, an existing target makes the copy throw. The exception goes to
    ''' FormatError and is not rethrown, so the caller gets no sign that the copy failed.
    ''' </summary>
    Public Sub CopyFile(FileFrom As String, FileTo As String, Overwrite As Boolean)
        Try
            My.Computer.FileSystem.CopyFile(FileFrom, FileTo, Overwrite)
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try
    End Sub
    ''' <summary>
    ''' For each line equal to "BLOCK ESTIMATION", reads the next 12 lines and drops the fourth.
    ''' Each of the other 11 is passed to fParse with 2 and ":" after its spaces are removed. The
    ''' row written is num followed by those 11 results, 12 comma-separated fields ending in vbCrLf.
    ''' Returns False only if an exception is caught.
    ''' </summary>
    Public Function OKDebugToCSV(ByVal num As Long,
                                  ByVal InFile As String,
                                  ByVal Outfile As String,
                                  ByVal FirstBlockOnly As Boolean,
                                  ByVal AppendFile As String) As Boolean
        '***************************************************************************
        'Procedure:  OKDebugToCSV
        '
        'Converts output of okdebug.exe into a csv
        'Purpose:    N/A
        '
        'Inputs:     file location and name
        '
        'Optional inputs: N/A
        '
        'Called by: N/A
        'Date:
        'Modified:
        '       2023-03-19 add BlockNo to output
        '***************************************************************************
        '
        OKDebugToCSV = True
        Dim InLine As String    ' Line from file
        Dim BlankLine As String
        Dim AppendFileName As String
        Dim OutLine As String   ' Line for output files
        Dim AppendLines As Boolean = True
        Try
            AppendFileName = AppendFile
            ' AppendFile is opened with append True, so rows build up across calls, while Outfile
            ' is opened without it and is replaced on each call. The nested Using blocks dispose
            ' all three streams even when the GoTo leaves them early.
            Using AppendWriter As New System.IO.StreamWriter(AppendFileName, True)  '
                Using OutRead As New System.IO.StreamWriter(Outfile)
                    Using InRead As New System.IO.StreamReader(InFile)
                        InLine = InRead.ReadLine
                        ' InLine is read one line ahead: once before the loop and again at the end
                        ' of each pass. The lines a block consumes are read straight from InRead,
                        ' so they are never tested as headers.
                        Do While InRead.EndOfStream = False
                            If InLine = "BLOCK ESTIMATION" Then
                                OutLine = num & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                ' The fourth line after the header is read and discarded so the
                                ' eight reads that follow stay lined up with their fields.
                                BlankLine = InRead.ReadLine
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & ","
                                OutLine = OutLine & fParse(RemoveSpaces(InRead.ReadLine), 2, ":") & vbCrLf
                                '
                                OutRead.Write(OutLine)
                                AppendWriter.Write(OutLine)
                                OutLine = Nothing
                                ' Leaving through the GoTo still runs the End Using of all three
                                ' blocks, so the row already written is flushed before the
                                ' function returns.
                                If FirstBlockOnly = True Then GoTo FinishOK
                            End If
                            InLine = InRead.ReadLine
                        Loop
                        InRead.Close()
                    End Using
                    OutRead.Close()
                End Using
                AppendWriter.Close()
            End Using
FinishOK:   '
        Catch ex As Exception
            FormatError(ex, "", False, 0)
            OKDebugToCSV = False
        End Try
        '
    End Function
    ''' <summary>
    ''' The rows come from ReadCSVIntoArrayFast, used as a 1-based collection of rows whose fields
    ''' are indexed from 0. The output starts with the file name, a variable count and one name per
    ''' line, then has one tab-separated line per kept row: field 2, field 1, field 3, then fields 4
    ''' onward.
    ''' </summary>
    Public Function StringToGEOEAS(ByVal InFile As String,
                                    ByVal Outfile As String) As Boolean
        '***************************************************************************
        'Procedure:  StringToGEOEAS
        '
        Dim InLine As String    'Line from input file
        Dim OutLine As String   'Line to be written to output file
        Dim i As Long           'counter
        Dim j As Long           'counter
        Dim NoVars As Integer   'Number of variables
        StringToGEOEAS = True
        Try
            Dim BTArray As Object
            BTArray = ReadCSVIntoArrayFast(InFile)
            '
            Using OutRead As New System.IO.StreamWriter(Outfile)
                OutRead.Write(ReturnFilenameNoFoldersOrExt(Outfile) & vbCrLf)
                ' The header width comes from row 3 only. Example: 7 fields in row 3 write the
                ' count 6 and then X, Y, Z, D1, D2 and D3, which is 6 names. Each data row below
                ' uses its own field count.
                NoVars = BTArray(3).count
                OutRead.Write(NoVars - 1 & vbCrLf)
                OutRead.Write("X" & vbCrLf)
                OutRead.Write("Y" & vbCrLf)
                OutRead.Write("Z" & vbCrLf)
                For j = 1 To NoVars - 4
                    OutRead.Write("D" & j & vbCrLf)
                Next j
                '
                For i = 1 To BTArray.count
                    Dim TempArray As Object
                    TempArray = BTArray(i)
                    If i = 434 Then Debug.Print("here")
                    ' Rows whose first field is "0" are not written, but the END test below still
                    ' runs for them.
                    If TempArray(0) <> "0" Then
                        OutLine = RemoveSpaces(TempArray(2)) & vbTab & RemoveSpaces(TempArray(1)) & vbTab & RemoveSpaces(TempArray(3)) & vbTab
                        NoVars = BTArray(i).count
                        For j = 0 To NoVars - 5
                            ' Empty fields become -999. Others go through Val, which reads leading
                            ' numeric text, so "12.5" gives 12.5, "12abc" gives 12 and "abc" gives
                            ' 0.
                            If Len(TempArray(j + 4)) > 0 Then
                                OutLine = OutLine & Val(RemoveSpaces(TempArray(j + 4))) & vbTab
                            Else
                                OutLine = OutLine & "-999" & vbTab
                            End If
                        Next j
                        OutRead.Write(OutLine & vbCrLf)
                        OutLine = ""
                    End If
                    ' An END in field 4 stops output after the current row. That row is written
                    ' first unless its field 0 is "0", and its END field comes out as 0 through
                    ' Val.
                    If TempArray.count > 4 AndAlso (RemoveSpaces(TempArray(4)) = "END") Then GoTo FinishWrite
                Next i
                OutRead.Close()
' Reached by the GoTo, which skips Close; End Using still disposes the writer and flushes it.
FinishWrite:    '
            End Using
        Catch ex As Exception
            FormatError(ex, "", False, 0)
            StringToGEOEAS = False
        End Try
    End Function
    ''' <summary>
    ''' Takes the text after the first Len(folder) characters, where the folder is whatever
    ''' fFolderFromFullPath returns, and drops the extension with RemoveFileExt. The 1000 passed to
    ''' Mid caps the remaining name at 1000 characters.
    ''' </summary>
    Public Function ReturnFilenameNoFoldersOrExt(ByVal InPath As String) As String
        Return RemoveFileExt(Mid(InPath, (Len(fFolderFromFullPath(InPath)) + 1), 1000))
    End Function
    ''' <summary>
    ''' StringBuilder.Replace removes each occurrence of the whole CharToRemove string, not each
    ''' character in it. RemoveChars("a-b_c", "-") gives "ab_c", but RemoveChars("a-b_c", "-_")
    ''' leaves the text unchanged.
    ''' </summary>
    Public Function RemoveChars(ByVal InString As String,
                                 ByVal CharToRemove As String) As String
        '***************************************************************************
        'Procedure:  RemoveChars
        '
        'Purpose:    Removes all instances of CharToRemove from InString
        '
        'Inputs: InString      to be parsed
        '        CharToRemove  Character or characters to be removed
        'Returns: String without solecharacters
        'Called by: Lots
        'Calls:
        'Date: 2009-10-11
        'Modified:
        '***************************************************************************
        '
        RemoveChars = ""
        Dim mystring As New StringBuilder(InString)
        mystring.Replace(CharToRemove, "")
        RemoveChars = (mystring.ToString)
        '
    End Function
    ''' <summary>
    ''' Removes ordinary spaces only; tabs and other whitespace are kept.
    ''' </summary>
    Public Function RemoveSpaces(ByVal Instring As String) As String
        RemoveSpaces = RemoveChars(Instring, " ")
    End Function
    ''' <summary>
    ''' Clears the combo and fills it with each distinct project in the borehole table, sorted.
    ''' DefaultValue is then applied, and "*" goes last when WildCard is True. The Finally disposes
    ''' the connection even if the query throws, but the exception itself is not caught and reaches
    ''' the caller.
    ''' </summary>
    Public Sub AddProjectsToCombo(ByVal combo As System.Windows.Forms.ComboBox,
                                   ByVal WildCard As Boolean,
                                   DefaultValue As String)
        '***************************************************************************
        'Procedure:  AddProjectsToCombo
        '
        'Purpose:    Selects Projects in boreholes table
        '
        'Inputs: combo  display combo for project selection
        'also lists borehole selected from table 'BoreholeTable'
        'Called by: Many
        'Calls:
        'Date: 2017-12-01
        'Modified:2023-01-06
        '
        '***************************************************************************

        '
        Dim SQLstring As String      'SQL String to select table

        combo.Items.Clear()
        '
        Dim myConnection As New Globals.MyDBConnection
        Try
        ' The GROUP BY on the project column lists each project once, however many boreholes it
        ' has.
        SQLstring = "SELECT " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) _
            & " FROM " & fPar(BoreholeTableName) _
            & " GROUP BY  " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) _
            & " ORDER BY  " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) _
            & " ;"  'Database table names may be spaces
        'by puttingt them inside backets
        '
        With myConnection.Connection.CreateCommand
            .CommandText = SQLstring
            ' The reader is held as Object and used late-bound; dr(0) is the single selected
            ' column.
            Using dr As Object = .ExecuteReader()
                Do While dr.Read()
                    combo.Items.Add(dr(0))
                Loop
            End Using
            ' Applied after the items are loaded; an empty DefaultValue leaves the combo text as
            ' it is.
            If DefaultValue <> "" Then
                combo.Text = DefaultValue
            End If

            ' The wildcard is added after the sorted names, so "*" is always the last item.
            If WildCard = True Then
                combo.Items.Add("*")
            End If
            .dispose()  'cleanup SQLcommand object
        End With
        Finally
            myConnection.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Lists the boreholes of one project from the borehole table, sorted by name. A project of "*"
    ''' returns at once with the combo cleared and no wildcard added. Otherwise "*" goes in first,
    ''' ahead of the names, unlike in the project list.
    ''' </summary>
    Public Sub AddBoreholesToCombo(ByVal combo As System.Windows.Forms.ComboBox,
                                    ByVal Project As String,      ' Selects holes in Project that exist in boreholes table
                                    ByVal wildcard As Boolean,
                                    Optional DefaultValue As String = "")
        '***************************************************************************
        'Procedure:  AddBoreHolesToCombo
        '
        'Adds wildcard "*" if wildcard is true
        'Purpose:    Selects boreholes for display in combo
        '
        'Inputs: combo  display combo for borehole selection
        '        Project Name of project to be selected
        'also lists borehole selected from table 'BoreholeTable'
        'Called by: Many Lots
        'Calls:
        'Date: 2017-12-01
        'Modified: 2023-01-06 added project speced and removal of boreholes
        'not in borehole table
        '***************************************************************************

        '
        Dim SQLstring As String      'SQL String to select table
        combo.Items.Clear()
        If Project = "*" Then Exit Sub
        If wildcard = True Then
            combo.Items.Add("*")
        End If
        '
        Dim myConnection As New Globals.MyDBConnection
        SQLstring = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) _
            & " FROM " & fPar(BoreholeTableName) _
            & " WHERE " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = @Project" _
            & " ORDER BY  " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) _
            & " ;"  'Database table names may be spaces
        'by puttingt them inside backets
        '
        With myConnection.Connection.CreateCommand
            .CommandText = SQLstring
            ' The project is bound as a parameter, so quotes in its name need no doubling the way
            ' NumberString text does.
            .Parameters.AddWithValue("@Project", Project)
            Using dr As Object = .ExecuteReader()
                Do While dr.Read()
                    combo.Items.Add(dr(0))
                Loop
            End Using
            ' Set without a check, so the default of "" clears any text the combo showed.
            combo.Text = DefaultValue
            .dispose()  'cleanup SQLcommand object
        End With
        myConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Each call creates a new non-modal frmDataGrid as an MDI child of the main form and gives it
    ''' the SQL, title and view-only flag before Show. Several grids can be open at once.
    ''' </summary>
    Public Sub ShowDatasheet(ByVal SQL As String, ByVal Title As String, ByVal ViewOnly As Boolean)
        '***************************************************************************
        'Procedure:  ShowDatasheet
        '
        'Purpose:
        '
        'Inputs:
        '
        'Optional inputs:
        '
        'Called by: Many
        'Date:
        'Modified:
        '***************************************************************************
        '
        Dim NewGrid As New frmDataGrid
        NewGrid.MdiParent = My.Forms.frmVelneBex
        NewGrid.SQLstring = SQL
        NewGrid.Text = Title
        NewGrid.Title = Title
        NewGrid.ViewOnly = ViewOnly
        NewGrid.Show()
    End Sub
    Public Sub WaitCursor()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    End Sub
    Public Sub ArrowCursor()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub
    Public Sub CrossCursor()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Cross
    End Sub
    ''' <summary>
    ''' Goes through the private ResetCursor to the same Default cursor the other helpers set
    ''' directly.
    ''' </summary>
    Public Sub DefaultCursor1()
        ResetCursor()
    End Sub
    Private Sub ResetCursor()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes the node text and then recurses into each child, so the debug output is depth-first
    ''' with parents before children and no indentation to show depth.
    ''' </summary>
    Public Sub PrintRecursive(ByVal n As System.Windows.Forms.TreeNode)
        System.Diagnostics.Debug.WriteLine(n.Text)
        For Each n1 As System.Windows.Forms.TreeNode In n.Nodes
            PrintRecursive(n1)
        Next
    End Sub
    ''' <summary>
    ''' Selects each borehole that has a non-null maximum depth and at least one row in TableName
    ''' with the same borehole and project, optionally for one project only. It calls AddBlanks once
    ''' per borehole. The query runs twice: a first pass counts rows to scale the progress bar, and
    ''' a second pass does the work.
    ''' </summary>
    Public Sub AddBlanksToTable(
                             ByVal TableName As String,
                             ByVal FieldName As String,
                             ByVal ProjectName As String,
                             ByVal ReportErrors As Boolean)
        Dim SQL As String
        Dim SQLProjectText As String
        Dim i As Long
        Dim Move As Long
        Try
            ' "*" means every project: no filter text and, below, no parameter is added.
            If ProjectName = "*" Then
                SQLProjectText = ""
            Else
                SQLProjectText = " AND " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) _
                                & " = @ProjectName "
            End If
            SQL = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) _
                & ", " & fPar(BoreholeTableName) & "." & MaxDepthFieldName _
                & ", " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) _
                & " FROM " & fPar(BoreholeTableName) _
                & " INNER JOIN " & fPar(TableName) _
                & " ON " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) _
                & " = " & fPar(TableName) & "." & fPar(BoreholeFieldName) _
                & " AND " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) _
                & " = " & fPar(TableName) & "." & fPar(ProjectFieldName) _
                & " WHERE " & fPar(BoreholeTableName) & "." & MaxDepthFieldName & " IS NOT NULL " _
                & SQLProjectText
            ' Grouping on all three selected columns folds the join so each borehole appears once,
            ' however many rows it has in TableName.
            SQL = SQL & " GROUP BY " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) _
                & ", " & fPar(BoreholeTableName) & "." & MaxDepthFieldName _
                & ", " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " "

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Debug.Print(SQL)
            '

            Dim myConnection As New Globals.MyDBConnection
            Dim mysqlcommand1 As Object = Nothing
            Dim mysqlcommand2 As Object = Nothing
            ' The inner Finally disposes both commands and the connection; errors still reach the
            ' outer Catch.
            Try
            mysqlcommand1 = myConnection.Connection.CreateCommand
            mysqlcommand1.CommandText = SQL
            If ProjectName <> "*" Then mysqlcommand1.Parameters.AddWithValue("@ProjectName", ProjectName)
            ' The first pass only counts rows into Move.
            Using dr As Object = mysqlcommand1.ExecuteReader()
                Do While dr.Read()
                    Move = Move + 1
                Loop
            End Using
            frmVelneBex.ToolStripProgressBar1.Value = 0
            frmVelneBex.ToolStripProgressBar1.Text = "Processing..."
            '
            mysqlcommand2 = myConnection.Connection.CreateCommand
            mysqlcommand2.CommandText = SQL
            If ProjectName <> "*" Then mysqlcommand2.Parameters.AddWithValue("@ProjectName", ProjectName)
            Using dr As Object = mysqlcommand2.ExecuteReader()
                Do While dr.Read()
                    HelpMessage("Processing Borehole " & dr(2) & " : " & dr(0))
                    ' The value is taken before i is incremented, so with Move = 4 the bar shows
                    ' 0, 25, 50 and 75 and is set back to 0 at the end. With Move = 0 the loop
                    ' body never runs, so no division happens.
                    frmVelneBex.ToolStripProgressBar1.Value = i / Move * 100
                    i = i + 1
                    ' Arguments go in the order borehole name, maximum depth, table, field and
                    ' project, taken from columns 0, 1 and 2 of the query.
                    AddBlanks(dr(0), dr(1), TableName, FieldName, dr(2))     'Set to blank interval table at depth bhname,maxunits,table
                    ' DoEvents lets the form repaint the progress bar and message text between
                    ' boreholes while the reader stays open.
                    Application.DoEvents()
                Loop
            End Using
            HelpMessage("Inserting Blanks Complete")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            frmVelneBex.ToolStripProgressBar1.Value = 0
            Finally
                If mysqlcommand1 IsNot Nothing Then mysqlcommand1.dispose()
                If mysqlcommand2 IsNot Nothing Then mysqlcommand2.dispose()
                myConnection.Dispose()
            End Try
        Catch ex As Exception
            ' Errors here are reported with True as FormatError's third argument, where the other
            ' routines pass False.
            FormatError(ex, "", True, 0)
        End Try
    End Sub
End Module
