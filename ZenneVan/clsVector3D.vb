''' <summary>
''' Mutable 3D vector with public i, j, k, built from components or from the difference p2 - p1 of
''' two points, with optional normalization. Normalize divides by Length only when the length is
''' positive, so a zero vector stays (0,0,0) rather than becoming NaN. The points (1,2,3) and
''' (4,6,3) give (3,4,0), which normalizes to (0.6,0.8,0). GetComponent maps indices 0, 1, 2 to i,
''' j, k and returns 0 for any other index. Dot computes the same value as
''' clsMatrixTools.ScalarProduct. Both * operators return a new scaled vector and leave the operand
''' unchanged, unlike clsMatrixTools.VectorMultiply, which rewrites its argument.
''' </summary>
Public Class clsVector3D
    Public i As Double
    Public j As Double
    Public k As Double
    Public Sub New(ByVal di As Double, ByVal dj As Double, ByVal dk As Double, _
                   ByVal bNormalize As Boolean)
        Me.i = di
        Me.j = dj
        Me.k = dk
        If bNormalize Then
            Me.Normalize()
        End If
    End Sub

    Public Sub New()


    End Sub

    ''' <summary>
    ''' Keeps the components as given (not normalized).
    ''' </summary>
    Public Sub New(ByVal di As Double, ByVal dj As Double, ByVal dk As Double)
        Me.New(di, dj, dk, False)
    End Sub

    Public Sub New(ByVal p1 As clsPoint3D, ByVal p2 As clsPoint3D, ByVal bNormalize As Boolean)
        Me.i = p2.x - p1.x
        Me.j = p2.y - p1.y
        Me.k = p2.z - p1.z
        If bNormalize Then
            Me.Normalize()
        End If
    End Sub

    Public Function Length() As Double
        Dim Dist As Double = i * i + j * j + k * k
        If Dist > 0 Then
            Dist = Math.Sqrt(Dist)
            Length = Dist

        Else
            Length = 0
        End If
    End Function

    Public Sub Normalize()
        Dim nLength As Double = Me.Length()
        If nLength > 0 Then
            i /= nLength
            j /= nLength
            k /= nLength
        End If
    End Sub

    Public Function OppositeDirectionVector() As clsVector3D

        Return New clsVector3D(-i, -j, -k, False)

    End Function

    Public Function GetComponent(ByVal nIndex As Integer) As Double
        Dim a As Double = 0
        Select Case nIndex
            Case 0
                a = Me.i
            Case 1
                a = Me.j
            Case 2
                a = Me.k
            Case Else
                a = 0
        End Select
        Return a
    End Function

    Public Function Dot(ByVal oVector As clsVector3D) As Double
        Return oVector.i * i + oVector.j * j + oVector.k * k
    End Function

    Public Shared Operator *(ByVal Scalar As Double, _
                              ByVal Vector As ZenneVan.clsVector3D) As ZenneVan.clsVector3D
        Dim Result As New ZenneVan.clsVector3D()
        Result.i = Vector.i * Scalar
        Result.j = Vector.j * Scalar
        Result.k = Vector.k * Scalar
        Return Result
    End Operator
    Public Shared Operator *(ByVal Vector As ZenneVan.clsVector3D, _
                             ByVal Scalar As Double) As ZenneVan.clsVector3D
        Dim Result As New ZenneVan.clsVector3D()
        Result.i = Vector.i * Scalar
        Result.j = Vector.j * Scalar
        Result.k = Vector.k * Scalar
        Return Result
    End Operator
End Class
