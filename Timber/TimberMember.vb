' Holds the inputs, settings and results of a design check on one timber beam: report location and
' names, page and image layout values, utilization ratios per check, the point and combination
' where each maximum occurs, displacement results in Z and Y, both plain and G-prefixed, and
' bearing checks. The constructor stores the beam and design code, then sets the report folder
' through its property so the stored path gains a trailing separator. Nearly every property is a
' direct pass-through to its backing field, with no validation or copying. Array getters hand out
' the stored array itself, so a caller that writes into it changes this member's state.
Imports JalmeTra
Imports System.Drawing


Partial Public Class TimberMember
    'Timberdata
    'Design
    Public ReportPath As String
    Public ReportName As String
    ''' <summary>
    ''' Declared without an As clause, so it is typed Object and accepts a value of any type.
    ''' </summary>
    Public SimpleReportPath


    Public BeamLenght As Double

    'Beräkningsbar
    Public UR As Double

    'deformation
    Public URDisplacementZ As Double
    Public URDisplacementY As Double
    Public URDeformationZ As Double
    Public URDeformationY As Double
    ''' <summary>
    ''' All six flags start False, so none of the Z or Y deformation options is active until a
    ''' caller switches it on.
    ''' </summary>
    Public UDeformationZinUse As Boolean = False
    Public UdeformationZLocal As Boolean = False
    Public UdeformationZglobal As Boolean = False
    Public UDeformationYInUse As Boolean = False
    Public UdeformationYLocal As Boolean = False
    Public UdeformationYglobal As Boolean = False
    ''' <summary>
    ''' Each of these twelve lists is created empty with every new instance, so adding to one never
    ''' meets Nothing.
    ''' </summary>
    Private Disp1Z As New List(Of Double)
    Private Disp1Y As New List(Of Double)
    Private Disp1ZG As New List(Of Double)
    Private Disp1YG As New List(Of Double)
    Private Disp2Z As New List(Of Double)
    Private Disp2Y As New List(Of Double)
    Private Disp2ZG As New List(Of Double)
    Private Disp2YG As New List(Of Double)

    Private Disp3Z As New List(Of Double)
    Private Disp3Y As New List(Of Double)
    Private Disp3ZG As New List(Of Double)
    Private Disp3YG As New List(Of Double)


    ''' <summary>
    ''' These limits, like the two deformation limits below, default to 0 until assigned.
    ''' </summary>
    Public DisplacementLimitZLocal As Double
    Public DisplacementLimitYLocal As Double
    Public DisplacementLimitZGlobal As Double
    Public DisplacementLimitYGlobal As Double

    Public DeformatioLimitZ As Double
    Public DeformationLimitY As Double

    ''' <summary>
    ''' This field is public, so writing to it directly skips the trailing separator that
    ''' ReportFolder adds.
    ''' </summary>
    Public _sReportFolder As String = ""

    ''' <summary>
    ''' The constructor receives a clsBeam but stores it here as a clsBeamTimber, so the object
    ''' passed in must be convertible to that type at runtime or the constructor fails.
    ''' </summary>
    Public Beam As clsBeamTimber
    Public oUIMember As Object

    Public Property ReportFolder As String
        Get
            Return _sReportFolder
        End Get
        Set(ByVal value As String)
            _sReportFolder = value
            ' Makes sure the folder ends with a directory separator so a file name can be appended
            ' directly, e.g. "C:\Reports" becomes "C:\Reports\". An empty string becomes the bare
            ' separator, and Nothing throws on EndsWith.
            If Not _sReportFolder.EndsWith(IO.Path.DirectorySeparatorChar) Then _sReportFolder += IO.Path.DirectorySeparatorChar
        End Set
    End Property

    ''' <summary>
    ''' The assignments run in order: beam, then design code, then report folder. A failure in an
    ''' earlier step leaves the later fields unset.
    ''' </summary>
    Sub New(ByVal oBeam As clsBeam, ByVal oDesignCode As DesignCode, ByVal oReportFolder As String)

        Beam = oBeam
        ' Me. points to the property, not to the type that shares its name.
        Me.DesignCode = oDesignCode

        ' Goes through the ReportFolder property rather than the field, so a folder such as
        ' "D:\Out" is stored as "D:\Out\" and later code can append a file name directly.
        ReportFolder = oReportFolder

    End Sub

    Private _DesignCode As DesignCode
    ''' <summary>
    ''' Plain pass-through with no checks, so it can be set to Nothing after construction.
    ''' </summary>
    Public Property DesignCode As DesignCode
        Get
            Return _DesignCode
        End Get
        Set(ByVal value As DesignCode)
            _DesignCode = value
        End Set
    End Property

    Public LDB As LanguageDataBase
    ''' <summary>
    ''' 30 is the default until LineHeight is set, and any integer is accepted, including zero or
    ''' negative values.
    ''' </summary>
    Private _LineHeight As Integer = 30

    Public Property LineHeight As Integer
        Get
            Return _LineHeight
        End Get
        Set(ByVal value As Integer)
            _LineHeight = value
        End Set
    End Property

    ''' <summary>
    ''' 700 is the default until PageWidth is set. Like LineHeight, it is not validated.
    ''' </summary>
    Private _PageWidth As Integer = 700

    Public Property PageWidth As Integer
        Get
            Return _PageWidth
        End Get
        Set(ByVal value As Integer)
            _PageWidth = value
        End Set
    End Property
    Public WeakestComponent As String

    'images
    Public _DisplacementDiagram As Bitmap
    ''' <summary>
    ''' Public field with a default of 330. It is not tied to the bitmap's actual size.
    ''' </summary>
    Public ImageHeight As Integer = 330

    ''' <summary>
    ''' Returns Nothing until an image is assigned. The backing field is public, so writing
    ''' _DisplacementDiagram directly has the same effect as using this property.
    ''' </summary>
    Public Property DisplacementDiagram As Bitmap
        Get
            Return _DisplacementDiagram
        End Get
        Set(ByVal value As Bitmap)
            _DisplacementDiagram = value
        End Set
    End Property

    ''' <summary>
    ''' These two arrays stay Nothing until assigned through URY or URBuckling, so reading an
    ''' element before that throws instead of returning 0.
    ''' </summary>
    Private URYValues() As Double
    Private URBucklingValues() As Double
    Public URVibration As Double
    Public URVibrationFrequency As Double
    Public URVibrationDeflection As Double

    ''' <summary>
    ''' A bound of 3 gives four Integer slots, indexed 0 to 3 and all 0, so reading these arrays
    ''' before any assignment is safe.
    ''' </summary>
    Private DisplacementYMaxPointValues(3) As Integer
    Private DisplacementGYMaxPointValues(3) As Integer

    ''Propertyes
    Public Property URY() As Double()
        Get
            Return URYValues
        End Get
        Set(ByVal value As Double())
            URYValues = value
        End Set
    End Property
    Public Property URBuckling() As Double()
        Get
            Return URBucklingValues
        End Get
        Set(ByVal value As Double())
            URBucklingValues = value
        End Set
    End Property

    Public Property DisplacementYMaxPoint() As Integer()
        Get
            Return DisplacementYMaxPointValues
        End Get
        Set(ByVal value As Integer())
            DisplacementYMaxPointValues = value
        End Set
    End Property

    Public Property DisplacementGYMaxPoint() As Integer()
        Get
            Return DisplacementGYMaxPointValues
        End Get
        Set(ByVal value As Integer())
            DisplacementGYMaxPointValues = value
        End Set
    End Property

    Private URZValues() As Double
    Private URNormalforceValues() As Double
    Private URBiAxialValues() As Double

    Private DisplacementZMaxPointValues(3) As Integer
    Private DisplacementGZMaxPointValues(3) As Integer

    ''' <summary>
    ''' These public fields and the private-backed properties below behave the same way: each starts
    ''' at 0 and holds whatever was last written, with no range check.
    ''' </summary>
    Public MaxURZPoint As Integer
    Public MaxURYPoint As Integer
    Public MaxURBucklingPoint As Integer
    Public MaxURLateralTorsionalBucklingPoint As Integer
    ''' <summary>
    ''' An explicit initializer of 0 matches the default that the public Integer fields around it
    ''' already get.
    ''' </summary>
    Private _MaxURNormalForcePoint As Integer = 0
    Private _MaxURshearZPoint As Integer = 0
    Private _MaxURShearYPoint As Integer = 0
    Private _MaxURBiAxialPoint As Integer = 0
    Private _MaxURShearYCombination As Integer = 0
    Private _MaxURNormalForceCombination As Integer = 0
    Private _MaxURBucklingCombination As Integer = 0
    Public MaxURLateralTorsionalBucklingCombination As Integer
    ''' <summary>
    ''' Each of these four combination arrays also has four slots, 0 to 3, so it lines up index for
    ''' index with the matching max-point and max-value arrays.
    ''' </summary>
    Private DisplacementYMaxCombinationValues(3) As Integer
    Private DisplacementGYMaxCombinationValues(3) As Integer
    Private DisplacementZMaxCombinationValues(3) As Integer
    Private DisplacementGZMaxCombinationValues(3) As Integer
    Private _MaxURShearZCombination As Integer = 0
    Public MaxURYCombination As Integer
    Public MaxURZCombination As Integer
    Public MaxURBiAxialCombination As Integer



    ''' <summary>
    ''' Only a reference is stored here. It is not set by the constructor and stays Nothing until
    ''' assigned.
    ''' </summary>
    Public oModel As clsModel

    Public MaxURYValue As Double
    Public MaxURZValue As Double

    Public MaxURBiAxialValue As Double
    Public MaxURNormalForceValue As Double
    Public MaxURBucklingValue As Double
    Public MaxURLateralTorsionalBucklingValue As Double
    Public MaxURShearZValue As Double
    Public MaxURShearYValue As Double

    ''Propertyes
    Private URShearZValues() As Double
    Private URShearYValues() As Double
    Private URLateralTorsionalBucklingValues() As Double
    ''' <summary>
    ''' Four Double slots each, starting at 0.0, sized to match the four-slot max-point and
    ''' max-combination arrays.
    ''' </summary>
    Private DisplacementYMaxValues(3) As Double
    Private DisplacementZMaxValues(3) As Double

    ''' <summary>
    ''' Unlike the max arrays, these per-result arrays have no size, so they stay Nothing until a
    ''' caller assigns them.
    ''' </summary>
    Private DisplacementZQPValues() As Double
    Private DisplacementZFrValues() As Double

    Private DisplacementZChValues() As Double

    Private DisplacementYQPValues() As Double
    Private DisplacementYFrValues() As Double

    Private DisplacementYChValues() As Double

    ''' <summary>
    ''' Same four-slot layout as the plain Y and Z max arrays, starting at 0.0.
    ''' </summary>
    Private DisplacementGYMaxValues(3) As Double
    Private DisplacementGZMaxValues(3) As Double

    ''' <summary>
    ''' Nothing until assigned, like the plain Z and Y result arrays above.
    ''' </summary>
    Private DisplacementGZQPValues() As Double
    Private DisplacementGZFrValues() As Double
    Private DisplacementGZChValues() As Double

    Private DisplacementGYQPValues() As Double
    Private DisplacementGYFrValues() As Double
    Private DisplacementGYChValues() As Double

    ''' <summary>
    ''' Created empty with each instance, so callers can add checks straight away, unlike
    ''' DeformationInfo, which starts as Nothing.
    ''' </summary>
    Public BearingChecks As New List(Of BearingCheck)
    ''' <summary>
    ''' Nothing until assigned through MaxNormalForce.
    ''' </summary>
    Private MaxNormalForceValues() As Double

    Public Property URZ() As Double()
        Get
            Return URZValues
        End Get
        Set(ByVal value As Double())
            URZValues = value
        End Set
    End Property

    Public Property URNormalforce() As Double()
        Get
            Return URNormalforceValues
        End Get
        Set(ByVal value As Double())
            URNormalforceValues = value
        End Set
    End Property

    Public Property URBiAxial() As Double()
        Get
            Return URBiAxialValues
        End Get
        Set(ByVal value As Double())
            URBiAxialValues = value
        End Set
    End Property


    Public Property DisplacementZMaxPoint() As Integer()
        Get
            Return DisplacementZMaxPointValues
        End Get
        Set(ByVal value As Integer())
            DisplacementZMaxPointValues = value
        End Set
    End Property

    Public Property DisplacementGZMaxPoint() As Integer()
        Get
            Return DisplacementGZMaxPointValues
        End Get
        Set(ByVal value As Integer())
            DisplacementGZMaxPointValues = value
        End Set
    End Property


    Public Property MaxURNormalForcePoint As Integer
        Get
            Return _MaxURNormalForcePoint
        End Get
        Set(ByVal value As Integer)
            _MaxURNormalForcePoint = value
        End Set
    End Property

    Public Property MaxURshearZPoint As Integer
        Get
            Return _MaxURshearZPoint
        End Get
        Set(ByVal value As Integer)
            _MaxURshearZPoint = value
        End Set
    End Property

    Public Property MaxURShearYPoint As Integer
        Get
            Return _MaxURShearYPoint
        End Get
        Set(ByVal value As Integer)
            _MaxURShearYPoint = value
        End Set
    End Property

    Public Property MaxURBiAxialPoint As Integer
        Get
            Return _MaxURBiAxialPoint
        End Get
        Set(ByVal value As Integer)
            _MaxURBiAxialPoint = value
        End Set
    End Property

    Public Property MaxURShearYCombination As Integer
        Get
            Return _MaxURShearYCombination
        End Get
        Set(ByVal value As Integer)
            _MaxURShearYCombination = value
        End Set
    End Property

    Public Property MaxURNormalForceCombination As Integer
        Get
            Return _MaxURNormalForceCombination
        End Get
        Set(ByVal value As Integer)
            _MaxURNormalForceCombination = value
        End Set
    End Property

    Public Property MaxURBucklingCombination As Integer
        Get
            Return _MaxURBucklingCombination
        End Get
        Set(ByVal value As Integer)
            _MaxURBucklingCombination = value
        End Set
    End Property

    Public Property DisplacementYMaxCombination() As Integer()
        Get
            Return DisplacementYMaxCombinationValues
        End Get
        Set(ByVal value As Integer())
            DisplacementYMaxCombinationValues = value
        End Set
    End Property

    Public Property DisplacementGYMaxCombination() As Integer()
        Get
            Return DisplacementGYMaxCombinationValues
        End Get
        Set(ByVal value As Integer())
            DisplacementGYMaxCombinationValues = value
        End Set
    End Property

    Public Property DisplacementZMaxCombination() As Integer()
        Get
            Return DisplacementZMaxCombinationValues
        End Get
        Set(ByVal value As Integer())
            DisplacementZMaxCombinationValues = value
        End Set
    End Property

    Public Property DisplacementGZMaxCombination() As Integer()
        Get
            Return DisplacementGZMaxCombinationValues
        End Get
        Set(ByVal value As Integer())
            DisplacementGZMaxCombinationValues = value
        End Set
    End Property


    Public Property MaxURShearZCombination As Integer
        Get
            Return _MaxURShearZCombination
        End Get
        Set(ByVal value As Integer)
            _MaxURShearZCombination = value
        End Set
    End Property


    ''' <summary>
    ''' Like the other array properties, this hands out the live array, so changing an element
    ''' through the returned reference changes it here as well.
    ''' </summary>
    Public Property URshearZ() As Double()
        Get
            Return URShearZValues
        End Get
        Set(ByVal value As Double())
            URShearZValues = value
        End Set
    End Property

    Public Property URshearY() As Double()
        Get
            Return URShearYValues
        End Get
        Set(ByVal value As Double())
            URShearYValues = value
        End Set
    End Property


    Public Property URLateralTorsionalBuckling() As Double()
        Get
            Return URLateralTorsionalBucklingValues
        End Get
        Set(ByVal value As Double())
            URLateralTorsionalBucklingValues = value
        End Set
    End Property

    ''' <summary>
    ''' Reading this before any assignment returns the four zeroed slots, not Nothing.
    ''' </summary>
    Public Property DisplacementYMax() As Double()
        Get
            Return DisplacementYMaxValues
        End Get
        Set(ByVal value As Double())
            DisplacementYMaxValues = value
        End Set
    End Property

    Public Property DisplacementZMax() As Double()
        Get
            Return DisplacementZMaxValues
        End Get
        Set(ByVal value As Double())
            DisplacementZMaxValues = value
        End Set
    End Property

    ''' <summary>
    ''' Reading this before any assignment returns Nothing, because its backing array is never
    ''' sized.
    ''' </summary>
    Public Property DisplacementZQP() As Double()
        Get
            Return DisplacementZQPValues
        End Get
        Set(ByVal value As Double())
            DisplacementZQPValues = value
        End Set
    End Property

    Public Property DisplacementZFr() As Double()
        Get
            Return DisplacementZFrValues
        End Get
        Set(ByVal value As Double())
            DisplacementZFrValues = value
        End Set
    End Property

    Public Property DisplacementZCh() As Double()
        Get
            Return DisplacementZChValues
        End Get
        Set(ByVal value As Double())
            DisplacementZChValues = value
        End Set
    End Property

    Public Property DisplacementYQP() As Double()
        Get
            Return DisplacementYQPValues
        End Get
        Set(ByVal value As Double())
            DisplacementYQPValues = value
        End Set
    End Property

    Public Property DisplacementYFr() As Double()
        Get
            Return DisplacementYFrValues
        End Get
        Set(ByVal value As Double())
            DisplacementYFrValues = value
        End Set
    End Property

    Public Property DisplacementYCh() As Double()
        Get
            Return DisplacementYChValues
        End Get
        Set(ByVal value As Double())
            DisplacementYChValues = value
        End Set
    End Property

    Public Property DisplacementGYMax() As Double()
        Get
            Return DisplacementGYMaxValues
        End Get
        Set(ByVal value As Double())
            DisplacementGYMaxValues = value
        End Set
    End Property

    Public Property DisplacementGZMax() As Double()
        Get
            Return DisplacementGZMaxValues
        End Get
        Set(ByVal value As Double())
            DisplacementGZMaxValues = value
        End Set
    End Property

    Public Property DisplacementGZQP() As Double()
        Get
            Return DisplacementGZQPValues
        End Get
        Set(ByVal value As Double())
            DisplacementGZQPValues = value
        End Set
    End Property

    Public Property DisplacementGZFr() As Double()
        Get
            Return DisplacementGZFrValues
        End Get
        Set(ByVal value As Double())
            DisplacementGZFrValues = value
        End Set
    End Property

    Public Property DisplacementGZCh() As Double()
        Get
            Return DisplacementGZChValues
        End Get
        Set(ByVal value As Double())
            DisplacementGZChValues = value
        End Set
    End Property

    Public Property DisplacementGYQP() As Double()
        Get
            Return DisplacementGYQPValues
        End Get
        Set(ByVal value As Double())
            DisplacementGYQPValues = value
        End Set
    End Property

    Public Property DisplacementGYFr() As Double()
        Get
            Return DisplacementGYFrValues
        End Get
        Set(ByVal value As Double())
            DisplacementGYFrValues = value
        End Set
    End Property

    Public Property DisplacementGYCh() As Double()
        Get
            Return DisplacementGYChValues
        End Get
        Set(ByVal value As Double())
            DisplacementGYChValues = value
        End Set
    End Property

    ''' <summary>
    ''' Pass-through to an array that starts as Nothing, so callers must check for Nothing before
    ''' indexing.
    ''' </summary>
    Public Property MaxNormalForce() As Double()
        Get
            Return MaxNormalForceValues
        End Get
        Set(ByVal value As Double())
            MaxNormalForceValues = value
        End Set
    End Property


    ''' <summary>
    ''' Plain public values with no default beyond 0 or Nothing, each set directly by whatever code
    ''' fills in the results.
    ''' </summary>
    Public URBearing As Double
    Public DesignFor As String
    Public WeakestDirection As String
    Public WeakestCombination As String

    Private CrossSection As TimberSection
    ''' <summary>
    ''' Declared without New, so it is Nothing until a list is assigned, and calling Add before that
    ''' throws.
    ''' </summary>
    Public DeformationInfo As List(Of String)
End Class
