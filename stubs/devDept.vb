' Stand-in for devDept Eyeshot (CAD kernel): the geometry types the program uses, and the
' namespaces it imports without using a type of them.

Namespace devDept.Geometry

    Public Class Point3D
        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double

        Public Sub New()
        End Sub

        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub
    End Class

    Public Class Point2D
        Public Property X As Double
        Public Property Y As Double

        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub
    End Class

    Public Class Vector3D
        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double

        Public Sub New()
        End Sub

        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub

        ''' <summary>The vector from p1 to p2.</summary>
        Public Sub New(p1 As Point3D, p2 As Point3D)
            Me.New(p2.X - p1.X, p2.Y - p1.Y, p2.Z - p1.Z)
        End Sub

        Public ReadOnly Property Length As Double
            Get
                Return Math.Sqrt(X * X + Y * Y + Z * Z)
            End Get
        End Property

        Public ReadOnly Property IsUnit As Boolean
            Get
                Return Math.Abs(Length - 1) < 0.000000001
            End Get
        End Property

        Public Sub Normalize()
            Dim l As Double = Length
            If l > 0 Then
                X /= l
                Y /= l
                Z /= l
            End If
        End Sub

        Public Shared Function Cross(a As Vector3D, b As Vector3D) As Vector3D
            Return New Vector3D(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X)
        End Function

        Public Sub TransformBy(t As Transformation)
            Dim nx As Double = t.M(0, 0) * X + t.M(0, 1) * Y + t.M(0, 2) * Z
            Dim ny As Double = t.M(1, 0) * X + t.M(1, 1) * Y + t.M(1, 2) * Z
            Dim nz As Double = t.M(2, 0) * X + t.M(2, 1) * Y + t.M(2, 2) * Z
            X = nx
            Y = ny
            Z = nz
        End Sub
    End Class

    ''' <summary>A 3x3 linear transformation, identity when new.</summary>
    Public Class Transformation
        ''' <summary>
        ''' Only a 3x3 linear part is kept here, so this stub's Transformation carries no
        ''' translation, unlike Eyeshot's Transformation, which is a 4x4 matrix.
        ''' </summary>
        Friend M(2, 2) As Double

        Public Sub New()
            M(0, 0) = 1
            M(1, 1) = 1
            M(2, 2) = 1
        End Sub

        ''' <summary>Makes this a right-handed rotation by angle (radians) about axis.</summary>
        Public Sub Rotation(angle As Double, axis As Vector3D)
            Dim a As New Vector3D(axis.X, axis.Y, axis.Z)
            a.Normalize()
            Dim c As Double = Math.Cos(angle), s As Double = Math.Sin(angle), t As Double = 1 - c
            M(0, 0) = t * a.X * a.X + c
            M(0, 1) = t * a.X * a.Y - s * a.Z
            M(0, 2) = t * a.X * a.Z + s * a.Y
            M(1, 0) = t * a.X * a.Y + s * a.Z
            M(1, 1) = t * a.Y * a.Y + c
            M(1, 2) = t * a.Y * a.Z - s * a.X
            M(2, 0) = t * a.X * a.Z - s * a.Y
            M(2, 1) = t * a.Y * a.Z + s * a.X
            M(2, 2) = t * a.Z * a.Z + c
        End Sub
    End Class

    Public Class Plane
        Public Property Origin As Point3D
        Private ReadOnly Normal As Vector3D

        Public Sub New(origin As Point3D, normal As Vector3D)
            Me.Origin = origin
            Me.Normal = New Vector3D(normal.X, normal.Y, normal.Z)
            Me.Normal.Normalize()
        End Sub

        ''' <summary>The unit normal (A, B, C) of the plane's equation Ax + By + Cz + D = 0.</summary>
        Public ReadOnly Property Equation As Vector3D
            Get
                Return New Vector3D(Normal.X, Normal.Y, Normal.Z)
            End Get
        End Property
    End Class

    Public Class IndexTriangle
        Public Property V1 As Integer
        Public Property V2 As Integer
        Public Property V3 As Integer

        Public Sub New(v1 As Integer, v2 As Integer, v3 As Integer)
            Me.V1 = v1
            Me.V2 = v2
            Me.V3 = v3
        End Sub
    End Class

End Namespace

Namespace devDept.Eyeshot.Entities

    Public Class Line
        Public Property StartPoint As devDept.Geometry.Point3D
        Public Property EndPoint As devDept.Geometry.Point3D

        Public Sub New(startPoint As devDept.Geometry.Point3D, endPoint As devDept.Geometry.Point3D)
            Me.StartPoint = startPoint
            Me.EndPoint = endPoint
        End Sub

        ''' <summary>
        ''' The line moved sideways by distance, within the plane whose normal is planeNormal:
        ''' along the line's direction crossed with that normal.
        ''' </summary>
        Public Function Offset(distance As Double, planeNormal As devDept.Geometry.Vector3D) As Line
            Dim side As devDept.Geometry.Vector3D = devDept.Geometry.Vector3D.Cross(New devDept.Geometry.Vector3D(StartPoint, EndPoint), planeNormal)
            side.Normalize()
            Return New Line(New devDept.Geometry.Point3D(StartPoint.X + side.X * distance, StartPoint.Y + side.Y * distance, StartPoint.Z + side.Z * distance),
                            New devDept.Geometry.Point3D(EndPoint.X + side.X * distance, EndPoint.Y + side.Y * distance, EndPoint.Z + side.Z * distance))
        End Function
    End Class

End Namespace

Namespace devDept.Eyeshot
End Namespace

Namespace devDept.Eyeshot.Translators
End Namespace

Namespace devDept.Eyeshot.Control
End Namespace

Namespace devDept.Eyeshot.Geometry
End Namespace

Namespace devDept.Eyeshot.Geometry.Tessellation
End Namespace

Namespace devDept.Graphics
End Namespace

Namespace devDept.Serialization
End Namespace

Namespace devDept.Data.Interop
End Namespace
