' Model objects for a structural frame editor: nodes, supports, steel and timber members, and
' truss joints. Each one is linked to a TreeNode that shows it in a WinForms TreeView. Every
' object reports its kind through ElementType. Clone pairs a shallow copy of the object with a
' clone of its tree node and links the two to each other. Members reference their start and end
' nodes, from which Lenght is computed, and a truss joint uses the geometry of its chord and one
' web member to pick which node it sits on.
Imports ZenneVan
Imports System.Windows.Forms
Imports System.ComponentModel
''' <summary>
''' Base for every editable element. The tree node field is protected so subclasses can retype the
''' TreeNode property while sharing one backing field.
''' </summary>
Public MustInherit Class clsUIObject
    Public Name As String
    Public Id As Integer
	Protected _oTreeNode As clsUITreeNode = Nothing
	Public Overridable Property TreeNode() As clsUITreeNode
		Set(ByVal value As clsUITreeNode)
			_oTreeNode = value
		End Set
		Get
			Return _oTreeNode
		End Get
	End Property
	''' <summary>
	''' Defaults to Node; the support, member and other node-type classes below return their own
	''' value.
	''' </summary>
	Public Overridable ReadOnly Property ElementType() As clsObjectSelection.ElementTypes
		Get
			Return clsObjectSelection.ElementTypes.Node
		End Get
	End Property
	''' <summary>
	''' Implementations return a copy whose tree node is a new node that points back at the copy,
	''' not at the original.
	''' </summary>
	Public MustOverride Function Clone() As clsUIObject
