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
        If nHigh <= nLow Then Exit Sub
        Dim nSign As Integer = If(bAscending, 1, -1)
        Array.Sort(a, nLow, nHigh - nLow + 1, Comparer(Of clsGDIDrawObject).Create(Function(o1, o2) nSign * o1.DepthAverage.CompareTo(o2.DepthAverage)))
    End Sub

End Class
