''' <summary>
''' Holds one point as a pair of doubles, X and Y, set together by the constructor and readable or
''' replaceable afterwards through the two properties.
''' </summary>
Public Class ScatterData
    Private xValue As Double
    Private yValue As Double


    Public Property X() As Double
        Get
            X = xValue
        End Get
        Set(ByVal Value As Double)
            xValue = Value

        End Set

    End Property

    Public Property Y() As Double
        Get
            Y = yValue
        End Get
        Set(ByVal Value As Double)
            yValue = Value

        End Set

    End Property

    Public Sub New(ByVal X As Double, ByVal Y As Double)

        Me.X() = X
        Me.Y() = Y

    End Sub

End Class
