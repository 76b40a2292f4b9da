''' <summary>
''' Base for model elements, holding a Name that starts as an empty string, a numeric Id starting at
''' 0, a Visible flag starting True and a back-reference to the owning clsModel, which
''' clsModel.AddElement sets.
''' </summary>
Public Class clsModelObject

    Private _sName As String = ""
    Public Property Name() As String
        Get
            Return Me._sName
        End Get
        Set(ByVal Value As String)
            Me._sName = Value
        End Set
    End Property

    Private _id As Long
    Public Property Id() As Long
        Get
            Return Me._id
        End Get
        Set(ByVal Value As Long)
            _id = Value
        End Set
    End Property


    Private _bVisible As Boolean = True
    Public Property Visible() As Boolean
        Get
            Return Me._bVisible
        End Get
        Set(ByVal Value As Boolean)
            _bVisible = Value
        End Set
    End Property


    Private _oModel As clsModel = Nothing
    Public Property Model() As clsModel
        Get
            Return Me._oModel
        End Get
        Set(ByVal Value As clsModel)
            _oModel = Value
        End Set
    End Property
End Class
