''' <summary>
''' Pairs a line pattern with an integer pattern scale, defaulting to Solid at scale 1. The enum
''' gives Continuous and Straight the same value as Solid, and Dashed the same value as Hidden, so
''' comparisons cannot tell those aliases apart.
''' </summary>
Public Class clsLineType
    Private _eLinetype As LineTypes = LineTypes.Solid
    Private _nLineTypeScale As Integer = 1
    Public Enum LineTypes
        Solid
        Center
        Hidden
        Continuous = Solid
        Straight = Solid
        Dashed = Hidden
    End Enum
    Public Property LineType() As LineTypes
        Get
            Return Me._eLinetype
        End Get
        Set(ByVal Value As LineTypes)
            Me._eLinetype = Value
        End Set
    End Property

    Public Property LineTypeScale() As Integer
        Get
            Return Me._nLineTypeScale
        End Get
        Set(ByVal Value As Integer)
            Me._nLineTypeScale = Value
        End Set
    End Property
End Class
