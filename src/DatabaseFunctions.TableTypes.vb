' Classifies the open database's tables by name and by which key fields they hold, finds the best
' above-cutoff composite interval in a borehole's samples, and extracts embedded documents from
' binary blobs. RefreshTableTypes walks CurrentDatabaseTablesSchema and stores one TableType per
' table in the shared TableTypes list, which GetTableTypeFromList later searches. GetTableType
' gives a longer descriptive label from a similar but differently ordered chain of tests. Both
' rely on the Is...Table predicates, which ask CheckIfFieldExists about the configured field
' names. CalcMaxContComposite writes its single result row through ExecuteSQL, and
' OpenOleObjectBlob uses IndexOfSequence to locate and type the payload before writing it to a
' temporary file.
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.Common
Imports System.IO

Imports System.Math


Partial Module DatabaseFunctions

    ''' <summary>
    ''' Finds the contiguous run of intervals whose thickness-weighted excess over CutoffGrade is
    ''' largest, and inserts that run as one row tagged with OutCode. Samples is read from index 1
    ''' up to UBound and must be in depth order, because gaps are only detected between consecutive
    ''' entries. Example with cutoff 2 and samples 0-1 at 3, 1-2 at 1 and 2-3 at 4: the excesses are
    ''' +1, -1 and +2. Run 0-3 scores 2 and is found before run 2-3, which also scores 2 but is not
    ''' strictly greater, so the grade is 8/3.
    ''' </summary>
    Private Sub CalcMaxContComposite(ByVal Samples,
    ByVal OutTable,
    ByVal OutField,
    ByVal OutCode,
    ByVal CutoffGrade,
    ByVal ProjectName, ByVal Boreholename)

        Try
            Dim samp(1) As Interval
            Dim i As Long
            Dim j As Long
            Dim k As Long
            Dim md As Long
            Dim td As Double
            Dim a As Double
            Dim b As Double
            Dim maxv As Double
            Dim bestFrom As Double
            Dim bestTo As Double
            Dim bestTCT As Double
            Dim sfm As String

            ' samp is rebuilt 1-based and gap-free; index 0 is never used.
            samp(1) = Samples(1)
            td = samp(1).DepthTo
            md = 1
            For i = 2 To UBound(Samples)
                md = md + 1
                ' A gap between the previous DepthTo and this DepthFrom becomes a zero-value
                ' filler interval. In the search it counts against a run by its thickness times
                ' CutoffGrade; for example, a 0.5 m gap at cutoff 2 costs 1.
                If Samples(i).depthfrom <> td Then
                    ReDim Preserve samp(md)
                    samp(md).DepthFrom = td
                    samp(md).DepthTo = Samples(i).depthfrom
                    samp(md).Value = 0
                    ' md was already advanced for the filler, so this moves it past the filler to
                    ' the slot for the real sample.
                    md = md + 1
                End If
                ReDim Preserve samp(md)
                samp(md) = Samples(i)
                td = Samples(i).depthto
            Next i

            maxv = 0
            ' Every start k and every end i >= k is tried, and the run sums are recomputed from
            ' scratch each time, so the cost grows with the cube of the interval count.
            For k = 1 To UBound(samp)
                For i = 1 To UBound(samp)
                    a = 0
                    b = 0
                    If i >= k Then
                        For j = k To i
                            ' a is the score against the cutoff; b is the plain
                            ' thickness-times-value total used for the reported grade.
                            a = a + ((samp(j).DepthTo - samp(j).DepthFrom) * (samp(j).Value - CutoffGrade))
                            b = b + ((samp(j).DepthTo - samp(j).DepthFrom) * samp(j).Value)
                        Next
                        ' The strict comparison keeps the earliest run among equal scores: the
                        ' lowest start first, then the shortest end.
                        If a > maxv Then
                            maxv = a
                            bestFrom = samp(k).DepthFrom
                            bestTo = samp(i).DepthTo
                            bestTCT = b
                        End If
                    End If
                Next i
            Next k

            ' Because maxv starts at 0, a run is only kept if it beats the cutoff overall;
            ' otherwise nothing is reported or inserted.
            If maxv <= 0 Then Exit Sub
            ' bestTCT divided by the run length is the run's thickness-weighted mean grade, with
            ' any fillers counted at zero.
            HelpMessage("Composite Created : " & Boreholename & " : " & bestFrom & " - " & bestTo & " Grade  : " & bestTCT / (bestTo - bestFrom))
            ' Identifiers go through fPar and text values have their single quotes doubled; depths
            ' are concatenated as numbers in their default string form.
            sfm = "INSERT INTO " & fPar(OutTable) & " (" & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(OutField) & ") VALUES ('" & Replace(ProjectName & "", "'", "''") & "','" & Replace(Boreholename & "", "'", "''") & "'," & bestFrom & "," & bestTo & ",'" & Replace(OutCode & "", "'", "''") & "');"
            ExecuteSQL(sfm, True, False, Nothing, Nothing)

        Catch ex As Exception
            ' Any failure is reported through FormatError and not rethrown, so the caller gets no
            ' signal.
            FormatError(ex, " Error occurred while optimising composites.", False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text fields of TableName from the cached field schema, where column 2 holds the
    ''' table name and column 3 the field name. The table name must match exactly, and a table with
    ''' no rows gives an empty list.
    ''' </summary>
    Public Function ReturnTextFields(ByVal TableName As String) As List(Of String)
        ReturnTextFields = New List(Of String)

        For Each PrevRow As DataRow In CurrentDatabaseFieldsSchema.Rows
            If PrevRow(2) = TableName Then
                If IsTextField(TableName, PrevRow(3)) Then ReturnTextFields.Add(PrevRow(3))
            End If
        Next

    End Function

    ''' <summary>
    ''' Looks the name up in the list built by RefreshTableTypes, ignoring case and any square
    ''' brackets or backticks on either side, so "[Assays]" matches "assays". Returns an empty
    ''' string when the list is missing, the name is blank or no entry matches.
    ''' </summary>
    Public Function GetTableTypeFromList(tableName As String) As String
        If TableTypes Is Nothing OrElse String.IsNullOrWhiteSpace(tableName) Then
            Return String.Empty
        End If

        For Each row In TableTypes
            ' A row that throws during the comparison is skipped rather than ending the search.
            Try
                If String.Compare(NoBrackets(row.TableName), NoBrackets(tableName), StringComparison.OrdinalIgnoreCase) = 0 Then
                    Return row.TableType
                End If
            Catch
            End Try
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' TableTypes must already exist, since it is cleared rather than recreated, and the tables
    ''' schema should be current before this runs.
    ''' </summary>
    Public Sub RefreshTableTypes()
        'This will set the constants in a List ready to use.

        TableTypes.Clear()

        For Each Prow As DataRow In CurrentDatabaseTablesSchema.Rows
            Dim NewTableType As New TableType

            ' Column 2 of the tables schema row is the table name.
            NewTableType.TableName = Prow(2)

            ' Fixed names are tested first, so a named table keeps its label whatever fields it
            ' has. Every branch adds exactly one entry, giving one entry per schema row.
            If Prow(2) = GeoTechTable Then
                NewTableType.TableType = "GeoTech"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = SurveyTableName Then
                NewTableType.TableType = "Survey"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "Sections" Then
                NewTableType.TableType = "Sections"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "LoggingCodes" Then
                NewTableType.TableType = "LoggingCodes"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "CompoundLoggingCodes" Then
                NewTableType.TableType = "LoggingCodes"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "Documents" Then
                NewTableType.TableType = "Documents"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "Standards" Then
                NewTableType.TableType = "Standards"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "SubmittedBatches" Then
                NewTableType.TableType = "SubmittedBatches"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "SubmittedBatchesDetail" Then
                NewTableType.TableType = "SubmittedBatchesDetail"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "SubmittedDuplicates" Then
                NewTableType.TableType = "QAQC"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "SubmittedControls" Then
                NewTableType.TableType = "QAQC"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = BoreholeTableName Then
                NewTableType.TableType = "Boreholes"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "Discard" Then
                NewTableType.TableType = "CoalWash"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "WashProducts" Then
                NewTableType.TableType = "CoalWash"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "DefaultProximateAnalysis" Then
                NewTableType.TableType = "CoalWash"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "NormalisedFractions" Then
                NewTableType.TableType = "CoalWash"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "PrimaryWashSinks" Then
                NewTableType.TableType = "CoalWash"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "ProximateAnalysis" Then
                NewTableType.TableType = "CoalWash"
                TableTypes.Add(NewTableType)

            ElseIf Prow(2) = "CompositeFractions" Then
                NewTableType.TableType = "CoalWash"
                TableTypes.Add(NewTableType)

            ElseIf IsSystemTable(Prow(2)) Then
                NewTableType.TableType = "System"
                TableTypes.Add(NewTableType)

            ElseIf IsIntervalTable(Prow(2)) Then
                NewTableType.TableType = "Interval"
                TableTypes.Add(NewTableType)

            ElseIf IsPointdepthTable(Prow(2)) Then
                NewTableType.TableType = "Point Depth"
                TableTypes.Add(NewTableType)

            ElseIf IsTimeTable(Prow(2)) Then
                NewTableType.TableType = "Time"
                TableTypes.Add(NewTableType)

            ElseIf IsSurpacTable(Prow(2)) Then
                NewTableType.TableType = "Surpac"
                TableTypes.Add(NewTableType)

            ElseIf IsXYZTable(Prow(2)) Then
                NewTableType.TableType = "XYZ Table"
                TableTypes.Add(NewTableType)

            ElseIf IsXYTable(Prow(2)) Then
                NewTableType.TableType = "XY Table"
                TableTypes.Add(NewTableType)

            ElseIf IsBHDataTable(Prow(2)) Then
                ' Borehole is the last field-based test; a table failing every test above is
                ' labelled Unknown.
                NewTableType.TableType = "Borehole"
                TableTypes.Add(NewTableType)

            Else
                NewTableType.TableType = "Unknown"
                TableTypes.Add(NewTableType)

            End If

        Next

    End Sub
    ''' <summary>
    ''' True when the table has project, northing, easting and elevation fields. And does not
    ''' short-circuit, so all four lookups always run; an exception is reported and gives False.
    ''' </summary>
    Function IsXYZTable(ByVal tablename As String) As Boolean
        Dim IsXYZ As Boolean = False

        Try
            If CheckIfFieldExists(tablename, ProjectFieldName) And _
       CheckIfFieldExists(tablename, NorthingField) And _
       CheckIfFieldExists(tablename, EastingField) And _
       CheckIfFieldExists(tablename, ElevationField) Then IsXYZ = True
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

        Return IsXYZ
    End Function
    ''' <summary>
    ''' Same as IsXYZTable without elevation, so every XYZ table also passes this test.
    ''' </summary>
    Function IsXYTable(ByVal tablename As String) As Boolean
        Dim IsXY As Boolean = False

        Try
            If CheckIfFieldExists(tablename, ProjectFieldName) And _
       CheckIfFieldExists(tablename, NorthingField) And _
       CheckIfFieldExists(tablename, EastingField) Then IsXY = True
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

        Return IsXY
    End Function
    ''' <summary>
    ''' Requires project, borehole, depth-from and depth-to fields; an exception is reported and
    ''' yields False.
    ''' </summary>
    Function IsIntervalTable(ByVal tablename As String) As Boolean
        Dim IsInterval As Boolean = False

        Try

            If CheckIfFieldExists(tablename, ProjectFieldName) And _
    CheckIfFieldExists(tablename, BoreholeFieldName) And _
    CheckIfFieldExists(tablename, DepthFromFieldName) And _
    CheckIfFieldExists(tablename, DepthToFieldName) _
    Then
                IsInterval = True
            Else
                IsInterval = False
            End If

        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

        Return IsInterval
    End Function
    ''' <summary>
    ''' Requires project, borehole and point-depth fields. No depth range fields are checked, so a
    ''' table can pass both this test and IsIntervalTable.
    ''' </summary>
    Function IsPointdepthTable(ByVal tablename As String) As Boolean
        Dim IsPointdepth As Boolean = False

        Try
            If CheckIfFieldExists(tablename, ProjectFieldName) And _
      CheckIfFieldExists(tablename, BoreholeFieldName) And _
      CheckIfFieldExists(tablename, PointDepthFieldName) Then
                IsPointdepth = True
            Else
                IsPointdepth = False
            End If
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

        Return IsPointdepth
    End Function
    ''' <summary>
    ''' Strips square brackets and backticks so that quoted identifiers compare equal to bare names.
    ''' </summary>
    Function NoBrackets(ByVal TFName As String) As String
        NoBrackets = RemoveChars(RemoveChars(RemoveChars(TFName, "["), "]"), "`")
    End Function
    ''' <summary>
    ''' Removes double and single quote characters from the name.
    ''' </summary>
    Function NoQuotes(ByVal TFName As String) As String
        NoQuotes = RemoveChars(RemoveChars(TFName, Chr(34)), Chr(34))
        NoQuotes = RemoveChars(RemoveChars(NoQuotes, Chr(39)), Chr(39))
    End Function
    ''' <summary>
    ''' Writes the document held in an embedded object blob to a uniquely named temporary file and
    ''' opens it with the program the shell associates with its extension. The payload's type comes
    ''' from the first signature found anywhere in the blob, and any bytes before that signature are
    ''' dropped. With no match, the whole blob is written with a .bin extension.
    ''' </summary>
    Public Sub OpenOleObjectBlob(oleBlob As Byte())
        ' Null or empty input is rejected with ArgumentException before anything is written.
        If oleBlob Is Nothing OrElse oleBlob.Length = 0 Then Throw New ArgumentException("Empty blob")

        Dim signatures As New Dictionary(Of String, Byte()) From {
        {".pdf", {&H25, &H50, &H44, &H46, &H2D}},
        {".docx", {&H50, &H4B, &H3, &H4}},
        {".xlsx", {&H50, &H4B, &H3, &H4}},
        {".pptx", {&H50, &H4B, &H3, &H4}},
        {".png", {&H89, &H50, &H4E, &H47, &HD, &HA, &H1A, &HA}},
        {".jpg", {&HFF, &HD8, &HFF}},
        {".gif", {&H47, &H49, &H46, &H38}},
        {".doc", {&HD0, &HCF, &H11, &HE0, &HA1, &HB1, &H1A, &HE1}},
        {".xls", {&HD0, &HCF, &H11, &HE0, &HA1, &HB1, &H1A, &HE1}},
        {".ppt", {&HD0, &HCF, &H11, &HE0, &HA1, &HB1, &H1A, &HE1}},
        {".mdb", {&H0, &H1, &H0, &H0, &H53, &H74, &H61, &H6E, &H64, &H61, &H72, &H64, &H20, &H4A, &H65, &H74, &H20, &H44, &H42}},
        {".rtf", {&H7B, &H5C, &H72, &H74, &H66}}
    }

        Dim foundIndex As Integer = -1
        Dim detectedExt As String = ".bin"

        ' Try to find a known signature inside to handle embedded metadata
        For Each kvp In signatures
            Dim sig = kvp.Value
            ' The search covers the whole blob, not just its start, because the payload can sit
            ' behind a header. Several keys share one signature value, and only the first of them
            ' met in the dictionary's enumeration is recorded.
            Dim idx = IndexOfSequence(oleBlob, sig)
            If idx >= 0 Then
                foundIndex = idx
                detectedExt = kvp.Key
                Exit For
            End If
        Next

        ' The zip-based and the older compound formats each share one signature, so the part or
        ' stream name that each program writes tells them apart.
        If detectedExt = ".docx" Then
            If IndexOfSequence(oleBlob, System.Text.Encoding.ASCII.GetBytes("xl/")) >= 0 Then detectedExt = ".xlsx"
            ' This runs after the workbook check, so a blob containing both markers ends up as
            ' .pptx; the same applies to .ppt below.
            If IndexOfSequence(oleBlob, System.Text.Encoding.ASCII.GetBytes("ppt/")) >= 0 Then detectedExt = ".pptx"
        ElseIf detectedExt = ".doc" Then
            If IndexOfSequence(oleBlob, System.Text.Encoding.Unicode.GetBytes("Workbook")) >= 0 Then detectedExt = ".xls"
            If IndexOfSequence(oleBlob, System.Text.Encoding.Unicode.GetBytes("PowerPoint Document")) >= 0 Then detectedExt = ".ppt"
        End If

        ' If we didn't find a signature, write the entire blob to a temp file and open it
        If foundIndex = -1 Then foundIndex = 0 ' fallback to whole blob

        Dim toWrite = oleBlob
        ' foundIndex 0 means either that the signature starts the blob or that none was found, and
        ' in both cases the blob is written unchanged. For example, a 1000-byte blob with a match
        ' at 120 writes its last 880 bytes.
        If foundIndex > 0 Then
            ' Strip leading metadata by copying from foundIndex to end
            Dim newLen = oleBlob.Length - foundIndex
            toWrite = New Byte(newLen - 1) {}
            Array.Copy(oleBlob, foundIndex, toWrite, 0, newLen)
        End If

        ' A new GUID on each call keeps repeated or concurrent extractions from overwriting each
        ' other.
        Dim tempPath = Path.Combine(Path.GetTempPath(), "AccessExtract_" & Guid.NewGuid().ToString() & detectedExt)
        File.WriteAllBytes(tempPath, toWrite)

        ' Open with default app
        Dim psi As New System.Diagnostics.ProcessStartInfo(tempPath) With {.UseShellExecute = True}
        ' UseShellExecute lets the operating system pick the program for the extension, so what
        ' opens a .bin file depends on the machine's file associations.
        System.Diagnostics.Process.Start(psi)
    End Sub

    ''' <summary>
    ''' A naive left-to-right byte search that returns the index of the first full match. It returns
    ''' -1 when either array is null, or when the needle is empty or longer than the haystack. Each
    ''' start position is compared only up to its first mismatch.
    ''' </summary>
    Private Function IndexOfSequence(haystack As Byte(), needle As Byte()) As Integer
        If haystack Is Nothing OrElse needle Is Nothing Then Return -1
        If needle.Length = 0 OrElse haystack.Length < needle.Length Then Return -1
        ' The last start position is Length minus needle.Length, so the inner loop never reads
        ' past the end.
        For i = 0 To haystack.Length - needle.Length
            Dim match = True
            For j = 0 To needle.Length - 1
                If haystack(i + j) <> needle(j) Then
                    match = False
                    Exit For
                End If
            Next
            If match Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' A borehole data table has project and borehole fields but no depth-from field, which
    ''' separates it from interval tables.
    ''' </summary>
    Function IsBHDataTable(ByVal tablename As String) As Boolean
        Dim IsBHData As Boolean = False

        Try
            If CheckIfFieldExists(tablename, ProjectFieldName) And
            CheckIfFieldExists(tablename, BoreholeFieldName) And
            Not CheckIfFieldExists(tablename, DepthFromFieldName) Then
                IsBHData = True
            Else
                IsBHData = False
            End If
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

        Return IsBHData
    End Function
    ''' <summary>
    ''' A time table has project and borehole fields plus a field literally named Date.
    ''' </summary>
    Function IsTimeTable(ByVal tablename As String) As Boolean
        Dim IsTimeTab As Boolean = False

        Try
            If CheckIfFieldExists(tablename, ProjectFieldName) And
            CheckIfFieldExists(tablename, BoreholeFieldName) And
            CheckIfFieldExists(tablename, "Date") Then
                IsTimeTab = True
            Else
                IsTimeTab = False
            End If
        Catch ex As Exception
            FormatError(ex, "", False, 0)
        End Try

        Return IsTimeTab
    End Function

    ''' <summary>
    ''' Only MSAccess databases have system tables here; for other database types, and for Nothing,
    ''' the result is False. The name tests are case-sensitive substring checks, so any name
    ''' containing MSys or ~ qualifies.
    ''' </summary>
    Function IsSystemTable(ByVal InTable As String) As Boolean
        If IsNothing(InTable) Then Return False

        IsSystemTable = False

        If CurrentDBType = "MSAccess" Then
            If InTable.Contains("MSys") Then
                IsSystemTable = True
            ElseIf InTable = "Paste Errors" Then
                IsSystemTable = True
            ElseIf InTable.Contains("~") Then
                IsSystemTable = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Only the exact, case-sensitive names styles and translation count.
    ''' </summary>
    Function IsSurpacTable(ByVal InTable As String) As Boolean
        IsSurpacTable = False
        If InTable = "styles" Then IsSurpacTable = True
        If InTable = "translation" Then IsSurpacTable = True
    End Function

    ''' <summary>
    ''' Gives a descriptive label for one table by testing it directly rather than reading
    ''' TableTypes. The order differs from RefreshTableTypes: point depth is tested before interval,
    ''' so a table with both sets of fields is a Point Depth Table here but Interval in the list.
    ''' Names such as the vgb-prefixed ones, ValidationErrors and AssayResults are recognised only
    ''' here.
    ''' </summary>
    Function GetTableType(ByVal InTable As String) As String
        If InTable = GeoTechTable Then
            Return "Geotech Table"
        ElseIf IsSurpacTable(InTable) Then
            Return "Surpac Required Table"
        ElseIf IsSystemTable(InTable) Then
            Return "System Table"
        ElseIf InTable = BoreholeTableName Then
            Return "Borehole Collar Table"
        ElseIf InTable = SurveyTableName Then
            Return "Downhole Survey Table"
        ElseIf InTable = "ValidationErrors" Then
            Return "Validation Errors Table"
        ElseIf InTable = "AssayResults" Then
            Return "Assay Results Table"
        ElseIf InTable = "SubmittedDuplicates" Then
            Return "Submitted Duplicates Table"
        ElseIf InTable = "SubmittedControls" Then
            Return "Submitted Controls (CRMs) Table"
        ElseIf InTable = "SubmittedBatches" Then
            Return "Submitted Batches Table"
        ElseIf InTable = "SubmittedBatchesDetail" Then
            Return "Submitted Batches Detail Table"
        ElseIf InTable = "Standards" Then
            Return "Standards (CRMs) Accepted Values Table"
        ElseIf InTable = "vgbElevations" Then
            Return "VGB Composite Elevations Table"
        ElseIf InTable = "Sections" Or InTable = "vgbSections" Then
            Return "VGB Section Definition Table"
        ElseIf InTable = "LoggingCodes" Or InTable = "vgbLoggingCodes" Then
            Return "VGB Logging Codes Table"
        ElseIf InTable = "CompoundLoggingCodes" Or InTable = "vgbCompoundLoggingCodes" Then
            Return "VGB Compound Logging Codes Table"
        ElseIf InTable = "Documents" Or InTable = "vgbDocuments" Then
            Return "VGB Documents Table"
        ElseIf IsPointdepthTable(InTable) Then
            Return "Point Depth Table"
        ElseIf IsIntervalTable(InTable) Then
            Return "Interval Table"
        ElseIf IsXYZTable(InTable) Then
            Return "XYZ Table"
        ElseIf IsXYTable(InTable) Then
            Return "XY Table"
        ElseIf IsTimeTable(InTable) Then
            Return "Time Table"
        ElseIf IsBHDataTable(InTable) Then
            Return "Borehole Data Table"
        Else
            Return "Unknown Table Type"
        End If

    End Function
End Module
