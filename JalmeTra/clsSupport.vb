' Represents a support attached to a model node. It keeps which of the six DOFs are restrained, a
' copy of the node's coordinates, and one row of six reaction values for each load combination.
' The restrained flags are the negation of a clsRelease's per-DOF flags and are refreshed whenever
' the three-argument constructor or the Release setter runs, while SetDofFixed can change single
' entries. For drawing it adds a marker object at the location, plus four dark quadrilaterals that
' form a tapered block under it.
Imports System.Drawing
Imports ZenneVan

'---------------------------------------------------------------------------
' Class:    clsSupport
' Purpose:
' Access:   Public
' Inherits: clsModelObject
'---------------------------------------------------------------------------
Public Class clsSupport
    Inherits clsModelObject
    Implements IDrawObject

    ''' <summary>
    ''' Restrained flag per DOF, index 0 to 5. All start False; only the three-argument constructor,
    ''' the Release setter and SetDofFixed change them.
    ''' </summary>
    Private _aFixedDofs(5) As Boolean
    ''' <summary>
    ''' One Double(5) row per load combination index, created on demand by SetReactionForce and
    ''' GetReactionForce.
    ''' </summary>
    Private _colReactions As ArrayList = New ArrayList()
    ''' <summary>
    ''' Stays Nothing until TargetNode or Location is set, and AddGDIDrawObjects reads its
    ''' coordinates directly.
    ''' </summary>
    Private _oLocation As clsPoint3D = Nothing
    Private _oTargetNode As clsNode
    Private _oRelease As clsRelease = New clsRelease(clsRelease.ReleaseType.Fixed)

    '---------------------------------------------------------------------------
    ' Function: clsSupport
    ' Purpose: Constructor
    ' Access:   Public
    '---------------------------------------------------------------------------
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The location is taken from oTargetNode through the TargetNode setter, so oTargetNode must
    ''' not be Nothing.
    ''' </summary>
    Public Sub New(ByVal oTargetNode As clsNode, ByVal szName As String, ByVal oRelease As clsRelease)
        ' The point holds a copy of the coordinates at this moment, so moving the node later does
        ' not move the support's Location.
        TargetNode = oTargetNode
        _oRelease = oRelease
        Name = szName
        '
        Dim nCurrentDof As Integer
        For nCurrentDof = 0 To 5
            ' A released DOF is free and an unreleased one is restrained, hence the negation.
            _aFixedDofs(nCurrentDof) = Not oRelease.GetRelease(nCurrentDof)
        Next
    End Sub
    Public Property Reactions() As ArrayList
        Get
            Reactions = _colReactions
        End Get
        Set(ByVal Value As ArrayList)
            _colReactions = Value
        End Set
    End Property
    Public Property Location() As clsPoint3D
        '
        ' Purpose: Get the support's location
        Get
            Location = _oLocation
        End Get
        '
        ' Purpose: Set the support's location
        Set(ByVal Value As clsPoint3D)
            _oLocation = Value
        End Set
    End Property
    Public Property TargetNode() As clsNode
        '
        ' Purpose: Get the support's target node
        Get
            TargetNode = _oTargetNode
        End Get
        '
        ' Purpose: Set the support's target node and location
        Set(ByVal Value As clsNode)
            _oTargetNode = Value
            _oLocation = New clsPoint3D(Value.x, Value.y, Value.z)
        End Set
    End Property
    Public Property Release() As clsRelease
        Get
            Release = _oRelease
        End Get
        Set(ByVal Value As clsRelease)
            _oRelease = Value
            '
            Call SetDofFixed(0, Not Value.GetRelease(0))
            Call SetDofFixed(1, Not Value.GetRelease(1))
            Call SetDofFixed(2, Not Value.GetRelease(2))
            Call SetDofFixed(3, Not Value.GetRelease(3))
            Call SetDofFixed(4, Not Value.GetRelease(4))
            Call SetDofFixed(5, Not Value.GetRelease(5))

        End Set
    End Property
    '---------------------------------------------------------------------------
    ' Function: SetDofFixed
    ' Purpose:
    ' Obsolete
    ' Access:   Public
    '---------------------------------------------------------------------------
    Sub SetDofFixed(ByVal DofNum As Integer, ByVal bIsFixed As Boolean)
        _aFixedDofs(DofNum) = bIsFixed
    End Sub

    '---------------------------------------------------------------------------
    ' Function: GetDofFixed
    ' Purpose:
    ' Obsolete
    ' Access:   Public
    '---------------------------------------------------------------------------
    Function GetDofFixed(ByVal DofNum As Integer) As Boolean
        GetDofFixed = _aFixedDofs(DofNum)
    End Function

    '---------------------------------------------------------------------------
    ' Function: SetReactionForce
    ' Purpose: Set the Reaction Force-Moment...
    '---------------------------------------------------------------------------
    Sub SetReactionForce(ByVal DofNum As Integer, ByVal ForceValue As Double, ByVal nCombinationNumber As Integer)
        ' Only one row is appended, at index Count, so the value reaches combination
        ' nCombinationNumber only when that number equals Count; callers must therefore fill
        ' combinations in order 0, 1, 2 and so on.
        If nCombinationNumber > _colReactions.Count - 1 Then
            Dim aReaction(5) As Double
            aReaction(DofNum) = ForceValue
            _colReactions.Add(aReaction)
        Else
            ' The row is an array held by the list, so writing one of its elements updates the
            ' stored reaction in place.
            CType(_colReactions(nCombinationNumber), Double())(DofNum) = ForceValue
        End If
    End Sub
    Function GetReactionForce(ByVal DofNum As Integer, ByVal nCombinationNumber As Integer) As Double
        ' Reading can grow Reactions: with 0 rows, combination 0 adds a zero row and returns 0.
        ' With 0 rows, combination 2 adds zero rows at indexes 0 to 2 and returns 0.
        While nCombinationNumber > _colReactions.Count - 1
            Dim aReaction(5) As Double
            _colReactions.Add(aReaction)
        End While
        GetReactionForce = (CType(_colReactions.Item(nCombinationNumber), Double()))(DofNum)
    End Function
    Public Sub ClearReactions()
        ' Drops every combination row, so the next Get or Set starts again from index 0.
        _colReactions.Clear()
    End Sub
