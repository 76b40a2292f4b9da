Option Strict Off
Imports ZenneVan.Approximation
Imports ZenneVan
Imports JalmeTra
Imports JalmeTra.clsSection
Imports LanlaRa
Imports concrete

Partial Public Class ColumnFooting
	
	Public PrintReport As Boolean = False
	Private _GammaG As Double
	
	Property GammaG() As Double
		Get
			Return _GammaG
		End Get
		Set(ByVal value As Double)
			_GammaG = value
		End Set
	End Property
	
	Public Report As String
	''' <summary>
	''' A new GUID is made for each instance, so two footing objects never share this value.
	''' </summary>
	Public PictureID As String = System.Guid.NewGuid.ToString
	Public FootingDrawing As System.Drawing.Bitmap
	
	Public LoadingDrawingX As System.Drawing.Bitmap
	Public LoadingDrawingY As System.Drawing.Bitmap
	Public ForceDiagram As System.Drawing.Bitmap
	
	Private _CrossSectionPlot As System.Drawing.Bitmap
	
	Property CrossSectionPlot() As System.Drawing.Bitmap
		Get
			Return _CrossSectionPlot
		End Get
		Set(ByVal value As System.Drawing.Bitmap)
			_CrossSectionPlot = value
		End Set
	End Property
	
	Public CrossSectionSlabX As New ConcreteSection
	Public CrossSectionSlabY As New ConcreteSection
	Public CrossSectionPier As New ConcreteSection
	Public CrossSection As ConcreteSection
	Public Slab As New Slab
	Public LDB, LDBConcrete As LanguageDataBase
	
	Public ReportName As String = ""
	
	Public UR As Double
	Public UpLiftFailure As Boolean = False
	' Shear usage ratios of the slab in X direction
	Public URshearXSlab() As Double
	Public MaxURshearXSlabValue As Double
	Public MaxURshearXSlabPoint As Integer
	Public MaxURshearXSlabCombination As Integer
	' Shear usage ratios of the slab in Y direction
	Public URshearYSlab() As Double
	Public MaxURshearYSlabValue As Double
	Public MaxURshearYSlabPoint As Integer
	Public MaxURshearYSlabCombination As Integer
	' Bending usage ratios of the slab in X direction
	Public URXSlab() As Double
	Public MaxURXSlabValue As Double
	Public MaxURXSlabPoint As Integer
	Public MaxURXSlabCombination As Integer
	' Bending usage ratios of the slab in Y direction
	Public URYSlab() As Double
	Public MaxURYSlabValue As Double
	Public MaxURYSlabPoint As Integer
	Public MaxURYSlabCombination As Integer
	'URshear X Pier
	Public URshearXPier() As Double
	Public MaxURshearXPierValue As Double
	Public MaxURshearXPierPoint As Integer
	Public MaxURshearXPierCombination As Integer
	'URshear Y Pier
	Public URshearYPier() As Double
	Public MaxURshearYPierValue As Double
	Public MaxURshearYPierPoint As Integer
	Public MaxURshearYPierCombination As Integer
	'UR Moment in Y direction Pier
	Public URYPier() As Double
	Public MaxURYPierValue As Double
	Public MaxURYPierPoint As Integer
	Public MaxURYPierCombination As Integer
	'UR Moment in X direction pier
	Public URXPier() As Double
	Public MaxURXPierValue As Double
	Public MaxURXPierPoint As Integer
	Public MaxURXPierCombination As Integer
	'UR Combined moment in two directions Pier
	Public URXYPier() As Double
	Public MaxURXYPierValue As Double
	Public MaxURXYPierPoint As Integer
	Public MaxURXYPierCombination As Integer
	''' <summary>
	''' This pair stores one value and one combination number, not a full array per combination. The
	''' combination index starts at 0.
	''' </summary>
	Public URPressureValue As Double
	Public URPressureCombination As Integer = 0
	' Punching Shear UR
	Public URPunchingValue As Double = 0
	Public URPunchingCombination As Integer
	' UpliftUR
	Public URUpliftValue As Double = 0
	Public URUpliftValueCombination As Integer
	'Stability against overturning in Y direction
	Public URMomentYStabilityValue As Double
	Public MomentYStabilityCombination As Integer
	' stability against overturing in X direction
	Public URMomentXStabilityValue As Double
	Public MomentXStabilityCombination As Integer
	' Results Pressures
	Public PosPx() As Double ': For every combination to describe pos. pressure in X direction
	Public NegPx() As Double ': For every combination to describe neg. pressure in X direction
	Public PosPy() As Double ': For every combination to describe pos. pressure in Y direction
	Public NegPy() As Double ': For every combination to describe neg. pressure in Y direction
	Public XPx() As Double ': For every combination to describe x coordenate where pressure changes from + to -
	Public XPy() As Double ': For every combination to describe y coordenate where pressure changes from + to -
	
	
	Public ForceResultantsX() As Double ': For every combination to describe resultant of pressure in X direction
	Public ForceResultantsY() As Double ': For every combination to describe resultant of pressure in Y direction
	Public ForceResultantsXneutral() As Double ': For every combination to describe resultant of pressure in X direction
	Public ForceResultantsYneutral() As Double ': For every combination to describe resultant of pressure in Y direction
	Public ReportPath As String
	Public SimpleReportPath As String
	
	Public ReportFolder As String
	'Footing to design
	Public Footing As clsColumnFooting
	' Design code to apply
	Public DesignCode As DesignCode = Nothing
	' Number of integration points in the pier
	Public NumberOfPointsPier As Integer = 15
	' Number of integration points in the slab
	Public NumberOfPointsSlab As Integer = 30
	Public DesignFor As String
	Public WeakestDirection As String
	Public WeakestComponent As String
	Public WeakestCombination As String
	
	Public MaxMomentSlabY() As Double
	Public MaxMomentSlabX() As Double
	Public MaxMomentPierX() As Double
	Public MaxMomentPierY() As Double
	
	Public MaxShearSlabY() As Double
	Public MaxShearSlabX() As Double
	Public MaxShearPierY() As Double
	Public MaxShearPierX() As Double
	
	Public CrackWidthsSlabX As New List(Of List(Of Double))
	Public CrackWidthsSlabY As New List(Of List(Of Double))
	Public CrackWidthsPierX As New List(Of List(Of Double))
	Public CrackWidthsPierY As New List(Of List(Of Double))
	
	Public SigmaSSlabX As New List(Of List(Of Double))
	Public SigmaSSlabY As New List(Of List(Of Double))
	Public SigmaSPierX As New List(Of List(Of Double))
	Public SigmaSPierY As New List(Of List(Of Double))
	
	Public URCrackingSlabX() As Double
	Public URCrackingSlabY() As Double
	Public URCrackingPierX() As Double
	Public URCrackingPierY() As Double
	' frequent combination
	Public URCrackingSlabXFr() As Double
	Public URCrackingSlabYFr() As Double
	Public URCrackingPierXFr() As Double
	Public URCrackingPierYFr() As Double
	
	' characteristic combination
	Public URCrackingSlabXCh() As Double
	Public URCrackingSlabYCh() As Double
	Public URCrackingPierXCh() As Double
	Public URCrackingPierYCh() As Double
	
	
	Public URconcretecover As Double
	Public URConcreteCoverX As Double ' Design Ur for concrete cover in X
	Public URConcreteCoverY As Double ' Design Ur for concrete cover in Y
	Public URConcreteCoverZ As Double ' Design Ur for concrete cover in Z
	Public MaxURCrackingSlabXCombination As Integer
	Public MaxURCrackingSlabYCombination As Integer
	Public MaxURCrackingPierXCombination As Integer
	Public MaxURCrackingPierYCombination As Integer
	Public MaxURCrackingSlabXCombinationFr As Integer
	Public MaxURCrackingSlabYCombinationFr As Integer
	Public MaxURCrackingPierXCombinationFr As Integer
	Public MaxURCrackingPierYCombinationFr As Integer
	
	Public MaxURCrackingSlabXCombinationCh As Integer
	Public MaxURCrackingSlabYCombinationCh As Integer
	Public MaxURCrackingPierXCombinationCh As Integer
	Public MaxURCrackingPierYCombinationCh As Integer
	Public MaxURCrackingSlabXPoint As Integer
	Public MaxURCrackingSlabYPoint As Integer
	Public MaxURCrackingPierXPoint As Integer
	Public MaxURCrackingPierYPoint As Integer
	Public MaxURCrackingSlabXPointFr As Integer
	Public MaxURCrackingSlabYPointFr As Integer
	Public MaxURCrackingPierXPointFr As Integer
	Public MaxURCrackingPierYPointFr As Integer
	
	Public MaxURCrackingSlabXPointCh As Integer
	Public MaxURCrackingSlabYPointCh As Integer
	Public MaxURCrackingPierXPointCh As Integer
	Public MaxURCrackingPierYPointCh As Integer
	
	'crack values
	Public MaxURCrackingPierXValue As Double
	Public MaxURCrackingPierYValue As Double
	Public MaxURCrackingSlabXValue As Double
	Public MaxURCrackingSlabYValue As Double
	
	' Frequent
	Public MaxURCrackingPierXValueFr As Double
	Public MaxURCrackingPierYValueFr As Double
	Public MaxURCrackingSlabXValueFr As Double
	Public MaxURCrackingSlabYValueFr As Double
	
	' Characteristic
	Public MaxURCrackingPierXValueCh As Double
	Public MaxURCrackingPierYValueCh As Double
	Public MaxURCrackingSlabXValueCh As Double
	Public MaxURCrackingSlabYValueCh As Double
	
	'Max Cracking width
	Public MaxCrackWidthSlabXValue As Double
	Public MaxCrackWidthSlabYValue As Double
	Public MaxCrackWidthPierXValue As Double
	Public MaxCrackWidthPierYValue As Double
	
	' Frequent
	Public MaxCrackWidthSlabXValueFr As Double
	Public MaxCrackWidthSlabYValueFr As Double
	Public MaxCrackWidthPierXValueFr As Double
	Public MaxCrackWidthPierYValueFr As Double
	
	' Characteristic
	Public MaxCrackWidthSlabXValueCh As Double
	Public MaxCrackWidthSlabYValueCh As Double
	Public MaxCrackWidthPierXValueCh As Double
	Public MaxCrackWidthPierYValueCh As Double
	
	' List of calculated beams results along X axis from pressures
	Public ResultsXPres As New List(Of clsBeamResults)
	' List of calculated beams results along Y axis from pressures
	Public ResultsYPres As New List(Of clsBeamResults)
	' List of calculated beams results along X axis from internal forces
	Public ResultsSlabX As New List(Of clsBeamResults)
	' List of calculated beams results along Y axis from internal forces
	Public ResultsSlabY As New List(Of clsBeamResults)
	' List of calculated beams results along Z axis from internal forces
	Public ResultsPier As New List(Of clsBeamResults)
	
	Private SectionSlabX As New clsSection
	Private SectionSlabY As New clsSection
	Private SectionPier As New clsSection
	
	Public LineHeight As Integer = 30
	Private PageWidth As Integer = 700
	
	''' <summary>
	''' Only stores the footing, the design code and the report folder. No sections or results are
	''' built here.
	''' </summary>
	Public Sub New(ByVal oFooting As clsColumnFooting, ByVal oDesignCode As DesignCode, ByVal oReportFolder As String)
		Footing = oFooting
		DesignCode = oDesignCode
		ReportFolder = oReportFolder
	End Sub
	
	''' <summary>
	''' Runs every load combination through the slab and then the pier. Each row of
	''' Footing.Support.Reactions holds six reaction values, read by position 0 to 5, and its index
	''' is passed on as the combination number. So the result arrays indexed by combination follow
	''' the order of the reaction list.
	''' </summary>
	Public Sub CalculateInternalForces()
		
		' This is called once, before the loop, so maxima gathered over all combinations are not
		' wiped between combinations.
		ClearUsageRatios()
		' i is counted next to the For Each so the row can be read by index and its position
		' passed on. It must go up by exactly one per row, or combination numbers and reaction
		' rows fall out of step.
		Dim i As Integer = 0
		For Each vReactions() As Double In Footing.Support.Reactions
			' Every row needs at least six entries, or the reads below throw. UpLiftFailure is
			' cleared for each combination, so after the loop it holds only what the last
			' combination left.
			Dim Reactions() As Double = Footing.Support.Reactions(i)
			'design for ultimate limit state (bending and shear)
			' Design for pressures
			' Design for axial load
			
			UpLiftFailure = False
			' The slab is done before the pier for the same combination. Both get the same six
			' reaction values in the same order.
			CalculateSlabInternalForces(Reactions(0), Reactions(1), _
			                            Reactions(2), Reactions(3), _
			                            Reactions(4), Reactions(5), i)
			
			
			
			CalculatePierInternalForces(Reactions(0), Reactions(1), _
			                            Reactions(2), Reactions(3), _
			                            Reactions(4), Reactions(5), i)
			i += 1
		Next
		
	End Sub
	
	''' <summary>
	''' Builds three solid rectangular sections, all centred on their centroid: slab cut along X
	''' (Width by Thickness), slab cut along Y (Lenght by Thickness) and pier (PierLenght by
	''' PierWidth). Footing dimensions must be set before this runs. Zero sizes give zero area and
	''' inertia, and they divide by zero in the torsion term.
	''' </summary>
	Private Sub GenerateConcreteSections()
		
		
		
		' For a symmetric rectangle, the distances from the centroid to the positive and negative
		' fibres are equal, half the side each.
		SectionSlabX.SectionType = SectionTypes.CROSS_SECTION_SLAB_X_DIR
		' clsRectangle
		SectionSlabX.Area = Footing.Width * Footing.Thickness
		SectionSlabX.Alpha = 0.0R
		SectionSlabX.ch = 0.0R
		' Distance from element local axis CG to extreme tension fiber Y plane
		SectionSlabX.epY = Footing.Width / 2.0R
		' Distance from element local axis CG to extreme tension fiber Y plane
		SectionSlabX.enY = Footing.Width / 2.0R
		' Distance from element local axis CG to extreme tension fiber Z plane
		SectionSlabX.epZ = Footing.Thickness / 2.0R
		' Distance from element local axis CG to extreme tension fiber Z plane
		SectionSlabX.enZ = Footing.Thickness / 2.0R
		
		SectionSlabX.h = Footing.Thickness
		SectionSlabX.w = Footing.Width
		SectionSlabX.tw = Footing.Width
		SectionSlabX.tf = Footing.Thickness
		
		' Iy = b*h^3/12 bends about the slab's long axis, and Iz swaps the sides. For Width 2.0
		' and Thickness 0.5: Iy = 2.0*0.125/12 = 0.02083 and Iz = 0.5*8/12 = 0.3333.
		SectionSlabX.Iy = ((Footing.Width * Footing.Thickness ^ 3) / 12)
		SectionSlabX.Iz = ((Footing.Thickness * Footing.Width ^ 3) / 12)
		' The torsion constant below takes SideA as the longer side and SideB as the shorter one.
		' For SideA 2.0 and SideB 0.5: 0.21*0.25*(1 - 0.0625/192) = 0.05248, and 1/3 - 0.05248 =
		' 0.28085. Then It = 2.0*0.125*0.28085 = 0.0702.
		Dim SideA As Double = Footing.Width
		Dim SideB As Double = Footing.Thickness
		' pagal akivaizda konsolo 89 formule
		SectionSlabX.It = (SideA * SideB ^ 3) * ((1 / 3) - ((0.21 * (SideB / SideA)) * (1 - ((SideB ^ 4) / (12 * SideA ^ 4)))))
		
		SectionSlabX.SectionType = SectionTypes.CROSS_SECTION_SLAB_X_DIR
		
		Dim Shape As New clsShape
		Dim Segment1 As New clsSegment
		Dim Segment2 As New clsSegment
		Dim Segment3 As New clsSegment
		Dim Segment4 As New clsSegment
		
		
		' The outline is a closed loop. Each segment starts where the previous one ends and runs
		' top edge, right, bottom, left. Its corners sit at plus or minus half of each side about
		' the origin, so they agree with the ep and en distances above.
		Segment1.StartPoint = New clsPoint2D(-Footing.Width / 2.0R, +Footing.Thickness / 2.0R)
		Segment1.EndPoint = New clsPoint2D(+Footing.Width / 2.0R, +Footing.Thickness / 2.0R)
		Segment2.StartPoint = New clsPoint2D(+Footing.Width / 2.0R, +Footing.Thickness / 2.0R)
		Segment2.EndPoint = New clsPoint2D(+Footing.Width / 2.0R, -Footing.Thickness / 2.0R)
		Segment3.StartPoint = New clsPoint2D(+Footing.Width / 2.0R, -Footing.Thickness / 2.0R)
		Segment3.EndPoint = New clsPoint2D(-Footing.Width / 2.0R, -Footing.Thickness / 2.0R)
		Segment4.StartPoint = New clsPoint2D(-Footing.Width / 2.0R, -Footing.Thickness / 2.0R)
		Segment4.EndPoint = New clsPoint2D(-Footing.Width / 2.0R, +Footing.Thickness / 2.0R)
		
		' Segments are added in loop order, and the shape relies on that order to stay closed.
		Shape.Segments.Add(Segment1, Nothing, Nothing, Nothing)
		Shape.Segments.Add(Segment2, Nothing, Nothing, Nothing)
		Shape.Segments.Add(Segment3, Nothing, Nothing, Nothing)
		Shape.Segments.Add(Segment4, Nothing, Nothing, Nothing)
		
		SectionSlabX.Shape = Shape
		
		
		' Same build as the X slab, with Lenght taking the place of Width. Area, inertia, fibre
		' distances and outline all use Lenght as the wide side.
		SectionSlabY.SectionType = SectionTypes.CROSS_SECTION_SLAB_X_DIR
		' clsRectangle
		SectionSlabY.Area = Footing.Lenght * Footing.Thickness
		SectionSlabY.Alpha = 0.0R
		SectionSlabY.ch = 0.0R
		' Distance from element local axis CG to extreme tension fiber Y plane
		SectionSlabY.epY = Footing.Lenght / 2.0R
		' Distance from element local axis CG to extreme tension fiber Y plane
		SectionSlabY.enY = Footing.Lenght / 2.0R
		' Distance from element local axis CG to extreme tension fiber Z plane
		SectionSlabY.epZ = Footing.Thickness / 2.0R
		' Distance from element local axis CG to extreme tension fiber Z plane
		SectionSlabY.enZ = Footing.Thickness / 2.0R
		
		SectionSlabY.h = Footing.Thickness
		SectionSlabY.w = Footing.Lenght
		SectionSlabY.tw = Footing.Lenght
		SectionSlabY.tf = Footing.Thickness
		
		' For Lenght 3.0 and Thickness 0.5: Iy = 3.0*0.125/12 = 0.03125 and Iz = 0.5*27/12 =
		' 1.125.
		SectionSlabY.Iy = ((Footing.Lenght * Footing.Thickness ^ 3) / 12)
		SectionSlabY.Iz = ((Footing.Thickness * Footing.Lenght ^ 3) / 12)
		' SideA and SideB are reused from the X slab and must be set again before the torsion
		' term.
		SideA = Footing.Lenght
		SideB = Footing.Thickness
		' pagal akivaizda konsolo 89 formule
		SectionSlabY.It = (SideA * SideB ^ 3) * ((1 / 3) - ((0.21 * (SideB / SideA)) * (1 - ((SideB ^ 4) / (12 * SideA ^ 4)))))
		
		SectionSlabY.SectionType = SectionTypes.CROSS_SECTION_SLAB_X_DIR
		
		Dim ShapeY As New clsShape
		Dim Segment1Y As New clsSegment
		Dim Segment2Y As New clsSegment
		Dim Segment3Y As New clsSegment
		Dim Segment4Y As New clsSegment
		
		Segment1Y.StartPoint = New clsPoint2D(-Footing.Lenght / 2.0R, +Footing.Thickness / 2.0R)
		Segment1Y.EndPoint = New clsPoint2D(+Footing.Lenght / 2.0R, +Footing.Thickness / 2.0R)
		Segment2Y.StartPoint = New clsPoint2D(+Footing.Lenght / 2.0R, +Footing.Thickness / 2.0R)
		Segment2Y.EndPoint = New clsPoint2D(+Footing.Lenght / 2.0R, -Footing.Thickness / 2.0R)
		Segment3Y.StartPoint = New clsPoint2D(+Footing.Lenght / 2.0R, -Footing.Thickness / 2.0R)
		Segment3Y.EndPoint = New clsPoint2D(-Footing.Lenght / 2.0R, -Footing.Thickness / 2.0R)
		Segment4Y.StartPoint = New clsPoint2D(-Footing.Lenght / 2.0R, -Footing.Thickness / 2.0R)
		Segment4Y.EndPoint = New clsPoint2D(-Footing.Lenght / 2.0R, +Footing.Thickness / 2.0R)
		
		
		
		ShapeY.Segments.Add(Segment1Y, Nothing, Nothing, Nothing)
		ShapeY.Segments.Add(Segment2Y, Nothing, Nothing, Nothing)
		ShapeY.Segments.Add(Segment3Y, Nothing, Nothing, Nothing)
		ShapeY.Segments.Add(Segment4Y, Nothing, Nothing, Nothing)
		
		
		
		SectionSlabY.Shape = ShapeY
		
		
		
		' Here h is PierLenght and w is PierWidth. So Iy uses PierLenght cubed, and the fibre
		' distances along Y use PierWidth/2.
		SectionPier.SectionType = SectionTypes.CROSS_SECTION_SLAB_X_DIR
		' clsRectangle
		SectionPier.Area = Footing.PierLenght * Footing.PierWidth
		SectionPier.Alpha = 0.0R
		SectionPier.ch = 0.0R
		' Distance from element local axis CG to extreme tension fiber Y plane
		SectionPier.epY = Footing.PierWidth / 2.0R
		' Distance from element local axis CG to extreme tension fiber Y plane
		SectionPier.enY = Footing.PierWidth / 2.0R
		' Distance from element local axis CG to extreme tension fiber Z plane
		SectionPier.epZ = Footing.PierLenght / 2.0R
		' Distance from element local axis CG to extreme tension fiber Z plane
		SectionPier.enZ = Footing.PierLenght / 2.0R
		
		SectionPier.h = Footing.PierLenght
		SectionPier.w = Footing.PierWidth
		SectionPier.tw = Footing.PierWidth
		SectionPier.tf = Footing.PierLenght
		
		' For PierWidth 0.4 and PierLenght 0.6: Iy = 0.4*0.216/12 = 0.0072 and Iz = 0.6*0.064/12 =
		' 0.0032.
		SectionPier.Iy = ((Footing.PierWidth * Footing.PierLenght ^ 3) / 12)
		SectionPier.Iz = ((Footing.PierLenght * Footing.PierWidth ^ 3) / 12)
		' PierLenght goes in as SideA, the side the torsion formula takes as the longer one.
		SideA = Footing.PierLenght
		SideB = Footing.PierWidth
		' pagal akivaizda konsolo 89 formule
		SectionPier.It = (SideA * SideB ^ 3) * ((1 / 3) - ((0.21 * (SideB / SideA)) * (1 - ((SideB ^ 4) / (12 * SideA ^ 4)))))
		
		SectionPier.SectionType = SectionTypes.CROSS_SECTION_SLAB_X_DIR
		Dim ShapeP As New clsShape
		Dim Segment1P As New clsSegment
		Dim Segment2P As New clsSegment
		Dim Segment3P As New clsSegment
		Dim Segment4P As New clsSegment
		
		
		' The outline runs PierWidth along the horizontal axis and PierLenght along the vertical
		' one, in the same loop order as the slab outlines.
		Segment1P.StartPoint = New clsPoint2D(-Footing.PierWidth / 2.0R, +Footing.PierLenght / 2.0R)
		Segment1P.EndPoint = New clsPoint2D(+Footing.PierWidth / 2.0R, +Footing.PierLenght / 2.0R)
		Segment2P.StartPoint = New clsPoint2D(+Footing.PierWidth / 2.0R, +Footing.PierLenght / 2.0R)
		Segment2P.EndPoint = New clsPoint2D(+Footing.PierWidth / 2.0R, -Footing.PierLenght / 2.0R)
		Segment3P.StartPoint = New clsPoint2D(+Footing.PierWidth / 2.0R, -Footing.PierLenght / 2.0R)
		Segment3P.EndPoint = New clsPoint2D(-Footing.PierWidth / 2.0R, -Footing.PierLenght / 2.0R)
		Segment4P.StartPoint = New clsPoint2D(-Footing.PierWidth / 2.0R, -Footing.PierLenght / 2.0R)
		Segment4P.EndPoint = New clsPoint2D(-Footing.PierWidth / 2.0R, +Footing.PierLenght / 2.0R)
		
		ShapeP.Segments.Add(Segment1P, Nothing, Nothing, Nothing)
		ShapeP.Segments.Add(Segment2P, Nothing, Nothing, Nothing)
		ShapeP.Segments.Add(Segment3P, Nothing, Nothing, Nothing)
		ShapeP.Segments.Add(Segment4P, Nothing, Nothing, Nothing)
		
		SectionPier.Shape = ShapeP
		
	End Sub
	
End Class
