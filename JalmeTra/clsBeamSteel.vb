''' <summary>
''' Extends clsBeam with steel design settings held as plain stored values: a UsePlasticTheory flag
''' that starts True, Upper and Lower pairs of manual flags, lengths and type values that start
''' False or 0, and a LoadLevel. No property in this class validates, converts or derives anything,
''' and none of them is read here, so keeping the pairs consistent is up to the caller.
''' </summary>
Public Class clsBeamSteel
    Inherits clsBeam

    Public Sub New()

    End Sub

    Private _UsePlasticTheory As Boolean = True
    Public Property UsePlasticTheory() As Boolean
        Get
            Return _UsePlasticTheory
        End Get
        Set(ByVal value As Boolean)
            _UsePlasticTheory = value
        End Set
    End Property

    ''' <summary>
    ''' Upper and Lower are independent pairs: each manual flag sits beside its own length and type
    ''' value, and setting one side never touches the other.
    ''' </summary>
    Private _UseManualLTBUpper As Boolean = False
    Public Property UseManualLTBUpper() As Boolean
        Get
            Return _UseManualLTBUpper
        End Get
        Set(ByVal value As Boolean)
            _UseManualLTBUpper = value
        End Set
    End Property

    Private _UseManualLTBLower As Boolean = False
    Public Property UseManualLTBLower() As Boolean
        Get
            Return _UseManualLTBLower
        End Get
        Set(ByVal value As Boolean)
            _UseManualLTBLower = value
        End Set
    End Property

    Private _LTBucklingLenghtUpper As Double = 0
    Public Property LTBucklingLenghtUpper() As Double
        Get
            Return _LTBucklingLenghtUpper
        End Get
        Set(ByVal value As Double)
            _LTBucklingLenghtUpper = value
        End Set
    End Property
    Private _LTBucklingLenghtLower As Double = 0
    Public Property LTBucklingLenghtLower() As Double
        Get
            Return _LTBucklingLenghtLower
        End Get
        Set(ByVal value As Double)
            _LTBucklingLenghtLower = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Double starting at 0, with no check against a fixed set of values.
    ''' </summary>
    Private _LTBucklingTypeUpper As Double = 0
    Public Property LTBucklingTypeUpper() As Double
        Get
            Return _LTBucklingTypeUpper
        End Get
        Set(ByVal value As Double)
            _LTBucklingTypeUpper = value
        End Set
    End Property
    Private _LTBucklingTypeLower As Double = 0
    Public Property LTBucklingTypeLower() As Double
        Get
            Return _LTBucklingTypeLower
        End Get
        Set(ByVal value As Double)
            _LTBucklingTypeLower = value
        End Set
    End Property

    Private _LoadLevel As Double = 0
    Public Property LoadLevel() As Double
        Get
            Return _LoadLevel
        End Get
        Set(ByVal value As Double)
            _LoadLevel = value
        End Set
    End Property
End Class
