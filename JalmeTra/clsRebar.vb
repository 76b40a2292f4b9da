''' <summary>
''' Describes a reinforcing bar by its diameter and a clsMaterial, each exposed through a property
''' that stores and returns the value unchanged, with no range or null check.
''' </summary>
Public Class clsRebar
    '****************************************************************************************************
    'Declarations
    '****************************************************************************************************
    Private _nDiameter As Double
    ''' <summary>
    ''' Starts as Nothing, so Material returns Nothing until a caller assigns one.
    ''' </summary>
    Private _oMaterial As clsMaterial

    '****************************************************************************************************
    'Properties
    '****************************************************************************************************
    Public Property Diameter() As Double
        Get
            Return _nDiameter
        End Get
        Set(ByVal Value As Double)
            ' Any Double is accepted here, including zero or negative values.
            _nDiameter = Value
        End Set
    End Property
    Public Property Material() As clsMaterial
        Get
            Return _oMaterial
        End Get
        Set(ByVal Value As clsMaterial)
            _oMaterial = Value
        End Set
    End Property

End Class
