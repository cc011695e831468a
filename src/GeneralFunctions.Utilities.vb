' Helper routines shared across the program, collected in one module: lookups of database table
' names from a schema table, string padding and splitting into text and digit parts, a lookup from
' core size names to diameters in millimetres, small array and numeric helpers, a core-tray layout
' class, a shortcut writer, an index-pair value type, and folder and file counting. Most routines
' catch their own exceptions and return an empty or default value, so callers rarely see an
' exception. The table-name functions read the module-level CurrentDatabaseTablesSchema, which
' must be filled before they are called.
Partial Module GeneralFunctions


#Region "Utilities"

    ''' <summary>
    ''' Return the text fields in a table
    ''' </summary>
    ''' <param name="Borehole"></param>
    ''' <param name="Project"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReturnBoreholeTableArray(ByVal Borehole As String, ByVal Project As String) As List(Of String)


        ' Each schema row's column 2 is treated as a table name, and the name is kept only if that
        ' table has both the project field and the borehole field. A row that throws is swallowed
        ' by the inner Try, so only that table is skipped. If the outer loop fails, the function
        ' returns Nothing rather than a partial list.
        Dim TempArray As New List(Of String)
        ReturnBoreholeTableArray = Nothing

        Try

            For Each row As DataRow In CurrentDatabaseTablesSchema.Rows
                Try
                    If CheckIfFieldExists(row(2), ProjectFieldName) And CheckIfFieldExists(row(2), BoreholeFieldName) Then TempArray.Add(row(2))
                Catch ex As Exception

                End Try
            Next

            ReturnBoreholeTableArray = TempArray
        Catch ex As Exception
            FormatError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns an array of depth tables 
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ReturnIntervalTableArray() As String()
        ' -1 means no match yet. Each match raises the index by one and grows the array by one
        ' with ReDim Preserve. If no table matches, TempArray is never dimensioned, so the
        ' function returns Nothing, not an empty array.
        Dim TempIndex As Integer = -1

        Dim TempArray() As String
        ReturnIntervalTableArray = Nothing
        Try

            For Each row As DataRow In CurrentDatabaseTablesSchema.Rows
                ' Only rows whose column 3 equals "TABLE" are tested, and column 2 is used as the
                ' table name.
                If row(3) = "TABLE" Then
                    Try
                        If IsIntervalTable(row(2)) Then
                            TempIndex += 1
                            ReDim Preserve TempArray(TempIndex)
                            TempArray(TempIndex) = row(2)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next

            ReturnIntervalTableArray = TempArray
        Catch ex As Exception
            FormatError(ex)
        End Try


    End Function
    ''' <summary>
    ''' Fills in the drop down box with depth table names
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddDepthTableNamesAsItems(ByVal ControlName As ComboBox, ByVal ClearItems As Boolean)
        Try
            ' With ClearItems False, names are appended to whatever the box already holds, so
            ' calling twice lists each name twice.
            If ClearItems = True Then ControlName.Items.Clear()
            For Each TableInList As TableType In TableTypes
                If GetTableTypeFromList(TableInList.TableName) = "Point Depth" Then ControlName.Items.Add(TableInList.TableName)
            Next
        Catch ex As Exception
            FormatError(ex)
        End Try


    End Sub

    ''' <summary>
    ''' The parameters are untyped, so they are late-bound Objects. The result is always the
    ''' rightmost length characters of the pad run followed by instring. Example: Pad("7", 3, "0")
    ''' builds "0007" and returns "007". An input longer than length loses its leading characters:
    ''' Pad("12345", 3, "0") gives "345".
    ''' </summary>
    Public Function Pad(ByVal instring, ByVal length, ByVal PadChar) As String


        Dim TempPad As String
        Dim TempString As String
        Dim i As Long


        'returns instring padded with character Pad to length
        Pad = ""
        TempPad = ""

        For i = 1 To length
            TempPad = TempPad & PadChar
        Next i

        TempString = TempPad & instring
        ' now get rightmost part of string knowing that
        'it must be "length" chars otherwise it would not be padded:
        Pad = Right(TempString, length)


    End Function
    ''' <summary>
    ''' Returns the characters before the first digit, but only when the string ends in a digit.
    ''' "AB12" gives "AB". "A1B" does not end in a digit, so it is returned whole. An empty string
    ''' fails the first test and comes back as "".
    ''' </summary>
    Public Function TextPart(ByVal instring As String) As String

        TextPart = ""
        'returns the text part from "instring".


        Try
            If IsNumeric(Right(instring, 1)) = False Then

                ' if the last character is not a number then the string has no numeric part.
                ' e.g. text.
                TextPart = instring

            Else
                Dim TempStore As String = ""
                Dim i As Integer

                If instring = "" Then

                Else
                    Dim instringlen As Integer
                    instringlen = Len(instring)
                    For i = 1 To instringlen
                        ' Scanning stops at the first digit, so in "AB1C2" only "AB" is kept, even
                        ' though later letters follow.
                        If IsNumeric(Mid(instring, i, 1)) = False Then
                            TempStore = TempStore & Mid(instring, i, 1)
                        Else
                            TextPart = TempStore
                            Exit Function
                        End If
                    Next i
                    TextPart = TempStore
                End If
            End If


        Catch
            TextPart = ""
        End Try


    End Function
    ''' <summary>
    ''' return numerical part of string
    ''' </summary>
    ''' <param name="instring"></param>
    ''' <returns></returns>
    ''' <remarks>Scans the string for numbers and returns them. If the last character isnt a number, returns nothing, i.e. thre is no number in the string</remarks>
    Public Function NumberPart(ByVal instring As String) As String

        Try

            ' The same guard as TextPart: a string that does not end in a digit has no number
            ' part, even if digits appear earlier.
            If IsNumeric(Right(instring, 1)) = False Then
                NumberPart = ""
            Else
                NumberPart = ""
                Dim TempStore As String = ""
                Dim i As Integer
                If instring = "" Then

                Else
                    ' Scanning right to left collects every digit in the string, not just the
                    ' trailing run, so the digits come out in reverse order. Example: "A1B23"
                    ' collects "321", and ReverseString turns it back into "123".
                    For i = Len(instring) To 1 Step -1
                        If IsNumeric(Mid(instring, i, 1)) = True Then
                            TempStore = TempStore & Mid(instring, i, 1)

                        End If
                    Next i
                End If

                NumberPart = ReverseString(TempStore)
            End If

        Catch
            NumberPart = ""

        End Try

    End Function

    ''' <summary>
    ''' Builds the reversed string one character at a time, taking Mid from the last position down
    ''' to the first. An empty input leaves returnstring empty.
    ''' </summary>
    Public Function ReverseString(ByVal instring As String) As String

        Dim returnstring As String = ""


        Try

            Dim i As Integer
            For i = Len(instring) To 1 Step -1
                returnstring = returnstring & Mid(instring, i, 1)
            Next i

            ReverseString = returnstring
        Catch
            ReverseString = ""

        End Try


    End Function

    ''' <summary>
    ''' Return size of core in mm
    ''' </summary>
    ''' <param name="SizeName"></param>
    ''' <returns></returns>
    ''' <remarks>From skbs.info</remarks>
    Public Function CoreSize(ByVal SizeName As String) As Double
        ' Every If is evaluated in turn, with no ElseIf. A name that matches no entry leaves the
        ' 0.0 default, which callers can test as "unknown size".
        CoreSize = 0.0

        If SizeName = "XRT" Then CoreSize = 18.67
        If SizeName = "EX" Then CoreSize = 21.46
        If SizeName = "EXM" Then CoreSize = 21.46
        If SizeName = "EXT" Then CoreSize = 22.99
        If SizeName = "EXU" Then CoreSize = 26.42
        If SizeName = "TEW" Then CoreSize = 22.86
        If SizeName = "AX" Then CoreSize = 30.1
        If SizeName = "AXM" Then CoreSize = 30.1
        If SizeName = "AXT" Then CoreSize = 32.51
        If SizeName = "AXU" Then CoreSize = 35.61
        If SizeName = "TAW" Then CoreSize = 33.4
        If SizeName = "AQ" Then CoreSize = 26.97
        If SizeName = "B" Then CoreSize = 35.43
        If SizeName = "BM" Then CoreSize = 35.43
        If SizeName = "BU" Then CoreSize = 40.89
        If SizeName = "BX" Then CoreSize = 42.04
        If SizeName = "BXM" Then CoreSize = 42.04
        If SizeName = "BXT" Then CoreSize = 44.45
        If SizeName = "BXU" Then CoreSize = 46.58
        If SizeName = "TBW" Then CoreSize = 45.19
        If SizeName = "BQ" Then CoreSize = 36.4
        If SizeName = "NX" Then CoreSize = 54.74
        If SizeName = "NXM" Then CoreSize = 54.74
        If SizeName = "NXT" Then CoreSize = 58.75
        If SizeName = "NXU" Then CoreSize = 60.33
        If SizeName = "TNW" Then CoreSize = 60.81
        If SizeName = "NQ" Then CoreSize = 47.63
        If SizeName = "NXC" Then CoreSize = 68.45
        If SizeName = "NXCU" Then CoreSize = 73.03
        If SizeName = "NXCM" Then CoreSize = 63.55
        If SizeName = "HQ" Then CoreSize = 63.5
        If SizeName = "PQ" Then CoreSize = 84.96

        If SizeName = "CHD76" Then CoreSize = 40.94
        If SizeName = "CHD101" Then CoreSize = 61.11

        ' Names ending in a doubled quote are inch sizes. Each maps to inches × 25.4, for example
        ' "2""" gives 50.8.
        If SizeName = "1""" Then CoreSize = 25.4
        If SizeName = "1.5""" Then CoreSize = 38.1
        If SizeName = "2""" Then CoreSize = 50.8
        If SizeName = "2.5""" Then CoreSize = 63.5
        If SizeName = "3""" Then CoreSize = 76.2
        If SizeName = "3.5""" Then CoreSize = 88.9
        If SizeName = "4""" Then CoreSize = 101.6
        If SizeName = "4.5""" Then CoreSize = 114.3
        If SizeName = "5""" Then CoreSize = 127.0
        If SizeName = "5.5""" Then CoreSize = 139.7
        If SizeName = "6""" Then CoreSize = 152.4
        If SizeName = "6.5""" Then CoreSize = 165.1
        If SizeName = "7""" Then CoreSize = 177.8
        If SizeName = "7.5""" Then CoreSize = 190.5
        If SizeName = "8""" Then CoreSize = 203.2
        If SizeName = "9""" Then CoreSize = 228.6
        If SizeName = "10""" Then CoreSize = 254.0
        If SizeName = "11""" Then CoreSize = 279.4
        If SizeName = "12""" Then CoreSize = 304.8


    End Function

    ''' <summary>
    ''' Removes an element from an array at a given index and moves all elements after that element back to fill the gap
    ''' </summary>
    ''' <param name="InArray"></param>
    ''' <param name="element"></param>
    ''' <returns></returns>
    ''' <remarks>If reDim then the last element in array is always blank</remarks>
    Public Function RemoveElementFromArray(ByVal InArray As Object, ByVal element As Object)

        Try
            ' ReDim without Preserve gives TempArray a fresh array one slot shorter, so InArray
            ' itself is never written to.
            Dim TempArray = InArray
            Dim UpperBound As Integer = UBound(InArray)
            ReDim TempArray(UpperBound - 1)

            Dim Offset As Integer = 0

            ' Offset becomes 1 once the removed index is passed, shifting later items down one
            ' place. Example: with {A,B,C,D} and element 1, the result is {A,C,D}. If element
            ' matches no index, the last copy writes past the shorter array and throws, and the
            ' Catch returns InArray unchanged after reporting the error.
            For i As Integer = 0 To UpperBound

                If i <> element Then
                    TempArray(i - Offset) = InArray(i)
                Else
                    Offset = 1
                End If
            Next
            RemoveElementFromArray = TempArray
        Catch ex As Exception
            RemoveElementFromArray = InArray
            FormatError(ex)
        End Try
    End Function
    Public Function MinOf(ByVal in1 As Double, ByVal in2 As Double) As Double
        Try

            ' On a tie, in2 is returned. MaxOf below does the same.
            If in1 < in2 Then MinOf = in1 Else MinOf = in2

        Catch ex As Exception
            MinOf = 0.0
        End Try
    End Function
    Public Function MaxOf(ByVal in1 As Double, ByVal in2 As Double) As Double
        Try

            If in1 > in2 Then MaxOf = in1 Else MaxOf = in2

        Catch ex As Exception
            MaxOf = 0.0
        End Try
    End Function


    ''' <summary>
    ''' Gets the hard disk serial number
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Limited to administrator accounts</remarks>
    Public Function GetDriveSerialNumber(DriveLetter As String) As Long

        Dim objFSO
        Dim objDrive

        Try

            'MS Scripting FileSystemObject Runtime Library must be enabled
            Dim serial As Long
            ' Late-bound COM object, so member names are resolved only at run time.
            objFSO = CreateObject("Scripting.FileSystemObject")
            objDrive = Nothing

            With objFSO

                objDrive = .GetDrive(DriveLetter)

                With objDrive
                    If .IsReady Then
                        serial = .SerialNumber
                    Else
                        ' -1 marks a drive that exists but is not ready. If an exception is
                        ' reported by the Catch, the function ends without assigning a value and
                        ' returns the Long default of 0.
                        serial = -1

                    End If

                End With

            End With
            objDrive = Nothing
            objFSO = Nothing


            GetDriveSerialNumber = serial
            Exit Function
        Catch ex As Exception
            FormatError(ex, " Error accessing drive " & DriveLetter)
        End Try
    End Function
    ''' <summary>
    ''' Describes a core tray laid out as NoOfRuns parallel runs across Width, with margins Top and
    ''' Bottom and a Gap between neighbouring runs. GetRun maps a position to a run, and RunTop and
    ''' RunBot map a run back to its edges, all through RunWidth.
    ''' </summary>
    Public Class CoreTray


        Public Length As Double
        Public Width As Double
        Public NoOfRuns As Double
        Public Gap As Double
        Public Left As Double
        Public Right As Double
        Public Top As Double
        Public Bottom As Double
        Public CoreIntervals As New Intervals

        Public Sub Clear()
            ' Only the stored intervals are reset. The geometry fields keep their values.
            CoreIntervals.Clear()
        End Sub

        ''' <summary>
        ''' Return the run number
        ''' </summary>
        ''' <param name="MetreY"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetRun(MetreY As Double) As Integer


            ' Positions are measured from the top margin. Example: Width 500, Top 20, Bottom 20,
            ' Gap 10, NoOfRuns 4 gives RunWidth 107.5, and MetreY 150 gives TempY 130. At i = 1
            ' the band is 117.5 to 225, so run 2 is returned. Points inside a gap, exactly on an
            ' edge, or outside the tray return 0.
            Dim TempY As Double = MetreY - Top

            For i As Integer = 0 To NoOfRuns - 1
                If TempY > RunWidth() * i + Gap * i And TempY < RunWidth() * (i + 1) + Gap * i Then Return i + 1
            Next i

            Return 0

        End Function
        ''' <summary>
        ''' Return the Run width
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RunWidth() As Double
            ' The usable span is Width minus both margins, minus NoOfRuns - 1 gaps, split evenly
            ' across the runs. With the figures above this is (500 − 40 − 30) / 4 = 107.5.
            Return (Width - Top - Bottom - (Gap * (NoOfRuns - 1))) / NoOfRuns
        End Function
        ''' <summary>
        ''' Return the top of a run in mm
        ''' </summary>
        ''' <param name="Run"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RunTop(Run As Integer) As Double
            ' The run number is 1-based. The start is Top plus Run - 1 full run widths, plus the
            ' gap width scaled by NonNegInt(Run - 1).
            Return Top + RunWidth() * (Run - 1) + (Gap * NonNegInt(Run - 1))
        End Function
        ''' <summary>
        ''' Return the Bottom of a run in mm
        ''' </summary>
        ''' <param name="Run"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RunBot(Run As Integer) As Double
            ' Differs from RunTop only in adding Run full widths instead of Run - 1, so RunBot(n)
            ' - RunTop(n) is one RunWidth.
            Return Top + (RunWidth() * Run) + (Gap * NonNegInt(Run - 1))
        End Function

    End Class
    Public Class Shortcut
        ' Create Shortcut
        Public Shared Function Create_Shortcut(ByVal Target_Path As String, ByVal Shortcut_Path As String, ByVal Shortcut_Name As String, ByVal Working_Directory As String, ByVal Description As String, ByVal Arguments As String, ByVal Window_Style As Int32, ByVal Icon_Num As Integer) As Boolean
            Dim sht As Object
            Dim Shortcut As Object
            Try

                sht = CreateObject("WScript.Shell")
                ' CreateShortcut only builds the object in memory. The .lnk file is written when
                ' Save is called below.
                Shortcut = sht.CreateShortcut(Shortcut_Path & "\" & Shortcut_Name & ".lnk")
                Shortcut.TargetPath = Target_Path
                Shortcut.WorkingDirectory = Working_Directory
                Shortcut.Arguments = Arguments
                Shortcut.WindowStyle = Window_Style
                Shortcut.Description = Description
                ' "path,index" selects the icon at position Icon_Num inside the target file.
                Shortcut.IconLocation = Target_Path & "," & Icon_Num
                Shortcut.Save()
                Return True

            Catch ex As Exception
                ' Any failure, whether in COM creation, a bad path or a denied write, is reported
                ' only as False, with no error message.
                Return False

            End Try

        End Function
    End Class

#End Region


    ''' <summary>
    ''' A pair of indexes, typically to represent a range
    ''' </summary>
    Public Class IndexPair
        Public Property Index1 As Integer
        Public Property Index2 As Integer

        Public Sub New(index1 As Integer, index2 As Integer)
            Me.Index1 = index1
            Me.Index2 = index2
        End Sub

        ''' <summary>
        ''' Two pairs are equal only when both indexes match in the same order, so (1,2) is not
        ''' equal to (2,1).
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other As IndexPair = TryCast(obj, IndexPair)
            If other Is Nothing Then Return False
            Return Me.Index1 = other.Index1 AndAlso Me.Index2 = other.Index2
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Integer hash codes are the values themselves, so XOR gives (1,2) and (2,1) the same
            ' hash, and any (n,n) hashes to 0. This is allowed because equal pairs still hash
            ' alike. Both properties are settable, so a pair should not be changed while it is a
            ' key in a hashed collection.
            Return Index1.GetHashCode() Xor Index2.GetHashCode()
        End Function

        ' Optional: for debugging or display
        Public Overrides Function ToString() As String
            Return $"({Index1}, {Index2})"
        End Function
    End Class


    ''' <summary>
    ''' Return subfolders as strings
    ''' </summary>
    ''' <param name="folderPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSubfolderPaths(ByVal folderPath As String) As List(Of String)

        ' A blank path and any IO failure both give an empty list. Only immediate children are
        ' returned, as full paths.
        If String.IsNullOrWhiteSpace(folderPath) Then Return New List(Of String)()

        Try
            Dim subfolders As String() = IO.Directory.GetDirectories(folderPath, "*", IO.SearchOption.TopDirectoryOnly)
            Return subfolders.ToList()
        Catch
            Return New List(Of String)()
        End Try

    End Function

    Public Function GetSubfolderNames(folderPath As String) As List(Of String)
        ' Returns bare folder names, not full paths. There is no guard, so a missing or unreadable
        ' folder throws to the caller.
        Return New IO.DirectoryInfo(folderPath).GetDirectories().Select(Function(d) d.Name).ToList()
    End Function

    ''' <summary>
    ''' Return all subfolders as strings
    ''' </summary>
    ''' <param name="folderPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAllSubfolderPathsRecursive(ByVal folderPath As String) As List(Of String)

        Try
            ' A single unreadable folder anywhere in the tree makes GetDirectories throw, and the
            ' whole result then becomes an empty list rather than a partial one.
            Dim subfolders As String() = IO.Directory.GetDirectories(folderPath, "*", IO.SearchOption.AllDirectories)
            Return subfolders.ToList()
        Catch
            Return New List(Of String)
        End Try

    End Function

    Public Function CountFiles(
    folderPath As String,
    Optional pattern As String = "*",
    Optional recursive As Boolean = False) As Long

        If String.IsNullOrWhiteSpace(folderPath) Then Return 0L

        ' Without recursion, only files directly inside folderPath are counted. The pattern uses
        ' the usual * and ? wildcards.
        Dim opt = If(recursive, IO.SearchOption.AllDirectories, IO.SearchOption.TopDirectoryOnly)

        Try
            ' LongCount avoids the 2,147,483,647 limit of Integer counts
            Return IO.Directory.EnumerateFiles(folderPath, pattern, opt).LongCount()
        Catch
            ' Access denied, folder missing, etc.
            Return 0L
        End Try

    End Function

    Public Function CountFilesByExtension(folderPath As String,
                                      extension As String,
                                      Optional recursive As Boolean = False) As Long
        ' A blank folder or blank extension counts as zero matches.
        If String.IsNullOrWhiteSpace(folderPath) OrElse
       String.IsNullOrWhiteSpace(extension) Then Return 0

        ' normalise “jpg” → “.jpg”
        If Not extension.StartsWith(".") Then extension = "." & extension

        Dim opt = If(recursive, IO.SearchOption.AllDirectories,
                               IO.SearchOption.TopDirectoryOnly)

        ' The extension is compared with Path.GetExtension, which returns only the part from the
        ' last dot, so "photo.JPG" matches "jpg". A double extension such as "tar.gz" never
        ' matches, because a file's extension is only ".gz". Because enumeration is lazy, an
        ' access error part-way through discards the partial count and returns 0.
        Try
            ' use string.Equals with OrdinalIgnoreCase → no allocations
            Return System.Linq.Enumerable.Count(
            IO.Directory.EnumerateFiles(folderPath, "*", opt),
            Function(f) String.Equals(
            IO.Path.GetExtension(f),
            extension,
            System.StringComparison.OrdinalIgnoreCase))
        Catch
            Return 0
        End Try
    End Function
    Public Function TrueWidthFromBoreholeIntersection(BoreholeDip As Double, FormationDip As Double, angularDifference As Double, InterceptWidth As Double) As Double


        Try

            ' InterceptWidth is scaled by SinD(BoreholeDip)·CosD(FormationDip) −
            ' CosD(BoreholeDip)·SinD(FormationDip)·CosD(angularDifference). Example: where
            ' SinD(BoreholeDip) is 1 and CosD(BoreholeDip) is 0, the second term drops out and the
            ' result is InterceptWidth × CosD(FormationDip). The result can be negative, and it is
            ' returned unchanged.
            Dim TrueWidth As Double = InterceptWidth * (SinD(BoreholeDip) * CosD(FormationDip) - CosD(BoreholeDip) * SinD(FormationDip) * CosD(angularDifference))

            Return TrueWidth

        Catch ex As Exception
            TrueWidthFromBoreholeIntersection = 0.0
        End Try

    End Function

End Module
