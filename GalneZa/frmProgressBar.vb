''' <summary>
''' Small form that mirrors its MinValue, MaxValue and CurrentValue properties into ProgressBar1 and
''' closes itself once progress reaches the maximum.
''' </summary>
Public Class frmProgressBar

    Private _nMinValue As Integer = 0
    Private _nMaxValue As Integer = 100
    Private _nCurrentValue As Integer = 0

    Public Property MinValue() As Integer
        Get
            Return _nMinValue
        End Get
        Set(ByVal value As Integer)
            _nMinValue = value
            ProgressBar1.Minimum = MinValue
        End Set
    End Property

    Public Property MaxValue() As Integer
        Get
            Return _nMaxValue
        End Get
        Set(ByVal value As Integer)
            _nMaxValue = value
            ProgressBar1.Maximum = value
        End Set
    End Property

    Public Property CurrentValue() As Integer
        Get
            Return _nCurrentValue
        End Get
        Set(ByVal value As Integer)
            _nCurrentValue = value
            ProgressBar1.Value = CurrentValue
            ' With MaxValue 100, setting CurrentValue to 100 closes the form. The control's Value
            ' is assigned first, and the ProgressBar rejects values outside its Minimum–Maximum
            ' range, so set the bounds before the value.
            If (value >= _nMaxValue) Then
                Close()
            End If
        End Set
    End Property
End Class
