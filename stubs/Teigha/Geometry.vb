' Stand-in for the Teigha (ODA .NET) library, namespace Teigha.Geometry — not the real library.
Imports System.Globalization

Namespace Teigha.Geometry

    Public Structure Point2d
        Public ReadOnly Property X As Double
        Public ReadOnly Property Y As Double
        Public Sub New(x As Double, y As Double)
            Me.X = x : Me.Y = y
        End Sub
    End Structure

    Public Structure Vector3d
        Public ReadOnly Property X As Double
        Public ReadOnly Property Y As Double
        Public ReadOnly Property Z As Double
        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x : Me.Y = y : Me.Z = z
        End Sub
    End Structure

    Public Structure Point3d
        Public ReadOnly Property X As Double
        Public ReadOnly Property Y As Double
        Public ReadOnly Property Z As Double
        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x : Me.Y = y : Me.Z = z
        End Sub

        Public ReadOnly Property Coordinate(index As Integer) As Double
            Get
                Return If(index = 0, X, If(index = 1, Y, Z))
            End Get
        End Property

        Public Function GetAsVector() As Vector3d
            Return New Vector3d(X, Y, Z)
        End Function

        Public Function DistanceTo(point As Point3d) As Double
            Return Math.Sqrt((X - point.X) ^ 2 + (Y - point.Y) ^ 2 + (Z - point.Z) ^ 2)
        End Function

        Public Function TransformBy(leftSide As Matrix3d) As Point3d
            Dim m = leftSide.M
            Return New Point3d(m(0) * X + m(1) * Y + m(2) * Z + m(3), m(4) * X + m(5) * Y + m(6) * Z + m(7), m(8) * X + m(9) * Y + m(10) * Z + m(11))
        End Function

        ' File text: x,y,z
        Public Overrides Function ToString() As String
            ' Writes x,y,z with round-trip digits in the invariant culture and no brackets, so
            ' Parse can read the text back; the library's Point3d.ToString writes the coordinates
            ' inside parentheses instead.
            Return X.ToString("R", CultureInfo.InvariantCulture) & "," & Y.ToString("R", CultureInfo.InvariantCulture) & "," & Z.ToString("R", CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function Parse(s As String) As Point3d
            Dim p = s.Split(","c)
            Return New Point3d(Double.Parse(p(0), CultureInfo.InvariantCulture), Double.Parse(p(1), CultureInfo.InvariantCulture), Double.Parse(p(2), CultureInfo.InvariantCulture))
        End Function
    End Structure

    Public Structure Scale3d
        Public ReadOnly Property X As Double
        Public ReadOnly Property Y As Double
        Public ReadOnly Property Z As Double
        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x : Me.Y = y : Me.Z = z
        End Sub
    End Structure

    ' 3 x 4 affine matrix, row by row.
    Public Structure Matrix3d
        Private _m As Double()

        Friend ReadOnly Property M As Double()
            Get
                Return If(_m, New Double() {1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0})
            End Get
        End Property

        Friend Sub New(values As Double())
            _m = values
        End Sub

        Public Shared ReadOnly Property Identity As Matrix3d
            Get
                Return New Matrix3d(Nothing)
            End Get
        End Property

        Public Shared Function Displacement(vector As Vector3d) As Matrix3d
            Return New Matrix3d(New Double() {1, 0, 0, vector.X, 0, 1, 0, vector.Y, 0, 0, 1, vector.Z})
        End Function

        ' Scale, then rotation about Z, then move to position (a block reference's transform).
        Friend Shared Function Bloc(position As Point3d, s As Scale3d, rotation As Double) As Matrix3d
            Dim c = Math.Cos(rotation), n = Math.Sin(rotation)
            Return New Matrix3d(New Double() {c * s.X, -n * s.Y, 0, position.X, n * s.X, c * s.Y, 0, position.Y, 0, 0, s.Z, position.Z})
        End Function
    End Structure

End Namespace
