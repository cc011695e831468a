Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
''' <summary>
''' Holds a list of depth intervals as parallel arrays indexed from 1, with slot 0 kept as an unused
''' placeholder, so an empty list has every array at upper bound 0. The add and delete methods
''' resize all nine arrays together, so that index i means the same interval in each array.
''' </summary>
Public Class Intervals
    Public Froms() As Double
    Public Tos() As Double
    Public Samp_ids() As String
    Public Field1() As String
    Public Field2() As String
    Public Flag() As String
    ''' <summary>
    ''' TempFroms and TempTos hold an interval's own depths when ReturnUndiluteIntervals replaces
    ''' Froms and Tos with the depths of the enclosing sample; the other add methods leave them at
    ''' 0.
    ''' </summary>
    Public TempFroms() As Double
    Public TempTos() As Double
    ''' <summary>
    ''' Errors holds the text that ValidateDepths appends for each interval; ErrorFlag is set when
    ''' any entry receives a message.
    ''' </summary>
    Public Errors() As String
    Public ErrorFlag As Boolean

    ''' <summary>
    ''' Because slot 0 is unused, the upper bound of Froms equals the number of intervals, and 0
    ''' means the list is empty.
    ''' </summary>
    Public Function count() As Long
        count = UBound(Froms)
    End Function

    Public Sub OptimiseIntervals()

    End Sub

    Public Function Width(IntervalNumber) As Double
        Width = Tos(IntervalNumber) - Froms(IntervalNumber)
    End Function

    ''' <summary>
    ''' Returns the list to the same empty state that New creates, with each array holding only slot
    ''' 0, and also clears ErrorFlag.
    ''' </summary>
    Public Sub Clear()
        ReDim Froms(0)
        ReDim Tos(0)
        ReDim Samp_ids(0)
        ReDim Field1(0)
        ReDim Field2(0)
        ReDim Flag(0)
        ReDim TempFroms(0)
        ReDim TempTos(0)
        ReDim Errors(0)
        ErrorFlag = False
    End Sub

    Public Sub DeleteInterval(IntervalNumber As Integer)
        ' Slot 0 is the placeholder and indexes past the end do not exist, so both are ignored
        ' without any message.
        If IntervalNumber = 0 Or IntervalNumber > count() Then Exit Sub
        'create new empty array of one less than original
        Dim Froms1(count() - 1) As Double
        Dim Tos1(count() - 1) As Double
        Dim Samp_ids1(count() - 1) As String
        Dim Field1_1(count() - 1) As String
        Dim Field2_1(count() - 1) As String
        Dim Flags1(count() - 1) As String
        Dim TempFroms1(count() - 1) As Double
        Dim TempTos1(count() - 1) As Double
        Dim Errors1(count() - 1) As String
        Dim ErrorFlag1 As Boolean

        Dim iCount As Integer
        Dim iCount1 As Integer

        ' iCount1 is the next free slot in the new arrays and only moves on when a row is kept.
        iCount1 = 1
        For iCount = 1 To count()
            If Not iCount = IntervalNumber Then
                Froms1(iCount1) = Froms(iCount)
                Tos1(iCount1) = Tos(iCount)
                Samp_ids1(iCount1) = Samp_ids(iCount)
                Field1_1(iCount1) = Field1(iCount)
                Field2_1(iCount1) = Field2(iCount)
                Flags1(iCount1) = Flag(iCount)
                TempFroms1(iCount1) = TempFroms(iCount)
                TempTos1(iCount1) = TempTos(iCount)
                Errors1(iCount1) = Errors(iCount)
                ' ErrorFlag is recomputed from the kept rows only, so deleting the only row that
                ' has an error message clears the flag.
                If Not String.IsNullOrEmpty(Errors(iCount)) Then ErrorFlag1 = True
                INCR(iCount1)
            End If
        Next
        'Shallow copy arrays into the main one:
        Froms = Froms1
        Tos = Tos1
        Samp_ids = Samp_ids1
        Field1 = Field1_1
        Field2 = Field2_1
        Flag = Flags1
        TempFroms = TempFroms1
        TempTos = TempTos1
        Errors = Errors1
        ErrorFlag = ErrorFlag1
    End Sub

    Public Sub New()
        ReDim Froms(0)
        ReDim Tos(0)
        ReDim Field1(0)
        ReDim Field2(0)
        ReDim Flag(0)
        ReDim TempFroms(0)
        ReDim TempTos(0)
        ReDim Samp_ids(0)
        ReDim Errors(0)
    End Sub

    ''' <summary>
    ''' Searches linearly from slot 0 for an exact Double match on From and returns the first
    ''' matching index. With no match the result stays 0, because Nothing converts to 0 for Integer.
    ''' </summary>
    Public Function GetFromIndex(ByVal inFrom As Double) As Integer
        Dim iCount As Integer
        GetFromIndex = Nothing
        For iCount = 0 To UBound(Froms)
            If Froms(iCount) = inFrom Then
                GetFromIndex = iCount
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Maps each interval of this list onto the sample intervals in SampIntervals. The new list's
    ''' Froms and Tos are sample depths, its TempFroms and TempTos keep the original depths, Field1,
    ''' Field2 and Flag are copied, and Samp_ids is left empty.
    ''' </summary>
    Public Function ReturnUndiluteIntervals(ByVal SampIntervals As Intervals) As Intervals
        Try
            Dim iCount As Integer
            Dim iCount1 As Integer
            Dim TempFrom As Double
            Dim TempTo As Double
            Dim Intervals1 As Intervals
            ReturnUndiluteIntervals = Nothing
            If IsNothing(SampIntervals) Then Exit Function
            Intervals1 = New Intervals
            For iCount = 1 To count()
                For iCount1 = 1 To SampIntervals.count()
                    ' First pass: a sample interval that fully contains this interval is used as
                    ' it is, and the second pass is skipped.
                    If Froms(iCount) >= SampIntervals.Froms(iCount1) And Tos(iCount) <= SampIntervals.Tos(iCount1) Then
                        Intervals1.AddIntervalWithDataAndTempDepths(SampIntervals.Froms(iCount1), SampIntervals.Tos(iCount1), "", _
                                                                    Froms(iCount), Tos(iCount), Field1(iCount), Field2(iCount), Flag(iCount))
                        GoTo NextInterval
                    End If
                Next
                ' Second pass, for an interval that straddles samples: TempFrom widens to the
                ' start of a sample that contains From, and the interval is added when a sample
                ' that contains To is reached. Samples are scanned in stored order and the scan
                ' stops at the To match, so a From match listed after it is never seen. Example:
                ' interval 2.5-3.5 with samples 2-3 then 3-4 gives TempFrom 2, then TempTo 4,
                ' adding 2-4 with temp depths 2.5-3.5.
                TempFrom = Froms(iCount)
                For iCount1 = 1 To SampIntervals.count()
                    If Froms(iCount) >= SampIntervals.Froms(iCount1) And Froms(iCount) < SampIntervals.Tos(iCount1) Then
                        TempFrom = SampIntervals.Froms(iCount1)
                    End If
                    ' The To test excludes the sample's own From, so an interval ending exactly at
                    ' a sample boundary matches the sample that ends there. If no sample holds To,
                    ' this interval is left out of the result.
                    If Tos(iCount) <= SampIntervals.Tos(iCount1) And Tos(iCount) > SampIntervals.Froms(iCount1) Then
                        TempTo = SampIntervals.Tos(iCount1)

                        Intervals1.AddIntervalWithDataAndTempDepths(TempFrom, TempTo, "", _
                                                                    Froms(iCount), Tos(iCount), Field1(iCount), Field2(iCount), Flag(iCount))
                        Exit For
                    End If
                Next
NextInterval:
            Next
            ReturnUndiluteIntervals = Intervals1
        Catch ex As Exception
            ' Errors are passed to FormatError, and the caller gets Nothing rather than a partial
            ' list.
            FormatError(ex, "", True, 0)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Clears every message including slot 0; Errors must be at least as long as Froms, which the
    ''' add methods maintain.
    ''' </summary>
    Public Sub ResetErrors()
        Dim iCount As Integer
        For iCount = 0 To UBound(Froms)
            Errors(iCount) = ""
        Next
        ErrorFlag = False
    End Sub

    ''' <summary>
    ''' Checks each interval against three rules and records a message for each failure: zero width,
    ''' To below From, and an endpoint falling inside another interval as judged by IsBetween.
    ''' Messages accumulate, so one interval can carry several.
    ''' </summary>
    Public Function ValidateDepths() As Boolean
        Try
            ValidateDepths = True
            ' Old messages are cleared first, so the result reflects only the current depths.
            ResetErrors()
            Dim iCount As Integer
            Dim iCount2 As Integer

            For iCount = 1 To UBound(Froms)
                If Froms(iCount) = Tos(iCount) Then
                    ErrorFlag = True
                    Errors(iCount) = Errors(iCount) & (DepthFromFieldName & " = " & DepthToFieldName & "(" & Froms(iCount) & "-" & Tos(iCount) & ") ")
                End If
                If Tos(iCount) < Froms(iCount) Then
                    ErrorFlag = True
                    Errors(iCount) = Errors(iCount) & (DepthToFieldName & " < " & DepthFromFieldName & "(" & Froms(iCount) & "-" & Tos(iCount) & ") ")
                End If

                ' The inner loop runs over every interval, the current one included, and a message
                ' is stored only on the row whose endpoint falls inside another interval.
                For iCount2 = 1 To UBound(Froms)
                    If IsBetween(Froms(iCount2), Tos(iCount2), Froms(iCount)) Or _
                        IsBetween(Froms(iCount2), Tos(iCount2), Tos(iCount)) Then
                        ErrorFlag = True
                        Errors(iCount) = Errors(iCount) & "(" & Froms(iCount) & "-" & Tos(iCount) & ") overlaps (" & _
                        Froms(iCount2) & "-" & Tos(iCount2) & ") "
                    End If
                Next
            Next
            If ErrorFlag Then
                ValidateDepths = False
            Else
                ValidateDepths = True
            End If
        Catch ex As Exception
            ' Any exception is logged through FormatError and treated as a failed validation.
            ValidateDepths = False
            FormatError(ex, "", True, 0)
        End Try
    End Function

    ''' <summary>
    ''' Appends one interval in slot count()+1 after growing all nine arrays; the new TempFroms and
    ''' TempTos entries stay 0 and its Errors entry stays Nothing.
    ''' </summary>
    Public Function AddIntervalWithData(DepthFrom As Double, DepthTo As Double, samp_id As String, Field1 As String, Field2 As String, Flag As String) As Intervals
        Try
            Dim numin As Long
            If count() = 0 Then
                numin = 1
            Else
                numin = UBound(Froms)
                numin = numin + 1
            End If

            ' Me. is needed because the parameters Field1, Field2 and Flag hide the fields that
            ' have the same names.
            ReDim Preserve Froms(numin), Tos(numin), Samp_ids(numin), Me.Field1(numin), Me.Field2(numin), Me.Flag(numin), Errors(numin)
            ReDim Preserve TempFroms(numin)
            ReDim Preserve TempTos(numin)
            Froms(numin) = DepthFrom
            Tos(numin) = DepthTo
            Samp_ids(numin) = samp_id
            Me.Field1(numin) = Field1
            Me.Field2(numin) = Field2
            Me.Flag(numin) = Flag

        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Works like AddIntervalWithData but also stores the interval's own depths in TempFroms and
    ''' TempTos, which is how ReturnUndiluteIntervals keeps both sets of depths.
    ''' </summary>
    Public Function AddIntervalWithDataAndTempDepths(DepthFrom As Double, DepthTo As Double, samp_id As String, TempFrom As Double, _
                                                     TempTo As Double, Field1 As String, Field2 As String, Flag As String) As Intervals
        Try
            Dim numin As Long
            If count() = 0 Then
                numin = 1
            Else
                numin = UBound(Froms)
                numin = numin + 1
            End If

            ReDim Preserve Froms(numin), Tos(numin), Samp_ids(numin), Me.Field1(numin), Me.Field2(numin), Me.Flag(numin)
            ReDim Preserve TempFroms(numin)
            ReDim Preserve TempTos(numin)
            ReDim Preserve Errors(numin)
            Froms(numin) = DepthFrom
            Tos(numin) = DepthTo
            Samp_ids(numin) = samp_id
            Me.Field1(numin) = Field1
            Me.Field2(numin) = Field2
            Me.Flag(numin) = Flag
            TempFroms(numin) = TempFrom
            TempTos(numin) = TempTo

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Cuts each interval of Intervals by each zone in Zones and does not use this instance's own
    ''' arrays. Each piece keeps the interval's Field1 and Flag and takes the zone's Field1 into
    ''' Field2. Output is ordered by zone, then by interval.
    ''' </summary>
    Public Function UnionIntervals(Intervals As Intervals, Zones As Intervals) As Intervals
        Try
            UnionIntervals = Nothing
            Dim Intervals1 As Intervals
            Intervals1 = New Intervals
            Dim iCount As Long
            Dim iCount1 As Long
            Dim NumIntervals As Long
            Dim NumOfZones As Long
            Dim i As Long
            NumIntervals = UBound(Intervals.Froms)
            NumOfZones = UBound(Zones.Froms)
            i = 0
            For iCount1 = 1 To NumOfZones
                For iCount = 1 To NumIntervals
                    ' The zone starts strictly inside the interval, so the piece runs from the
                    ' zone start to whichever end comes first. Example: interval 0-10 with zone
                    ' 4-6 gives 4-6, and with zone 8-15 gives 8-10.
                    If Zones.Froms(iCount1) > Intervals.Froms(iCount) And _
                        Zones.Froms(iCount1) < Intervals.Tos(iCount) Then
                        i = i + 1
                        ' AddInterval grows Intervals1 by one blank slot, so i stays equal to its
                        ' count and always names the new slot; the Samp_ids and temp depths of the
                        ' pieces stay unset.
                        Intervals1 = AddInterval(Intervals1)
                        Intervals1.Froms(i) = Zones.Froms(iCount1)
                        Intervals1.Tos(i) = Math.Min(Intervals.Tos(iCount), Zones.Tos(iCount1))
                        Intervals1.Field1(i) = Intervals.Field1(iCount)
                        Intervals1.Flag(i) = Intervals.Flag(iCount)
                        Intervals1.Field2(i) = Zones.Field1(iCount1)
                    End If
                    ' The interval lies wholly inside the zone, so the whole interval is kept.
                    ' This test cannot hold together with the first one, which needs the zone to
                    ' start after the interval.
                    If Intervals.Froms(iCount) >= Zones.Froms(iCount1) And _
                       Intervals.Tos(iCount) <= Zones.Tos(iCount1) Then
                        i = i + 1
                        Intervals1 = AddInterval(Intervals1)
                        Intervals1.Froms(i) = Intervals.Froms(iCount)
                        Intervals1.Tos(i) = Intervals.Tos(iCount)
                        Intervals1.Field1(i) = Intervals.Field1(iCount)
                        Intervals1.Flag(i) = Intervals.Flag(iCount)
                        Intervals1.Field2(i) = Zones.Field1(iCount1)
                    End If

                    ' The zone ends strictly inside the interval and starts at or before it, so
                    ' the piece runs from the interval start to the zone end; for example,
                    ' interval 0-10 with zone -5 to 3 gives 0-3. The three tests exclude each
                    ' other, so each zone and interval pair yields at most one piece.
                    If Zones.Tos(iCount1) > Intervals.Froms(iCount) And _
                        Zones.Tos(iCount1) < Intervals.Tos(iCount) And _
                        Zones.Froms(iCount1) <= Intervals.Froms(iCount) Then
                        i = i + 1
                        Intervals1 = AddInterval(Intervals1)
                        Intervals1.Froms(i) = Intervals.Froms(iCount)
                        Intervals1.Tos(i) = Zones.Tos(iCount1)
                        Intervals1.Field1(i) = Intervals.Field1(iCount)
                        Intervals1.Flag(i) = Intervals.Flag(iCount)
                        Intervals1.Field2(i) = Zones.Field1(iCount1)
                    End If
                Next
            Next
            UnionIntervals = Intervals1
        Catch ex As Exception
            ' On error the message is logged and Nothing is returned, since the result was set to
            ' Nothing at the start.
            FormatError(ex, "", False, 0)
        End Try

    End Function

    ''' <summary>
    ''' Grows all nine arrays of the given list by one empty slot in place and returns that same
    ''' list, leaving the caller to fill the new last slot.
    ''' </summary>
    Public Function AddInterval(ByVal Intervals As Intervals) As Intervals
        Try
            AddInterval = Nothing
            Dim numin As Long
            If Intervals.count() = 0 Then
                numin = 1
            Else
                numin = UBound(Intervals.Froms)
                numin = numin + 1
            End If


            ReDim Preserve Intervals.Froms(numin), Intervals.Tos(numin), Intervals.Field1(numin), Intervals.Field2(numin), Intervals.Flag(numin)
            ReDim Preserve Intervals.Samp_ids(numin), Intervals.TempFroms(numin), Intervals.TempTos(numin), Intervals.Errors(numin)
            AddInterval = Intervals
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns Field1 of the first interval, in stored order, that covers the whole range from
    ''' DepthFrom to DepthTo, or an empty string when none does. Exceptions inside the loop are
    ''' swallowed.
    ''' </summary>
    Public Function ReturnIntervalValue(ByVal Intervals As Intervals, DepthFrom As Double, DepthTo As Double) As String
        Dim i As Long
        Dim numin As Long
        ReturnIntervalValue = ""
        ' This line runs before the Try, so a Nothing list raises an exception to the caller
        ' instead of being swallowed.
        numin = UBound(Intervals.Froms)
        Try
            For i = 1 To numin
                If Intervals.Froms(i) <= DepthFrom And Intervals.Tos(i) >= DepthTo Then
                    ReturnIntervalValue = Intervals.Field1(i)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Walks the intervals in stored order and fills each gap between mindepth, the successive To
    ''' depths and max_depth with a dummy interval. Each dummy carries the given Field1 and field2
    ''' and an empty Flag. Example: mindepth 0, max_depth 10 and intervals 2-4 and 4-7 give a dummy
    ''' 0-2, then 2-4, 4-7 and a dummy 7-10.
    ''' </summary>
    Public Function InsertDummyIntervals(ByVal InIntervals As Intervals, ByVal Field1 As String, ByVal field2 As String, _
                                         ByVal mindepth As Decimal, ByVal max_depth As Decimal) As Intervals
        Dim Intervals1 As New Intervals
        Try
            Dim iCount As Integer
            For iCount = 1 To InIntervals.count()
                ' A gap is added only when the next From lies strictly beyond the current depth,
                ' so touching or overlapping intervals get no dummy.
                If InIntervals.Froms(iCount) > mindepth Then Intervals1.AddIntervalWithData(mindepth, InIntervals.Froms(iCount), "", Field1, field2, "")
                Intervals1.AddIntervalWithData(InIntervals.Froms(iCount), InIntervals.Tos(iCount), InIntervals.Samp_ids(iCount), InIntervals.Field1(iCount), InIntervals.Field2(iCount), InIntervals.Flag(iCount))
                ' The running depth becomes this To even if it is below the previous one, so the
                ' output forms a continuous sequence only for sorted, non-overlapping input.
                mindepth = InIntervals.Tos(iCount)
            Next
            If max_depth > mindepth Then Intervals1.AddIntervalWithData(mindepth, max_depth, "", Field1, field2, "")
            Return Intervals1
        Catch ex As Exception
            InsertDummyIntervals = Nothing
            FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Splits the combined depth range of two lists at every distinct boundary. Each piece is
    ''' labelled from Intervals1 when one of its intervals covers the piece, otherwise from
    ''' Intervals2. Only the Froms, Tos, Field1 and Flag arrays of the result are sized.
    ''' </summary>
    Public Function InsertIntervals(ByVal Intervals1 As Intervals, ByVal Intervals2 As Intervals) As Intervals
        Dim Intervals3 As New Intervals
        Try
            Dim D1 As Long
            Dim D2 As Long
            Dim iCount As Long
            Dim iCount1 As Long
            Dim TempDepths As New List(Of Double)
            Dim TempDepths1 As New List(Of Double)
            Dim iDepths As Double
            Dim iDepths1 As Double
            D1 = UBound(Intervals1.Froms)
            D2 = UBound(Intervals2.Froms)
            ' An empty first list yields an empty result.
            If D1 = 0 Then Return Intervals3
            ' An empty second list is replaced by one 'No Zone' interval from 0 to the last To of
            ' Intervals1, so parts of that range not covered by Intervals1 get Flag NOZONE.
            If D2 = 0 Then
                Intervals2 = New Intervals
                Intervals2.Froms = New Double(1) {}
                Intervals2.Tos = New Double(1) {}
                Intervals2.Field1 = New String(1) {}
                Intervals2.Flag = New String(1) {}
                Intervals2.Errors = New String(1) {}
                Intervals2.TempFroms = New Double(1) {}
                Intervals2.TempTos = New Double(1) {}
                Intervals2.Froms(1) = 0
                Intervals2.Tos(1) = Intervals1.Tos(D1)
                Intervals2.Field1(1) = "No Zone"
                Intervals2.Flag(1) = "Dummy"
                D2 = 1
            End If
            iDepths = MinOf(Intervals1.Froms(1), Intervals2.Froms(1))
            iDepths1 = MaxOf(Intervals1.Tos(D1), Intervals2.Tos(D2))
            For iCount = 1 To D1
                TempDepths.Add(Intervals1.Froms(iCount))
                TempDepths.Add(Intervals1.Tos(iCount))
            Next
            For iCount = 1 To D2
                TempDepths.Add(Intervals2.Froms(iCount))
                TempDepths.Add(Intervals2.Tos(iCount))
            Next
            ' The sorted boundaries are copied with exact duplicates removed, so each adjacent
            ' pair below becomes one piece.
            TempDepths.Sort()
            iCount1 = 0
            TempDepths1.Add(TempDepths(iCount1))
            Dim TempDepthVal As Double
            TempDepthVal = TempDepths(iCount1)
            For iCount = 1 To TempDepths.Count - 1
                If Not TempDepths(iCount) = TempDepthVal Then
                    iCount1 += 1
                    TempDepths1.Add(TempDepths(iCount))
                    TempDepthVal = TempDepths(iCount)
                End If
            Next
            ' This ReDim does not use Preserve. With n distinct boundaries the result has n-1
            ' pieces in slots 1 to n-1. Example: Intervals1 2-5 labelled X, with Intervals2 0-3 A
            ' and 3-8 B, gives boundaries 0, 2, 3, 5, 8 and the pieces 0-2 A, 2-3 X, 3-5 X and 5-8
            ' B.
            ReDim Intervals3.Froms(TempDepths1.Count - 1)
            ReDim Intervals3.Tos(TempDepths1.Count - 1)
            ReDim Intervals3.Field1(TempDepths1.Count - 1)
            ReDim Intervals3.Flag(TempDepths1.Count - 1)
            For iCount = 0 To TempDepths1.Count - 2
                Intervals3.Froms(iCount + 1) = TempDepths1(iCount)
                Intervals3.Tos(iCount + 1) = TempDepths1(iCount + 1)
            Next
            iCount1 = UBound(Intervals3.Froms)
            For iCount = 1 To iCount1
                ' Pieces taken from Intervals1 keep a Flag of Nothing. Pieces from Intervals2 get
                ' GEOZONE, or NOZONE for the dummy zone. A piece covered by neither list keeps an
                ' empty Field1 and no Flag. A covering Intervals1 interval whose Field1 is empty
                ' also falls through to Intervals2.
                Intervals3.Field1(iCount) = ReturnIntervalValue(Intervals1, Intervals3.Froms(iCount), Intervals3.Tos(iCount))
                If Intervals3.Field1(iCount) = "" Then
                    Intervals3.Field1(iCount) = ReturnIntervalValue(Intervals2, Intervals3.Froms(iCount), Intervals3.Tos(iCount))
                    If Intervals3.Field1(iCount) = "No Zone" Then
                        Intervals3.Flag(iCount) = "NOZONE"
                    ElseIf Not Intervals3.Field1(iCount) = "" Then
                        Intervals3.Flag(iCount) = "GEOZONE"
                    End If
                End If
            Next
            Return Intervals3
        Catch ex As Exception
            InsertIntervals = Nothing
            FormatError(ex, "", False, 0)
        End Try
    End Function

    ''' <summary>
    ''' Loads one borehole's intervals from a table: the From and To depths, plus one value column
    ''' into Field1, ordered by From, with each row going into the next 1-based slot.
    ''' </summary>
    Public Function AssignDataToIntervals(ByVal ProjectName As String, ByVal BoreholeName As String, ByVal Intable As String, _
                                          ByVal Infield As String, WhereClause As String) As Intervals
        Dim numin As Long
        numin = 0
        Try
            Dim InIntervals As New Intervals
            Dim sql As String
            ' A nonblank WhereClause is appended with AND to the project and borehole filter.
            If Not WhereClause = "" Then WhereClause = " And " & WhereClause

            ' Single quotes in the project and borehole names are doubled so that they stay inside
            ' their SQL string literals.
            sql = "Select " & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(Infield) &
                  " FROM " & fPar(Intable) &
                  " WHERE " & fPar(ProjectFieldName) & " = '" & Replace(ProjectName, "'", "''") & "' AND " &
                  fPar(BoreholeFieldName) & " = '" & Replace(BoreholeName, "'", "''") & "' "
            sql = sql & WhereClause & " ORDER BY " & fPar(DepthFromFieldName)
            sql = sql & ";"
            Dim conn As New MyDBConnection
            Try
            With conn.Connection.CreateCommand
                .CommandText = sql
                ' R is declared as Object, so HasRows, Read and Close are resolved at run time.
                Dim R As Object = Nothing
                Try
                R = .ExecuteReader()
                ' With no rows the function exits with Nothing; the Finally blocks still close the
                ' reader and dispose the command and the connection.
                If R.HasRows = False Then
                    Exit Function
                Else
                    Do While R.Read()
                        numin = numin + 1
                        ' All nine arrays grow with every row so the list stays aligned; Field2,
                        ' Flag and the other extra arrays stay empty.
                        ReDim Preserve InIntervals.Froms(numin), InIntervals.Tos(numin),
                            InIntervals.Field1(numin), InIntervals.Field2(numin),
                            InIntervals.Flag(numin), InIntervals.TempFroms(numin),
                            InIntervals.TempTos(numin), InIntervals.Errors(numin), InIntervals.Samp_ids(numin)
                        InIntervals.Froms(numin) = R(0)
                        InIntervals.Tos(numin) = R(1)
                        InIntervals.Field1(numin) = NullSafeString(InvariantText(R(2)), "")
                    Loop
                End If
                Finally
                    If R IsNot Nothing Then R.Close()
                    .Dispose()
                End Try
            End With
            Finally
                conn.Dispose()
            End Try
            AssignDataToIntervals = New Intervals
            AssignDataToIntervals = InIntervals
        Catch ex As Exception
            ' An exception before any row is read returns Nothing without logging; after rows have
            ' been read it is logged, and Nothing is returned in both cases.
            If numin = 0 Then Exit Function
            FormatError(ex, "", False, 0)
        End Try
    End Function

End Class
