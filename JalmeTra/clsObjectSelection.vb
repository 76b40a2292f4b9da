''' <summary>
''' Records a selected object's name, numeric Id and element kind through plain properties over
''' private fields; a new instance starts with an empty name, Id 0 and kind Node.
''' </summary>
Public Class clsObjectSelection

    Private _szObjectName As String = ""
    Private _id As Long
    Private _eElementType As ElementTypes = ElementTypes.Node

    ''' <summary>
    ''' Plural and alternate names share their singular's value, so they compare equal to it and
    ''' ToString cannot tell them apart.
    ''' </summary>
    Enum ElementTypes
        Node
        Member
        Load
        Support
        View
        ColumnFooting
        Joint
        Nodes = Node
        Members = Member
        Loads = Load
        Supports = Support
        TrussJoints = Joint
        clsNodalLoad = Load
    End Enum

    Property ObjectName As String
        Get
            ObjectName = Me._szObjectName
        End Get
        Set(value As String)
            _szObjectName = value
        End Set
    End Property

    Property Id As Long
        Get
            Id = Me._id
        End Get
        Set(value As Long)
            _id = value
        End Set
    End Property

    Property ElementType() As ElementTypes
        Get
            Return _eElementType
        End Get
        Set(ByVal value As ElementTypes)
            _eElementType = value
        End Set
    End Property

End Class
