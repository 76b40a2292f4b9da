''' <summary>
''' Checks one steel beam against every load-combination result it carries and, on request, writes
''' an HTML design report with drawings. Design resets the tallies through ClearUsageRatios, then
''' feeds each ULS or accidental result point by point into the single shared SteelSection held in
''' CrossSection, keeping per-point and per-combination maxima, while SLS results only update the
''' local and global displacement extremes in slots 1 to 3. After the loop it rebuilds deflection
''' curves, compares deflections with their limits and folds every ratio into UR. The report phase
''' replays each governing case through the same CrossSection, switching PrintReport off around
''' helper checks so that only the check of interest appends text. DrawDisplacementDiagram leaves a
''' bitmap in DisplacementDiagram that SaveDisplacementDiagram writes and releases, so each drawing
''' must be saved before the next one is drawn.
''' </summary>
Public Class SteelMember

    ''' <summary>
    ''' Full report file. Design sets it to the report folder plus CrossSection.PictureID plus
    ''' .html, and writes it there once all detail sections have been appended.
    ''' </summary>
    Public ReportPath As String
    ''' <summary>
    ''' _sReportFolder is public and bypasses the setter. A value assigned to it directly gets no
    ''' trailing separator.
    ''' </summary>
    Public _sReportFolder As String = ""
    ''' <summary>
    ''' The setter appends a directory separator so file names can be concatenated directly. The value must
    ''' not be Nothing, or EndsWith throws.
    ''' </summary>
    Public Property ReportFolder() As String
        Get
            Return _sReportFolder
        End Get
        Set(ByVal value As String)
            _sReportFolder = value
            ' Example: a folder given as reports becomes reports followed by the platform
            ' separator, while a folder that already ends in the separator is kept as it is.
            If Not _sReportFolder.EndsWith(IO.Path.DirectorySeparatorChar) Then _sReportFolder &= IO.Path.DirectorySeparatorChar
        End Set
    End Property
    Public ReportName As String = ""
    ''' <summary>
    ''' Summary-only copy of the report. It gets a new GUID file name in the report folder and is
    ''' written just after the verification bar, before the detailed check sections are added, so
    ''' each printed run creates a new file.
    ''' </summary>
    Public SimpleReportPath As String
    ''' <summary>
    ''' Source of every report text line through GiveLine. Design hands it to CrossSection first,
    ''' and a run with PrintReport True needs it assigned before Design is called.
    ''' </summary>
    Public LDB As JalmeTra.LanguageDataBase
    ''' <summary>
    ''' Member length used by DrawDisplacementDiagram. It keeps its default of 1 until Design copies
    ''' _Beam.Length, so a diagram drawn before Design is laid out for that default.
    ''' </summary>
    Public BeamLenght As Double = 1
    ''' <summary>
    ''' Governing ratio of the member. Design sets it to the largest of every strength, buckling and
    ''' deflection ratio, and the report phase rebuilds the same maximum in a fixed order to learn
    ''' which check supplies it.
    ''' </summary>
    Public UR As Double
    ''' <summary>
    ''' Per-point stress maxima over all ULS and accidental combinations, indexed like the force
    ''' points of the first result. ClearUsageRatios zeroes them, so only positive values ever
    ''' replace an entry.
    ''' </summary>
    Public MaxVonMises() As Double
    Public MaxSigmaMy() As Double
    Public MaxSigmaMz() As Double
    Public MaxSigmaN() As Double
    Public MaxTauShear() As Double
    Public MaxTauTorsion() As Double
    ''' <summary>
    ''' Largest bending or axial normal stress, and below it the largest shear or torsion stress,
    ''' over every point and combination of the run; each takes the largest single component, not a
    ''' sum.
    ''' </summary>
    Public MaxNormalStressValue As Double
    Public MaxShearStressValue As Double
    ''' <summary>
    ''' Cross-section class in force when each check's governing value was recorded. The report
    ''' replay puts it back on CrossSection before repeating that check, so the printed working uses
    ''' the class under which the check governed.
    ''' </summary>
    Private CrossSectionClassNormalForce As Double
    Private CrossSectionClassBendingY As Integer
    Private CrossSectionClassBendingZ As Integer
    Private CrossSectionClassBiaxial As Integer
    Private CrossSectionClassShearY As Integer
    Private CrossSectionClassShearZ As Integer
    Private CrossSectionClassBucklingY As Integer
    Private CrossSectionClassBucklingZ As Integer
    Private CrossSectionClassLateralBuckling As Integer
    Private CrossSectionClassInteraction As Integer
    Public oModel As JalmeTra.clsModel
    Public oUIMember
    ''' <summary>
    ''' The backing field is typed clsBeamSteel while the property and the constructor take clsBeam,
    ''' so any beam assigned must be a clsBeamSteel at run time for the implicit conversion to
    ''' succeed.
    ''' </summary>
    Private _Beam As JalmeTra.clsBeamSteel
    Property Beam() As JalmeTra.clsBeam
        Get
            Return _Beam
        End Get
        Set(ByVal value As JalmeTra.clsBeam)
            _Beam = value
        End Set
    End Property
    ''' <summary>
    ''' Supplies LoadCombinations, read with the same index as _Beam.Results, and NationalAnnex,
    ''' which picks the interaction method and is printed in the verification bar.
    ''' </summary>
    Public DesignCode As JalmeTra.DesignCode
    ''' <summary>
    ''' Row height and table width in pixels for every HTML table the report writes.
    ''' </summary>
    Public LineHeight As Integer = 30
    Public PageWidth As Integer = 700
    ''' <summary>
    ''' Set only in the report phase to the text line of the governing check. It keeps its previous
    ''' value, None. on first use, when every ratio is zero and no comparison succeeds.
    ''' </summary>
    Private _WeakestComponent As String = "None."
    Public Property WeakestComponent() As String
        Get
            Return _WeakestComponent
        End Get
        Set(ByVal value As String)
            _WeakestComponent = value
        End Set
    End Property
    ''' <summary>
    ''' Holds one drawn diagram between DrawDisplacementDiagram and SaveDisplacementDiagram; the
    ''' save disposes it and clears it to Nothing.
    ''' </summary>
    Public _DisplacementDiagram As Bitmap
    Property DisplacementDiagram() As Bitmap
        Get
            Return _DisplacementDiagram
        End Get
        Set(ByVal Value As Bitmap)
            _DisplacementDiagram = Value
        End Set
    End Property
    Public ImageHeight As Integer = 330
    ''' <summary>
    ''' Per-point usage ratios, each the largest over all ULS and accidental combinations at that
    ''' point. ClearUsageRatios replaces them with arrays sized to the force-point count of the
    ''' first result.
    ''' </summary>
    Private URYValues() As Double
    ''' <summary>
    ''' The displacement trackers use indices 1 to 3 for the characteristic, frequent and
    ''' quasi-permanent SLS types; index 0 is never written by Design.
    ''' </summary>
    Private DisplacementYMaxPointValues(3) As Integer
    Private DisplacementGYMaxPointValues(3) As Integer
    Private URZValues() As Double
    Private URNormalforceValues() As Double
    Private URBiAxialValues() As Double
    Private DisplacementZMaxPointValues(3) As Integer
    Private DisplacementGZMaxPointValues(3) As Integer
    ''' <summary>
    ''' Point index, and further down the combination index, where the matching governing ratio was
    ''' found. The report uses the pair to look up the position in mm and the combination name.
    ''' </summary>
    Private MaxURYPoint As Integer = 0
    Private MaxURZPoint As Integer = 0
    Public MaxURNormalForcePoint As Integer
    Private _MaxURshearZPoint As Integer = 0
    Private _MaxURShearYPoint As Integer = 0
    Public MaxURBiAxialPoint As Integer = 0
    Private _MaxURShearYCombination As Integer = 0
    Private _MaxURNormalForceCombination As Integer = 0
    ''' <summary>
    ''' Combinations governing the member-level checks. They carry no point because these checks run
    ''' once per combination, not per point.
    ''' </summary>
    Public MaxURBucklingYCombination As Integer = 0
    Public MaxURBucklingZCombination As Integer = 0
    Public MaxURLateralTorsionalBucklingCombination As Integer = 0
    ''' <summary>
    ''' True when the governing lateral-torsional buckling result came from the maximum moment about
    ''' y, False when it came from the minimum; the report replay uses it to choose which moment to
    ''' apply again.
    ''' </summary>
    Public LTBVerifiedWithMaxMoment As Boolean = True
    Public MaxURInteractionCombination As Integer
    Public URInteraction As Double
    Public URTorsionalBuckling As Double
    Private MaxURTorsionalBucklingCombination As Integer = 0
    ''' <summary>
    ''' Governing torsion combination and point, set in the per-point pass; a tie moves them to the
    ''' later point or combination.
    ''' </summary>
    Public MaxURTorsionCombination As Integer
    Private DisplacementYMaxCombinationValues(3) As Integer
    Private DisplacementGYMaxCombinationValues(3) As Integer
    Private DisplacementZMaxCombinationValues(3) As Integer
    Private DisplacementGZMaxCombinationValues(3) As Integer
    Public MaxURShearZCombination As Integer = 0
    Public MaxURYCombination As Integer = 0
    Public MaxURZCombination As Integer = 0
    Public MaxURBiAxialCombination As Integer = 0
    ''' <summary>
    ''' Governing ratios over all points and combinations. ClearUsageRatios resets them to zero, and
    ''' Design compares with &lt;= so ties move to the later point or combination.
    ''' </summary>
    Private _MaxURYValue As Double = 0
    Private _MaxURZValue As Double = 0
    Public MaxURTorsionValue As Double
    Public MaxURTorsionPoint As Integer
    ''' <summary>
    ''' Backing field for DesignFor, a short HTML label of the governing quantity set together with
    ''' WeakestComponent in the report phase.
    ''' </summary>
    Public _DesignFor As String = ""
    Private _MaxURBiAxialValue As Double = 0
    Private _MaxURNormalForceValue As Double = 0
    Private _MaxURShearZValue As Double = 0
    Private _MaxURShearYValue As Double = 0
    Private URShearZValues() As Double
    Private URTorsionValues() As Double
    Private URShearYValues() As Double
    ''' <summary>
    ''' Member-level ratios computed once per combination, not per point; each keeps the largest
    ''' value reached over all ULS and accidental combinations.
    ''' </summary>
    Public URBucklingY As Double
    Public URBucklingZ As Double
    Public URLateralTorsionalBuckling As Double
    Property MaxURNormalForceCombination() As Integer
        Get
            Return _MaxURNormalForceCombination
        End Get
        Set(ByVal value As Integer)
            _MaxURNormalForceCombination = value
        End Set
    End Property
    Property MaxURShearYCombination() As Integer
        Get
            Return _MaxURShearYCombination
        End Get
        Set(ByVal value As Integer)
            _MaxURShearYCombination = value
        End Set
    End Property
    ''' <summary>
    ''' The array properties return and accept the arrays themselves, so a caller writing an element
    ''' changes the stored values, and ClearUsageRatios replaces each array with a new one on every
    ''' run.
    ''' </summary>
    Property URshearY() As Double()
        Get
            Return URShearYValues
        End Get
        Set(ByVal value As Double())
            URShearYValues = value
        End Set
    End Property
    Property URTorsion() As Double()
        Get
            Return URTorsionValues
        End Get
        Set(ByVal value As Double())
            URTorsionValues = value
        End Set
    End Property
    Property URshearZ() As Double()
        Get
            Return URShearZValues
        End Get
        Set(ByVal value As Double())
            URShearZValues = value
        End Set
    End Property
    Property MaxURBiAxialValue() As Double
        Get
            Return _MaxURBiAxialValue
        End Get
        Set(ByVal value As Double)
            _MaxURBiAxialValue = value
        End Set
    End Property
    Property MaxURNormalForceValue() As Double
        Get
            Return _MaxURNormalForceValue
        End Get
        Set(ByVal value As Double)
            _MaxURNormalForceValue = value
        End Set
    End Property
    Property MaxURShearZValue() As Double
        Get
            Return _MaxURShearZValue
        End Get
        Set(ByVal value As Double)
            _MaxURShearZValue = value
        End Set
    End Property
    Property MaxURShearYValue() As Double
        Get
            Return _MaxURShearYValue
        End Get
        Set(ByVal value As Double)
            _MaxURShearYValue = value
        End Set
    End Property
    Property MaxURYValue() As Double
        Get
            Return _MaxURYValue
        End Get
        Set(ByVal value As Double)
            _MaxURYValue = value
        End Set
    End Property
    Property MaxURZValue() As Double
        Get
            Return _MaxURZValue
        End Get
        Set(ByVal value As Double)
            _MaxURZValue = value
        End Set
    End Property
    Property DisplacementZMaxCombination() As Integer()
        Get
            Return DisplacementZMaxCombinationValues
        End Get
        Set(ByVal value As Integer())
            DisplacementZMaxCombinationValues = value
        End Set
    End Property
    Property DisplacementGZMaxCombination() As Integer()
        Get
            Return DisplacementGZMaxCombinationValues
        End Get
        Set(ByVal value As Integer())
            DisplacementGZMaxCombinationValues = value
        End Set
    End Property
    Property DisplacementYMaxCombination() As Integer()
        Get
            Return DisplacementYMaxCombinationValues
        End Get
        Set(ByVal value As Integer())
            DisplacementYMaxCombinationValues = value
        End Set
    End Property
    Property DisplacementGYMaxCombination() As Integer()
        Get
            Return DisplacementGYMaxCombinationValues
        End Get
        Set(ByVal value As Integer())
            DisplacementGYMaxCombinationValues = value
        End Set
    End Property
    Property URY() As Double()
        Get
            Return URYValues
        End Get
        Set(ByVal value As Double())
            URYValues = value
        End Set
    End Property
    Property DisplacementYMaxPoint() As Integer()
        Get
            Return DisplacementYMaxPointValues
        End Get
        Set(ByVal value As Integer())
            DisplacementYMaxPointValues = value
        End Set
    End Property
    Property DisplacementGYMaxPoint() As Integer()
        Get
            Return DisplacementGYMaxPointValues
        End Get
        Set(ByVal value As Integer())
            DisplacementGYMaxPointValues = value
        End Set
    End Property
    Property URZ() As Double()
        Get
            Return URZValues
        End Get
        Set(ByVal value As Double())
            URZValues = value
        End Set
    End Property
    Property URNormalforce() As Double()
        Get
            Return URNormalforceValues
        End Get
        Set(ByVal value As Double())
            URNormalforceValues = value
        End Set
    End Property
    Property URBiAxial() As Double()
        Get
            Return URBiAxialValues
        End Get
        Set(ByVal value As Double())
            URBiAxialValues = value
        End Set
    End Property
    Property DisplacementZMaxPoint() As Integer()
        Get
            Return DisplacementZMaxPointValues
        End Get
        Set(ByVal value As Integer())
            DisplacementZMaxPointValues = value
        End Set
    End Property
    Property DisplacementGZMaxPoint() As Integer()
        Get
            Return DisplacementGZMaxPointValues
        End Get
        Set(ByVal value As Integer())
            DisplacementGZMaxPointValues = value
        End Set
    End Property
    Property MaxURshearZPoint() As Integer
        Get
            Return _MaxURshearZPoint
        End Get
        Set(ByVal value As Integer)
            _MaxURshearZPoint = value
        End Set
    End Property
    Property MaxURShearYPoint() As Integer
        Get
            Return _MaxURShearYPoint
        End Get
        Set(ByVal value As Integer)
            _MaxURShearYPoint = value
        End Set
    End Property
    ''' <summary>
    ''' Pre-sized to four elements. ClearUsageRatios only zeroes slots 1 to 3 and never resizes
    ''' these, so any array assigned through the matching property needs at least four elements.
    ''' </summary>
    Private DisplacementYMaxValues() As Double = New Double(3) {}
    Private DisplacementZMaxValues() As Double = New Double(3) {}
    ''' <summary>
    ''' Deflection curves in mm, one value per force point, taken from the result that governed each
    ''' SLS slot. They are filled after the combination loop and drawn by DrawDisplacementDiagram.
    ''' </summary>
    Private DisplacementZQPValues() As Double
    Private DisplacementZFrValues() As Double
    Private DisplacementZChValues() As Double
    Private DisplacementYQPValues() As Double
    Private DisplacementYFrValues() As Double
    Private DisplacementYChValues() As Double
    ''' <summary>
    ''' Deflection ratios. Each holds the larger of the local and global characteristic deflection
    ''' over its limit, counting only active limits.
    ''' </summary>
    Public URDisplacementZ As Double
    Public URDisplacementY As Double
    ''' <summary>
    ''' Deflection limits in mm derived by ClearUsageRatios from the beam's limit type; type 1 gives
    ''' 0, and Design then skips that check.
    ''' </summary>
    Public DisplacementLimitZLocal As Double
    Public DisplacementLimitYLocal As Double
    Public DisplacementLimitZGlobal As Double
    Public DisplacementLimitYGlobal As Double
    Property DisplacementYMax() As Double()
        Get
            Return DisplacementYMaxValues
        End Get
        Set(ByVal value As Double())
            DisplacementYMaxValues = value
        End Set
    End Property
    Property DisplacementZMax() As Double()
        Get
            Return DisplacementZMaxValues
        End Get
        Set(ByVal value As Double())
            DisplacementZMaxValues = value
        End Set
    End Property
    Property DisplacementZQP() As Double()
        Get
            Return DisplacementZQPValues
        End Get
        Set(ByVal value As Double())
            DisplacementZQPValues = value
        End Set
    End Property
    Property DisplacementZFr() As Double()
        Get
            Return DisplacementZFrValues
        End Get
        Set(ByVal value As Double())
            DisplacementZFrValues = value
        End Set
    End Property
    Property DisplacementZCh() As Double()
        Get
            Return DisplacementZChValues
        End Get
        Set(ByVal value As Double())
            DisplacementZChValues = value
        End Set
    End Property
    Property DisplacementYQP() As Double()
        Get
            Return DisplacementYQPValues
        End Get
        Set(ByVal value As Double())
            DisplacementYQPValues = value
        End Set
    End Property
    Property DisplacementYFr() As Double()
        Get
            Return DisplacementYFrValues
        End Get
        Set(ByVal value As Double())
            DisplacementYFrValues = value
        End Set
    End Property
    Property DisplacementYCh() As Double()
        Get
            Return DisplacementYChValues
        End Get
        Set(ByVal value As Double())
            DisplacementYChValues = value
        End Set
    End Property
    ''' <summary>
    ''' Global counterparts of the arrays above, filled from GlobalDeformations instead of
    ''' TiltedDeformations.
    ''' </summary>
    Private DisplacementGYMaxValues() As Double = New Double(3) {}
    Private DisplacementGZMaxValues() As Double = New Double(3) {}
    Private DisplacementGZQPValues() As Double
    Private DisplacementGZFrValues() As Double
    Private DisplacementGZChValues() As Double
    Private DisplacementGYQPValues() As Double
    Private DisplacementGYFrValues() As Double
    Private DisplacementGYChValues() As Double

    Property DisplacementGYMax() As Double()
        Get
            Return DisplacementGYMaxValues
        End Get
        Set(ByVal value As Double())
            DisplacementGYMaxValues = value
        End Set
    End Property
    Property DisplacementGZMax() As Double()
        Get
            Return DisplacementGZMaxValues
        End Get
        Set(ByVal value As Double())
            DisplacementGZMaxValues = value
        End Set
    End Property
    Property DisplacementGZQP() As Double()
        Get
            Return DisplacementGZQPValues
        End Get
        Set(ByVal value As Double())
            DisplacementGZQPValues = value
        End Set
    End Property
    Property DisplacementGZFr() As Double()
        Get
            Return DisplacementGZFrValues
        End Get
        Set(ByVal value As Double())
            DisplacementGZFrValues = value
        End Set
    End Property
    Property DisplacementGZCh() As Double()
        Get
            Return DisplacementGZChValues
        End Get
        Set(ByVal value As Double())
            DisplacementGZChValues = value
        End Set
    End Property
    Property DisplacementGYQP() As Double()
        Get
            Return DisplacementGYQPValues
        End Get
        Set(ByVal value As Double())
            DisplacementGYQPValues = value
        End Set
    End Property
    Property DisplacementGYFr() As Double()
        Get
            Return DisplacementGYFrValues
        End Get
        Set(ByVal value As Double())
            DisplacementGYFrValues = value
        End Set
    End Property
    Property DisplacementGYCh() As Double()
        Get
            Return DisplacementGYChValues
        End Get
        Set(ByVal value As Double())
            DisplacementGYChValues = value
        End Set
    End Property

    ''' <summary>
    ''' Largest decimal cross-section class along the member for each combination; its integer part,
    ''' taken with Math.Floor, is the class used for that combination's member checks.
    ''' </summary>
    Public MaxCrossSectionClass() As Double
    ''' <summary>
    ''' Combination, integer class and point where the highest class was found, used for the
    ''' classification row and the classification section of the report.
    ''' </summary>
    Public MaxCrossSectionClassCombination As Integer
    Public MaxCrossSectionClassValue As Integer
    Public MaxCrossSectionClassDecimalValue As Double
    Public MaxCrossSectionClassPoint As Integer
    ''' <summary>
    ''' Per-combination extremes of the axial force and of the moments about y and z, with the
    ''' points where they occur. ClearUsageRatios gives them an upper bound equal to the result
    ''' count, one element more than the combinations need. MaxNormalForce keeps the algebraically
    ''' smallest axial force.
    ''' </summary>
    Public MaxNormalForce() As Double
    Public MaxNormalForcePoint() As Double
    Public MaxMomentY() As Double
    Public MaxMomentYPoint() As Double
    Public MinMomentY() As Double
    Public MinMomentYPoint() As Double
    Public MaxMomentZ() As Double
    Public MaxMomentZPoint() As Double
    Public MinMomentZ() As Double
    Public MinMomentZPoint() As Double
    ''' <summary>
    ''' Direction label and HTML-escaped combination name of the governing check, filled together
    ''' with WeakestComponent.
    ''' </summary>
    Public WeakestDirection As String = ""
    Public WeakestCombination As String = ""

    ''' <summary>
    ''' One SteelSection reused for every point, combination and report section. It keeps its
    ''' forces, class, PrintReport flag and Report text between calls, so the order in which Design
    ''' sets values and calls checks decides what each check sees.
    ''' </summary>
    Dim CrossSection As New SteelSection
    Property DesignFor() As String
        Get
            Return _DesignFor
        End Get
        Set(ByVal value As String)
            _DesignFor = value
        End Set
    End Property


    ''' <summary>
    ''' ReportFolder is assigned through its setter, so oReportFolder gains a trailing separator and
    ''' must not be Nothing. DesignCode must list its load combinations in the same order as the
    ''' beam's results.
    ''' </summary>
    Public Sub New(oBeam As JalmeTra.clsBeam, oDesignCode As JalmeTra.DesignCode, oReportFolder As String)
        _Beam = oBeam
        Me.DesignCode = oDesignCode
        ReportFolder = oReportFolder
    End Sub
    ''' <summary>
    ''' Runs the full check. Every result, load combination and distribution-type entry is read with
    ''' the same CombinationNumber, and every result must have as many force and moment points as
    ''' the first, since the per-point arrays and the mid-length index come from it. With
    ''' PrintReport True it also writes the report, the images and the summary file into the report
    ''' folder.
    ''' </summary>
    Public Sub Design(PrintReport As Boolean)
        ' A beam with no results returns before any state is reset, so the values of a previous
        ' run stay in place.
        If _Beam.Results.Count = 0 Then Exit Sub
        ' Sizes and zeroes all tallies from the first result and recomputes the deflection limits;
        ' it has to run before any tally is touched.
        ClearUsageRatios()
        CrossSection.PrintReport = False
        CrossSection.LDB = LDB
        CrossSection.Nrk = -1
        CrossSection.MyRk = -1
        CrossSection.MzRk = -1

        ' The point nearest mid-length is found once, from the first result, and reused as
        ' ClosestIndex for every combination, including the interaction replay in the report.
        Dim FirstResult As JalmeTra.clsBeamResults = _Beam.Results(0)
        Dim i As Integer = 0
        ' Half the position of the last force point. Example: positions 0, 1, 2 and 3 m give 1.5
        ' m; the distances 1.5, 0.5, 0.5 and 1.5 tie at indexes 1 and 2, and the <= test keeps the
        ' later one, 2.
        Dim TheoreticPoint As Double = FirstResult.ForcePoints(FirstResult.ForcePoints.Count - 1).Position * 0.5
        ' Starting at the half-length lets the first point qualify when it sits at position 0.
        Dim ClosestDistanceDifference As Double = TheoreticPoint
        Dim ClosestIndex As Integer
        Dim DistanceDifference As Double
        For Each oPoint As JalmeTra.clsResultVector In FirstResult.MomentPoints
            DistanceDifference = Math.Abs(oPoint.Position - TheoreticPoint)
            If DistanceDifference <= ClosestDistanceDifference Then
                ClosestDistanceDifference = DistanceDifference
                ClosestIndex = i
            End If
            i += 1
        Next ''End of Selecting the closest to middle point.

        ClearUsageRatios()
        CrossSection.PrintReport = False
        Dim CombinationNumber As Integer = 0
        ' Length kept for DrawDisplacementDiagram.
        BeamLenght = _Beam.Length
        ' Member data is copied onto the section once per run; between combinations only the
        ' forces, the moment distributions and the class change.
        CrossSection.UsePlasticTheory = _Beam.UsePlasticTheory

        CrossSection.DesignCode = Me.DesignCode
        CrossSection.Section = _Beam.Section
        CrossSection.Material = _Beam.Material
        CrossSection.BucklingLenghtY = _Beam.BucklingLenghtY
        CrossSection.BucklingLenghtZ = _Beam.BucklingLenghtz
        CrossSection.BucklingTypeY = _Beam.BucklingTypeY
        CrossSection.BucklingTypeZ = _Beam.BucklingTypeZ
        CrossSection.LateralTorsionalBucklingLenghtUpper = _Beam.LTBucklingLenghtUpper
        CrossSection.LateralTorsionalBucklingLenghtLower = _Beam.LTBucklingLenghtLower
        CrossSection.LateralTorsionalBucklingTypeUpper = _Beam.LTBucklingTypeUpper
        CrossSection.LateralTorsionalBucklingTypeLower = _Beam.LTBucklingTypeLower

        CrossSection.Lenght = _Beam.Length
        CrossSection.ReportFolder = ReportFolder
        CrossSection.LoadLevel = _Beam.LoadLevel

        CrossSection.ManualBucklingLenghtY = _Beam.ManualBucklingLenghtY
        CrossSection.ManualBucklingLenghtZ = _Beam.ManualBucklingLenghtz
        CrossSection.UseManualBucklingLenghtY = _Beam.UseManualBucklingLenghtY
        CrossSection.UseManualBucklingLenghtZ = _Beam.UseManualBucklingLenghtz
        CrossSection.UseManualLTBLower = _Beam.UseManualLTBLower
        CrossSection.UseManualLTBUpper = _Beam.UseManualLTBUpper

        CombinationNumber = 0

        ' One pass per result. CombinationNumber moves forward for every result whatever its type,
        ' so the index stays aligned with LoadCombinations and the distribution types.
        For Each oResult As JalmeTra.clsBeamResults In _Beam.Results

            Dim oCombination As JalmeTra.clsLoadCombination = Me.DesignCode.LoadCombinations(CombinationNumber)

            ' Moment distribution types for this combination, used by the member-level buckling
            ' and interaction checks.
            CrossSection.MyDist = Beam.MyDistributionTypes(CombinationNumber)

            CrossSection.Mzdist = Beam.MzDistributionTypes(CombinationNumber)

            ' Strength checks run only for ULS and accidental combinations; SLS combinations are
            ' handled further down.
            If oCombination.CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.ULS Or oCombination.CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.Acc Then
                Dim PointNumber As Integer = 0
                Dim MidCrossSectionClassPointNumber As Integer = 0
                'This loop is used to determine the max values of the action effects and to determine the cross-section class (1...4)
                While PointNumber <= oResult.ForcePoints.Count - 1
                    ' First pass: the class is found from forces averaged between this point and
                    ' the next, with printing held off and the previous PrintReport value put back
                    ' afterwards.
                    SetCrossSectionClassificationForces(CombinationNumber, PointNumber)
                    Dim PreviousPrintReport As Boolean = CrossSection.PrintReport
                    CrossSection.PrintReport = False
                    CrossSection.CalculateCrossSectionClass()
                    CrossSection.PrintReport = PreviousPrintReport
                    CrossSection.NormalForce = oResult.ForcePoints(PointNumber).Vector.i
                    CrossSection.ShearY = oResult.ForcePoints(PointNumber).Vector.j
                    CrossSection.ShearZ = oResult.ForcePoints(PointNumber).Vector.k
                    CrossSection.MomentX = oResult.MomentPoints(PointNumber).Vector.i
                    CrossSection.MomentY = oResult.MomentPoints(PointNumber).Vector.j
                    CrossSection.MomentZ = oResult.MomentPoints(PointNumber).Vector.k
                    ' The first point seeds all per-combination extremes and the class, so later
                    ' points only have to beat it.
                    If PointNumber = 0 Then
                        MaxNormalForce(CombinationNumber) = oResult.ForcePoints(PointNumber).Vector.i
                        MaxMomentY(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.j
                        MinMomentY(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.j
                        MaxMomentZ(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.k
                        MinMomentZ(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.k
                        MaxCrossSectionClass(CombinationNumber) = CrossSection.CrossSectionClassDecimal
                        MidCrossSectionClassPointNumber = PointNumber
                    End If
                    ' Only a strictly higher decimal class moves the class point, so the first
                    ' point reaching the highest class is kept.
                    If MaxCrossSectionClass(CombinationNumber) < CrossSection.CrossSectionClassDecimal Then
                        MaxCrossSectionClass(CombinationNumber) = CrossSection.CrossSectionClassDecimal
                        MidCrossSectionClassPointNumber = PointNumber
                    End If
                    ' Integer class across the whole run, used for the classification row of the
                    ' report, where 4 or more prints the failing icon.
                    If CrossSection.CrossSectionClass > MaxCrossSectionClassValue Then
                        MaxCrossSectionClassValue = CrossSection.CrossSectionClass
                    End If
                    ' The point only moves on a strictly smaller axial force, so when point 0
                    ' already holds the extreme the point stays at its reset value of 0, which is
                    ' still correct.
                    If MaxNormalForce(CombinationNumber) > oResult.ForcePoints(PointNumber).Vector.i Then
                        MaxNormalForce(CombinationNumber) = oResult.ForcePoints(PointNumber).Vector.i
                        MaxNormalForcePoint(CombinationNumber) = PointNumber
                    End If
                    ' Maximum and minimum moments about y and z are tracked separately with their
                    ' points; the y extremes feed the lateral-torsional buckling choice below.
                    If MaxMomentY(CombinationNumber) < oResult.MomentPoints(PointNumber).Vector.j Then
                        MaxMomentY(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.j
                        MaxMomentYPoint(CombinationNumber) = PointNumber
                    End If
                    If MaxMomentZ(CombinationNumber) < oResult.MomentPoints(PointNumber).Vector.k Then
                        MaxMomentZ(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.k
                        MaxMomentZPoint(CombinationNumber) = PointNumber
                    End If
                    If MinMomentY(CombinationNumber) > oResult.MomentPoints(PointNumber).Vector.j Then
                        MinMomentY(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.j
                        MinMomentYPoint(CombinationNumber) = PointNumber
                    End If
                    If MinMomentZ(CombinationNumber) > oResult.MomentPoints(PointNumber).Vector.k Then
                        MinMomentZ(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.k
                        MinMomentZPoint(CombinationNumber) = PointNumber
                    End If
                    PointNumber += 1
                End While
                ' Across combinations, the one with the highest decimal class is remembered along
                ' with its class point.
                If MaxCrossSectionClassDecimalValue < MaxCrossSectionClass(CombinationNumber) Then
                    MaxCrossSectionClassDecimalValue = MaxCrossSectionClass(CombinationNumber)
                    MaxCrossSectionClassCombination = CombinationNumber
                    MaxCrossSectionClassPoint = MidCrossSectionClassPointNumber
                End If
                'Max values transfer into cross section
                MaxNormalForce(CombinationNumber) = MaxNormalForce(CombinationNumber)
                MaxMomentY(CombinationNumber) = MaxMomentY(CombinationNumber)
                MaxMomentZ(CombinationNumber) = MaxMomentZ(CombinationNumber)
                MinMomentY(CombinationNumber) = MinMomentY(CombinationNumber)
                MinMomentZ(CombinationNumber) = MinMomentZ(CombinationNumber)
                ' End and mid-length moments for the member checks. The end index comes from the
                ' force point count, so the moment and force point lists are taken to match in
                ' length.
                CrossSection.StartMomentY = oResult.MomentPoints(0).Vector.j
                CrossSection.EndMomentY = oResult.MomentPoints(oResult.ForcePoints.Count - 1).Vector.j
                CrossSection.StartMomentZ = oResult.MomentPoints(0).Vector.k
                CrossSection.EndMomentZ = oResult.MomentPoints(oResult.ForcePoints.Count - 1).Vector.k
                CrossSection.MidMomentY = oResult.MomentPoints(ClosestIndex).Vector.j
                CrossSection.MidMomentZ = oResult.MomentPoints(ClosestIndex).Vector.k
                ' Member-level extremes of this combination are handed to the section before the
                ' per-point pass.
                CrossSection.MaxMomentY = MaxMomentY(CombinationNumber)
                CrossSection.MaxmomentZ = MaxMomentZ(CombinationNumber)
                CrossSection.MinMomentY = MinMomentY(CombinationNumber)
                CrossSection.MinmomentZ = MinMomentZ(CombinationNumber)
                CrossSection.MaxNormalForce = MaxNormalForce(CombinationNumber)
                'End of Max values transfer into cross section
                For PointNumber = 0 To oResult.ForcePoints.Count - 1
                    'notify all memers
                    CrossSection.NormalForce = oResult.ForcePoints(PointNumber).Vector.i
                    ' Second pass: the actual forces at each point, not the averaged ones, are set
                    ' on the section, and MaxNormalForce is set again on every point.
                    CrossSection.ShearY = oResult.ForcePoints(PointNumber).Vector.j
                    CrossSection.ShearZ = oResult.ForcePoints(PointNumber).Vector.k
                    CrossSection.MaxNormalForce = MaxNormalForce(CombinationNumber)
                    CrossSection.MomentX = oResult.MomentPoints(PointNumber).Vector.i
                    CrossSection.MomentY = oResult.MomentPoints(PointNumber).Vector.j
                    CrossSection.MomentZ = oResult.MomentPoints(PointNumber).Vector.k
                    ' Report text from earlier calls is discarded at each point; PrintReport is
                    ' False here, so the checks below only update the section's ratios and
                    ' stresses.
                    CrossSection.ClearReport()
                    'cross-section classification
                    CrossSection.CalculateCrossSectionClass()

                    ' The strength checks follow the class computed from this point's own forces,
                    ' and the class stored with each governing ratio below is whatever the section
                    ' holds after these calls.
                    CrossSection.CalculateNormalForce()
                    CrossSection.CalculateShear("Z")
                    CrossSection.CalculateShear("Y")
                    CrossSection.CalculateTorsion()
                    CrossSection.Calculate("Y")
                    CrossSection.Calculate("Z")
                    CrossSection.CalculateBiaxial()
                    ' Stress maxima are kept per point across combinations; the run-wide normal
                    ' and shear values take the largest single component.
                    If CrossSection.MaxVonMises > MaxVonMises(PointNumber) Then MaxVonMises(PointNumber) = CrossSection.MaxVonMises
                    If CrossSection.MaxSigmaMy > MaxSigmaMy(PointNumber) Then MaxSigmaMy(PointNumber) = CrossSection.MaxSigmaMy
                    If CrossSection.MaxSigmaMz > MaxSigmaMz(PointNumber) Then MaxSigmaMz(PointNumber) = CrossSection.MaxSigmaMz
                    If CrossSection.MaxSigmaN > MaxSigmaN(PointNumber) Then MaxSigmaN(PointNumber) = CrossSection.MaxSigmaN
                    If CrossSection.MaxTauShear > MaxTauShear(PointNumber) Then MaxTauShear(PointNumber) = CrossSection.MaxTauShear
                    If CrossSection.MaxTauTorsion > MaxTauTorsion(PointNumber) Then MaxTauTorsion(PointNumber) = CrossSection.MaxTauTorsion
                    If MaxNormalStressValue < CrossSection.MaxSigmaMy Then MaxNormalStressValue = CrossSection.MaxSigmaMy
                    If MaxNormalStressValue < CrossSection.MaxSigmaMz Then MaxNormalStressValue = CrossSection.MaxSigmaMz
                    If MaxNormalStressValue < CrossSection.MaxSigmaN Then MaxNormalStressValue = CrossSection.MaxSigmaN
                    If MaxShearStressValue < CrossSection.MaxTauShear Then MaxShearStressValue = CrossSection.MaxTauShear
                    If MaxShearStressValue < CrossSection.MaxTauTorsion Then MaxShearStressValue = CrossSection.MaxTauTorsion
                    ' Each check updates two tallies: the per-point array with >= and the run-wide
                    ' maximum with <=, which also records combination, point and class. With equal
                    ' ratios the later point or combination wins; 0.8 in combination 0 and 0.8 in
                    ' combination 2 records combination 2.
                    If CrossSection.URShearZ >= URshearZ(PointNumber) Then URshearZ(PointNumber) = CrossSection.URShearZ
                    If MaxURShearZValue <= CrossSection.URShearZ Then
                        MaxURShearZValue = CrossSection.URShearZ
                        MaxURShearZCombination = CombinationNumber
                        MaxURshearZPoint = PointNumber
                        CrossSectionClassShearZ = CrossSection.CrossSectionClass
                    End If
                    If CrossSection.URShearY >= URshearY(PointNumber) Then URshearY(PointNumber) = CrossSection.URShearY
                    If MaxURShearYValue <= CrossSection.URShearY Then
                        MaxURShearYValue = CrossSection.URShearY
                        MaxURShearYCombination = CombinationNumber
                        MaxURShearYPoint = PointNumber
                        CrossSectionClassShearY = CrossSection.CrossSectionClass
                    End If

                    'cross-section classification
                    If CrossSection.URTorsion >= URTorsion(PointNumber) Then URTorsion(PointNumber) = CrossSection.URTorsion
                    ' Torsion records no class, and its replay in the report sets none either.
                    If MaxURTorsionValue <= CrossSection.URTorsion Then
                        MaxURTorsionValue = CrossSection.URTorsion
                        MaxURTorsionPoint = PointNumber
                        MaxURTorsionCombination = CombinationNumber

                    End If
                    If CrossSection.URY >= URY(PointNumber) Then URY(PointNumber) = CrossSection.URY
                    If MaxURYValue <= CrossSection.URY Then
                        MaxURYValue = CrossSection.URY
                        MaxURYCombination = CombinationNumber
                        MaxURYPoint = PointNumber
                        CrossSectionClassBendingY = CrossSection.CrossSectionClass
                    End If
                    If CrossSection.URZ >= URZ(PointNumber) Then URZ(PointNumber) = CrossSection.URZ
                    If MaxURZValue <= CrossSection.URZ Then
                        MaxURZValue = CrossSection.URZ
                        MaxURZCombination = CombinationNumber
                        MaxURZPoint = PointNumber
                        CrossSectionClassBendingZ = CrossSection.CrossSectionClass
                    End If
                    ' From here MaxMomentZ holds the signed moment of largest magnitude seen so
                    ' far, not the algebraic maximum: a maximum of +5 followed by a point at -8
                    ' stores -8. The section already received its MaxmomentZ before this pass.
                    If Math.Abs(MaxMomentZ(CombinationNumber)) < Math.Abs(CrossSection.MomentZ) Then MaxMomentZ(CombinationNumber) = CrossSection.MomentZ
                    If CrossSection.URBiAxial >= URBiAxial(PointNumber) Then URBiAxial(PointNumber) = CrossSection.URBiAxial
                    If MaxURBiAxialValue <= CrossSection.URBiAxial Then
                        MaxURBiAxialValue = CrossSection.URBiAxial
                        MaxURBiAxialCombination = CombinationNumber
                        MaxURBiAxialPoint = PointNumber
                        CrossSectionClassBiaxial = CrossSection.CrossSectionClass
                    End If
                    If CrossSection.URNormalForce >= URNormalforce(PointNumber) Then URNormalforce(PointNumber) = CrossSection.URNormalForce
                    If MaxURNormalForceValue <= CrossSection.URNormalForce Then
                        MaxURNormalForceValue = CrossSection.URNormalForce
                        MaxURNormalForceCombination = CombinationNumber
                        MaxURNormalForcePoint = PointNumber
                        CrossSectionClassNormalForce = CrossSection.CrossSectionClass
                    End If
                Next
                'cross-section classification
                CrossSection.CrossSectionClass = Math.Floor(MaxCrossSectionClass(CombinationNumber))
                ' The worst class along the member, floored, applies to buckling,
                ' lateral-torsional buckling and interaction; a highest decimal class of 2.6 gives
                ' class 2.
                CrossSectionClassInteraction = CrossSection.CrossSectionClass
                CrossSectionClassBucklingY = CrossSection.CrossSectionClass
                CrossSectionClassBucklingZ = CrossSection.CrossSectionClass
                CrossSectionClassLateralBuckling = CrossSection.CrossSectionClass

                ' Member buckling uses the member-level values set above, such as MaxNormalForce,
                ' with this combination's distributions.
                CrossSection.CalculateBuckling()

                'Calculate for global torsional buckling
                CrossSection.CalculateTorsionalBuckling()
                'Calculate for maximum Y-Distribution of the moment
                CrossSection.MomentY = MaxMomentY(CombinationNumber)
                ' Lateral-torsional buckling is evaluated once with each extreme of the y moment,
                ' and the larger ratio decides which moment is kept.
                CrossSection.CalculateLateralTorsionalBuckling()
                Dim MaxDueMax As Double = CrossSection.URLateralTorsionalBuckling
                'Calculate for minimum Y-Distribution of the moment
                CrossSection.MomentY = MinMomentY(CombinationNumber)
                CrossSection.CalculateLateralTorsionalBuckling()
                Dim MaxDueMin As Double = CrossSection.URLateralTorsionalBuckling
                If MaxDueMax >= MaxDueMin Then '------------------------> Buckling used same Y-Distribution as max. m_y
                    ' The winning case is recomputed so the section is left holding its result,
                    ' since the second trial above used MinMomentY. Example: 0.7 with the maximum
                    ' and 0.9 with the minimum recompute with MinMomentY, and the flag below
                    ' becomes False if this combination governs.
                    CrossSection.MomentY = MaxMomentY(CombinationNumber)
                    CrossSection.CalculateLateralTorsionalBuckling()
                Else                    '----------------------------> Buckling used same Y-Distribution as min m_y
                    CrossSection.MomentY = MinMomentY(CombinationNumber)
                    CrossSection.CalculateLateralTorsionalBuckling()
                End If
                ' A strictly greater ratio is needed here, so on a tie the earlier combination
                ' keeps lateral-torsional buckling, unlike the >= rule of the neighbouring checks.
                If CrossSection.URLateralTorsionalBuckling > URLateralTorsionalBuckling Then
                    URLateralTorsionalBuckling = CrossSection.URLateralTorsionalBuckling
                    MaxURLateralTorsionalBucklingCombination = CombinationNumber
                    If MaxDueMax >= MaxDueMin Then
                        LTBVerifiedWithMaxMoment = True
                    Else
                        LTBVerifiedWithMaxMoment = False
                    End If

                End If

                ' Buckling ratios compare with >=, so a tie moves the governing combination to the
                ' later one.
                If CrossSection.URBucklingY >= URBucklingY Then
                    URBucklingY = CrossSection.URBucklingY
                    MaxURBucklingYCombination = CombinationNumber
                    CrossSectionClassBucklingY = CrossSection.CrossSectionClass
                End If

                If CrossSection.URBucklingZ >= URBucklingZ Then
                    URBucklingZ = CrossSection.URBucklingZ
                    MaxURBucklingZCombination = CombinationNumber
                    CrossSectionClassBucklingZ = CrossSection.CrossSectionClass
                End If

                ' The governing torsional buckling combination is recorded for the weakest
                ' component, the summary row and the detail section.
                If CrossSection.URTorsionBuckling >= URTorsionalBuckling Then
                    URTorsionalBuckling = CrossSection.URTorsionBuckling
                    MaxURTorsionalBucklingCombination = CombinationNumber
                End If
                'Solve the selected deformation that will be used for the load-Deformation Diagram
                SolveDeformationForInteraction(CrossSection, CombinationNumber)
                ' SolveDeformationForInteraction must come before CalculateInteraction, which
                ' reads the DeltaY and DeltaZ it sets. Denmark uses interaction method 2; France
                ' and the United Kingdom use method 1. Any other annex uses method 2.
                ' The same switch is repeated in the report replay, and the two must match.
                Select Case Me.DesignCode.NationalAnnex
                    Case JalmeTra.DesignCode.NationalAnnexes.Denmark
                        CrossSection.CalculateInteraction(2)
                    Case JalmeTra.DesignCode.NationalAnnexes.France
                        CrossSection.CalculateInteraction(1)
                    Case JalmeTra.DesignCode.NationalAnnexes.UnitedKingdom
                        CrossSection.CalculateInteraction(1)
                    Case Else
                        CrossSection.CalculateInteraction(2)
                End Select
                ' Interaction also keeps the later combination on a tie, and records the class in
                ' force after the interaction call.
                If CrossSection.URInteraction >= URInteraction Then
                    URInteraction = CrossSection.URInteraction
                    MaxURInteractionCombination = CombinationNumber
                    CrossSectionClassInteraction = CrossSection.CrossSectionClass
                End If
            End If
            ' SLS combinations only update deflection extremes: characteristic in slot 1, frequent
            ' in slot 2 and quasi-permanent in slot 3.
            If oCombination.CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.SLS_Characteristic Or oCombination.CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.SLS_Frequent Or oCombination.CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.SLS_Quasi_Penetent Then
                ' The loop reuses the i declared for the mid-length search and walks every force
                ' point of this result.
                For i = 0 To oResult.ForcePoints.Count - 1
                    If oCombination.CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.SLS_Characteristic Then
                        ' TiltedDeformations feed the values the code files as local,
                        ' GlobalDeformations the global ones; both are multiplied by 1000 to match
                        ' the mm units of the limits and the report.
                        Dim oDeformation As JalmeTra.clsResultVector = oResult.TiltedDeformations(i)
                        Dim DisplacementZValue As Double = 1000 * oDeformation.Vector.k
                        Dim DisplacementYValue As Double = 1000 * oDeformation.Vector.j
                        ' Magnitudes are compared but the signed value is stored. The test is <=,
                        ' so a zero deflection still claims the slot: with every characteristic
                        ' result at zero, slot 1 ends up pointing at the last characteristic
                        ' combination and its last point.
                        If Math.Abs(DisplacementYMax(1)) <= Math.Abs(DisplacementYValue) Then
                            DisplacementYMax(1) = DisplacementYValue
                            DisplacementYMaxCombination(1) = CombinationNumber
                            DisplacementYMaxPoint(1) = i
                        End If
                        If Math.Abs(DisplacementZMax(1)) <= Math.Abs(DisplacementZValue) Then
                            DisplacementZMax(1) = DisplacementZValue
                            DisplacementZMaxCombination(1) = CombinationNumber
                            DisplacementZMaxPoint(1) = i
                        End If
                        oDeformation = oResult.GlobalDeformations(i)
                        DisplacementZValue = 1000 * oDeformation.Vector.k
                        DisplacementYValue = 1000 * oDeformation.Vector.j
                        If Math.Abs(DisplacementGYMax(1)) <= Math.Abs(DisplacementYValue) Then
                            DisplacementGYMax(1) = DisplacementYValue
                            DisplacementGYMaxCombination(1) = CombinationNumber
                            DisplacementGYMaxPoint(1) = i
                        End If
                        If Math.Abs(DisplacementGZMax(1)) <= Math.Abs(DisplacementZValue) Then
                            DisplacementGZMax(1) = DisplacementZValue
                            DisplacementGZMaxCombination(1) = CombinationNumber
                            DisplacementGZMaxPoint(1) = i
                        End If
                    End If
                    ' Same rules as the characteristic block, writing slot 2.
                    If oCombination.CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.SLS_Frequent Then
                        Dim oDeformation As JalmeTra.clsResultVector = oResult.TiltedDeformations(i)
                        Dim DisplacementZValue As Double = 1000 * oDeformation.Vector.k
                        Dim DisplacementYValue As Double = 1000 * oDeformation.Vector.j
                        If Math.Abs(DisplacementYMax(2)) <= Math.Abs(DisplacementYValue) Then
                            DisplacementYMax(2) = DisplacementYValue
                            DisplacementYMaxCombination(2) = CombinationNumber
                            DisplacementYMaxPoint(2) = i
                        End If
                        If Math.Abs(DisplacementZMax(2)) <= Math.Abs(DisplacementZValue) Then
                            DisplacementZMax(2) = DisplacementZValue
                            DisplacementZMaxCombination(2) = CombinationNumber
                            DisplacementZMaxPoint(2) = i
                        End If
                        oDeformation = oResult.GlobalDeformations(i)
                        DisplacementZValue = 1000 * oDeformation.Vector.k
                        DisplacementYValue = 1000 * oDeformation.Vector.j
                        If Math.Abs(DisplacementGYMax(2)) <= Math.Abs(DisplacementYValue) Then
                            DisplacementGYMax(2) = DisplacementYValue
                            DisplacementGYMaxCombination(2) = CombinationNumber
                            DisplacementGYMaxPoint(2) = i
                        End If
                        If Math.Abs(DisplacementGZMax(2)) <= Math.Abs(DisplacementZValue) Then
                            DisplacementGZMax(2) = DisplacementZValue
                            DisplacementGZMaxCombination(2) = CombinationNumber
                            DisplacementGZMaxPoint(2) = i
                        End If
                    End If
                    ' Same rules, writing slot 3.
                    If oCombination.CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.SLS_Quasi_Penetent Then
                        Dim oDeformation As JalmeTra.clsResultVector = oResult.TiltedDeformations(i)
                        Dim DisplacementZValue As Double = 1000 * oDeformation.Vector.k
                        Dim DisplacementYValue As Double = 1000 * oDeformation.Vector.j
                        If Math.Abs(DisplacementYMax(3)) <= Math.Abs(DisplacementYValue) Then
                            DisplacementYMax(3) = DisplacementYValue
                            DisplacementYMaxCombination(3) = CombinationNumber
                            DisplacementYMaxPoint(3) = i
                        End If
                        If Math.Abs(DisplacementZMax(3)) <= Math.Abs(DisplacementZValue) Then
                            DisplacementZMax(3) = DisplacementZValue
                            DisplacementZMaxCombination(3) = CombinationNumber
                            DisplacementZMaxPoint(3) = i
                        End If
                        oDeformation = oResult.GlobalDeformations(i)
                        DisplacementZValue = 1000 * oDeformation.Vector.k
                        DisplacementYValue = 1000 * oDeformation.Vector.j
                        If Math.Abs(DisplacementGYMax(3)) <= Math.Abs(DisplacementYValue) Then
                            DisplacementGYMax(3) = DisplacementYValue
                            DisplacementGYMaxCombination(3) = CombinationNumber
                            DisplacementGYMaxPoint(3) = i
                        End If
                        If Math.Abs(DisplacementGZMax(3)) <= Math.Abs(DisplacementZValue) Then
                            DisplacementGZMax(3) = DisplacementZValue
                            DisplacementGZMaxCombination(3) = CombinationNumber
                            DisplacementGZMaxPoint(3) = i
                        End If
                    End If
                Next
            End If
            CombinationNumber += 1
        Next
        ' Each curve is taken, point by point, from the result that governed its slot. When no
        ' combination of a type exists, that slot's combination stays at 0 and the curve comes
        ' from result 0.
        Dim iPoint As Integer = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispZValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementZMaxCombination(1)).TiltedDeformations(iPoint)
            ' Example: a tilted deformation k of 0.012 is stored as 12.
            DisplacementZCh(iPoint) = 1000 * DispZValue.Vector.k
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispZValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementZMaxCombination(2)).TiltedDeformations(iPoint)
            DisplacementZFr(iPoint) = 1000 * DispZValue.Vector.k
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispZValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementZMaxCombination(3)).TiltedDeformations(iPoint)
            DisplacementZQP(iPoint) = 1000 * DispZValue.Vector.k
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            ' The y curves use the j component of the same deformations.
            Dim DispYValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementYMaxCombination(1)).TiltedDeformations(iPoint)
            DisplacementYCh(iPoint) = 1000 * DispYValue.Vector.j
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispYValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementYMaxCombination(2)).TiltedDeformations(iPoint)
            DisplacementYFr(iPoint) = 1000 * DispYValue.Vector.j
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispYValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementYMaxCombination(3)).TiltedDeformations(iPoint)
            DisplacementYQP(iPoint) = 1000 * DispYValue.Vector.j
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            ' The global curves come from GlobalDeformations of the results that governed the
            ' global maxima.
            Dim DispZValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementGZMaxCombination(1)).GlobalDeformations(iPoint)
            DisplacementGZCh(iPoint) = 1000 * DispZValue.Vector.k
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispZValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementGZMaxCombination(2)).GlobalDeformations(iPoint)
            DisplacementGZFr(iPoint) = 1000 * DispZValue.Vector.k
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispZValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementGZMaxCombination(3)).GlobalDeformations(iPoint)
            DisplacementGZQP(iPoint) = 1000 * DispZValue.Vector.k
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispYValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementGYMaxCombination(1)).GlobalDeformations(iPoint)
            DisplacementGYCh(iPoint) = 1000 * DispYValue.Vector.j
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispYValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementGYMaxCombination(2)).GlobalDeformations(iPoint)
            DisplacementGYFr(iPoint) = 1000 * DispYValue.Vector.j
            iPoint += 1
        End While
        iPoint = 0
        While iPoint <= _Beam.Results(0).ForcePoints.Count - 1
            Dim DispYValue As JalmeTra.clsResultVector = _Beam.Results(DisplacementGYMaxCombination(3)).GlobalDeformations(iPoint)
            DisplacementGYQP(iPoint) = 1000 * DispYValue.Vector.j
            iPoint += 1
        End While
        ' UR is rebuilt from zero. Only the characteristic slot is compared with the limits, and a
        ' limit type of 1 skips the check, which also avoids dividing by its zero limit.
        UR = 0
        If Beam.DisplacementLimitZLocalType <> 1 Then
            ' Example: a characteristic deflection of -12 mm against a limit of 24 mm gives 0.5,
            ' since the sign is dropped.
            Dim nCh As Double = Math.Abs(DisplacementZMax(1)) / DisplacementLimitZLocal
            If UR <= nCh Then UR = nCh
            ' The z ratio becomes the larger of its local and global checks; the y ratio below
            ' works the same way.
            If URDisplacementZ <= nCh Then URDisplacementZ = nCh
        End If
        If Beam.DisplacementLimitZGlobalType <> 1 Then
            Dim nCh As Double = Math.Abs(DisplacementGZMax(1)) / DisplacementLimitZGlobal
            If UR <= nCh Then UR = nCh
            If URDisplacementZ <= nCh Then URDisplacementZ = nCh
        End If
        If Beam.DisplacementLimitYLocalType <> 1 Then
            Dim nCh As Double = Math.Abs(DisplacementYMax(1)) / DisplacementLimitYLocal
            If UR <= nCh Then UR = nCh
            If URDisplacementY <= nCh Then URDisplacementY = nCh
        End If
        If Beam.DisplacementLimitYGlobalType <> 1 Then
            Dim nCh As Double = Math.Abs(DisplacementGYMax(1)) / DisplacementLimitYGlobal
            If UR <= nCh Then UR = nCh
            If URDisplacementY <= nCh Then URDisplacementY = nCh
        End If
        ' Every strength, buckling and interaction ratio is folded in, so UR is the largest ratio
        ' of the run whether or not a report is printed.
        If UR < MaxURZValue Then UR = MaxURZValue
        If UR < MaxURYValue Then UR = MaxURYValue
        If UR < MaxURBiAxialValue Then UR = MaxURBiAxialValue
        If UR < MaxURShearYValue Then UR = MaxURShearYValue
        If UR < MaxURShearZValue Then UR = MaxURShearZValue
        If UR < URBucklingY Then UR = URBucklingY
        If UR < URBucklingZ Then UR = URBucklingZ
        If UR < URInteraction Then UR = URInteraction
        If UR < URLateralTorsionalBuckling Then UR = URLateralTorsionalBuckling
        If UR < MaxURNormalForceValue Then UR = MaxURNormalForceValue
        If UR < MaxURTorsionValue Then UR = MaxURTorsionValue
        If UR < URTorsionalBuckling Then UR = URTorsionalBuckling

        ' Report phase: a summary table, the verification bar, then detailed sections replayed
        ' through CrossSection, the four displacement images and the final file.
        If PrintReport = True Then

            CrossSection.PrintReport = True
            ' The full report and every image share CrossSection.PictureID as prefix, and the HTML
            ' refers to the images by bare file name, so they have to stay in the same folder.
            ReportPath = _sReportFolder & CrossSection.PictureID & ".html"
            ' The folder is created if it is missing, before any image or report is written into
            ' it.
            If Not System.IO.Directory.Exists(_sReportFolder) Then System.IO.Directory.CreateDirectory(_sReportFolder)
            ' Earlier text is cleared and the report starts fresh with a heading; everything after
            ' this appends to CrossSection.Report.
            CrossSection.ClearReport()
            CrossSection.Report = "<h1>" & LDB.GiveLine(1) & "</h1><br/>"
            ' -----------------------------------------------------------------------------------------------------------
            CrossSection.Report &= "<h2>" & LDB.GiveLine(2) & "</h2><br/>"
            CrossSection.Report &= "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
            ' The beam name goes through NameToHtml before it enters the page; the length below is
            ' printed in whole mm, so 6.0004 m shows as 6000 mm.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(3) & ":  " & ZenneVan.clsTextConversion.NameToHtml(_Beam.Name) & "</td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(4) & ":  " & Math.Round(_Beam.Length * 1000, 0) & " mm" & "</td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(5) & ":  " & _Beam.Section.Name & "</td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(6) & ":  " & _Beam.Material.Name & "</td><td></td></tr>"

            CrossSection.Report &= "</table>"
            'Insert the beam drawing
            Dim BmDrawing As New LanlaRa.MemberDrawing
            ' The member drawing is written to the report folder as PictureID plus
            ' MemberDrawing.png and embedded by that file name.
            With BmDrawing
                .Beam = Beam

                .FilePath = ReportFolder & CrossSection.PictureID & "MemberDrawing.png"
                .Draw()
                CrossSection.Report &= "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                CrossSection.Report &= "<tr><td align='left'><img src='" & CrossSection.PictureID & "MemberDrawing.png' width='710' alt='CSPlot'></td></tr>"
                CrossSection.Report &= "</table>"
            End With

            ' -----------------------------------------------------------------------------------------------------------
            CrossSection.Report &= "<h2>" & LDB.GiveLine(17) & "</h2><br/>"
            CrossSection.Report &= "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            ' The section plot is drawn to PictureID plus csplot.png and shown next to the
            ' section's Iy, Iz and area.
            Dim oCSPlot As New LanlaRa.CrossSectionPlot
            oCSPlot.FilePath = _sReportFolder & CrossSection.PictureID & "csplot.png"
            oCSPlot.Section = Beam.Section
            oCSPlot.Draw()
            ' 2D
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>I<sub>y</sub> = " & _Beam.Section.Iy & " m<sup>4</sup><br/> I<sub>z</sub> = " & _Beam.Section.Iz & " m<sup>4</sup><br/>A<sub>x</sub> = " & _Beam.Section.Area & " m<sup>2</sup>  </td><td align='left'><img src='" & CrossSection.PictureID & "csplot.png' height='320' alt='csplot'></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            CrossSection.Report &= "</table>"
            '-----------------------------------------------------------------------------------------------------------
            UR = 0
            ' The same maximum is rebuilt in a fixed order with a strict <, so a later check
            ' replaces an earlier one only when its ratio is higher and a tie keeps the earlier
            ' check. Example: 0.9 about z and 0.9 about y names the z check. The resulting UR
            ' equals the one computed above, since the same ratios are compared.
            If UR < MaxURZValue Then
                UR = MaxURZValue
                WeakestComponent = LDB.GiveLine(33)
                Me.DesignFor = "M<sub>Ed</sub>"
                WeakestDirection = "Z"
                ' Combination names are looked up by the recorded combination index and passed
                ' through NameToHtml before display.
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURZCombination).Name)
            End If
            If UR < MaxURYValue Then
                UR = MaxURYValue
                WeakestComponent = LDB.GiveLine(34)
                Me.DesignFor = "M<sub>Ed</sub>"
                WeakestDirection = "Y"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURYCombination).Name)
            End If
            If UR < MaxURBiAxialValue Then
                UR = MaxURBiAxialValue
                WeakestComponent = LDB.GiveLine(171)
                Me.DesignFor = "M<sub>Ed</sub>"
                WeakestDirection = "Y&Z"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURBiAxialCombination).Name)
            End If
            If UR < MaxURShearYValue Then
                UR = MaxURShearYValue
                WeakestComponent = LDB.GiveLine(35)
                Me.DesignFor = "V<sub>Ed</sub>"
                WeakestDirection = "Y"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURShearYCombination).Name))
            End If
            If UR < MaxURShearZValue Then
                UR = MaxURShearZValue
                WeakestComponent = LDB.GiveLine(36)
                Me.DesignFor = "V<sub>Ed</sub>"
                WeakestDirection = "Z"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURShearZCombination).Name))
            End If
            If UR < MaxURTorsionValue Then
                UR = MaxURTorsionValue
                WeakestComponent = LDB.GiveLine(232)
                Me.DesignFor = "T<sub>Ed</sub>"
                WeakestDirection = "X"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURTorsionCombination).Name)
            End If
            If UR < MaxURNormalForceValue Then
                UR = MaxURNormalForceValue
                WeakestComponent = LDB.GiveLine(118)
                Me.DesignFor = "N<sub>Ed</sub>"
                WeakestDirection = "x"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURNormalForceCombination).Name)
            End If

            ' Buckling labels and directions are fixed, since no point is recorded for
            ' member-level checks.
            If UR < URBucklingY Then
                UR = URBucklingY
                WeakestComponent = LDB.GiveLine(41)
                Me.DesignFor = "Buckl<sub>y</sub>"
                WeakestDirection = "Y"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURBucklingYCombination).Name)
            End If
            If UR < URBucklingZ Then
                UR = URBucklingZ
                WeakestComponent = LDB.GiveLine(42)
                Me.DesignFor = "Buckl<sub>z</sub>"
                WeakestDirection = "Z"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURBucklingZCombination).Name)
            End If
            If UR < URLateralTorsionalBuckling Then
                UR = URLateralTorsionalBuckling
                WeakestComponent = LDB.GiveLine(176)
                Me.DesignFor = "LTB"
                WeakestDirection = "Y"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURLateralTorsionalBucklingCombination).Name)
            End If
            If UR < URInteraction Then
                UR = URInteraction
                WeakestComponent = LDB.GiveLine(211)
                Me.DesignFor = "Y&Z"
                WeakestDirection = "Y&Z"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.MaxURInteractionCombination).Name)
            End If
            If UR < URDisplacementZ Then
                UR = URDisplacementZ
                WeakestComponent = LDB.GiveLine(135)
                Me.DesignFor = "Disp"
                WeakestDirection = "Z"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.DisplacementZMaxCombination(1)).Name)
            End If
            If UR < URDisplacementY Then
                UR = URDisplacementY
                WeakestComponent = LDB.GiveLine(136)
                Me.DesignFor = "Disp"
                WeakestDirection = "Y"
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(Me.DisplacementYMaxCombination(1)).Name)
            End If
            ' The combination shown is the governing torsional buckling one.
            If UR < URTorsionalBuckling Then
                UR = URTorsionalBuckling
                WeakestComponent = LDB.GiveLine(82)
                Me.DesignFor = "Buckl<sub>T</sub>"
                WeakestDirection = ""
                WeakestCombination = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURTorsionalBucklingCombination).Name)
            End If


            'End of Finding governing components and combination
            ' -----------------------------------------------------------------------------------------------------------
            CrossSection.Report &= "<h2>" & LDB.GiveLine(18) & "</h2><br/>"
            ' Summary table: each row gives the position in mm, the combination number and escaped
            ' name, and the ratio to two decimals, with the failing icon above 1 and the passing
            ' icon at 1 or below.
            CrossSection.Report &= "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
            Dim SolPosition As Double
            Dim SolCmb As String
            ' Position and name come from the combination and point where the highest class was
            ' found.
            SolPosition = _Beam.Results(MaxCrossSectionClassCombination).ForcePoints(MaxCrossSectionClassPoint).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxCrossSectionClassCombination).Name)
            ' Class 4 or higher is shown with the failing icon; lower classes pass.
            If MaxCrossSectionClassValue >= 4 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(274) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxCrossSectionClassCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(267) & ": " & MaxCrossSectionClassValue & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If MaxCrossSectionClassValue < 4 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(274) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxCrossSectionClassCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(267) & ": " & MaxCrossSectionClassValue & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            ' Example of a row: a position of 2.35 m prints as 2350 mm, and a ratio of 1.004
            ' prints as 1.00 with the failing icon, because the test uses the unrounded value.
            SolPosition = _Beam.Results(MaxURNormalForceCombination).ForcePoints(MaxURNormalForcePoint).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURNormalForceCombination).Name)
            If MaxURNormalForceValue > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(16) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURNormalForceCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURNormalForceValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If MaxURNormalForceValue <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(16) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURNormalForceCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURNormalForceValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            SolPosition = _Beam.Results(MaxURShearZCombination).ForcePoints(MaxURshearZPoint).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURShearZCombination).Name)
            If MaxURShearZValue > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(19) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURShearZCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURShearZValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If MaxURShearZValue <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(19) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURShearZCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURShearZValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            SolPosition = _Beam.Results(MaxURShearYCombination).ForcePoints(MaxURShearYPoint).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURShearYCombination).Name)
            If MaxURShearYValue > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(22) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURShearYCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURShearYValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If MaxURShearYValue <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(22) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURShearYCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURShearYValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            SolPosition = _Beam.Results(MaxURTorsionCombination).ForcePoints(MaxURTorsionPoint).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURTorsionCombination).Name)
            If MaxURTorsionValue > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(231) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURTorsionCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURTorsionValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If MaxURTorsionValue <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(231) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURTorsionCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURTorsionValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If


            SolPosition = _Beam.Results(MaxURYCombination).ForcePoints(MaxURYPoint).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURYCombination).Name)
            If MaxURYValue > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(24) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURYCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURYValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If MaxURYValue <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(24) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURYCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURYValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            SolPosition = _Beam.Results(MaxURZCombination).ForcePoints(MaxURZPoint).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURZCombination).Name)
            If MaxURZValue > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(26) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURZCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURZValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If MaxURZValue <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(26) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURZCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURZValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            SolPosition = _Beam.Results(MaxURBiAxialCombination).ForcePoints(MaxURBiAxialPoint).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURBiAxialCombination).Name)
            If MaxURBiAxialValue > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(10) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBiAxialCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURBiAxialValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If MaxURBiAxialValue <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(10) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBiAxialCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURBiAxialValue) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If

            ' Member buckling has no point of its own, so the row shows the position of the
            ' extreme axial force found for that combination.
            SolPosition = _Beam.Results(MaxURBucklingYCombination).ForcePoints(MaxNormalForcePoint(MaxURBucklingYCombination)).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURBucklingYCombination).Name)
            If URBucklingY > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(43) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBucklingYCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URBucklingY) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If URBucklingY <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(43) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBucklingYCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URBucklingY) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            SolPosition = _Beam.Results(MaxURBucklingZCombination).ForcePoints(MaxNormalForcePoint(MaxURBucklingZCombination)).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURBucklingZCombination).Name)
            If URBucklingZ > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(44) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBucklingZCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URBucklingZ) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If URBucklingZ <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(44) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBucklingZCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URBucklingZ) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            ' Torsional buckling also shows the position of the extreme axial force of its
            ' combination.
            SolPosition = _Beam.Results(MaxURTorsionalBucklingCombination).ForcePoints(MaxNormalForcePoint(MaxURTorsionalBucklingCombination)).Position
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURTorsionalBucklingCombination).Name)
            If URTorsionalBuckling > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(82) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURTorsionalBucklingCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URTorsionalBuckling) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If URTorsionalBuckling <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(82) & " " & Math.Round(SolPosition * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURTorsionalBucklingCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URTorsionalBuckling) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If

            ' Lateral-torsional buckling and interaction rows give only the combination, with no
            ' position.
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURLateralTorsionalBucklingCombination).Name)
            If URLateralTorsionalBuckling > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(177) & " " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURLateralTorsionalBucklingCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URLateralTorsionalBuckling) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If
            If URLateralTorsionalBuckling <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(177) & " " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURLateralTorsionalBucklingCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URLateralTorsionalBuckling) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            SolCmb = ZenneVan.clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURInteractionCombination).Name)
            If URInteraction > 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(212) & " " & DesignCode.LoadCombinations(MaxURInteractionCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URInteraction) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
            End If

            If URInteraction <= 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(212) & " " & DesignCode.LoadCombinations(MaxURInteractionCombination).Nr & ": " & SolCmb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URInteraction) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>"
            End If
            'Add displacements
            If Beam.DisplacementLimitZLocalType <> 1 Then
                ' Deflection rows appear only for active limits; they show the characteristic
                ' deflection and its limit in whole mm and the position to one decimal, without an
                ' icon.
                Dim oCombination As JalmeTra.clsLoadCombination = Me.DesignCode.LoadCombinations(DisplacementZMaxCombination(1))
                SolPosition = _Beam.Results(DisplacementZMaxCombination(1)).ForcePoints(DisplacementZMaxPoint(1)).Position
                SolCmb = ZenneVan.clsTextConversion.NameToHtml(oCombination.Name)
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(27) & " " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", (SolPosition * 1000)) & " mm " & LDB.GiveLine(29) & " " & DesignCode.LoadCombinations(DisplacementZMaxCombination(1)).Nr & ": " & SolCmb & "</td><td align='right'>&delta; = " & String.Format("{0:0}", DisplacementZMax(1)) & " / " & String.Format("{0:0}", DisplacementLimitZLocal) & " mm</td></tr>"
            End If
            If Beam.DisplacementLimitZGlobalType <> 1 Then
                Dim oCombination As JalmeTra.clsLoadCombination = Me.DesignCode.LoadCombinations(DisplacementGZMaxCombination(1))
                SolPosition = _Beam.Results(DisplacementGZMaxCombination(1)).ForcePoints(DisplacementGZMaxPoint(1)).Position
                SolCmb = ZenneVan.clsTextConversion.NameToHtml(oCombination.Name)
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(27) & " " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", (SolPosition * 1000)) & " mm " & LDB.GiveLine(29) & " " & DesignCode.LoadCombinations(DisplacementGZMaxCombination(1)).Nr & ": " & SolCmb & "</td><td align='right'>&delta; = " & String.Format("{0:0}", DisplacementGZMax(1)) & " / " & String.Format("{0:0}", DisplacementLimitZGlobal) & " mm</td></tr>"
            End If

            If Beam.DisplacementLimitYLocalType <> 1 Then
                Dim oCombination As JalmeTra.clsLoadCombination = Me.DesignCode.LoadCombinations(DisplacementYMaxCombination(1))
                SolPosition = _Beam.Results(DisplacementYMaxCombination(1)).ForcePoints(DisplacementYMaxPoint(1)).Position
                SolCmb = ZenneVan.clsTextConversion.NameToHtml(oCombination.Name)
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(25) & " " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", (SolPosition * 1000)) & " mm " & LDB.GiveLine(29) & " " & DesignCode.LoadCombinations(DisplacementYMaxCombination(1)).Nr & ": " & SolCmb & "</td><td align='right'>&delta; = " & String.Format("{0:0}", DisplacementYMax(1)) & " / " & String.Format("{0:0}", DisplacementLimitYLocal) & " mm</td></tr>"
            End If

            If Beam.DisplacementLimitYGlobalType <> 1 Then
                Dim oCombination As JalmeTra.clsLoadCombination = Me.DesignCode.LoadCombinations(DisplacementGYMaxCombination(1))
                SolPosition = _Beam.Results(DisplacementGYMaxCombination(1)).ForcePoints(DisplacementGYMaxPoint(1)).Position
                SolCmb = ZenneVan.clsTextConversion.NameToHtml(oCombination.Name)
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(25) & " " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", (SolPosition * 1000)) & " mm " & LDB.GiveLine(29) & " " & DesignCode.LoadCombinations(DisplacementGYMaxCombination(1)).Nr & ": " & SolCmb & "</td><td align='right'>&delta; = " & String.Format("{0:0}", DisplacementGYMax(1)) & " / " & String.Format("{0:0}", DisplacementLimitYGlobal) & " mm</td></tr>"
            End If
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            CrossSection.Report &= "</table>"
            ' A UR above 1 prints a failing bar and a UR of 1 or below a passing one.
            If UR > 1 Then
                CrossSection.PrintVerificationBar(False, LDB.GiveLine(37) & " " & String.Format("{0:0.0}", (UR * 100)) & " % " & LDB.GiveLine(38) & " " & DesignCode.NationalAnnex.ToString & ". " & LDB.GiveLine(39) & " " & WeakestComponent & ".")
            End If
            If UR <= 1 Then
                CrossSection.PrintVerificationBar(True, LDB.GiveLine(40) & " " & String.Format("{0:0.0}", (UR * 100)) & " % " & LDB.GiveLine(38) & " " & DesignCode.NationalAnnex.ToString & ". " & LDB.GiveLine(39) & " " & WeakestComponent & ".")
            End If
            ' The text so far is written to SimpleReportPath as a stand-alone summary; the detail
            ' sections then keep appending to the same CrossSection.Report.
            Dim MyReport As String = CrossSection.Report
            SimpleReportPath = _sReportFolder & Guid.NewGuid.ToString & ".html"
            My.Computer.FileSystem.WriteAllText(SimpleReportPath, MyReport, False)
            ' Printing is on again, so each check called below adds its section unless PrintReport
            ' is switched off around it.
            CrossSection.PrintReport = True
            ' -----------------------------------------------------------------------------------------------------------
            SetCrossSectionClassificationForces(MaxCrossSectionClassCombination, MaxCrossSectionClassPoint)
            SolPosition = _Beam.Results(MaxCrossSectionClassCombination).ForcePoints(MaxCrossSectionClassPoint).Position
            CrossSection.Report &= "<h2>" & LDB.GiveLine(263) & " (x = " & String.Format("{0:0}", (SolPosition * 1000)) & " mm)</h2><br/>"
            CrossSection.CalculateCrossSectionClass()
            ' Each replay restores the forces of its governing combination and point, and where
            ' recorded the class, before calling the check, so the printed working matches the
            ' value in the summary.
            Dim oFinalResult As JalmeTra.clsBeamResults = _Beam.Results(MaxURNormalForceCombination)

            ' The class saved with the governing normal force ratio replaces the one just computed
            ' for the classification section.
            CrossSection.CrossSectionClass = CrossSectionClassNormalForce
            CrossSection.NormalForce = oFinalResult.ForcePoints(MaxURNormalForcePoint).Vector.i
            CrossSection.ShearY = oFinalResult.ForcePoints(MaxURNormalForcePoint).Vector.j
            CrossSection.ShearZ = oFinalResult.ForcePoints(MaxURNormalForcePoint).Vector.k
            CrossSection.MaxNormalForce = MaxNormalForce(MaxURNormalForceCombination)
            CrossSection.MomentX = oFinalResult.MomentPoints(MaxURNormalForcePoint).Vector.i
            CrossSection.MomentY = oFinalResult.MomentPoints(MaxURNormalForcePoint).Vector.j
            CrossSection.MomentZ = oFinalResult.MomentPoints(MaxURNormalForcePoint).Vector.k
            SolPosition = _Beam.Results(MaxURNormalForceCombination).ForcePoints(MaxURNormalForcePoint).Position
            CrossSection.Report &= "<h2>" & LDB.GiveLine(15) & " (x = " & String.Format("{0:0}", (SolPosition * 1000)) & " mm)</h2><br/>"
            CrossSection.CalculateNormalForce()
            ' Shear about z is shown when its ratio is at least the y ratio or exceeds 0.1, and y
            ' below when it is higher than z or exceeds 0.1, so both can appear. Example: z 0.05
            ' and y 0.3 show only y; z 0.2 and y 0.3 show both.
            If (MaxURShearZValue >= MaxURShearYValue) Or (MaxURShearZValue > 0.1) Then
                oFinalResult = _Beam.Results(MaxURShearZCombination)
                'cross-section classification
                CrossSection.CrossSectionClass = CrossSectionClassShearZ
                CrossSection.NormalForce = oFinalResult.ForcePoints(MaxURshearZPoint).Vector.i
                CrossSection.ShearY = oFinalResult.ForcePoints(MaxURshearZPoint).Vector.j
                CrossSection.ShearZ = oFinalResult.ForcePoints(MaxURshearZPoint).Vector.k
                CrossSection.MaxNormalForce = MaxNormalForce(MaxURShearZCombination)
                CrossSection.MomentX = oFinalResult.MomentPoints(MaxURshearZPoint).Vector.i
                CrossSection.MomentY = oFinalResult.MomentPoints(MaxURshearZPoint).Vector.j
                CrossSection.MomentZ = oFinalResult.MomentPoints(MaxURshearZPoint).Vector.k
                SolPosition = _Beam.Results(MaxURShearZCombination).ForcePoints(MaxURshearZPoint).Position
                CrossSection.Report &= "<h2>" & LDB.GiveLine(69) & " (x = " & String.Format("{0:0}", (SolPosition * 1000)) & " mm)</h2><br/>"
                CrossSection.CalculateShear("Z")

            End If
            If (MaxURShearYValue > MaxURShearZValue) Or (MaxURShearYValue > 0.1) Then
                oFinalResult = _Beam.Results(MaxURShearYCombination)
                'cross-section classification
                CrossSection.CrossSectionClass = CrossSectionClassShearY
                CrossSection.NormalForce = oFinalResult.ForcePoints(MaxURShearYPoint).Vector.i
                CrossSection.ShearY = oFinalResult.ForcePoints(MaxURShearYPoint).Vector.j
                CrossSection.ShearZ = oFinalResult.ForcePoints(MaxURShearYPoint).Vector.k
                CrossSection.MaxNormalForce = MaxNormalForce(MaxURShearYCombination)
                CrossSection.MomentX = oFinalResult.MomentPoints(MaxURShearYPoint).Vector.i
                CrossSection.MomentY = oFinalResult.MomentPoints(MaxURShearYPoint).Vector.j
                CrossSection.MomentZ = oFinalResult.MomentPoints(MaxURShearYPoint).Vector.k
                SolPosition = _Beam.Results(MaxURShearYCombination).ForcePoints(MaxURShearYPoint).Position
                CrossSection.Report &= "<h2>" & LDB.GiveLine(69) & " (x = " & String.Format("{0:0}", (SolPosition * 1000)) & " mm)</h2><br/>"
                CrossSection.CalculateShear("Y")
            End If
            ' Torsion is replayed without setting a class, so the class left by the previous
            ' section stays on CrossSection.
            oFinalResult = _Beam.Results(MaxURTorsionCombination)

            CrossSection.NormalForce = oFinalResult.ForcePoints(MaxURTorsionPoint).Vector.i
            CrossSection.ShearY = oFinalResult.ForcePoints(MaxURTorsionPoint).Vector.j
            CrossSection.ShearZ = oFinalResult.ForcePoints(MaxURTorsionPoint).Vector.k
            CrossSection.MaxNormalForce = MaxNormalForce(MaxURTorsionCombination)
            CrossSection.MomentX = oFinalResult.MomentPoints(MaxURTorsionPoint).Vector.i
            CrossSection.MomentY = oFinalResult.MomentPoints(MaxURTorsionPoint).Vector.j
            CrossSection.MomentZ = oFinalResult.MomentPoints(MaxURTorsionPoint).Vector.k
            SolPosition = _Beam.Results(MaxURTorsionCombination).ForcePoints(MaxURTorsionPoint).Position
            CrossSection.Report &= "<h2>" & LDB.GiveLine(233) & " (x = " & String.Format("{0:0}", (SolPosition * 1000)) & " mm)</h2><br/>"
            ' Shear checks run silently first, in the same order as the design pass, so that only
            ' the torsion check writes text.
            CrossSection.PrintReport = False
            CrossSection.CalculateShear("Z")
            CrossSection.CalculateShear("Y")
            CrossSection.PrintReport = True
            CrossSection.CalculateTorsion()

            ' Bending about y and z follows the same rule as shear: shown when governing over the
            ' other axis or when above 0.1.
            If (MaxURYValue >= MaxURZValue) Or (MaxURYValue > 0.1) Then
                oFinalResult = _Beam.Results(MaxURYCombination)

                CrossSection.CrossSectionClass = CrossSectionClassBendingY
                CrossSection.NormalForce = oFinalResult.ForcePoints(MaxURYPoint).Vector.i
                CrossSection.ShearY = oFinalResult.ForcePoints(MaxURYPoint).Vector.j
                CrossSection.ShearZ = oFinalResult.ForcePoints(MaxURYPoint).Vector.k
                CrossSection.MaxNormalForce = MaxNormalForce(MaxURYCombination)
                CrossSection.MomentX = oFinalResult.MomentPoints(MaxURYPoint).Vector.i
                CrossSection.MomentY = oFinalResult.MomentPoints(MaxURYPoint).Vector.j
                CrossSection.MomentZ = oFinalResult.MomentPoints(MaxURYPoint).Vector.k
                ' The heading position is read straight from the governing point of the y bending
                ' check.
                CrossSection.Report &= "<h2>" & LDB.GiveLine(68) & " (x = " & String.Format("{0:0}", (_Beam.Results(MaxURYCombination).ForcePoints(MaxURYPoint).Position * 1000)) & " mm)</h2><br/>"
                ' Normal force and shear are recomputed without printing before the bending check,
                ' as in the design pass.
                CrossSection.PrintReport = False
                CrossSection.CalculateNormalForce()

                CrossSection.CalculateShear("Z")
                CrossSection.CalculateShear("Y")
                CrossSection.PrintReport = True
                CrossSection.Calculate("Y")
            End If
            If (MaxURZValue > MaxURYValue) Or (MaxURZValue > 0.1) Then

                oFinalResult = _Beam.Results(MaxURZCombination)
                CrossSection.CrossSectionClass = CrossSectionClassBendingZ
                CrossSection.NormalForce = oFinalResult.ForcePoints(MaxURZPoint).Vector.i
                CrossSection.ShearY = oFinalResult.ForcePoints(MaxURZPoint).Vector.j
                CrossSection.ShearZ = oFinalResult.ForcePoints(MaxURZPoint).Vector.k
                CrossSection.MaxNormalForce = MaxNormalForce(MaxURZCombination)
                CrossSection.MomentX = oFinalResult.MomentPoints(MaxURZPoint).Vector.i
                CrossSection.MomentY = oFinalResult.MomentPoints(MaxURZPoint).Vector.j
                CrossSection.MomentZ = oFinalResult.MomentPoints(MaxURZPoint).Vector.k
                CrossSection.Report &= "<h2>" & LDB.GiveLine(68) & " (x = " & String.Format("{0:0}", (_Beam.Results(MaxURZCombination).ForcePoints(MaxURZPoint).Position * 1000)) & " mm)</h2><br/>"
                CrossSection.PrintReport = False
                CrossSection.CalculateNormalForce()
                CrossSection.CalculateShear("Z")
                CrossSection.CalculateShear("Y")
                CrossSection.PrintReport = True
                CrossSection.Calculate("Z")

            End If
            ' Biaxial bending is always shown; normal force, shear and both uniaxial checks rerun
            ' silently first, so CalculateBiaxial follows the same sequence as in the design pass.
            oFinalResult = _Beam.Results(MaxURBiAxialCombination)
            CrossSection.CrossSectionClass = CrossSectionClassBiaxial
            CrossSection.NormalForce = oFinalResult.ForcePoints(MaxURBiAxialPoint).Vector.i
            CrossSection.ShearY = oFinalResult.ForcePoints(MaxURBiAxialPoint).Vector.j
            CrossSection.ShearZ = oFinalResult.ForcePoints(MaxURBiAxialPoint).Vector.k

            CrossSection.MaxNormalForce = MaxNormalForce(MaxURBiAxialCombination)
            CrossSection.MomentX = oFinalResult.MomentPoints(MaxURBiAxialPoint).Vector.i
            CrossSection.MomentY = oFinalResult.MomentPoints(MaxURBiAxialPoint).Vector.j
            CrossSection.MomentZ = oFinalResult.MomentPoints(MaxURBiAxialPoint).Vector.k
            CrossSection.Report &= "<h2>" & LDB.GiveLine(9) & " (x = " & String.Format("{0:0}", (_Beam.Results(MaxURBiAxialCombination).ForcePoints(MaxURBiAxialPoint).Position * 1000)) & " mm)</h2><br/>"
            CrossSection.PrintReport = False
            CrossSection.CalculateNormalForce()
            CrossSection.CalculateShear("Z")
            CrossSection.CalculateShear("Y")
            CrossSection.Calculate("Z")
            CrossSection.Calculate("Y")


            CrossSection.PrintReport = True

            CrossSection.CalculateBiaxial()
            ' One buckling section covers both axes when either ratio exceeds 0.01. It uses the y
            ' combination's class and MaxNormalForce and leaves the point forces from the biaxial
            ' replay on the section.
            If (URBucklingY > 0.01) Or (URBucklingZ > 0.01) Then
                oFinalResult = _Beam.Results(MaxURBucklingYCombination)
                'cross-section classification
                CrossSection.CrossSectionClass = CrossSectionClassBucklingY
                CrossSection.MaxNormalForce = MaxNormalForce(MaxURBucklingYCombination)
                CrossSection.Report &= "<h2>" & LDB.GiveLine(45) & " (x = " & String.Format("{0:0}", (_Beam.Results(MaxURBucklingYCombination).ForcePoints(MaxNormalForcePoint(MaxURBucklingYCombination)).Position * 1000)) & " mm)</h2><br/>"
                CrossSection.CalculateBuckling()
            End If
            ' Torsional buckling takes the floored worst class of its own combination rather than
            ' a stored class.
            If (URTorsionalBuckling > 0.01) Then
                oFinalResult = _Beam.Results(MaxURTorsionalBucklingCombination)
                'cross-section classification
                CrossSection.CrossSectionClass = Math.Floor(MaxCrossSectionClass(MaxURTorsionalBucklingCombination))
                CrossSection.MaxNormalForce = MaxNormalForce(MaxURTorsionalBucklingCombination)
                CrossSection.Report &= "<h2>" & LDB.GiveLine(82) & " (x = " & String.Format("{0:0}", (_Beam.Results(MaxURTorsionalBucklingCombination).ForcePoints(MaxNormalForcePoint(MaxURTorsionalBucklingCombination)).Position * 1000)) & " mm)</h2><br/>"
                CrossSection.CalculateTorsionalBuckling()
            End If

            ' The replay restores the distributions, the end moments and whichever y moment
            ' extreme the design pass chose, as held by LTBVerifiedWithMaxMoment.
            If URLateralTorsionalBuckling > 0.01 Then
                CrossSection.CrossSectionClass = CrossSectionClassLateralBuckling
                oFinalResult = _Beam.Results(MaxURLateralTorsionalBucklingCombination)
                CrossSection.MyDist = Beam.MyDistributionTypes(MaxURLateralTorsionalBucklingCombination)
                CrossSection.Mzdist = Beam.MzDistributionTypes(MaxURLateralTorsionalBucklingCombination)
                If LTBVerifiedWithMaxMoment = True Then
                    CrossSection.MomentY = MaxMomentY(MaxURLateralTorsionalBucklingCombination)
                Else
                    CrossSection.MomentY = MinMomentY(MaxURLateralTorsionalBucklingCombination)
                End If
                CrossSection.CrossSectionClass = CrossSectionClassLateralBuckling
                CrossSection.StartMomentY = _Beam.Results(MaxURLateralTorsionalBucklingCombination).MomentPoints(0).Vector.j
                CrossSection.EndMomentY = _Beam.Results(MaxURLateralTorsionalBucklingCombination).MomentPoints(_Beam.Results(MaxURLateralTorsionalBucklingCombination).ForcePoints.Count - 1).Vector.j
                CrossSection.Report &= "<h2>" & LDB.GiveLine(178) & "</h2><br/>"
                CrossSection.CalculateLateralTorsionalBuckling()
            End If
            ' The interaction replay restores this combination's distributions, extremes and end
            ' and mid moments, then solves the deformations and repeats the same annex switch as
            ' the design pass.
            If URInteraction > 0 Then
                CrossSection.CrossSectionClass = CrossSectionClassInteraction
                oFinalResult = _Beam.Results(MaxURInteractionCombination)
                CrossSection.MyDist = Beam.MyDistributionTypes(MaxURInteractionCombination)
                CrossSection.Mzdist = Beam.MzDistributionTypes(MaxURInteractionCombination)
                'Load Max values
                CrossSection.MaxMomentY = MaxMomentY(MaxURInteractionCombination)
                CrossSection.MaxmomentZ = MaxMomentZ(MaxURInteractionCombination)
                CrossSection.MinMomentY = MinMomentY(MaxURInteractionCombination)
                CrossSection.MinmomentZ = MinMomentZ(MaxURInteractionCombination)
                CrossSection.MaxNormalForce = MaxNormalForce(MaxURInteractionCombination)
                CrossSection.StartMomentY = _Beam.Results(MaxURInteractionCombination).MomentPoints(0).Vector.j
                CrossSection.EndMomentY = _Beam.Results(MaxURInteractionCombination).MomentPoints(_Beam.Results(MaxURLateralTorsionalBucklingCombination).ForcePoints.Count - 1).Vector.j
                CrossSection.StartMomentZ = _Beam.Results(MaxURInteractionCombination).MomentPoints(0).Vector.k
                CrossSection.EndMomentZ = _Beam.Results(MaxURInteractionCombination).MomentPoints(_Beam.Results(MaxURLateralTorsionalBucklingCombination).ForcePoints.Count - 1).Vector.k
                ' Mid moments use ClosestIndex from the first result, as in the design pass.
                CrossSection.MidMomentY = _Beam.Results(MaxURInteractionCombination).MomentPoints(ClosestIndex).Vector.j
                CrossSection.MidMomentZ = _Beam.Results(MaxURInteractionCombination).MomentPoints(ClosestIndex).Vector.k

                CrossSection.Report &= "<h2>" & LDB.GiveLine(213) & "</h2><br/>"
                SolveDeformationForInteraction(CrossSection, MaxURInteractionCombination)
                Select Case Me.DesignCode.NationalAnnex
                    Case JalmeTra.DesignCode.NationalAnnexes.Denmark
                        CrossSection.CalculateInteraction(2)
                    Case JalmeTra.DesignCode.NationalAnnexes.France
                        CrossSection.CalculateInteraction(1)
                    Case JalmeTra.DesignCode.NationalAnnexes.UnitedKingdom
                        CrossSection.CalculateInteraction(1)
                    Case Else
                        CrossSection.CalculateInteraction(2)
                End Select
            End If

            ' The z deflection section appears when either the local or the global limit is
            ' active, showing all three SLS slots, the limit and an image drawn at the end of the
            ' report phase.
            If Beam.DisplacementLimitZGlobalType <> 1 Or Beam.DisplacementLimitZLocalType <> 1 Then
                CrossSection.Report &= "<br/><br/><h2>" & LDB.GiveLine(284) & "</h2><br/>"
                If Beam.DisplacementLimitZLocalType <> 1 Then
                    CrossSection.Report &= "<h3>" & LDB.GiveLine(292) & "</h3><br/>"
                    CrossSection.Report &= "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(286) & " &delta;<sub>c</sub> = " & String.Format("{0:0.0}", DisplacementZMax(1)) & " mm </td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(287) & " &delta;<sub>f</sub> = " & String.Format("{0:0.0}", DisplacementZMax(2)) & " mm </td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(288) & " &delta;<sub>q</sub> = " & String.Format("{0:0.0}", DisplacementZMax(3)) & " mm </td><td></td></tr>"
                    ' Limit type 2 prints the limit as length over the divisor, type 3 as the
                    ' fixed value, matching how ClearUsageRatios derived it.
                    If Beam.DisplacementLimitZLocalType = 2 Then
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = l / " & Beam.DisplacementLimitZLocalDiv & " = " & String.Format("{0:0.0}", DisplacementLimitZLocal) & " mm </td><td></td></tr>"
                    End If
                    If Beam.DisplacementLimitZLocalType = 3 Then
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = " & String.Format("{0:0.0}", DisplacementLimitZLocal) & " mm </td><td></td></tr>"
                    End If
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                    ' dispz.png is referenced here but drawn and saved only after the HTML text is
                    ' built.
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'><img src='" & CrossSection.PictureID & "dispz.png' height='300' alt='DispZ'></td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                    CrossSection.Report &= "</table>"
                End If
                If Beam.DisplacementLimitZGlobalType <> 1 Then
                    CrossSection.Report &= "<h3>" & LDB.GiveLine(293) & "</h3><br/>"
                    CrossSection.Report &= "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(286) & " &delta;<sub>c</sub> = " & String.Format("{0:0.0}", DisplacementGZMax(1)) & " mm </td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(287) & " &delta;<sub>f</sub> = " & String.Format("{0:0.0}", DisplacementGZMax(2)) & " mm </td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(288) & " &delta;<sub>q</sub> = " & String.Format("{0:0.0}", DisplacementGZMax(3)) & " mm </td><td></td></tr>"
                    If Beam.DisplacementLimitZGlobalType = 2 Then
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = l / " & Beam.DisplacementLimitZGlobalDiv & " = " & String.Format("{0:0.0}", DisplacementLimitZGlobal) & " mm </td><td></td></tr>"
                    End If
                    If Beam.DisplacementLimitZGlobalType = 3 Then
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = " & String.Format("{0:0.0}", DisplacementLimitZGlobal) & " mm </td><td></td></tr>"
                    End If
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'><img src='" & CrossSection.PictureID & "dispgz.png' height='300' alt='DispZ'></td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                    CrossSection.Report &= "</table>"
                End If
                ' The bar shows the ratio as a whole percentage, so 0.5 prints as 50 %.
                If URDisplacementZ > 1 Then
                    CrossSection.PrintVerificationBar(False, LDB.GiveLine(137) & " " & String.Format("{0:0}", URDisplacementZ * 100) & " %")
                End If
                If URDisplacementZ <= 1 Then
                    CrossSection.PrintVerificationBar(True, LDB.GiveLine(138) & " " & String.Format("{0:0}", URDisplacementZ * 100) & " %")
                End If
            End If
            ' Same layout for deflection along y.
            If Beam.DisplacementLimitYGlobalType <> 1 Or Beam.DisplacementLimitYLocalType <> 1 Then
                CrossSection.Report &= "<br/><br/><h2>" & LDB.GiveLine(290) & "</h2><br/>"
                If Beam.DisplacementLimitYLocalType <> 1 Then
                    CrossSection.Report &= "<h3>" & LDB.GiveLine(292) & "</h3><br/>"
                    CrossSection.Report &= "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(286) & " &delta;<sub>c</sub> = " & String.Format("{0:0.0}", DisplacementYMax(1)) & " mm </td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(287) & " &delta;<sub>f</sub> = " & String.Format("{0:0.0}", DisplacementYMax(2)) & " mm </td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(288) & " &delta;<sub>q</sub> = " & String.Format("{0:0.0}", DisplacementYMax(3)) & " mm </td><td></td></tr>"
                    If Beam.DisplacementLimitYLocalType = 2 Then
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = l / " & Beam.DisplacementLimitYLocalDiv & " = " & String.Format("{0:0.0}", DisplacementLimitYLocal) & " mm </td><td></td></tr>"
                    End If
                    If Beam.DisplacementLimitYLocalType = 3 Then
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = " & String.Format("{0:0.0}", DisplacementLimitYLocal) & " mm </td><td></td></tr>"
                    End If
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'><img src='" & CrossSection.PictureID & "dispy.png' height='300' alt='DispY'></td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                    CrossSection.Report &= "</table>"
                End If
                If Beam.DisplacementLimitYGlobalType <> 1 Then
                    CrossSection.Report &= "<h3>" & LDB.GiveLine(293) & "</h3><br/>"
                    CrossSection.Report &= "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(286) & " &delta;<sub>c</sub> = " & String.Format("{0:0.0}", DisplacementGYMax(1)) & " mm </td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(287) & " &delta;<sub>f</sub> = " & String.Format("{0:0.0}", DisplacementGYMax(2)) & " mm </td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(288) & " &delta;<sub>q</sub> = " & String.Format("{0:0.0}", DisplacementGYMax(3)) & " mm </td><td></td></tr>"
                    If Beam.DisplacementLimitYGlobalType = 2 Then
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = l / " & Beam.DisplacementLimitYGlobalDiv & " = " & String.Format("{0:0.0}", DisplacementLimitYGlobal) & " mm </td><td></td></tr>"
                    End If
                    If Beam.DisplacementLimitYGlobalType = 3 Then
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = " & String.Format("{0:0.0}", DisplacementLimitYGlobal) & " mm </td><td></td></tr>"
                    End If
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'><img src='" & CrossSection.PictureID & "dispgy.png' height='300' alt='DispY'></td><td></td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                    CrossSection.Report &= "</table>"
                End If
                If URDisplacementY > 1 Then
                    CrossSection.PrintVerificationBar(False, LDB.GiveLine(137) & " " & String.Format("{0:0}", URDisplacementY * 100) & " %")
                End If
                If URDisplacementY <= 1 Then
                    CrossSection.PrintVerificationBar(True, LDB.GiveLine(138) & " " & String.Format("{0:0}", URDisplacementY * 100) & " %")
                End If
            End If

            ' Each drawing is saved and released before the next is drawn, because all four share
            ' DisplacementDiagram. Global views go to dispgz and dispgy, local ones to dispz and
            ' dispy, the names the HTML above refers to.
            DrawDisplacementDiagram("z", False)
            SaveDisplacementDiagram(_sReportFolder & CrossSection.PictureID & "dispgz.png")
            DrawDisplacementDiagram("z", True)
            SaveDisplacementDiagram(_sReportFolder & CrossSection.PictureID & "dispz.png")
            DrawDisplacementDiagram("y", False)
            SaveDisplacementDiagram(_sReportFolder & CrossSection.PictureID & "dispgy.png")
            DrawDisplacementDiagram("y", True)
            SaveDisplacementDiagram(_sReportFolder & CrossSection.PictureID & "dispy.png")
            ' -----------------------------------------------------------------------------------------------------------

            My.Computer.FileSystem.WriteAllText(ReportPath, CrossSection.Report, False)

        End If
    End Sub
    ''' <summary>
    ''' Fresh arrays replace the previous run's: per-point arrays get the first result's point
    ''' count, per-combination arrays an upper bound equal to the result count. It reads Results(0),
    ''' so it needs at least one result, which Design checks before calling it.
    ''' </summary>
    Private Sub ClearUsageRatios()
        Dim NumberOfPoints As Integer = _Beam.Results(0).ForcePoints.Count - 1
        ReDim URshearZ(NumberOfPoints)
        ReDim URshearY(NumberOfPoints)
        ReDim URY(NumberOfPoints)
        ReDim URZ(NumberOfPoints)
        ReDim URTorsion(NumberOfPoints)
        ReDim URBiAxial(NumberOfPoints)
        ReDim URNormalforce(NumberOfPoints)
        ReDim MaxNormalForce(_Beam.Results.Count)
        ReDim MaxNormalForcePoint(_Beam.Results.Count)
        ReDim MaxMomentY(_Beam.Results.Count)
        ReDim MaxMomentZ(_Beam.Results.Count)
        ReDim MaxMomentYPoint(_Beam.Results.Count)
        ReDim MaxMomentZPoint(_Beam.Results.Count)
        ReDim MinMomentY(_Beam.Results.Count)
        ReDim MinMomentZ(_Beam.Results.Count)
        ReDim MinMomentYPoint(_Beam.Results.Count)
        ReDim MinMomentZPoint(_Beam.Results.Count)
        ReDim MaxCrossSectionClass(_Beam.Results.Count)
        ReDim MaxVonMises(NumberOfPoints)
        ReDim MaxSigmaMy(NumberOfPoints)
        ReDim MaxSigmaMz(NumberOfPoints)
        ReDim MaxSigmaN(NumberOfPoints)
        ReDim MaxTauShear(NumberOfPoints)
        ReDim MaxTauTorsion(NumberOfPoints)
        ReDim DisplacementZCh(NumberOfPoints)
        ReDim DisplacementZFr(NumberOfPoints)
        ReDim DisplacementZQP(NumberOfPoints)
        ReDim DisplacementYCh(NumberOfPoints)
        ReDim DisplacementYFr(NumberOfPoints)
        ReDim DisplacementYQP(NumberOfPoints)
        ReDim DisplacementGZCh(NumberOfPoints)
        ReDim DisplacementGZFr(NumberOfPoints)
        ReDim DisplacementGZQP(NumberOfPoints)
        ReDim DisplacementGYCh(NumberOfPoints)
        ReDim DisplacementGYFr(NumberOfPoints)
        ReDim DisplacementGYQP(NumberOfPoints)
        ' Design relies on every per-point ratio and stress array starting at zero.
        Dim i As Integer = 0
        While i <= URshearZ.GetUpperBound(0)
            URshearZ(i) = 0
            URshearY(i) = 0
            URY(i) = 0
            URZ(i) = 0
            URTorsion(i) = 0
            URBiAxial(i) = 0
            URNormalforce(i) = 0
            MaxVonMises(i) = 0
            MaxSigmaMy(i) = 0
            MaxSigmaMz(i) = 0
            MaxSigmaN(i) = 0
            MaxTauShear(i) = 0
            MaxTauTorsion(i) = 0
            i += 1
        End While
        ' All run-wide maxima restart at zero, so a check that never runs reports 0 and never
        ' governs.
        MaxURYValue = 0
        MaxURZValue = 0
        MaxURTorsionValue = 0
        MaxURBiAxialValue = 0
        MaxURNormalForceValue = 0
        URInteraction = 0
        URBucklingY = 0
        URBucklingZ = 0
        URLateralTorsionalBuckling = 0
        URTorsionalBuckling = 0
        MaxURShearZValue = 0
        MaxURShearYValue = 0
        MaxURYValue = 0
        MaxURZValue = 0
        MaxCrossSectionClassValue = 0
        MaxCrossSectionClassDecimalValue = 0
        MaxNormalStressValue = 0
        MaxShearStressValue = 0
        URDisplacementZ = 0
        URDisplacementY = 0
        ' Deflection limits in mm: type 1 gives 0, type 2 the length in mm over the divisor, type
        ' 3 the fixed value. Example: a 6 m beam with divisor 250 gets 6000 / 250 = 24 mm. Any
        ' other type leaves the limit from the previous run.
        If Beam.DisplacementLimitZLocalType = 1 Then DisplacementLimitZLocal = 0
        If Beam.DisplacementLimitZLocalType = 2 Then DisplacementLimitZLocal = Beam.Length * 1000 / Beam.DisplacementLimitZLocalDiv
        If Beam.DisplacementLimitZLocalType = 3 Then DisplacementLimitZLocal = Beam.DisplacementLimitZLocalValue
        If Beam.DisplacementLimitZGlobalType = 1 Then DisplacementLimitZGlobal = 0
        If Beam.DisplacementLimitZGlobalType = 2 Then DisplacementLimitZGlobal = Beam.Length * 1000 / Beam.DisplacementLimitZGlobalDiv
        If Beam.DisplacementLimitZGlobalType = 3 Then DisplacementLimitZGlobal = Beam.DisplacementLimitZGlobalValue
        If Beam.DisplacementLimitYLocalType = 1 Then DisplacementLimitYLocal = 0
        If Beam.DisplacementLimitYLocalType = 2 Then DisplacementLimitYLocal = Beam.Length * 1000 / Beam.DisplacementLimitYLocalDiv
        If Beam.DisplacementLimitYLocalType = 3 Then DisplacementLimitYLocal = Beam.DisplacementLimitYLocalValue
        If Beam.DisplacementLimitYGlobalType = 1 Then DisplacementLimitYGlobal = 0
        If Beam.DisplacementLimitYGlobalType = 2 Then DisplacementLimitYGlobal = Beam.Length * 1000 / Beam.DisplacementLimitYGlobalDiv
        If Beam.DisplacementLimitYGlobalType = 3 Then DisplacementLimitYGlobal = Beam.DisplacementLimitYGlobalValue
        ' Slots 1 to 3 of all displacement trackers are reset; slot 0 is never used.
        i = 1
        While i <= 3
            DisplacementYMax(i) = 0
            DisplacementYMaxCombination(i) = 0
            DisplacementYMaxPoint(i) = 0
            DisplacementZMax(i) = 0
            DisplacementZMaxCombination(i) = 0
            DisplacementZMaxPoint(i) = 0
            DisplacementGYMax(i) = 0
            DisplacementGYMaxCombination(i) = 0
            DisplacementGYMaxPoint(i) = 0
            DisplacementGZMax(i) = 0
            DisplacementGZMaxCombination(i) = 0
            DisplacementGZMaxPoint(i) = 0
            i += 1
        End While
    End Sub
    ''' <summary>
    ''' Sets on CrossSection the mean of each force and moment component between a point and the
    ''' next, for classification. The last point pairs with the one before it, so a result needs at
    ''' least two points. Example: axial forces of -100 at point 3 and -120 at point 4 give -110.
    ''' </summary>
    Private Sub SetCrossSectionClassificationForces(ByVal CombinationNumber, ByVal PointNumber)
        Dim NextPoint As Integer = PointNumber + 1
        If (PointNumber = _Beam.Results(CombinationNumber).ForcePoints.Count - 1) Then NextPoint = PointNumber - 1
        CrossSection.NormalForce = (_Beam.Results(CombinationNumber).ForcePoints(PointNumber).Vector.i + _Beam.Results(CombinationNumber).ForcePoints(NextPoint).Vector.i) / 2
        CrossSection.ShearY = (_Beam.Results(CombinationNumber).ForcePoints(PointNumber).Vector.j + _Beam.Results(CombinationNumber).ForcePoints(NextPoint).Vector.j) / 2
        CrossSection.ShearZ = (_Beam.Results(CombinationNumber).ForcePoints(PointNumber).Vector.k + _Beam.Results(CombinationNumber).ForcePoints(NextPoint).Vector.k) / 2
        CrossSection.MomentX = (_Beam.Results(CombinationNumber).MomentPoints(PointNumber).Vector.i + _Beam.Results(CombinationNumber).MomentPoints(NextPoint).Vector.i) / 2
        CrossSection.MomentY = (_Beam.Results(CombinationNumber).MomentPoints(PointNumber).Vector.j + _Beam.Results(CombinationNumber).MomentPoints(NextPoint).Vector.j) / 2
        CrossSection.MomentZ = (_Beam.Results(CombinationNumber).MomentPoints(PointNumber).Vector.k + _Beam.Results(CombinationNumber).MomentPoints(NextPoint).Vector.k) / 2
    End Sub


    ''' <summary>
    ''' Draws the three SLS deflection curves along the member into a bitmap, from the local or
    ''' global arrays according to DrawLocal, and stores it in DisplacementDiagram. The axis must be
    ''' lowercase z or y; any other text leaves the curve lines unset, the exception this raises is
    ''' swallowed, and DisplacementDiagram is not replaced.
    ''' </summary>
    Public Sub DrawDisplacementDiagram(ByVal axis As String, ByVal DrawLocal As Boolean)
        Try
            ' Work in mm along the member, matching the force point positions times 1000.
            Dim L As Double = BeamLenght * 1000
            Dim Scaletype As Integer = 2
            Dim FontSize As Integer = 28
            ' Canvas size matches the PicWidth, PicHeight and ZoomAll arguments below.
            Dim oBMP As New Bitmap(1300, 700)
            Dim oGraph As Graphics = Graphics.FromImage(oBMP)
            Using oPen As New Pen(Color.White)
                oGraph.DrawRectangle(oPen, New Rectangle(0, 700, 1300, 700))
            End Using
            Dim oView As New LanlaRa.View2D
            oView.PicHeight = 700
            oView.PicWidth = 1300
            oView.BackColor = Color.White
            Dim DeformationFactor, xMaxValue, yMaxValue As Double
            ' The scale makes the largest of the three slots span 30 % of the length. Example: L =
            ' 6000 mm and a largest deflection of 12 mm give a factor of 150 and yMaxValue 1800.
            ' Deflections up to 0.1 mm are scaled as if 0.1, so yMaxValue is always 0.3 L and tiny
            ' curves stay small.
            If axis = "z" Then
                If DrawLocal Then
                    xMaxValue = Math.Abs(DisplacementZMax(1))
                    If xMaxValue < Math.Abs(DisplacementZMax(2)) Then xMaxValue = Math.Abs(DisplacementZMax(2))
                    If xMaxValue < Math.Abs(DisplacementZMax(3)) Then xMaxValue = Math.Abs(DisplacementZMax(3))
                Else
                    xMaxValue = Math.Abs(DisplacementGZMax(1))
                    If xMaxValue < Math.Abs(DisplacementGZMax(2)) Then xMaxValue = Math.Abs(DisplacementGZMax(2))
                    If xMaxValue < Math.Abs(DisplacementGZMax(3)) Then xMaxValue = Math.Abs(DisplacementGZMax(3))
                End If
                If xMaxValue > 0.1 Then
                    DeformationFactor = (1 * L * 0.3) / xMaxValue
                    yMaxValue = xMaxValue * DeformationFactor
                End If
                If xMaxValue <= 0.1 Then
                    DeformationFactor = (1 * L * 0.3) / 0.1
                    yMaxValue = 0.1 * DeformationFactor
                End If
            End If
            If axis = "y" Then
                If DrawLocal Then
                    xMaxValue = Math.Abs(DisplacementYMax(1))
                    If xMaxValue < Math.Abs(DisplacementYMax(2)) Then xMaxValue = Math.Abs(DisplacementYMax(2))
                    If xMaxValue < Math.Abs(DisplacementYMax(3)) Then xMaxValue = Math.Abs(DisplacementYMax(3))
                Else
                    xMaxValue = Math.Abs(DisplacementGYMax(1))
                    If xMaxValue < Math.Abs(DisplacementGYMax(2)) Then xMaxValue = Math.Abs(DisplacementGYMax(2))
                    If xMaxValue < Math.Abs(DisplacementGYMax(3)) Then xMaxValue = Math.Abs(DisplacementGYMax(3))
                End If
                If xMaxValue > 0.1 Then
                    DeformationFactor = (1 * L * 0.3) / xMaxValue
                    yMaxValue = xMaxValue * DeformationFactor
                End If
                If xMaxValue <= 0.1 Then
                    DeformationFactor = (1 * L * 0.3) / 0.1
                    yMaxValue = 0.1 * DeformationFactor
                End If
            End If
            ' The three line variables are reassigned for each segment, and each must be set by
            ' the axis tests before its properties are used.
            Dim oLine As LanlaRa.clsLine, PLine As LanlaRa.clsLine, QPLine As LanlaRa.clsLine
            ' Each segment joins consecutive force points of the first result, so every result's
            ' curve is drawn at those positions.
            For PointCounter As Integer = 0 To _Beam.Results(0).ForcePoints.Count - 2
                Dim X1 As Double = _Beam.Results(0).ForcePoints(PointCounter).Position * 1000
                Dim X2 As Double = _Beam.Results(0).ForcePoints(PointCounter + 1).Position * 1000
                If DrawLocal Then
                    If axis = "z" Then oLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementZCh(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementZCh(PointCounter + 1) * DeformationFactor))
                    If axis = "y" Then oLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementYCh(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementYCh(PointCounter + 1) * DeformationFactor))
                Else
                    If axis = "z" Then oLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementGZCh(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementGZCh(PointCounter + 1) * DeformationFactor))
                    If axis = "y" Then oLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementGYCh(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementGYCh(PointCounter + 1) * DeformationFactor))
                End If
                ' Line widths tell the curves apart: 2.8 for characteristic, 1.8 for frequent and
                ' 1.2 for quasi-permanent, repeated in the legend.
                oLine.Color = Color.Black
                oLine.LineWidth = Scaletype * 1.4
                oLine.ScaleWidth = False
                If DrawLocal Then
                    If axis = "z" Then PLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementZFr(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementZFr(PointCounter + 1) * DeformationFactor))
                    If axis = "y" Then PLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementYFr(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementYFr(PointCounter + 1) * DeformationFactor))
                Else
                    If axis = "z" Then PLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementGZFr(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementGZFr(PointCounter + 1) * DeformationFactor))
                    If axis = "y" Then PLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementGYFr(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementGYFr(PointCounter + 1) * DeformationFactor))
                End If
                PLine.Color = Color.Black
                PLine.LineWidth = Scaletype * 0.9
                PLine.ScaleWidth = False
                If DrawLocal Then
                    If axis = "z" Then QPLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementZQP(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementZQP(PointCounter + 1) * DeformationFactor))
                    If axis = "y" Then QPLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementYQP(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementYQP(PointCounter + 1) * DeformationFactor))
                Else
                    If axis = "z" Then QPLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementGZQP(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementGZQP(PointCounter + 1) * DeformationFactor))
                    If axis = "y" Then QPLine = oView.AddLine(New ZenneVan.clsPoint2D(X1, DisplacementGYQP(PointCounter) * DeformationFactor), New ZenneVan.clsPoint2D(X2, DisplacementGYQP(PointCounter + 1) * DeformationFactor))
                End If
                QPLine.Color = Color.Black
                QPLine.LineWidth = Scaletype * 0.6
                QPLine.ScaleWidth = False
            Next

            ' Frame from -1.1 to +1.1 times yMaxValue over the full length.
            Dim ObaseRectangle As LanlaRa.clsRectangle = oView.AddRectangle(New ZenneVan.clsPoint2D(0, -yMaxValue * 1.1), New ZenneVan.clsPoint2D(L, yMaxValue * 1.1))
            ObaseRectangle.Color = Color.Black
            ObaseRectangle.LineWidth = Scaletype
            ObaseRectangle.ScaleWidth = False
            ObaseRectangle.Fill = False
            ' Axis labels sit left of the frame at -0.18 L.
            Dim Scale As Double = -L * 0.18
            Dim oLine1 As LanlaRa.clsLine = oView.AddLine(New ZenneVan.clsPoint2D(0, yMaxValue * 1.1), New ZenneVan.clsPoint2D(-L * 0.03, yMaxValue * 1.1))
            oLine1.Color = Color.Black
            oLine1.LineWidth = Scaletype
            oLine1.ScaleWidth = False
            ' Tick labels convert back to mm by dividing by the factor: with a 12 mm maximum the
            ' top tick reads 13.2 and the half tick 6.6.
            Dim TextObject1 As LanlaRa.clsText = oView.AddText(String.Format("{0:0.0}", yMaxValue * 1.1 / DeformationFactor), New ZenneVan.clsPoint2D(Scale, yMaxValue * 1.1))
            TextObject1.Color = Color.Black
            TextObject1.FontName = "Times New Roman"
            TextObject1.FontSize = FontSize
            Dim oLine2 As LanlaRa.clsLine = oView.AddLine(New ZenneVan.clsPoint2D(0, yMaxValue * 1.1 * 0.5), New ZenneVan.clsPoint2D(-L * 0.03, yMaxValue * 1.1 * 0.5))
            oLine2.Color = Color.Black
            oLine2.LineWidth = Scaletype
            oLine2.ScaleWidth = False
            Dim TextObject2 As LanlaRa.clsText = oView.AddText(String.Format("{0:0.0}", yMaxValue * 1.1 * 0.5 / DeformationFactor), New ZenneVan.clsPoint2D(Scale, yMaxValue * 1.1 * 0.5))
            TextObject2.Color = Color.Black
            TextObject2.FontName = "Times New Roman"
            TextObject2.FontSize = FontSize
            Dim oLine4 As LanlaRa.clsLine = oView.AddLine(New ZenneVan.clsPoint2D(0, -yMaxValue * 1.1), New ZenneVan.clsPoint2D(-L * 0.03, -yMaxValue * 1.1))
            oLine4.Color = Color.Black
            oLine4.LineWidth = Scaletype
            oLine4.ScaleWidth = False
            Dim TextObject4 As LanlaRa.clsText = oView.AddText(String.Format("{0:0.0}", -yMaxValue * 1.1 / DeformationFactor), New ZenneVan.clsPoint2D(Scale, -yMaxValue * 1.1))
            TextObject4.Color = Color.Black
            TextObject4.FontName = "Times New Roman"
            TextObject4.FontSize = FontSize
            Dim oLine5 As LanlaRa.clsLine = oView.AddLine(New ZenneVan.clsPoint2D(0, -yMaxValue * 1.1 * 0.5), New ZenneVan.clsPoint2D(-L * 0.03, -yMaxValue * 1.1 * 0.5))
            oLine5.Color = Color.Black
            oLine5.LineWidth = Scaletype
            oLine5.ScaleWidth = False
            Dim TextObject5 As LanlaRa.clsText = oView.AddText(String.Format("{0:0.0}", -yMaxValue * 1.1 * 0.5 / DeformationFactor), New ZenneVan.clsPoint2D(Scale, -yMaxValue * 1.1 * 0.5))
            TextObject5.Color = Color.Black
            TextObject5.FontName = "Times New Roman"
            TextObject5.FontSize = FontSize
            ' Zero line at mid-height marks the undeformed member.
            Dim ObaseLine As LanlaRa.clsLine = oView.AddLine(New ZenneVan.clsPoint2D(0, 0), New ZenneVan.clsPoint2D(L, 0))
            ObaseLine.Color = Color.Black
            ObaseLine.LineWidth = Scaletype * 0.5
            ObaseLine.ScaleWidth = False
            Dim oTextObj As LanlaRa.clsText = oView.AddText("0", New ZenneVan.clsPoint2D(Scale, 0))
            oTextObj.Color = Color.Black
            oTextObj.FontName = "Times New Roman"
            oTextObj.FontSize = FontSize
            Dim oLine3 As LanlaRa.clsLine = oView.AddLine(New ZenneVan.clsPoint2D(0, 0), New ZenneVan.clsPoint2D(-L * 0.03, 0))
            oLine3.Color = Color.Black
            oLine3.LineWidth = Scaletype
            oLine3.ScaleWidth = False
            ' Axis title rotated to run along the vertical axis.
            Dim TextObject3 As LanlaRa.clsText = oView.AddText("δ (mm)", New ZenneVan.clsPoint2D(-L * 0.3, -yMaxValue * 0.1))
            TextObject3.Color = Color.Black
            TextObject3.FontName = "Times New Roman"
            TextObject3.FontSize = FontSize
            TextObject3.RotationAngle = -90
            ' Length label below the frame.
            Dim senctextObj As LanlaRa.clsText = oView.AddText("l", New ZenneVan.clsPoint2D(L * 0.5, -yMaxValue * 1.2))
            senctextObj.Color = Color.Black
            senctextObj.FontName = "Times New Roman"
            senctextObj.FontSize = FontSize
            ' Legend entries sit right of the member, between 1.1 L and 1.26 L.
            Dim CH As LanlaRa.clsText = oView.AddText("δc", New ZenneVan.clsPoint2D(L * 1.26, yMaxValue * 0.2))
            CH.Color = Color.Black
            CH.FontName = "Times New Roman"
            CH.FontSize = FontSize
            Dim CHLine As LanlaRa.clsLine = oView.AddLine(New ZenneVan.clsPoint2D(L * 1.1, yMaxValue * 0.2), New ZenneVan.clsPoint2D(L * 1.25, yMaxValue * 0.2))
            CHLine.Color = Color.Black
            CHLine.LineWidth = Scaletype * 1.4
            CHLine.ScaleWidth = False
            Dim freq As LanlaRa.clsText = oView.AddText("δf", New ZenneVan.clsPoint2D(L * 1.26, 0))
            freq.Color = Color.Black
            freq.FontName = "Times New Roman"
            freq.FontSize = FontSize
            Dim FreqLine As LanlaRa.clsLine = oView.AddLine(New ZenneVan.clsPoint2D(L * 1.1, 0), New ZenneVan.clsPoint2D(L * 1.25, 0))
            FreqLine.Color = Color.Black
            FreqLine.LineWidth = Scaletype * 0.9
            FreqLine.ScaleWidth = False
            Dim qp As LanlaRa.clsText = oView.AddText("δq", New ZenneVan.clsPoint2D(L * 1.26, -yMaxValue * 0.2))
            qp.Color = Color.Black
            qp.FontName = "Times New Roman"
            qp.FontSize = FontSize
            Dim QPLine2 As LanlaRa.clsLine = oView.AddLine(New ZenneVan.clsPoint2D(L * 1.1, -yMaxValue * 0.2), New ZenneVan.clsPoint2D(L * 1.25, -yMaxValue * 0.2))
            QPLine2.Color = Color.Black
            QPLine2.LineWidth = Scaletype * 0.6
            QPLine2.ScaleWidth = False
            ' ZoomAll fits every element, legend and labels included, into the bitmap size before
            ' drawing.
            oView.ZoomAll(1300, 700)
            oView.DrawGraphics(oGraph)
            oGraph.Dispose()
            ' The bitmap becomes the pending diagram for SaveDisplacementDiagram.
            DisplacementDiagram = oBMP
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Save the built displacement diagram to a local file (PNG). 
    ''' After the saving of the image the image object is set to nothing.
    ''' </summary>
    ''' <param name="sFilePath"></param>
    ''' <remarks></remarks>
    Public Sub SaveDisplacementDiagram(ByVal sFilePath As String)
        ' Does nothing when no diagram is pending, for example after a drawing whose exception was
        ' swallowed.
        If DisplacementDiagram IsNot Nothing Then
            DisplacementDiagram.Save(sFilePath, Imaging.ImageFormat.Png)
            DisplacementDiagram.Dispose()
            DisplacementDiagram = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Sets DeltaZ and DeltaY on oSection from the deformations of one combination, in the units of
    ''' the results, not mm. Buckling types 4, 5 and 7 take the largest global deformation corrected
    ''' by the end values; types 1, 2, 3 and 6 take the largest tilted deformation magnitude. For
    ''' any other type the matching delta keeps whatever the section held, and a Nothing section
    ''' changes nothing.
    ''' </summary>
    Public Sub SolveDeformationForInteraction(ByVal oSection As SteelSection, ByVal CombinationNumber As Integer)
        ' ----------------------------------------------------------------------------------------Step 1: Definition of the variables ----
        'Deformations
        Dim DeltaY As Double
        'Deformation Signs
        Dim deltaCVector() As Boolean
        Dim deltaFVector() As Boolean
        'other variables
        Dim MaxValue As Double

        '--------------------------------------------------------------------------------------Step 2: Direct the process according to the analysis type
        If Not oSection Is Nothing Then
            '--------------------------------------------------------First order analysis
            Dim oResult As JalmeTra.clsBeamResults = Beam.Results(CombinationNumber)
            'Buckling about z---------------------------------------------------------------------------
            Dim LastItem As Integer = oResult.GlobalDeformations.Count - 1
            Dim ic As Integer
            Dim MaxItem As Integer
            Dim MaxItemY As Integer
            Dim deltaC As Double
            Dim MaxValData As Double
            Dim deltaqValue As Double
            Dim deltaq As Double
            Dim deltaf As Double
            Dim deltaq2 As Double
            Dim deltaf2 As Double
            Dim deltaq3 As Double
            Dim deltaf3 As Double
            ' Five flags per axis: entries 0 to 2 record whether the start, largest and end
            ' deformation are positive, entries 3 and 4 whether the start and end exceed 0.0000001
            ' in size. A value of exactly zero sets neither sign branch, so its flag stays False
            ' from ReDim.
            ReDim deltaCVector(4)
            ReDim deltaFVector(4)

            ' Global path about z: find the point of largest magnitude, then adjust that magnitude
            ' by the end values according to their signs.
            If Beam.BucklingTypeZ = 4 Or Beam.BucklingTypeZ = 5 Or Beam.BucklingTypeZ = 7 Then
                '------------------------------------------------------------------------Predefined cases
                ic = 0
                ' MaxValue starts at 0, so it ends as the largest magnitude and MaxItem as its
                ' index; a tie keeps the first point.
                While ic <= LastItem
                    Dim ValData As Double = Math.Abs(oResult.GlobalDeformations(ic).Vector.k)
                    MaxValData = oResult.GlobalDeformations(ic).Vector.k
                    If ValData > MaxValue Then
                        MaxValue = ValData
                        MaxItem = ic
                    End If
                    ic += 1
                End While
                ' Signed value at the largest point, with the start value in deltaq3 and the end
                ' value in deltaf3.
                MaxValData = oResult.GlobalDeformations(MaxItem).Vector.k
                deltaq3 = oResult.GlobalDeformations(0).Vector.k
                deltaf3 = oResult.GlobalDeformations(LastItem).Vector.k
                '------------------------------------------------------------------------Start of Off-line Calculations
                If deltaq3 < 0 Then
                    deltaFVector(0) = False
                ElseIf deltaq3 > 0 Then
                    deltaFVector(0) = True
                End If
                If MaxValData < 0 Then
                    deltaFVector(1) = False
                ElseIf MaxValData > 0 Then
                    deltaFVector(1) = True
                End If
                If deltaf3 < 0 Then
                    deltaFVector(2) = False
                ElseIf deltaf3 > 0 Then
                    deltaFVector(2) = True
                End If
                If Math.Abs(deltaq3) <= 0.0000001 Then
                    deltaFVector(3) = False
                ElseIf Math.Abs(deltaq3) > 0.0000001 Then
                    deltaFVector(3) = True
                End If
                If Math.Abs(deltaf3) <= 0.0000001 Then
                    deltaFVector(4) = False
                ElseIf Math.Abs(deltaf3) > 0.0000001 Then
                    deltaFVector(4) = True
                End If
                'setting deltaC & end of off-line calculations
                'Case of none load
                If deltaFVector(3) = False And deltaFVector(4) = False Then
                    ' When both ends stay within 0.0000001 of zero, the largest magnitude is used
                    ' unchanged.
                    MaxValue = MaxValue  ' deltaMax
                ElseIf deltaFVector(3) = False And deltaFVector(4) = True Then
                    If deltaFVector(1) = True And deltaFVector(2) = True Then
                        MaxValue = MaxValue
                    ElseIf deltaFVector(1) = True And deltaFVector(2) = False Then
                        ' Start near zero and end opposite in sign to the largest value:
                        ' subtracting the signed end adds its size. Example: largest +0.010 and
                        ' end -0.003 give 0.013.
                        MaxValue = MaxValue - deltaf3
                    ElseIf deltaFVector(1) = False And deltaFVector(2) = False Then
                        MaxValue = MaxValue
                    ElseIf deltaFVector(1) = False And deltaFVector(2) = True Then
                        MaxValue = MaxValue + deltaf3
                    End If
                ElseIf deltaFVector(3) = True And deltaFVector(4) = False Then
                    If deltaFVector(0) = True And deltaFVector(1) = True Then
                        MaxValue = MaxValue
                    ElseIf deltaFVector(0) = False And deltaFVector(1) = True Then
                        ' End near zero: the start is handled the same way, so a start of -0.002
                        ' under a largest value of +0.010 gives 0.012.
                        MaxValue = MaxValue - deltaq3
                    ElseIf deltaFVector(0) = False And deltaFVector(1) = False Then
                        MaxValue = MaxValue
                    ElseIf deltaFVector(0) = True And deltaFVector(1) = False Then
                        MaxValue = MaxValue + deltaq3
                    End If
                ElseIf deltaFVector(3) = True And deltaFVector(4) = True Then
                    ' Both ends away from zero: the sign pattern of start, largest and end picks
                    ' the correction. Example with all positive: largest 0.010, start 0.002 and
                    ' end 0.004 give 0.010 - 0.002 = 0.008.
                    If deltaFVector(0) = True And deltaFVector(1) = True And deltaFVector(2) = True Then
                        ' Case +,+,+
                        If MaxValue > Math.Min(deltaq3, deltaf3) Then MaxValue = MaxValue - Math.Min(deltaq3, deltaf3)
                    ElseIf deltaFVector(0) = False And deltaFVector(1) = True And deltaFVector(2) = True Then
                        MaxValue = MaxValue - deltaq3
                    ElseIf deltaFVector(0) = True And deltaFVector(1) = False And deltaFVector(2) = True Then
                        MaxValue = MaxValue + deltaq3
                    ElseIf deltaFVector(0) = False And deltaFVector(1) = False And deltaFVector(2) = True Then
                        MaxValue = MaxValue + deltaf3
                    ElseIf deltaFVector(0) = False And deltaFVector(1) = False And deltaFVector(2) = False Then
                        MaxValue = MaxValue
                    ElseIf deltaFVector(0) = False And deltaFVector(1) = True And deltaFVector(2) = False Then
                        MaxValue = MaxValue - Math.Min(deltaq3, deltaf3)
                    ElseIf deltaFVector(0) = True And deltaFVector(1) = True And deltaFVector(2) = True Then
                        MaxValue = MaxValue + deltaq3
                    End If
                End If
                'Max_Deformation permoment befielding about z
                deltaC = MaxValue
                ' DeltaZ receives the corrected value of the global path.
                oSection.DeltaZ = deltaC
            End If
            'Buckling about y-----------------------------------------------------------------------------------------------------
            If Beam.BucklingTypeY = 4 Or Beam.BucklingTypeY = 5 Or Beam.BucklingTypeY = 7 Then
                '------------------------------------------------------------------------Predefined cases
                ic = 0
                ' The y path repeats the z procedure on the j component, with deltaqValue as the
                ' running maximum; here deltaf holds the start value and deltaq the end value.
                While ic <= LastItem
                    Dim ValData As Double = Math.Abs(oResult.GlobalDeformations(ic).Vector.j)
                    deltaC = oResult.GlobalDeformations(ic).Vector.j
                    If ValData > deltaqValue Then
                        deltaqValue = ValData
                        MaxItemY = ic
                    End If
                    ic += 1
                End While
                deltaC = oResult.GlobalDeformations(MaxItemY).Vector.j
                deltaf = oResult.GlobalDeformations(0).Vector.j
                deltaq = oResult.GlobalDeformations(LastItem).Vector.j
                '------------------------------------------------------------------------Start of Off-line Calculations
                If deltaf < 0 Then
                    deltaCVector(0) = False
                ElseIf deltaf > 0 Then
                    deltaCVector(0) = True
                End If
                If deltaC < 0 Then
                    deltaCVector(1) = False
                ElseIf deltaC > 0 Then
                    deltaCVector(1) = True
                End If
                If deltaq < 0 Then
                    deltaCVector(2) = False
                ElseIf deltaq > 0 Then
                    deltaCVector(2) = True
                End If
                If Math.Abs(deltaf) <= 0.0000001 Then
                    deltaCVector(3) = False
                ElseIf Math.Abs(deltaf) > 0.0000001 Then
                    deltaCVector(3) = True
                End If
                If Math.Abs(deltaq) <= 0.0000001 Then
                    deltaCVector(4) = False
                ElseIf Math.Abs(deltaq) > 0.0000001 Then
                    deltaCVector(4) = True
                End If
                'setting deltaF & end of off-line calculations
                'Case of none load
                If deltaCVector(3) = False And deltaCVector(4) = False Then
                    deltaqValue = deltaqValue
                ElseIf deltaCVector(3) = False And deltaCVector(4) = True Then
                    If deltaCVector(1) = True And deltaCVector(2) = True Then
                        deltaqValue = deltaqValue
                    ElseIf deltaCVector(1) = True And deltaCVector(2) = False Then
                        deltaqValue = deltaqValue - deltaq
                    ElseIf deltaCVector(1) = False And deltaCVector(2) = False Then
                        deltaqValue = deltaqValue
                    ElseIf deltaCVector(1) = False And deltaCVector(2) = True Then
                        deltaqValue = deltaqValue + deltaq
                    End If
                ElseIf deltaCVector(3) = True And deltaCVector(4) = False Then
                    If deltaCVector(0) = True And deltaCVector(1) = True Then
                        deltaqValue = deltaqValue
                    ElseIf deltaCVector(0) = False And deltaCVector(1) = True Then
                        deltaqValue = deltaqValue - deltaf
                    ElseIf deltaCVector(0) = False And deltaCVector(1) = False Then
                        deltaqValue = deltaqValue
                    ElseIf deltaCVector(0) = True And deltaCVector(1) = False Then
                        deltaqValue = deltaqValue + deltaf
                    End If
                ElseIf deltaCVector(3) = True And deltaCVector(4) = True Then
                    If deltaCVector(0) = True And deltaCVector(1) = True And deltaCVector(2) = True Then
                        If deltaqValue > Math.Min(deltaf, deltaq) Then deltaqValue = deltaqValue - Math.Min(deltaf, deltaq)
                    ElseIf deltaCVector(0) = False And deltaCVector(1) = True And deltaCVector(2) = True Then
                        deltaqValue = deltaqValue - deltaf
                    ElseIf deltaCVector(0) = True And deltaCVector(1) = False And deltaCVector(2) = True Then
                        deltaqValue = deltaqValue + deltaf
                    ElseIf deltaCVector(0) = False And deltaCVector(1) = False And deltaCVector(2) = True Then
                        deltaqValue = deltaqValue + deltaq
                    ElseIf deltaCVector(0) = False And deltaCVector(1) = False And deltaCVector(2) = False Then
                        deltaqValue = deltaqValue
                    ElseIf deltaCVector(0) = False And deltaCVector(1) = True And deltaCVector(2) = False Then
                        deltaqValue = deltaqValue - Math.Min(deltaf, deltaq)
                    ElseIf deltaCVector(0) = True And deltaCVector(1) = True And deltaCVector(2) = True Then
                        deltaqValue = deltaqValue + deltaf
                    End If
                End If
                'Max_Deformation Permoment befielding about y
                DeltaY = deltaqValue
                ' DeltaY receives the corrected value of the global path.
                oSection.DeltaY = DeltaY
            End If
            'Second order analysis
            'deltaC
            Dim LastValue As Integer = oResult.TiltedDeformations.Count - 1
            ' Types 1, 2, 3 and 6 use the largest tilted deformation magnitude about z, unsigned
            ' and uncorrected. These types do not overlap the global path, so at most one branch
            ' writes each delta.
            If Beam.BucklingTypeZ = 1 Or Beam.BucklingTypeZ = 2 Or Beam.BucklingTypeZ = 3 Or Beam.BucklingTypeZ = 6 Then
                ic = 0
                While ic <= LastValue
                    Dim ValData = Math.Abs(oResult.TiltedDeformations(ic).Vector.k)
                    If ValData > deltaq2 Then deltaq2 = ValData
                    ic += 1
                End While
                deltaq = deltaq2
                oSection.DeltaZ = deltaq
            End If
            'DeltaF
            If Beam.BucklingTypeY = 1 Or Beam.BucklingTypeY = 2 Or Beam.BucklingTypeY = 3 Or Beam.BucklingTypeY = 6 Then
                ' Same for y, from the j component of the tilted deformations.
                ic = 0
                While ic <= LastValue
                    Dim ValData As Double = Math.Abs(oResult.TiltedDeformations(ic).Vector.j)
                    If ValData > deltaf2 Then deltaf2 = ValData
                    ic += 1
                End While
                deltaf = deltaf2
                oSection.DeltaY = deltaf
            End If
        End If
    End Sub
End Class
