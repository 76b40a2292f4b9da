' Holds a structural model's objects (nodes, supports, loads, members, column footings and
' joints), each kind both in a dictionary keyed by Id for lookup and in a list kept in insertion
' order. Members are further split into concrete, timber and steel lists. Every add and remove
' method updates a dictionary and its list together, so the pair stay in step only while callers
' go through these methods rather than the exposed collections. One counter, _NextId, supplies ids
' for all kinds, and adds with an explicit id push it past that id. CloneModel copies every
' object, then repoints their cross-references to the copies by Id.
Imports JalmeTra

Public Class DataModel
    Public Event objectAdded(ByRef addedObject As clsUIObject)
    Public Event objectRemoved(ByRef removedObject As clsUIObject)
    Public Event nodesRemoved()
    Public Event supportsRemoved()
    Public Event membersRemoved()
    Public Event loadsRemoved()

    ''' <summary>
    ''' Primary stores, one per kind, keyed by id. The getXWithId and removeX methods and
    ''' CloneModel's rewiring all find objects through these keys.
    ''' </summary>
    Private _Nodes As New Dictionary(Of Long, clsUINode)
    Private _Supports As New Dictionary(Of Long, clsUISupport)
    Private _Loads As New Dictionary(Of Long, clsUILoad)
    Private _Members As New Dictionary(Of Long, clsUIMember)
    Private _ColumnFootings As New Dictionary(Of Long, clsUIColumnFooting)
    Private _Joints As New Dictionary(Of Long, clsUIJoint)

    ''' <summary>
    ''' Hold the same objects as the dictionaries above, in the order they were added. Name searches
    ''' and CloneModel iterate these lists, so an object present in only one of a pair is invisible
    ''' to half the methods.
    ''' </summary>
    Private _NodeList As New List(Of clsUINode)
    Private _LoadList As New List(Of clsUILoad)
    Private _SupportList As New List(Of clsUISupport)
    Private _MemberList As New List(Of clsUIMember)
    Private _ColumnFootingList As New List(Of clsUIColumnFooting)
    Private _JointList As New List(Of clsUIJoint)

    ''' <summary>
    ''' Subsets of _MemberList by concrete type. addMember, removeMember, removeAllMembers and
    ''' CloneModel keep them in step, and a member of none of the three types appears in no subset
    ''' list.
    ''' </summary>
    Private _ConcreteMembers As New List(Of clsUIConcreteMember)
    Private _TimberMembers As New List(Of clsUITimberMember)
    Private _SteelMembers As New List(Of clsUISteelMember)

    ''' <summary>
    ''' Next id to hand out, shared by every kind of object. It starts at 1 and is raised only by
    ''' the add methods. No removal lowers it, so ids are not reused after a removal.
    ''' </summary>
    Private _NextId As Integer = 1

    ''' <summary>
    ''' Exposes _NextId, the next free id, not an id belonging to this model. CloneModel sets it on
    ''' the copy. Setting it at or below an id already in use makes the next automatic add of that
    ''' kind hit a duplicate key.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Id = _NextId
        End Get
        Set(ByVal NewId As Integer)
            _NextId = NewId
        End Set
    End Property

    ''' <summary>
    ''' Like the other collection properties, the getter hands out the live dictionary and the
    ''' setter swaps only this one. NodeList is left as it is, so a caller replacing one must
    ''' replace the other to keep lookup and iteration consistent.
    ''' </summary>
    Public Property Nodes() As Dictionary(Of Long, clsUINode)
        Get
            Return _Nodes
        End Get
        Set(ByVal NewNodes As Dictionary(Of Long, clsUINode))
            _Nodes = NewNodes
        End Set
    End Property

    Public Property Supports() As Dictionary(Of Long, clsUISupport)
        Get
            Return _Supports
        End Get
        Set(ByVal NewSupports As Dictionary(Of Long, clsUISupport))
            _Supports = NewSupports
        End Set
    End Property

    Public Property Loads() As Dictionary(Of Long, clsUILoad)
        Get
            Return _Loads
        End Get
        Set(ByVal NewLoads As Dictionary(Of Long, clsUILoad))
            _Loads = NewLoads
        End Set
    End Property

    Public Property Members() As Dictionary(Of Long, clsUIMember)
        Get
            Return _Members
        End Get
        Set(ByVal NewMembers As Dictionary(Of Long, clsUIMember))
            _Members = NewMembers
        End Set
    End Property

    Public Property ColumnFootings() As Dictionary(Of Long, clsUIColumnFooting)
        Get
            Return _ColumnFootings
        End Get
        Set(ByVal NewFootings As Dictionary(Of Long, clsUIColumnFooting))
            _ColumnFootings = NewFootings
        End Set
    End Property

    Public Property Joints() As Dictionary(Of Long, clsUIJoint)
        Get
            Return _Joints
        End Get
        Set(ByVal NewJoints As Dictionary(Of Long, clsUIJoint))
            _Joints = NewJoints
        End Set
    End Property

    Public Property NodeList() As List(Of clsUINode)
        Get
            Return _NodeList
        End Get
        Set(ByVal NewNodes As List(Of clsUINode))
            _NodeList = NewNodes
        End Set
    End Property

    Public Property LoadList() As List(Of clsUILoad)
        Get
            Return _LoadList
        End Get
        Set(ByVal NewLoads As List(Of clsUILoad))
            _LoadList = NewLoads
        End Set
    End Property

    Public Property SupportList() As List(Of clsUISupport)
        Get
            Return _SupportList
        End Get
        Set(ByVal Supports As List(Of clsUISupport))
            _SupportList = Supports
        End Set
    End Property

    Public Property MemberList() As List(Of clsUIMember)
        Get
            Return _MemberList
        End Get
        Set(ByVal NewMembers As List(Of clsUIMember))
            _MemberList = NewMembers
        End Set
    End Property

    Public Property ColumnFootingList() As List(Of clsUIColumnFooting)
        Get
            Return _ColumnFootingList
        End Get
        Set(ByVal NewFootings As List(Of clsUIColumnFooting))
            _ColumnFootingList = NewFootings
        End Set
    End Property

    Public Property JointList() As List(Of clsUIJoint)
        Get
            Return _JointList
        End Get
        Set(ByVal Joints As List(Of clsUIJoint))
            _JointList = Joints
        End Set
    End Property

    Public Property ConcreteMembers() As List(Of clsUIConcreteMember)
        Get
            Return _ConcreteMembers
        End Get
        Set(ByVal NewMembers As List(Of clsUIConcreteMember))
            _ConcreteMembers = NewMembers
        End Set
    End Property

    Public Property SteelMembers() As List(Of clsUISteelMember)
        Get
            Return _SteelMembers
        End Get
        Set(ByVal NewMembers As List(Of clsUISteelMember))
            _SteelMembers = NewMembers
        End Set
    End Property

    Public Property TimberMembers() As List(Of clsUITimberMember)
        Get
            Return _TimberMembers
        End Get
        Set(ByVal NewMembers As List(Of clsUITimberMember))
            _TimberMembers = NewMembers
        End Set
    End Property
    ''' <summary>
    ''' Looks the id up in the member dictionary and turns a missing key into Nothing instead of an
    ''' exception. The result is typed clsUIObject, so callers needing member fields cast it. The
    ''' node, load and support versions below work the same way on their own dictionaries.
    ''' </summary>
    Public Function getMemberWithId(ByVal Id As Long) As clsUIObject
        Try
            getMemberWithId = Members.Item(Id)
        Catch e1 As System.Collections.Generic.KeyNotFoundException
            Return Nothing
        Catch e2 As System.ArgumentNullException
            Return Nothing
        End Try
    End Function

    Public Function getNodeWithId(ByVal Id As Long) As clsUIObject
        Try
            getNodeWithId = Nodes.Item(Id)
        Catch e1 As System.Collections.Generic.KeyNotFoundException
            Return Nothing
        Catch e2 As System.ArgumentNullException
            Return Nothing
        End Try
    End Function

    Public Function getLoadWithId(ByVal Id As Long) As clsUIObject
        Try
            getLoadWithId = Loads.Item(Id)
        Catch e1 As System.Collections.Generic.KeyNotFoundException
            Return Nothing
        Catch e2 As System.ArgumentNullException
            Return Nothing
        End Try
    End Function

    Public Function getSupportWithId(ByVal Id As Long) As clsUIObject
        Try
            getSupportWithId = Supports.Item(Id)
        Catch e1 As System.Collections.Generic.KeyNotFoundException
            Return Nothing
        Catch e2 As System.ArgumentNullException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Scans NodeList in insertion order and returns the first node whose Name matches. With
    ''' duplicate names the earliest added node wins, and Nothing comes back when none match.
    ''' getMemberWithName does the same over MemberList.
    ''' </summary>
    Public Function getNodeWithName(ByVal Name As String) As clsUINode
        For Each Node As clsUINode In NodeList
            If Node.Name = Name Then
                Return Node
            End If
        Next
        getNodeWithName = Nothing
    End Function

    Public Function getMemberWithName(ByVal Name As String) As clsUIMember
        For Each Member As clsUIMember In MemberList
            If Member.Name = Name Then
                Return Member
            End If
        Next
        getMemberWithName = Nothing
    End Function

    ''' <summary>
    ''' Adds a member under a caller-chosen id. Dictionary.Add runs first because it throws
    ''' ArgumentException on a duplicate key. A taken id therefore leaves the lists, the member's Id
    ''' and _NextId untouched, and only a message is shown.
    ''' </summary>
    Public Sub addMember(ByVal Id As Integer, ByVal member As clsUIMember)
        Try
            _Members.Add(Id, member)
            member.Id = Id
            _MemberList.Add(member)
            ' Files the member in the subset list for its runtime type. A type matching none of
            ' the three is kept only in the main collections.
            If TypeOf member Is clsUIConcreteMember Then
                _ConcreteMembers.Add(member)
            ElseIf TypeOf member Is clsUITimberMember Then
                _TimberMembers.Add(member)
            ElseIf TypeOf member Is clsUISteelMember Then
                _SteelMembers.Add(member)
            End If
            ' Keeps automatic ids ahead of every explicit one. With _NextId at 5, adding id 9
            ' moves it to 10, while adding id 3 leaves it at 5.
            If _NextId <= Id Then
                _NextId = Id + 1
            End If
        Catch Expn As ArgumentException
            Dim msg As New MessageForm
            msg.Message = "ID " & Id & " exists already"
            msg.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Gives the member the current _NextId, then advances the counter by one. A duplicate key,
    ''' which can arise only after _NextId was set at or below an id in use, is swallowed with no
    ''' message and the member is not added.
    ''' </summary>
    Public Sub addMember(ByVal member As clsUIMember)
        Try
            _Members.Add(_NextId, member)
            _MemberList.Add(member)
            member.Id = _NextId
            If TypeOf member Is clsUIConcreteMember Then
                _ConcreteMembers.Add(member)
            ElseIf TypeOf member Is clsUITimberMember Then
                _TimberMembers.Add(member)
            ElseIf TypeOf member Is clsUISteelMember Then
                _SteelMembers.Add(member)
            End If
            _NextId += 1
        Catch Expn As ArgumentException
        End Try
    End Sub

    ''' <summary>
    ''' Stores the node under Id but does not write Id into the node. CloneModel keys its copy by
    ''' the node's own Id property, and the load, support, footing and joint explicit-id adds behave
    ''' the same way.
    ''' </summary>
    Public Sub addNode(ByVal Id As Integer, ByRef node As clsUINode)
        Try
            _Nodes.Add(Id, node)
            _NodeList.Add(node)
            If _NextId <= Id Then
                _NextId = Id + 1
            End If
        Catch Expn As ArgumentException
            Dim msg As New MessageForm
            msg.Message = "ID " & Id & " exists already"
            msg.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Catches every exception silently. On a duplicate key nothing is stored and _NextId does not
    ''' advance.
    ''' </summary>
    Public Sub addNode(ByRef node As clsUINode)
        Try
            _Nodes.Add(_NextId, node)
            _NodeList.Add(node)
            node.Id = _NextId
            _NextId += 1
        Catch ex As Exception

        End Try
    End Sub

    Public Sub addLoad(ByVal Id As Integer, ByRef load As clsUILoad)
        Try
            _Loads.Add(Id, load)
            _LoadList.Add(load)
            If _NextId <= Id Then
                _NextId = Id + 1
            End If
        Catch Expn As ArgumentException
            Dim msg As New MessageForm
            msg.Message = "ID " & Id & " exists already"
            msg.Show()
        End Try
    End Sub

    Public Sub addLoad(ByRef load As clsUILoad)
        Try
            _Loads.Add(_NextId, load)
            _LoadList.Add(load)
            load.Id = _NextId
            _NextId += 1
        Catch ex As Exception

        End Try
    End Sub

    Public Sub addSupport(ByVal Id As Integer, ByRef support As clsUISupport)
        Try
            _Supports.Add(Id, support)
            _SupportList.Add(support)
            If _NextId <= Id Then
                _NextId = Id + 1
            End If
        Catch Expn As ArgumentException
            Dim msg As New MessageForm
            msg.Message = "ID " & Id & " exists already"
            msg.Show()
        End Try
    End Sub

    Public Sub addColumnFooting(ByRef Footing As clsUIColumnFooting)
        Try
            _ColumnFootings.Add(_NextId, Footing)
            _ColumnFootingList.Add(Footing)
            Footing.Id = _NextId
            _NextId += 1
        Catch Expn As ArgumentException
            Dim msg As New MessageForm
            ' Id here is the class's Id property, that is _NextId, which is the key that collided;
            ' the same holds in the auto-id joint and support adds.
            msg.Message = "ID " & Id & " exists already"
            msg.Show()
        End Try
    End Sub

    Public Sub addColumnFooting(ByVal Id As Integer, ByRef footing As clsUIColumnFooting)
        Try
            _ColumnFootings.Add(Id, footing)
            _ColumnFootingList.Add(footing)
            If _NextId <= Id Then
                _NextId = Id + 1
            End If
        Catch Expn As ArgumentException
            Dim msg As New MessageForm
            msg.Message = "ID " & Id & " exists already"
            msg.Show()
        End Try
    End Sub

    Public Sub addJoint(ByRef Joint As clsUIJoint)
        Try
            _Joints.Add(_NextId, Joint)
            _JointList.Add(Joint)
            Joint.Id = _NextId
            _NextId += 1
        Catch Expn As ArgumentException
            Dim msg As New MessageForm
            msg.Message = "ID " & Id & " exists already"
            msg.Show()
        End Try
    End Sub

    Public Sub addJoint(ByVal Id As Integer, ByRef Joint As clsUIJoint)
        Try
            _Joints.Add(Id, Joint)
            _JointList.Add(Joint)
            If _NextId <= Id Then
                _NextId = Id + 1
            End If
        Catch Expn As ArgumentException
            Dim msg As New MessageForm
            msg.Message = "ID " & Id & " exists already"
            msg.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Catches every exception, not only a duplicate key, yet always reports it as an existing id.
    ''' </summary>
    Public Sub addSupport(ByRef support As clsUISupport)
        Try
            _Supports.Add(_NextId, support)
            _SupportList.Add(support)
            support.Id = _NextId
            _NextId += 1
        Catch ex As Exception
            Dim msg As New MessageForm
            msg.Message = "ID " & Id & " exists already"
            msg.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Item throws KeyNotFoundException for an unknown id and the catch swallows it, so removing an
    ''' absent id changes nothing. The object is fetched before removal so it can also be found in
    ''' the lists, where List.Remove drops its first equal occurrence.
    ''' </summary>
    Public Sub removeMember(ByVal Id As Long)
        Try
            Dim Member As clsUIMember = _Members.Item(Id)
            _Members.Remove(Id)
            _MemberList.Remove(Member)
            If TypeOf Member Is clsUIConcreteMember Then
                _ConcreteMembers.Remove(Member)
            ElseIf TypeOf Member Is clsUITimberMember Then
                _TimberMembers.Remove(Member)
            ElseIf TypeOf Member Is clsUISteelMember Then
                _SteelMembers.Remove(Member)
            End If

            ' Clears only this local variable. The object itself lives on wherever else it is
            ' referenced, for example from a load or joint.
            Member = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Members and supports that refer to this node keep that reference, so callers remove them
    ''' first. CloneModel looks up each member's and support's node by id and throws
    ''' KeyNotFoundException if the node is gone.
    ''' </summary>
    Public Sub removeNode(ByVal Id As Long)
        Try
            Dim Node As clsUINode = _Nodes.Item(Id)
            _Nodes.Remove(Id)
            _NodeList.Remove(Node)
            Node = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Public Sub removeLoad(ByVal Id As Long)
        Try
            Dim Load As clsUILoad = _Loads.Item(Id)
            _Loads.Remove(Id)
            _LoadList.Remove(Load)
            Load = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Public Sub removeSupport(ByVal Id As Long)
        Try
            Dim Support As clsUISupport = _Supports.Item(Id)
            _Supports.Remove(Id)
            _SupportList.Remove(Support)
            Support = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Public Sub removeColumnFooting(ByVal Id As Long)
        Try
            Dim Footing As clsUIColumnFooting = _ColumnFootings.Item(Id)
            ColumnFootings.Remove(Id)
            _ColumnFootingList.Remove(Footing)
            Footing = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Public Sub removeJoint(ByVal Id As Long)
        Try
            Dim Joint As clsUIJoint = _Joints.Item(Id)
            Joints.Remove(Id)
            _JointList.Remove(Joint)
            Joint = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Empties both stores without touching _NextId, so ids keep rising after a clear. The other
    ''' removeAll methods below behave the same way.
    ''' </summary>
    Public Sub removeAllNodes()
        Nodes.Clear()
        NodeList.Clear()
    End Sub

    Public Sub removeAllSupports()
        SupportList.Clear()
        Supports.Clear()
    End Sub

    ''' <summary>
    ''' Also clears the three subset lists, since they hold the same member objects.
    ''' </summary>
    Public Sub removeAllMembers()
        MemberList.Clear()
        Members.Clear()
        ConcreteMembers.Clear()
        SteelMembers.Clear()
        TimberMembers.Clear()
    End Sub

    Public Sub removeAllColumnFootings()
        ColumnFootingList.Clear()
        ColumnFootings.Clear()
    End Sub

    Public Sub removeAllJoints()
        JointList.Clear()
        Joints.Clear()
    End Sub


    Public Sub removeAllLoads()
        LoadList.Clear()
        Loads.Clear()
    End Sub

    ''' <summary>
    ''' Makes a deep copy in two passes. First each object is cloned into the new model, keyed by
    ''' its own Id. Then the copies' references are repointed by that Id, which must wait until
    ''' every kind is copied because footings refer to supports and loads refer to members. Nothing
    ''' is caught here, so a duplicate Id within a kind or a reference to an object absent from the
    ''' model throws out of the method.
    ''' </summary>
    Public Function CloneModel() As DataModel
        Dim newModel As New DataModel
        'clone all nodes
        For Each node As clsUINode In NodeList
            Dim newNode As clsUINode = node.Clone
            newModel.Nodes.Add(node.Id, newNode)
            newModel.NodeList.Add(newNode)
        Next
        'clone all members
        For Each member As clsUIMember In MemberList
            ' Members are copied only when they are one of the three subtypes, and each copy is
            ' also filed in its subset list.
            If TypeOf member Is clsUIConcreteMember Then
                Dim newMember As clsUIConcreteMember = member.Clone
                newModel.Members.Add(member.Id, newMember)
                newModel.MemberList.Add(newMember)
                newModel.ConcreteMembers.Add(newMember)
            ElseIf TypeOf member Is clsUITimberMember Then
                Dim newMember As clsUITimberMember = member.Clone
                newModel.Members.Add(member.Id, newMember)
                newModel.MemberList.Add(newMember)
                newModel.TimberMembers.Add(newMember)
            ElseIf TypeOf member Is clsUISteelMember Then
                Dim newMember As clsUISteelMember = member.Clone
                newModel.Members.Add(member.Id, newMember)
                newModel.MemberList.Add(newMember)
                newModel.SteelMembers.Add(newMember)
            End If
        Next
        'clone all footings
        For Each Footing As clsUIColumnFooting In ColumnFootingList
            Dim newFooting As clsUIColumnFooting = Footing.Clone
            newModel.ColumnFootings.Add(Footing.Id, newFooting)
            newModel.ColumnFootingList.Add(newFooting)
        Next
        'clone all joints
        For Each Joint As clsUIJoint In JointList
            ' Only truss joints are copied; a joint of any other type is left out of the new
            ' model.
            If TypeOf Joint Is clsUITrussJoint Then
                Dim newJoint As clsUITrussJoint = Joint.Clone
                newModel.Joints.Add(Joint.Id, newJoint)
                newModel.JointList.Add(newJoint)
            End If
        Next
        'clone all loads 
        For Each load As clsUILoad In LoadList
            ' Only these three load types are copied; any other load type is left out.
            If TypeOf load Is clsUIContinuousLoad Then
                Dim newLoad As clsUIContinuousLoad = load.Clone
                newModel.Loads.Add(load.Id, newLoad)
                newModel.LoadList.Add(newLoad)
            ElseIf TypeOf load Is clsUIContinuousTrapezoidalLoad Then
                Dim newLoad As clsUIContinuousTrapezoidalLoad = load.Clone()
                newModel.Loads.Add(load.Id, newLoad)
                newModel.LoadList.Add(newLoad)
            ElseIf TypeOf load Is clsUIForceOnMember Then
                Dim newLoad As clsUIForceOnMember = load.Clone
                newModel.Loads.Add(load.Id, newLoad)
                newModel.LoadList.Add(newLoad)
            End If
        Next
        'clone all supports
        For Each support As clsUISupport In SupportList
            Dim newSupport As clsUISupport = support.Clone
            newModel.Supports.Add(support.Id, newSupport)
            newModel.SupportList.Add(newSupport)
        Next
        'set references to objects
        For Each member As clsUIMember In newModel.MemberList
            member.StartNode = newModel.Nodes.Item(member.StartNode.Id)
            member.EndNode = newModel.Nodes.Item(member.EndNode.Id)
        Next
        For Each support As clsUISupport In newModel.SupportList
            support.Node = newModel.Nodes.Item(support.Node.Id)
        Next
        For Each footing As clsUIColumnFooting In newModel.ColumnFootingList
            footing.Support = newModel.Supports.Item(footing.Support.Id)
        Next
        ' Chord is looked up without a Nothing check, so every truss joint needs one. The two
        ' diagonals and two verticals are optional and stay Nothing when absent.
        For Each joint As clsUIJoint In newModel.JointList
            If TypeOf joint Is clsUITrussJoint Then
                Dim joint1 As clsUITrussJoint = joint
                joint1.Chord = newModel.Members.Item(joint1.Chord.Id)
                If joint1.Diagonal1 IsNot Nothing Then
                    joint1.Diagonal1 = newModel.Members(joint1.Diagonal1.Id)
                End If
                If joint1.Diagonal2 IsNot Nothing Then
                    joint1.Diagonal2 = newModel.Members(joint1.Diagonal2.Id)
                End If
                If joint1.Vertical3 IsNot Nothing Then
                    joint1.Vertical3 = newModel.Members(joint1.Vertical3.Id)
                End If
                If joint1.Vertical4 IsNot Nothing Then
                    joint1.Vertical4 = newModel.Members(joint1.Vertical4.Id)
                End If
            End If
        Next
        ' Only force-on-member and trapezoidal loads have a member reference repointed here;
        ' clsUIContinuousLoad copies keep theirs as Clone set it.
        For Each load As clsUILoad In newModel.LoadList
            If TypeOf load Is clsUIForceOnMember Then
                Dim load1 As clsUIForceOnMember = load
                load1.Member = newModel.Members.Item(load1.Member.Id)
            End If
            If TypeOf load Is clsUIContinuousTrapezoidalLoad Then
                Dim load1 As clsUIContinuousTrapezoidalLoad = load
                load1.Member = newModel.Members.Item(load1.Member.Id)
            End If
        Next
        ' Carries the counter over, so automatic ids added to the copy start past every id copied
        ' from this model.
        newModel.Id = _NextId
        Return newModel
    End Function

    Public Sub Refresh()

    End Sub

End Class
