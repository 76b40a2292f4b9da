' A straight structural member between two points, carrying its section, material, releases, loads
' and display options, and able to produce its own 3D and GDI drawing objects. Assigning StartNode
' or EndNode copies that node's coordinates into StartPoint or EndPoint, which Length,
' GetMemberVector and both drawing methods read. Assigning StartRelease or EndRelease copies the
' six release flags into DofReleases, slots 0 to 5 for the start and 6 to 11 for the end. Drawing
' hands the geometry, the section and the owning model's gravity and flange direction to a
' clsSectionExtrusion, so Section and Model must be set first.
Imports System.Drawing
Imports ZenneVan

Public Class clsMember
    Inherits clsModelObject
    Implements IDrawObject

    ''' <summary>
    ''' Three vector slots (indices 0 to 2), each Nothing until assigned; the property exposes the
    ''' array itself.
    ''' </summary>
    Private _aSpaceBase(2) As ZenneVan.clsVector3D
    Public Property SpaceBase() As ZenneVan.clsVector3D()
        Get
            Return Me._aSpaceBase
        End Get
        Set(ByVal Value As ZenneVan.clsVector3D())
            Me._aSpaceBase = Value
        End Set
    End Property

    Public ReadOnly Property IsDrawableElement() As Boolean Implements IDrawObject.IsDrawableElement
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Untyped list, so any object can be added; nothing in this class reads it.
    ''' </summary>
    Private _colLoads As New System.Collections.ArrayList
    Public Property Loads() As System.Collections.ArrayList
        Get
            Return Me._colLoads
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            Me._colLoads = Value
        End Set
    End Property


    Private _bIsBomElement As Boolean = False
    Public Property IsBomElement() As Boolean
        Get
            Return Me._bIsBomElement
        End Get
        Set(ByVal Value As Boolean)
            Me._bIsBomElement = Value
        End Set
    End Property

    Private _oEndNode As clsNode = Nothing
    Public Property EndNode() As clsNode
        Get
            Return Me._oEndNode
        End Get
        Set(ByVal Value As clsNode)
            Me._oEndNode = Value
            ' Takes a snapshot of the coordinates, so moving the node later does not move
            ' EndPoint; a Nothing node throws here because Value.x is read.
            Me._oEndPoint = New ZenneVan.clsPoint3D(Value.x, Value.y, Value.z)
        End Set
    End Property

    Private _oStartNode As clsNode = Nothing
    Public Property StartNode() As clsNode
        Get
            Return Me._oStartNode
        End Get
        Set(ByVal Value As clsNode)
            Me._oStartNode = Value
            ' Same snapshot rule as EndNode, feeding StartPoint.
            Me._oStartPoint = New ZenneVan.clsPoint3D(Value.x, Value.y, Value.z)
        End Set
    End Property

    ''' <summary>
    ''' Starts Fixed, which leaves every release flag False; this agrees with DofReleases, whose
    ''' entries default to False, even though the setter has not run.
    ''' </summary>
    Private _oStartRelease As New clsRelease(clsRelease.ReleaseType.Fixed)
    Public Property StartRelease() As clsRelease
        Get
            Return Me._oStartRelease
        End Get
        Set(ByVal value As clsRelease)
            Me._oStartRelease = value
            ' Release flags are copied at assignment, so calling SetRelease on the same clsRelease
            ' object afterwards leaves DofReleases unchanged until it is assigned again.
            Me.SetDofRelease(0, value.GetRelease(0))
            Me.SetDofRelease(1, value.GetRelease(1))
            Me.SetDofRelease(2, value.GetRelease(2))
            Me.SetDofRelease(3, value.GetRelease(3))
            Me.SetDofRelease(4, value.GetRelease(4))
            Me.SetDofRelease(5, value.GetRelease(5))
        End Set
    End Property

    Private _oEndRelease As New clsRelease(clsRelease.ReleaseType.Fixed)
    Public Property EndRelease() As clsRelease
        Get
            Return Me._oEndRelease
        End Get
        Set(ByVal value As clsRelease)
            Me._oEndRelease = value
            ' End releases fill slots 6 to 11, offset by six from the start end; for example, a
            ' Pinned end sets slots 9, 10 and 11 to True.
            Me.SetDofRelease(6, value.GetRelease(0))
            Me.SetDofRelease(7, value.GetRelease(1))
            Me.SetDofRelease(8, value.GetRelease(2))
            Me.SetDofRelease(9, value.GetRelease(3))
            Me.SetDofRelease(10, value.GetRelease(4))
            Me.SetDofRelease(11, value.GetRelease(5))
        End Set
    End Property

    ''' <summary>
    ''' Kept in ascending order of its Double key; keys must be unique, so two nodes cannot share
    ''' one key.
    ''' </summary>
    Private _IntermediateNodes As New SortedList(Of Double, clsNode)
    Public Property IntermediateNodes() As SortedList(Of Double, clsNode)
        Get
            Return Me._IntermediateNodes
        End Get
        Set(ByVal Value As SortedList(Of Double, clsNode))
            Me._IntermediateNodes = Value
        End Set
    End Property


    Private _lstCalculationPointDistances As New List(Of Double)
    Public Property CalculationPointDistances() As List(Of Double)
        Get
            Return Me._lstCalculationPointDistances
        End Get
        Set(ByVal value As List(Of Double))
            Me._lstCalculationPointDistances = value
        End Set
    End Property

    ''' <summary>
    ''' Twelve flags, six per end, written through SetDofRelease; an index outside 0 to 11 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public DofReleases(11) As Boolean

    ''' <summary>
    ''' Start and Finish are aliases of MemberStart (0) and MemberEnd (1), so either name compares
    ''' equal.
    ''' </summary>
    Public Enum MemberEnds
        MemberStart = 0
        MemberEnd = 1
        Start = MemberStart
        Finish = MemberEnd
    End Enum

    Private _oMaterial As clsMaterial = Nothing
    Public Property Material() As clsMaterial
        Get
            Return Me._oMaterial
        End Get
        Set(ByVal Value As clsMaterial)
            _oMaterial = Value
        End Set
    End Property

    ''' <summary>
    ''' Color.Empty means no override is set; the value is passed unchanged to the GDI extrusion
    ''' only.
    ''' </summary>
    Private _oColorOverride As Color = Color.Empty
    Public Property ColorOverride() As Color
        Get
            Return Me._oColorOverride
        End Get
        Set(ByVal Value As Color)
            _oColorOverride = Value
        End Set
    End Property


    Private _oStartPoint As ZenneVan.clsPoint3D
    Public Property StartPoint() As ZenneVan.clsPoint3D
        Get
            Return Me._oStartPoint
        End Get
        Set(ByVal Value As ZenneVan.clsPoint3D)
            _oStartPoint = Value
        End Set
    End Property


    Private _oEndPoint As ZenneVan.clsPoint3D
    Public Property EndPoint() As ZenneVan.clsPoint3D
        Get
            Return Me._oEndPoint
        End Get
        Set(ByVal Value As ZenneVan.clsPoint3D)
            _oEndPoint = Value
        End Set
    End Property

    Private _oSection As clsSection
    Public Property Section() As clsSection
        Get
            Return Me._oSection
        End Get
        Set(ByVal Value As clsSection)
            _oSection = Value
        End Set
    End Property

    ''' <summary>
    ''' Euclidean distance between the two points, recomputed on every read; for (0,0,0) to (3,4,0)
    ''' it returns 5. Both points must be set, otherwise reading their coordinates throws.
    ''' </summary>
    Public ReadOnly Property Length() As Double
        Get
            Dim x As Double = Me.EndPoint.x - Me.StartPoint.x
            Dim y As Double = Me.EndPoint.y - Me.StartPoint.y
            Dim z As Double = Me.EndPoint.z - Me.StartPoint.z
            Return Math.Sqrt(x * x + y * y + z * z)
        End Get
    End Property


    Private _nRotationAngle As Double = 0
    Public Property RotationAngle() As Double
        Get
            Return Me._nRotationAngle
        End Get
        Set(ByVal Value As Double)
            _nRotationAngle = Value
        End Set
    End Property

    Private _nDisplayStacks As Integer = 3
    Public Property DisplayStacks() As Integer
        Get
            Return Me._nDisplayStacks
        End Get
        Set(ByVal Value As Integer)
            _nDisplayStacks = Value
        End Set
    End Property


    Private _bDrawXaxisLine As Boolean = False
    Public Property DrawXaxisLine() As Boolean
        Get
            Return Me._bDrawXaxisLine
        End Get
        Set(ByVal Value As Boolean)
            Me._bDrawXaxisLine = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the unnormalized end-minus-start vector, whose length equals Length; for (1,1,0) to
    ''' (4,5,0) it is (3,4,0).
    ''' </summary>
    Public Function GetMemberVector() As ZenneVan.clsVector3D
        Return New ZenneVan.clsVector3D(Me._oEndPoint.x - Me._oStartPoint.x, Me._oEndPoint.y - Me._oStartPoint.y, Me._oEndPoint.z - Me._oStartPoint.z)
    End Function


    Public Sub SetDofRelease(ByVal DofNum As Integer, ByVal IsReleased As Boolean)
        DofReleases(DofNum) = IsReleased
    End Sub

    Public Function GetDofRelease(ByVal DofNum As Integer) As Boolean
        Dim bRes As Boolean = DofReleases(DofNum)
        Return bRes
    End Function

#Region "Implementations of socket IDrawObject"
    ''' <summary>
    ''' Builds a new extrusion on each call; Section and Model must not be Nothing because their
    ''' members are read. Unlike the GDI path, the color override, axis line and element reference
    ''' are not passed.
    ''' </summary>
    Public Sub AddD3DDrawObjects(ByVal colObjects As System.Collections.ArrayList) Implements IDrawObject.AddD3DDrawObjects
        Dim oSectionExtrusion As New clsSectionExtrusion
        oSectionExtrusion.StartPoint = Me._oStartPoint
        oSectionExtrusion.EndPoint = Me._oEndPoint
        oSectionExtrusion.Section = Me._oSection
        oSectionExtrusion.RotationAngle = Me._nRotationAngle
        oSectionExtrusion.DisplayStacks = Me._nDisplayStacks
        oSectionExtrusion.ShadingMode = Me._oSection.ShadingMode
        oSectionExtrusion.FaceNormalDirection = Me._oSection.FaceNormalDirection
        oSectionExtrusion.CullingMode = Me._oSection.CullingMode

        oSectionExtrusion.AddD3DDrawObjects(colObjects, Me.Model.GravityVector, Me.Model.VerticalBarFlangeDirection)
    End Sub

    Public Function AddGDIDrawObjects(ByRef aPolygons() As clsGDIDrawObject, ByVal nNextIndex As Integer) As Integer Implements IDrawObject.AddGDIDrawObjects
        Dim oSectionExtrusion As New clsSectionExtrusion
        oSectionExtrusion.StartPoint = Me._oStartPoint
        oSectionExtrusion.EndPoint = Me._oEndPoint
        oSectionExtrusion.Section = Me._oSection
        oSectionExtrusion.RotationAngle = Me._nRotationAngle
        oSectionExtrusion.DisplayStacks = Me._nDisplayStacks
        oSectionExtrusion.ShadingMode = Me._oSection.ShadingMode
        oSectionExtrusion.FaceNormalDirection = Me._oSection.FaceNormalDirection
        oSectionExtrusion.CullingMode = Me._oSection.CullingMode
        oSectionExtrusion.ColorOverride = Me._oColorOverride
        oSectionExtrusion.DrawXaxisLine = Me._bDrawXaxisLine
        oSectionExtrusion.ModelElement = Me

        ' The extrusion appends its own objects and returns the next free index, which is passed
        ' straight back so callers can chain drawables.
        nNextIndex = oSectionExtrusion.AddGDIDrawObjects(aPolygons, Me.Model.GravityVector, Me.Model.VerticalBarFlangeDirection, nNextIndex)

        Return nNextIndex
    End Function
#End Region

End Class
