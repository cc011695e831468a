' Turns borehole collar coordinates and downhole survey readings (depth, azimuth, dip) into 3D
' traces of points, and answers position and orientation queries along those traces.
' ReturnBoreholeslayer loads every hole into the shared BoreholeLayer.Boreholes array, calls
' DesurveyBoreholes to build each hole's DHPoints, and then attaches interval log columns.
' DesurveyBorehole does the same for one hole through DesurveyTrace. The query functions
' interpolate along DHPoints, so a trace must be desurveyed before they are called. Arrays here
' are used from index 1, with index 0 left empty. DipAndDipDirFromAlphaBeta separately turns core
' alpha/beta angles into a plane's dip and dip direction by rotating its normal vector.
Option Strict Off

Imports System.Drawing.Drawing2D
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Module modDesurveyBoreholes
    ''' <summary>
    ''' Reduces any angle in degrees to the range 0 up to but not including 360. Negative input is
    ''' raised by whole turns and positive input is lowered, so -30 gives C=0 and 330, and 725 gives
    ''' C=2 and 5.
    ''' </summary>
    Public Function Coterminal(ByVal InDegrees As Double) As Double
        Dim C As Double
        Dim c2 As Double
        If InDegrees < 0 Then
            C = Int(-(InDegrees) / 360)
            c2 = InDegrees + (C + 1) * 360
        End If
        If (InDegrees >= 0) Then
            C = Int(InDegrees / 360)
            c2 = InDegrees - C * 360
        End If
        ' Negative exact multiples of 360 land on 360 rather than 0: -360 gives C=1 and
        ' -360+720=360, so this folds them back to 0.
        If c2 = 360 Then
            c2 = 0
        End If
        Coterminal = c2
        Return Coterminal
    End Function

    ''' <summary>
    ''' Builds the plane's normal in a core-local frame where X is the core axis, then rotates it
    ''' into world space. The rotations are by Beta about the core axis, then by the hole azimuth
    ''' about vertical, then by the hole plunge about a horizontal axis. The order matters because
    ''' rotations don't commute. DipDir.CalcFromVectorNormal then reads dip and dip direction off
    ''' the rotated normal.
    ''' </summary>
    Public Function DipAndDipDirFromAlphaBeta _
           (ByVal BHAzimuth As Double, ByVal BHDip As Double, ByVal Alpha As Double, ByVal Beta As Double, ByVal OMTop As Boolean, ByVal OM180 As Boolean, ByVal DownHole As Boolean, ByVal DipDownNeg As Boolean) As DipDir

        ' Beta is turned by 180 exactly when OMTop and OM180 differ and is left alone when they
        ' agree. For example, Beta 30 with OMTop True and OM180 False becomes Coterminal(210) =
        ' 210.
        If OMTop And OM180 Then
            Beta = Beta
        End If
        If Not OMTop And OM180 Then
            Beta = Coterminal(Beta - 180)
        End If
        If OMTop And Not OM180 Then
            Beta = Coterminal(Beta + 180)
        End If
        If Not OMTop And Not OM180 Then
            Beta = Beta
        End If

        If DownHole Then
            'rotation axis is the long axis of the core 
            'to rotate the fracture clockwise (looking patallel to the core and down) from the top of  the core, we rotate about the negative axis
            'since we are moving clockwise (to -Dipdir) the angle change is negative.
            'down hole we agree with the orientation mark cw is negative

        Else
        End If

        ' The surveyed dip is negated so that a hole entered as -60 gives a plunge of 60 for the
        ' final rotation about the strike axis.
        Dim DipDown As Double = -BHDip
        Dim BHNormVect As New Vector3D

        ' Hole axis direction from azimuth and plunge, checked for unit length in the debug output
        ' below. With azimuth 0 and BHDip -60 it is (sin30, 0, cos30) = (0.5, 0, 0.866).
        BHNormVect.X = CosD(BHAzimuth) * SinD((90 - DipDown))
        BHNormVect.Y = SinD(BHAzimuth) * SinD((90 - DipDown))
        BHNormVect.Z = CosD((90 - DipDown))

        Debug.Print(BHNormVect.IsUnit)


        Dim FracNormVect As New Vector3D
        Dim XAxis As New Vector3D(1, 0, 0)
        Dim ZAxis As New Vector3D(0, 0, 1)
        Dim YAxis As New Vector3D(0, 1, 0)
        Dim nXAxis As New Vector3D(-1, 0, 0)

        Dim AlphaComplement As Double = 90 - Alpha

        ' With X as the core axis, alpha 90 gives a normal of (1,0,0), a plane square to the core,
        ' and alpha 0 gives (0,0,-1), a plane containing the core axis.
        FracNormVect.X = SinD(Alpha)
        FracNormVect.Y = 0
        FracNormVect.Z = -CosD(Alpha)

        Debug.Print(FracNormVect.IsUnit)

        Dim transXMatrix As New Transformation

        ' Up-hole readings rotate about the reversed core axis, so the same Beta turns the normal
        ' the opposite way to a down-hole reading.
        If DownHole Then
            transXMatrix.Rotation(Radians(Beta), XAxis)
        End If

        If Not DownHole Then
            transXMatrix.Rotation(Radians(Beta), nXAxis)
        End If

        FracNormVect.TransformBy(transXMatrix)

        Debug.Print(FracNormVect.IsUnit)


        Dim transZMatrix As New Transformation
        ' The azimuth turn about vertical swings the core axis from X to the hole's bearing before
        ' the plunge is applied.
        transZMatrix.Rotation(Radians(BHAzimuth), ZAxis)
        FracNormVect.TransformBy(transZMatrix)

        Debug.Print(FracNormVect.IsUnit)


        ' A horizontal axis 90 degrees anticlockwise of the hole azimuth in angle terms. For
        ' azimuth 0 it is (cos270, sin270, 0) = (0,-1,0). Rotating by the plunge about it tips the
        ' core axis down.
        Dim BHStrikeAxis As New Vector3D(0, 0, 0)
        BHStrikeAxis.X = CosD(Coterminal(BHAzimuth - 90))
        BHStrikeAxis.Y = SinD(Coterminal(BHAzimuth - 90))
        BHStrikeAxis.Z = 0

        Dim transBHStrikeMatrix As New Transformation
        transBHStrikeMatrix.Rotation(Radians(DipDown), BHStrikeAxis)

        FracNormVect.TransformBy(transBHStrikeMatrix)
        Debug.Print(FracNormVect.IsUnit)

        Dim FracDipDir As New DipDir
        FracDipDir.CalcFromVectorNormal(FracNormVect.X, FracNormVect.Y, FracNormVect.Z)

        DipAndDipDirFromAlphaBeta = FracDipDir

        ' Callers that store downward dips as negative numbers get the sign flipped here; the rest
        ' of the result is unchanged.
        If DipDownNeg Then
            DipAndDipDirFromAlphaBeta.Dip = -DipAndDipDirFromAlphaBeta.Dip
        End If

        Return DipAndDipDirFromAlphaBeta

    End Function

    ''' <summary>
    ''' Reads one hole's collar and ordered surveys with a single parameterised query, fills a new
    ''' BoreholeTrace, and passes it to DesurveyTrace. It returns Nothing when the collar row is
    ''' absent, coordinates or the maximum depth are null, or any exception occurs; FormatError
    ''' reports the exception.
    ''' </summary>
    Public Function DesurveyBorehole(ByVal Project As String, ByVal Borehole As String) As BoreholeTrace
        DesurveyBorehole = Nothing
        Try
            Dim SQL As String = ""

            SQL = "SELECT "
            ' Column order is fixed by the reads below: 0 northing, 1 easting, 2 elevation, 3
            ' survey depth, 4 azimuth, 5 dip, 6 maximum depth.
            SQL = SQL & fPar(BoreholeTableName) & "." & fPar(NorthingField) & _
            "," & fPar(BoreholeTableName) & "." & fPar(EastingField) & _
            "," & fPar(BoreholeTableName) & "." & fPar(ElevationField) & _
            "," & fPar(SurveyTableName) & "." & fPar(SurveyDepthField) & _
            ", " & fPar(SurveyTableName) & "." & fPar(SurveyAzimuthField) & _
            "," & fPar(SurveyTableName) & "." & fPar(SurveyDipField) & _
            "," & fPar(BoreholeTableName) & "." & fPar(MaxDepthFieldName) & " "
            ' The LEFT JOIN keeps the collar row even when the hole has no surveys, in which case
            ' the survey columns come back null. The join matches on both hole and project because
            ' hole IDs can repeat across projects.
            SQL = SQL & " FROM " & fPar(BoreholeTableName) & " LEFT JOIN " & fPar(SurveyTableName) & " ON " & "(" & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = " & fPar(SurveyTableName) & "." & fPar(BoreholeFieldName) & ")" & " AND (" & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = " & fPar(SurveyTableName) & "." & fPar(ProjectFieldName) & ")" & " "
            SQL = SQL & " WHERE " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & "=" & "@Borehole" & " AND " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & "=" & "@Project" & " "
            SQL = SQL & " ORDER BY " & fPar(SurveyTableName) & "." & fPar(SurveyDepthField) & ";"

            Debug.Print(SQL)
            Debug.Print(SQL)


            Dim numsurveys As Long
            Dim SurveyCount As Long
            Dim CurrentTrace As New BoreholeTrace

            Dim Connection As New MyDBConnection
            Dim sqlCommand = Connection.Connection.CreateCommand

            sqlCommand.CommandText = SQL
            sqlCommand.Parameters.AddWithValue("@Borehole", Borehole)
            sqlCommand.Parameters.AddWithValue("@Project", Project)
            Dim Reader = sqlCommand.ExecuteReader()

            SurveyCount = 0

            ' Because of the LEFT JOIN, an empty result means no collar row matched this project
            ' and hole.
            If Reader.HasRows = False Then
                'Ok so there are no Surveys for this BH Project combination. May or may not matter
                Connection.dispose()
                HelpMessage("WARNING : Missing downhole survey for borehole " & Project & " : " & Borehole)
                Return Nothing
            End If

            Do While Reader.Read()
                If IsDBNull(Reader.Item(0)) Or IsDBNull(Reader.Item(1)) Or IsDBNull(Reader.Item(2)) Then
                    HelpMessage("WARNING : Missing coordinates for borehole " & Project & " : " & Borehole)
                    Reader.Close()
                    Connection.dispose()
                    Return Nothing
                End If
                If IsDBNull(Reader.Item(6)) Then
                    HelpMessage("WARNING : Missing " & MaxDepthFieldName & " for borehole " & Project & " : " & Borehole)
                    Reader.Close()
                    Connection.dispose()
                    Return Nothing

                Else
                    ' Collar fields are rewritten from every row; they are the same on each
                    ' because they come from the borehole table.
                    CurrentTrace.HoleID = Borehole
                    CurrentTrace.Project = Project

                    ' Northing is stored in y and easting in x, which is the order the rest of the
                    ' module uses.
                    CurrentTrace.y = Val(Reader.Item(0))
                    CurrentTrace.x = Val(Reader.Item(1))
                    CurrentTrace.z = Val(Reader.Item(2))
                    CurrentTrace.EOH = Val(Reader.Item(6))

                    ' Each row grows Surveys by one so readings sit at 1..SurveyCount in depth
                    ' order.
                    SurveyCount = SurveyCount + 1
                    ReDim Preserve CurrentTrace.Surveys(SurveyCount)
                    CurrentTrace.Surveys(SurveyCount) = New DownHoleSurvey

                    ' A row with null survey columns is the LEFT JOIN's no-survey row. Its empty
                    ' DownHoleSurvey is left in place, and the loop exits to close the connection
                    ' and desurvey.
                    If IsDBNull(Reader.Item(3)) Or IsDBNull(Reader.Item(4)) Or IsDBNull(Reader.Item(5)) Then
                        Exit Do
                    End If

                    CurrentTrace.Surveys(SurveyCount).Depth = Reader.Item(3)
                    CurrentTrace.Surveys(SurveyCount).Azimuth = Reader.Item(4)
                    CurrentTrace.Surveys(SurveyCount).Dip = Reader.Item(5)

                End If

            Loop
            Connection.dispose()

            CurrentTrace = DesurveyTrace(CurrentTrace)
            DesurveyBorehole = CurrentTrace
        Catch ex As Exception
            ErrorHandling.FormatError(ex, "Error desurveying " & Project & " : " & Borehole)
        End Try

    End Function
    ''' <summary>
    ''' Builds DHPoints for a single trace in place and returns it, using the same midpoint scheme
    ''' as DesurveyBoreholes but without inserting a survey at depth 0. If Surveys isn't allocated,
    ''' UBound throws in the inner block and again at the check below. The outer handler then
    ''' swallows that second error, and the function returns Nothing.
    ''' </summary>
    Public Function DesurveyTrace(ByVal Intrace As BoreholeTrace) As BoreholeTrace
        Try

            Dim UBoundBH As Long
            Dim i As Long
            Dim PDepth As Double '= the downhole depth at the lip of the current lenght of hole
            Dim nX, nY, nZ As Double  'x,ys,z positions of current segment in hol
            Dim lY, lX, lZ As Double 'x,ys,z start positions of current segment in hole
            Dim Depth1 As Double
            Dim SegLength As Double
            Try
                ' With one survey the trace is a straight line from the collar to EOH along that
                ' survey's azimuth and dip. A Depth of -1 marks a hole with no survey, which is
                ' left as the collar point only.
                If UBound(Intrace.Surveys) = 1 Then
                    ReDim Intrace.DHPoints(1)
                    Intrace.DHPoints(1) = New DownHolePoints
                    Intrace.DHPoints(1).depth = 0
                    Intrace.DHPoints(1).y = Intrace.y
                    Intrace.DHPoints(1).x = Intrace.x
                    Intrace.DHPoints(1).z = Intrace.z
                    If Intrace.Surveys(1).Depth = -1 Then
                        'This hole has no surveys, is it vertical...
                        'We will assume it is until we hear otherwise
                    Else
                        ReDim Preserve Intrace.DHPoints(2)
                        Intrace.DHPoints(2) = New DownHolePoints
                        Intrace.DHPoints(2).depth = Intrace.EOH
                        Intrace.DHPoints(2).y = Intrace.y + YShift(Intrace.Surveys(1).Azimuth, Intrace.Surveys(1).Dip, Intrace.EOH)
                        Intrace.DHPoints(2).x = Intrace.x + xShift(Intrace.Surveys(1).Azimuth, Intrace.Surveys(1).Dip, Intrace.EOH)
                        Intrace.DHPoints(2).z = Intrace.z + zShift(Intrace.Surveys(1).Azimuth, Intrace.Surveys(1).Dip, Intrace.EOH)
                    End If
                    Return Intrace
                End If
            Catch
            End Try

            If UBound(Intrace.Surveys) > 1 Then
                UBoundBH = UBound(Intrace.Surveys)
                ' There is one point per survey plus the collar. With surveys at 0, 50 and 100 and
                ' EOH 150, points 1 to 4 sit at depths 0, 25, 75 and 150.
                ReDim Intrace.DHPoints(UBoundBH + 1)
                For i = 1 To UBoundBH + 1
                    Intrace.DHPoints(i) = New DownHolePoints
                Next

                Intrace.DHPoints(1).depth = 0
                Intrace.DHPoints(1).y = Intrace.y
                lY = Intrace.y
                Intrace.DHPoints(1).x = Intrace.x
                lX = Intrace.x
                Intrace.DHPoints(1).z = Intrace.z
                lZ = Intrace.z

                PDepth = 0

                ' Each survey's direction is applied from the previous break to the midpoint
                ' between it and the next survey. With surveys at 0, 50 and 100, survey 1 covers
                ' 0-25 and survey 2 covers 25-75. Survey 1 always starts at depth 0, even when its
                ' own depth is greater.
                For i = 1 To UBoundBH - 1

                    Depth1 = Intrace.Surveys(i).Depth
                    Dim downholeDepth As Double = (Intrace.Surveys(i + 1).Depth + Intrace.Surveys(i).Depth) / 2

                    SegLength = downholeDepth - PDepth

                    PDepth = downholeDepth
                    Intrace.DHPoints(i + 1).depth = downholeDepth
                    Intrace.DHPoints(i + 1).y = lY + YShift(Intrace.Surveys(i).Azimuth, Intrace.Surveys(i).Dip, SegLength)
                    Intrace.DHPoints(i + 1).x = lX + xShift(Intrace.Surveys(i).Azimuth, Intrace.Surveys(i).Dip, SegLength)
                    Intrace.DHPoints(i + 1).z = lZ + zShift(Intrace.Surveys(i).Azimuth, Intrace.Surveys(i).Dip, SegLength)
                    lY = Intrace.DHPoints(i + 1).y
                    lX = Intrace.DHPoints(i + 1).x
                    lZ = Intrace.DHPoints(i + 1).z
                Next

                If Intrace.EOH < PDepth Then
                    HelpMessage("Error : Surveys beyond end of borehole in hole " & Intrace.HoleID)
                End If

                ' After the loop i equals UBoundBH, so the last survey carries the trace from the
                ' last midpoint to EOH, stored in the final point. With surveys at 0, 50 and 100
                ' and EOH 150, survey 3 covers 75-150. When EOH is above that midpoint, SegLength
                ' is negative and the end point is projected back up the hole.
                SegLength = Intrace.EOH - PDepth
                Intrace.DHPoints(i + 1).depth = Intrace.EOH
                Intrace.DHPoints(i + 1).y = lY + YShift(Intrace.Surveys(i).Azimuth, Intrace.Surveys(i).Dip, SegLength)
                Intrace.DHPoints(i + 1).x = lX + xShift(Intrace.Surveys(i).Azimuth, Intrace.Surveys(i).Dip, SegLength)
                Intrace.DHPoints(i + 1).z = lZ + zShift(Intrace.Surveys(i).Azimuth, Intrace.Surveys(i).Dip, SegLength)
            End If

            DesurveyTrace = Intrace

        Catch ex As System.Exception
        End Try

    End Function
    ''' <summary>
    ''' A single survey returns its raw dip and azimuth. Otherwise the trace is sampled 0.01 apart
    ''' at the given depth, giving a bearing from the two points and a dip of minus the angle of
    ''' descent. A vertical drop of 0.01 with no horizontal move gives atan2(0.01,0) = 90, so the
    ''' dip is -90. Any exception, including a Nothing point from GetDownHolePoint3D, makes it
    ''' return Nothing.
    ''' </summary>
    Public Function GetDesurveyTraceDip(ByVal Intrace As BoreholeTrace, ByVal DownholeDepth As Double) As DipDir
        Dim Out As New DipDir
        Try
            If UBound(Intrace.Surveys) = 1 Then

                Out.Dip = Intrace.Surveys(1).Dip

                Out.Dipdir = Intrace.Surveys(1).Azimuth

            Else
                Dim Point1 As Point3D = GetDownHolePoint3D(Intrace, DownholeDepth)
                ' Near EOH the second sample is clamped to the same end point, so both points
                ' coincide and atan2(0,0) yields a dip of 0.
                Dim Point2 As Point3D = GetDownHolePoint3D(Intrace, DownholeDepth + 0.01)

                Out.Dipdir = BearingAB(Point1.Y, Point1.X, Point2.Y, Point2.X)
                Dim PipeLineDistance As Double = Distance2D(Point1.X, Point1.Y, Point2.X, Point2.Y)
                Out.Dip = -Degrees(Math.Atan2(Point1.Z - Point2.Z, PipeLineDistance))
            End If

            Return Out
        Catch ex As System.Exception
        End Try
    End Function

    ''' <summary>
    ''' Loads every hole that has coordinates into the shared BoreholeLayer in one ordered pass,
    ''' desurveys them all, then fills one log column per entry in IntervalTables/IntervalFields.
    ''' Those two arrays are parallel and read from index 1. Errors while loading intervals are only
    ''' printed, so the holes themselves stay loaded.
    ''' </summary>
    Public Sub ReturnBoreholeslayer(ByVal WhereClause As String, ByVal IntervalTables() As String, ByVal IntervalFields() As String)

        'Wrriten for simple Grapper option to load files only work with one interval table, need to expand to load multiple interval layers having data
        'on this table. for different bh lithology and stratigraphic interval tables

        WaitCursor()
        HelpMessage("Loading Boreholes.....")

        Dim ProjectName As String = ProjectFieldName
        Dim Connection As MyDBConnection = Nothing

        Try

            ' Clears the shared layer to just the unused slot 0 before any rows are added.
            ReDim BoreholeLayer.Boreholes(0)

            ' When a coordinate field name is blank, the options dialog is shown modally before
            ' the query is built from those names.
            If ElevationField = "" Or EastingField = "" Or NorthingField = "" Then
                frmQuickMapOptions.ShowDialog()
            End If

            Dim SurveyCount, BHCount As Long
            Dim BHlayerCount As Integer
            Dim SQL As String = ""


            ' Column order: 0 hole ID, 1 northing, 2 easting, 3 project (kept as Tag), 4
            ' elevation, 5 survey depth, 6 azimuth, 7 dip, 8 maximum depth, 9 project. Columns 3
            ' and 9 both read ProjectFieldName.
            SQL = "SELECT " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & _
            "," & fPar(BoreholeTableName) & "." & fPar(NorthingField) & _
            "," & fPar(BoreholeTableName) & "." & fPar(EastingField) & _
            "," & fPar(BoreholeTableName) & "." & fPar(ProjectName) & _
            "," & fPar(BoreholeTableName) & "." & fPar(ElevationField) & _
            "," & fPar(SurveyTableName) & "." & fPar(SurveyDepthField) & _
            ", " & fPar(SurveyTableName) & "." & fPar(SurveyAzimuthField) & _
            "," & fPar(SurveyTableName) & "." & fPar(SurveyDipField) & _
             "," & fPar(BoreholeTableName) & "." & fPar(MaxDepthFieldName) & _
             "," & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " "

            SQL = SQL & " FROM " & fPar(BoreholeTableName) & " LEFT JOIN " & fPar(SurveyTableName) & " ON " & "(" & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & " = " & fPar(SurveyTableName) & "." & fPar(BoreholeFieldName) & ")" & " AND (" & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & " = " & fPar(SurveyTableName) & "." & fPar(ProjectFieldName) & ")" & " "
            SQL = SQL & " WHERE " & fPar(BoreholeTableName) & "." & fPar(NorthingField) & " IS NOT NULL AND " & fPar(BoreholeTableName) & "." & fPar(EastingField) & " IS NOT NULL AND " & fPar(BoreholeTableName) & "." & fPar(ElevationField) & " IS NOT NULL"
            ' Rows of one hole must be adjacent and in survey-depth order, because a new hole
            ' starts whenever the project or hole ID changes.
            SQL = SQL & " ORDER BY " & fPar(BoreholeTableName) & "." & fPar(ProjectFieldName) & ", " & fPar(BoreholeTableName) & "." & fPar(BoreholeFieldName) & ", " & fPar(SurveyTableName) & "." & fPar(SurveyDepthField) & ";"

            Debug.Print(SQL)

            Dim CurrentBHid As String = ""
            Dim NextBHid As String = ""
            Dim BorHistCount As Long
            Dim CurrentBHProject As String = ""

            Connection = New MyDBConnection
            Dim sqlCommand = Connection.Connection.CreateCommand
            sqlCommand.CommandText = SQL

            Dim Reader = sqlCommand.ExecuteReader()

            BHCount = 0
            CurrentBHid = ""
            BorHistCount = 0

            Do While Reader.Read()

                ' A new hole begins whenever the hole ID or the project differs from the previous
                ' row, which is why the query is sorted by project, then hole.
                If Reader.Item(0) <> CurrentBHid Or Reader.Item(9).ToString <> CurrentBHProject Then
                    BHCount = BHCount + 1
                    ReDim Preserve BoreholeLayer.Boreholes(BHCount)
                    BoreholeLayer.Boreholes(BHCount) = New BoreholeTrace

                    BoreholeLayer.Boreholes(BHCount).HoleID = Reader.Item(0).ToString
                    BoreholeLayer.Boreholes(BHCount).y = Val(Reader.Item(1))
                    BoreholeLayer.Boreholes(BHCount).x = Val(Reader.Item(2))
                    BoreholeLayer.Boreholes(BHCount).Tag = Reader.Item(3).ToString
                    BoreholeLayer.Boreholes(BHCount).z = Val(Reader.Item(4))
                    ' A null maximum depth leaves EOH at 0.01, so the trace still has a short,
                    ' non-zero length.
                    BoreholeLayer.Boreholes(BHCount).EOH = 0.01
                    If Not (IsDBNull(Reader.Item(8)) Or Reader.Item(8) Is Nothing) Then
                        BoreholeLayer.Boreholes(BHCount).EOH = Val(Reader.Item(8))
                    End If
                    BoreholeLayer.Boreholes(BHCount).Colour = Color.Black
                    BoreholeLayer.Boreholes(BHCount).Project = Reader.Item(9)

                    CurrentBHid = Reader.Item(0)
                    CurrentBHProject = Reader.Item(9).ToString
                    BorHistCount = 0
                End If
                ' Every row adds one survey entry to the current hole. Null survey columns stay at
                ' -1, so a hole with no surveys ends up with a single entry whose Depth is -1.
                ' DesurveyBoreholes treats that entry as vertical.
                If Reader.Item(0) = CurrentBHid Then
                    BorHistCount = BorHistCount + 1
                    ReDim Preserve BoreholeLayer.Boreholes(BHCount).Surveys(BorHistCount)
                    BoreholeLayer.Boreholes(BHCount).Surveys(BorHistCount) = New DownHoleSurvey
                    BoreholeLayer.Boreholes(BHCount).Surveys(BorHistCount).Depth = -1
                    BoreholeLayer.Boreholes(BHCount).Surveys(BorHistCount).Dip = -1
                    BoreholeLayer.Boreholes(BHCount).Surveys(BorHistCount).Azimuth = -1
                    If Not (IsDBNull(Reader.Item(5)) Or Reader.Item(5) Is Nothing) Then
                        BoreholeLayer.Boreholes(BHCount).Surveys(BorHistCount).Depth = Val(Reader.Item(5))
                    End If
                    If Not (IsDBNull(Reader.Item(6)) Or Reader.Item(6) Is Nothing) Then
                        BoreholeLayer.Boreholes(BHCount).Surveys(BorHistCount).Azimuth = Val(Reader.Item(6))
                    End If
                    If Not (IsDBNull(Reader.Item(7)) Or Reader.Item(7) Is Nothing) Then
                        BoreholeLayer.Boreholes(BHCount).Surveys(BorHistCount).Dip = Val(Reader.Item(7))
                    End If
                End If
            Loop

            Reader.Close()
            sqlCommand.dispose()

            'As we are lazy lets get strat data while we have this bh stuff in memeory
            DesurveyBoreholes()

            Dim k As Integer

            Try
                For BHlayerCount = 1 To UBound(BoreholeLayer.Boreholes)
                    ' Each hole gets an empty Column per interval table, tagged with its table and
                    ' field. Holes that have interval rows have theirs replaced below.
                    ReDim BoreholeLayer.Boreholes(BHlayerCount).LogColumns(UBound(IntervalTables))

                    For k = 1 To UBound(IntervalTables)
                        BoreholeLayer.Boreholes(BHlayerCount).LogColumns(k) = New Column
                        BoreholeLayer.Boreholes(BHlayerCount).LogColumns(k).Table = IntervalTables(k)
                        BoreholeLayer.Boreholes(BHlayerCount).LogColumns(k).Field = IntervalFields(k)
                    Next
                Next

                For k = 1 To UBound(IntervalTables)
                    Dim IntervalString As New Column
                    IntervalString.ClearIntervals()

                    If IntervalFields(k) <> "" And IntervalTables(k) <> "" Then

                        ' Rows come ordered by project, hole and from-depth so each hole's
                        ' intervals arrive together and in depth order for NewIntervalAtEOH.
                        SQL = "SELECT " & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & "," & fPar(DepthToFieldName) & "," & fPar(IntervalFields(k)) & " FROM " & fPar(IntervalTables(k)) & ""
                        SQL = SQL & " WHERE " & fPar(IntervalFields(k)) & "  IS NOT NULL  AND " & fPar(DepthFromFieldName) & " IS NOT NULL AND " & fPar(DepthToFieldName) & " IS NOT NULL "
                        SQL = SQL & " ORDER BY " & fPar(ProjectFieldName) & "," & fPar(BoreholeFieldName) & "," & fPar(DepthFromFieldName) & ";"

                        Debug.Print(SQL)

                        Dim iHole As String = ""
                        Dim iProject As String = ""
                        Dim IntervalCount As Long = 0
                        Dim CurrentBHCount As Long = 0

                        Dim sqlCommand2 = Connection.Connection.CreateCommand
                        sqlCommand2.CommandText = SQL
                        Dim Reader2 = sqlCommand2.ExecuteReader()

                        If Reader2.HasRows = False Then
                            Reader2.Close()
                            Continue For
                        End If

                        ' The first row is read outside the loop to seed the current project and
                        ' hole keys and the first interval.
                        Reader2.Read()

                        iProject = Reader2.Item(0)
                        iHole = Reader2.Item(1)

                        IntervalString.NewIntervalAtEOH(Reader2.Item(2), Reader2.Item(3), Reader2.Item(4), "")

                        Do While Reader2.Read()

                            ' A key change flushes the intervals gathered so far to the matching
                            ' hole. FindBHIndexInBHLayer returns 0 for holes not loaded above,
                            ' such as ones without coordinates, and their intervals are dropped.
                            If Reader2.Item(0) <> iProject Or Reader2.Item(1) <> iHole Then

                                CurrentBHCount = FindBHIndexInBHLayer(iProject, iHole)

                                If CurrentBHCount > 0 Then
                                    IntervalString.OptimiseIntervalsField1()
                                    BoreholeLayer.Boreholes(CurrentBHCount).LogColumns(k) = IntervalString
                                End If

                                ' The next hole's intervals go into a new Column rather than the
                                ' one just handed to the previous hole.
                                IntervalString = Nothing
                                IntervalString = New Column
                                IntervalString.ClearIntervals()

                                iProject = CStr(Reader2.Item(0))
                                iHole = CStr(Reader2.Item(1))
                            End If

                            IntervalString.NewIntervalAtEOH(Reader2.Item(2), _
                                                            Reader2.Item(3), _
                                                            CStr(Reader2.Item(4)), "")
                        Loop

                        ' The last group never sees a key change inside the loop, so it is flushed
                        ' here.
                        CurrentBHCount = FindBHIndexInBHLayer(iProject, iHole)
                        If CurrentBHCount > 0 Then
                            IntervalString.OptimiseIntervalsField1()
                            BoreholeLayer.Boreholes(CurrentBHCount).LogColumns(k) = IntervalString
                        End If

                        Reader2.Close()
                        sqlCommand2.dispose()

                    End If
                Next
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try

            sqlCommand.dispose()
            Connection.Dispose()

            'End Stratigraphic interval bit
            ArrowCursor()

            HelpMessage("Done")
        Catch ex As System.Exception
            ErrorHandling.FormatError(ex, "", False, 0)
            If Connection IsNot Nothing Then Connection.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Linear search of the shared layer for a hole matching both project and hole ID. It returns 0
    ''' when nothing matches or the search throws; slot 0 never holds a hole, so 0 can't be mistaken
    ''' for a match.
    ''' </summary>
    Public Function FindBHIndexInBHLayer(ByVal Projectname As String, BHName As String) As Integer
        Try
            Dim i As Integer
            For i = 1 To UBound(BoreholeLayer.Boreholes)
                If BoreholeLayer.Boreholes(i).Project = Projectname And BoreholeLayer.Boreholes(i).HoleID = BHName Then
                    Return i
                End If
            Next i

            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Builds DHPoints for every hole in the shared layer using midpoint segments. Each hole has
    ''' its own Try, so an error on one hole is printed and the rest are still processed.
    ''' </summary>
    Public Sub DesurveyBoreholes()
        Dim i, ii As Long
        For i = 1 To UBound(BoreholeLayer.Boreholes)

            Debug.Print("Desurveying Borehole : " & BoreholeLayer.Boreholes(i).HoleID)
            Try

                ' With one survey the trace is a straight line from the collar to EOH. A negative
                ' depth is the -1 no-survey marker from ReturnBoreholeslayer; it is replaced by a
                ' vertical survey (dip -90, azimuth 0) at depth 0 before projecting.
                If UBound(BoreholeLayer.Boreholes(i).Surveys) = 1 Then
                    'This hole has no surveys, is it vertical...
                    'We will assume it is until or if we hear otherwise
                    If BoreholeLayer.Boreholes(i).Surveys(1).Depth < 0 Then
                        'No 0 survey 
                        'We will assume it is a vertical hole
                        'But add the zero survey
                        BoreholeLayer.Boreholes(i).Surveys(1).Depth = 0
                        BoreholeLayer.Boreholes(i).Surveys(1).Dip = -90
                        BoreholeLayer.Boreholes(i).Surveys(1).Azimuth = 0
                        HelpMessage("Warning : No downhole surveys on borehole : " & BoreholeLayer.Boreholes(i).HoleID & " - Assumed vertical.")
                    End If
                    ReDim BoreholeLayer.Boreholes(i).DHPoints(2)
                    BoreholeLayer.Boreholes(i).DHPoints(1) = New DownHolePoints
                    BoreholeLayer.Boreholes(i).DHPoints(1).depth = 0
                    BoreholeLayer.Boreholes(i).DHPoints(1).y = BoreholeLayer.Boreholes(i).y
                    BoreholeLayer.Boreholes(i).DHPoints(1).x = BoreholeLayer.Boreholes(i).x
                    BoreholeLayer.Boreholes(i).DHPoints(1).z = BoreholeLayer.Boreholes(i).z

                    'Add the end of hole
                    BoreholeLayer.Boreholes(i).DHPoints(2) = New DownHolePoints
                    BoreholeLayer.Boreholes(i).DHPoints(2).depth = BoreholeLayer.Boreholes(i).EOH
                    BoreholeLayer.Boreholes(i).DHPoints(2).y = BoreholeLayer.Boreholes(i).y + YShift(BoreholeLayer.Boreholes(i).Surveys(1).Azimuth, BoreholeLayer.Boreholes(i).Surveys(1).Dip, BoreholeLayer.Boreholes(i).EOH)
                    BoreholeLayer.Boreholes(i).DHPoints(2).x = BoreholeLayer.Boreholes(i).x + xShift(BoreholeLayer.Boreholes(i).Surveys(1).Azimuth, BoreholeLayer.Boreholes(i).Surveys(1).Dip, BoreholeLayer.Boreholes(i).EOH)
                    BoreholeLayer.Boreholes(i).DHPoints(2).z = BoreholeLayer.Boreholes(i).z + zShift(BoreholeLayer.Boreholes(i).Surveys(1).Azimuth, BoreholeLayer.Boreholes(i).Surveys(1).Dip, BoreholeLayer.Boreholes(i).EOH)

                ElseIf UBound(BoreholeLayer.Boreholes(i).Surveys) > 1 Then
                    Dim UBoundBH As Long = UBound(BoreholeLayer.Boreholes(i).Surveys)

                    ' When the first survey is below the collar, every survey moves up one slot
                    ' and the first is duplicated at depth 0, so the collar segment uses the
                    ' shallowest reading. For example, surveys at 30 and 80 become 0, 30 and 80,
                    ' with the first two sharing a dip and azimuth.
                    If BoreholeLayer.Boreholes(i).Surveys(1).Depth > 0 Then
                        ReDim Preserve BoreholeLayer.Boreholes(i).Surveys(UBoundBH + 1)

                        Dim nb As Long
                        ' Copying from the bottom up moves each entry before the slot it sits in
                        ' is overwritten. Each copy is a new object, so resetting Surveys(1).Depth
                        ' below leaves the shifted entry at its original depth.
                        For nb = UBoundBH To 1 Step -1
                            Dim DHServy_ As New DownHoleSurvey

                            DHServy_.Depth = BoreholeLayer.Boreholes(i).Surveys(nb).Depth
                            DHServy_.Dip = BoreholeLayer.Boreholes(i).Surveys(nb).Dip
                            DHServy_.Azimuth = BoreholeLayer.Boreholes(i).Surveys(nb).Azimuth

                            BoreholeLayer.Boreholes(i).Surveys(nb + 1) = DHServy_
                        Next
                        BoreholeLayer.Boreholes(i).Surveys(1).Depth = 0
                        UBoundBH = UBoundBH + 1
                    End If

                    ReDim BoreholeLayer.Boreholes(i).DHPoints(UBoundBH + 1)

                    For ii = 1 To UBoundBH + 1
                        BoreholeLayer.Boreholes(i).DHPoints(ii) = New DownHolePoints
                    Next

                    BoreholeLayer.Boreholes(i).DHPoints(1).depth = 0
                    BoreholeLayer.Boreholes(i).DHPoints(1).y = BoreholeLayer.Boreholes(i).y
                    Dim lY As Double = BoreholeLayer.Boreholes(i).y
                    BoreholeLayer.Boreholes(i).DHPoints(1).x = BoreholeLayer.Boreholes(i).x
                    Dim lX As Double = BoreholeLayer.Boreholes(i).x
                    BoreholeLayer.Boreholes(i).DHPoints(1).z = BoreholeLayer.Boreholes(i).z
                    Dim lZ As Double = BoreholeLayer.Boreholes(i).z
                    Dim PDepthCount As Double = 0
                    ' Same midpoint scheme as DesurveyTrace. With surveys at 0, 30 and 80 and EOH
                    ' 120, the breaks fall at 15 and 55, and the three surveys cover 0-15, 15-55
                    ' and 55-120.
                    For ii = 1 To UBoundBH - 1
                        Dim thisDepth As Double = BoreholeLayer.Boreholes(i).Surveys(ii).Depth
                        Dim downholeDepth As Double = (BoreholeLayer.Boreholes(i).Surveys(ii + 1).Depth + BoreholeLayer.Boreholes(i).Surveys(ii).Depth) / 2

                        Dim thisSegLength As Double = downholeDepth - PDepthCount

                        PDepthCount = downholeDepth
                        BoreholeLayer.Boreholes(i).DHPoints(ii + 1).y = lY + YShift(BoreholeLayer.Boreholes(i).Surveys(ii).Azimuth, BoreholeLayer.Boreholes(i).Surveys(ii).Dip, thisSegLength)
                        BoreholeLayer.Boreholes(i).DHPoints(ii + 1).x = lX + xShift(BoreholeLayer.Boreholes(i).Surveys(ii).Azimuth, BoreholeLayer.Boreholes(i).Surveys(ii).Dip, thisSegLength)
                        BoreholeLayer.Boreholes(i).DHPoints(ii + 1).z = lZ + zShift(BoreholeLayer.Boreholes(i).Surveys(ii).Azimuth, BoreholeLayer.Boreholes(i).Surveys(ii).Dip, thisSegLength)
                        BoreholeLayer.Boreholes(i).DHPoints(ii + 1).depth = downholeDepth
                        lY = BoreholeLayer.Boreholes(i).DHPoints(ii + 1).y
                        lX = BoreholeLayer.Boreholes(i).DHPoints(ii + 1).x
                        lZ = BoreholeLayer.Boreholes(i).DHPoints(ii + 1).z
                    Next
                    If BoreholeLayer.Boreholes(i).EOH < PDepthCount Then
                        HelpMessage("Error : Surveys beyond end of borehole in hole " & BoreholeLayer.Boreholes(i).HoleID)
                    End If
                    ' After the loop ii equals UBoundBH, so the last survey runs from the last
                    ' midpoint to EOH and fills the final point. If EOH lies above that midpoint,
                    ' the length is negative and the point is projected back up the hole.
                    Dim SegLength As Double = BoreholeLayer.Boreholes(i).EOH - PDepthCount

                    BoreholeLayer.Boreholes(i).DHPoints(ii + 1).depth = BoreholeLayer.Boreholes(i).EOH
                    BoreholeLayer.Boreholes(i).DHPoints(ii + 1).y = lY + YShift(BoreholeLayer.Boreholes(i).Surveys(ii).Azimuth, BoreholeLayer.Boreholes(i).Surveys(ii).Dip, SegLength)
                    BoreholeLayer.Boreholes(i).DHPoints(ii + 1).x = lX + xShift(BoreholeLayer.Boreholes(i).Surveys(ii).Azimuth, BoreholeLayer.Boreholes(i).Surveys(ii).Dip, SegLength)
                    BoreholeLayer.Boreholes(i).DHPoints(ii + 1).z = lZ + zShift(BoreholeLayer.Boreholes(i).Surveys(ii).Azimuth, BoreholeLayer.Boreholes(i).Surveys(ii).Dip, SegLength)
                End If
            Catch ex As System.Exception
                Debug.Print("Error Desurveying Boreholes : " & ex.Message)

            End Try
        Next i

    End Sub
    ''' <summary>
    ''' Clamps the depth to the range 0 to EOH, returns the collar at 0 and the last trace point at
    ''' EOH, and otherwise interpolates linearly inside the first segment whose depth range holds
    ''' the value. For points at depths 0 and 100 with z 500 and 420, depth 25 gives z = 500 +
    ''' (420-500)/100*25 = 480. If no segment matches, the new MapPoint is returned unchanged.
    ''' </summary>
    Public Function GetDownHolePoint(ByRef BHTrace As BoreholeTrace, ByVal DHDepth As Double) As MapPoint
        ' This function returns an x,y,z coordinate on a curved borehole trace corresponding to a given downhole depth passed to it 

        GetDownHolePoint = Nothing

        Dim RepInd As Long
        Dim DHPoint As New MapPoint

        Try

            GetDownHolePoint = Nothing

            If DHDepth < 0 Then
                DHDepth = 0
            End If

            If DHDepth > BHTrace.EOH Then
                DHDepth = BHTrace.EOH
            End If

            If DHDepth = 0 Then
                DHPoint.x = BHTrace.x
                DHPoint.y = BHTrace.y
                DHPoint.z = BHTrace.z
            ElseIf DHDepth >= BHTrace.EOH Then
                DHPoint.x = BHTrace.DHPoints(UBound(BHTrace.DHPoints)).x
                DHPoint.y = BHTrace.DHPoints(UBound(BHTrace.DHPoints)).y
                DHPoint.z = BHTrace.DHPoints(UBound(BHTrace.DHPoints)).z
            Else
                For RepInd = 1 To UBound(BHTrace.DHPoints)
                    ' An exact match on a stored depth returns that point without interpolating.
                    If DHDepth = BHTrace.DHPoints(RepInd).depth Then
                        DHPoint.x = BHTrace.DHPoints(RepInd).x
                        DHPoint.y = BHTrace.DHPoints(RepInd).y
                        DHPoint.z = BHTrace.DHPoints(RepInd).z
                        Exit For
                    End If
                    If RepInd < UBound(BHTrace.DHPoints) Then
                        If IsBetween(BHTrace.DHPoints(RepInd).depth, BHTrace.DHPoints(RepInd + 1).depth, DHDepth) Then
                            DHPoint.x = BHTrace.DHPoints(RepInd).x + _
                            (BHTrace.DHPoints(RepInd + 1).x - BHTrace.DHPoints(RepInd).x) / (BHTrace.DHPoints(RepInd + 1).depth - BHTrace.DHPoints(RepInd).depth) * (DHDepth - BHTrace.DHPoints(RepInd).depth)
                            DHPoint.y = BHTrace.DHPoints(RepInd).y + _
                            (BHTrace.DHPoints(RepInd + 1).y - BHTrace.DHPoints(RepInd).y) / (BHTrace.DHPoints(RepInd + 1).depth - BHTrace.DHPoints(RepInd).depth) * (DHDepth - BHTrace.DHPoints(RepInd).depth)
                            DHPoint.z = BHTrace.DHPoints(RepInd).z + _
                            (BHTrace.DHPoints(RepInd + 1).z - BHTrace.DHPoints(RepInd).z) / (BHTrace.DHPoints(RepInd + 1).depth - BHTrace.DHPoints(RepInd).depth) * (DHDepth - BHTrace.DHPoints(RepInd).depth)
                            Exit For
                        End If
                    End If
                Next
            End If
            GetDownHolePoint = DHPoint

        Catch ex As System.Exception
            Debug.Print(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' The inverse of GetDownHolePoint for elevation: it finds the first segment whose z range
    ''' holds the elevation and interpolates depth. For z 500 to 420 over depths 0 to 100, elevation
    ''' 480 gives DepZ = 100/80 = 1.25 and a depth of 1.25*20 = 25. The first segment that matches
    ''' wins, and 0 is returned when none does.
    ''' </summary>
    Public Function GetDownHoleDepthFromElev(ByRef BHTrace As BoreholeTrace, ByVal Elevation As Double) As Double
        Try

            Dim RepInd As Long
            GetDownHoleDepthFromElev = 0

            For RepInd = 1 To UBound(BHTrace.DHPoints) - 1
                If Elevation = BHTrace.DHPoints(RepInd).z Then
                    GetDownHoleDepthFromElev = BHTrace.DHPoints(RepInd).depth
                    Exit For
                End If
                If IsBetween(BHTrace.DHPoints(RepInd).z, BHTrace.DHPoints(RepInd + 1).z, Elevation) Then

                    Dim ZDiff As Double = BHTrace.DHPoints(RepInd).z - BHTrace.DHPoints(RepInd + 1).z
                    Dim TDepthDiff As Double = BHTrace.DHPoints(RepInd + 1).depth - BHTrace.DHPoints(RepInd).depth
                    Dim DepZ As Double = TDepthDiff / ZDiff
                    Dim dz As Double = DepZ * (BHTrace.DHPoints(RepInd).z - Elevation)
                    GetDownHoleDepthFromElev = BHTrace.DHPoints(RepInd).depth + dz
                    Debug.Print("GetDownHoleDepthFromElev " & GetDownHoleDepthFromElev)
                    Exit For
                End If
            Next

        Catch ex As System.Exception
            Debug.Print(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Returns the survey orientation in effect at a depth as a step, with no interpolation: the
    ''' survey at or above that depth. This follows the raw survey depths, not the midpoint breaks
    ''' the traces use. No surveys gives vertical (dip -90, azimuth 0), and a depth at or past EOH
    ''' gives the last survey.
    ''' </summary>
    Public Function GetTraceDipDir(ByRef BHTrace As BoreholeTrace, ByVal DHDepth As Double) As DownHoleSurvey
        Try
            Dim RepInd As Long

            Dim Out As New DownHoleSurvey

            If UBound(BHTrace.Surveys) = 0 Then
                Out.Depth = 0
                Out.Dip = -90
                Out.Azimuth = 0
            ElseIf UBound(BHTrace.Surveys) = 1 Then
                Out.Depth = DHDepth
                Out.Dip = BHTrace.Surveys(1).Dip
                Out.Azimuth = BHTrace.Surveys(1).Azimuth
            ElseIf DHDepth >= BHTrace.EOH Then
                Out.Depth = DHDepth
                Out.Dip = BHTrace.Surveys(UBound(BHTrace.Surveys)).Dip
                Out.Azimuth = BHTrace.Surveys(UBound(BHTrace.Surveys)).Azimuth

            Else
                ' The loop checks up to the second-last survey, so a depth between the last survey
                ' and EOH matches nothing and leaves the new DownHoleSurvey's values as they are.
                For RepInd = 1 To UBound(BHTrace.Surveys) - 1
                    If DHDepth = BHTrace.Surveys(RepInd).Depth Then
                        Out.Depth = DHDepth
                        Out.Dip = BHTrace.Surveys(RepInd).Dip
                        Out.Azimuth = BHTrace.Surveys(RepInd).Azimuth
                        Exit For
                    End If
                    If IsBetween(BHTrace.Surveys(RepInd).Depth, BHTrace.Surveys(RepInd + 1).Depth, DHDepth) Then
                        Out.Depth = DHDepth
                        Out.Dip = BHTrace.Surveys(RepInd).Dip
                        Out.Azimuth = BHTrace.Surveys(RepInd).Azimuth
                        Exit For
                    End If
                Next
            End If
            GetTraceDipDir = Out
            Exit Function

        Catch ex As System.Exception
            Debug.Print(ex.Message)
        End Try


    End Function
    ''' <summary>
    ''' Same clamping and linear interpolation as GetDownHolePoint but returns an Eyeshot Point3D;
    ''' the two should be changed together.
    ''' </summary>
    Public Function GetDownHolePoint3D(ByRef BHTrace As BoreholeTrace, ByVal DHDepth As Double) As Point3D
        ' This function returns an x,y,z coordinate on a curved borehole trace corresponding to a given downhole depth passed to it 

        GetDownHolePoint3D = Nothing

        Dim RepInd As Long
        Dim DHPoint As New Point3D

        Try

            GetDownHolePoint3D = Nothing

            If DHDepth < 0 Then
                DHDepth = 0
            End If

            If DHDepth > BHTrace.EOH Then
                DHDepth = BHTrace.EOH
            End If

            If DHDepth = 0 Then
                DHPoint.X = BHTrace.x
                DHPoint.Y = BHTrace.y
                DHPoint.Z = BHTrace.z
            ElseIf DHDepth >= BHTrace.EOH Then
                DHPoint.X = BHTrace.DHPoints(UBound(BHTrace.DHPoints)).x
                DHPoint.Y = BHTrace.DHPoints(UBound(BHTrace.DHPoints)).y
                DHPoint.Z = BHTrace.DHPoints(UBound(BHTrace.DHPoints)).z
            Else
                For RepInd = 1 To UBound(BHTrace.DHPoints)
                    If DHDepth = BHTrace.DHPoints(RepInd).depth Then
                        DHPoint.X = BHTrace.DHPoints(RepInd).x
                        DHPoint.Y = BHTrace.DHPoints(RepInd).y
                        DHPoint.Z = BHTrace.DHPoints(RepInd).z
                        Exit For
                    End If
                    If RepInd < UBound(BHTrace.DHPoints) Then
                        If IsBetween(BHTrace.DHPoints(RepInd).depth, BHTrace.DHPoints(RepInd + 1).depth, DHDepth) Then
                            DHPoint.X = BHTrace.DHPoints(RepInd).x + _
                            (BHTrace.DHPoints(RepInd + 1).x - BHTrace.DHPoints(RepInd).x) / (BHTrace.DHPoints(RepInd + 1).depth - BHTrace.DHPoints(RepInd).depth) * (DHDepth - BHTrace.DHPoints(RepInd).depth)
                            DHPoint.Y = BHTrace.DHPoints(RepInd).y + _
                            (BHTrace.DHPoints(RepInd + 1).y - BHTrace.DHPoints(RepInd).y) / (BHTrace.DHPoints(RepInd + 1).depth - BHTrace.DHPoints(RepInd).depth) * (DHDepth - BHTrace.DHPoints(RepInd).depth)
                            DHPoint.Z = BHTrace.DHPoints(RepInd).z + _
                            (BHTrace.DHPoints(RepInd + 1).z - BHTrace.DHPoints(RepInd).z) / (BHTrace.DHPoints(RepInd + 1).depth - BHTrace.DHPoints(RepInd).depth) * (DHDepth - BHTrace.DHPoints(RepInd).depth)
                            Exit For
                        End If
                    End If
                Next
            End If
            GetDownHolePoint3D = DHPoint

        Catch ex As System.Exception
            Debug.Print(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns a point beside the trace at DHDepth. It builds a 0.01-long line along the trace from
    ''' that depth, offsets it by Offset with the view plane's Equation as the reference direction,
    ''' and takes the offset line's start. Errors are reported through FormatError and the function
    ''' returns Nothing.
    ''' </summary>
    Public Function GetOffsetFromBH(ByVal BHTrace As BoreholeTrace, ByVal ViewPlane As devDept.Geometry.Plane, ByVal DHDepth As Double, ByVal Offset As Double) As Point3D
        Try

            Dim StPt As New Point3D
            StPt = GetDownHolePoint3D(BHTrace, DHDepth)
            Dim EndPt As New Point3D
            Dim MaxDepth As Boolean
            Dim Depth As Double = DHDepth + 0.01
            ' Past EOH the end point is pulled back to just above EOH, so for a DHDepth at EOH the
            ' line points back up the hole. Offset's sign is flipped whenever this clamp happens,
            ' keeping the point on the same side of the trace.
            If Depth > BHTrace.EOH Then
                Depth = BHTrace.EOH - 0.001
                MaxDepth = True
            End If
            EndPt = GetDownHolePoint3D(BHTrace, Depth)
            Dim LineDir As New Vector3D(StPt, EndPt)
            Dim OffsetDir As devDept.Geometry.Vector3D = New devDept.Geometry.Vector3D()
            OffsetDir = ViewPlane.Equation
            Dim Line1 As New devDept.Eyeshot.Entities.Line(StPt, EndPt)
            Dim Line2 As devDept.Eyeshot.Entities.Line
            If MaxDepth Then
                Offset = -Offset
            End If
            Line2 = Line1.Offset(Offset, OffsetDir)
            Dim Out As New Point3D With {.X = Line2.StartPoint.X, .Y = Line2.StartPoint.Y, .Z = Line2.StartPoint.Z}
            GetOffsetFromBH = Out

        Catch ex As Exception
            ErrorHandling.FormatError(ex, " While Getting Offset From Trace", True, 0)

        End Try
    End Function

End Module