#Region "IDrawObject Members"
    Public Function AddGDIDrawObjects(ByRef aObjects() As clsGDIDrawObject, ByVal nNextIndex As Integer) As Integer Implements IDrawObject.AddGDIDrawObjects
        ' First entry: the support marker at the location, carrying the restrained flags and
        ' colored opaque orange.
        Dim oDrawSupport As New clsDrawSupport
        oDrawSupport.Color = Color.FromArgb(255, 244, 140, 40)
        oDrawSupport.Points.Add(_oLocation)
        oDrawSupport.FizedDofs = _aFixedDofs
        oDrawSupport.ModelElementReference = Me
        oDrawSupport.Name = Name
        oDrawSupport.Id = Id

        ReDim Preserve aObjects(nNextIndex)
        aObjects(nNextIndex) = oDrawSupport
        nNextIndex = nNextIndex + 1

        ' Fixed offsets in model units: the side faces run from a square of half-width 0.05 lying
        ' 0.05 below the location down to a square of half-width 0.2 lying 0.25 below. For a
        ' support at the origin the first face is (-0.05,-0.05,-0.05), (-0.2,-0.2,-0.25),
        ' (0.2,-0.2,-0.25), (0.05,-0.05,-0.05).
        Dim HalfBlock As Double = 0.25
        Dim ImageSymbolWidth As Double = 0.2
        Dim ImageSymbolHeight As Double = 0.05
        Dim P1 As New clsPoint3D(_oLocation.x - ImageSymbolHeight, _oLocation.y - ImageSymbolHeight, _oLocation.z - ImageSymbolHeight)
        Dim P2 As New clsPoint3D(_oLocation.x - ImageSymbolWidth, _oLocation.y - ImageSymbolWidth, _oLocation.z - HalfBlock)
        Dim P3 As New clsPoint3D(_oLocation.x + ImageSymbolWidth, _oLocation.y - ImageSymbolWidth, _oLocation.z - HalfBlock)
        Dim P4 As New clsPoint3D(_oLocation.x + ImageSymbolHeight, _oLocation.y - ImageSymbolHeight, _oLocation.z - ImageSymbolHeight)
        Dim P5 As New clsPoint3D(_oLocation.x + ImageSymbolHeight, _oLocation.y - ImageSymbolHeight, _oLocation.z - ImageSymbolHeight)

        Dim P7 As New clsPoint3D(_oLocation.x + ImageSymbolWidth, _oLocation.y - ImageSymbolWidth, _oLocation.z - HalfBlock)
        Dim P8 As New clsPoint3D(_oLocation.x + ImageSymbolWidth, _oLocation.y + ImageSymbolWidth, _oLocation.z - HalfBlock)
        Dim P9 As New clsPoint3D(_oLocation.x + ImageSymbolHeight, _oLocation.y + ImageSymbolHeight, _oLocation.z - ImageSymbolHeight)
        Dim P10 As New clsPoint3D(_oLocation.x + ImageSymbolHeight, _oLocation.y + ImageSymbolHeight, _oLocation.z - ImageSymbolHeight)

        Dim P12 As New clsPoint3D(_oLocation.x + ImageSymbolWidth, _oLocation.y + ImageSymbolWidth, _oLocation.z - HalfBlock)
        Dim P13 As New clsPoint3D(_oLocation.x - ImageSymbolWidth, _oLocation.y + ImageSymbolWidth, _oLocation.z - HalfBlock)
        Dim P14 As New clsPoint3D(_oLocation.x - ImageSymbolHeight, _oLocation.y + ImageSymbolHeight, _oLocation.z - ImageSymbolHeight)
        Dim P15 As New clsPoint3D(_oLocation.x - ImageSymbolHeight, _oLocation.y + ImageSymbolHeight, _oLocation.z - ImageSymbolHeight)

        Dim P17 As New clsPoint3D(_oLocation.x - ImageSymbolWidth, _oLocation.y + ImageSymbolWidth, _oLocation.z - HalfBlock)
        Dim P18 As New clsPoint3D(_oLocation.x - ImageSymbolWidth, _oLocation.y - ImageSymbolWidth, _oLocation.z - HalfBlock)
        Dim P19 As New clsPoint3D(_oLocation.x - ImageSymbolHeight, _oLocation.y - ImageSymbolHeight, _oLocation.z - ImageSymbolHeight)

        ' Makes room for exactly the four faces that follow, at nNextIndex to nNextIndex + 3.
        ReDim Preserve aObjects(nNextIndex + 3)
        ' Faces in order: the -y side, the +x side, the +y side and the -x side of the block.
        Dim oDrawPolygon As New clsPolygon(P1, P2, P3, P4, "")
        oDrawPolygon.Color = Color.FromArgb(255, 0, 0, 0)
        oDrawPolygon.ModelElementReference = Me
        aObjects(nNextIndex) = oDrawPolygon
        nNextIndex = nNextIndex + 1

        Dim oDrawPolygon2 As New clsPolygon(P5, P7, P8, P9, "")
        oDrawPolygon2.Color = Color.Black
        oDrawPolygon2.ModelElementReference = Me
        aObjects(nNextIndex) = oDrawPolygon2
        nNextIndex = nNextIndex + 1

        Dim oDrawPolygon3 As New clsPolygon(P10, P12, P13, P14, "")
        oDrawPolygon3.Color = Color.Black
        oDrawPolygon3.ModelElementReference = Me
        aObjects(nNextIndex) = oDrawPolygon3
        nNextIndex = nNextIndex + 1

        Dim oDrawPolygon4 As New clsPolygon(P15, P17, P18, P19, "")
        oDrawPolygon4.Color = Color.Black
        oDrawPolygon4.ModelElementReference = Me
        aObjects(nNextIndex) = oDrawPolygon4
        nNextIndex = nNextIndex + 1

        ' Five entries were added in all, so the result is the input index plus five.
        AddGDIDrawObjects = nNextIndex

    End Function

    Public Sub AddD3DDrawObjects(ByVal colObjects As System.Collections.ArrayList) Implements IDrawObject.AddD3DDrawObjects

    End Sub

    Public ReadOnly Property IsDrawableElement() As Boolean Implements IDrawObject.IsDrawableElement
        Get
            Return True
        End Get
    End Property
#End Region

End Class
