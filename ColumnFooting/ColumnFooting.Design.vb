Imports ZenneVan
Imports JigiFileIO
Imports JalmeTra
Imports LanlaRa
Imports concrete

Partial Public Class ColumnFooting

    ''' <summary>
    ''' Runs every check for every load combination. For each check it keeps the largest utilisation
    ''' ratio per point and overall, together with the combination index and point where the maximum
    ''' occurred, then sets UR to the largest of them. When InputPrintReport is True, it also writes
    ''' a summary HTML file, a full HTML report and PNG diagrams into ReportFolder. ReportFolder is
    ''' created if missing.
    ''' </summary>
    Public Sub Design(ByVal InputPrintReport As Boolean)
        ' Report file and image paths are built by plain concatenation of ReportFolder and a file
        ' name. The folder must therefore end with a directory separator.
        If Me.ReportFolder.EndsWith(IO.Path.DirectorySeparatorChar) = False Then
            ' ReportFolder is changed on the object itself. A folder given as "C:\Out" stays
            ' "C:\Out\" after this call, and later runs find the separator already there.
            Me.ReportFolder = Me.ReportFolder + IO.Path.DirectorySeparatorChar
        End If
        ' The argument is stored first, so the value saved in temppintreport before the
        ' combination loop is the caller's choice.
        Me.PrintReport = InputPrintReport
        ' This runs before any member setup below reads SectionSlabX, SectionSlabY or SectionPier.
        Me.GenerateConcreteSections()

        Dim VK = Me.DesignCode.NationalAnnex

        ' All maxima below are only ever raised, never lowered. Without this reset, ratios from an
        ' earlier Design run would carry over into this one.
        Me.ClearUsageRatios()

        Dim i As Integer = 0
        Dim ft As Double() 'Force and Torque vector
        For Each ft In Me.Footing.Support.Reactions
            Dim lct As clsLoadCombination.CombinationTypes = Me.DesignCode.LoadCombinations(i).CombinationType
            i += 1
        Next
        ' CrossSectionSlabX, CrossSectionSlabY, CrossSectionPier and Slab each receive the same
        ' code, material, durability and drying inputs from Footing, in four near-identical
        ' blocks. A new Footing input therefore has to be copied into all four.
        Me.CrossSectionSlabX.LDB = Me.LDBConcrete
        Me.CrossSectionSlabX.DesignCode = Me.DesignCode
        Me.CrossSectionSlabX.ShearConcreteCompressionAngle = Me.Footing.Theta
        Me.CrossSectionSlabX.PictureID = Me.PictureID
        Me.CrossSectionSlabX.DryingTime = Me.Footing.DryingTime
        Me.CrossSectionSlabX.Material = Me.Footing.Material
        Me.CrossSectionSlabX.RebarMaterial = Me.Footing.RebarMaterial
        Me.CrossSectionSlabX.DucktilityClass = Me.Footing.DuctilityClass
        Me.CrossSectionSlabX.ExposureClass = Me.Footing.ExposureClass
        Me.CrossSectionSlabX.ShortTermLoad = Me.Footing.ShortTermLoad
        Me.CrossSectionSlabX.DryingTime = Me.Footing.DryingTime
        Me.CrossSectionSlabX.dryingOutside = Me.Footing.DryingOutside
        ' Cement class N and sandstone aggregate are fixed for all four members and are not read
        ' from Footing.
        Me.CrossSectionSlabX.CementClass = clsBeamConcrete.CementClasses.CementClassN
        Me.CrossSectionSlabX.Agregate = clsUIConcreteMember.Agregates.Sandstone
        ' PrintReport stays False on the members during setup and throughout the combination loop.
        ' It is switched on only for the detailed sections of the report.
        Me.CrossSectionSlabX.PrintReport = False
        ' In all four blocks, cover is assigned before the strength calculations and
        ' GenerateStrips run.
        Me.CrossSectionSlabX.ConcreteCover = Footing.ConcreteCover
        ' Each single-direction member gets its own section: SectionSlabX here, SectionSlabY for
        ' CrossSectionSlabY and SectionPier for the pier.
        Me.CrossSectionSlabX.Section = Me.SectionSlabX
        Me.CrossSectionSlabX.ShearConcreteCompressionAngle = Me.Footing.Theta
        ' These calculations run after every input above has been assigned. Rebars is assigned
        ' only after GenerateStrips.
        Me.CrossSectionSlabX.Calculatefcd()
        Me.CrossSectionSlabX.Calculatefctd()
        Me.CrossSectionSlabX.Calculatefcm()
        Me.CrossSectionSlabX.Calculatefctmfl()
        Me.CrossSectionSlabX.CalculateEcm()
        Me.CrossSectionSlabX.GenerateStrips()
        ' GetRebars uses 1 for the slab bars in X, 2 for the slab bars in Y and 3 for the pier
        ' bars. Slab takes sets 1 and 2 as its two directions.
        Me.CrossSectionSlabX.Rebars = Me.Footing.GetRebars(1)

        ' The same setup as CrossSectionSlabX, differing only in SectionSlabY and rebar set 2.
        Me.CrossSectionSlabY.LDB = Me.LDBConcrete
        Me.CrossSectionSlabY.DesignCode = Me.DesignCode
        Me.CrossSectionSlabY.ShearConcreteCompressionAngle = Me.Footing.Theta
        Me.CrossSectionSlabY.PictureID = Me.PictureID
        Me.CrossSectionSlabY.DryingTime = Me.Footing.DryingTime
        Me.CrossSectionSlabY.Material = Me.Footing.Material
        Me.CrossSectionSlabY.RebarMaterial = Me.Footing.RebarMaterial
        Me.CrossSectionSlabY.DucktilityClass = Me.Footing.DuctilityClass
        Me.CrossSectionSlabY.ExposureClass = Me.Footing.ExposureClass
        Me.CrossSectionSlabY.ShortTermLoad = Me.Footing.ShortTermLoad
        Me.CrossSectionSlabY.DryingTime = Me.Footing.DryingTime
        Me.CrossSectionSlabY.dryingOutside = Me.Footing.DryingOutside
        Me.CrossSectionSlabY.CementClass = clsBeamConcrete.CementClasses.CementClassN
        Me.CrossSectionSlabY.Agregate = clsUIConcreteMember.Agregates.Sandstone
        Me.CrossSectionSlabY.PrintReport = False
        Me.CrossSectionSlabY.ConcreteCover = Footing.ConcreteCover
        Me.CrossSectionSlabY.Section = Me.SectionSlabY
        Me.CrossSectionSlabY.ShearConcreteCompressionAngle = Me.Footing.Theta
        Me.CrossSectionSlabY.Calculatefcd()
        Me.CrossSectionSlabY.Calculatefctd()
        Me.CrossSectionSlabY.Calculatefcm()
        Me.CrossSectionSlabY.Calculatefctmfl()
        Me.CrossSectionSlabY.CalculateEcm()
        Me.CrossSectionSlabY.GenerateStrips()
        Me.CrossSectionSlabY.Rebars = Me.Footing.GetRebars(2)

        ' The same setup for the pier, with SectionPier and rebar set 3.
        Me.CrossSectionPier.LDB = Me.LDBConcrete
        Me.CrossSectionPier.DesignCode = Me.DesignCode
        Me.CrossSectionPier.ShearConcreteCompressionAngle = Me.Footing.Theta
        Me.CrossSectionPier.PictureID = Me.PictureID
        Me.CrossSectionPier.DryingTime = Me.Footing.DryingTime
        Me.CrossSectionPier.Material = Me.Footing.Material
        Me.CrossSectionPier.RebarMaterial = Me.Footing.RebarMaterial
        Me.CrossSectionPier.DucktilityClass = Me.Footing.DuctilityClass
        Me.CrossSectionPier.ExposureClass = Me.Footing.ExposureClass
        Me.CrossSectionPier.ShortTermLoad = Me.Footing.ShortTermLoad
        Me.CrossSectionPier.DryingTime = Me.Footing.DryingTime
        Me.CrossSectionPier.dryingOutside = Me.Footing.DryingOutside
        Me.CrossSectionPier.CementClass = clsBeamConcrete.CementClasses.CementClassN
        Me.CrossSectionPier.Agregate = clsUIConcreteMember.Agregates.Sandstone
        Me.CrossSectionPier.PrintReport = False
        Me.CrossSectionPier.ConcreteCover = Footing.ConcreteCover
        Me.CrossSectionPier.ShearConcreteCompressionAngle = Me.Footing.Theta
        Me.CrossSectionPier.Section = Me.SectionPier
        Me.CrossSectionPier.Calculatefcd()
        Me.CrossSectionPier.Calculatefctd()
        Me.CrossSectionPier.Calculatefcm()
        Me.CrossSectionPier.Calculatefctmfl()
        Me.CrossSectionPier.CalculateEcm()
        Me.CrossSectionPier.GenerateStrips()
        Me.CrossSectionPier.Rebars = Me.Footing.GetRebars(3)
        ' Slab is set up like the three members. It also receives both rebar sets, both slab
        ' sections, the column footprint and the footing thickness, because it carries both slab
        ' directions at once.
        Me.Slab.LDB = Me.LDBConcrete
        Me.Slab.DesignCode = Me.DesignCode
        Me.Slab.ShearConcreteCompressionAngle = Me.Footing.Theta
        Me.Slab.PictureID = Me.PictureID
        Me.Slab.DryingTime = Me.Footing.DryingTime
        Me.Slab.Material = Me.Footing.Material
        Me.Slab.RebarMaterial = Me.Footing.RebarMaterial
        Me.Slab.DucktilityClass = Me.Footing.DuctilityClass
        Me.Slab.ExposureClass = Me.Footing.ExposureClass
        Me.Slab.ShortTermLoad = Me.Footing.ShortTermLoad
        Me.Slab.DryingTime = Me.Footing.DryingTime
        Me.Slab.dryingOutside = Me.Footing.DryingOutside
        Me.Slab.CementClass = clsBeamConcrete.CementClasses.CementClassN
        Me.Slab.Agregate = clsUIConcreteMember.Agregates.Sandstone
        Me.Slab.PrintReport = False
        ' Slab.Section takes SectionSlabX. The Y section reaches Slab only through SectionY.
        Me.Slab.Section = Me.SectionSlabX
        Me.Slab.Thickness = Me.Footing.Thickness
        Me.Slab.ConcreteCover = Footing.ConcreteCover
        Me.Slab.ShearConcreteCompressionAngle = Me.Footing.Theta
        Me.Slab.Calculatefcd()
        Me.Slab.Calculatefctd()
        Me.Slab.Calculatefcm()
        Me.Slab.Calculatefctmfl()
        Me.Slab.CalculateEcm()
        Me.Slab.GenerateStrips()
        Me.Slab.RebarsX = Me.Footing.GetRebars(1)
        Me.Slab.RebarsY = Me.Footing.GetRebars(2)
        Me.Slab.SectionX = Me.SectionSlabX
        Me.Slab.SectionY = Me.SectionSlabY
        ' PierLenght is the column size along X and PierWidth the size along Y. The report rows
        ' and the self-weight sums use the same pairing.
        Me.Slab.ColumnX = Me.Footing.PierLenght
        Me.Slab.ColumnY = Me.Footing.PierWidth
        Me.Slab.Thickness = Me.Footing.Thickness

        Me.Slab.ConcreteCover = Footing.ConcreteCover
        Me.Slab.ShearConcreteCompressionAngle = Me.Footing.Theta
        Me.Slab.Material = Me.Footing.Material
        Me.Slab.ShearConcreteCompressionAngle = Me.Footing.Theta
        Me.Slab.DucktilityClass = Me.Footing.DuctilityClass
        Me.Slab.RebarMaterial = Me.Footing.RebarMaterial

        ' Cover does not depend on the loads, so it is checked once before the combination loop.
        ' PrintReport is still False on the three members here, so nothing is written.
        Me.CrossSectionSlabX.CalculateConcreteCover(False)
        Me.CrossSectionSlabY.CalculateConcreteCover(False)
        Me.CrossSectionPier.CalculateConcreteCover(False)

        ' Each URConcreteCover is read right after its own member's CalculateConcreteCover call,
        ' so the three values come from the cover check just run.
        Me.URConcreteCoverX = Me.CrossSectionSlabX.URConcreteCover
        Me.URConcreteCoverY = Me.CrossSectionSlabY.URConcreteCover
        Me.URConcreteCoverZ = Me.CrossSectionPier.URConcreteCover
        ' The largest of the three cover ratios is kept for the summary row. The three separate
        ' ratios also enter UR individually.
        Me.URconcretecover = Me.URConcreteCoverX
        ' For example, X = 0.8, Y = 0.9 and Z = 0.7 give URconcretecover = 0.9.
        If Me.URConcreteCoverY > Me.URconcretecover Then
            Me.URconcretecover = Me.URConcreteCoverY
        End If
        If Me.URConcreteCoverZ > Me.URconcretecover Then
            Me.URconcretecover = Me.URConcreteCoverZ
        End If

        ' Member calculations inside the loop must not add text to the report. The caller's choice
        ' is kept here and put back once the loop is done.
        Dim temppintreport As Boolean = Me.PrintReport
        Me.PrintReport = False
        ' The earlier pass over Reactions left i equal to the number of reactions. It is reset
        ' here because it now serves as the combination index.
        i = 0
        ' i advances in step with the For Each, so Reactions(i) and LoadCombinations(i) must
        ' describe the same combination. Reactions must not hold more entries than
        ' LoadCombinations, or the lookup of lc fails. Each reaction vector holds the three force
        ' components in elements 0 to 2 and the three moment components in 3 to 5, as the report
        ' loop further down shows.
        For Each ft In Me.Footing.Support.Reactions

            ' lc is the combination whose type decides which checks run for this reaction vector.
            ' Every type test below reads it.
            Dim lc As clsLoadCombination = Me.DesignCode.LoadCombinations(i)

            ' Per-combination lists, filled only by the four SLS types. They stay empty for any
            ' other combination and are appended to the class lists only after all points are
            ' done.
            Dim CrackWidthsSlabXR As New List(Of Double)
            Dim CrackWidthsSlabYR As New List(Of Double)
            Dim CrackWidthsPierXR As New List(Of Double)
            Dim CrackWidthsPierYR As New List(Of Double)
            Dim SigmaSSlabXR As New List(Of Double)
            Dim SigmaSSlabYR As New List(Of Double)
            Dim SigmaSPierXR As New List(Of Double)
            Dim SigmaSPierYR As New List(Of Double)

            ' ft already holds this element from the For Each. Reading it again by index ties it
            ' explicitly to the same i that selected lc.
            ft = Me.Footing.Support.Reactions(i)
            ' Internal forces are computed only for the two ULS and four SLS types. Combinations
            ' of any other type get no member checks below, because every check is limited to
            ' these same types.
            If lc.CombinationType = clsLoadCombination.CombinationTypes.ULS Or lc.CombinationType = clsLoadCombination.CombinationTypes.ULSshort Or lc.CombinationType = clsLoadCombination.CombinationTypes.QPshortTerm Or lc.CombinationType = clsLoadCombination.CombinationTypes.Ch_CRshortTerm Or lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRshortTerm Or lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRstressStress Then
                ' Both calls receive the combination index i. The later report lookups into
                ' ResultsSlabX, ResultsSlabY and ResultsPier use the same combination indices.
                Me.CalculateSlabInternalForces(ft(0), ft(1), ft(2), ft(3), ft(4), ft(5), i)
                Me.CalculatePierInternalForces(ft(0), ft(1), ft(2), ft(3), ft(4), ft(5), i)
            End If

            'Calculate under ULS and SLS
            If Me.UpLiftFailure = False Then

                ' Both slab directions are run through the same CrossSection object. Each
                ' direction's results must be read before the next SetCrossSectionForces call
                ' replaces them.
                For k As Integer = 0 To 1

                    ' This point loop runs only when UpLiftFailure is False. With an uplift
                    ' failure, no member check, punching or pressure runs for the combination, but
                    ' its empty lists are still appended. Both slab directions use
                    ' NumberOfPointsSlab, so their per-point arrays are indexed over the same
                    ' range of c.
                    For c As Integer = 0 To Me.NumberOfPointsSlab - 1

                        ' The first argument selects the member: 0 for the slab, 1 for the pier. k
                        ' selects the slab direction: 0 for X, 1 for Y. CrossSection is loaded
                        ' with the forces of combination i at point c. Forces are set before
                        ' geometry, and the detailed report sections repeat the same two calls in
                        ' the same order.
                        Me.SetCrossSectionForces(0, k, i, c)
                        Me.SetCrossSectionGeometryParameters(0, k, c)

                        ' A combination has a single type, so at a given point either this ULS
                        ' block or the SLS block below runs, never both.
                        If lc.CombinationType = clsLoadCombination.CombinationTypes.ULS Or lc.CombinationType = clsLoadCombination.CombinationTypes.ULSshort Then

                            ' The slab is checked in direction 1 only, and only without shear
                            ' reinforcement. Bending uses the slab option of
                            ' CalculateReinforcement (True); the pier uses False.
                            Me.CrossSection.CalculateShearWithoutShearReinforcement(1)
                            Me.CrossSection.CalculateReinforcement(True)
                            If k = 0 Then
                                ' The per-point arrays use a strict > and keep the worst ratio
                                ' seen at each point over all combinations. These arrays are what
                                ' the utilisation diagrams in the report plot.
                                If Me.CrossSection.URShearZwithoutShearReinforcement > Me.URshearXSlab(c) Then
                                    Me.URshearXSlab(c) = Me.CrossSection.URShearZwithoutShearReinforcement
                                End If
                                ' The <= means a later combination or point with an equal ratio
                                ' takes over the recorded location. The value itself does not
                                ' change.
                                If Me.MaxURshearXSlabValue <= Me.CrossSection.URShearZwithoutShearReinforcement Then
                                    Me.MaxURshearXSlabValue = Me.CrossSection.URShearZwithoutShearReinforcement
                                    Me.MaxURshearXSlabCombination = i
                                    Me.MaxURshearXSlabPoint = c
                                End If
                                ' Both slab directions read the same section result URY, because
                                ' each direction is loaded into CrossSection in turn and checked
                                ' the same way.
                                If Me.CrossSection.URY > Me.URXSlab(c) Then
                                    Me.URXSlab(c) = Me.CrossSection.URY
                                End If
                                ' For example, 0.75 at combination 1, point 4 and again at
                                ' combination 3, point 2 leaves MaxURXSlabCombination = 3 and
                                ' MaxURXSlabPoint = 2.
                                If Me.MaxURXSlabValue <= Me.CrossSection.URY Then
                                    Me.MaxURXSlabValue = Me.CrossSection.URY
                                    Me.MaxURXSlabCombination = i
                                    Me.MaxURXSlabPoint = c
                                End If
                            End If
                            If k = 1 Then
                                ' The Y direction fills its own per-point arrays, URshearYSlab and
                                ' URYSlab, from the same CrossSection properties that k = 0 read.
                                If Me.CrossSection.URShearZwithoutShearReinforcement > Me.URshearYSlab(c) Then
                                    Me.URshearYSlab(c) = Me.CrossSection.URShearZwithoutShearReinforcement
                                End If
                                ' A strict < is used here, so on a tie the first combination and
                                ' point stay recorded. The other slab maxima keep the last one.
                                If Me.MaxURshearYSlabValue < Me.CrossSection.URShearZwithoutShearReinforcement Then
                                    ' With 0.75 at combination 1, point 4 and again at combination
                                    ' 3, point 2, this runs only for the first, so combination 1
                                    ' and point 4 stay recorded.
                                    Me.MaxURshearYSlabValue = Me.CrossSection.URShearZwithoutShearReinforcement
                                    Me.MaxURshearYSlabCombination = i
                                    Me.MaxURshearYSlabPoint = c
                                End If
                                If Me.CrossSection.URY > Me.URYSlab(c) Then
                                    Me.URYSlab(c) = Me.CrossSection.URY
                                End If
                                If Me.MaxURYSlabValue <= Me.CrossSection.URY Then
                                    Me.MaxURYSlabValue = Me.CrossSection.URY
                                    Me.MaxURYSlabCombination = i
                                    Me.MaxURYSlabPoint = c
                                End If
                            End If
                        End If

                        If lc.CombinationType = clsLoadCombination.CombinationTypes.QPshortTerm Or _
                            lc.CombinationType = clsLoadCombination.CombinationTypes.Ch_CRshortTerm Or _
                            lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRshortTerm Or _
                            lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRstressStress Then

                            ' The slab calls CalculateStiffness with True and the pier with False.
                            ' In both, stiffness is computed before cracking, and the detailed
                            ' report repeats that order.
                            Me.CrossSection.CalculateStiffness(True)
                            ' Only direction 1 is evaluated for the slab. Both slab directions
                            ' therefore read only the Y results of CrossSection: CrackWidthY,
                            ' SigmaSY and URCrackingY.
                            Me.CrossSection.CalculateCrackingAndStresses(1)
                            If k = 0 Then
                                ' Every SLS type, Fr_CRstressStress included, adds one width and
                                ' one stress per point. Each list therefore holds
                                ' NumberOfPointsSlab values, in point order, for the combination.
                                CrackWidthsSlabXR.Add(Me.CrossSection.CrackWidthY)
                                SigmaSSlabXR.Add(Me.CrossSection.SigmaSY)
                                ' Only Fr_CRshortTerm updates these fields. Fr_CRstressStress adds
                                ' its width and stress to the lists above but updates no ratio,
                                ' here or for the pier.
                                If lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRshortTerm Then
                                    ' The unsuffixed cracking maxima are the only cracking results
                                    ' that count towards UR and the weakest-link choice.
                                    ' MaxCrackWidthSlabXValue is taken at the same moment as its
                                    ' ratio, so the printed width always belongs to the governing
                                    ' combination and point.
                                    If Me.CrossSection.URCrackingY > Me.URCrackingSlabX(c) Then
                                        Me.URCrackingSlabX(c) = Me.CrossSection.URCrackingY
                                    End If
                                    If Me.MaxURCrackingSlabXValue <= Me.CrossSection.URCrackingY Then
                                        Me.MaxURCrackingSlabXValue = Me.CrossSection.URCrackingY
                                        Me.MaxURCrackingSlabXCombination = i
                                        Me.MaxURCrackingSlabXPoint = c
                                        Me.MaxCrackWidthSlabXValue = Me.CrossSection.CrackWidthY
                                    End If
                                End If
                                ' Ch_CRshortTerm results are stored in the fields ending in Fr,
                                ' and QPshortTerm results in the fields ending in Ch. The
                                ' crack-width and steel-stress diagrams in the report read the Fr
                                ' and Ch fields under those names. Only the unsuffixed fields,
                                ' filled by Fr_CRshortTerm, enter the overall UR.
                                If lc.CombinationType = clsLoadCombination.CombinationTypes.Ch_CRshortTerm Then
                                    If Me.CrossSection.URCrackingY > Me.URCrackingSlabXFr(c) Then
                                        Me.URCrackingSlabXFr(c) = Me.CrossSection.URCrackingY
                                    End If
                                    If Me.MaxURCrackingSlabXValueFr <= Me.CrossSection.URCrackingY Then
                                        Me.MaxURCrackingSlabXValueFr = Me.CrossSection.URCrackingY
                                        Me.MaxURCrackingSlabXCombinationFr = i
                                        Me.MaxURCrackingSlabXPointFr = c
                                        Me.MaxCrackWidthSlabXValueFr = Me.CrossSection.CrackWidthY
                                    End If
                                End If
                                If lc.CombinationType = clsLoadCombination.CombinationTypes.QPshortTerm Then
                                    If Me.CrossSection.URCrackingY > Me.URCrackingSlabXCh(c) Then
                                        Me.URCrackingSlabXCh(c) = Me.CrossSection.URCrackingY
                                    End If
                                    If Me.MaxURCrackingSlabXValueCh <= Me.CrossSection.URCrackingY Then
                                        Me.MaxURCrackingSlabXValueCh = Me.CrossSection.URCrackingY
                                        Me.MaxURCrackingSlabXCombinationCh = i
                                        Me.MaxURCrackingSlabXPointCh = c
                                        Me.MaxCrackWidthSlabXValueCh = Me.CrossSection.CrackWidthY
                                    End If
                                End If

                            End If
                            If k = 1 Then
                                ' The Y lists receive the same two values per point as the X
                                ' lists, so each also ends with NumberOfPointsSlab entries for an
                                ' SLS combination.
                                CrackWidthsSlabYR.Add(Me.CrossSection.CrackWidthY)
                                SigmaSSlabYR.Add(Me.CrossSection.SigmaSY)
                                If lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRshortTerm Then
                                    If Me.CrossSection.URCrackingY > Me.URCrackingSlabY(c) Then
                                        Me.URCrackingSlabY(c) = Me.CrossSection.URCrackingY
                                    End If
                                    If Me.MaxURCrackingSlabYValue <= Me.CrossSection.URCrackingY Then
                                        Me.MaxURCrackingSlabYValue = Me.CrossSection.URCrackingY
                                        Me.MaxURCrackingSlabYCombination = i
                                        Me.MaxURCrackingSlabYPoint = c
                                        Me.MaxCrackWidthSlabYValue = Me.CrossSection.CrackWidthY
                                    End If
                                End If
                                If lc.CombinationType = clsLoadCombination.CombinationTypes.Ch_CRshortTerm Then
                                    If Me.CrossSection.URCrackingY > Me.URCrackingSlabYFr(c) Then
                                        Me.URCrackingSlabYFr(c) = Me.CrossSection.URCrackingY
                                    End If
                                    If Me.MaxURCrackingSlabYValueFr <= Me.CrossSection.URCrackingY Then
                                        Me.MaxURCrackingSlabYValueFr = Me.CrossSection.URCrackingY
                                        Me.MaxURCrackingSlabYCombinationFr = i
                                        Me.MaxURCrackingSlabYPointFr = c
                                        Me.MaxCrackWidthSlabYValueFr = Me.CrossSection.CrackWidthY
                                    End If
                                End If
                                If lc.CombinationType = clsLoadCombination.CombinationTypes.QPshortTerm Then
                                    If Me.CrossSection.URCrackingY > Me.URCrackingSlabYCh(c) Then
                                        Me.URCrackingSlabYCh(c) = Me.CrossSection.URCrackingY
                                    End If
                                    If Me.MaxURCrackingSlabYValueCh <= Me.CrossSection.URCrackingY Then
                                        Me.MaxURCrackingSlabYValueCh = Me.CrossSection.URCrackingY
                                        Me.MaxURCrackingSlabYCombinationCh = i
                                        Me.MaxURCrackingSlabYPointCh = c
                                        Me.MaxCrackWidthSlabYValueCh = Me.CrossSection.CrackWidthY
                                    End If
                                End If
                            End If
                        End If
                    Next

                Next

                ' Pier points run once per combination, after both slab directions, with their own
                ' count NumberOfPointsPier. The per-point pier arrays must cover that range.
                For c As Integer = 0 To Me.NumberOfPointsPier - 1

                    Me.SetCrossSectionForces(1, 0, i, c)
                    Me.SetCrossSectionGeometryParameters(1, 0, c)
                    If lc.CombinationType = clsLoadCombination.CombinationTypes.ULS Or lc.CombinationType = clsLoadCombination.CombinationTypes.ULSshort Then
                        ' A stirrup spacing above zero switches both pier directions to the check
                        ' with shear reinforcement. Zero or a negative spacing uses the check
                        ' without it. Both branches write into the same per-point and maximum
                        ' fields, and the report reruns the same choice.
                        If Me.CrossSection.Rebars.ShearRebarSpacing > 0.0# Then
                            ' Shear ratios map the other way round from bending. URShearZ fills
                            ' the X fields and URShearY the Y fields, and the branch without shear
                            ' reinforcement below keeps the same mapping.
                            Me.CrossSection.CalculateShearReinforcement(1)
                            Me.CrossSection.CalculateShearReinforcement(2)
                            If Me.CrossSection.URShearZ > Me.URshearXPier(c) Then
                                Me.URshearXPier(c) = Me.CrossSection.URShearZ
                            End If
                            If Me.CrossSection.URShearY > Me.URshearYPier(c) Then
                                Me.URshearYPier(c) = Me.CrossSection.URShearY
                            End If
                            ' Both directions take their ratio from the same CrossSection state,
                            ' set by the two direction calls above before either ratio is read.
                            If Me.MaxURshearXPierValue <= Me.CrossSection.URShearZ Then
                                Me.MaxURshearXPierValue = Me.CrossSection.URShearZ
                                Me.MaxURshearXPierCombination = i
                                Me.MaxURshearXPierPoint = c
                            End If
                            If Me.MaxURshearYPierValue <= Me.CrossSection.URShearY Then
                                Me.MaxURshearYPierValue = Me.CrossSection.URShearY
                                Me.MaxURshearYPierCombination = i
                                Me.MaxURshearYPierPoint = c
                            End If
                        Else
                            Me.CrossSection.CalculateShearWithoutShearReinforcement(1)
                            Me.CrossSection.CalculateShearWithoutShearReinforcement(2)
                            If Me.CrossSection.URShearZwithoutShearReinforcement > Me.URshearXPier(c) Then
                                Me.URshearXPier(c) = Me.CrossSection.URShearZwithoutShearReinforcement
                            End If
                            If Me.CrossSection.URShearYwithoutShearReinforcement > Me.URshearYPier(c) Then
                                Me.URshearYPier(c) = Me.CrossSection.URShearYwithoutShearReinforcement
                            End If
                            If Me.MaxURshearXPierValue <= Me.CrossSection.URShearZwithoutShearReinforcement Then
                                Me.MaxURshearXPierValue = Me.CrossSection.URShearZwithoutShearReinforcement
                                Me.MaxURshearXPierCombination = i
                                Me.MaxURshearXPierPoint = c
                            End If
                            If Me.MaxURshearYPierValue <= Me.CrossSection.URShearYwithoutShearReinforcement Then
                                Me.MaxURshearYPierValue = Me.CrossSection.URShearYwithoutShearReinforcement
                                Me.MaxURshearYPierCombination = i
                                Me.MaxURshearYPierPoint = c
                            End If
                        End If

                        ' Bending runs after shear on the same loaded CrossSection. URY, URZ and
                        ' URYZ are read only after this call.
                        Me.CrossSection.CalculateReinforcement(False)
                        ' The section's y axis corresponds to footing X and its z axis to footing
                        ' Y. URY fills URXPier, URZ fills URYPier, and URYZ, the combined ratio,
                        ' fills URXYPier.
                        If Me.CrossSection.URY > Me.URXPier(c) Then
                            Me.URXPier(c) = Me.CrossSection.URY
                        End If
                        If Me.CrossSection.URZ > Me.URYPier(c) Then
                            Me.URYPier(c) = Me.CrossSection.URZ
                        End If

                        If Me.CrossSection.URYZ > Me.URXYPier(c) Then
                            Me.URXYPier(c) = Me.CrossSection.URYZ
                        End If

                        ' Pier bending maxima use a strict <, so ties keep the earliest
                        ' combination and point.
                        If Me.MaxURXPierValue < Me.CrossSection.URY Then
                            ' For example, 0.5 at combination 0, point 1 and 0.5 again at
                            ' combination 2, point 0 leave combination 0 and point 1 recorded.
                            Me.MaxURXPierValue = Me.CrossSection.URY
                            Me.MaxURXPierCombination = i
                            Me.MaxURXPierPoint = c
                        End If
                        If Me.MaxURYPierValue < Me.CrossSection.URZ Then
                            Me.MaxURYPierValue = Me.CrossSection.URZ
                            Me.MaxURYPierCombination = i
                            Me.MaxURYPierPoint = c
                        End If
                        If Me.MaxURXYPierValue < Me.CrossSection.URYZ Then
                            Me.MaxURXYPierValue = Me.CrossSection.URYZ
                            Me.MaxURXYPierCombination = i
                            Me.MaxURXYPierPoint = c
                        End If
                    End If

                    If lc.CombinationType = clsLoadCombination.CombinationTypes.QPshortTerm Or _
                        lc.CombinationType = clsLoadCombination.CombinationTypes.Ch_CRshortTerm Or _
                        lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRshortTerm Or _
                        lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRstressStress Then
                        ' Pier stiffness passes False where the slab passes True. It runs once,
                        ' before both cracking directions.
                        Me.CrossSection.CalculateStiffness(False)
                        ' Direction 1 gives the Y results and direction 2 the Z results. The crack
                        ' widths and stresses of both are read only after both calls have run.
                        Me.CrossSection.CalculateCrackingAndStresses(1)

                        Me.CrossSection.CalculateCrackingAndStresses(2)
                        ' CrackWidthY goes to the X list and CrackWidthZ to the Y list, the same
                        ' axis mapping as the pier ratios below. SigmaSY and SigmaSZ follow the
                        ' same pairing.
                        CrackWidthsPierXR.Add(Me.CrossSection.CrackWidthY)
                        CrackWidthsPierYR.Add(Me.CrossSection.CrackWidthZ)

                        SigmaSPierXR.Add(Me.CrossSection.SigmaSY)
                        SigmaSPierYR.Add(Me.CrossSection.SigmaSZ)

                        ' Pier cracking is tracked for both axes at once. URCrackingY goes to the
                        ' X fields and URCrackingZ to the Y fields, matching the axis mapping used
                        ' for bending.
                        If lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRshortTerm Then
                            If Me.CrossSection.URCrackingY > Me.URCrackingPierX(c) Then
                                Me.URCrackingPierX(c) = Me.CrossSection.URCrackingY
                            End If
                            If Me.MaxURCrackingPierXValue <= Me.CrossSection.URCrackingY Then
                                Me.MaxURCrackingPierXValue = Me.CrossSection.URCrackingY
                                Me.MaxURCrackingPierXCombination = i
                                Me.MaxURCrackingPierXPoint = c
                                Me.MaxCrackWidthPierXValue = Me.CrossSection.CrackWidthY
                            End If

                            If Me.CrossSection.URCrackingZ > Me.URCrackingPierY(c) Then
                                Me.URCrackingPierY(c) = Me.CrossSection.URCrackingZ
                            End If
                            If Me.MaxURCrackingPierYValue <= Me.CrossSection.URCrackingZ Then
                                Me.MaxURCrackingPierYValue = Me.CrossSection.URCrackingZ
                                Me.MaxURCrackingPierYCombination = i
                                Me.MaxURCrackingPierYPoint = c
                                Me.MaxCrackWidthPierYValue = Me.CrossSection.CrackWidthZ
                            End If

                        End If

                        ' As for the slab, Ch_CRshortTerm results go into the fields ending in Fr.
                        If lc.CombinationType = clsLoadCombination.CombinationTypes.Ch_CRshortTerm Then
                            If Me.CrossSection.URCrackingY > Me.URCrackingPierXFr(c) Then
                                Me.URCrackingPierXFr(c) = Me.CrossSection.URCrackingY
                            End If
                            If Me.MaxURCrackingPierXValueFr <= Me.CrossSection.URCrackingY Then
                                Me.MaxURCrackingPierXValueFr = Me.CrossSection.URCrackingY
                                Me.MaxURCrackingPierXCombinationFr = i
                                Me.MaxURCrackingPierXPointFr = c
                                Me.MaxCrackWidthPierXValueFr = Me.CrossSection.CrackWidthY
                            End If
                            If Me.CrossSection.URCrackingZ > Me.URCrackingPierYFr(c) Then
                                Me.URCrackingPierYFr(c) = Me.CrossSection.URCrackingZ
                            End If
                            If Me.MaxURCrackingPierYValueFr <= Me.CrossSection.URCrackingZ Then
                                Me.MaxURCrackingPierYValueFr = Me.CrossSection.URCrackingZ
                                Me.MaxURCrackingPierYCombinationFr = i
                                Me.MaxURCrackingPierYPointFr = c
                                Me.MaxCrackWidthPierYValueFr = Me.CrossSection.CrackWidthZ
                            End If
                        End If
                        If lc.CombinationType = clsLoadCombination.CombinationTypes.QPshortTerm Then
                            If Me.CrossSection.URCrackingY > Me.URCrackingPierXCh(c) Then
                                Me.URCrackingPierXCh(c) = Me.CrossSection.URCrackingY
                            End If
                            If Me.MaxURCrackingPierXValueCh <= Me.CrossSection.URCrackingY Then
                                Me.MaxURCrackingPierXValueCh = Me.CrossSection.URCrackingY
                                Me.MaxURCrackingPierXCombinationCh = i
                                Me.MaxURCrackingPierXPointCh = c
                                Me.MaxCrackWidthPierXValueCh = Me.CrossSection.CrackWidthY
                            End If
                            If Me.CrossSection.URCrackingZ > Me.URCrackingPierYCh(c) Then
                                Me.URCrackingPierYCh(c) = Me.CrossSection.URCrackingZ
                            End If
                            If Me.MaxURCrackingPierYValueCh <= Me.CrossSection.URCrackingZ Then
                                Me.MaxURCrackingPierYValueCh = Me.CrossSection.URCrackingZ
                                Me.MaxURCrackingPierYCombinationCh = i
                                Me.MaxURCrackingPierYPointCh = c
                                Me.MaxCrackWidthPierYValueCh = Me.CrossSection.CrackWidthZ
                            End If
                        End If
                    End If

                Next

                ' Punching is checked for every ULS and ULSshort combination. Soil pressure is
                ' computed here only when UseAllowedPressure is False. When it is True, pressure
                ' is computed for the SLS types further down instead, so each setting takes
                ' pressure from one family of combinations only.
                If lc.CombinationType = clsLoadCombination.CombinationTypes.ULS Or lc.CombinationType = clsLoadCombination.CombinationTypes.ULSshort Then
                    ' Punching receives the raw reaction components and the combination index, the
                    ' same arguments as the internal-force calls.
                    Me.CalculatePunching(ft(0), ft(1), ft(2), ft(3), ft(4), ft(5), i)
                    If Me.Footing.UseAllowedPressure = False Then
                        ' With UseAllowedPressure False, pressure comes from ULS and ULSshort
                        ' combinations only.
                        Me.CalculatePressure(ft(0), ft(1), ft(2), ft(3), ft(4), ft(5), i)
                    End If
                End If
            End If
            'Calculate under ULS
            If lc.CombinationType = clsLoadCombination.CombinationTypes.ULSshort And Me.UpLiftFailure = False Then
                ' Stability runs for ULSshort only, so plain ULS combinations never reach it. It
                ' is also skipped on an uplift failure.
                Me.CalculateStability(ft(0), ft(1), ft(2), ft(3), ft(4), ft(5), i)
            End If

            'Calculate under QP only
            If (lc.CombinationType = clsLoadCombination.CombinationTypes.QPshortTerm Or _
                lc.CombinationType = clsLoadCombination.CombinationTypes.Ch_CRshortTerm Or _
                lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRshortTerm Or _
                lc.CombinationType = clsLoadCombination.CombinationTypes.Fr_CRstressStress) And _
                Me.UpLiftFailure = False Then
                If Me.Footing.UseAllowedPressure = True Then
                    Me.CalculatePressure(ft(0), ft(1), ft(2), ft(3), ft(4), ft(5), i)
                End If
            End If
            ' Each combination appends exactly one list here, even when it is empty (a ULS-only
            ' combination, a type not handled above, or an uplift failure). That keeps the list
            ' index equal to the combination index i. The crack and stress diagrams in the report
            ' look these lists up by the stored Max...Combination indices, so skipping an Add for
            ' any combination would shift every later lookup.
            Me.CrackWidthsSlabX.Add(CrackWidthsSlabXR)
            Me.CrackWidthsSlabY.Add(CrackWidthsSlabYR)
            Me.CrackWidthsPierX.Add(CrackWidthsPierXR)
            Me.CrackWidthsPierY.Add(CrackWidthsPierYR)
            Me.SigmaSSlabX.Add(SigmaSSlabXR)
            Me.SigmaSSlabY.Add(SigmaSSlabYR)
            Me.SigmaSPierX.Add(SigmaSPierXR)
            Me.SigmaSPierY.Add(SigmaSPierYR)

            ' i is advanced by hand at the end of each pass, after every use in this iteration, so
            ' it always equals the position of ft in Reactions.
            i = i + 1
        Next

        'Calculate the Weakest Link
        Me.UR = 0.0
        ' UR starts from zero and only rises, so it ends as the largest of all the values below.
        ' With every maximum at zero or less, UR stays 0.
        If Me.UR < Me.MaxURXSlabValue Then
            Me.UR = Me.MaxURXSlabValue
        End If
        If Me.UR < Me.MaxURYSlabValue Then
            Me.UR = Me.MaxURYSlabValue
        End If
        If Me.UR < Me.MaxURshearXSlabValue Then
            Me.UR = Me.MaxURshearXSlabValue
        End If
        If Me.UR < Me.MaxURshearYSlabValue Then
            Me.UR = Me.MaxURshearYSlabValue
        End If

        ' On the pier, both single-axis bending ratios and the combined ratio count here, together
        ' with both shear ratios.
        If Me.UR < Me.MaxURXPierValue Then
            Me.UR = Me.MaxURXPierValue
        End If
        If Me.UR < Me.MaxURYPierValue Then
            Me.UR = Me.MaxURYPierValue
        End If
        If Me.UR < Me.MaxURXYPierValue Then
            Me.UR = Me.MaxURXYPierValue
        End If
        If Me.UR < Me.MaxURshearXPierValue Then
            Me.UR = Me.MaxURshearXPierValue
        End If
        If Me.UR < Me.MaxURshearYPierValue Then
            Me.UR = Me.MaxURshearYPierValue
        End If

        If Me.UR < Me.MaxURCrackingSlabXValue Then
            Me.UR = Me.MaxURCrackingSlabXValue
        End If
        If Me.UR < Me.MaxURCrackingSlabYValue Then
            Me.UR = Me.MaxURCrackingSlabYValue
        End If
        If Me.UR < Me.MaxURCrackingPierXValue Then
            Me.UR = Me.MaxURCrackingPierXValue
        End If
        If Me.UR < Me.MaxURCrackingPierYValue Then
            Me.UR = Me.MaxURCrackingPierYValue
        End If

        ' Stability enters as three separate ratios: the X moment, the Y moment and uplift.
        If Me.UR < Me.URMomentXStabilityValue Then
            Me.UR = Me.URMomentXStabilityValue
        End If
        If Me.UR < Me.URMomentYStabilityValue Then
            Me.UR = Me.URMomentYStabilityValue
        End If
        If Me.UR < Me.URUpliftValue Then
            Me.UR = Me.URUpliftValue
        End If
        If Me.UR < Me.URPressureValue Then
            Me.UR = Me.URPressureValue
        End If
        If Me.UR < Me.URPunchingValue Then
            Me.UR = Me.URPunchingValue
        End If
        ' The three cover ratios count separately. URconcretecover, the largest of them, is used
        ' only for the summary row.
        If Me.UR < Me.URConcreteCoverX Then
            Me.UR = Me.URConcreteCoverX
        End If
        If Me.UR < Me.URConcreteCoverY Then
            Me.UR = Me.URConcreteCoverY
        End If
        If Me.UR < Me.URConcreteCoverZ Then
            Me.UR = Me.URConcreteCoverZ
        End If
        ' Restored only after all combinations are processed. From here on, the report sections
        ' decide case by case whether a member prints.
        Me.PrintReport = temppintreport
        If Me.PrintReport = True Then
            ' For example, ReportFolder "C:\Out\" and PictureID "F1" give ReportPath
            ' "C:\Out\F1.html". The PNG files below are written to the same folder, with PictureID
            ' as the prefix of their names.
            Me.ReportPath = Me.ReportFolder + Me.PictureID + ".html"
            ' CreateDirectory also creates any missing parent folders.
            If (System.IO.Directory.Exists(Me.ReportFolder)) = False Then
                System.IO.Directory.CreateDirectory(Me.ReportFolder)
            End If
            ' The sized arrays are replaced by the arrays the call returns. Only elements 2 and 4
            ' are read; both are in metres and are printed in mm.
            Dim Reba(4) As Double
            Dim Rebasd(4) As Double
            Dim Rebab(4) As Double
            Dim Rebabd(4) As Double

            ' The second argument, 1 or 2, selects the data for the left and right report columns,
            ' headed by slab LDB entries 14 and 15.
            Reba = Me.CrossSectionSlabX.CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(1, 1, False)
            Rebasd = Me.CrossSectionSlabX.CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(1, 2, False)

            ' The Y slab member supplies the Y rows, with the same two column selections as X.
            Rebab = Me.CrossSectionSlabY.CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(1, 1, False)
            Rebabd = Me.CrossSectionSlabY.CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(1, 2, False)
            ' Counters for the pier bar groups: nv for TopAndBack, navg for TopAndBackas and nza
            ' for Back. nzas counts SideFlex bars with MainRebarZ at or above zero, and nzais
            ' those below zero. All are Doubles.
            Dim nv As Double = 0.0
            Dim navg As Double = 0.0
            Dim nza As Double = 0.0
            Dim nzas As Double = 0.0
            Dim nzais As Double = 0.0

            ' Diameter sums in mm for the TopAndBack, Back and TopAndBackas groups, averaged
            ' further down. d2s and d2js hold single side-bar diameters.
            Dim d1 As Double = 0.0 'Interneral Rebar diameters
            Dim d1j As Double = 0.0 'Interneral Rebar diameters
            Dim d2 As Double = 0.0
            Dim d2s As Double = 0.0
            Dim d2js As Double = 0.0

            ' Pier main bars are counted by type. Diameters are summed in mm so each group's
            ' average can be printed. For example, TopAndBack bars of 0.016, 0.016 and 0.020 m
            ' give nv = 3 and d1 = 52 / 3 ≈ 17.3, printed as "3 x ⌀17".
            For j As Integer = 0 To Me.CrossSectionPier.Rebars.MainRebarDiameters.Count - 1
                If Me.CrossSectionPier.Rebars.MainRebarTypes(j) = clsUIConcreteMember.RebarType.TopAndBack Then
                    nv = nv + 1.0
                    d1 = d1 + (Me.CrossSectionPier.Rebars.MainRebarDiameters(j) * 1000)
                End If

                If Me.CrossSectionPier.Rebars.MainRebarTypes(j) = clsUIConcreteMember.RebarType.TopAndBackas Then
                    navg = navg + 1.0
                    d2 = d2 + (Me.CrossSectionPier.Rebars.MainRebarDiameters(j) * 1000)
                End If

                If Me.CrossSectionPier.Rebars.MainRebarTypes(j) = clsUIConcreteMember.RebarType.Back Then
                    nza = nza + 1.0
                    d1j = d1j + (Me.CrossSectionPier.Rebars.MainRebarDiameters(j) * 1000)
                End If
                ' Side bars are split by the sign of MainRebarZ. d2s and d2js keep the diameter of
                ' the last matching bar, not an average.
                If Me.CrossSectionPier.Rebars.MainRebarTypes(j) = clsUIConcreteMember.RebarType.SideFlex And Me.CrossSectionPier.Rebars.MainRebarZ(j) >= 0.0 Then
                    nzas = nzas + 1.0
                    d2s = (Me.CrossSectionPier.Rebars.MainRebarDiameters(j) * 1000)
                End If
                If Me.CrossSectionPier.Rebars.MainRebarTypes(j) = clsUIConcreteMember.RebarType.SideFlex And Me.CrossSectionPier.Rebars.MainRebarZ(j) < 0.0 Then
                    nzais = nzais + 1.0
                    d2js = (Me.CrossSectionPier.Rebars.MainRebarDiameters(j) * 1000)
                End If
            Next

            ' Stirrup diameter and spacing are converted from m to mm. ShearRebarQuantity is used
            ' as stored.
            Dim rs As Double = Me.CrossSectionPier.Rebars.ShearRebarDiameter * 1000
            Dim snr As Double = Me.CrossSectionPier.Rebars.ShearRebarQuantity
            Dim ss As Double = Me.CrossSectionPier.Rebars.ShearRebarSpacing * 1000

            ' Each group's average is taken only when the group has bars, which avoids dividing by
            ' zero. An empty group prints "-" or no count.
            If nv > 0 Then
                d1 = d1 / nv
            End If
            If navg > 0.0 Then
                d2 = d2 / navg
            End If
            ' The Back average is taken over the full count before nza is halved. Four Back bars
            ' of 0.012 m give d1j = 48 / 4 = 12 mm, then nza = 2, printed as "2 x ⌀12".
            If nza > 0 Then
                d1j = d1j / nza
            End If
            'below are the surface rebars which assumed as two rows each side
            nza = nza * 0.5

            ' Report text is collected from here on through WriteToReport. The summary file
            ' written further down is a copy of what has been added by that point.
            Me.ClearReport()

            ' Headings take their text from numbered LDB lines. The footing name passes through
            ' NameToHtml before it goes into the HTML.
            Me.WriteToReport("<h1>" & Me.LDB.GiveLine(1) & "</h1><br/>")
            Me.WriteToReport("<h2>" & Me.LDB.GiveLine(2) & ": " & clsTextConversion.NameToHtml(Me.Footing.Name) & "</h2><br/>")

            ' A two-column table: geometry on the left, materials and classes on the right, each
            ' row LineHeight high.
            Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.LDB.GiveLine(12) & "</h3></td><td><h3>" & Me.LDB.GiveLine(293) & "</h3></td></tr>")

            ' Dimensions are stored in m and printed in whole mm, so a length of 2.45 m shows as
            ' 2450 mm.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(4) & " =  " & Math.Round(Me.Footing.Lenght * 1000, 0) & " mm</td>" & _
             "<td>" & Me.LDB.GiveLine(7) & ":  " & Me.Footing.Material.Name & "</td>" & _
             "</tr>")
            ' ConcreteCover is printed as stored, with no rounding and no unit.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(5) & " =  " & Math.Round(Me.Footing.Width * 1000, 0) & " mm</td>" & _
            "<td>" & Me.LDB.GiveLine(8) & ":  " & Me.Footing.ConcreteCover & "</td>" & _
            "</tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(6) & " =  " & Math.Round(Me.Footing.Thickness * 1000, 0) & " mm</td>" & _
            "<td>" & Me.LDB.GiveLine(9) & ":  " & Me.Footing.RebarMaterial.Name & "</td>" & _
            "</tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(11) & " =  " & Math.Round(Me.Footing.PierWidth * 1000, 0) & " mm</td>" & _
            "<td>" & Me.LDB.GiveLine(53) & ":  " & Me.Footing.DuctilityClass & "</td>" & _
            "</tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(13) & " =  " & Math.Round(Me.Footing.PierLenght * 1000, 0) & " mm</td>" & _
            "<td></td>" & _
            "</tr>")
            ' Footing.Height, the height used for the pier self-weight further down, closes the
            ' geometry column.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(23) & " =  " & Math.Round(Me.Footing.Height * 1000, 0) & " mm</td>" & _
            "<td></td>" & _
            "</tr>")

            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")

            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.LDB.GiveLine(46) & "</h3></td><td><h3>" & Me.LDB.GiveLine(47) & "</h3></td></tr>")

            ' Soil rows: loading in kN/m² rounded to 2 decimals and density in kg/m³ to whole
            ' units. Cu, cohesion, friction angle and friction are rounded to 5 decimals.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(49) & " =  " & Math.Round(Me.Footing.GroundLoading, 2) & " kN/m<sup>2</sup></td>" & _
             "<td>" & Me.LDB.GiveLine(147) & " =  " & Math.Round(Me.Footing.Cu, 5) & " MPa " & "</td>" & _
             "</tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(50) & " =  " & Math.Round(Me.Footing.EarthDensity, 0) & " kg/m<sup>3</sup></td>" & _
            "<td>" & Me.LDB.GiveLine(139) & " =  " & Math.Round(Me.Footing.Cohesion, 5) & " MPa " & "</td>" & _
            "</tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(51) & " =  " & Math.Round(Me.Footing.FillHeight, 2) & " m</td>" & _
            "<td>" & Me.LDB.GiveLine(138) & " =  " & Math.Round(Me.Footing.FrictionAngle, 5) & "&deg; " & "</td>" & _
            "</tr>")
            Me.WriteToReport("<tr><td></td><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(146) & " =  " & Math.Round(Me.Footing.Friction, 5) & " <td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")

            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSectionSlabX.LDB.GiveLine(14) & "</h3></td><td><h3>" & Me.CrossSectionSlabX.LDB.GiveLine(15) & "</h3></td></tr>")
            ' "{0:0}" rounds to whole mm, so values of 0.016 and 0.15 print as "16 / 150mm".
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "X: &#8960; =  " & String.Format("{0:0}", Reba(2) * 1000) & " / " & String.Format("{0:0}", Reba(4) * 1000) & "mm" & "</td>" & _
            "<td>" & "X: &#8960; =  " & String.Format("{0:0}", Rebasd(2) * 1000) & " / " & String.Format("{0:0}", Rebasd(4) * 1000) & "mm" & "</td>" & _
            "</tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "Y: &#8960; =  " & String.Format("{0:0}", Rebab(2) * 1000) & " / " & String.Format("{0:0}", Rebab(4) * 1000) & "mm" & "</td>" & _
            "<td>" & "Y: &#8960; =  " & String.Format("{0:0}", Rebabd(2) * 1000) & " / " & String.Format("{0:0}", Rebabd(4) * 1000) & "mm" & "</td>" & _
            "</tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.LDB.GiveLine(25) & "</h3></td><td></td></tr>")
            Dim li1 As String
            Dim li1straight As String
            Dim li1back As String
            Dim li2 As String
            Dim li2back As String
            Dim li3 As String

            ' nza is already halved here, while d1j is the average over all Back bars.
            If nza > 0.0 Then
                li1 = Me.CrossSectionSlabX.LDB.GiveLine(16) & ": " & nza & " x  &#8960;" & String.Format("{0:0}", (d1j))
            Else
                li1 = Me.CrossSectionSlabX.LDB.GiveLine(16) & ": -"
            End If
            ' " +" is added only when the line it joins already shows a bar group. li1straight is
            ' appended to li2, which depends on nv, and li1back to li2back, which depends on navg.
            If nzas > 0.0 Then
                li1straight = " " & nzas & " x  &#8960;" & String.Format("{0:0}", (d2s))
                If nv > 0.0 Then
                    li1straight = " +" & li1straight
                End If
            Else
                li1straight = ""
            End If
            If nzais > 0.0 Then
                li1back = " " & nzais & " x  &#8960;" & String.Format("{0:0}", (d2js))
                If navg > 0.0 Then
                    li1back = " +" & li1back
                End If
            Else
                li1back = ""
            End If
            ' With no TopAndBack bars, the line keeps only its label and colon, and li1straight is
            ' then added without " +".
            If nv > 0.0 Then
                li2 = Me.CrossSectionSlabX.LDB.GiveLine(14) & ": " & nv & " x  &#8960;" & String.Format("{0:0}", (d1))
            Else
                li2 = Me.CrossSectionSlabX.LDB.GiveLine(14) & ":"
            End If
            If navg > 0.0 Then
                li2back = Me.CrossSectionSlabX.LDB.GiveLine(15) & ": " & navg & " x  &#8960;" & String.Format("{0:0}", (d2))
            Else
                li2back = Me.CrossSectionSlabX.LDB.GiveLine(15) & ":"
            End If

            ' The stirrup line shows quantity, diameter in mm and spacing in mm. With no stirrups
            ' it shows "-".
            If snr > 0.0 Then
                ' ss is printed with ToString and no rounding, unlike the diameter, which uses
                ' "{0:0}".
                li3 = Me.CrossSectionSlabX.LDB.GiveLine(17) & ": " & snr & " x  &#8960;" & String.Format("{0:0}", (rs)) & " / " & ss.ToString & " mm"
            Else
                li3 = Me.CrossSectionSlabX.LDB.GiveLine(17) & ": -"
            End If

            ' Four pier rows in fixed order: TopAndBack with the SideFlex bars at MainRebarZ >= 0,
            ' TopAndBackas with those below zero, then Back, then stirrups.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & li2 & li1straight & "</td><td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & li2back & li1back & "</td><td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & li1 & "</td><td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & li3 & "</td><td></td></tr>")
            Me.WriteToReport("</table>")

            Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")

            ' The drawing is made and then saved beside the HTML under a PictureID-prefixed name,
            ' before the img tag that links it is written.
            Me.DrawFootingDrawing()
            Me.SaveFootingDrawing(Me.ReportFolder & Me.PictureID & "FootingDrawing.png")
            ' The image source is a bare file name. The PNG is saved in ReportFolder next to the
            ' HTML, so the link only resolves while both files stay together.
            Me.WriteToReport("<tr><td align='left' colspan='2'><img src='" & Me.PictureID & "FootingDrawing.png' height='300' alt='CSPlot'></td></tr>")
            Me.WriteToReport("</table>")

            ' The summary of results: one row per check, with position, combination and
            ' percentage.
            Me.WriteToReport("<h2>" & Me.LDB.GiveLine(18) & "</h2><br/>")

            Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            'Slab X ULS Moment

            Dim pos As Double = ResultsSlabX(Me.MaxURXSlabCombination).MomentPoints(Me.MaxURXSlabPoint).Position
            ' The position read above is the governing point's position in m, printed in whole mm,
            ' and pos is reused for every row below. Each row's combination is kept in its own
            ' variable, because the weakest-link pass after the table reads those names again.
            Dim lcMomentXSlab As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURXSlabCombination)
            Dim lcname As String = clsTextConversion.NameToHtml(lcMomentXSlab.Name)

            ' Exactly one of each pair of rows is written. A ratio of 1.0 counts as satisfied in
            ' these rows.
            If Me.URconcretecover > 1.0 Then
                ' Status icons use the full Resources path from clsPaths, so they resolve wherever
                ' the HTML is opened, unlike the report's own PNG files.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.CrossSection.LDB.GiveLine(8) & "</td>" & _
                "<td align='right'>" & String.Format("{0:0}", Me.URconcretecover * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                "</tr>")
            End If
            If Me.URconcretecover <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.CrossSection.LDB.GiveLine(8) & "</td>" & _
                 "<td align='right'>" & String.Format("{0:0}", Me.URconcretecover * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                 "</tr>")
            End If
            If Me.MaxURXSlabValue > 1.0 Then
                ' Percentages are rounded to whole numbers, so 0.987 shows as 99 %. These bending
                ' and shear rows print the combination number as Nr + 1. The cracking, stability,
                ' pressure and punching rows below print Nr as stored.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(24) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcMomentXSlab.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURXSlabValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURXSlabValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(24) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcMomentXSlab.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURXSlabValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If

            'Slab Y ULS Moment
            pos = ResultsSlabY(Me.MaxURYSlabCombination).MomentPoints(Me.MaxURYSlabPoint).Position
            Dim lcMomentYSlab As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURYSlabCombination)
            lcname = clsTextConversion.NameToHtml(lcMomentYSlab.Name)
            If Me.MaxURYSlabValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(26) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcMomentYSlab.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURYSlabValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURYSlabValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(26) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcMomentYSlab.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURYSlabValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If

            'Slab X ULS Shear
            pos = ResultsSlabX(Me.MaxURshearXSlabCombination).MomentPoints(Me.MaxURshearXSlabPoint).Position
            Dim lcShearXSlab As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURshearXSlabCombination)
            lcname = clsTextConversion.NameToHtml(lcShearXSlab.Name)
            If Me.MaxURshearXSlabValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>X " & Me.LDB.GiveLine(19) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcShearXSlab.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURshearXSlabValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURshearXSlabValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>X " & Me.LDB.GiveLine(19) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcShearXSlab.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURshearXSlabValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If


            'Slab Y ULS Shear
            pos = ResultsSlabY(Me.MaxURshearYSlabCombination).MomentPoints(Me.MaxURshearYSlabPoint).Position
            Dim lcShearYSlab As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURshearYSlabCombination)
            lcname = clsTextConversion.NameToHtml(lcShearYSlab.Name)
            If Me.MaxURshearYSlabValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>Y " & Me.LDB.GiveLine(19) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcShearYSlab.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURshearYSlabValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURshearYSlabValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>Y " & Me.LDB.GiveLine(19) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcShearYSlab.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURshearYSlabValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            'Pier XY ULS Moment
            pos = ResultsPier(Me.MaxURXYPierCombination).MomentPoints(Me.MaxURXYPierPoint).Position
            ' Only the combined pier ratio MaxURXYPierValue gets a summary row. The single-axis
            ' pier ratios are shown per point in the pier diagram further down.
            Dim lcMomentPier As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURXYPierCombination)
            lcname = clsTextConversion.NameToHtml(lcMomentPier.Name)
            If Me.MaxURXYPierValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(87) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcMomentPier.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURXYPierValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURXYPierValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(87) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcMomentPier.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURXYPierValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If


            'Pier X ULS Shear
            pos = ResultsPier(Me.MaxURshearXPierCombination).MomentPoints(Me.MaxURshearXPierPoint).Position
            Dim lcShearXPier As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURshearXPierCombination)
            lcname = clsTextConversion.NameToHtml(lcShearXPier.Name)
            If Me.MaxURshearXPierValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>X " & Me.LDB.GiveLine(90) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcShearXPier.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURshearXPierValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURshearXPierValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>X " & Me.LDB.GiveLine(90) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcShearXPier.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURshearXPierValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If


            'Pier Y ULS Shear
            pos = ResultsPier(Me.MaxURshearYPierCombination).MomentPoints(Me.MaxURshearYPierPoint).Position
            Dim lcShearYPier As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURshearYPierCombination)
            lcname = clsTextConversion.NameToHtml(lcShearYPier.Name)
            If Me.MaxURshearYPierValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>Y " & Me.LDB.GiveLine(90) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcShearYPier.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURshearYPierValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURshearYPierValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>Y " & Me.LDB.GiveLine(90) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.LDB.GiveLine(20) & " " & lcShearYPier.Nr + 1 & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.MaxURshearYPierValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If

            'Slab X SLS Cracking
            pos = ResultsSlabX(Me.MaxURCrackingSlabXCombination).MomentPoints(Me.MaxURCrackingSlabXPoint).Position
            Dim lcCrackingXSlab As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURCrackingSlabXCombination)
            lcname = clsTextConversion.NameToHtml(lcCrackingXSlab.Name)
            ' Crack widths print in mm with one decimal, in the current culture's decimal mark, so
            ' 0.00023 m shows as 0.2.
            If Me.MaxURCrackingSlabXValue > 1.0 Then
                ' Cracking rows print the governing crack width against the limit from GiveWMax,
                ' both converted from m to mm. The same 0.012 argument is passed to every GiveWMax
                ' call in this report, including the limit lines of the diagrams, so they change
                ' together.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>y,X</sub> " & Me.CrossSectionSlabX.LDB.GiveLine(47) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.CrossSectionSlabX.LDB.GiveLine(20) & " " & Me.DesignCode.LoadCombinations(Me.MaxURCrackingSlabXCombination).Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0.0}", Me.MaxCrackWidthSlabXValue * 1000) & " / " & String.Format("{0:0.0}", Me.CrossSectionSlabX.GiveWMax(0.012) * 1000) & " mm <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURCrackingSlabXValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>y,X</sub> " & Me.CrossSectionSlabX.LDB.GiveLine(47) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.CrossSectionSlabX.LDB.GiveLine(20) & " " & Me.DesignCode.LoadCombinations(Me.MaxURCrackingSlabXCombination).Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0.0}", Me.MaxCrackWidthSlabXValue * 1000) & " / " & String.Format("{0:0.0}", Me.CrossSectionSlabX.GiveWMax(0.012) * 1000) & " mm <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If

            'Slab Y SLS Cracking
            pos = ResultsSlabY(Me.MaxURCrackingSlabYCombination).MomentPoints(Me.MaxURCrackingSlabYPoint).Position
            Dim lcCrackingYSlab As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURCrackingSlabYCombination)
            lcname = clsTextConversion.NameToHtml(lcCrackingYSlab.Name)
            If Me.MaxURCrackingSlabYValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>y,Y</sub> " & Me.CrossSectionSlabY.LDB.GiveLine(47) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.CrossSectionSlabY.LDB.GiveLine(20) & " " & Me.DesignCode.LoadCombinations(Me.MaxURCrackingSlabYCombination).Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0.0}", Me.MaxCrackWidthSlabYValue * 1000) & " / " & String.Format("{0:0.0}", Me.CrossSectionSlabY.GiveWMax(0.012) * 1000) & " mm <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURCrackingSlabYValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>y,Y</sub> " & Me.CrossSectionSlabY.LDB.GiveLine(47) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.CrossSectionSlabY.LDB.GiveLine(20) & " " & Me.DesignCode.LoadCombinations(Me.MaxURCrackingSlabYCombination).Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0.0}", Me.MaxCrackWidthSlabYValue * 1000) & " / " & String.Format("{0:0.0}", Me.CrossSectionSlabY.GiveWMax(0.012) * 1000) & " mm <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If

            'Pier X SLS Cracking
            pos = ResultsPier(Me.MaxURCrackingPierXCombination).MomentPoints(Me.MaxURCrackingPierXPoint).Position
            Dim lcCrackingXPier As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURCrackingPierXCombination)
            lcname = clsTextConversion.NameToHtml(lcCrackingXPier.Name)
            ' Pier X cracking is labelled My,Z and pier Y cracking Mz,Z, after the section axes
            ' that gave them.
            If Me.MaxURCrackingPierXValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>y,Z</sub> " & Me.CrossSectionPier.LDB.GiveLine(47) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.CrossSectionPier.LDB.GiveLine(20) & " " & Me.DesignCode.LoadCombinations(Me.MaxURCrackingPierXCombination).Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0.0}", Me.MaxCrackWidthPierXValue * 1000) & " / " & String.Format("{0:0.0}", Me.CrossSectionPier.GiveWMax(0.012) * 1000) & " mm <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURCrackingPierXValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>y,Z</sub> " & Me.CrossSectionPier.LDB.GiveLine(47) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.CrossSectionPier.LDB.GiveLine(20) & " " & Me.DesignCode.LoadCombinations(Me.MaxURCrackingPierXCombination).Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0.0}", Me.MaxCrackWidthPierXValue * 1000) & " / " & String.Format("{0:0.0}", Me.CrossSectionPier.GiveWMax(0.012) * 1000) & " mm <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If

            'Pier Y SLS Cracking
            pos = ResultsPier(Me.MaxURCrackingPierYCombination).MomentPoints(Me.MaxURCrackingPierYPoint).Position
            Dim lcCrackingYPier As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.MaxURCrackingPierYCombination)
            lcname = clsTextConversion.NameToHtml(lcCrackingYPier.Name)
            If Me.MaxURCrackingPierYValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>z,Z</sub> " & Me.CrossSectionPier.LDB.GiveLine(47) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.CrossSectionPier.LDB.GiveLine(20) & " " & Me.DesignCode.LoadCombinations(Me.MaxURCrackingPierYCombination).Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0.0}", Me.MaxCrackWidthPierYValue * 1000) & " / " & String.Format("{0:0.0}", Me.CrossSectionPier.GiveWMax(0.012) * 1000) & " mm <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.MaxURCrackingPierYValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>z,Z</sub> " & Me.CrossSectionPier.LDB.GiveLine(47) & " " & Math.Round(pos * 1000, 0) & " mm " & Me.CrossSectionPier.LDB.GiveLine(20) & " " & Me.DesignCode.LoadCombinations(Me.MaxURCrackingPierYCombination).Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0.0}", Me.MaxCrackWidthPierYValue * 1000) & " / " & String.Format("{0:0.0}", Me.CrossSectionPier.GiveWMax(0.012) * 1000) & " mm <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If

            ' The combination named in the stability row, and later in WeakestCombination, is
            ' URUpliftValueCombination, whichever of the three ratios is largest.
            Dim lcStability As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.URUpliftValueCombination)
            lcname = clsTextConversion.NameToHtml(lcStability.Name)
            ' Stability shows one row with the largest of the X moment, Y moment and uplift
            ' ratios.
            Dim URStability As Double = Me.URMomentXStabilityValue
            If Me.URMomentYStabilityValue > URStability Then
                URStability = Me.URMomentYStabilityValue
            End If
            If Me.URUpliftValue > URStability Then
                URStability = Me.URUpliftValue
            End If

            If URStability > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(84) & " " & Me.LDB.GiveLine(20) & " " & lcStability.Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", URStability * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If URStability <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(84) & " " & Me.LDB.GiveLine(20) & " " & lcStability.Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", URStability * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If

            ' Pressure and punching rows each name the combination stored with their ratio.
            Dim lcPressure As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.URPressureCombination)
            lcname = clsTextConversion.NameToHtml(lcPressure.Name)
            If Me.URPressureValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(141) & " " & Me.LDB.GiveLine(20) & " " & lcPressure.Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.URPressureValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.URPressureValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(141) & " " & Me.LDB.GiveLine(20) & " " & lcPressure.Nr & ": " & lcname & "</td>" & _
                                            "<td align='right'>" & String.Format("{0:0}", Me.URPressureValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                            "</tr>")
            End If
            Dim lcPunching As clsLoadCombination = Me.DesignCode.LoadCombinations(Me.URPunchingCombination)
            lcname = clsTextConversion.NameToHtml(lcPunching.Name)
            If Me.URPunchingValue > 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(143) & " " & Me.LDB.GiveLine(20) & " " & lcPunching.Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.URPunchingValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If
            If Me.URPunchingValue <= 1.0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(143) & " " & Me.LDB.GiveLine(20) & " " & lcPunching.Nr & ": " & lcname & "</td>" & _
                                 "<td align='right'>" & String.Format("{0:0}", Me.URPunchingValue * 100) & " % <img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td>" & _
                                 "</tr>")
            End If

            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
            Me.WriteToReport("</table>")
            'Decide the relevant ULS Reinforcement and SLS Verification results for the concrete cover
            Me.UR = 0.0
            ' A later check takes over only when it is strictly larger, so ties go to the check
            ' earlier in this order. Slab bending X and pier shear X both at 0.8 leave slab
            ' bending X as WeakestComponent.
            If Me.UR < Me.MaxURXSlabValue Then
                Me.UR = Me.MaxURXSlabValue
                Me.WeakestComponent = Me.LDB.GiveLine(33)
                Me.DesignFor = "M<sub>Ed</sub>"
                Me.WeakestDirection = "X"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcMomentXSlab.Name)
            End If

            If Me.UR < Me.MaxURYSlabValue Then
                Me.UR = Me.MaxURYSlabValue
                Me.WeakestComponent = Me.LDB.GiveLine(34)
                Me.DesignFor = "M<sub>Ed</sub>"
                Me.WeakestDirection = "Y"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcMomentYSlab.Name)
            End If
            If Me.UR < Me.MaxURshearXSlabValue Then
                Me.UR = Me.MaxURshearXSlabValue
                Me.WeakestComponent = Me.LDB.GiveLine(35)
                Me.DesignFor = "V<sub>Ed</sub>"
                Me.WeakestDirection = "X"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcShearXSlab.Name)
            End If
            If Me.UR < Me.MaxURshearYSlabValue Then
                Me.UR = Me.MaxURshearYSlabValue
                Me.WeakestComponent = Me.LDB.GiveLine(36)
                Me.DesignFor = "V<sub>Ed</sub>"
                Me.WeakestDirection = "Y"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcShearYSlab.Name)
            End If
            'pier
            If Me.UR < Me.MaxURXYPierValue Then
                Me.UR = Me.MaxURXYPierValue
                Me.WeakestComponent = Me.LDB.GiveLine(91)
                Me.DesignFor = "M<sub>Ed</sub>"
                ' Pier bending is given the direction "X&Y" because its ratio is the combined one.
                Me.WeakestDirection = "X&Y"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcMomentPier.Name)
            End If
            If Me.UR < Me.MaxURshearXPierValue Then
                Me.UR = Me.MaxURshearXPierValue
                Me.WeakestComponent = Me.LDB.GiveLine(92)
                Me.DesignFor = "V<sub>Ed</sub>"
                Me.WeakestDirection = "X"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcShearXPier.Name)
            End If
            If Me.UR < Me.MaxURshearYPierValue Then
                Me.UR = Me.MaxURshearYPierValue
                Me.WeakestComponent = Me.LDB.GiveLine(92)
                Me.DesignFor = "V<sub>Ed</sub>"
                Me.WeakestDirection = "Y"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcShearYPier.Name)
            End If
            ' Stability direction is Z when uplift is strictly above both moment ratios. Otherwise
            ' the larger moment ratio gives X or Y, with X on a tie. Uplift 0.9, X 0.9 and Y 0.5
            ' give X.
            If Me.UR < URStability Then
                Me.UR = URStability
                Me.WeakestComponent = Me.LDB.GiveLine(84)
                Me.DesignFor = "EQU"
                If Me.URUpliftValue > Me.URMomentXStabilityValue And Me.URUpliftValue > Me.URMomentYStabilityValue Then
                    Me.WeakestDirection = "Z"
                Else
                    If Me.URMomentXStabilityValue >= Me.URMomentYStabilityValue Then
                        Me.WeakestDirection = "X"
                    End If
                    If Me.URMomentXStabilityValue < Me.URMomentYStabilityValue Then
                        Me.WeakestDirection = "Y"
                    End If
                End If
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcStability.Name)
            End If
            If Me.UR < Me.URPressureValue Then
                Me.UR = Me.URPressureValue
                Me.WeakestComponent = Me.LDB.GiveLine(142)
                Me.DesignFor = "F<sub>z</sub>"
                Me.WeakestDirection = "Z"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcPressure.Name)
            End If
            If Me.UR < Me.URPunchingValue Then
                Me.UR = Me.URPunchingValue
                Me.WeakestComponent = Me.LDB.GiveLine(143)
                Me.DesignFor = "F<sub>z</sub>"
                Me.WeakestDirection = "Z"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcPunching.Name)
            End If
            ' Cracking is tried after pressure and punching, so an equal cracking ratio does not
            ' take over from them.
            If Me.UR < Me.MaxURCrackingSlabXValue Then
                Me.UR = Me.MaxURCrackingSlabXValue
                Me.WeakestComponent = Me.CrossSectionSlabX.LDB.GiveLine(199)
                Me.DesignFor = "w<sub>k</sub>"
                Me.WeakestDirection = "X"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcCrackingXSlab.Name)
            End If
            If Me.UR < Me.MaxURCrackingSlabYValue Then
                Me.UR = Me.MaxURCrackingSlabYValue
                Me.WeakestComponent = Me.CrossSectionSlabY.LDB.GiveLine(199)
                Me.DesignFor = "w<sub>k</sub>"
                Me.WeakestDirection = "Y"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcCrackingYSlab.Name)
            End If
            If Me.UR < Me.MaxURCrackingPierXValue Then
                Me.UR = Me.MaxURCrackingPierXValue
                Me.WeakestComponent = Me.CrossSectionPier.LDB.GiveLine(199)
                Me.DesignFor = "w<sub>k</sub>"
                Me.WeakestDirection = "X"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcCrackingXPier.Name)
            End If
            If Me.UR < Me.MaxURCrackingPierYValue Then
                Me.UR = Me.MaxURCrackingPierYValue
                Me.WeakestComponent = Me.CrossSectionPier.LDB.GiveLine(199)
                Me.DesignFor = "w<sub>k</sub>"
                Me.WeakestDirection = "Y"
                Me.WeakestCombination = clsTextConversion.NameToHtml(lcCrackingYPier.Name)
            End If

            ' Cover ratios have no load combination, so "-" is shown as the combination.
            If Me.UR < Me.URConcreteCoverX Then
                Me.UR = Me.URConcreteCoverX
                Me.WeakestComponent = Me.CrossSectionPier.LDB.GiveLine(8)
                Me.DesignFor = "c<sub>nom</sub>"
                Me.WeakestDirection = "X"
                Me.WeakestCombination = "-"
            End If
            If Me.UR < Me.URConcreteCoverY Then
                Me.UR = Me.URConcreteCoverY
                Me.WeakestComponent = Me.CrossSectionPier.LDB.GiveLine(8)
                Me.DesignFor = "c<sub>nom</sub>"
                Me.WeakestDirection = "Y"
                Me.WeakestCombination = "-"
            End If
            If Me.UR < Me.URConcreteCoverZ Then
                Me.UR = Me.URConcreteCoverZ
                Me.WeakestComponent = Me.CrossSectionPier.LDB.GiveLine(8)
                Me.DesignFor = "c<sub>nom</sub>"
                Me.WeakestDirection = "Z"
                Me.WeakestCombination = "-"
            End If
            If Me.UR > 1.0 Then
                Me.PrintVerificationBar(False, Me.LDB.GiveLine(37) & " " & String.Format("{0:0.0}", 100 * Me.UR) & " % " & Me.LDB.GiveLine(38) & " " & Me.CrossSection.DesignCode.NationalAnnex.ToString & ". " & Me.LDB.GiveLine(39) & " " & Me.WeakestComponent & ".")
            End If
            If Me.UR < 1.0 Then
                Me.PrintVerificationBar(True, Me.LDB.GiveLine(40) & " " & String.Format("{0:0.0}", 100 * Me.UR) & " % " & Me.LDB.GiveLine(38) & " " & Me.CrossSection.DesignCode.NationalAnnex.ToString & ". " & Me.LDB.GiveLine(39) & " " & Me.WeakestComponent & ".")
            End If

            ' A copy of the report as it stands, holding only the summary, is written to a
            ' GUID-named file. Every run therefore gets a new SimpleReportPath and never
            ' overwrites an earlier summary. Everything written after this point goes only into
            ' the full report at ReportPath.
            Dim reportstring As String = Me.Report
            ' The GUID name has no link to PictureID, so the caller can find this file only
            ' through SimpleReportPath.
            Me.SimpleReportPath = Me.ReportFolder & Guid.NewGuid.ToString & ".html"
            ' False means no append: the file is created or overwritten with the report text.
            My.Computer.FileSystem.WriteAllText(Me.SimpleReportPath, reportstring, False)

            ' Printing is switched on in the three members only now, after the summary was saved,
            ' so any text they produce can only reach the full report.
            Me.CrossSectionSlabX.PrintReport = True
            Me.CrossSectionSlabY.PrintReport = True
            Me.CrossSectionPier.PrintReport = True
            ' The members get the same folder as the report's HTML and PNG files.
            Me.CrossSectionSlabX.ReportFolder = Me.ReportFolder
            Me.CrossSectionSlabY.ReportFolder = Me.ReportFolder
            Me.CrossSectionPier.ReportFolder = Me.ReportFolder

            ' Everything from here on is only in the full report. The summary file has already
            ' been written.
            Me.WriteToReport("</br></br>")

            ' With an uplift failure, only a notice follows. The load tables, diagrams and
            ' detailed checks are left out, since no member results were computed.
            If Me.UpLiftFailure Then
                Me.WriteToReport("<h2>" & Me.LDB.GiveLine(85) & "</h2><br/>")
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Me.LDB.GiveLine(86) & "</td>" & _
                                "<td align='right'></td>" & _
                               "</tr>")
                Me.WriteToReport("</table></br></br>")
            Else
                Me.WriteToReport("<h2>" & Me.LDB.GiveLine(99) & "</h2><br/>")
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img height='330' src='" & clsPaths.GetResourcesPath & "Report\AxisCF.png' alt='Image'></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><b>" & Me.LDB.GiveLine(101) & "</b></td>" & _
                               "<td align='right'></td>" & _
                               "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td>" & _
                               "<td align='right'></td>" & _
                               "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>X = " & Me.LDB.GiveLine(102) & "</td>" & _
                                                              "<td align='right'></td>" & _
                                                              "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>Y = " & Me.LDB.GiveLine(103) & "</td>" & _
                                             "<td align='right'></td>" & _
                                             "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>Z = " & Me.LDB.GiveLine(104) & "</td>" & _
                                             "<td align='right'></td>" & _
                                             "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>X' = " & Me.LDB.GiveLine(105) & "</td>" & _
                                             "<td align='right'></td>" & _
                                             "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>Y' = " & Me.LDB.GiveLine(106) & "</td>" & _
                                             "<td align='right'></td>" & _
                                             "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>Z' = " & Me.LDB.GiveLine(107) & "</td>" & _
                                             "<td align='right'></td>" & _
                                             "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>x = " & Me.LDB.GiveLine(110) & "</td>" & _
                                             "<td align='right'></td>" & _
                                             "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>y = " & Me.LDB.GiveLine(109) & "</td>" & _
                                             "<td align='right'></td>" & _
                                             "</tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>z = " & Me.LDB.GiveLine(108) & "</td>" & _
                                             "<td align='right'></td>" & _
                                             "</tr>")

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>My.X' = " & Me.LDB.GiveLine(98) & "</td>" & _
                                             "<td align='right'></td>" & _
                                             "</tr>")
                Me.WriteToReport("</table></br></br>")
                'creep before design
                Me.WriteToReport("<h2>" & Me.CrossSectionSlabX.LDB.GiveLine(386) & "</h2><br/>")
                ' The member's report is cleared before and after the creep calculation, so only
                ' the creep text is copied into this report.
                Me.CrossSectionSlabX.Report = ""
                ' This runs with printing on, so the creep text lands in CrossSectionSlabX.Report
                ' and is copied straight into this report.
                Me.CrossSectionSlabX.CalculateCreepCoefficientAndStrenght(False)
                Me.WriteToReport(Me.CrossSectionSlabX.Report)
                Me.CrossSectionSlabX.Report = ""
                ' Weights are in N: density in kg/m³ × 9.81 × volume. Fill and ground loading
                ' exclude the pier footprint. For example, a 2 × 2 m footing with a 0.4 × 0.4 m
                ' pier, fill of 1800 kg/m³ and 1.0 m height gives 1800 × 9.81 × 1.0 × 3.84 ≈ 67
                ' 806 N, printed as 68 kN.
                Dim geq As Double = Me.Footing.EarthDensity * 9.81 * Me.Footing.FillHeight * (Me.Footing.Width * Me.Footing.Lenght - Me.Footing.PierLenght * Me.Footing.PierWidth)
                ' The footing slab weight uses the full plan area, the pier footprint included.
                ' 2500 kg/m³ × 9.81 × 2 × 2 × 0.5 m gives 49 050 N, printed as 49 kN.
                Dim gFoot As Double = Me.Footing.Material.Rho * 9.81 * Me.Footing.Width * Me.Footing.Lenght * Me.Footing.Thickness
                ' The pier weight uses its footprint and Footing.Height. 2500 × 9.81 × 0.4 × 0.4 ×
                ' 1.0 gives 3 924 N, printed as 4 kN.
                Dim gP As Double = Me.Footing.Material.Rho * 9.81 * Me.Footing.PierWidth * Me.Footing.PierLenght * Me.Footing.Height
                ' GroundLoading is in kN/m², so × 1000 gives N. For example, 10 kN/m² over 3.84 m²
                ' gives 38 400 N.
                Dim gL As Double = Me.Footing.GroundLoading * 1000 * (Me.Footing.Lenght * Me.Footing.Width - Me.Footing.PierLenght * Me.Footing.PierWidth)
                ' With the examples above, 67 806 + 49 050 + 3 924 + 38 400 = 159 180 N, printed
                ' as 159 kN.
                Dim gtot As Double = geq + gFoot + gP + gL

                Me.WriteToReport("<h2>" & Me.LDB.GiveLine(42) & "</h2><br/>")
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "' class='tableheader'><b>" & Me.LDB.GiveLine(52) & "</b></td><td></td></tr>")
                ' GammaG is printed as stored, without formatting.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&gamma;<sub>G</sub> =" & Me.GammaG & " </td>" & _
                "<td>" & Me.LDB.GiveLine(59) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&rho;<sub>e</sub> =" & String.Format("{0:0}", Me.Footing.EarthDensity) & " kg/m<sup>3</sup></td>" & _
                                "<td>" & Me.LDB.GiveLine(50) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&rho;<sub>c</sub> =" & String.Format("{0:0}", Me.Footing.Material.Rho) & " kg/m<sup>3</sup></td>" & _
                                "<td>" & Me.LDB.GiveLine(54) & "</td></tr>")
                ' Each weight is divided by 1000 and printed in whole kN.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>G<sub>e</sub> = " & String.Format("{0:0}", geq / 1000) & " kN</td>" & _
                                 "<td>" & Me.LDB.GiveLine(55) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>G<sub>s</sub> = " & String.Format("{0:0}", gFoot / 1000) & " kN</td>" & _
                                "<td>" & Me.LDB.GiveLine(56) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>G<sub>p</sub> = " & String.Format("{0:0}", gP / 1000) & " kN</td>" & _
                               "<td>" & Me.LDB.GiveLine(57) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>G<sub>l</sub> = " & String.Format("{0:0}", gL / 1000) & " kN</td>" & _
                                "<td>" & Me.LDB.GiveLine(58) & "</td></tr>")

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>G<sub>tot</sub> = G<sub>e</sub> + G<sub>s</sub> + G<sub>p</sub> + G<sub>l</sub> = " & String.Format("{0:0}", gtot / 1000) & " kN</td>" & _
                                "<td></td></tr>")
                Me.WriteToReport("</table>")

                Me.WriteToReport("</table><table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

                ' i is reused as a plain index here; the combination loop is finished. Only the
                ' same six types as the main loop are listed.
                For i = 0 To Me.Footing.Support.Reactions.Count - 1
                    If Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.ULS Or Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.ULSshort Or Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.QPshortTerm Or Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.Ch_CRshortTerm Or Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.Fr_CRshortTerm Or Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.Fr_CRstressStress Then

                        ' The reaction's forces and moments are packed into two vectors for
                        ' CalculateLocalForces.
                        Dim Fs As New ZenneVan.clsVector3D
                        Fs.i = Me.Footing.Support.Reactions(i)(0)
                        Fs.j = Me.Footing.Support.Reactions(i)(1)
                        Fs.k = Me.Footing.Support.Reactions(i)(2)

                        Dim Ms As New ZenneVan.clsVector3D
                        Ms.i = Me.Footing.Support.Reactions(i)(3)
                        Ms.j = Me.Footing.Support.Reactions(i)(4)
                        Ms.k = Me.Footing.Support.Reactions(i)(5)

                        ' CalculateLocalForces returns forces in element 0 and moments in element
                        ' 1. These local values are only printed. The internal-force call below
                        ' still takes the reaction components unchanged, as in the main loop.
                        Dim res As List(Of ZenneVan.clsVector3D) = Me.CalculateLocalForces(Fs, Ms)
                        ' Element 0 gives the local forces and element 1 the local moments. Only
                        ' the printed values below come from them.
                        Dim Fx As Double = res(0).i
                        Dim Fy As Double = res(0).j
                        Dim Fz As Double = res(0).k
                        Dim Mx As Double = res(1).i
                        Dim My As Double = res(1).j
                        Dim Mz As Double = res(1).k

                        lcname = clsTextConversion.NameToHtml(Me.DesignCode.LoadCombinations(i).Name)
                        ' Nr is printed as stored in the heading of each load case.
                        Dim lcj As Integer = Me.DesignCode.LoadCombinations(i).Nr

                        ' Internal forces are computed again for this combination just before its
                        ' loading drawings are saved.
                        Me.CalculateSlabInternalForces(Fs.i, Fs.j, Fs.k, Ms.i, Ms.j, Ms.k, i)
                        ' The combination index is part of the file name, so each combination gets
                        ' its own pair of images.
                        Me.SaveLoadingDrawingsX(Me.ReportFolder & Me.PictureID & "LoadingX" & i & ".png")
                        ' With PictureID "F1" and combination 3, the files are "F1LoadingX3.png"
                        ' and "F1LoadingY3.png". The img tags below build the same names.
                        Me.SaveLoadingDrawingsY(Me.ReportFolder & Me.PictureID & "LoadingY" & i & ".png")

                        ' One heading row per listed combination: its number and its HTML-safe
                        ' name.
                        Me.WriteToReport("<tr><td align='left'></br></br><b>" & lcj & ": " & lcname & "</b></br></br></td></tr>")

                        ' The left cell pairs the X drawing with Fx, My and Fz, and the right cell
                        ' pairs the Y drawing with Fy, Mx and Fz. Values in N and N·m are divided
                        ' by 1000 and printed in whole kN and kNm.
                        Me.WriteToReport("<tr><td align='middle'>F<sub>x</sub> = " & String.Format("{0:0}", Fx / 1000) & "kN </br>" & _
                                      "M<sub>y</sub> = " & String.Format("{0:0}", My / 1000) & "kNm</br>" & _
                                      "F<sub>z</sub> = " & String.Format("{0:0}", Fz / 1000) & "kN</br>" & _
                                      "  <img src='" & Me.PictureID & "LoadingX" & i & ".png' height='300' alt='Pres'></td>")
                        Me.WriteToReport("<td align='middle'>F<sub>y</sub> = " & String.Format("{0:0}", Fy / 1000) & "kN</br>" & _
                                        "M<sub>x</sub> = " & String.Format("{0:0}", Mx / 1000) & "kNm</br>" & _
                                        "F<sub>z</sub> = " & String.Format("{0:0}", Fz / 1000) & "kN</br>" & _
                                        "  <img src='" & Me.PictureID & "LoadingY" & i & ".png' height='300' alt='Pres'></td></tr>")

                    End If
                Next
                Me.WriteToReport("</table></br></br>")

                ' Unsized arrays, grown by one element per ULS combination with ReDim Preserve.
                Dim MomentsSlabX() As List(Of Double)
                Dim ShearForcesSlabX() As List(Of Double)
                Dim DistancesSlab() As List(Of Double)
                Dim MomentsSlabY() As List(Of Double)
                Dim ShearForcesSlabY() As List(Of Double)
                Dim DistancesSlabY() As List(Of Double)
                Dim MomentsPier() As List(Of Double)
                Dim MomentsPierZ() As List(Of Double)
                Dim ShearForcesPierZ() As List(Of Double)
                Dim ShearForcesPierY() As List(Of Double)
                Dim DistancesPier() As List(Of Double)

                ' ish counts ULS and ULSshort combinations only. The arrays grow by one per match,
                ' so series n in the diagrams is the n-th ULS combination, not combination n. With
                ' no ULS combination, the arrays are still Nothing when handed to the diagram.
                Dim ish As Integer = 0
                For i = 0 To Me.Footing.Support.Reactions.Count - 1
                    If Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.ULS Or Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.ULSshort Then
                        ish = ish + 1
                        ReDim Preserve MomentsSlabX(ish - 1)
                        ReDim Preserve ShearForcesSlabX(ish - 1)
                        ReDim Preserve DistancesSlab(ish - 1)
                        Dim momentspointXr As New List(Of Double)
                        Dim distancespointXr As New List(Of Double)
                        Dim shearforcepointXr As New List(Of Double)
                        ' The point count comes from each combination's own results, so the series
                        ' in one diagram may differ in length.
                        For j As Integer = 0 To Me.ResultsSlabX(i).MomentPoints.Count - 1
                            Dim Md As clsResultVector = Me.ResultsSlabX(i).MomentPoints(j)
                            Dim Vd As clsResultVector = Me.ResultsSlabX(i).ForcePoints(j)
                            ' Vector.j is the moment taken for the slab diagram and Vector.k the
                            ' shear force. Moment and force points share the index j, so both
                            ' lists must hold the same points.
                            momentspointXr.Add(Md.Vector.j)
                            distancespointXr.Add(Md.Position)
                            shearforcepointXr.Add(Vd.Vector.k)
                        Next
                        MomentsSlabX(ish - 1) = momentspointXr
                        DistancesSlab(ish - 1) = distancespointXr
                        ShearForcesSlabX(ish - 1) = shearforcepointXr
                    End If
                Next
                ' One series per ULS combination. No legend names are set, and ShowLegends is
                ' False.
                Dim rd As New LanlaRa.ReportDiagram
                rd.XValues = DistancesSlab
                rd.YValues = MomentsSlabX
                rd.VerticalTitle = "My.X' (kNm)"
                rd.HorizontalTitle = "x (m)"
                rd.Width = 1300
                rd.Height = 600
                rd.Scale = 25
                ' Forces and moments are stored in N and N·m; the factor 0.001 plots them in kN
                ' and kNm.
                rd.YValuesFactor = 0.001
                ' These file names use CrossSection.PictureID as it stands now, and the img tags
                ' further down use the same value. PictureID gets its X, Y and XY suffixes only
                ' after all ULS and utilisation diagrams are drawn and linked, so each pair
                ' matches.
                rd.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "MomSlabXULS.png"
                rd.ShowLegends = False
                rd.Draw()

                Dim rd1 As New LanlaRa.ReportDiagram
                rd1.XValues = DistancesSlab
                rd1.YValues = ShearForcesSlabX
                rd1.VerticalTitle = "Vz.X' (kNm)"
                rd1.HorizontalTitle = "x (m)"
                rd1.Width = 1300
                rd1.Height = 600
                rd1.Scale = 25
                rd1.YValuesFactor = 0.001
                rd1.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "ShearSlabXULS.png"
                rd1.ShowLegends = False
                rd1.Draw()

                Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(43) & "</h2><br/>")

                Me.WriteToReport(Me.CrossSection.Report & "<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSection.LDB.GiveLine(69) & " X'</h3></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "MomSlabXULS.png' height='270' alt='DESM'></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSection.LDB.GiveLine(17) & " X'</h3></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "ShearSlabXULS.png' height='270' alt='DESM'></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'></td></tr>")
                Me.WriteToReport("</table></br></br>")


                ' ish restarts for the Y arrays, so series n in the Y diagrams is the same n-th
                ' ULS combination as in X.
                ish = 0
                For i = 0 To Me.Footing.Support.Reactions.Count - 1
                    If Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.ULS Or Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.ULSshort Then
                        ish = ish + 1
                        ReDim Preserve MomentsSlabY(ish - 1)
                        ReDim Preserve ShearForcesSlabY(ish - 1)
                        ReDim Preserve DistancesSlabY(ish - 1)
                        Dim momentspointYr As New List(Of Double)
                        Dim distancespointYr As New List(Of Double)
                        Dim shearforcepointYr As New List(Of Double)
                        For j As Integer = 0 To Me.ResultsSlabY(i).MomentPoints.Count - 1
                            Dim Md As clsResultVector = Me.ResultsSlabY(i).MomentPoints(j)
                            Dim Vd As clsResultVector = Me.ResultsSlabY(i).ForcePoints(j)
                            momentspointYr.Add(Md.Vector.j)
                            distancespointYr.Add(Md.Position)
                            shearforcepointYr.Add(Vd.Vector.k)
                        Next
                        MomentsSlabY(ish - 1) = momentspointYr
                        DistancesSlabY(ish - 1) = distancespointYr
                        ShearForcesSlabY(ish - 1) = shearforcepointYr
                    End If
                Next
                Dim rd2 As New LanlaRa.ReportDiagram
                rd2.XValues = DistancesSlabY
                rd2.YValues = MomentsSlabY
                rd2.VerticalTitle = "My.Y' (kNm)"
                rd2.HorizontalTitle = "x (m)"
                rd2.Width = 1300
                rd2.Height = 600
                rd2.Scale = 25
                rd2.YValuesFactor = 0.001
                rd2.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "MomSlabYULS.png"
                rd2.ShowLegends = False
                rd2.Draw()

                Dim rd3 As New LanlaRa.ReportDiagram
                rd3.XValues = DistancesSlabY
                rd3.YValues = ShearForcesSlabY
                rd3.VerticalTitle = "Vz.X' (kNm)"
                rd3.HorizontalTitle = "x (m)"
                rd3.Width = 1300
                rd3.Height = 600
                rd3.Scale = 25
                rd3.YValuesFactor = 0.001
                rd3.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "ShearSlabYULS.png"
                rd3.ShowLegends = False
                rd3.Draw()

                Me.WriteToReport(Me.CrossSection.Report & "<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSection.LDB.GiveLine(69) & " Y'</h3></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "MomSlabYULS.png' height='270' alt='DESM'></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSection.LDB.GiveLine(17) & " Y'</h3></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "ShearSlabYULS.png' height='270' alt='DESM'></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'></td></tr>")
                Me.WriteToReport("</table></br></br>")

                ish = 0
                For i = 0 To Me.Footing.Support.Reactions.Count - 1
                    If Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.ULS Or Me.DesignCode.LoadCombinations(i).CombinationType = clsLoadCombination.CombinationTypes.ULSshort Then
                        ish = ish + 1
                        ReDim Preserve MomentsPier(ish - 1)
                        ReDim Preserve MomentsPierZ(ish - 1)
                        ReDim Preserve ShearForcesPierZ(ish - 1)
                        ReDim Preserve ShearForcesPierY(ish - 1)
                        ReDim Preserve DistancesPier(ish - 1)
                        Dim momentspointr As New List(Of Double)
                        Dim momentspointZr As New List(Of Double)
                        Dim distancespointr As New List(Of Double)
                        Dim shearforcepointZr As New List(Of Double)
                        Dim shearforcepointYr As New List(Of Double)
                        For j As Integer = 0 To Me.ResultsPier(i).MomentPoints.Count - 1
                            Dim Md As clsResultVector = Me.ResultsPier(i).MomentPoints(j)
                            Dim Vd As clsResultVector = Me.ResultsPier(i).ForcePoints(j)
                            ' Pier moments keep both Vector.j and Vector.k, one list each, for the
                            ' two pier moment diagrams.
                            momentspointr.Add(Md.Vector.j)
                            momentspointZr.Add(Md.Vector.k)
                            distancespointr.Add(Md.Position)
                            shearforcepointZr.Add(Vd.Vector.k)
                            shearforcepointYr.Add(Vd.Vector.j)
                        Next
                        MomentsPier(ish - 1) = momentspointr
                        MomentsPierZ(ish - 1) = momentspointZr
                        DistancesPier(ish - 1) = distancespointr
                        ShearForcesPierZ(ish - 1) = shearforcepointZr
                        ShearForcesPierY(ish - 1) = shearforcepointYr
                    End If
                Next
                ' There are two pier moment diagrams: Vector.j values as My.Z' here and Vector.k
                ' values as Mz.Z' next.
                Dim rd4 As New LanlaRa.ReportDiagram
                rd4.XValues = DistancesPier
                rd4.YValues = MomentsPier
                rd4.VerticalTitle = "My.Z' (kNm)"
                rd4.HorizontalTitle = "x (m)"
                rd4.Width = 1300
                rd4.Height = 600
                rd4.Scale = 25
                rd4.YValuesFactor = 0.001
                rd4.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "MomPierYULS.png"
                rd4.ShowLegends = False
                rd4.Draw()

                Dim rd5 As New LanlaRa.ReportDiagram
                rd5.XValues = DistancesPier
                rd5.YValues = MomentsPierZ
                rd5.VerticalTitle = "Mz.Z' (kNm)"
                rd5.HorizontalTitle = "x (m)"
                rd5.Width = 1300
                rd5.Height = 600
                rd5.Scale = 25
                rd5.YValuesFactor = 0.001
                rd5.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "MomPierZULS.png"
                rd5.ShowLegends = False
                rd5.Draw()

                Me.WriteToReport(Me.CrossSection.Report & "<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSection.LDB.GiveLine(69) & " Z'</h3></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "MomPierYULS.png' height='270' alt='DESM'></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "MomPierZULS.png' height='270' alt='DESM'></td></tr>")
                Me.WriteToReport(Me.CrossSection.Report & "<tr><td height='" & Me.LineHeight & "'></td></tr>")
                Me.WriteToReport("</table></br></br>")

                ' Jagged array with one series holding the per-point maximum over all ULS
                ' combinations.
                Dim URAllSlabX(0)() As Double
                ' URXSlab holds the worst ULS bending ratio at each slab X point over all
                ' combinations, and is the only series.
                URAllSlabX(0) = Me.URXSlab

                Dim rd6 As New LanlaRa.ReportDiagram
                rd6.XValues = DistancesSlab
                rd6.YValuesArray = URAllSlabX
                rd6.VerticalTitle = "Ed / Rd"
                rd6.HorizontalTitle = "x (m)"
                rd6.Width = 1300
                rd6.Height = 600
                rd6.Scale = 25
                rd6.Legends = New String(0) {}
                rd6.Legends(0) = "My,X'"
                rd6.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "URSlabX.png"
                ' Automatic minimum is turned off and the axis starts at zero, since ratios are
                ' not negative.
                rd6.AutoYmin = False
                rd6.MinYValue = 0.0
                rd6.Draw()

                Dim URAllSlabY(0)() As Double
                URAllSlabY(0) = Me.URYSlab

                Dim rd6Y As New LanlaRa.ReportDiagram
                rd6Y.XValues = DistancesSlab
                rd6Y.YValuesArray = URAllSlabY
                rd6Y.VerticalTitle = "Ed / Rd"
                rd6Y.HorizontalTitle = "x (m)"
                rd6Y.Width = 1300
                rd6Y.Height = 600
                rd6Y.Scale = 25
                rd6Y.Legends = New String(0) {}
                rd6Y.Legends(0) = "My,Y'"
                rd6Y.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "URSlabY.png"
                rd6Y.AutoYmin = False
                rd6Y.MinYValue = 0.0
                rd6Y.Draw()

                Dim URAllSlabXShear(0)() As Double
                URAllSlabXShear(0) = Me.URshearXSlab
                Dim rd6Shear As New LanlaRa.ReportDiagram
                rd6Shear.XValues = DistancesSlab
                rd6Shear.YValuesArray = URAllSlabXShear
                rd6Shear.VerticalTitle = "Ed / Rd"
                rd6Shear.HorizontalTitle = "x (m)"
                rd6Shear.Width = 1300
                rd6Shear.Height = 600
                rd6Shear.Scale = 25
                rd6Shear.Legends = New String(0) {}
                rd6Shear.Legends(0) = "Vz,X'"
                rd6Shear.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "URSlabShearX.png"
                rd6Shear.AutoYmin = False
                rd6Shear.MinYValue = 0.0
                rd6Shear.Draw()

                Dim URAllSlabYShear(0)() As Double
                URAllSlabYShear(0) = Me.URshearYSlab
                Dim rd6ShearY As New LanlaRa.ReportDiagram
                rd6ShearY.XValues = DistancesSlab
                rd6ShearY.YValuesArray = URAllSlabYShear
                rd6ShearY.VerticalTitle = "Ed / Rd"
                rd6ShearY.HorizontalTitle = "x (m)"
                rd6ShearY.Width = 1300
                rd6ShearY.Height = 600
                rd6ShearY.Scale = 25
                rd6ShearY.Legends = New String(0) {}
                rd6ShearY.Legends(0) = "Vz,Y'"
                rd6ShearY.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "URSlabShearY.png"
                rd6ShearY.AutoYmin = False
                rd6ShearY.MinYValue = 0.0
                rd6ShearY.Draw()

                Dim URAllPierX(2)() As Double
                ' The series order XY, X, Y matches the three legends and the three line types
                ' below.
                URAllPierX(0) = Me.URXYPier
                URAllPierX(1) = Me.URXPier
                URAllPierX(2) = Me.URYPier

                Dim rd7 As New LanlaRa.ReportDiagram
                rd7.XValues = DistancesPier
                rd7.YValuesArray = URAllPierX
                rd7.VerticalTitle = "Ed / Rd"
                rd7.HorizontalTitle = "x (m)"
                rd7.Width = 1300
                rd7.Height = 600
                rd7.Scale = 25
                rd7.Legends = New String(2) {}
                rd7.Legends(0) = "Myz,Z'"
                rd7.Legends(1) = "My,Z'"
                rd7.Legends(2) = "Mz,Z'"
                rd7.FilePath = Me.ReportFolder & Me.CrossSection.PictureID & "URPier.png"
                rd7.AutoYmin = False
                rd7.MinYValue = 0.0
                ' The first series, the combined pier ratio, is drawn continuous; the two
                ' single-axis ratios are dashed.
                Dim lt1 As New List(Of clsLineType.LineTypes)
                lt1.Add(clsLineType.LineTypes.Continuous)
                lt1.Add(clsLineType.LineTypes.dashed)
                lt1.Add(clsLineType.LineTypes.dashed)
                rd7.LineTypes = lt1
                rd7.Draw()

                Me.WriteToReport(Me.CrossSection.Report & "<h2>" & Me.CrossSectionSlabX.LDB.GiveLine(12) & "</h2><br/>")

                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSectionSlabX.LDB.GiveLine(69) & " X'</h3></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "URSlabX.png' height='300' alt='DESM'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSectionSlabX.LDB.GiveLine(17) & " X'</h3></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "URSlabShearX.png' height='300' alt='DESV'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSectionSlabX.LDB.GiveLine(69) & " Y'</h3></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "URSlabY.png' height='300' alt='DESM'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSectionSlabX.LDB.GiveLine(17) & " Y'</h3></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "URSlabShearY.png' height='300' alt='DESV'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSectionSlabX.LDB.GiveLine(69) & " Z'</h3></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSection.PictureID & "URPier.png' height='300' alt='DESM'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td></tr>")
                Me.WriteToReport("</table>")


                ' Members now print, and the shared CrossSection report is emptied so each
                ' detailed section below holds only its own output.
                Me.CrossSection.PrintReport = True

                Me.CrossSectionSlabX.PrintReport = True
                Me.CrossSectionSlabY.PrintReport = True
                Me.CrossSectionPier.PrintReport = True
                Me.CrossSection.Report = ""

                ' Only the slab direction with the larger cover ratio is detailed. On a tie, X is
                ' shown.
                If Me.URConcreteCoverX >= Me.URConcreteCoverY Then
                    Me.WriteToReport("<br><h2>4.4.1 " & Me.CrossSection.LDB.GiveLine(8) & "</h2><br/>")
                    ' With PrintReport now True, the cover check writes into the member's report,
                    ' which is copied and then cleared.
                    Me.CrossSectionSlabX.CalculateConcreteCover(False)
                    Me.WriteToReport(Me.CrossSectionSlabX.Report)
                    Me.CrossSectionSlabX.Report = ""
                Else
                    Me.WriteToReport("<br><h2>4.4.1 " & Me.CrossSection.LDB.GiveLine(8) & " </h2><br/>")
                    Me.CrossSectionSlabY.CalculateConcreteCover(False)
                    Me.WriteToReport(Me.CrossSectionSlabY.Report)
                    Me.CrossSectionSlabY.Report = ""

                End If

                Me.WriteToReport("<br><h2>4.4.1 " & Me.CrossSection.LDB.GiveLine(8) & " " & Me.LDB.GiveLine(25).ToLower & "</h2><br/>")
                Me.CrossSectionPier.CalculateConcreteCover(False)
                Me.WriteToReport(Me.CrossSectionPier.Report)
                Me.CrossSectionPier.Report = ""

                Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(84) & "</h2><br/>")
                ' Stability is detailed for the direction with the larger moment ratio. On a tie,
                ' X is shown.
                If Me.URMomentXStabilityValue >= Me.URMomentYStabilityValue Then
                    ' Me.PrintReport is True again here, so these detailed calls run with the
                    ' caller's report choice, unlike the same calls in the combination loop.
                    Dim ft1 As Double() = Me.Footing.Support.Reactions(Me.MomentXStabilityCombination)
                    Me.CalculateStability(ft1(0), ft1(1), ft1(2), ft1(3), ft1(4), ft1(5), Me.MomentXStabilityCombination)

                Else
                    Dim ft1 As Double() = Me.Footing.Support.Reactions(Me.MomentYStabilityCombination)
                    Me.CalculateStability(ft1(0), ft1(1), ft1(2), ft1(3), ft1(4), ft1(5), Me.MomentYStabilityCombination)

                End If

                Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(100) & " " & clsTextConversion.NameToHtml(lcPressure.Name) & "</h2><br/>")
                ' Pressure is detailed for URPressureCombination and its reaction vector, whether
                ' that combination is ULS or SLS.
                Dim ft2 As Double() = Me.Footing.Support.Reactions(Me.URPressureCombination)
                Me.CalculatePressure(ft2(0), ft2(1), ft2(2), ft2(3), ft2(4), ft2(5), Me.URPressureCombination)
                ' Punching is detailed only above 5 %. The other optional sections below use a 10
                ' % threshold. Bending of the slab in X and of the pier in XY are always printed.
                If Me.URPunchingValue > 0.05 Then
                    Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(143) & " " & clsTextConversion.NameToHtml(lcPunching.Name) & "</h2><br/>")
                    Dim ft4 As Double() = Me.Footing.Support.Reactions(Me.URPunchingCombination)
                    Me.CalculatePunching(ft4(0), ft4(1), ft4(2), ft4(3), ft4(4), ft4(5), Me.URPunchingCombination)
                End If
                ' CrossSection is reloaded with the governing combination and point, because after
                ' the loop it still holds the last case computed.
                Me.SetCrossSectionForces(0, 0, Me.MaxURXSlabCombination, Me.MaxURXSlabPoint)
                Me.SetCrossSectionGeometryParameters(0, 0, Me.MaxURXSlabPoint)
                ' The position is read from one fixed combination. This relies on every
                ' combination having the same point positions.
                pos = ResultsSlabX(0).MomentPoints(Me.MaxURXSlabPoint).Position
                Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(44) & " (x = " & String.Format("{0:0}", pos * 1000) & " mm)</h2><br/>")
                Me.CrossSection.Report = ""
                ' The suffix on PictureID keeps the section images for X, Y and XY from
                ' overwriting one another.
                Me.CrossSection.PictureID = Me.PictureID & "X"
                ' The slab option is True, as in the main loop, so the detailed text belongs to
                ' the same check as the summary ratio.
                Me.CrossSection.CalculateReinforcement(True)
                Me.WriteToReport(Me.CrossSection.Report)
                Me.CrossSection.Report = ""

                ' Y bending is detailed only above a ratio of 0.1.
                If Me.MaxURYSlabValue > 0.1 Then
                    Me.SetCrossSectionForces(0, 1, Me.MaxURYSlabCombination, Me.MaxURYSlabPoint)
                    Me.SetCrossSectionGeometryParameters(0, 1, Me.MaxURYSlabPoint)
                    pos = ResultsSlabY(Me.MaxURYSlabCombination).MomentPoints(Me.MaxURYSlabPoint).Position
                    Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(45) & " (y = " & String.Format("{0:0}", pos * 1000) & " mm)</h2><br/>")
                    Me.CrossSection.Report = ""
                    Me.CrossSection.PictureID = Me.PictureID & "Y"
                    Me.CrossSection.CalculateReinforcement(True)
                    Me.WriteToReport(Me.CrossSection.Report)
                    Me.CrossSection.Report = ""
                End If

                If Me.MaxURshearXSlabValue > 0.1 Then
                    ' CrossSection.Report was emptied after the previous section, so only the
                    ' shear text is copied below.
                    Me.SetCrossSectionForces(0, 0, Me.MaxURshearXSlabCombination, Me.MaxURshearXSlabPoint)
                    Me.SetCrossSectionGeometryParameters(0, 0, Me.MaxURshearXSlabPoint)
                    pos = ResultsSlabX(0).MomentPoints(Me.MaxURshearXSlabPoint).Position
                    Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(60) & " (x = " & String.Format("{0:0}", pos * 1000) & " mm)</h2><br/>")

                    ' Direction 1 only, as for the slab in the main loop.
                    Me.CrossSection.CalculateShearWithoutShearReinforcement(1)
                    Me.WriteToReport(Me.CrossSection.Report)
                    Me.CrossSection.Report = ""
                End If

                If Me.MaxURshearYSlabValue > 0.1 Then
                    Me.SetCrossSectionForces(0, 1, Me.MaxURshearYSlabCombination, Me.MaxURshearYSlabPoint)
                    Me.SetCrossSectionGeometryParameters(0, 1, Me.MaxURshearYSlabPoint)
                    pos = ResultsSlabY(Me.MaxURshearYSlabCombination).MomentPoints(Me.MaxURshearYSlabPoint).Position
                    Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(61) & " (y = " & String.Format("{0:0}", pos * 1000) & " mm)</h2><br/>")

                    Me.CrossSection.CalculateShearWithoutShearReinforcement(1)
                    Me.WriteToReport(Me.CrossSection.Report)
                    Me.CrossSection.Report = ""
                End If

                Me.SetCrossSectionForces(1, 0, Me.MaxURXYPierCombination, Me.MaxURXYPierPoint)
                Me.SetCrossSectionGeometryParameters(1, 0, Me.MaxURXYPierPoint)
                pos = ResultsPier(0).MomentPoints(Me.MaxURXYPierPoint).Position
                Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(91) & " (x = " & String.Format("{0:0}", pos * 1000) & " mm)</h2><br/>")

                Me.CrossSection.Report = ""
                Me.CrossSection.PictureID = Me.PictureID & "XY"
                ' The pier option is False, as in the main loop.
                Me.CrossSection.CalculateReinforcement(False)
                Me.WriteToReport(Me.CrossSection.Report)
                Me.CrossSection.Report = ""

                ' Forces and geometry are loaded before the threshold test, so CrossSection is
                ' reloaded even when this section is skipped.
                Me.SetCrossSectionForces(1, 0, Me.MaxURshearXPierCombination, Me.MaxURshearXPierPoint)
                Me.SetCrossSectionGeometryParameters(1, 0, Me.MaxURshearXPierPoint)
                pos = ResultsPier(0).MomentPoints(Me.MaxURshearXPierPoint).Position
                If Me.MaxURshearXPierValue > 0.1 Then
                    Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(92) & " X (x = " & String.Format("{0:0}", pos * 1000) & " mm)</h2><br/>")

                    ' The same stirrup-spacing choice as in the main loop, so the detailed text
                    ' matches the ratio shown in the summary.
                    If Me.CrossSection.Rebars.ShearRebarSpacing = 0.0# Then
                        Me.CrossSection.CalculateShearWithoutShearReinforcement(1)
                    Else
                        Me.CrossSection.CalculateShearReinforcement(1)
                    End If

                    Me.WriteToReport(Me.CrossSection.Report)
                    Me.CrossSection.Report = ""
                End If

                If Me.MaxURshearYPierValue > 0.1 Then
                    Me.SetCrossSectionForces(1, 0, Me.MaxURshearYPierCombination, Me.MaxURshearYPierPoint)
                    Me.SetCrossSectionGeometryParameters(1, 0, Me.MaxURshearYPierPoint)
                    pos = ResultsPier(0).MomentPoints(Me.MaxURshearYPierPoint).Position
                    Me.WriteToReport("<br/><br/><h2>" & Me.LDB.GiveLine(92) & " Y (x = " & String.Format("{0:0}", pos * 1000) & " mm)</h2><br/>")

                    If Me.CrossSection.Rebars.ShearRebarSpacing = 0.0# Then
                        Me.CrossSection.CalculateShearWithoutShearReinforcement(2)
                    Else
                        Me.CrossSection.CalculateShearReinforcement(2)
                    End If

                    Me.WriteToReport(Me.CrossSection.Report)
                    Me.CrossSection.Report = ""
                End If

                ' Position and limit lists for the crack and stress diagrams. distancesr,
                ' distancesyr and distanceszr hold positions, and distancescr, distancescyr and
                ' distancesczr hold the crack limit.
                Dim distancesr As New List(Of Double)
                Dim distancesyr As New List(Of Double)
                Dim distanceszr As New List(Of Double)

                Dim distancescr As New List(Of Double)
                Dim distancescyr As New List(Of Double)
                Dim distancesczr As New List(Of Double)

                ' The crack limit is drawn as a constant line with one value per point of the
                ' governing combination, so it spans the same positions as the crack curves.
                Dim WMaxAllXr As Double = CrossSectionSlabX.GiveWMax(0.012)
                ' The pier limit comes from the pier member, and both slab diagrams use the slab X
                ' member's limit.
                Dim WMaxAllZr As Double = CrossSectionPier.GiveWMax(0.012)
                ' Positions come from each member's governing cracking combination, with i reused
                ' as a point index.
                For i = 0 To Me.ResultsSlabX(Me.MaxURCrackingSlabXCombination).MomentPoints.Count - 1
                    distancescr.Add(WMaxAllXr)
                    distancesr.Add(Me.ResultsSlabX(Me.MaxURCrackingSlabXCombination).MomentPoints(i).Position)
                Next

                For i = 0 To Me.ResultsSlabY(Me.MaxURCrackingSlabYCombination).MomentPoints.Count - 1
                    distancescyr.Add(WMaxAllXr)
                    distancesyr.Add(Me.ResultsSlabY(Me.MaxURCrackingSlabYCombination).MomentPoints(i).Position)
                Next

                For i = 0 To Me.ResultsPier(Me.MaxURCrackingPierXCombination).MomentPoints.Count - 1
                    distancesczr.Add(WMaxAllZr)
                    distanceszr.Add(Me.ResultsPier(Me.MaxURCrackingPierXCombination).MomentPoints(i).Position)
                Next

                ' Styles for the four slab series, in order: quasi-permanent, frequent, governing
                ' and the limit. The three result curves are continuous and the limit is dashed.
                Dim lines As New List(Of LanlaRa.clsLineType.LineTypes)
                lines.Add(clsLineType.LineTypes.Continuous)
                lines.Add(clsLineType.LineTypes.Continuous)
                lines.Add(clsLineType.LineTypes.Continuous)
                lines.Add(clsLineType.LineTypes.dashed)
                lines.Add(clsLineType.LineTypes.dashed)
                lines.Add(clsLineType.LineTypes.dashed)
                lines.Add(clsLineType.LineTypes.dashed)
                lines.Add(clsLineType.LineTypes.dashed)
                lines.Add(clsLineType.LineTypes.dashed)

                ' Line widths for the same series: 6, 4 and 2 for the results, 2 for the limit.
                Dim linesw As New List(Of Double)
                linesw.Add(6.0)
                linesw.Add(4.0)
                linesw.Add(2.0)
                linesw.Add(2.0)
                linesw.Add(2.0)
                linesw.Add(2.0)
                linesw.Add(2.0)
                linesw.Add(2.0)
                linesw.Add(2.0)

                ' Pier widths pair up X and Y: 6 and 6, 4 and 4, 2 and 2, then 2 for the limit.
                Dim linesww As New List(Of Double)
                linesww.Add(6.0)
                linesww.Add(6.0)
                linesww.Add(4.0)
                linesww.Add(4.0)
                linesww.Add(2.0)
                linesww.Add(2.0)
                linesww.Add(2.0)
                linesww.Add(2.0)
                linesww.Add(2.0)
                linesww.Add(2.0)
                linesww.Add(2.0)
                linesww.Add(2.0)


                ' The six pier result curves are continuous and the limit is dashed.
                Dim linesz As New List(Of LanlaRa.clsLineType.LineTypes)
                linesz.Add(clsLineType.LineTypes.Continuous)
                linesz.Add(clsLineType.LineTypes.Continuous)
                linesz.Add(clsLineType.LineTypes.Continuous)
                linesz.Add(clsLineType.LineTypes.Continuous)
                linesz.Add(clsLineType.LineTypes.Continuous)
                linesz.Add(clsLineType.LineTypes.Continuous)
                linesz.Add(clsLineType.LineTypes.dashed)
                linesz.Add(clsLineType.LineTypes.dashed)
                linesz.Add(clsLineType.LineTypes.dashed)
                linesz.Add(clsLineType.LineTypes.dashed)
                linesz.Add(clsLineType.LineTypes.dashed)
                linesz.Add(clsLineType.LineTypes.dashed)

                'Crack Widths Slab X
                Dim distancesv(3) As List(Of Double)
                ' All four series share one position list: the points of the governing slab X
                ' cracking combination.
                distancesv(0) = distancesr
                distancesv(1) = distancesr
                distancesv(2) = distancesr
                distancesv(3) = distancesr

                ' Each lookup takes one combination's per-point list from the lists filled in the
                ' loop. A combination that added no widths gives an empty series.
                Dim WkhXCh As List(Of Double) = Me.CrackWidthsSlabX(Me.MaxURCrackingSlabXCombinationCh)
                Dim WkhXFr As List(Of Double) = Me.CrackWidthsSlabX(Me.MaxURCrackingSlabXCombinationFr)
                Dim WkhX As List(Of Double) = Me.CrackWidthsSlabX(Me.MaxURCrackingSlabXCombination)
                ' Series order is the Ch fields, the Fr fields, the unsuffixed governing fields
                ' and the limit line. The legends below follow the same order.
                Dim CrackSlabX(3) As List(Of Double)
                CrackSlabX(0) = WkhXCh
                CrackSlabX(1) = WkhXFr
                CrackSlabX(2) = WkhX
                CrackSlabX(3) = distancescr

                Dim rdsw1 As New LanlaRa.ReportDiagram
                rdsw1.XValues = distancesv
                rdsw1.YValues = CrackSlabX
                rdsw1.LineTypes = lines
                rdsw1.LineWidths = linesw
                rdsw1.VerticalTitle = "wk,y,X (mm)"
                rdsw1.HorizontalTitle = "l (m)"
                rdsw1.Legends = New String(3) {}
                rdsw1.Legends(0) = Me.CrossSectionSlabX.LDB.GiveLine(29)
                rdsw1.Legends(1) = Me.CrossSectionSlabX.LDB.GiveLine(31)
                rdsw1.Legends(2) = Me.CrossSectionSlabX.LDB.GiveLine(32)
                rdsw1.Legends(3) = "w max"
                rdsw1.Width = 1300
                rdsw1.Height = 600
                rdsw1.AutoYmin = False
                rdsw1.MinYValue = 0.0
                ' Crack widths are stored in m; the factor 1000 plots them in mm.
                rdsw1.YValuesFactor = 1000.0
                rdsw1.Scale = 25
                ' The file name uses CrossSectionSlabX.PictureID, the same prefix as the img tag
                ' in the cracking section below, so the two must change together.
                rdsw1.FilePath = Me.ReportFolder & Me.CrossSectionSlabX.PictureID & "crackX.png"
                rdsw1.Draw()

                'Crack Widths Slab Y
                Dim distancesvy(3) As List(Of Double)
                distancesvy(0) = distancesyr
                distancesvy(1) = distancesyr
                distancesvy(2) = distancesyr
                distancesvy(3) = distancesyr

                Dim WkhYCh As List(Of Double) = Me.CrackWidthsSlabY(Me.MaxURCrackingSlabYCombinationCh)
                Dim WkhYFr As List(Of Double) = Me.CrackWidthsSlabY(Me.MaxURCrackingSlabYCombinationFr)
                Dim WkhY As List(Of Double) = Me.CrackWidthsSlabY(Me.MaxURCrackingSlabYCombination)

                Dim CrackSlabY(3) As List(Of Double)
                CrackSlabY(0) = WkhYCh
                CrackSlabY(1) = WkhYFr
                CrackSlabY(2) = WkhY
                CrackSlabY(3) = distancescyr

                Dim rdsw2 As New LanlaRa.ReportDiagram
                rdsw2.XValues = distancesvy
                rdsw2.YValues = CrackSlabY
                rdsw2.LineTypes = lines
                rdsw2.LineWidths = linesw
                rdsw2.VerticalTitle = "wk,y,Y (mm)"
                rdsw2.HorizontalTitle = "l (m)"
                rdsw2.Legends = New String(3) {}
                rdsw2.Legends(0) = Me.CrossSectionSlabX.LDB.GiveLine(29)
                rdsw2.Legends(1) = Me.CrossSectionSlabX.LDB.GiveLine(31)
                rdsw2.Legends(2) = Me.CrossSectionSlabX.LDB.GiveLine(32)
                rdsw2.Legends(3) = "w max"
                rdsw2.Width = 1300
                rdsw2.Height = 600
                rdsw2.AutoYmin = False
                rdsw2.MinYValue = 0.0
                rdsw2.Scale = 25
                rdsw2.YValuesFactor = 1000.0

                rdsw2.FilePath = Me.ReportFolder & Me.CrossSectionSlabY.PictureID & "crackY.png"
                rdsw2.Draw()

                'Crack Widths Pier
                Dim distancesvz(6) As List(Of Double)
                ' Seven series share the positions of the governing pier X cracking combination:
                ' Ch X, Ch Y, Fr X, Fr Y, governing X, governing Y and the limit.
                distancesvz(0) = distanceszr
                distancesvz(1) = distanceszr
                distancesvz(2) = distanceszr
                distancesvz(3) = distanceszr
                distancesvz(4) = distanceszr
                distancesvz(5) = distanceszr
                distancesvz(6) = distanceszr
                Dim WkhZCh As List(Of Double) = Me.CrackWidthsPierX(Me.MaxURCrackingPierXCombinationCh)
                Dim WkhZChY As List(Of Double) = Me.CrackWidthsPierY(Me.MaxURCrackingPierYCombinationCh)
                Dim WkhZFr As List(Of Double) = Me.CrackWidthsPierX(Me.MaxURCrackingPierXCombinationFr)
                Dim WkhZFrY As List(Of Double) = Me.CrackWidthsPierY(Me.MaxURCrackingPierYCombinationFr)


                Dim WkhZ As List(Of Double) = Me.CrackWidthsPierX(Me.MaxURCrackingPierXCombination)
                Dim WkhZY As List(Of Double) = Me.CrackWidthsPierY(Me.MaxURCrackingPierYCombination)
                Dim CrackPierZ(6) As List(Of Double)
                CrackPierZ(0) = WkhZCh
                CrackPierZ(1) = WkhZChY
                CrackPierZ(2) = WkhZFr
                CrackPierZ(3) = WkhZFrY
                CrackPierZ(4) = WkhZ
                CrackPierZ(5) = WkhZY
                CrackPierZ(6) = distancesczr

                Dim rdsw3 As New LanlaRa.ReportDiagram
                rdsw3.XValues = distancesvz
                rdsw3.YValues = CrackPierZ
                rdsw3.LineTypes = linesz
                rdsw3.LineWidths = linesww
                rdsw3.VerticalTitle = "wk,Z (mm)"
                rdsw3.HorizontalTitle = "l (m)"
                rdsw3.Legends = New String(3) {}
                rdsw3.Legends(0) = Me.CrossSectionSlabX.LDB.GiveLine(29)
                rdsw3.Legends(1) = Me.CrossSectionSlabX.LDB.GiveLine(31)
                rdsw3.Legends(2) = Me.CrossSectionSlabX.LDB.GiveLine(32)
                rdsw3.Legends(3) = "w max"
                rdsw3.Width = 1300
                rdsw3.Height = 600
                rdsw3.AutoYmin = False
                rdsw3.MinYValue = 0.0
                rdsw3.Scale = 25
                rdsw3.YValuesFactor = 1000.0

                rdsw3.FilePath = Me.ReportFolder & Me.CrossSectionPier.PictureID & "crackZ.png"
                rdsw3.Draw()

                ' SigmaSlimitCharacteristic is read only after this call and repeated once per
                ' point to draw the stress limit line.
                Me.CrossSectionSlabX.CalculateSteelStressCharacteristic(1)
                ' One limit value per point of the governing slab X cracking combination.
                Dim SigmaSlimitx As List(Of Double) = New List(Of Double)
                For i = 0 To Me.ResultsSlabX(Me.MaxURCrackingSlabXCombination).MomentPoints.Count - 1
                    SigmaSlimitx.Add(Me.CrossSectionSlabX.SigmaSlimitCharacteristic)
                Next

                Dim SigmavychX As List(Of Double) = Me.SigmaSSlabX(Me.MaxURCrackingSlabXCombinationCh)
                Dim SigmavyfrX As List(Of Double) = Me.SigmaSSlabX(Me.MaxURCrackingSlabXCombinationFr)
                Dim SigmavyX As List(Of Double) = Me.SigmaSSlabX(Me.MaxURCrackingSlabXCombination)

                ' The same order as the crack diagram: Ch, Fr, governing, limit.
                Dim Sigma5(3) As List(Of Double)
                Sigma5(0) = SigmavychX
                Sigma5(1) = SigmavyfrX
                Sigma5(2) = SigmavyX
                Sigma5(3) = SigmaSlimitx

                Dim rdsw5 As New LanlaRa.ReportDiagram
                ' Stress diagrams reuse the position lists and line styles of the matching crack
                ' diagrams.
                rdsw5.XValues = distancesv
                rdsw5.YValues = Sigma5
                rdsw5.LineTypes = lines
                rdsw5.LineWidths = linesw
                rdsw5.VerticalTitle = "σs,y,X (MPa)"
                rdsw5.HorizontalTitle = "l (m)"
                rdsw5.Legends = New String(3) {}
                rdsw5.Legends(0) = Me.CrossSectionSlabX.LDB.GiveLine(29)
                rdsw5.Legends(1) = Me.CrossSectionSlabX.LDB.GiveLine(31)
                rdsw5.Legends(2) = Me.CrossSectionSlabX.LDB.GiveLine(32)
                rdsw5.Legends(3) = "σs max"
                rdsw5.Width = 1300
                rdsw5.Height = 600
                rdsw5.AutoYmin = False
                rdsw5.MinYValue = 0.0
                rdsw5.Scale = 25
                ' Stresses are stored in Pa; the factor 0.000001 plots them in MPa.
                rdsw5.YValuesFactor = 0.000001
                rdsw5.FilePath = Me.ReportFolder & Me.CrossSectionSlabX.PictureID & "sigmaSX.png"
                rdsw5.Draw()

                Me.CrossSectionSlabY.CalculateSteelStressCharacteristic(1)
                Dim SigmaSlimity As List(Of Double) = New List(Of Double)
                For i = 0 To Me.ResultsSlabY(Me.MaxURCrackingSlabYCombination).MomentPoints.Count - 1
                    SigmaSlimity.Add(Me.CrossSectionSlabY.SigmaSlimitCharacteristic)
                Next
                Dim SigmavychY As List(Of Double) = Me.SigmaSSlabY(Me.MaxURCrackingSlabYCombinationCh)
                Dim SigmavyfrY As List(Of Double) = Me.SigmaSSlabY(Me.MaxURCrackingSlabYCombinationFr)
                Dim SigmavyY As List(Of Double) = Me.SigmaSSlabY(Me.MaxURCrackingSlabYCombination)

                Dim Sigma6(3) As List(Of Double)
                Sigma6(0) = SigmavychY
                Sigma6(1) = SigmavyfrY
                Sigma6(2) = SigmavyY
                Sigma6(3) = SigmaSlimity
                Dim rdsw6 As New LanlaRa.ReportDiagram
                rdsw6.XValues = distancesvy
                rdsw6.YValues = Sigma6
                rdsw6.LineTypes = lines
                rdsw6.LineWidths = linesw
                rdsw6.VerticalTitle = "σs,y,Y (MPa)"
                rdsw6.HorizontalTitle = "l (m)"
                rdsw6.Legends = New String(3) {}
                rdsw6.Legends(0) = Me.CrossSectionSlabX.LDB.GiveLine(29)
                rdsw6.Legends(1) = Me.CrossSectionSlabX.LDB.GiveLine(31)
                rdsw6.Legends(2) = Me.CrossSectionSlabX.LDB.GiveLine(32)
                rdsw6.Legends(3) = "σs max"
                rdsw6.Width = 1300
                rdsw6.Height = 600
                rdsw6.AutoYmin = False
                rdsw6.MinYValue = 0.0
                rdsw6.Scale = 25
                rdsw6.YValuesFactor = 0.000001
                rdsw6.FilePath = Me.ReportFolder & Me.CrossSectionSlabY.PictureID & "sigmaSY.png"
                rdsw6.Draw()


                Me.CrossSectionPier.CalculateSteelStressCharacteristic(1)
                Dim SigmaSlimitz As List(Of Double) = New List(Of Double)
                For i = 0 To Me.ResultsPier(Me.MaxURCrackingPierXCombination).MomentPoints.Count - 1
                    SigmaSlimitz.Add(Me.CrossSectionPier.SigmaSlimitCharacteristic)
                Next

                Dim SigmavychZ As List(Of Double) = Me.SigmaSPierX(Me.MaxURCrackingPierXCombinationCh)
                Dim SigmavyfrZ As List(Of Double) = Me.SigmaSPierX(Me.MaxURCrackingPierXCombinationFr)
                Dim SigmavyZ As List(Of Double) = Me.SigmaSPierX(Me.MaxURCrackingPierXCombination)

                Dim SigmavychZY As List(Of Double) = Me.SigmaSPierY(Me.MaxURCrackingPierYCombinationCh)
                Dim SigmavyfrZY As List(Of Double) = Me.SigmaSPierY(Me.MaxURCrackingPierYCombinationFr)
                Dim SigmavyZY As List(Of Double) = Me.SigmaSPierY(Me.MaxURCrackingPierYCombination)


                ' Here the three X series come before the three Y series, while the crack diagram
                ' above alternates X and Y.
                Dim Sigma7(6) As List(Of Double)
                Sigma7(0) = SigmavychZ
                Sigma7(1) = SigmavyfrZ
                Sigma7(2) = SigmavyZ
                Sigma7(3) = SigmavychZY
                Sigma7(4) = SigmavyfrZY
                Sigma7(5) = SigmavyZY
                Sigma7(6) = SigmaSlimitz

                Dim rdsw7 As New LanlaRa.ReportDiagram
                rdsw7.XValues = distancesvz
                rdsw7.YValues = Sigma7
                rdsw7.LineTypes = linesz
                rdsw7.LineWidths = linesww
                rdsw7.VerticalTitle = "σs,Z (MPa)"
                rdsw7.HorizontalTitle = "l (m)"
                rdsw7.Legends = New String(3) {}
                rdsw7.Legends(0) = Me.CrossSectionSlabX.LDB.GiveLine(29)
                rdsw7.Legends(1) = Me.CrossSectionSlabX.LDB.GiveLine(31)
                rdsw7.Legends(2) = Me.CrossSectionSlabX.LDB.GiveLine(32)
                rdsw7.Legends(3) = "σs max"
                rdsw7.Width = 1300
                rdsw7.Height = 600
                rdsw7.AutoYmin = False
                rdsw7.MinYValue = 0.0
                rdsw7.Scale = 25
                rdsw7.YValuesFactor = 0.000001
                rdsw7.FilePath = Me.ReportFolder & Me.CrossSectionPier.PictureID & "sigmaSZ.png"
                rdsw7.Draw()

                ' Stress diagrams under heading 7.2, one image per member, linked by the same
                ' PictureID-based names used when they were drawn.
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><br><h2>7.2 " & Me.CrossSectionSlabX.LDB.GiveLine(80) & "</h2></td></tr>")

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.CrossSectionSlabX.LDB.GiveLine(21) & "</h3></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSectionSlabX.PictureID & "sigmaSX.png' height='300' alt='sigmaY'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSectionSlabY.PictureID & "sigmaSY.png' height='300' alt='sigmaY'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSectionPier.PictureID & "sigmaSZ.png' height='300' alt='SigmaZ'></td></tr>")

                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

                Me.WriteToReport("</table>")
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                ' Crack-width diagrams under heading 7.3.4, in the order slab X, slab Y, pier.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><br><h2>7.3.4 " & Me.CrossSectionSlabX.LDB.GiveLine(199) & "</h2></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSectionSlabX.PictureID & "crackX.png' height='300' alt='CrackX'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSectionSlabY.PictureID & "crackY.png' height='300' alt='CrackY'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & Me.CrossSectionPier.PictureID & "crackZ.png' height='300' alt='CrackZ'></td></tr>")

                Me.WriteToReport("</table>")

                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                ' Fixed formula text for the report only; nothing here is computed.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&epsilon;<sub>sm</sub>-&epsilon;<sub>cm</sub> = (&sigma;<sub>s</sub>-k<sub>t</sub>(f<sub>ct,eff</sub>/&rho;<sub>p,eff</sub>)(1+&alpha;<sub>e</sub>&rho;<sub>p,eff</sub>)) / E<sub>s</sub></td><td align='right'>EN 1992-1-1 3.1</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>w<sub>k</sub> = S<sub>r,Max (&epsilon;<sub>sm</sub>-&epsilon;<sub>cm</sub>)</td><td align='right'></td></tr>")
                Me.WriteToReport("</table>")

                ' Each of the four cracking cases gets detailed text only above a ratio of 0.1.
                If Me.MaxURCrackingSlabXValue > 0.1 Then
                    Me.SetCrossSectionForces(0, 0, Me.MaxURCrackingSlabXCombination, Me.MaxURCrackingSlabXPoint)
                    Me.SetCrossSectionGeometryParameters(0, 0, Me.MaxURCrackingSlabXPoint)

                    ' Stiffness is computed with printing off, so only the cracking and stress
                    ' text appears. It runs before the cracking step, as in the main loop.
                    Me.CrossSection.PrintReport = False
                    Me.CrossSection.CalculateStiffness(False)
                    Me.CrossSection.PrintReport = True
                    ' The position in this heading comes from ForcePoints at the governing point,
                    ' where the summary rows use MomentPoints.
                    Me.WriteToReport("<br/><br/><h2>" & Me.CrossSectionSlabX.LDB.GiveLine(198) & " M<sub>y,X</sub> (x = " & String.Format("{0:0}", Me.ResultsSlabX(Me.MaxURCrackingSlabXCombination).ForcePoints(Me.MaxURCrackingSlabXPoint).Position * 1000) & " mm)</h2><br/>")
                    Me.CrossSection.CalculateCrackingAndStresses(1)
                    Me.WriteToReport(Me.CrossSection.Report)
                    Me.CrossSection.Report = ""
                End If
                If Me.MaxURCrackingSlabYValue > 0.1 Then
                    Me.SetCrossSectionForces(0, 1, Me.MaxURCrackingSlabYCombination, Me.MaxURCrackingSlabYPoint)
                    Me.SetCrossSectionGeometryParameters(0, 1, Me.MaxURCrackingSlabYPoint)
                    Me.CrossSection.PrintReport = False
                    Me.CrossSection.CalculateStiffness(False)
                    Me.CrossSection.PrintReport = True
                    Me.WriteToReport("<br/><br/><h2>" & Me.CrossSectionSlabY.LDB.GiveLine(198) & " M<sub>y,Y</sub> (x = " & String.Format("{0:0}", Me.ResultsSlabY(Me.MaxURCrackingSlabYCombination).ForcePoints(Me.MaxURCrackingSlabYPoint).Position * 1000) & " mm)</h2><br/>")
                    Me.CrossSection.CalculateCrackingAndStresses(1)
                    Me.WriteToReport(Me.CrossSection.Report)
                    Me.CrossSection.Report = ""
                End If
                If Me.MaxURCrackingPierXValue > 0.1 Then
                    Me.SetCrossSectionForces(1, 0, Me.MaxURCrackingPierXCombination, Me.MaxURCrackingPierXPoint)
                    Me.SetCrossSectionGeometryParameters(1, 0, Me.MaxURCrackingPierXPoint)
                    ' For the pier, the heading is written before the silent stiffness call. The
                    ' order makes no difference, because that call prints nothing.
                    Me.WriteToReport("<br/><br/><h2>" & Me.CrossSectionPier.LDB.GiveLine(198) & " M<sub>y,Z</sub> (x = " & String.Format("{0:0}", Me.ResultsPier(Me.MaxURCrackingPierXCombination).ForcePoints(Me.MaxURCrackingPierXPoint).Position * 1000) & " mm)</h2><br/>")
                    Me.CrossSection.PrintReport = False
                    Me.CrossSection.CalculateStiffness(False)
                    Me.CrossSection.PrintReport = True

                    Me.CrossSection.CalculateCrackingAndStresses(1)
                    Me.WriteToReport(Me.CrossSection.Report)
                    Me.CrossSection.Report = ""
                End If
                If Me.MaxURCrackingPierYValue > 0.1 Then
                    ' Pier Y cracking uses k = 1 and direction 2, whereas the pier checks in the
                    ' main loop always pass k = 0.
                    Me.SetCrossSectionForces(1, 1, Me.MaxURCrackingPierYCombination, Me.MaxURCrackingPierYPoint)
                    Me.SetCrossSectionGeometryParameters(1, 1, Me.MaxURCrackingPierYPoint)
                    Me.WriteToReport("<br/><br/><h2>" & Me.CrossSectionPier.LDB.GiveLine(198) & " M<sub>z,Z</sub> (x = " & String.Format("{0:0}", Me.ResultsPier(Me.MaxURCrackingPierYCombination).ForcePoints(Me.MaxURCrackingPierYPoint).Position * 1000) & " mm)</h2><br/>")
                    Me.CrossSection.PrintReport = False
                    Me.CrossSection.CalculateStiffness(False)
                    Me.CrossSection.PrintReport = True

                    ' Direction 2 gives the Z results, matching the URCrackingZ values stored for
                    ' pier Y in the main loop.
                    Me.CrossSection.CalculateCrackingAndStresses(2)
                    Me.WriteToReport(Me.CrossSection.Report)
                    Me.CrossSection.Report = ""
                End If

            End If
            ' The full report is written only when printing was requested, including when an
            ' uplift failure cut it short.
            My.Computer.FileSystem.WriteAllText(Me.ReportPath, Me.Report, False)
        End If


    End Sub


End Class
