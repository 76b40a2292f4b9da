''' <summary>
''' Wraps an untyped ArrayList of parameters in a read/write property; it stays Nothing until
''' assigned.
''' </summary>
Public Class clsAssembly

#Region "Private Variables"
    Private _colParameters As ArrayList
#End Region

#Region "Properties"
    Public Property Parameters() As ArrayList
        Get
            Return _colParameters
        End Get
        Set(ByVal value As ArrayList)
            _colParameters = value
        End Set
    End Property
#End Region

End Class
