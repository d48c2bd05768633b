''' <summary>
''' A 3-D vector. rotateX and rotateY turn it about the x and the y axis by the same passive
''' rotations as the Rx and Ry matrices of globeMaker; rotateX(pi) turns image coordinates (y down)
''' into the frame of the renderers and back.
''' </summary>
Public Class Vector

    Public x, y, z As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        make(x, y, z)
    End Sub

    Public Sub make(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Me.x = x
        Me.y = y
        Me.z = z
    End Sub

    Public Function add(ByVal v As Vector) As Vector
        Return New Vector(x + v.x, y + v.y, z + v.z)
    End Function

    Public Function subtract(ByVal v As Vector) As Vector
        Return New Vector(x - v.x, y - v.y, z - v.z)
    End Function

    Public Function multiply(ByVal factor As Double) As Vector
        Return New Vector(x * factor, y * factor, z * factor)
    End Function

    Public Function dotProduct(ByVal v As Vector) As Double
        Return x * v.x + y * v.y + z * v.z
    End Function

    Public ReadOnly Property lengthSquared() As Double
        Get
            Return dotProduct(Me)
        End Get
    End Property

    Public Function rotateX(ByVal angle As Double) As Vector
        Return New Vector(x, y * Math.Cos(angle) + z * Math.Sin(angle), -y * Math.Sin(angle) + z * Math.Cos(angle))
    End Function

    Public Function rotateY(ByVal angle As Double) As Vector
        Return New Vector(x * Math.Cos(angle) - z * Math.Sin(angle), y, x * Math.Sin(angle) + z * Math.Cos(angle))
    End Function

End Class
