''' <summary>
''' Holds a drawing layer's name, its colour (black by default), its visibility (on by default) and
''' its integer line width (1 by default) as plain properties.
''' </summary>
Public Class clsLayer
    ''' <summary>
    ''' Empty by default. Each shape creates its own unnamed layer through New clsLayer unless a
    ''' shared layer is assigned to it.
    ''' </summary>
    Private _szName As String = ""
    Private _oColor As System.Drawing.Color = Color.Black
    Private _bVisible As Boolean = True
    Private _nLineWidth As Integer = 1
    Property Name() As String
        Get
            Return Me._szName
        End Get
        Set(ByVal Value As String)
            Me._szName = Value
        End Set
    End Property
    Property Color() As Color
        Get
            Return Me._oColor
        End Get
        Set(ByVal Value As Color)
            Me._oColor = Value
        End Set
    End Property
    Property Visible() As Boolean
        Get
            Return Me._bVisible
        End Get
        Set(ByVal Value As Boolean)
            Me._bVisible = Value
        End Set
    End Property
    Property LineWidth() As Integer
        Get
            Return Me._nLineWidth
        End Get
        Set(ByVal Value As Integer)
            Me._nLineWidth = Value
        End Set
    End Property
End Class
