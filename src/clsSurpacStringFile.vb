Public Class clsSurpacStringFile
    Public StringFileName As String
    Public StringFileDate As String
    Public StringFilePurpose As String
    Public StylesFileName As String
    Public HeaderLine2 As String
    Public PointsCount As Integer
    Public SegmentsCount As Integer
    Public StringsCount As Integer
    Private MaxDField As Integer
    Public segments As List(Of SurpacSegment)
    Public Strings As List(Of SurpacString)


    Enum SaveAsFileFormat
        SurpacString
        CSV
        DXF
        Micromine
    End Enum

    Public Class SurpacPnt
        Public x As Double
        Public y As Double
        Public z As Double
        Public Dfields As String
        Public StringNumber As Integer


        ''' <summary>
        ''' returns the value for a number field
        ''' </summary>
        ''' <param name="FieldNum"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Get_D(ByVal FieldNum As Integer) As String

            ' Indexing is 1-based, so FieldNum 1 reads Ds(0). For Dfields " HALO,17.93", Get_D(1)
            ' is " HALO" with its leading space, and Get_D(2) is "17.93".
            Dim Ds = Me.Dfields.Split(",")

            'return the fieldnum-1 as d(0) is the first value
            Return Ds(FieldNum - 1)

        End Function

        Public Sub Set_D(ByVal FieldNum As Integer, ByVal Set_Value As String)

            Dim Ds As String() = Me.Dfields.Split(",")

            ' Growing the array leaves Nothing in the new slots, and these join as empty text. For
            ' Dfields "A", Set_D(3, "C") gives "A,,C".
            If Ds.Length < FieldNum Then
                ReDim Preserve Ds(FieldNum - 1)
            End If

            Ds(FieldNum - 1) = Set_Value

            Dim x As Integer
            Dim Temp As String = ""
            For x = 0 To Ds.Length - 1
                Temp = Temp & Ds(x) & ","
            Next
            ' This drops the trailing comma added by the loop.
            Me.Dfields = Left(Temp, Len(Temp) - 1)
        End Sub


        Public Function DFieldCount() As Integer
            Dim FCount As Integer = 0

            Try

                Dim Ds = Me.Dfields.Split(",")

                ' An empty Dfields still splits into one empty element, so it counts 1. When
                ' Dfields is Nothing, Split throws and the count stays 0.
                FCount = UBound(Ds) + 1

            Catch ex As Exception

            End Try


            Return FCount
        End Function

        Public Sub New(ByVal ReadString As String)
            'Example of Line
            '7193,697.705,  4646.645,   321.85, HALO,17.93

            If ReadString = "" Then
                ' An empty line leaves all coordinates at 0 and Dfields as Nothing.
                Exit Sub
            End If

            Dim Ds = ReadString.Split(",")

            Me.StringNumber = Val(Ds(0))
            ' The file stores y before x, so column 2 is y and column 3 is x.
            Me.y = Val(Ds(1))
            Me.x = Val(Ds(2))
            ' Val ignores the padding spaces and gives 0 for text that does not start with a
            ' number.
            Me.z = Val(Ds(3))

            Dim I As Integer = GetNthIndexStringFunc(ReadString, ",", 4)

            ' -1 means nothing follows the z value, so the point has no D fields.
            If I = -1 Then
                Me.Dfields = ""
            Else

                ' Everything after that comma is kept as written, spaces included, so SaveFile can
                ' write it back unchanged.
                Me.Dfields = Mid(ReadString, I + 2)

            End If

        End Sub

    End Class

    Public Class SurpacSegment
        Public SegPoints As List(Of SurpacPnt)
        Public StringNumber As Integer

        Public Sub New(ByVal NewPnts As List(Of SurpacPnt))
            Me.SegPoints = New List(Of SurpacPnt)

            Dim Pnts As New List(Of SurpacPnt)

            ' The caller's list is kept as it is, not copied. The file reader therefore starts a
            ' fresh list for each segment.
            Pnts = NewPnts

            Me.SegPoints = Pnts

            ' The list must hold at least one point. The segment takes its string number from the
            ' first point.
            Me.StringNumber = Me.SegPoints(0).StringNumber
        End Sub

        Public Function PointCount() As Integer

            If Me.Closed = False Then
                Return Me.SegPoints.Count
            Else
                ' A closed segment repeats its first point as its last, so that repeat is not
                ' counted.
                Return Me.SegPoints.Count - 1
            End If

        End Function

        Public Function Clockwise() As Boolean
            Dim area = Me.AreaDeterminant

            ' A negative determinant means clockwise. Open or degenerate segments give 0 and
            ' report False.
            If area < 0 Then
                Return True
            Else
                Return False
            End If

        End Function

        Public Function Closed() As Boolean
            ' This is an exact floating-point match on x, y and z, so the last point must repeat
            ' the first exactly.
            If Me.SegPoints(0).x = Me.SegPoints(Me.SegPoints.Count - 1).x And
                Me.SegPoints(0).y = Me.SegPoints(Me.SegPoints.Count - 1).y And
                Me.SegPoints(0).z = Me.SegPoints(Me.SegPoints.Count - 1).z Then

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns the 2d Length of the segments going from point 1 to point2 and so on
        ''' to the last point, not closing out the polygon line.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Length2D() As Double
            Dim Length As Double = 0

            Dim x As Integer

            If Me.SegPoints.Count > 1 Then

                ' For a closed segment the last point equals the first, so the closing edge is
                ' already included.
                For x = 0 To Me.SegPoints.Count - 2

                    Length = Length + Math.Sqrt((Me.SegPoints(x + 1).x - Me.SegPoints(x).x) ^ 2 +
                                        (Me.SegPoints(x + 1).y - Me.SegPoints(x).y) ^ 2)

                Next
            End If

            Return Length

        End Function

        ''' <summary>
        ''' Returns the 3d Length of the segments going from point 1 to point2 and so on
        ''' to the last point, not closing out the polygon line.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Length3D() As Double
            Dim Length As Double = 0

            Dim x As Integer

            If Me.SegPoints.Count > 1 Then

                For x = 0 To Me.SegPoints.Count - 2

                    Length = Length + Math.Sqrt((Me.SegPoints(x + 1).x - Me.SegPoints(x).x) ^ 2 +
                                        (Me.SegPoints(x + 1).y - Me.SegPoints(x).y) ^ 2 +
                                        (Me.SegPoints(x + 1).z - Me.SegPoints(x).z) ^ 2)

                Next
            End If

            Return Length

        End Function

        Public Function area() As Double
            area = Math.Abs(Me.AreaDeterminant)
        End Function

        Public Function AreaDeterminant() As Double
            'Uses Matrix Approach to finding Area of a closed Polygon
            Dim Det As Double = 0

            Dim i As Integer
            Dim DN1 As Double
            Dim DN2 As Double

            ' The loop stops at Count - 2 because the repeated closing point supplies the last
            ' edge. For the unit square (0,0),(1,0),(1,1),(0,1),(0,0): DN1 = 2 and DN2 = 0, so Det
            ' = 1, which is positive and therefore counter-clockwise.
            If Me.SegPoints.Count > 2 And Me.Closed = True Then
                For i = 0 To Me.SegPoints.Count - 2

                    DN1 = DN1 + (Me.SegPoints(i).x * Me.SegPoints(i + 1).y)
                    DN2 = DN2 + (Me.SegPoints(i + 1).x * Me.SegPoints(i).y)

                Next

                Det = 0.5 * (DN1 - DN2)

            End If

            Return Det
        End Function

        Public Sub Reverse()

        End Sub

    End Class

    Public Class SurpacString
        Public StringNumber As Integer
        Public Segments As List(Of SurpacSegment)

        Public Sub New(ByVal segment As SurpacSegment)
            Me.Segments = New List(Of SurpacSegment)

            Me.Segments.Add(segment)

            Me.StringNumber = segment.StringNumber
        End Sub

        ''' <summary>
        ''' Counts the total number of XYZ points in this string.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function PointCount() As Integer
            Dim Count As Integer = 0

            For Each segment In Me.Segments
                ' This counts raw points, including the repeated closing point of closed segments,
                ' unlike SurpacSegment.PointCount.
                Count = Count + segment.SegPoints.Count
            Next

            Return Count

        End Function

        ''' <summary>
        ''' Returns the number of line segments in this string.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SegmentCount() As Integer
            Return Me.Segments.Count
        End Function

        ''' <summary>
        ''' Merges segments together
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub MergeSegments()
            'merge any segments which overlap.
            Dim changed As Boolean = True

            While changed = True
                changed = False

                For Each Segment As SurpacSegment In Me.Segments


                    For Each othersegment As SurpacSegment In Me.Segments

                        If othersegment IsNot Segment AndAlso CheckCommonLines(Segment, othersegment) = True Then
                            changed = True
                            'something changed


                        End If

                    Next
                Next
            End While

            'only merge polygons.

            'check each line segment to see if it occurs on any other line segment
        End Sub

        Public Function CheckCommonLines(ByVal Seg1 As SurpacSegment, ByVal Seg2 As SurpacSegment) As Boolean
            CheckCommonLines = False

            'if one is clockwise but not both then exit
            If Not Seg1.Closed Or Not Seg2.Closed Then
                Exit Function
            End If


            ' Both segments must wind the same way.
            If Seg1.Clockwise And Not Seg2.Clockwise Then
                Exit Function
            End If

            If Not Seg1.Clockwise And Seg2.Clockwise Then
                Exit Function
            End If

            'if there is more than one different value in the dfields for both first points then exit.
            If Not Seg1.SegPoints(0).Dfields = Seg2.SegPoints(0).Dfields Then
                Exit Function
            End If

            Dim i As Integer, n As Integer

            For i = 0 To Seg1.SegPoints.Count - 2
                For n = 0 To Seg2.SegPoints.Count - 2
                    Dim Line1 As New LineSegment(Seg1.SegPoints(i), Seg1.SegPoints(i + 1))

                    Dim Line2 As New LineSegment(Seg2.SegPoints(n), Seg2.SegPoints(n + 1))

                    ' The first shared edge is enough to return True.
                    If CoincidentLines(Line1, Line2) Then
                        Return True
                    End If

                Next
            Next

        End Function

        Public Function CoincidentLines(ByVal L1 As LineSegment, ByVal l2 As LineSegment) As Boolean
            CoincidentLines = False

            'Line 1 with point 1 equal to Line 2's Point 1 and the same with point 2
            If CoincidentPoint(L1.P1, l2.P1) = True And CoincidentPoint(L1.P2, l2.P2) = True Then
                CoincidentLines = True
            End If
            'or Line 1 with point 1 equal to Line 2's Point 2 and the same with point 2
            If CoincidentPoint(L1.P1, l2.P2) = True And CoincidentPoint(L1.P2, l2.P1) = True Then
                CoincidentLines = True
            End If
        End Function

        Public Function CoincidentPoint(ByVal P1 As SurpacPnt, ByVal P2 As SurpacPnt) As Boolean
            CoincidentPoint = False
            'if all three coordinates the same then CoincidentPoint = True
            If P1.x = P2.x And P1.y = P2.y And P1.z = P2.z Then
                CoincidentPoint = True
            End If
        End Function

    End Class

    Public Class LineSegment
        Public P1 As SurpacPnt
        Public P2 As SurpacPnt

        Public Sub New(ByVal Point1 As SurpacPnt, ByVal point2 As SurpacPnt)
            P1 = Point1
            P2 = point2
        End Sub

    End Class


    Public ReadOnly Property MaxDFieldCount As Integer
        Get
            ' This walks every point of every string. Strings must not be Nothing.
            MaxDField = 0
            For Each segstr In Strings
                For Each Seg In segstr.Segments
                    For Each Pnt In Seg.SegPoints
                        ' A point with an empty D field string counts as 1, so any loaded point
                        ' adds at least a D1 column to the CSV header.
                        If Pnt.DFieldCount > MaxDField Then
                            MaxDField = Pnt.DFieldCount
                        End If

                    Next
                Next
            Next
            Return MaxDField
        End Get
    End Property

    'file reading
    Public Sub New(ByVal FileName As String)

        ' On any failure the error is reported and the object is left partly filled, with Strings
        ' possibly still Nothing.
        Try
            If FileIO.FileSystem.FileExists(FileName) = False Then
                NewString()


            Else
                Me.StringFileName = FileName


                Dim FileRead As List(Of String)

                FileRead = LoadStringFileToStringArray(FileName)

                Dim LineNumber As Long = 0

                ' The first header line must hold at least four comma-separated fields.
                Dim Fields = FileRead(0).Split(",")

                StringFileDate = Fields(1)
                StringFilePurpose = Fields(2)
                StylesFileName = Fields(3)

                HeaderLine2 = FileRead(1)

                LineNumber = 2

                Fields = FileRead(LineNumber).Split(",")

                'check if the first column of the 3rd row has numbers, if not exit
                If Not IsNumeric(Fields(0)) Then
                    PointsCount = 0
                    SegmentsCount = 0
                    StringsCount = 0
                    Exit Sub
                End If

                LineNumber = 2

                Dim NewSegments As New List(Of SurpacSegment)

                Dim Points As New List(Of SurpacPnt)

                While LineNumber < FileRead.Count
                    Fields = FileRead(LineNumber).Split(",")

                    ' A string number of 0 marks a separator line rather than a point.
                    If RemoveSpaces(Fields(0)) <> "0" Then
                        Dim newPointS As New SurpacPnt(FileRead(LineNumber))
                        Points.Add(newPointS)
                    Else
                        'check end of file END
                        If RemoveSpaces(Fields(4)) = "END" Then
                            ' Points read after the last separator and before END are not turned
                            ' into a segment.
                            Exit While
                        End If

                        'it must be the end of the string so make a line.
                        Dim NewLineSegment As New SurpacSegment(Points)

                        ' A new list is needed because the segment keeps a reference to the old
                        ' one.
                        Points = New List(Of SurpacPnt)

                        NewSegments.Add(NewLineSegment)

                        Points = New List(Of SurpacPnt)

                    End If
                    LineNumber = LineNumber + 1
                End While

                'so now we have points and segments...but not strings
                Dim NewStrings As New List(Of SurpacString)

                Dim n As Integer

                'can have a new segment each with a number which is the same as the string number.
                'so if we get a duplicate then we have a new segment in an old string.
                'so we need to determine if this is an old string and segment. 
                'we can only check by checking the string number.
                'if a string number is not in the list of strings then we need to create a new string.
                'with the current segment.

                For Each Seg In NewSegments
                    n = Seg.StringNumber

                    'now find out if the string n is already in the string list.
                    Dim I = NewStrings.Find(Function(str) str.StringNumber = n)

                    ' Find returns Nothing when no string has this number yet.
                    If IsNothing(I) Then
                        'NEW STRING
                        'Here we just add the segment to a new string

                        Dim NewString As New SurpacString(Seg)

                        NewStrings.Add(NewString)
                    Else
                        I.Segments.Add(Seg) 'add the segment to the existing string.
                    End If

                Next

                'now "NewStrings" contains all the strings!
                Me.Strings = NewStrings
            End If

        Catch ex As Exception
            ErrorHandling.FormatError(ex, "", False, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub NewString()

        Dim newsegments As New List(Of SurpacSegment)


        Dim Points As New List(Of SurpacPnt)


    End Sub

    ''' <summary>
    ''' Returns Nothing on failure. The caller's FileRead(0) then throws, and its own handler
    ''' reports it.
    ''' </summary>
    Private Function LoadStringFileToStringArray(ByVal FileName As String) As List(Of String)
        WaitCursor()

        Try

            HelpMessage("Opening File " & FileName)

            Dim Lno As Long = 0

            Dim FileRead As New List(Of String)

            Using SR As System.IO.StreamReader = New System.IO.StreamReader(FileName)

                Dim Text As String
                'Display each line until there is no more text.
                Do
                    Text = SR.ReadLine()

                    ' Each result is added before the loop test, so the list always ends with one
                    ' Nothing entry.
                    FileRead.Add(Text)

                    Lno = Lno + 1
                Loop While Not (Text Is Nothing)
                SR.Close()
            End Using

            HelpMessage("Loaded " & Lno & " lines")
            LoadStringFileToStringArray = FileRead

            'reset the Mouse Cursor.
            ArrowCursor()

        Catch ex As Exception
            'reset the cursor
            LoadStringFileToStringArray = Nothing
            ArrowCursor()
            ErrorHandling.FormatError(ex, "", False, MsgBoxStyle.OkOnly)
        End Try


    End Function

    Public Function SaveFileAs(ByVal NewFileName As String, ByVal FileFormat As SaveAsFileFormat) As Boolean

        ' This is set first because every writer takes its output path from StringFileName.
        Me.StringFileName = NewFileName

        If FileFormat = SaveAsFileFormat.SurpacString Then SaveFileAs = SaveFile()
        If FileFormat = SaveAsFileFormat.CSV Then SaveFileAs = SaveFileCSV()
        If FileFormat = SaveAsFileFormat.DXF Then SaveFileAs = SaveFileDXF()

    End Function

    Public Function SaveFile() As Boolean
        Try
            SaveFile = True

            ' The trailing comma keeps an empty fifth field, which the reader indexes when it
            ' checks for END.
            Dim linezero As String = "0, 0.000, 0.000, 0.000,"
            Dim lineEND As String = "0, 0.000, 0.000, 0.000, END"

            Using SW As New System.IO.StreamWriter(Me.StringFileName)
                Dim NewL As String

                NewL = Me.StringFileName & "," & Me.StringFileDate & "," & Me.StringFilePurpose & "," & Me.StylesFileName
                SW.WriteLine(NewL)
                SW.WriteLine(Me.HeaderLine2)
                'write all the points data to the file...with the correct string numbers.

                For Each string1 In Me.Strings
                    For Each Segment In string1.Segments
                        For Each Pnt In Segment.SegPoints
                            ' y is written before x, matching the order the reader expects.
                            ' Dfields already carries its own leading spaces.
                            NewL = CStr(Pnt.StringNumber) & ", " & FormatFixed(Pnt.y, 3) & ", " & FormatFixed(Pnt.x, 3) & ", " & FormatFixed(Pnt.z, 3) & "," & Pnt.Dfields
                            SW.WriteLine(NewL)
                        Next
                        ' A separator follows every segment, so the reader rebuilds the same
                        ' segments.
                        SW.WriteLine(linezero)

                    Next
                Next

                SW.WriteLine(lineEND)
            End Using

        Catch ex As Exception
            SaveFile = False
            ErrorHandling.FormatError(ex, " while attempting to save file : " & Me.StringFileName, False, MsgBoxStyle.Critical)
        End Try
    End Function

    Public Function SaveFileCSV() As Boolean
        Try
            SaveFileCSV = True
            Dim NewLine As String
            Dim I As Integer


            ' Any existing file with this name is overwritten.
            Dim FileName As String = ReturnFileNameNoExt(Me.StringFileName) & ".CSV"

            Using SW As New System.IO.StreamWriter(FileName)
                NewLine = "y,x,z,StringNumber"

                'determine Maximum D field number.
                For I = 1 To Me.MaxDFieldCount
                    ' The header gets one D column per field of the widest point. Rows with fewer
                    ' fields simply end early.
                    NewLine = NewLine & ",D" & I.ToString()
                Next

                SW.WriteLine(NewLine)

                For Each string1 In Me.Strings
                    For Each Segment In string1.Segments
                        For Each Pnt In Segment.SegPoints
                            'Col(1) = y
                            'Col(2) = x
                            'Col(3) = z
                            'Col(4) = Stringnumber
                            'Col(5+) = String of D data separated by commas - D field values.

                            NewLine = FormatFixed(Pnt.y, 3) & ", " & FormatFixed(Pnt.x, 3) & ", " & FormatFixed(Pnt.z, 3) & "," & Pnt.StringNumber & ", " & Pnt.Dfields


                            'y, x, z, stringnumber --columns

                            SW.WriteLine(NewLine)
                        Next
                    Next
                Next

            End Using

        Catch ex As Exception
            SaveFileCSV = False
            ErrorHandling.FormatError(ex, " while attempting to save file : " & Me.StringFileName & " as " & ReturnFileNameNoExt(Me.StringFileName) & ".CSV", False, MsgBoxStyle.Critical)
        End Try
    End Function

    Public Function SaveFileDXF() As Boolean
        Try
            SaveFileDXF = True
            'save as a 3d polylines (vertexes).

            Dim FileName As String = ReturnFileNameNoExt(Me.StringFileName) & ".DXF"

            Using SW As New System.IO.StreamWriter(FileName)
                Dim Handle As Integer = &H31
                'write start of section

                SW.WriteLine("0")
                SW.WriteLine("SECTION")
                SW.WriteLine("2")
                SW.WriteLine("ENTITIES")
                'each polyline

                SW.WriteLine("0")
                For Each st In Me.Strings

                    For Each seg In st.Segments
                        SW.WriteLine("POLYLINE")
                        SW.WriteLine("5")
                        SW.WriteLine(Hex(Handle))
                        Handle = Handle + 1
                        SW.WriteLine("8")
                        ' Group 8 is the layer, so each string number becomes its own layer.
                        SW.WriteLine(seg.StringNumber.ToString)
                        ' Group 66 set to 1 means VERTEX entities follow, ending at SEQEND.
                        SW.WriteLine("66")
                        SW.WriteLine("1")
                        SW.WriteLine("10")
                        SW.WriteLine("0")
                        SW.WriteLine("20")
                        SW.WriteLine("0")
                        SW.WriteLine("30")
                        SW.WriteLine("0")
                        ' In group 70, bit 1 marks a closed polyline. A closed segment still
                        ' writes its repeated last vertex.
                        SW.WriteLine("70")
                        If seg.Closed = True Then
                            SW.WriteLine("9")
                        Else
                            SW.WriteLine("8")
                        End If
                        SW.WriteLine("0")
                        'write points for vertexes
                        For Each pnt In seg.SegPoints
                            'x
                            SW.WriteLine("VERTEX")
                            SW.WriteLine("8")
                            ' Vertices go on layer "1" regardless of their string number.
                            SW.WriteLine("1")
                            ' Groups 10, 20 and 30 are the x, y and z coordinates. Unlike the
                            ' string file, x comes first here.
                            SW.WriteLine("10")

                            SW.WriteLine(FormatFixed(pnt.x, 3))
                            SW.WriteLine("20")
                            'y
                            SW.WriteLine(FormatFixed(pnt.y, 3))
                            SW.WriteLine("30")
                            'z
                            SW.WriteLine(FormatFixed(pnt.z, 3))
                            SW.WriteLine("70")
                            SW.WriteLine("32")
                            SW.WriteLine("0")


                        Next
                        'End Vertex
                        SW.WriteLine("SEQEND")
                        SW.WriteLine("0")
                    Next
                Next

                SW.WriteLine("ENDSEC")
                SW.WriteLine("0")
                SW.WriteLine("EOF")
            End Using

        Catch ex As Exception
            SaveFileDXF = False
            ErrorHandling.FormatError(ex, " while attempting to save file : " & Me.StringFileName & " as " & ReturnFileNameNoExt(Me.StringFileName) & ".DXF", False, MsgBoxStyle.Critical)
        End Try
    End Function

End Class
