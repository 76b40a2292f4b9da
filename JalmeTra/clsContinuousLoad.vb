' Describes a load spread over part of a member. It holds where the load starts and ends, which
' end those positions are measured from, the nodes it spans, the coordinate system of its values
' and a twelve-entry array for equivalent node forces. Every member is a plain stored value with
' no checks, so the object does no computation of its own. Child loads of the same type can hang
' below it, forming a tree.
Imports ZenneVan

Public Class clsContinuousLoad
    Inherits clsLoad

#Region "Members"

    Private _bIsProjectedLoad As Boolean = True
    Private _IsSelfWeight As Boolean = False
    ''' <summary>
    ''' Stays Nothing until a list is assigned through ChildLoads, so callers must create the list
    ''' before adding children.
    ''' </summary>
    Private _colChildLoads As List(Of clsContinuousLoad)
    ''' <summary>
    ''' The literal 0 converts to MemberEnds.MemberStart, so positions are measured from the start
    ''' end unless set otherwise.
    ''' </summary>
    Private _nPositionFrom As clsMember.MemberEnds = 0 '0 to 1, by default 0
    Private _dStartPosition As Double = 0
    Private _dEndPosition As Double = 0
    Private _oStartNode As clsNode = Nothing
    Private _oEndNode As clsNode = Nothing
    Private _nCoordinateSystem As clsLoad.LoadCoordinateSystems = clsLoad.LoadCoordinateSystems.World
    ''' <summary>
    ''' Twelve slots, indices 0 to 11, the same count as a member's DofReleases (six per end); the
    ''' getter hands out this live array, so writes through it change the load.
    ''' </summary>
    Private _aEquivalentNodeForces As Double() = New Double(11) {}

#End Region

#Region "Properties"

    Public Property IsProjectedLoad() As Boolean
        Get
            Return Me._bIsProjectedLoad
        End Get
        Set(ByVal Value As Boolean)
            _bIsProjectedLoad = Value
        End Set
    End Property

    Public Property SelfWeight() As Boolean
        Get
            Return Me._IsSelfWeight
        End Get
        Set(ByVal Value As Boolean)
            _IsSelfWeight = Value
        End Set
    End Property

    Public Property ChildLoads() As List(Of clsContinuousLoad)
        Get
            Return _colChildLoads
        End Get
        Set(ByVal value As List(Of clsContinuousLoad))
            Me._colChildLoads = value
        End Set
    End Property


    Public Property PositionFrom() As clsMember.MemberEnds
        Get
            Return _nPositionFrom
        End Get
        Set(ByVal value As clsMember.MemberEnds)
            _nPositionFrom = value
        End Set
    End Property

    Public Property StartPosition() As Double
        Get
            Return _dStartPosition
        End Get
        Set(ByVal value As Double)
            _dStartPosition = value
        End Set
    End Property

    Public Property EndPosition() As Double
        Get
            Return _dEndPosition
        End Get
        Set(ByVal value As Double)
            _dEndPosition = value
        End Set
    End Property

    Public Property StartNode() As clsNode
        Get
            Return _oStartNode
        End Get
        Set(ByVal value As clsNode)
            _oStartNode = value
        End Set
    End Property

    Public Property EndNode() As clsNode
        Get
            Return _oEndNode
        End Get
        Set(ByVal value As clsNode)
            _oEndNode = value
        End Set
    End Property

    Public Overridable Property CoordinateSystem() As clsLoad.LoadCoordinateSystems
        Get
            Return Me._nCoordinateSystem
        End Get
        Set(ByVal value As clsLoad.LoadCoordinateSystems)
            Me._nCoordinateSystem = value
        End Set
    End Property

    Public Property EquivalentNodeForces() As Double()
        Get
            Return Me._aEquivalentNodeForces
        End Get
        Set(ByVal value As Double())
            Me._aEquivalentNodeForces = value
        End Set
    End Property

#End Region

End Class
