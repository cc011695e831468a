' Persists form state to INI files and supplies assorted helpers for plotting, grid-file
' conversion, depth compositing, shelling files and schema lookups. The save and load pairs share
' one key scheme: the form name (or grid name) is the section and the control name is the key, so
' a value written by a Save routine is found by the matching Load routine only if both names are
' unchanged. Most defaults go to Globals.DefaultsFileName, but LoadFormEntries reads
' Globals.CurrentDBDefFile, which LoadDefaults sets to "Default" when it is Nothing. Progress and
' results are reported through HelpMessage, and most failures are passed to
' ErrorHandling.FormatError or swallowed.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Math
Imports System.IO
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Text
Imports System.Data.Common
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports GemBox.Spreadsheet

Partial Module GeneralFunctions

    Sub SaveDataGridEntries(ByVal grid As DataGridView)
        Dim i As Integer
        Dim j As Integer
        ' Cells go into a section named after the grid, under keys "column,row"; for example,
        ' column 2 of row 5 is stored as "2,5". The row and column counts are written first so
        ' LoadDataGridEntries knows how far to read.
        Dim inifile As New IniFile(Globals.DefaultsFileName)
        inifile.WriteString(grid.Name, "Rowcount", CStr(grid.RowCount))
        inifile.WriteString(grid.Name, "Columncount", CStr(grid.ColumnCount))
        For i = 0 To grid.RowCount - 1
            For j = 0 To grid.ColumnCount - 1
                Try
                    ' A cell whose Value is Nothing throws on ToString, so its key is not written
                    ' and any older value under that key stays in the file.
                    inifile.WriteString(grid.Name, j & "," & i, grid.Item(j, i).Value.ToString)
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
            Next
        Next
    End Sub
    Sub LoadDataGridEntries(ByVal grid As DataGridView)
        Dim i As Integer
        Dim j As Integer

        Dim inifile As New IniFile(Globals.DefaultsFileName)
        ' Val turns a missing or non-numeric count into 0, so a grid that was never saved gets no
        ' rows added.
        Dim rowcnt As Integer = CInt(Val(inifile.GetString(grid.Name, "Rowcount", CStr(0))))
        Dim colcnt As Integer = CInt(Val(inifile.GetString(grid.Name, "Columncount", CStr(0))))
        If (grid.RowCount <> rowcnt) Then
            ' Rows are only added until the saved count is reached, never removed, so a grid that
            ' already has more rows keeps them.
            For i = grid.RowCount To rowcnt - 1
                grid.Rows.Add()
            Next
        End If

        For i = 0 To rowcnt
            For j = 0 To colcnt
                Try
                    ' A missing key loads as an empty string, and any cell index outside the grid
                    ' throws and is skipped by the empty Catch.
                    grid.Item(j, i).Value = inifile.GetString(grid.Name, j & "," & i, "")
                Catch ex As Exception
                End Try
            Next
        Next
    End Sub

    Sub SaveSelectedTab(ByVal Form As Form, ByVal control As TabControl)
        Dim inifile As New IniFile(Globals.DefaultsFileName)
        ' The tab's Name is stored, not its index or caption, so LoadSelectedTab matches pages by
        ' key.
        inifile.WriteString(Form.Name, control.Name, control.SelectedTab.Name)
    End Sub
    Sub LoadSelectedTab(ByVal Form As Form, ByVal control As TabControl)
        Dim inifile As New IniFile(Globals.DefaultsFileName)
        Dim defaultdbstr As String
        defaultdbstr = inifile.GetString(Form.Name, control.Name, "")
        Try
            Dim t As TabPage
            ' Any failure to find or select the stored page is swallowed, so the tab selected
            ' before the call stays selected.
            t = control.TabPages.Item(defaultdbstr)
            control.SelectedTab = t
        Catch ex As Exception
        End Try
    End Sub

    Sub SaveDefaults(ByVal Form As Form, ByVal control As Control)
        Dim inifile As New IniFile(Globals.DefaultsFileName)
        ' Control.Text is stored as is, so this suits text boxes and combos; check boxes use
        ' SaveCheckDefault instead.
        inifile.WriteString(Form.Name, control.Name, control.Text)
    End Sub

    Function LoadCheckDefault(ByVal form As Form, ByVal control As CheckBox) As CheckState
        Dim Entry As String
        Dim inifile As New IniFile(Globals.DefaultsFileName)
        Entry = inifile.GetString(form.Name, control.Name, "")
        ' Only the exact strings written by CheckState.ToString in SaveCheckDefault are
        ' recognised; a missing or other entry, such as "Indeterminate", leaves the current state
        ' unchanged.
        If Entry = "Checked" Then
            control.CheckState = CheckState.Checked
        End If
        If Entry = "Unchecked" Then
            control.CheckState = CheckState.Unchecked
        End If
        Return control.CheckState
    End Function
    Function SaveCheckDefault(ByVal form As Form, ByVal control As CheckBox) As CheckState
        Dim inifile As New IniFile(Globals.DefaultsFileName)
        inifile.WriteString(form.Name, control.Name, control.CheckState.ToString)
    End Function

    Function LoadDefaults(ByVal Form As Form, ByVal control As Control) As String
        ' Setting CurrentDBDefFile here ensures that LoadFormEntries has a file name to open.
        If IsNothing(Globals.CurrentDBDefFile) Then Globals.CurrentDBDefFile = "Default"
        Dim inifile As New IniFile(Globals.DefaultsFileName)
        Dim CurrEntry As String
        CurrEntry = inifile.GetString(Form.Name, control.Name, "")
        Debug.Print(control.GetType().ToString)
        Select Case control.GetType().ToString
            Case "System.Windows.Forms.ComboBox"
                control.Text = CurrEntry
            Case "System.Windows.Forms.TextBox"
                control.Text = CurrEntry
        End Select
        ' The text is assigned whatever the control type, so the Select Case above does not limit
        ' which controls are changed.
        control.Text = CurrEntry
        Return (CurrEntry)
    End Function
    Sub LoadFormEntries(ByVal FormName As Form)
        Dim CurrEntry As String
        ' This reads Globals.CurrentDBDefFile, not the DefaultsFileName that the Save routines
        ' write to.
        Dim inifile As New IniFile(Globals.CurrentDBDefFile)
        'Load textboxes
        Dim controls As New List(Of Control)
        Dim cntrl As TextBox
        ' Each search starts from a new, empty list, so the typed loop variable is fed only the
        ' matches for that one control type.
        For Each cntrl In FindControlRecursive(controls, FormName, GetType(TextBox))
            CurrEntry = inifile.GetString(FormName.Name, cntrl.Name, "")
            ' An empty entry is skipped, so designer text stays in place when nothing was saved.
            If CurrEntry <> "" Then cntrl.Text = CurrEntry
        Next

        'Load combos
        controls = New List(Of Control)
        Dim combo As ComboBox
        For Each combo In FindControlRecursive(controls, FormName, GetType(ComboBox))
            CurrEntry = inifile.GetString(FormName.Name, combo.Name, "")
            If CurrEntry <> "" Then combo.Text = CurrEntry
        Next

        'Load radiobuttons
        controls = New List(Of Control)
        Dim radio As RadioButton
        For Each radio In FindControlRecursive(controls, FormName, GetType(RadioButton))
            CurrEntry = inifile.GetString(FormName.Name, radio.Name, "")
            ' Radio buttons and check boxes change only on the exact text "True" or "False", which
            ' is the format Boolean.ToString produces.
            If CurrEntry = "True" Then radio.Checked = True
            If CurrEntry = "False" Then radio.Checked = False
        Next

        'Load checkboxes
        controls = New List(Of Control)
        Dim chck As CheckBox
        For Each chck In FindControlRecursive(controls, FormName, GetType(CheckBox))
            CurrEntry = inifile.GetString(FormName.Name, chck.Name, "")
            If CurrEntry = "True" Then chck.Checked = True
            If CurrEntry = "False" Then chck.Checked = False
        Next
    End Sub

    'ternary plot function
    ' we convert to x y using x,y,z = x, cos(30°)*y, 0
    Public Function TernX(ByVal a As Double, ByVal b As Double, ByVal c As Double) As Double
        ' The three parts are first scaled to fractions of their sum. For example, a=1, b=1, c=2
        ' gives a sum of 4, fractions 0.25, 0.25 and 0.5, and X = 0.25 + 0.5*0.25 = 0.375. Double
        ' division does not throw, so a zero sum gives NaN instead of reaching the Catch.
        Try
            Dim sum As Double
            sum = CDbl(a) + CDbl(b) + CDbl(c)
            a = a / sum
            b = b / sum
            c = c / sum
            TernX = b + 0.5 * a
        Catch ex As Exception
            TernX = 0
        End Try
    End Function

    Public Function TernY(ByVal a As Double, ByVal b As Double, ByVal c As Double) As Double

        Try
            Dim sum As Double
            sum = CDbl(a) + CDbl(b) + CDbl(c)
            a = a / sum
            b = b / sum
            c = c / sum
            ' Only a's fraction sets the height; for a=1, b=1, c=2, Y = 0.25*0.866 ≈ 0.2165, and a
            ' pure-a point (1,0,0) lies at the apex (0.5, 0.866).
            TernY = a * 0.866
        Catch ex As Exception
            TernY = 0
        End Try
    End Function

    ''' <summary>
    ''' Rewrites a GeoEAS-style file (title line, variable count, one name per line, then data rows)
    ''' and puts X, Y, Z cell-centre columns in front of every data row. Rows are taken to run X
    ''' fastest, then Y, then Z. The y arguments come before the x arguments in the parameter list,
    ''' so positional callers must keep that order. Returns True on success; on an exception the
    ''' error is reported and the default False is returned.
    ''' </summary>
    Function fAddXYZtoGeoEAS(ByVal Infile As String, ByVal outfile As String, ByVal yorig As Single, ByVal xorig As Single, ByVal zorig As Single, ByVal ysize As Single, ByVal xsize As Single, ByVal zsize As Single, ByVal ny As Long, ByVal nx As Long, ByVal nz As Long) As Boolean
        Dim record As Long
        Try
            Dim tmp As String
            Dim Icol As Long
            Dim Iline As Long
            Dim Irow As Long
            Dim Islice As Long
            Dim axis_x As Double
            Dim axis_y As Double
            Dim axis_z As Double
            Dim progress As Double

            Using sw As New System.IO.StreamWriter(outfile)
                Using sr As New System.IO.StreamReader(Infile)
                    ' get and write in the header
                    tmp = sr.ReadLine
                    sw.Write(tmp & vbNewLine)
                    ' read in the number of variables. Add 3 for X, Y, Z
                    Dim nvar As Long
                    ' The new count is the old count plus 3; the names X, Y and Z are written
                    ' before the original names to match the column order of each output row.
                    nvar = CLng(Val(sr.ReadLine))
                    sw.Write(CStr(nvar + 3) & vbNewLine)
                    ' write in the three new variables and get the locations
                    sw.Write("X" & vbNewLine)
                    sw.Write("Y" & vbNewLine)
                    sw.Write("Z" & vbNewLine)
                    ' write in the old variables and get the column length
                    ' so that you can calculate the X,Y,Z locations
                    Dim nvarloc(nvar) As String
                    Dim i As Long
                    For i = 1 To nvar
                        nvarloc(i) = sr.ReadLine
                        sw.Write(nvarloc(i) & vbNewLine)
                    Next i
                    ' now get the data and interpolate the new columns
                    Do
                        tmp = sr.ReadLine
                        If tmp Is Nothing Then Exit Do
                        record = record + 1
                        Irow = record
                        ' from here there is a iterative technique for determining IROW, ICOL, ISLICE
                        Islice = CLng(1 + Int((Irow - 1) / (nx * ny)))
                        Iline = CLng(1 + Int((Irow - (Islice - 1) * nx * ny - 1) / nx))
                        Icol = Irow - (Islice - 1) * nx * ny - (Iline - 1) * nx
                        axis_z = zorig + Islice * zsize - zsize / 2
                        ' Subtracting half a cell puts the point at the cell centre, so column 7
                        ' lies at xorig + 6.5*xsize.
                        axis_x = xorig + Icol * xsize - xsize / 2
                        axis_y = yorig + Iline * ysize - ysize / 2
                        Dim outstr As String
                        outstr = Val(axis_x) & " " & Val(axis_y) & " " & Val(axis_z) & " " & tmp
                        outstr = outstr & vbNewLine
                        sw.Write(outstr)
                        progress = Irow / 1000
                        ' The message appears only when Irow is a whole multiple of 1000.
                        If progress = Int(Irow / 1000) Then HelpMessage("Processed " & Irow)
                    Loop Until tmp Is Nothing

                End Using
            End Using
            HelpMessage("Written results to file " & outfile)
            fAddXYZtoGeoEAS = True
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Function

    Sub HelpMessage(ByVal Message As String)
        Try
            Debug.Print(Message)
            ' Errors here, for example when Globals.Help is not set, are swallowed so that
            ' reporting progress never stops the caller.
            Globals.Help.addmessage = Message
        Catch ex As Exception
        End Try
    End Sub

    Function Plural(ByVal count As Integer, ByVal word As String) As String
        Try
            Plural = ""
            ' Any count except exactly 1, including 0 and negative counts, gets the plain "s"
            ' suffix.
            If count = 1 Then
                Plural = word
            Else
                Plural = word & "s"
            End If
        Catch ex As Exception
            Plural = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the length-weighted average of the interval values over the window DepthFrom to
    ''' DepthTo. The arrays are read from index 1, so index 0 is ignored. Each interval adds
    ''' value*overlap to tot and its overlap length to hasinterbals. For example, with a window of 0
    ''' to 10 and intervals 0-4 = 2 and 4-10 = 5, tot = 8+30 = 38 and the result is 3.8.
    ''' </summary>
    Function CalculateComposite(ByVal Froms() As Double, ByVal Tos() As Double, ByVal Values() As String, ByVal DepthFrom As Double, ByVal DepthTo As Double, ByVal Dilute As Boolean) As Double
        Try
            Dim j As Long
            Dim tot As Double
            Dim blankcount As Integer
            Dim hasinterbals As Double
            Dim rval As Double
            blankcount = 0
            hasinterbals = 0
            tot = 0
            For j = 1 To UBound(Froms)
                ' A blank value is counted here but still passes through the overlap cases, where
                ' Val("") is 0, so its length counts as covered and adds nothing to tot.
                If Values(j) = "" Then blankcount = blankcount + 1
                If Froms(j) >= DepthFrom And Tos(j) <= DepthTo Then
                    'case 1 
                    '    ----
                    ' ----
                    tot = tot + (Tos(j) - Froms(j)) * CDbl(Val(Values(j)))
                    hasinterbals = hasinterbals + (Tos(j) - Froms(j))
                Else
                    If (Froms(j) <= DepthFrom And Tos(j) >= DepthTo) Then
                        ' case 2
                        ' ----
                        '  --
                        tot = tot + (DepthTo - DepthFrom) * CDbl(Val(Values(j)))
                        hasinterbals = hasinterbals + DepthTo - DepthFrom
                    Else
                        ' case 3
                        '  --
                        ' ----
                        If (Froms(j) <= DepthFrom) And (DepthFrom <= Tos(j)) Then
                            ' Interval starts above the window and ends inside it, so only the
                            ' part from DepthFrom to Tos(j) counts.
                            tot = tot + (Tos(j) - DepthFrom) * CDbl(Val(Values(j)))
                            hasinterbals = hasinterbals + Tos(j) - DepthFrom
                            '     ----
                            ' ----
                        Else
                            ' Interval starts inside the window and runs past its bottom, so only
                            ' the part from Froms(j) to DepthTo counts; intervals matching no case
                            ' are outside the window and add nothing.
                            If (DepthTo >= Froms(j) And DepthTo <= Tos(j)) Then
                                tot = tot + (DepthTo - Froms(j)) * CDbl(Val(Values(j)))
                                hasinterbals = hasinterbals + DepthTo - Froms(j)
                            Else
                                '      ----
                                ' ----
                            End If
                        End If
                    End If
                End If
            Next j
            ' When every value is blank the result is 0, whatever the overlap.
            If blankcount = UBound(Froms) Then
                rval = 0
            Else
                ' With partial coverage, Dilute decides the result. If only the 0-4 interval with
                ' value 2 falls in a 0-10 window, Dilute=False gives 0, while Dilute=True divides
                ' by the full window length, giving 8/10 = 0.8.
                If hasinterbals < (DepthTo - DepthFrom) Then
                    If Dilute = False Then
                        rval = 0
                        Return rval
                    End If
                End If
                rval = tot / (DepthTo - DepthFrom)
            End If
            Return rval
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Function CheckForNumericArray(ByVal Values() As String) As Boolean
        Try
            Dim j As Long
            Dim tot As Double
            ' The scan starts at index 1, matching the 1-based arrays of CalculateComposite;
            ' non-numeric text adds 0 through Val.
            For j = 1 To UBound(Values)
                tot = tot + Val(Values(j))
            Next
            ' True only when the total is positive, so all-zero, all-blank or negative-summing
            ' values give False, as does an array whose upper bound is 0.
            If tot > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Sub CreateAccessShortCut(ByVal DBName As String, ByVal ObjectName As String, ByVal ObjectType As String, ByVal Computer As String, ByVal dbpath As String)
        Dim outfile As String

        ' The file goes to a fixed name in the help folder and is overwritten on every call.
        outfile = Helpfolder() & "AccessShortCut.MAT"
        Using sw As New System.IO.StreamWriter(outfile)
            sw.WriteLine("[Shortcut Properties]")
            sw.WriteLine("AccessShortcutVersion=1")
            sw.WriteLine("DatabaseName=" & DBName)
            sw.WriteLine("")
            sw.WriteLine("ObjectName=" & ObjectName)
            sw.WriteLine("")
            sw.WriteLine("ObjectType=" & ObjectType)
            sw.WriteLine("")
            sw.WriteLine("Computer=" & Computer)
            sw.WriteLine("")
            sw.WriteLine("DatabasePath=" & dbpath)
            sw.WriteLine("")
            sw.WriteLine("EnableRemote=0")
            sw.WriteLine("")
            sw.WriteLine("CreationTime= 1c82038d3cf6160")
            sw.WriteLine("")
            sw.WriteLine("Icon=261")
        End Using
    End Sub

    Sub ShellAnyFile(ByVal pathname As String)
        Try
            Using openingFile As New StreamWriter(Helpfolder() & "temp.url")
                openingFile.WriteLine("[InternetShortcut]")
                openingFile.WriteLine("URL=" & pathname)
                ' The file is closed before Process.Start so its content is on disk when the shell
                ' opens it; the shell then opens the path as an internet shortcut.
                openingFile.Close()
                Process.Start(Helpfolder() & "temp.url")
            End Using
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Sub

    Function OpenDocument(ByVal DocName As String) As Boolean
        Try
            ' Failure to open the path is ignored, and the next step still runs.
            Process.Start(DocName)
        Catch ex As Exception
        End Try
        Dim tmppath As String = ""
        Try
            tmppath = ReturnFolders(DocName)
            ' The same file name is also tried in a "Done" subfolder next to the original, and a
            ' failure there is ignored too.
            tmppath = tmppath & "\Done\" & ReturnFileNameNoFolders(DocName)
            Process.Start(tmppath)
        Catch ex As Exception
        End Try
    End Function

    Function GetTableFromSQL(ByVal SQLStr As String) As String
        Try
            Dim j As Long
            j = 1

            GetTableFromSQL = ""
            ' The fParse pieces, split on spaces and counted from 1, are checked until the one
            ' after "FROM" is found; the name is returned in upper case. If fParse throws, the
            ' Catch returns an empty string.
            Do While GetTableFromSQL = ""
                If UCase(fParse(SQLStr, CInt(j), " ")) = "FROM" Then
                    GetTableFromSQL = UCase(fParse(SQLStr, CInt(j + 1), " "))
                End If
                j = j + 1
            Loop
        Catch ex As Exception
            GetTableFromSQL = ""
        End Try
    End Function

    ''' <summary>
    ''' Reads a DXF file as pairs of lines (group code, then value), where code 8 gives the layer
    ''' and codes 10, 20 and 30 give X, Y and Z. Each complete point goes to a .asc file as
    ''' X,Y,Z,layer and to a "0.str" file as index,Y,X,Z,layer. Returns True on success; on an
    ''' exception the error is reported and the default False is returned.
    ''' </summary>
    Function DXFtoCsv(ByVal infile As String) As Boolean
        Dim outfile As String
        outfile = RemoveFileExt(infile) & ".asc"
        Dim strfile As String
        strfile = RemoveFileExt(infile) & "0.str"
        HelpMessage("Converting " & infile)
        Dim a As String
        Dim iposn As Long
        Dim currline As String
        Dim Xval As Double
        Dim Yval As Double
        Dim Zval As Double
        Dim maxx As Double
        Dim maxy As Double
        Dim maxz As Double
        ' -1.0E+39 marks a coordinate as not yet read; the checks against -1.0E+38 below test for
        ' this marker.
        Xval = -1.0E+39
        Yval = -1.0E+39
        Zval = -1.0E+39
        maxx = -1.0E+39
        maxy = -1.0E+39
        maxz = -1.0E+39
        iposn = 1
        currline = ""
        Dim readval As String = ""
        Try
            Using tmr As New System.IO.StreamWriter(strfile)
                Using sw As New System.IO.StreamWriter(outfile)
                    tmr.WriteLine("""" & infile & ",29-Nov-10,,SSI_STYLES:styles.ssi")
                    tmr.WriteLine("0,           0.000,           0.000,           0.000,           0.000,           0.000,           0.000")
                    Using sr As New System.IO.StreamReader(infile)
                        'find first occurance of 8 and start reading the data
                        Do
                            a = sr.ReadLine
                            Dim v As String = sr.ReadLine
                            If Val(a) = "8" Then
                                readval = v
                            End If
                            If Val(a) = "10" Then
                                Xval = Val(v)
                                ' Despite their names, maxx, maxy and maxz keep the first nonzero
                                ' X, Y and Z seen, because they are set only while still at the
                                ' marker.
                                If maxx < -1.0E+38 And Not Xval = 0 Then maxx = Xval
                            End If
                            If Val(a) = "20" Then
                                Yval = Val(v)
                                If maxy < -1.0E+38 And Not Yval = 0 Then maxy = Yval
                            End If
                            If Val(a) = "30" Then
                                Zval = Val(v)
                                If maxz < -1.0E+38 And Not Zval = 0 Then maxz = Zval
                            End If

                            ' On each change of layer, the string-file index is increased and a
                            ' zero separator line is written, so each layer forms its own group.
                            If currline <> readval Then
                                iposn = iposn + 1
                                currline = readval
                                tmr.WriteLine("0, 0.000, 0.000, 0.000,")
                            End If

                            ' A point is written only when X, Y and Z are all set and X and Y are
                            ' nonzero; the reset afterwards makes the next point collect all three
                            ' coordinates again.
                            If Not Xval = -1.0E+39 And Not Yval = -1.0E+39 And Not Zval = -1.0E+39 And Not Xval = 0 And Not Yval = 0 Then
                                sw.WriteLine(CStr(Xval) & "," & CStr(Yval) & "," & CStr(Zval) & "," & currline)
                                tmr.WriteLine(CStr(iposn) & "," & CStr(Yval) & "," & CStr(Xval) & "," & CStr(Zval) & "," & currline)
                                Xval = -1.0E+39
                                Yval = -1.0E+39
                                Zval = -1.0E+39
                            End If
                        Loop Until a Is Nothing
                        ' The last .asc line holds the first nonzero X and Y found, not a data
                        ' point.
                        sw.WriteLine(CStr(maxx) & "," & CStr(maxy))
                    End Using
                End Using
                ' These closing lines are written after the reader and the .asc writer are closed,
                ' while the string file is still open.
                tmr.WriteLine("0, 0.000, 0.000, 0.000,")
                tmr.WriteLine("0, 0.000, 0.000, 0.000, END")
            End Using
            HelpMessage("Results in " & outfile)
            DXFtoCsv = True
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try

    End Function

    Sub CreateDesktopShortcut()
        Try
        Catch ex As Exception
        End Try
    End Sub

    Function ReturnFieldNamesAsArray(ByVal TableName As String)
        Dim FieldList() As String = Nothing
        Dim irow As Long = 0

        Try
            ' In the schema rows, column 2 is compared with the table name and column 3 gives the
            ' field name. Matches fill a 1-based array, and index 0 stays empty.
            For Each row As DataRow In Globals.CurrentDatabaseFieldsSchema.Rows
                If row(2) = TableName Then
                    irow = irow + 1

                    ReDim Preserve FieldList(irow)
                    FieldList(irow) = CStr(row(3))
                End If
            Next row
            ' When no field matches, the function returns Nothing, so callers must check for it
            ' before using the array.
            If irow = 0 Then
                FieldList = Nothing
            Else
                ReturnFieldNamesAsArray = FieldList
            End If
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Function
    Function NullSafeString(ByVal arg As Object, Optional ByVal returnIfEmpty As String = "") As String
        ' String.Empty is checked by reference, so a non-empty string of only spaces passes this
        ' test and is trimmed to "", not to returnIfEmpty.
        If arg IsNot DBNull.Value AndAlso arg IsNot Nothing AndAlso arg IsNot String.Empty Then
            Try
                Return (CStr(arg)).Trim
            Catch ex As Exception
                Return returnIfEmpty
            End Try
        Else
            Return returnIfEmpty
        End If
    End Function
    Function CheckComboForEntry(ByVal combo As ComboBox, ByVal entry As String) As String
        CheckComboForEntry = ""
        Try
            ' A match is looked for only when the combo text is blank; otherwise, or when no
            ' item's ToString equals entry, the result is "".
            If combo.Text = "" Then
                For Each item As Object In combo.Items
                    If item.ToString = entry Then CheckComboForEntry = entry
                Next
            End If
        Catch ex As Exception
        End Try
    End Function

    Public Function IsDepthTable(ByVal tablename As String) As Boolean
        ' A table listed as "Point Depth" is accepted at once, without checking any fields.
        If GetTableTypeFromList(tablename) = "Point Depth" Then
            IsDepthTable = True
            Exit Function
        End If
        Try
            ' Otherwise all three fields must exist; And evaluates every check. On an exception
            ' the error is reported and the default False is returned.
            If CheckIfFieldExists(tablename, Globals.ProjectFieldName) And CheckIfFieldExists(tablename, Globals.BoreholeFieldName) And CheckIfFieldExists(tablename, Globals.PointDepthFieldName) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
    End Function

    Function Interpolate(ByVal y1 As Object, ByVal y2 As Object, ByVal x1 As Object, ByVal x2 As Object, ByVal xval As Object) As Double
        'if x1 = x2 set result 
        Try
            ' A vertical segment has no slope, so a large constant is returned instead, negative
            ' when y falls from y1 to y2.
            If x1 = x2 Then
                Interpolate = 9999999999999.0
                If (y2 - y1 < 0) Then Interpolate = -99999999999999.0#
                Exit Function
            End If
            Dim m As Double
            Dim b As Double
            ' The line through (x1,y1) and (x2,y2) is evaluated at xval; for example y1=0, y2=10,
            ' x1=0, x2=5 gives m=2 and b=0, so xval=2 returns 4.
            m = (y2 - y1) / (x2 - x1)
            b = y1 - m * x1
            Interpolate = m * xval + b
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "Error occured in Function Interpolate", False, 0)
        End Try
    End Function
End Module
