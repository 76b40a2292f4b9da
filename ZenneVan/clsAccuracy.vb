''' <summary>
''' Comparisons of floating point values within a tolerance.
''' </summary>
Public Class clsAccuracy

    ''' <summary>
    ''' True when a and b differ by no more than nTolerance.
    ''' </summary>
    Public Shared Function IsEqual(ByVal a As Double, ByVal b As Double, ByVal nTolerance As Double) As Boolean
        Return Math.Abs(a - b) <= nTolerance
    End Function

End Class
