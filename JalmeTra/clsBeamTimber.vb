''' <summary>
''' Holds the timber-specific input settings of a beam on top of what it inherits from clsBeam. The
''' members are private fields with defaults, exposed through pass-through properties, plus two
''' public fields. No member computes anything, validates its input or depends on another, so they
''' can be set in any order. Floor-related values are kept alongside the beam's own buckling and
''' loading values.
''' </summary>
Public Class clsBeamTimber
    Inherits clsBeam
    ''' <summary>
    ''' Both buckling curve names start as "a0" and are held as free text, so any string, including
    ''' Nothing, is accepted and kept.
    ''' </summary>
    Private _bBucklingYCurve As String = "a0"
    Private _bBucklingZCurve As String = "a0"
    Private _FinishingAgainstMoisture As Boolean = False
    ''' <summary>
    ''' The upper and lower lengths default to 0.0, so a beam starts with zero for both until a
    ''' caller sets them.
    ''' </summary>
    Private _LTBucklingLenghtUpper As Double = 0.0
    Private _LTBucklingLenghtLower As Double = 0.0
    Private _LTBucklingTypeUpper As Double = 0.0 'Distance of the elastic restaraint to the neutral fiber of the cross section. The restraint will only be considered if EInertia of the elastic restrainnt divided by the length of the beam is bigger than 0.8EJy/l (see page 70 in Eurocode 5 1996-1-1)

    Private _LTBucklingTypeLower As Double = 0.0 'Distance of the elastic restaraint to the neutral fiber of the cross section. The restraint will only be considered if EInertia of the elastic restrainnt divided by the length of the beam is bigger than 0.8EJy/l (see page 70 in Eurocode 5 1996-1-1)

    ''' <summary>
    ''' Each flag starts False and is paired by name with the upper or lower length and type fields
    ''' above.
    ''' </summary>
    Private _UseManualLTBUpper As Boolean = False
    Private _UseManualLTBLower As Boolean = False
    Private _LoadLevel As Double = 0.0 'So far only used in EC5
    Private _eLoadDuration As DesignCode.LoadDurationClasses = DesignCode.LoadDurationClasses.Longterm
    ''' <summary>
    ''' This is a public field, so it is read and written directly rather than through a property.
    ''' It has no initializer, so it starts at the enum's zero value, not at the Longterm default
    ''' set on the private field above.
    ''' </summary>
    Public LoadDuration As DesignCode.LoadDurationClasses 'Lastvaraktighetsklass
    ''' <summary>
    ''' Also a public field; it starts at Class1 unless a caller assigns another service class.
    ''' </summary>
    Public ServiceClass As DesignCode.TimberServiceClasses = DesignCode.TimberServiceClasses.Class1
    Private _IsFloorBeam As Boolean = False
    ''' <summary>
    ''' It has no initializer, so like the floor width on the next line it starts at 0.0.
    ''' </summary>
    Private _DistanceBetweenBeams As Double 'Of the floor
    Private _FloorWidth As Double
    ''' <summary>
    ''' Each new beam creates its own floor material object at construction. The FloorMaterial
    ''' property can replace it, and Nothing is accepted.
    ''' </summary>
    Private _oFloorMaterial As New clsMaterial(clsMaterial.MaterialTypes.Timber, "Lastul. 22 EN312-6")
    ''' <summary>
    ''' An Integer setting that starts at 0; the range of values it may take is not checked anywhere
    ''' here.
    ''' </summary>
    Private _GlueConnection As Integer = 0

    ''' <summary>
    ''' These floor options start as False or 0.0, so floor-specific input stays off until a caller
    ''' sets it.
    ''' </summary>
    Private _FloorSupportedOnFourSides As Boolean = False
    Private _FloorSlabThickness As Double = 0.0
    Private _FloorStiffeners As Boolean = False
    Private _DoubleBeams As Boolean = False
    ''' <summary>
    ''' Eurocode
    ''' </summary>
    ''' <remarks>BS code</remarks>
    Public Property BucklingYCurve As String
        Get
            Return _bBucklingYCurve
        End Get
        Set(value As String)
            _bBucklingYCurve = value
        End Set
    End Property
    ''' <summary>
    ''' Eurocode
    ''' </summary>
    ''' <remarks>BS code</remarks>
    Public Property BucklingZCurve As String
        Get
            Return _bBucklingZCurve
        End Get
        Set(value As String)
            _bBucklingZCurve = value
        End Set
    End Property

    Public Property FinishingAgainstMoisture As Boolean
        Get
            Return _FinishingAgainstMoisture
        End Get
        Set(value As Boolean)
            _FinishingAgainstMoisture = value
        End Set
    End Property
    ''' <summary>
    ''' Like every property here, the setter stores the value unchanged, so negative or zero lengths
    ''' are kept as given.
    ''' </summary>
    Public Property LTBucklingLenghtUpper As Double
        Get
            Return _LTBucklingLenghtUpper
        End Get
        Set(value As Double)
            _LTBucklingLenghtUpper = value
        End Set
    End Property
    Public Property LTBucklingLenghtLower As Double
        Get
            Return _LTBucklingLenghtLower
        End Get
        Set(value As Double)
            _LTBucklingLenghtLower = value
        End Set
    End Property
    Public Property LTBucklingTypeUpper As Double
        Get
            Return _LTBucklingTypeUpper
        End Get
        Set(value As Double)
            _LTBucklingTypeUpper = value
        End Set
    End Property
    Public Property LTBucklingTypeLower As Double
        Get
            Return _LTBucklingTypeLower
        End Get
        Set(value As Double)
            _LTBucklingTypeLower = value
        End Set
    End Property
    Public Property UseManualLTBUpper As Boolean
        Get
            Return _UseManualLTBUpper
        End Get
        Set(value As Boolean)
            _UseManualLTBUpper = value
        End Set
    End Property
    Public Property UseManualLTBLower As Boolean
        Get
            Return _UseManualLTBLower
        End Get
        Set(value As Boolean)
            _UseManualLTBLower = value
        End Set
    End Property
    Public Property LoadLevel As Double
        Get
            Return _LoadLevel
        End Get
        Set(value As Double)
            _LoadLevel = value
        End Set
    End Property
    ''' <summary>
    ''' The public name FloorBeam reads and writes the private _IsFloorBeam flag; the differing name
    ''' matters when searching for uses.
    ''' </summary>
    Public Property FloorBeam As Boolean
        Get
            Return _IsFloorBeam
        End Get
        Set(value As Boolean)
            _IsFloorBeam = value
        End Set
    End Property
    Public Property DistanceBetweenBeams As Double
        Get
            Return _DistanceBetweenBeams
        End Get
        Set(value As Double)
            _DistanceBetweenBeams = value
        End Set
    End Property
    Public Property FloorWidth As Double
        Get
            Return _FloorWidth
        End Get
        Set(value As Double)
            _FloorWidth = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the stored reference itself rather than building a new material object.
    ''' </summary>
    Public Property FloorMaterial As clsMaterial
        Get
            Return _oFloorMaterial
        End Get
        Set(value As clsMaterial)
            _oFloorMaterial = value
        End Set
    End Property
    ''' <summary>
    ''' Any Integer is accepted and stored as is.
    ''' </summary>
    Public Property GlueConnection As Integer
        Get
            Return _GlueConnection
        End Get
        Set(value As Integer)
            _GlueConnection = value
        End Set
    End Property

    Public Property FloorSupportedOnFourSides As Boolean
        Get
            Return _FloorSupportedOnFourSides
        End Get
        Set(value As Boolean)
            _FloorSupportedOnFourSides = value
        End Set
    End Property

    Public Property FloorSlabThickness As Double
        Get
            Return _FloorSlabThickness
        End Get
        Set(value As Double)
            _FloorSlabThickness = value
        End Set
    End Property

    Public Property FloorStiffeners As Boolean
        Get
            Return _FloorStiffeners
        End Get
        Set(value As Boolean)
            _FloorStiffeners = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False like the other floor flags, and the setter keeps whatever it is given.
    ''' </summary>
    Public Property DoubleBeams As Boolean
        Get
            Return _DoubleBeams
        End Get
        Set(value As Boolean)
            _DoubleBeams = value
        End Set
    End Property
End Class
