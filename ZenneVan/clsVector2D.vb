''' <summary>
''' Two-component vector with i and j. Normalize divides by the length only when it is positive, so
''' a zero vector stays zero. OppositeDirectionVector returns a new negated vector and leaves this
''' one as it is.
''' </summary>
Public Class clsVector2D
    Public i As Double
    Public j As Double
    Public Sub New(ByVal di As Double, ByVal dj As Double, ByVal bNormalize As Boolean)
        Me.i = di
        Me.j = dj
        If bNormalize Then
            Me.Normalize()
        End If
    End Sub
    Public Sub New()

    End Sub
    Public Sub Normalize()
        Dim nLength As Double = Me.Length()
        If nLength > 0 Then
            i /= nLength
            j /= nLength
        End If
    End Sub

    Public Function Length() As Double
        Return Math.Sqrt(i * i + j * j)
    End Function

    Public Function OppositeDirectionVector() As clsVector2D

        Return New clsVector2D(-i, -j, False)

    End Function
End Class
