' Holds project metadata and the set of tree nodes the user has selected. clsProjectProperties
' stores a name, a designer and a date, and the date defaults to when the object is created.
' clsSelectedNodes keeps selected TreeNode objects keyed by their Text. It resets node colours
' when nodes leave the selection. It also decides whether a clicked node may join the current
' selection, which must share a parent category.
Imports System.Windows.Forms
Imports System.Drawing
Public Class clsProjectProperties
    Private _szName As String = ""
    Private _szDesigner As String = ""
    Private _szDesignDate As DateTime = Now
    Public Property Name() As String
        Get
            Return _szName
        End Get
        Set(ByVal value As String)
            _szName = value
        End Set
    End Property

    Public Property Designer() As String
        Get
            Return _szDesigner
        End Get
        Set(ByVal value As String)
            _szDesigner = value
        End Set
    End Property

    Public Property DesignDate() As DateTime
        Get
            Return _szDesignDate
        End Get
        Set(ByVal value As DateTime)
            _szDesignDate = value
        End Set
    End Property

End Class
Public Class clsSelectedNodes
    Private _colSelectedNodes As New Dictionary(Of String, TreeNode)
    Private Property SelectedNodes() As Dictionary(Of String, TreeNode)
        Get
            Return _colSelectedNodes
        End Get
        Set(ByVal value As Dictionary(Of String, TreeNode))
            _colSelectedNodes = value
        End Set
    End Property
    ''' <summary>
    ''' Copies the selected nodes into a new array in the dictionary's enumeration order. An empty
    ''' selection yields a zero-length array.
    ''' </summary>
    Public ReadOnly Property SelectedTreeNodes() As TreeNode()
        Get
            Dim oTreeNodes(SelectedNodes.Count - 1) As TreeNode
            Dim nCounter As Integer = 0
            For Each Node As TreeNode In SelectedNodes.Values
                oTreeNodes(nCounter) = Node
                nCounter += 1
            Next
            Return oTreeNodes
        End Get
    End Property

    ''' <summary>
    ''' Keys by node Text, so adding a second node with the same Text throws from Dictionary.Add.
    ''' </summary>
    Public Function Add(ByVal Node As TreeNode) As Boolean
        SelectedNodes.Add(Node.Text, Node)
        Return True
    End Function
    Public Function Count() As Integer
        Return SelectedNodes.Count

    End Function
    ''' <summary>
    ''' Restores default window colours and unchecks the node before dropping it from the selection.
    ''' </summary>
    Public Sub RemoveNode(ByVal Node As TreeNode)

        Node.BackColor = SystemColors.Window
        Node.ForeColor = SystemColors.WindowText

        Node.Checked = False
        SelectedNodes.Remove(Node.Text)

    End Sub
    ''' <summary>
    ''' Resets colours of all selected nodes but leaves their Checked state unchanged, then empties
    ''' the selection.
    ''' </summary>
    Public Sub RemoveSelected()

        For Each ChildNode As KeyValuePair(Of String, TreeNode) In SelectedNodes
            ChildNode.Value.BackColor = SystemColors.Window
            ChildNode.Value.ForeColor = SystemColors.WindowText
        Next
        SelectedNodes.Clear()

    End Sub
    ''' <summary>
    ''' Any node may start a selection. Otherwise the node's parent must be one of the four category
    ''' nodes named here, and its name must match the parent of the first node the dictionary
    ''' yields.
    ''' </summary>
    Public Function CheckNode(ByVal Node As TreeNode) As Boolean
        If SelectedNodes.Count = 0 Then
            Return True
        Else
            If Not Node.Parent Is Nothing Then
                Dim sParent As String = Node.Parent.Name
                Select Case sParent
                    Case "Node_Members", "Node_Loads", "Node_Nodes", "Node_Supports"
                        For Each selNode As TreeNode In SelectedNodes.Values
                            If selNode.Parent Is Nothing OrElse selNode.Parent.Name <> Node.Parent.Name Then
                                Return False
                            Else
                                Return True
                            End If
                        Next

                    Case Else
                        Return False
                End Select
            End If
            Return False
        End If

    End Function
    ''' <summary>
    ''' Returns a node only when exactly one is selected, and Nothing for zero or several.
    ''' </summary>
    Public Function GetFirstNode() As TreeNode
        If Not SelectedNodes Is Nothing And SelectedNodes.Count = 1 Then
            Return SelectedTreeNodes(0)
        Else
            Return Nothing
        End If

    End Function
End Class