End Class
Public Class clsUISupport
    Inherits clsUIObject
	''' <summary>
	''' The node this support is attached to. Clone keeps the same reference, so the copy and the
	''' original attach to one node object.
	''' </summary>
	Private _oNode As clsUINode = Nothing
	Public Property Node() As clsUINode
		Get
			Return _oNode
		End Get
		Set(ByVal value As clsUINode)
			_oNode = value
		End Set
	End Property
	Public Overrides Property TreeNode() As clsUITreeNode
		Get
			Return _oTreeNode
		End Get
		Set(ByVal value As clsUITreeNode)
			_oTreeNode = value
		End Set
	End Property
	''' <summary>
	''' The six Boolean flags TX to RZ all start True.
	''' </summary>
	Private _bTX As Boolean = True
	Public Property TX() As Boolean
		Get
			Return _bTX
		End Get
		Set(ByVal value As Boolean)
			_bTX = value
		End Set
	End Property
	Private _bTY As Boolean = True
	Public Property TY() As Boolean
		Get
			Return _bTY
		End Get
		Set(ByVal value As Boolean)
			_bTY = value
		End Set
	End Property
	Private _bTZ As Boolean = True
	Public Property TZ() As Boolean
		Get
			Return _bTZ
		End Get
		Set(ByVal value As Boolean)
			_bTZ = value
		End Set
	End Property
	Private _bRX As Boolean = True
	Public Property RX() As Boolean
		Get
			Return _bRX
		End Get
		Set(ByVal value As Boolean)
			_bRX = value
		End Set
	End Property
	Private _bRY As Boolean = True
	Public Property RY() As Boolean
		Get
			Return _bRY
		End Get
		Set(ByVal value As Boolean)
			_bRY = value
		End Set
	End Property
	Private _bRZ As Boolean = True
	Public Property RZ() As Boolean
		Get
			Return _bRZ
		End Get
		Set(ByVal value As Boolean)
			_bRZ = value
		End Set
	End Property
	Public Overrides ReadOnly Property ElementType() As clsObjectSelection.ElementTypes
		Get
			Return clsObjectSelection.ElementTypes.Support
		End Get
	End Property
	''' <summary>
	''' MemberwiseClone is shallow, so Node and the other reference fields are shared and only the
	''' tree node is replaced. Throws if TreeNode is Nothing.
	''' </summary>
	Public Overrides Function Clone() As clsUIObject
		Dim oNewItem As clsUISupport = MemberwiseClone()
		' TreeNode.Clone builds a parentless node of the same runtime type, so this cast holds
		' when the original node is a clsUITreeNodeSupport.
		Dim oNewTreeNode As clsUITreeNodeSupport = Me.TreeNode.Clone()
		oNewTreeNode.UIObject = oNewItem
		oNewItem.TreeNode = oNewTreeNode
		Return oNewItem
	End Function
End Class
Public MustInherit Class clsUIMember
    Inherits clsUIObject
	''' <summary>
	''' Shared, so every member sees one TreeView.
	''' </summary>
	Public Shared TreeViewObject As System.Windows.Forms.TreeView
	Public RotationAngle As Double
	Public ForceOnMembers As New List(Of clsUIForceOnMember)
	Public ContinuousLoadsOnMembers As New List(Of clsUIContinuousLoad)
	Public ConnectingMembers As New List(Of clsUIMember)
	Public Supports As New List(Of clsUISupport)
	Public OtherSupportWidth As Double = 300
	Public MemberSupportWidth As Double = 300
	Public UseManualMemberwidth As Boolean = False


	Public StartNode As clsUINode
	Public EndNode As clsUINode
	''' <summary>
	''' Each end holds six semicolon-separated values, all zero by default.
	''' </summary>
	Public EndRelease As String = "0;0;0;0;0;0"
	Public StartRelease As String = "0;0;0;0;0;0"

	Public Material As clsMaterial
	Public Section As clsSection
	''' <summary>
	''' Keyed by a Double so the nodes stay ordered by key. The member Clone methods give the copy a
	''' fresh empty list.
	''' </summary>
	Public IntermediateNodes As New SortedList(Of Double, clsNode)
	Public ManualBucklingLenghtZ As Double = 1
	Public ManualBucklingLenghtY As Double = 1
	Public UseManualBucklingLenghtY As Boolean = False
	Public UseManualBucklingLenghtZ As Boolean = False

	Public BucklingLenghtY As Double = 1
	Public BucklingLenghtZ As Double = 1
	Public BucklingTypeZ As Integer = 1
	Public BucklingTypeY As Integer = 1
	Public AddSelfWeights As Boolean = True

	Public LTBucklingTypeUpper As Double = 1
	Public LTBucklingTypeLower As Double = 1
	Public LTBucklingLenghtLower As Double = 1
	Public LTBucklingLenghtUpper As Double = 1
	Public UseManualLTBUpper As Boolean = False
	Public UseManualLTBLower As Boolean = False
	Public LoadLevel As Double = 0
	''' <summary>
	''' The Z and Y displacement limits each hold a type, a value and a divisor for a local and a
	''' global check, with the same defaults in both directions.
	''' </summary>
	Public DisplacementLimitZLocalType As Integer = 2
	Public DisplacementLimitZGlobalType As Integer = 1
	Public DisplacementLimitZLocalValue As Double = 30
	Public DisplacementLimitZGlobalValue As Double = 50
	Public DisplacementLimitZLocalDiv As Integer = 300
	Public DisplacementLimitZGlobalDiv As Integer = 150


	Public DisplacementLimitYLocalType As Integer = 2
	Public DisplacementLimitYGlobalType As Integer = 1
	Public DisplacementLimitYLocalValue As Double = 30
	Public DisplacementLimitYGlobalValue As Double = 50
	Public DisplacementLimitYLocalDiv As Integer = 300
	Public DisplacementLimitYGlobalDiv As Integer = 150
    ''' <summary>
    ''' Straight-line distance between StartNode and EndNode, so both must be set. For example,
    ''' (0,0,0) to (3,4,0) gives Sqrt(9+16+0) = 5.
    ''' </summary>
    Public ReadOnly Property Lenght()
        Get
            Return Math.Sqrt((Me.EndNode.x - Me.StartNode.x) ^ 2 + (Me.EndNode.y - Me.StartNode.y) ^ 2 + (Me.EndNode.z - Me.StartNode.z) ^ 2)
        End Get
    End Property
    ''' <summary>
    ''' Shadows rather than Overrides, so code holding a clsUIObject reference gets the base
    ''' property. Both versions read and write the same _oTreeNode field.
    ''' </summary>
    Public Shadows Property TreeNode() As clsUITreeNodeMember
        Get
            Return _oTreeNode
        End Get
        Set(ByVal value As clsUITreeNodeMember)
            _oTreeNode = value
        End Set
    End Property
    Public Overrides ReadOnly Property ElementType() As clsObjectSelection.ElementTypes
        Get
            Return clsObjectSelection.ElementTypes.Member
        End Get
    End Property
End Class
Public Class clsUINode
    Inherits clsUIObject
    Private _nx As Double = 0
    Public Property x() As Double
        Get
            Return _nx
        End Get
        Set(ByVal value As Double)
            _nx = value
        End Set
    End Property
    Private _ny As Double = 0
    Public Property y() As Double
        Get
            Return _ny
        End Get
        Set(ByVal value As Double)
            _ny = value
        End Set
    End Property
    Private _nz As Double = 0
    Public Property z() As Double
        Get
            Return _nz
        End Get
        Set(ByVal value As Double)
            _nz = value
        End Set
    End Property
	Public Overrides Property TreeNode() As clsUITreeNode
		Get
			Return _oTreeNode
		End Get
		Set(ByVal value As clsUITreeNode)
			_oTreeNode = value
		End Set
	End Property
	''' <summary>
	''' Hidden from property grids; the value is the same as the base default.
	''' </summary>
	<Browsable(False)> _
 Public Overrides ReadOnly Property ElementType() As clsObjectSelection.ElementTypes
		Get
			Return clsObjectSelection.ElementTypes.Node
		End Get
	End Property
	Public Overrides Function Clone() As clsUIObject
		Dim oNewItem As clsUINode = MemberwiseClone()
		Dim oNewTreeNode As clsUITreeNodeNode = Me.TreeNode.Clone()
		oNewTreeNode.UIObject = oNewItem
		oNewItem.TreeNode = oNewTreeNode
		Return oNewItem
	End Function
