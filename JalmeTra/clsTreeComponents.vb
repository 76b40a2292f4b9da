' WinForms tree nodes that carry a reference back to the model object they display. The empty
' subclasses give each element kind its own node type, which the element Clone methods cast to.
Imports System.Windows.Forms
Public Class clsUITreeNode
    Inherits TreeNode
    ''' <summary>
    ''' Typed Object, so callers cast it. The element Clone methods set it on each cloned node.
    ''' </summary>
    Private _oUIObject As Object = Nothing
    Public Property UIObject() As Object
        Get
            Return _oUIObject
        End Get
        Set(ByVal value As Object)
            _oUIObject = value
        End Set
    End Property
End Class
Public Class clsUITreeNodeNode : Inherits clsUITreeNode : End Class
Public Class clsUITreeNodeSupport
    Inherits clsUITreeNode
End Class
Public Class clsUITreeNodeMember : Inherits clsUITreeNode : End Class
Public Class clsUITreeNodeForceOnMember : Inherits clsUITreeNode : End Class
Public Class clsUITreeNodeContinuousTrapezoidalLoad : Inherits clsUITreeNode : End Class
Public Class clsUITreeNodeJoint : Inherits clsUITreeNode : End Class
Public Class clsUITreeNodeColumnFooting : Inherits clsUITreeNode : End Class
