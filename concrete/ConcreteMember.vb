' Holds a concrete beam with its design code, report locations and a large set of public result
' fields for the member's checks, plus one helper that prepares moments at the beam ends. The
' constructor casts the incoming beam to the concrete beam type, stores the design code and makes
' the report folder end with a separator. Apart from those assignments and the initial values
' below, nothing here writes the result fields; callers read and write them directly.
' HandleMomentZeroPoints reads one point of one combination from Beam.Results, so Beam must be set
' and its results filled before it is called.
Option Explicit On
Option Strict On

Imports JalmeTra
Imports ZenneVan

Partial Public Class ConcreteMember
#Region "Fields"
    ''' <summary>
    ''' Backing store for the Beam property. The constructor writes it through that property, which
    ''' does no checking, so a caller can replace the beam later, including with Nothing.
    ''' </summary>
    Dim _Beam As clsBeamConcrete
    Public ReportPath As String = ""
    Public SimpleReportPath As String
    Public LDB As LanguageDataBase
    Public ReportFolder As String = ""
    Public oUIMember As Object
    Dim CrossSection As New ConcreteSection
#End Region
#Region "New"
    ''' <summary>
    ''' oBeam must be a clsBeamConcrete or Nothing, because CType on a reference type throws
    ''' InvalidCastException for any other runtime type. oReportFolder must not be Nothing, because
    ''' EndsWith is called on it.
    ''' </summary>
    Public Sub New(ByVal oBeam As clsBeam, ByVal oDesignCode As DesignCode, ByVal oReportFolder As String)
        Beam = CType(oBeam, clsBeamConcrete)
        DesignCode = oDesignCode
        ' The folder is stored first and then adjusted in place. For example, "C:\out" becomes
        ' "C:\out\" on Windows, while "C:\out\" is left as it is.
        ReportFolder = oReportFolder
        ' The folder always ends with a directory separator, so file names can be appended to it directly.
        If Not ReportFolder.EndsWith(IO.Path.DirectorySeparatorChar) Then
            ReportFolder += IO.Path.DirectorySeparatorChar
        End If
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Plain pass-through to _Beam with no validation. Code that reads Beam.Results fails if it was
    ''' never assigned.
    ''' </summary>
    Public Property Beam() As clsBeamConcrete
        Get
            Return _Beam
        End Get
        Set(ByVal Value As clsBeamConcrete)
            _Beam = Value
        End Set
    End Property
#End Region
#Region "Member variables"
    Public DesignCode As DesignCode
    Public oModel As clsModel
    Public ReportName As String
    Public UR As Double
    Public DisplacementDiagram As System.Drawing.Bitmap
    ''' <summary>
    ''' Each nested list starts empty, with no inner lists. An inner list must be added before any
    ''' element is indexed.
    ''' </summary>
    Public StiffnessRatioY As New List(Of List(Of Double))
    Public StiffnessRatioZ As New List(Of List(Of Double))
    Public SigmaSY As New List(Of List(Of Double))
    Public SigmaSZ As New List(Of List(Of Double))
    Public SigmaCY As New List(Of List(Of Double))
    Public SigmaCZ As New List(Of List(Of Double))
    Public MinStiffnessRatioYValue As Double
    Public MinStiffnessRatioZValue As Double
    Public StiffnessY As New List(Of List(Of Double))
    Public StiffnessZ As New List(Of List(Of Double))
    Public CrackWidthsY As New List(Of List(Of Double))
    Public CrackWidthsZ As New List(Of List(Of Double))
    ''' <summary>
    ''' Array fields declared without a size, like these, start as Nothing and must be assigned
    ''' before their Length or elements are used. The list fields start as empty lists instead.
    ''' </summary>
    Public CrackWidthsYCh As Double()
    Public CrackWidthsZCh As Double()
    Public CrackWidthsYFr As Double()
    Public CrackWidthsZFr As Double()
    Public CrackWidthsYQp As Double()
    Public CrackWidthsZQp As Double()
    Public CrackingMomentYPos As New List(Of List(Of Double))
    Public CrackingMomentZPos As New List(Of List(Of Double))
    Public CrackingMomentYNeg As New List(Of List(Of Double))
    Public CrackingMomentZNeg As New List(Of List(Of Double))
    Public DisplacementsY As New List(Of List(Of Double))
    Public DisplacementsZ As New List(Of List(Of Double))
    Public DisplacementsGY As New List(Of List(Of Double))
    Public DisplacementsGZ As New List(Of List(Of Double))
    Public URZ As Double()
    Public URY As Double()
    Public URNormalForce As Double()
    Public MaxURNormalForceValue As Double = 0
    Public MaxURNormalForceCombination As Integer
    Public MaxURNormalForcePoint As Integer
    Public URYZ As Double()
    Public MaxURZvalue As Double = 0
    Public MaxURYvalue As Double = 0
    Public MaxURYCombination As Integer
    Public MaxURZCombination As Integer
    Public MaxURYPoint As Integer = 0
    Public MaxURZPoint As Integer = 0
    Public MaxSecondOrderMoment As Double = 0
    Public MaxURYZValue As Double
    Public MaxURYZCombination As Integer
    Public MaxURYZPoint As Integer
    Public URshearZ As Double()
    Public URshearY As Double()
    Public URTorsion As Double()
    Public MaxURshearZvalue As Double
    Public MaxURshearYvalue As Double
    Public MaxURTorsionValue As Double
    Public MaxURshearYCombination As Integer
    Public MaxURshearZCombination As Integer
    Public MaxURTorsionCombination As Integer
    Public MaxURshearYPoint As Integer = 0
    Public MaxURshearZPoint As Integer = 0
    Public MaxURTorsionPoint As Integer = 0
    Public LineHeight As Integer = 30
    Public PageWidth As Integer = 700
    Public ImageHeight As Integer = 330
    Public SecondOrderMomentsY As New List(Of Double())
    Public SecondOrderMomentsZ As New List(Of Double())
    Public SecondOrderMomentY As Double()
    Public SecondOrderMomentZ As Double()
    Public MaxSecondOrderMomentY As Double
    Public MaxSecondOrderMomentZ As Double
    Public MaxNormalForce As Double()
    Public MaxMomentY As Double()
    Public MaxMomentZ As Double()
    Public MaxPosMomentY As Double()
    Public MaxPosMomentZ As Double()
    Public MaxNegMomentY As Double()
    Public MaxNegMomentZ As Double()
    Public DeltaFtdMy As New List(Of List(Of Double))
    Public DeltaFtdMz As New List(Of List(Of Double))
    Public DeltaFTZ As New List(Of List(Of Double))
    Public DeltaFTY As New List(Of List(Of Double))
    Public AsminY As New List(Of List(Of Double))
    Public AsminZ As New List(Of List(Of Double))
    Public AsY As New List(Of Double)
    Public AsZ As New List(Of Double)
    Public AswminY As New List(Of List(Of Double))
    Public AswminZ As New List(Of List(Of Double))
    Public AswY As New List(Of Double)
    Public AswZ As New List(Of Double)
    Public MaxNormalForceCombination As Integer
    Public MaxNormalForceCombinationSLS As Integer
    Public DesignFor As String
    Public WeakestDirection As String
    Public WeakestComponent As String = ""
    Public WeakestCombination As String
    Public URConcreteCover As Double()
    Public MaxURConcreteCoverPoint As Integer
    Public MaxURConcreteCoverValue As Double
    Public URCrackingY As Double()
    Public URCrackingZ As Double()
    Public URMinimumReinforcementY As Double()
    Public URMinimumReinforcementZ As Double()
    Public MaxURMinimumReinforcementYCombination As Integer
    Public MaxURMinimumReinforcementZCombination As Integer
    Public MaxURMinimumReinforcementYPoint As Integer
    Public MaxURMinimumReinforcementZPoint As Integer
    Public MaxURMinimumReinforcementYValue As Double
    Public MaxURMinimumReinforcementZValue As Double
    Public URMinimumShearReinforcementY As Double()
    Public URMinimumShearReinforcementZ As Double()
    Public MaxURMinimumShearReinforcementYCombination As Integer
    Public MaxURMinimumShearReinforcementZCombination As Integer
    Public MaxURMinimumShearReinforcementYPoint As Integer
    Public MaxURMinimumShearReinforcementZPoint As Integer
    Public MaxURMinimumShearReinforcementYValue As Double
    Public MaxURMinimumShearReinforcementZValue As Double
    Public URsmaxSpacingY As Double()
    Public URsmaxSpacingZ As Double()
    Public URsmaxSpacingYPoint As Integer
    Public URsmaxSpacingZPoint As Integer
    Public URsmaxSpacingYCombination As Integer
    Public URsmaxSpacingZCombination As Integer
    Public URsmaxSpacingYValue As Double
    Public URsmaxSpacingZValue As Double
    Public URConcreteStressYQP As Double()
    Public URConcreteStressZQP As Double()
    Public MaxURConcreteStressYCombinationQP As Integer
    Public MaxURConcreteStressZCombinationQP As Integer
    Public MaxURConcreteStressYValueQP As Double
    Public MaxURConcreteStressZValueQP As Double
    Public MaxURConcreteStressYPointQP As Integer
    Public MaxURConcreteStressZPointQP As Integer
    Public URConcreteStressYCH As Double()
    Public URConcreteStressZCH As Double()
    Public MaxURConcreteStressYCombinationCH As Integer
    Public MaxURConcreteStressZCombinationCH As Integer
    Public MaxURConcreteStressYValueCH As Double
    Public MaxURConcreteStressZValueCH As Double
    Public MaxURConcreteStressYPointCH As Integer
    Public MaxURConcreteStressZPointCH As Integer
    Public URReinforcementStressYCH As Double()
    Public URReinforcementStressZCH As Double()
    Public MaxURReinforcementStressYCombinationCH As Integer
    Public MaxURReinforcementStressZCombinationCH As Integer
    Public MaxURReinforcementStressYValueCH As Double
    Public MaxURReinforcementStressZValueCH As Double
    Public MaxURReinforcementStressYPointCH As Integer
    Public MaxURReinforcementStressZPointCH As Integer
    Public MaxURCrackingYCombination As Integer
    Public MaxURCrackingZCombination As Integer
    Public MaxURCrackingYPoint As Integer
    Public MaxURCrackingZPoint As Integer
    ''' <summary>
    ''' These displacement maxima are preallocated with three slots each (indices 0 to 2), unlike
    ''' the scalar maxima around them. The matching combination and point arrays below have the same
    ''' size, so one index can address value, combination and point together.
    ''' </summary>
    Public MaxURDisplacementZValue As Double() = New Double(2) {}
    Public MaxURDisplacementYValue As Double() = New Double(2) {}
    Public URDisplacementZ As Double()
    Public URDisplacementY As Double()
    Public MaxURDisplacementZCombination As Integer() = New Integer(2) {}
    Public MaxURDisplacementYCombination As Integer() = New Integer(2) {}
    Public MaxURDisplacementZPoint As Integer() = New Integer(2) {}
    Public MaxURDisplacementYPoint As Integer() = New Integer(2) {}
    Public MaxDisplacementLZ As Double
    Public MaxDisplacementGZ As Double
    Public MaxDisplacementLY As Double
    Public MaxDisplacementGY As Double
    Public DisplacementLimitZLocal As Double
    Public DisplacementLimitYLocal As Double
    Public DisplacementLimitZGlobal As Double
    Public DisplacementLimitYGlobal As Double
    Public DesignMomentY As New List(Of List(Of Double))
    Public DesignMomentZ As New List(Of List(Of Double))
    Public MaxURCrackingZValue As Double
    Public MaxURCrackingYValue As Double
    Public MaxCrackWidthYValue As Double
    Public MaxCrackWidthZValue As Double
    Public InterationOutputFile As Boolean = False
    ''' <summary>
    ''' Starts as an empty list, so loops over it do nothing until entries are added.
    ''' </summary>
    Public BearingChecks As New List(Of BearingCheck)
    Public URBearing As Double
#End Region
#Region "Methods"
    ''' <summary>
    ''' This function returns the zero points of the local Y And local Z moments
    ''' If point has no local Y or local Z momennt 1 is returned (instead Of 0)
    ''' So moments always have the correct sign
    ''' </summary>
    ''' <param name="CombinationNumber"></param>
    ''' <param name="PointNumber"></param>
    Private Function HandleMomentZeroPoints(ByVal CombinationNumber As Integer, ByVal PointNumber As Integer) As Double()
        ' Two slots: index 0 takes the moment vector's j component and index 1 its k component.
        ' Both start as the raw values and are only overwritten at the first and last points.
        Dim dblDummy(1) As Double
        ' The tests use <=, so a magnitude of exactly 1 is also replaced. It keeps the magnitude
        ' of 1 but may take a different sign from its neighbour.
        Const dblMinimumMoment As Double = 1.0 ' 1 Nm is selected as minimum moment

        ' Store my and mz

        dblDummy(0) = Beam.Results(CombinationNumber).MomentPoints(PointNumber).Vector.j
        dblDummy(1) = Beam.Results(CombinationNumber).MomentPoints(PointNumber).Vector.k

        ' Start point?
        If PointNumber = 0 Then
            ' Worked example: if j at point 0 is 0.4 and j at point 1 is -250, the result is -1.
            ' If point 1 were +250 or exactly 0, the result would be +1, because the neighbour
            ' test is >= 0.
            If Math.Abs(Beam.Results(CombinationNumber).MomentPoints(PointNumber).Vector.j) <= dblMinimumMoment Then
                If Beam.Results(CombinationNumber).MomentPoints(PointNumber + 1).Vector.j >= 0 Then
                    dblDummy(0) = dblMinimumMoment
                Else
                    dblDummy(0) = -dblMinimumMoment
                End If
            End If
            ' The k component is tested separately from j. One component can be replaced while the
            ' other keeps its raw value.
            If Math.Abs(Beam.Results(CombinationNumber).MomentPoints(PointNumber).Vector.k) <= dblMinimumMoment Then
                If Beam.Results(CombinationNumber).MomentPoints(PointNumber + 1).Vector.k >= 0 Then
                    dblDummy(1) = dblMinimumMoment
                Else
                    dblDummy(1) = -dblMinimumMoment
                End If
            End If
        End If

        ' End point?
        If PointNumber = Beam.Results(CombinationNumber).MomentPoints.Count - 1 Then
            If Math.Abs(Beam.Results(CombinationNumber).MomentPoints(PointNumber).Vector.j) <= dblMinimumMoment Then
                If Beam.Results(CombinationNumber).MomentPoints(PointNumber - 1).Vector.j >= 0 Then
                    dblDummy(0) = dblMinimumMoment
                Else
                    dblDummy(0) = -dblMinimumMoment
                End If
            End If
            If Math.Abs(Beam.Results(CombinationNumber).MomentPoints(PointNumber).Vector.k) <= dblMinimumMoment Then
                If Beam.Results(CombinationNumber).MomentPoints(PointNumber - 1).Vector.k >= 0 Then
                    dblDummy(1) = dblMinimumMoment
                Else
                    dblDummy(1) = -dblMinimumMoment
                End If
            End If
        End If

        'Store results

        If dblDummy(1) > dblMinimumMoment And dblDummy(1) < 0 Then
            dblDummy(1) = dblMinimumMoment
        End If

        ' The caller gets a fresh two-element array each time. Changing it does not affect
        ' Beam.Results.
        Return dblDummy

    End Function
#End Region
End Class