End Class

Public Class clsUISteelMember
    Inherits clsUIMember
	Public UsePlasticTheory As Boolean = True

	''' <summary>
	''' Apart from IntermediateNodes, the copy shares the original's load, connection and support
	''' lists and its Material and Section objects.
	''' </summary>
	Public Overrides Function Clone() As clsUIObject
		Dim oNewItem As clsUISteelMember = MemberwiseClone()
		Dim oNewTreeNode As clsUITreeNodeMember = Me.TreeNode.Clone()
		oNewTreeNode.UIObject = oNewItem
		oNewItem.TreeNode = oNewTreeNode
		' Gives the copy its own empty list, so adding intermediate nodes to one member does not
		' change the other.
		oNewItem.IntermediateNodes = New SortedList(Of Double, clsNode)
		Return oNewItem
	End Function
End Class
Public Class clsUITimberMember
    Inherits clsUIMember
	''' <summary>
	''' Each instance creates its own material, but Clone's shallow copy makes the original and the
	''' copy share it.
	''' </summary>
	Public FloorMaterial As New clsMaterial(clsMaterial.MaterialTypes.Timber, "Lastul. 22 EN312-6")
	Public FinishingAgainstMoisture As Boolean = False
	Public LoadDuration As DesignCode.LoadDurationClasses
	Public ServiceClass As DesignCode.TimberServiceClasses
	Public FloorBeam As Boolean = False
	Public FloorSupportedOnFourSides As Boolean = False
	Public FloorSlabThickness As Double = 0
	Public DistanceBetweenBeams As Double = 0.4
	Public FloorWidth As Double = 4
	Public FloorStiffeners As Boolean
	Public GlueConnection As Integer = 1
	Private _SectionChanged As Boolean = False
	Public Overrides Function Clone() As clsUIObject
		Dim oNewItem As clsUITimberMember = MemberwiseClone()
		Dim oNewTreeNode As clsUITreeNodeMember = Me.TreeNode.Clone()
		oNewTreeNode.UIObject = oNewItem
		oNewItem.TreeNode = oNewTreeNode
		' Same reset as the steel member: intermediate nodes are not carried into the copy.
		oNewItem.IntermediateNodes = New SortedList(Of Double, clsNode)
		Return oNewItem
	End Function
