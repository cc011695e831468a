' Shared helper routines for the application: colour paling and blending, collecting and counting
' strings, placing forms near the cursor, copying and measuring folders, rounding and formatting
' numbers, drawing rotated text, and looking up names in cached database schema tables.
' BackupFolders walks a source tree, copies each file that is newer than its counterpart under the
' target folder, and reports progress on DatabaseExplorer's progress bar and status label and
' through HelpMessage. It calls Application.DoEvents throughout so the window repaints during the
' copy. The table, view and field checks read the CurrentDatabase*Schema DataTables and match
' names without regard to case. Any failure in those checks is passed to FormatError, and the
' check then returns False.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Microsoft.Win32

Partial Module GeneralFunctions
    ' Declare the BitBlt function from GDI32.DLL
    Public Declare Auto Function BitBlt Lib "GDI32.DLL" (
    ByVal hdcDest As IntPtr,
    ByVal nXDest As Integer,
    ByVal nYDest As Integer,
    ByVal nWidth As Integer,
    ByVal nHeight As Integer,
    ByVal hdcSrc As IntPtr,
    ByVal nXSrc As Integer,
    ByVal nYSrc As Integer,
    ByVal dwRop As Integer) As Boolean

    ' Constant for maximum number of simultaneous touch points
    Private Const SM_MAXIMUMTOUCHES As Integer = 95
    Private Fields As DataTable

    ''' <summary>
    ''' HasTouchscreen calls this with the touch-count metric, and treats any positive result as
    ''' meaning touch input is present.
    ''' </summary>
    Public Declare Auto Function GetSystemMetrics Lib "user32.dll" (smIndex As Integer) As Integer


    ''' <summary>
    ''' Moves each RGB channel toward 255 by the given percentage of its remaining distance and
    ''' keeps the original alpha. For R=100 at 50 percent the result is 100 + 155*50/100 = 177.5,
    ''' which Integer conversion rounds half to even, giving 178. A percent of 0 returns the same
    ''' colour, and 100 returns white with the same alpha.
    ''' </summary>
    Function MakeColorPaler(baseColor As Color, percent As Double) As Color
        ' Clamp percent between 0 and 100
        percent = Math.Max(0, Math.Min(100, percent))

        ' Calculate paler components
        Dim r As Integer = baseColor.R + (255 - baseColor.R) * percent / 100
        Dim g As Integer = baseColor.G + (255 - baseColor.G) * percent / 100
        Dim b As Integer = baseColor.B + (255 - baseColor.B) * percent / 100

        Return Color.FromArgb(baseColor.A, r, g, b)
    End Function

    ''' <summary>
    ''' Returns the named column's cell values as strings, in grid row order, with duplicates kept.
    ''' A column name the grid does not have makes the Cells lookup throw.
    ''' </summary>
    Public Function GetColumnValuesFromDgv(dgv As DataGridView, ByVal columnName As String) As List(Of String)
        Dim values As New List(Of String)

        For Each row As DataGridViewRow In dgv.Rows
            ' Skip the "new row" placeholder row if present
            If row.IsNewRow Then Continue For

            ' Get cell value from the named column
            Dim val As Object = row.Cells(columnName).Value
            ' Only Nothing and DBNull are dropped, so an empty string in a cell is still added to
            ' the list.
            If val Is Nothing OrElse val Is DBNull.Value Then Continue For

            ' Convert to string (or customize as needed)
            values.Add(Convert.ToString(val))
        Next

        Return values
    End Function

    ''' <summary>
    ''' Performs an incremental one-way copy: a file is copied only when its source LastWriteTime is
    ''' later than that of the same relative path under FolderTo. For a target file that does not
    ''' exist, FileInfo reports a fixed early time, so every missing file is copied. Files are never
    ''' deleted from the target.
    ''' </summary>
    Public Sub BackupFolders(ByVal folderFrom As String, ByVal FolderTo As String)
        ' If either folder is empty, the sub returns without messages or UI changes.
        If FolderTo = "" Or folderFrom = "" Then
            Exit Sub
        End If

        HelpMessage("Backing up " & folderFrom & " to " & FolderTo)
        HelpMessage("Scanning files........")
        Try
            Dim RelativePath As String
            Dim Count As Long = 0
            Dim numchanged As Long = 0
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The tree is enumerated twice: once here to get a total for the percentage, and again
            ' by the loop. An empty folder skips the loop, so the division below never sees a zero
            ' total.
            Dim Totalfiles As Long = My.Computer.FileSystem.GetFiles(folderFrom, FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count
            DatabaseExplorer.ToolStripProgressBar1.Maximum = 100

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(
               folderFrom, FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                Count += 1
                With DatabaseExplorer
                    ' The Double percentage is rounded into the Integer Value. With 3 files, the
                    ' first gives 33.33, shown as 33. The last file always gives exactly 100,
                    ' which equals Maximum.
                    .ToolStripProgressBar1.Value =
                         Count / Totalfiles * 100
                    ' DoEvents lets the status strip repaint and keeps the window responsive. It
                    ' also means other UI events can run while the backup is still looping.
                    Application.DoEvents()
                End With

                Dim file1 As New System.IO.FileInfo(foundFile)
                ' The relative part is what remains after cutting off folderFrom's length. With
                ' folderFrom "C:\A" and file "C:\A\x.txt" it is "\x.txt", and with FolderTo "D:\B"
                ' the target becomes "D:\B\x.txt". Both folder arguments therefore need the same
                ' trailing-separator form.
                RelativePath = Right(file1.FullName, Len(file1.FullName) - Len(folderFrom))
                With DatabaseExplorer.ToolStripStatusLabel2
                    .Text = "Scanning " & file1.FullName
                    .ForeColor = Color.Green
                    .Visible = True
                    Application.DoEvents()
                End With
                Dim file2 As FileInfo
                file2 = New System.IO.FileInfo(FolderTo & RelativePath)
                If file1.LastWriteTime > file2.LastWriteTime Then
                    ' The count is raised before the copy is attempted, so files whose copy fails
                    ' are still counted as backed up.
                    numchanged += 1
                    Try
                        With DatabaseExplorer.ToolStripStatusLabel2
                            .Text = "Copying " & file1.FullName
                            .ForeColor = Color.Red
                            Application.DoEvents()
                        End With

                        GeneralFunctions.CopyFile(foundFile, FolderTo & RelativePath, True)

                    Catch ex As Exception
                        ' A failed copy is logged, and the loop moves on to the next file.
                        HelpMessage("Error copying file " & foundFile & " : " & ex.Message)
                    End Try
                    With DatabaseExplorer.ToolStripStatusLabel2
                        .Text = "Copying " & file1.FullName
                        .ForeColor = Color.Red
                        Application.DoEvents()
                    End With
                End If
                Dim result As Double = Count / 100
                ' Count/100 equals its integer part only when Count is a multiple of 100. At 200
                ' both are 2, but at 250 it is 2.5 against 2, so the progress message appears once
                ' per hundred files.
                If result = Int(Count / 100) Then
                    HelpMessage(Count & " files scanned, " & numchanged & " files backed up")
                End If
            Next

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            DatabaseExplorer.ToolStripProgressBar1.Value = 0
            Application.DoEvents()
            DatabaseExplorer.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.Black
            DatabaseExplorer.ToolStripStatusLabel2.Text = "Ready"
            HelpMessage(Count & " Files scanned, " & numchanged & " changed files backed up")

        Catch ex As Exception
            ' Any failure outside a single copy, such as an unreadable source folder during
            ' enumeration, ends the whole backup here.
            FormatError(ex, "Backup unsuccessful", False, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Returns each value that occurs more than once, listed once. Matching is ordinal and ignores
    ''' case unless caseSensitive is True, and the stored key keeps the casing of its first
    ''' occurrence. For {"a","A","b"} the default gives {"a"}, while caseSensitive gives an empty
    ''' list. Nothing entries are ignored.
    ''' </summary>
    Public Function FindDuplicates(values As List(Of String), Optional caseSensitive As Boolean = False) As List(Of String)
        Dim duplicates As New List(Of String)

        If values Is Nothing OrElse values.Count = 0 Then
            Return duplicates
        End If

        Dim comparer As StringComparer = If(caseSensitive,
        StringComparer.Ordinal,
        StringComparer.OrdinalIgnoreCase)
        Dim counts As New Dictionary(Of String, Integer)(comparer)

        ' Count occurrences
        For Each v As String In values
            If v Is Nothing Then Continue For

            If counts.ContainsKey(v) Then
                counts(v) += 1
            Else
                counts.Add(v, 1)
            End If
        Next

        ' Collect those with count > 1
        For Each kvp As KeyValuePair(Of String, Integer) In counts
            If kvp.Value > 1 Then
                duplicates.Add(kvp.Key)
            End If
        Next

        Return duplicates
    End Function
    ''' <summary>
    ''' The comparison is late-bound on Object, so the runtime picks numeric or string comparison
    ''' from the actual values. When the values are equal, num2 is returned.
    ''' </summary>
    Public Function GreaterOf(ByVal num1 As Object, ByVal num2 As Object) As Object

        If num1 > num2 Then
            Return num1
        Else
            Return num2
        End If

    End Function
    ''' <summary>
    ''' Returns a top-left position at the cursor, pulled back so the form fits inside the working
    ''' area of the screen under the cursor. For a working area spanning 0 to 1920, a 400-wide
    ''' dialog and cursor x=1800, x becomes 1520. The right edge is checked before the left, so a
    ''' form wider than the area ends up pinned to the left edge.
    ''' </summary>
    Public Function GetDialogPosition(dialog As Form) As Point
        Dim mousePos As Point = Cursor.Position
        Dim currentScreen As Screen = Screen.FromPoint(mousePos)
        Dim screenBounds As Rectangle = currentScreen.WorkingArea

        Dim x As Integer = mousePos.X
        Dim y As Integer = mousePos.Y

        ' Clamp to screen edges
        If x + dialog.Width > screenBounds.Right Then
            x = screenBounds.Right - dialog.Width
        End If
        If x < screenBounds.Left Then
            x = screenBounds.Left
        End If

        If y + dialog.Height > screenBounds.Bottom Then
            y = screenBounds.Bottom - dialog.Height
        End If
        If y < screenBounds.Top Then
            y = screenBounds.Top
        End If

        Return New Point(x, y)
    End Function
    ''' <summary>
    ''' Works the same way in the MDI parent's client coordinates, so the result can be assigned to
    ''' a child's Location. A child larger than the client area is placed at 0 on that axis.
    ''' </summary>
    Function GetMDIChildPosition(ByVal mdiParent As Form, ByVal mdiChild As Form) As Point
        ' Get current mouse position (screen coordinates)
        Dim mousePos As Point = Cursor.Position

        ' Convert to client coordinates of the MDI parent
        Dim clientPos As Point = mdiParent.PointToClient(mousePos)

        Dim x As Integer = clientPos.X
        Dim y As Integer = clientPos.Y

        ' Clamp to MDI client area
        If x + mdiChild.Width > mdiParent.ClientSize.Width Then
            x = mdiParent.ClientSize.Width - mdiChild.Width
        End If
        If x < 0 Then x = 0

        If y + mdiChild.Height > mdiParent.ClientSize.Height Then
            y = mdiParent.ClientSize.Height - mdiChild.Height
        End If
        If y < 0 Then y = 0

        Return New Point(x, y)
    End Function


    Public Function HasTouchscreen() As Boolean
        ' The result is held in an Object, so the comparison below is late-bound.
        Dim touchpoints As Object = GetSystemMetrics(SM_MAXIMUMTOUCHES)
        Return touchpoints > 0
    End Function
    Public Function CountStringInList(InList As List(Of String), SearchString As String) As Integer
        ' Counts entries equal to SearchString using VB string equality, under which Nothing and
        ' "" compare equal. A Nothing list throws.
        Dim count As Integer = InList.Where(Function(x) x = SearchString).Count
        Return count
    End Function
    Public Sub ShowAboutMessageBox()
        Dim message As String

        message = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName) & vbCr & vbCr
        message = message & "Version " & My.Application.Info.Version.ToString & vbCr & vbCr
        message = message & "Product ID : " & ProductID.ToString & vbCr & vbCr
        message = message & SplashScreen1.Copyright.Text
        MsgBox(message, vbInformation, System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName))
    End Sub
    ''' <summary>
    ''' Returns text such as "Host Name: X; IP Address 0 : a; IP Address 1 : b", listing every
    ''' address the host resolves to, IPv6 included. Any DNS failure returns the error text instead.
    ''' </summary>
    Public Function GetIPAddress() As String
        ' Example showing how to retrieve other & multiple IP Adresses from the host
        Dim strIPAddress As String
        Dim strHostName As String
        Dim arrayIPAddresses As Object ' Contains all the IP Address of the host
        Dim ctr As Integer

        Try
            strIPAddress = "IP Address Error "
            ' Get the host name
            strHostName = System.Net.Dns.GetHostName
            ' KEY Part : Retrieve the list of IP Address available in the computer/host
            arrayIPAddresses = System.Net.Dns.GetHostEntry(strHostName).AddressList
            ' Get each of the IP address in the computer/host
            strIPAddress = "Host Name: " & strHostName
            ' The address list is held as Object, so UBound and the indexing are late-bound. An
            ' empty list adds no entries.
            For ctr = 0 To UBound(arrayIPAddresses)
                strIPAddress = strIPAddress & "; IP Address " & ctr & " : " & arrayIPAddresses(ctr).ToString
            Next
        Catch ex As Exception
            strIPAddress = "IP Address Error "
        End Try
        Return strIPAddress

    End Function
    Public Function SigFig(number As Double, digits As Integer) As Decimal
        ' CInt rounds the digit count of the integer part. For 3.14159 with 3 digits, Log10 is
        ' 0.497, +1 gives 1.497, CInt gives 1, and the value rounds to 2 decimals: 3.14. For
        ' 0.012345 with 2 digits it rounds to 3 decimals: 0.012. Zero gives Log10 of negative
        ' infinity, which CInt cannot convert. Math.Round accepts only 0 to 15 decimals, so a
        ' negative count rounds to tens, hundreds and so on: SigFig(1234, 3) gives 1230.
        Dim Decimals As Integer = digits - CInt(Math.Log10(Math.Abs(number)) + 1.0)
        If Decimals < 0 Then Return New Decimal(Math.Round(number / 10 ^ -Decimals) * 10 ^ -Decimals)
        ' Math.Round on a Double rounds half to even, so SigFig(2.5, 1) gives 2. A result outside
        ' Decimal's range makes the Decimal constructor throw.
        SigFig = New Decimal(Math.Round(number, Decimals))
    End Function
    ''' <summary>
    ''' Averages the red, green and blue channels. Because the three-argument FromArgb is used, the
    ''' result is always opaque. Red (255,0,0) and blue (0,0,255) give 127.5, which CInt rounds half
    ''' to even to 128, so the result is (128,0,128).
    ''' </summary>
    Public Function ColourBlend(ByVal Colour1 As Color, ByVal Colour2 As Color) As Color
        Try
            Dim R1 As Integer = Colour1.R
            Dim G1 As Integer = Colour1.G
            Dim B1 As Integer = Colour1.B
            Dim A1 As Integer = Colour1.A
            Dim R2 As Integer = Colour2.R
            Dim G2 As Integer = Colour2.G
            Dim B2 As Integer = Colour2.B
            Dim A2 As Integer = Colour2.A
            Dim Outputcolour As New Color
            Outputcolour = Color.White
            Outputcolour = Color.FromArgb(CInt((R1 + R2) / 2), CInt((G1 + G2) / 2), CInt((B1 + B2) / 2))
            Return Outputcolour
        Catch ex As Exception
            Return Color.White
        End Try
    End Function
    Public Function CheckBackupsFolderSizeGood() As Boolean
        Dim folderSize As Long = GeneralFunctions.GetFolderSize(DataBaseBackupsFolder, True)
        ' The limit is read as decimal megabytes: a limit of "500" allows 500,000,000 bytes. Val
        ' reads only the leading number, so text that does not start with a number gives 0, and
        ' any non-empty folder then fails the check.
        If folderSize > (Val(DataBaseBackupsFolderSizeLimit) * 1000000) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Recursively sums file lengths in bytes. An exception in any directory, such as denied
    ''' access, stops counting that directory and keeps the partial total. A missing folder returns
    ''' 0.
    ''' </summary>
    Public Function GetFolderSize(ByVal DirPath As String,
        Optional IncludeSubFolders As Boolean = True) As Long
        Dim dirInfo As New DirectoryInfo(DirPath)
        Dim fileInfo As FileInfo
        Dim dirInfos() As DirectoryInfo
        Dim subDirInfo As DirectoryInfo
        Dim result As Long

        Try
            ' Add file sizes. 
            For Each fileInfo In dirInfo.GetFiles()
                result += fileInfo.Length
            Next fileInfo
            ' Add subdirectory sizes.
            If IncludeSubFolders Then
                dirInfos = dirInfo.GetDirectories()
                For Each subDirInfo In dirInfos
                    result += GetFolderSize(subDirInfo.FullName, True)
                Next subDirInfo
            End If
        Catch ex As Exception
            ' Don't do anything.
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Lists installed .NET Framework entries from the NDP registry key, one per carriage return. A
    ''' top-level "v" key with its own Version is reported directly, and only when Install is 1 and
    ''' an SP value is present. Its subkeys are examined only when the top key has no Version.
    ''' Subkey entries are indented and reported when Install is 1, or with the parent key name when
    ''' Install is absent. A top-level key without Install is written to the console only.
    ''' </summary>
    Public Function GetDotNetVersion() As String
        Dim version As String = ""
        Using ndpKey As RegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, Environment.MachineName).OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\")
            For Each versionKeyName As String In ndpKey.GetSubKeyNames()
                If versionKeyName.StartsWith("v") Then
                    Dim versionKey As RegistryKey = ndpKey.OpenSubKey(versionKeyName)
                    Dim name As String = CType(versionKey.GetValue("Version", ""), String)
                    Dim sp As String = versionKey.GetValue("SP", "").ToString()
                    Dim install As String = versionKey.GetValue("Install", "").ToString()
                    If install = "" Then
                        Console.WriteLine(versionKeyName & "  " & name)
                    Else
                        If sp <> "" AndAlso install = "1" Then
                            version = version & versionKeyName & "  " & name & "  SP" & sp & ControlChars.Cr
                        End If
                    End If
                    If name <> "" Then
                        Continue For
                    End If
                    For Each subKeyName As String In versionKey.GetSubKeyNames()
                        Dim subKey As RegistryKey = versionKey.OpenSubKey(subKeyName)
                        name = CType(subKey.GetValue("Version", ""), String)
                        If name <> "" Then
                            sp = subKey.GetValue("SP", "").ToString()
                        End If
                        install = subKey.GetValue("Install", "").ToString()
                        If install = "" Then
                            version = version & versionKeyName & "  " & name & ControlChars.Cr
                        Else
                            If sp <> "" AndAlso install = "1" Then
                                version = version & "  " & subKeyName & "  " & name & "  SP" & sp & ControlChars.Cr
                            ElseIf install = "1" Then
                                version = version & "  " & subKeyName & "  " & name & ControlChars.Cr
                            End If
                        End If
                    Next
                End If
            Next
        End Using
        Return version
    End Function
    ''' <summary>
    ''' Moves the origin to (x,y), rotates by the given number of degrees (clockwise on screen), and
    ''' draws the text at the new origin. It then undoes the rotation and the translation in reverse
    ''' order, so the caller's transform is back in place afterwards. Exceptions are swallowed.
    ''' </summary>
    Public Sub DrawRotatedString(ByVal g As Graphics, ByVal font As Font, ByVal brush As Brush, ByVal x As Double, ByVal y As Double, ByVal rotation As Double, ByVal Text As String)
        Try
            g.TranslateTransform(CSng(x), CSng(y))
            g.RotateTransform(CSng(rotation))
            g.DrawString(Text, font, brush, CSng(0), CSng(0))
            g.RotateTransform(CSng(-rotation))
            g.TranslateTransform(-CSng(x), -CSng(y))
        Catch ex As Exception
        End Try
    End Sub
    Public Sub PrintRotatedString(ByVal g As Graphics, ByVal font As Font, ByVal brush As Brush, ByVal x As Double, ByVal y As Double, ByVal rotation As Double, ByVal Text As String)
        Try
            Dim SavedMatrix = g.Transform
            ' The page unit is switched to points, so x and y are taken in points. The unit stays
            ' Point after the sub returns, although the transform is restored from SavedMatrix.
            g.PageUnit = GraphicsUnit.Point
            g.TranslateTransform(CSng(x), CSng(y), MatrixOrder.Append)
            g.RotateTransform(CSng(rotation))
            g.DrawString(Text, font, brush, CSng(0), CSng(0))
            g.RotateTransform(CSng(-rotation))
            g.TranslateTransform(-CSng(x), -CSng(y), MatrixOrder.Append)
            g.Transform = SavedMatrix
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the zero-based index of the nth occurrence of t, or -1 if there are fewer than n
    ''' occurrences or n is less than 1. For "a,b,c" with "," and n=2, the searches find 1 and then
    ''' 3. Each search starts one character past the previous hit, so occurrences may overlap.
    ''' </summary>
    Public Function GetNthIndexStringFunc(ByVal s As String, ByVal t As String, ByVal n As Integer) As Integer 'Used to locate the nth position of a character in a string
        Dim IndexPosition As Integer = -1
        For i As Integer = 1 To n
            IndexPosition = s.IndexOf(t, IndexPosition + 1)
            If IndexPosition = -1 Then Return IndexPosition
        Next
        Return IndexPosition
    End Function
    ''' <summary>
    ''' Builds a pattern such as "0.00" for two decimals. For example, "3.14159" becomes "3.14"
    ''' using the current culture's decimal separator. Non-numeric input is read by Val as 0.
    ''' </summary>
    Public Function FormatFixed(ByVal Instring As String, NoOfDecimals As Integer) As String
        Try
            Dim formatstring As String = "0."
            For i As Integer = 1 To NoOfDecimals
                formatstring = formatstring & "0"
            Next
            Return Format(Val(Instring), formatstring)
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Works like a pre-increment: it changes the caller's variable and returns the new value. DECR
    ''' below is the matching decrement.
    ''' </summary>
    Public Function INCR(ByRef InInt As Integer) As Integer
        InInt += 1
        Return InInt
    End Function
    Public Function DECR(ByRef InInt As Integer) As Integer
        InInt -= 1
        Return InInt
    End Function
    Public Sub CreateBlankBitmap(ByVal filename As String, ByVal colour As Drawing.Color, ByVal xsize As Integer, ByVal ysize As Integer)
        Try
            ' An existing file is left untouched, so calling this again with a different colour or
            ' size has no effect.
            If Not File.Exists(filename) Then
                Dim x, y As Integer
                Dim bmp As New Drawing.Bitmap(xsize, ysize)
                ' Sets the saved image to 150 dpi, then fills every pixel one at a time. Any
                ' failure, such as a zero size or an unwritable path, is ignored.
                bmp.SetResolution(150, 150)
                For x = 0 To xsize - 1
                    For y = 0 To ysize - 1
                        bmp.SetPixel(x, y, colour)
                    Next y
                Next x
                Using Stream As FileStream = File.Create(filename)
                    bmp.Save(Stream, System.Drawing.Imaging.ImageFormat.Bmp)
                End Using
            End If
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

    Public Function CheckifTableOrViewExists(ByVal TableName As String) As Boolean
        If CheckIfTableExists(TableName) Then
            Return True
        ElseIf UseQueries And CheckIfViewExists(TableName) Then
            Return True
        End If
        Return False
    End Function
    Public Function CheckIfTableExists(ByVal TableName As String) As Boolean
        Try
            If IsNothing(CurrentDatabaseTablesSchema.Rows) Then
                Return False
            End If
            For Each row As DataRow In CurrentDatabaseTablesSchema.Rows
                ' Column 2 of each schema row is compared to the name using upper-case forms, so
                ' the match ignores case.
                If UCase(row(2)) = UCase(TableName) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            FormatError(ex, "", False, 0)
            ' Exit Function returns the Boolean default, False, after the error has been reported.
            Exit Function
        End Try
    End Function
    Public Function CheckIfViewExists(ByVal TableName As String) As Boolean
        Try
            If IsNothing(CurrentDatabaseViewsSchema.Rows) Then
                Return False
            End If
            For Each row As DataRow In CurrentDatabaseViewsSchema.Rows
                If UCase(row(2)) = UCase(TableName) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            FormatError(ex, "", False, 0)
            Exit Function
        End Try
    End Function

    Public Function CheckIfFieldExists(ByVal TableName As String, ByVal FieldName As String) As Boolean
        Try
            If IsNothing(CurrentDatabaseFieldsSchema.Rows) Then
                Return False
            End If
            For Each row As DataRow In CurrentDatabaseFieldsSchema.Rows
                ' A match needs both the table name in column 2 and the field name in column 3,
                ' each compared without regard to case.
                If UCase(row(2)) = UCase(TableName) And UCase(row(3)) = UCase(FieldName) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            FormatError(ex, "", False, 0)
            Exit Function
        End Try
    End Function


End Module
