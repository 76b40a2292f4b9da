' Pairs a 3D position with a normal vector. A vertex made with the parameterless constructor sits
' at the origin with normal components (0, -1, 0).
Option Strict On

Imports ZenneVan


Public Class clsVertex

    Private _oPosition As New clsPoint3D(0, 0, 0)
    Private _oNormal As New clsVector3D(0, -1, 0, False)


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores both arguments as given; passing Nothing replaces the defaults with Nothing.
    ''' </summary>
    Public Sub New(ByVal oPosition As clsPoint3D, _
                   ByVal oNormal As clsVector3D)

        _oPosition = oPosition
        _oNormal = oNormal
    End Sub


    Public Property Position() As clsPoint3D
        Get
            Return _oPosition
        End Get
        Set(ByVal value As clsPoint3D)
            _oPosition = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any vector without normalising it.
    ''' </summary>
    Public Property Normal() As clsVector3D
        Get
            Return _oNormal
        End Get
        Set(ByVal value As clsVector3D)
            _oNormal = value
        End Set
    End Property
End Class