End Class
''' <summary>
''' Adds nothing to the trapezoidal load; the separate type lets self-weight loads be told apart
''' from other continuous loads.
''' </summary>
Public Class clsUISelfWeight
    Inherits clsUIContinuousTrapezoidalLoad
End Class


Public Class clsUITrussJoint
    Inherits clsUIJoint
	''' <summary>
	''' SetJointNode needs Chord to be set; the web members may be Nothing.
	''' </summary>
	Public Chord As clsUISteelMember
	Public Diagonal1 As clsUISteelMember = Nothing
	Public Diagonal2 As clsUISteelMember = Nothing
	Public Vertical3 As clsUISteelMember = Nothing
	Public Vertical4 As clsUISteelMember = Nothing
    Public Node As clsUINode
    Public Welda As Double
    Public Gap As Double
    ''' <summary>
    ''' Shallow copy, so the copy refers to the same chord, web member and node objects as the
    ''' original.
    ''' </summary>
    Public Overrides Function Clone() As clsUIObject
        Dim NewItem As clsUITrussJoint = MemberwiseClone()
        Dim oNewTreeNode As clsUITreeNodeJoint = Me.TreeNode.Clone()
        oNewTreeNode.UIObject = NewItem
        NewItem.TreeNode = oNewTreeNode
        Return (NewItem)
    End Function
    ''' <summary>
    ''' Sets Node to whichever end of the web member lies closer to the line through the chord. The
    ''' web member is Diagonal1 if set, else Vertical3, else Vertical4. If all three are Nothing,
    ''' the call fails at memb.StartNode.
    ''' </summary>
    Public Sub SetJointNode()
        Dim memb As clsUIMember
        If Diagonal1 IsNot Nothing Then
            memb = Diagonal1
        Else
            memb = Vertical3
            If memb Is Nothing Then
                memb = Vertical4
            End If
        End If
        Dim nodes As New List(Of clsUINode)
        nodes.Add(memb.StartNode)
        nodes.Add(memb.EndNode)
        Dim ChordStartPoint As New clsPoint3D
        Dim ChordEndPoint As New clsPoint3D
        ChordStartPoint.x = Chord.StartNode.x
        ChordStartPoint.y = Chord.StartNode.y
        ChordStartPoint.z = Chord.StartNode.z
        ChordEndPoint.x = Chord.EndNode.x
        ChordEndPoint.y = Chord.EndNode.y
        ChordEndPoint.z = Chord.EndNode.z

        Dim Distances As New List(Of Double)
        Dim ChordVector As New clsVector3D(ChordStartPoint, ChordEndPoint, False)
        For Each node As clsUINode In nodes
            Dim NodePoint As New clsPoint3D
            NodePoint.x = node.x
            NodePoint.y = node.y
            NodePoint.z = node.z

            ' Vector from the chord's start to this end of the web member.
            Dim NodeVector As New clsVector3D(NodePoint.x - ChordStartPoint.x, NodePoint.y - ChordStartPoint.y, NodePoint.z - ChordStartPoint.z, False)
            Dim MemberVectorLenght As Double = clsMath.VectorProjectionLengthOnVector(NodeVector, ChordVector)
            ' Pythagoras: the vector's length is the hypotenuse and its projection along the chord
            ' is one side, leaving the perpendicular distance. Abs keeps rounding from putting a
            ' negative under the root. For a chord from (0,0,0) to (10,0,0) and an end at (5,3,0),
            ' with a projection of 5: Sqrt(34 - 25) = 3.
            Dim Distance As Double = Math.Sqrt(Math.Abs(NodeVector.Length() ^ 2 - MemberVectorLenght ^ 2))
            Distances.Add(Distance)
        Next

        ' The end with the smaller distance wins, and a tie picks StartNode. With ends at (2,0,0)
        ' and (5,3,0) on the chord above, the distances are 0 and 3, so Node becomes StartNode.
        If Distances(0) > Distances(1) Then
            Me.Node = memb.EndNode
        Else
            Me.Node = memb.StartNode
        End If
    End Sub
End Class
