''' <summary>
''' Shared geometry helpers for map, survey and drillhole work: point, segment, plane and polyline
''' containers, trigonometry in degrees, distances, bearings, projection onto a plane, cubic
''' interpolation and image scaling. The functions keep no shared state. IsPointInPolygon counts
''' crossings with DoSegmentsCross2D and decides inside or outside through IsOdd, which relies on
''' IsEven. AngleBetween2Lines turns each bearing and dip into a unit offset with xShift, YShift and
''' zShift, then compares the two directions with VectorBetween2Points, DotProduct and ModVector.
''' Many of the functions catch exceptions and return 0 or Nothing instead of raising them.
''' </summary>
Module MathFunctions
    ''' <summary>
    ''' P1 and P2 start as Nothing, so both must be assigned before Midpoint or Length is called.
    ''' </summary>
    Public Class VGBSegment
        Public P1 As MathFunctions.VGBPoint3D
        Public P2 As MathFunctions.VGBPoint3D
        ''' <summary>
        ''' Averages each coordinate into a new point, e.g. (0,0,0) and (2,4,6) give (1,2,3).
        ''' </summary>
        Public Function Midpoint() As VGBPoint3D
            Dim MidP As New VGBPoint3D(0, 0, 0)
            MidP.x = (P1.x + P2.x) / 2
            MidP.y = (P1.y + P2.y) / 2
            MidP.z = (P1.z + P2.z) / 2
            Return MidP
        End Function
        Public Function Length() As Double
            Length = MathFunctions.VGBDistance3D(P1, P2)
        End Function
    End Class
    ''' <summary>
    ''' This is a class, so assigning or passing a point shares the same instance.
    ''' </summary>
    Public Class VGBPoint3D
        Public x, y, z As Double
        Public Sub New(ByVal NewX As Double, ByVal NewY As Double, ByVal NewZ As Double)
            x = NewX
            y = NewY
            z = NewZ
        End Sub
    End Class
    ''' <summary>
    ''' The plane Ax + By + Cz + D = 0.
    ''' </summary>
    Public Class VGBPlane
        ''' <summary>
        ''' ProjectPointOntoPlane divides by A²+B²+C², so when A, B and C are all zero the projected
        ''' coordinates come out as NaN rather than raising an error.
        ''' </summary>
        Public A, B, C, D As Double
    End Class
    Public Class MapPolyLine
        Public Polyline() As MapPoint
        Public Attributes() As Object
        Public AttributeName() As Object
        Public Colour As System.Drawing.Color
        Public Lineweight As Integer
        Public LineStyle As Integer
        Public PointSize As Double
        Public PointStyle As Integer
        Public PointColour As System.Drawing.Color
    End Class
    ''' <summary>
    ''' Converts degrees to radians first, e.g. CosD(60) is 0.5; the ByRef argument is only read.
    ''' </summary>
    Public Function CosD(ByRef InDeg As Double) As Double
        Return Math.Cos(InDeg / 180 * Math.PI)
    End Function
    Public Function SinD(ByRef InDeg As Double) As Double
        Return Math.Sin(InDeg / 180 * Math.PI)
    End Function
    Public Function TanD(ByRef InDeg As Double) As Double
        Return Math.Tan(InDeg / 180 * Math.PI)
    End Function
    ''' <summary>
    ''' The Object arguments are combined with late-bound arithmetic, e.g. (0,0,0) to (3,4,12) gives
    ''' 13.
    ''' </summary>
    Public Function Distance3D(ByVal x1 As Object, ByVal y1 As Object, ByVal z1 As Object, ByVal x2 As Object, ByVal y2 As Object, ByVal z2 As Object) As Double
        Return Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2 + (z2 - z1) ^ 2)
    End Function
    Public Function Distance2D(ByVal x1 As Object, ByVal y1 As Object,
                               ByVal x2 As Object, ByVal y2 As Object) As Double
        Return Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)
    End Function
    ''' <summary>
    ''' Each half checks that one segment's endpoints lie on opposite sides of the other segment's
    ''' line: a cross-product value for each endpoint is compared with that of the line's first
    ''' point, and Xor is true when exactly one falls below. For (0,0)-(2,2) against (0,2)-(2,0),
    ''' both Xors are true and CInt(True) returns -1. Collinear segments make every comparison
    ''' false, so they return 0.
    ''' </summary>
    Public Function DoSegmentsCross2D(ByVal x1, ByVal y1, ByVal x2, ByVal y2, ByVal x3, ByVal y3, ByVal x4, ByVal y4) As Integer
        Return CInt(((((x2 - x1) * y3 - (y2 - y1) * x3) < ((x2 - x1) * y1 - (y2 - y1) * x1)) Xor (((x2 - x1) * y4 - (y2 - y1) * x4) < ((x2 - x1) * y1 - (y2 - y1) * x1))) _
        And ((((x4 - x3) * y1 - (y4 - y3) * x1) < ((x4 - x3) * y3 - (y4 - y3) * x3)) Xor (((x4 - x3) * y2 - (y4 - y3) * x2) < ((x4 - x3) * y3 - (y4 - y3) * x3))))
    End Function
    Public Function IsPointInPolygon(ByVal InPoint As MapPoint, ByVal Polygon() As MapPoint) As Boolean
        Dim I As Long
        Dim Crosses As Long
        For I = 1 To UBound(Polygon) - 1
            ' Casts a ray from the point toward (1e32, 1e32) and checks it against each edge
            ' between consecutive vertices from index 1 upward. Index 0 is skipped, so the ring
            ' must repeat its first vertex at the end to be closed. The -1 returned for a crossing
            ' equals True.
            If DoSegmentsCross2D(InPoint.x, InPoint.y, 1.0E+32, 1.0E+32, Polygon(I).x, Polygon(I).y, Polygon(I + 1).x, Polygon(I + 1).y) = True Then
                Crosses += 1
            End If
        Next I
        ' For the square (0,0),(10,0),(10,10),(0,10),(0,0) and the point (5,3), the ray crosses
        ' only the x=10 edge, near y=8, so the single crossing means the point is inside.
        If IsOdd(Crosses) Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function IsOdd(ByVal InInteger As Long) As Boolean
        If IsEven(InInteger) = False Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function IsEven(ByVal InInteger As Long) As Boolean
        ' Compares the truncated half with the exact half, e.g. 7 gives 3 against 3.5, so 7 is
        ' odd; for -3, Int(-1.5) is -2 against -1.5, so -3 is also odd.
        If Int(InInteger / 2) = (InInteger / 2) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' A vertical line returns the sentinel 1e32 instead of dividing by zero; (0,0) to (2,6) gives
    ''' 3.
    ''' </summary>
    Public Function Gradient(ByVal x1 As Object, ByVal y1 As Object, ByVal x2 As Object, ByVal y2 As Object) As Double
        If (x2 - x1) <> 0 Then
            Return CDbl((y2 - y1) / (x2 - x1))
        Else
            Return 1.0E+32
        End If
    End Function
    ''' <summary>
    ''' Computes c = y1 - m·x1, e.g. (1,5) and (3,9) give m=2 and c=3; for a vertical line the 1e32
    ''' gradient makes the result huge.
    ''' </summary>
    Public Function Intercept(ByVal x1 As Object, ByVal y1 As Object, ByVal x2 As Object, ByVal y2 As Object) As Double
        Return CDbl(y1 - Gradient(x1, y1, x2, y2) * x1)
    End Function
    ''' <summary>
    ''' Overwrites the caller's array elements in place from index 1, leaving element 0 unchanged;
    ''' if an exception is caught, the function returns Nothing.
    ''' </summary>
    Public Function ProjectLineOntoPlane(ByVal InLine() As MapPoint, ByVal plane As VGBPlane) As MapPoint()
        Try
            Dim I As Long
            For I = 1 To UBound(InLine)
                InLine(I) = ProjectPointOntoPlane(InLine(I), plane)
            Next I
            Return InLine
        Catch ex As Exception
        End Try
    End Function
    Public Function NonNegInt(ByVal InNum As Integer) As Integer
        If InNum < 0 Then
            Return 0
        ElseIf Not InNum < 0 Then
            Return InNum
        End If
    End Function
    Public Function ProjectPointOntoPlane(ByVal InPoint As MapPoint, ByVal Plane As VGBPlane) As MapPoint
        Try
            Dim x, y, z As Double
            Dim t As Double
            Dim NewX, NewY, NewZ As Double
            Dim OutPoint As MapPoint
            x = InPoint.x
            y = InPoint.y
            z = InPoint.z
            ' t moves the point along the plane normal (A,B,C) until it satisfies the plane
            ' equation. For the plane z=0 (C=1) and the point (3,4,5), t is -5, which gives
            ' (3,4,0).
            t = -((Plane.A * x + Plane.B * y + Plane.C * z + Plane.D) / (Plane.A ^ 2 + Plane.B ^ 2 + Plane.C ^ 2))
            NewX = x + Plane.A * t
            NewY = y + Plane.B * t
            NewZ = z + Plane.C * t
            OutPoint.x = NewX
            OutPoint.y = NewY
            OutPoint.z = NewZ
            Return OutPoint
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The arguments come y before x. The result is degrees clockwise from the +y axis, in the
    ''' range 0 to 360, and coincident points give 0.
    ''' </summary>
    Public Function BearingAB(ByVal ya As Object, ByVal xa As Object, ByVal yb As Object, ByVal xb As Object) As Double
        Try
            Dim dy As Double
            Dim dx As Double
            Dim bearing As Double
            dy = CDbl(yb - ya)
            dx = CDbl(xb - xa)
            If dx = 0@ And dy = 0@ Then
                BearingAB = 0@
                Exit Function
            End If
            If dx <> 0 Then
                ' Atan gives the angle from the +x axis in the range -90 to 90; the quadrant rules
                ' below turn it into a clockwise bearing. For dy=1 and dx=1 it gives 45, and for
                ' dy=-1 and dx=-1 it gives 270-45 = 225.
                bearing = deg(CDbl(Math.Atan(dy / dx)))
            Else
                ' With dx=0, due +y ends as 90-90 = 0 and due -y ends as 90-(-90) = 180.
                bearing = -90.0#
                If dy > 0 Then bearing = 90.0#
            End If
            If dy >= 0 And dx >= 0 Then bearing = 90 - bearing
            If dy < 0 And dx >= 0 Then bearing = 90 - bearing
            If dy < 0 And dx < 0 Then bearing = 270 - bearing
            If dy >= 0 And dx < 0 Then bearing = 270 - bearing
            BearingAB = bearing
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Uses asin(v) = atan(v/√(1-v²)), with ±1 handled separately to avoid dividing by zero. The
    ''' constant is π/2 rounded, and |v|&gt;1 yields NaN.
    ''' </summary>
    Public Function ASin(ByVal Value As Double) As Double
        If Math.Abs(Value) <> 1 Then
            Return Math.Atan(Value / Math.Sqrt(1 - Value * Value))
        Else
            Return 1.5707963267949 * Math.Sign(Value)
        End If
    End Function
    Public Function ACot(ByVal Value As Double) As Double
        Return Math.Atan(1 / Value)
    End Function
    ''' <summary>
    ''' Returns radians, with ±1 handled separately: 1 maps to 0 and -1 maps to π.
    ''' </summary>
    Public Function ASec(ByVal Value As Double) As Double
        If Math.Abs(Value) <> 1 Then
            Return 1.5707963267949 - Math.Atan(1 / Value / Math.Sqrt(1 - 1 / (Value * Value)))
        Else
            Return 1.5707963267949 - 1.5707963267949 * Math.Sign(Value)
        End If
    End Function
    Public Function ACsc(ByVal Value As Double) As Double
        If Math.Abs(Value) <> 1 Then
            Return Math.Atan(1 / Value / Math.Sqrt(1 - 1 / (Value * Value)))
        Else
            Return 1.5707963267949 * Math.Sign(Value)
        End If
    End Function
    Public Function deg(ByRef rad As Double) As Double
        Return rad / Math.PI * 180.0#
    End Function
    Public Function SlopeDistance(ByRef y1 As Double, ByRef x1 As Double, ByRef z1 As Double, ByRef y2 As Double, ByRef x2 As Double, ByRef z2 As Double) As Double
        Return Math.Sqrt((y2 - y1) ^ 2 + (x2 - x1) ^ 2 + (z2 - z1) ^ 2)
    End Function
    Public Function DistanceHorizontal(ByRef y1 As Double, ByRef x1 As Double, ByRef y2 As Double, ByRef x2 As Double) As Double
        Return Math.Sqrt((y2 - y1) ^ 2 + (x2 - x1) ^ 2)
    End Function
    ''' <summary>
    ''' Gives the clockwise turn from backsight to foresight, e.g. a backsight of 350 and a
    ''' foresight of 10 give 20. Equal angles leave the default of 0.
    ''' </summary>
    Public Function ClockwiseDiff(ByRef ForeSight As Double, ByRef BackSight As Double) As Double
        If BackSight < ForeSight Then ClockwiseDiff = ForeSight - BackSight
        If BackSight > ForeSight Then ClockwiseDiff = CDbl(360 - BackSight + ForeSight)
    End Function
    Public Function Radians(ByVal Degrees As Double) As Double
        Radians = CDbl(Degrees / 180.0# * Math.PI)
    End Function
    Public Function Degrees(ByVal Radians As Double) As Double
        Degrees = CDbl(Radians * 180.0# / Math.PI)
    End Function
    ''' <summary>
    ''' The horizontal reach is cos(|dip|) times the slope distance, and the y component is
    ''' cos(bearing) times that reach. With bearing 90, dip -30 and slope 10, the reach is about
    ''' 8.66 and y is about 0.
    ''' </summary>
    Public Function YShift(ByVal Bearing As Double, ByVal Dip As Double, ByVal SlopeDistance As Double) As Double
        If Dip = -90 Then
        End If
        Try
            Dim CosDip As Double
            Dim HorizontalDistance As Double
            CosDip = CosD(Math.Abs(Dip))
            HorizontalDistance = CDbl(CosDip * SlopeDistance)
            Return CDbl(CosD(Bearing) * HorizontalDistance)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Uses the same horizontal reach as YShift with sin(bearing), so bearing 90, dip -30 and slope
    ''' 10 give about 8.66.
    ''' </summary>
    Public Function xShift(ByVal Bearing As Double, ByVal Dip As Double, ByVal SlopeDistance As Double) As Double
        Try
            Dim CosDip As Double
            Dim HorizontalDistance As Double
            CosDip = CosD(Math.Abs(Dip))
            HorizontalDistance = CDbl(CosDip * SlopeDistance)
            Return CDbl(SinD(Bearing) * HorizontalDistance)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function zShift(ByVal Bearing As Double, ByVal Dip As Double, ByVal SlopeDistance As Double) As Double
        Try
            ' The dip keeps its sign here, so dip -30 over 10 gives -5 (downward).
            Return CDbl(SinD(Dip) * SlopeDistance)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' The curve passes through y1 at mu=0 and y2 at mu=1, while y0 and y3 shape it. Evenly spaced
    ''' values 0,1,2,3 at mu=0.5 give a=2, b=-3, c=2 and d=1, which evaluates to 1.5.
    ''' </summary>
    Public Function CubicInterpolate(ByVal y0 As Double,
                                     ByVal y1 As Double,
                                     ByVal y2 As Double,
                                     ByVal y3 As Double,
                                     ByVal mu As Double) As Double
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim d As Double
        Dim mu2 As Double
        mu2 = mu * mu
        a = y3 - y2 - y0 + y1
        b = y0 - y1 - a
        c = y2 - y0
        d = y1
        Return CDbl(a * mu * mu2 + b * mu2 + c * mu + d)
    End Function
    Public Function AngleBetween2Lines(ByVal Bearing1 As Double, ByVal Dip1 As Double, ByVal Bearing2 As Double, ByVal Dip2 As Double) As Double
        Try
            Dim VectorA As Vector
            Dim VectorB As Vector
            Dim DotProd As Double
            Dim modA As Double
            Dim modB As Double
            Dim ABSpacing As Double
            Dim returnFloat As Double
            ' Identical inputs return 0 directly, because rounding could otherwise push the Acos
            ' argument slightly above 1 and give NaN.
            If Bearing1 = Bearing2 And Dip1 = Dip2 Then
                Return 0
            End If
            Dim x1, x2, y1, y2, z1, z2 As Double
            x1 = 0
            y1 = 0
            z1 = 0
            x2 = xShift(Bearing1, Dip1, 1)
            y2 = YShift(Bearing1, Dip1, 1)
            z2 = zShift(Bearing1, Dip1, 1)
            VectorA = VectorBetween2Points(x1, y1, z1, x2, y2, z2)
            x1 = 0
            y1 = 0
            z1 = 0
            x2 = xShift(Bearing2, Dip2, 1)
            y2 = YShift(Bearing2, Dip2, 1)
            z2 = zShift(Bearing2, Dip2, 1)
            VectorB = VectorBetween2Points(x1, y1, z1, x2, y2, z2)
            DotProd = DotProduct(VectorA, VectorB)
            modA = ModVector(VectorA)
            modB = ModVector(VectorB)
            ' The vectors are treated as directed, so the result ranges from 0 to 180 degrees,
            ' e.g. bearing 0 against bearing 90, both at dip 0, gives 90.
            ABSpacing = Math.Acos(CDbl(DotProd / (modA * modB)))
            returnFloat = CDbl(ABSpacing / Math.PI * 180)
            Return returnFloat
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function VectorBetween2Points(ByVal x1 As Double,
                                         ByVal y1 As Double,
                                         ByVal z1 As Double,
                                         ByVal x2 As Double,
                                         ByVal y2 As Double,
                                         ByVal z2 As Double) As Vector
        Dim NewVector As Vector
        Try
            NewVector.d1 = CDbl(x2 - x1)
            NewVector.d2 = CDbl(y2 - y1)
            NewVector.d3 = CDbl(z2 - z1)
            Return NewVector
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' DotProduct and ModVector read only d1 to d3.
    ''' </summary>
    Public Structure Vector
        Dim d1 As Double
        Dim d2 As Double
        Dim d3 As Double
        Dim d4 As Double
        Dim Magnitude As Double
    End Structure
    Public Function DotProduct(ByVal V1 As Vector, ByVal v2 As Vector) As Double
        Return CDbl((V1.d1 * v2.d1) + (V1.d2 * v2.d2) + (V1.d3 * v2.d3))
    End Function
    Public Function ModVector(ByVal V As Vector) As Double
        Try
            Return CDbl(((V.d1 * V.d1) + (V.d2 * V.d2) + (V.d3 * V.d3)) ^ 0.5)
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Applies only an upper limit, e.g. (5,3) gives 3 and (-5,3) gives -5.
    ''' </summary>
    Public Function CapValue(ByVal value As Double, ByVal Cap As Double) As Double
        If value > Cap Then
            Return Cap
        Else
            Return value
        End If
    End Function
    Public Function VGBDistance3D(ByVal P1 As VGBPoint3D, ByVal P2 As VGBPoint3D) As Double
        Return CDbl(Math.Sqrt((P1.x - P2.x) ^ 2 + (P1.y - P2.y) ^ 2 + (P1.z - P2.z) ^ 2))
    End Function
    ''' <summary>
    ''' The new size is the source size times ZoomFactor rounded by CInt, e.g. 200x100 at 1.5
    ''' becomes 300x150. A factor that rounds a side to 0 makes the Bitmap constructor throw, which
    ''' returns Nothing. The source image stays with the caller.
    ''' </summary>
    Public Function fImageZoom(ByVal img As Image, ByVal ZoomFactor As Single) As Image
        Try
            fImageZoom = img
            Dim newBmp As New System.Drawing.Bitmap(img,
            CInt(img.Width * ZoomFactor), CInt(img.Height * ZoomFactor))
            Dim g As Graphics = Graphics.FromImage(newBmp)
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            g.Dispose()
            Return newBmp
        Catch ex As Exception
            Return Nothing
        Finally
        End Try
    End Function
End Module
