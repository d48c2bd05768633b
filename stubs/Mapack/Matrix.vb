' Stand-in for Mapack.Matrix, the outside matrix library that no package registry serves.
' It holds only the members that PlanetWarp calls and hands the arithmetic on to MathNet.Numerics.
Public Class Matrix

    Private ReadOnly _data As MathNet.Numerics.LinearAlgebra.Matrix(Of Double)

    Public Sub New(ByVal rows As Integer, ByVal columns As Integer)
        _data = MathNet.Numerics.LinearAlgebra.Matrix(Of Double).Build.Dense(rows, columns)
    End Sub

    Private Sub New(ByVal data As MathNet.Numerics.LinearAlgebra.Matrix(Of Double))
        _data = data
    End Sub

    Default Public Property Item(ByVal row As Integer, ByVal column As Integer) As Double
        Get
            Return _data(row, column)
        End Get
        Set(ByVal Value As Double)
            _data(row, column) = Value
        End Set
    End Property

    Public Function Multiply(ByVal value As Matrix) As Matrix
        Return New Matrix(_data.Multiply(value._data))
    End Function

    Public Function Multiply(ByVal value As Double) As Matrix
        Return New Matrix(_data.Multiply(value))
    End Function

    ''' <summary>
    ''' Solves this · X = value, by least squares when there are more rows than columns. Throws
    ''' when the columns are linearly dependent, as for points that all lie on one line.
    ''' </summary>
    Public Function Solve(ByVal value As Matrix) As Matrix
        Dim singular As MathNet.Numerics.LinearAlgebra.Vector(Of Double) = _data.Svd(False).S
        If singular.Minimum() <= singular.Maximum() * 0.000000000001 Then
            Throw New InvalidOperationException("Matrix is rank deficient.")
        End If
        Return New Matrix(_data.QR().Solve(value._data))
    End Function

End Class
