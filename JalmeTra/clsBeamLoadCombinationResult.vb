Imports ZenneVan
''' <summary>
''' Local forces and deformations of one load combination. Both start as 12-element arrays, indexed
''' 0–11.
''' </summary>
Public Class clsBeamLoadCombinationResult

    ''' <summary>
    ''' Gets or sets the local forces ranging from 0 - 11
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LocalForces() As Double()
        Get
            Return _aLocalForces
        End Get
        Set(value As Double())
            ' The setter stores the array as given with no length check. The getters hand out the
            ' stored arrays themselves, so edits through them change this object.
            _aLocalForces = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the local deformations ranging from 0 - 11
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LocalDeformations() As Double()
        Get
            Return _aLocalDeformations
        End Get
        Set(value As Double())
            _aLocalDeformations = value
        End Set
    End Property
    Private _aLocalForces(11) As Double
    Private _aLocalDeformations(11) As Double

End Class
