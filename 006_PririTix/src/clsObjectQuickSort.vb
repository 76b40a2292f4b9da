Option Strict Off
Option Explicit On
Imports JalmeTra

''' <summary>
''' Depth sort of draw objects for painter's order.
''' </summary>
Public Class clsObjectQuickSort

    ''' <summary>
    ''' Sorts a(nLow..nHigh) in place by DepthAverage: ascending when bAscending is True,
    ''' otherwise descending, so the farthest objects (largest roty) come first and are drawn
    ''' over by nearer ones.
    ''' </summary>
    Public Shared Sub QuickSort(ByVal nLow As Integer, ByVal nHigh As Integer, ByVal a() As clsGDIDrawObject, ByVal bAscending As Boolean)
        Do While nLow < nHigh
            Dim dPivot As Double = a((nLow + nHigh) \ 2).DepthAverage
            Dim i As Integer = nLow
            Dim j As Integer = nHigh
            Do While i <= j
                Do While IsBefore(a(i).DepthAverage, dPivot, bAscending)
                    i += 1
                Loop
                Do While IsBefore(dPivot, a(j).DepthAverage, bAscending)
                    j -= 1
                Loop
                If i <= j Then
                    Dim oTemp As clsGDIDrawObject = a(i)
                    a(i) = a(j)
                    a(j) = oTemp
                    i += 1
                    j -= 1
                End If
            Loop
            ' Recurse into the smaller part and loop on the larger one
            If j - nLow < nHigh - i Then
                QuickSort(nLow, j, a, bAscending)
                nLow = i
            Else
                QuickSort(i, nHigh, a, bAscending)
                nHigh = j
            End If
        Loop
    End Sub

    Private Shared Function IsBefore(ByVal d1 As Double, ByVal d2 As Double, ByVal bAscending As Boolean) As Boolean
        If bAscending Then
            Return d1 < d2
        Else
            Return d1 > d2
        End If
    End Function

End Class
