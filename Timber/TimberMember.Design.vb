Imports ZenneVan
Imports ZenneVan.clsMatrixTools
Imports JalmeTra
Imports System.IO
Imports JigiFileIO.clsPaths
Imports LanlaRa


Partial Public Class TimberMember

    ''' <summary>
    ''' Runs the whole check in one pass and stores every outcome in fields of this class rather
    ''' than returning it. With PrintReport False only the numbers are produced. With True it also
    ''' creates ReportFolder if needed, draws the diagram PNGs there and writes two HTML files. When
    ''' Beam is Nothing or has no results the body is skipped entirely and ClearUsageRatios is never
    ''' reached, so the fields keep whatever values they held before.
    ''' </summary>
    Public Sub Design(ByVal PrintReport As Boolean)

        If Not (Beam Is Nothing) Then
            If Not (Beam.Results Is Nothing) Then
                ' Every later loop over force points takes its point count from the first result
                ' and applies it to all combinations. Each result is therefore expected to carry
                ' the same number of force, moment and deformation points, in the same order along
                ' the member.
                If Beam.Results.Count <> 0 Then

                    'Create new CrossSection
                    'its important to have the most actual Beam-parameters available for CrossSection
                    'so Properties and Displacements are created at every Design

                    CrossSection = New TimberSection()
                    ' The new section gets the same LDB object as the member. The headings further
                    ' down read their texts from LDB.GiveLine.
                    CrossSection.LDB = LDB

                    'Reset former Design-Parameters
                    ClearUsageRatios()
                    ' PrintReport stays False through all the per-point and bearing calculations.
                    ' It is switched on only inside the printing block, where the governing cases
                    ' are calculated a second time to fill CrossSection.Report.
                    CrossSection.PrintReport = False

                    ClearUsageRatios()
                    CrossSection.PrintReport = False

                    ' ULTS is the shared index into Beam.Results and DesignCode.LoadCombinations.
                    ' Each loop resets it to 0 and raises it once per result, whatever the
                    ' combination type. Result r is therefore always paired with combination r,
                    ' and LoadCombinations needs at least as many entries as Results.
                    Dim ULTS As Integer = 0

                    Dim FirstBeamResult As JalmeTra.clsBeamResults
                    ' Positions along the member are read from the first combination only. The
                    ' point layout is treated as identical for every combination.
                    FirstBeamResult = Beam.Results(0)

                    Dim i As Integer = 0
                    Dim BeamHalf As Double
                    ' Half of the last force point's position, which is the midpoint when the
                    ' points run from 0 to the member end. Example: a last point at 6.0 gives
                    ' BeamHalf 3.0.
                    BeamHalf = 0.5 * FirstBeamResult.ForcePoints(FirstBeamResult.ForcePoints.Count - 1).Position
                    ' olddiff starts at BeamHalf, so the first point (normally at 0, exactly
                    ' BeamHalf away) already passes the <= test. Index is therefore set even for
                    ' very coarse point lists.
                    Dim olddiff As Double = BeamHalf
                    Dim distance As Double
                    ' If MomentPoints were empty, Index stays at its default 0, and the start
                    ' moment would also serve as the mid moment.
                    Dim Index As Integer

                    ' Finds the moment point nearest the midpoint. Because the test is <=, a later
                    ' point wins a tie. Example: positions 0, 2, 4, 6 with BeamHalf 3 put points 1
                    ' and 2 both 1.0 away, so Index ends as 2. Index is reused as MidMomentY for
                    ' every combination and again for the printed lateral torsional buckling
                    ' check.
                    For Each MP As JalmeTra.clsResultVector In FirstBeamResult.MomentPoints
                        distance = Math.Abs(MP.Position - BeamHalf)
                        If distance <= olddiff Then
                            olddiff = distance
                            Index = i
                        End If
                        i += 1
                    Next
                    'add Geometric Values to CrossSectionClass
                    BeamLenght = Beam.Length

                    ' Every section input is copied before the first calculation call, and every
                    ' calculation below reads its data from CrossSection. A new beam property that
                    ' the checks need must be copied here as well.
                    CrossSection.Lenght = Beam.Length
                    CrossSection.Material = Beam.Material
                    CrossSection.Section = Beam.Section
                    CrossSection.BucklingLenghtY = Beam.BucklingLenghtY
                    CrossSection.BucklingLenghtZ = Beam.BucklingLenghtz
                    CrossSection.BucklingTypeY = Beam.BucklingTypeY
                    CrossSection.BucklingTypeZ = Beam.BucklingTypeZ
                    CrossSection.LateralTorsionalBucklingLenghtUpper = Beam.LTBucklingLenghtUpper
                    CrossSection.LateralTorsionalBucklingLenghtLower = Beam.LTBucklingLenghtLower

                    CrossSection.LateralTorsionalBucklingTypeUpper = Beam.LTBucklingTypeUpper
                    CrossSection.LateralTorsionalBucklingTypeLower = Beam.LTBucklingTypeLower
                    CrossSection.UseManualLTBLower = Beam.UseManualLTBLower
                    CrossSection.UseManualLTBUpper = Beam.UseManualLTBUpper
                    CrossSection.LoadLevel = Beam.LoadLevel
                    CrossSection.LoadDuration = Beam.LoadDuration
                    CrossSection.ServiceClass = Beam.ServiceClass

                    CrossSection.ManualBucklingLenghtY = Beam.ManualBucklingLenghtY
                    CrossSection.ManualBucklingLenghtZ = Beam.ManualBucklingLenghtZ
                    CrossSection.UseManualBucklingLenghtY = Beam.UseManualBucklingLenghtY
                    CrossSection.UseManualBucklingLenghtZ = Beam.UseManualBucklingLenghtZ

                    CrossSection.FinishingAgainstMoisture = Beam.FinishingAgainstMoisture

                    ' MemberSupportWidth and UseManualMemberwidth are also read directly from Beam
                    ' when the bearing length of connecting members is worked out below.
                    CrossSection.MemberSupportWidth = Beam.MemberSupportWidth
                    CrossSection.OtherSupportWidth = Beam.OtherSupportWidth
                    CrossSection.UseManualMemberwidth = Beam.UseManualMemberwidth

                    CrossSection.DesignCode = DesignCode

                    ' Support checks are named R1, R2 and so on, in the order of
                    ' oUIMember.Supports. The same counter is later reset to 0 for point forces
                    ' and to 1 for connections.
                    Dim BearingCount As Integer = 1

                    'Fz

                    For Each s In oUIMember.Supports

                        ' Every branch below assigns oUIMember.OtherSupportWidth. End supports and
                        ' supports inside the span therefore currently get the same width.
                        Dim OtherSupportWidth As Double
                        ' ULTS restarts for each support because the inner loop walks through all
                        ' results again.
                        ULTS = 0
                        Dim check As New BearingCheck
                        check.CheckName = "R" & BearingCount
                        BearingCount += 1

                        If s.Node Is oUIMember.StartNode Or s.Node Is oUIMember.EndNode Then
                            'this is for cantilever members

                            If s.Node Is oUIMember.StartNode Then
                                OtherSupportWidth = oUIMember.OtherSupportWidth
                            End If

                            If s.Node Is oUIMember.EndNode Then
                                OtherSupportWidth = oUIMember.OtherSupportWidth
                            End If

                        Else
                            OtherSupportWidth = oUIMember.OtherSupportWidth

                        End If

                        ' XCoordinate is the straight-line distance from the member's start node
                        ' to the support node. Example: a start at (0,0,0) and a node at (3,4,0)
                        ' give 5. This equals the position along the member when the support node
                        ' lies on the member axis.
                        check.XCoordinate = Math.Sqrt((s.Node.x - oUIMember.StartNode.x) ^ 2 + (s.Node.y - oUIMember.StartNode.y) ^ 2 + (s.Node.z - oUIMember.StartNode.z) ^ 2)
                        ' Widths are divided by 1000 so they share the unit of positions and
                        ' lengths. The report multiplies those by 1000 to print them in mm.
                        check.BearingLenght = OtherSupportWidth / 1000

                        ' Only type-1 combinations are rated. Other types still advance ULTS so
                        ' that the pairing of results and combinations holds.
                        For Each fr In Beam.Results
                            If DesignCode.LoadCombinations(ULTS).CombinationType = 1 Then

                                Dim cs As JalmeTra.clsSupport
                                ' The support's solver object is fetched by name and type string.
                                ' GetReactionForce takes an axis index and the combination index
                                ' and supplies the three force components for the current
                                ' combination.
                                cs = oModel.GetElement(s.Name, "clsSupport")

                                Dim SupportReactionForce As New ZenneVan.clsVector3D
                                SupportReactionForce.i = cs.GetReactionForce(0, ULTS)
                                SupportReactionForce.j = cs.GetReactionForce(1, ULTS)
                                SupportReactionForce.k = cs.GetReactionForce(2, ULTS)
                                Dim UDL1 As Double
                                Dim UDL2 As Double
                                Dim UDL As Double
                                ' The reaction is projected onto local axes 2 and 1 of
                                ' Beam.SpaceBase. Axis 0 is the member axis, as the angle tests
                                ' below use it. Example: a reaction (0,0,12) with SpaceBase(2) =
                                ' (0,0,1) and SpaceBase(1) = (0,1,0) gives UDL1 = 12 and UDL2 = 0.
                                UDL1 = Math.Abs(ScalarProduct(SupportReactionForce, Beam.SpaceBase(2)))
                                UDL2 = Math.Abs(ScalarProduct(SupportReactionForce, Beam.SpaceBase(1)))

                                ' The larger projection decides the pressure direction. An equal
                                ' pair falls to the Else branch and counts as Vertical. Both
                                ' projections are already absolute values here.
                                If UDL2 > UDL1 Then
                                    check.Vertical = False
                                    UDL = Math.Abs(UDL2)
                                Else

                                    check.Vertical = True
                                    UDL = Math.Abs(UDL1)

                                End If

                                'based on the Regelungsgleichung für günstige Bemessung
                                If check.ConcentratedLoad <= UDL Then
                                    ' The largest projection over all type-1 combinations is kept
                                    ' together with its combination index. Because the test is <=,
                                    ' an equal value from a later combination takes over the
                                    ' index. Combination later names the governing combination in
                                    ' the report row of this check.
                                    check.ConcentratedLoad = UDL
                                    check.Combination = ULTS
                                End If
                            End If

                            ' Raised for every result, including the skipped combination types.
                            ULTS += 1
                        Next

                        ' BearingCheck is a reference type, since the neighbour search compares
                        ' entries with Is. Later changes to these objects are therefore seen
                        ' through the list.
                        BearingChecks.Add(check)
                    Next

                    'Fz for point loads 

                    BearingCount = 0
                    ' ichecked and FoundCheck report whether a transverse force sits at a position
                    ' that already has a force check.
                    Dim ichecked As Boolean = False
                    Dim FoundCheck As Integer
                    ' ForcePointIndex is declared outside the force loop. If no force point
                    ' matches a force's position, it keeps the index found for the previous force,
                    ' or 0 for the first force.
                    Dim ForcePointIndex As Integer

                    ' Point forces become bearing checks only when they act far enough across the
                    ' member axis.
                    For Each fm As JalmeTra.clsUIForceOnMember In oUIMember.ForceOnMembers

                        ' Forces with all three components zero are skipped. This also keeps
                        ' Normalize from being called on a zero vector.
                        If Not (fm.FX = 0 And fm.FY = 0 And fm.FZ = 0) Then
                            Dim axis As New ZenneVan.clsVector3D
                            axis.i = fm.FX
                            axis.j = fm.FY
                            axis.k = fm.FZ
                            axis.Normalize()
                            Dim testangle As Double
                            Dim magnitude As Double

                            ' For CoordinateSystem 1 the components are read as local, with FX
                            ' along the member, and the angle is atan(transverse/axial). Math.Atan
                            ' never returns more than pi/2 in size, so this branch stays at or
                            ' below 90 degrees and only the lower bound of the window matters.
                            ' Example: FX 10 and FZ 10 give atan(1) = pi/4, which is 45 degrees.
                            ' FX = 0 is handled separately to avoid dividing by zero.
                            If fm.CoordinateSystem = 1 Then
                                magnitude = Math.Sqrt(fm.FY ^ 2 + fm.FZ ^ 2)
                                If fm.FX = 0 Then
                                    testangle = Math.PI / 2
                                Else
                                    testangle = Math.Abs(Math.Atan(magnitude / fm.FX))
                                End If

                            Else
                                ' Otherwise the normalised global force direction is compared with
                                ' the member axis SpaceBase(0), and acos of the dot product gives
                                ' 0 to pi. Example: a force (0,0,-5) normalised to (0,0,-1)
                                ' against the axis (1,0,0) gives acos(0) = pi/2.
                                testangle = Math.Abs(Math.Acos(ScalarProduct(axis, Beam.SpaceBase(0))))
                            End If

                            ' Only forces between 30 and 150 degrees from the member axis count as
                            ' bearing loads. BearingCount rises only for these, so the names F1,
                            ' F2 and so on count qualifying forces, not all forces on the member.
                            If testangle > Math.PI / 6 And testangle < (5 * Math.PI / 6) Then
                                BearingCount += 1
                                ichecked = False
                                Dim cindex As Integer = 0
                                ' Looks for an earlier force check at exactly this position. Only
                                ' names starting with F are compared, so support (R) and
                                ' connection (E) checks are never merged with forces, while a
                                ' merged name such as F1 + F3 still matches. The comparison is
                                ' exact equality between XCoordinate and fm.Position.
                                For Each che As TimberMember.BearingCheck In BearingChecks
                                    If che.CheckName.StartsWith("F") Then
                                        If che.XCoordinate = fm.Position Then

                                            ichecked = True
                                            FoundCheck = cindex ' BearingCheck Index

                                            Exit For
                                        End If
                                    End If

                                    cindex += 1

                                Next

                                ' ULTS restarts for this force's pass over all combinations.
                                ULTS = 0

                                If ichecked Then
                                    Dim che As TimberMember.BearingCheck
                                    che = BearingChecks(FoundCheck)
                                    ' A second force at an existing check position only extends
                                    ' the name, e.g. F1 becomes F1 + F3. The ConcentratedLoad and
                                    ' Combination of that check stay as they are.
                                    che.CheckName = che.CheckName & " + " & "F" & BearingCount
                                    BearingChecks(FoundCheck) = che

                                End If

                                If Not ichecked Then
                                    Dim otherSupportwidth As Double
                                    otherSupportwidth = oUIMember.OtherSupportWidth

                                    Dim fcheck As New BearingCheck

                                    otherSupportwidth = oUIMember.OtherSupportWidth

                                    fcheck.CheckName = "F" & BearingCount
                                    ' The new check's position is the distance from the start node
                                    ' to the force's node, computed the same way as the support
                                    ' positions.
                                    fcheck.XCoordinate = Math.Sqrt((fm.Node.x - oUIMember.StartNode.x) ^ 2 + (fm.Node.y - oUIMember.StartNode.y) ^ 2 + (fm.Node.z - oUIMember.StartNode.z) ^ 2)
                                    fcheck.BearingLenght = otherSupportwidth / 1000

                                    Dim fi As Integer = 0

                                    ' Finds the first force point within 0.01 of the force's
                                    ' position in the first result. That index is then used for
                                    ' every combination.
                                    For Each f In Beam.Results(0).ForcePoints
                                        If Math.Abs(f.Position - fm.Position) < 0.01 Then
                                            ForcePointIndex = fi

                                            Exit For
                                        End If
                                        fi += 1

                                    Next
                                    For Each fr In Beam.Results
                                        If DesignCode.LoadCombinations(ULTS).CombinationType = 1 Then

                                            Dim UDL As Double

                                            ' UDL1 and UDL2 are Integer, so each assignment rounds
                                            ' the Double force component to a whole number. VB
                                            ' rounds halves to even: 12.4 becomes 12 and 2.5
                                            ' becomes 2.
                                            Dim UDL1 As Integer = 0
                                            Dim UDL2 As Integer = 0
                                            ' At the first or last point, the internal force at
                                            ' that point is taken as the load itself.
                                            If ForcePointIndex = 0 Then

                                                UDL1 = Beam.Results(ULTS).ForcePoints(ForcePointIndex).Vector.k
                                                UDL2 = Beam.Results(ULTS).ForcePoints(ForcePointIndex).Vector.j

                                            End If

                                            If ForcePointIndex = Beam.Results(0).ForcePoints.Count - 1 Then

                                                UDL1 = Beam.Results(ULTS).ForcePoints(ForcePointIndex).Vector.k
                                                UDL2 = Beam.Results(ULTS).ForcePoints(ForcePointIndex).Vector.j

                                            End If

                                            ' At an inner point, the load is the jump in the k and
                                            ' j force components between the two neighbouring
                                            ' points. Example: a k component of 8 before the point
                                            ' and -4 after it gives UDL1 = 12.
                                            If ForcePointIndex > 0 And ForcePointIndex < Beam.Results(0).ForcePoints.Count - 1 Then

                                                UDL1 = Beam.Results(ULTS).ForcePoints(ForcePointIndex - 1).Vector.k - Beam.Results(ULTS).ForcePoints(ForcePointIndex + 1).Vector.k
                                                UDL2 = Beam.Results(ULTS).ForcePoints(ForcePointIndex - 1).Vector.j - Beam.Results(ULTS).ForcePoints(ForcePointIndex + 1).Vector.j

                                            End If

                                            ' Unlike the support case, these values can be
                                            ' negative, so magnitudes are compared. A tie counts
                                            ' as Vertical.
                                            If Math.Abs(UDL2) > Math.Abs(UDL1) Then
                                                fcheck.Vertical = False
                                                UDL = Math.Abs(UDL2)
                                            Else

                                                fcheck.Vertical = True
                                                UDL = Math.Abs(UDL1)

                                            End If

                                            'based on the Regelungsgleichung für günstige Bemessung
                                            If fcheck.ConcentratedLoad <= UDL Then
                                                fcheck.ConcentratedLoad = UDL
                                                fcheck.Combination = ULTS
                                            End If
                                        End If

                                        ULTS += 1

                                    Next
                                    BearingChecks.Add(fcheck)

                                End If
                            End If
                        End If
                    Next

                    'Fy and Fx
                    Dim Efound As Boolean = True
                    ' Connection checks are named E1, E2 and so on, counting only the connecting
                    ' members that pass the angle test.
                    BearingCount = 1
                    ' ii holds the connecting beam's last force point index. It is used when the
                    ' end node of that beam is the one touching this member.
                    Dim ii As Integer

                    For Each ConnectingMember In oUIMember.ConnectingMembers
                        ' Connectingbeam is untyped, so SpaceBase, Results and Section are
                        ' resolved at run time for whichever steel, timber or concrete beam object
                        ' is found. A connecting member of none of these three kinds leaves it
                        ' Nothing, and the angle calculation then throws a NullReferenceException.
                        Dim Connectingbeam
                        Dim BearingDirectionAngle As Double
                        If TypeOf ConnectingMember Is clsUISteelMember Then
                            Connectingbeam = oModel.GetElement(ConnectingMember.Name, "clsBeamSteel")
                        End If
                        If TypeOf ConnectingMember Is clsUITimberMember Then
                            Connectingbeam = oModel.GetElement(ConnectingMember.Name, "clsBeamTimber")
                        End If
                        If TypeOf ConnectingMember Is clsUIConcreteMember Then
                            Connectingbeam = oModel.GetElement(ConnectingMember.Name, "clsBeamConcrete")
                        End If
                        ' The angle between the two member axes comes from acos of their dot
                        ' product, which lies between 0 and pi for unit axes.
                        BearingDirectionAngle = Math.Acos(ScalarProduct(Connectingbeam.SpaceBase(0), Beam.SpaceBase(0)))

                        ' Only connections more than 50 degrees (5*pi/18) off this member's axis
                        ' get a bearing check. A perpendicular joist gives pi/2. Because acos can
                        ' reach pi, an angle of 170 degrees also passes.
                        If Math.Abs(BearingDirectionAngle) > (5 * Math.PI / 18) Then
                            ULTS = 0
                            Dim check As New BearingCheck

                            check.CheckName = "E" & BearingCount
                            BearingCount += 1
                            ' Locates the connecting member's node among this beam's intermediate
                            ' nodes. Efound records which end of the connecting member touches
                            ' here: True for its start, False for its end. That choice selects its
                            ' first or last force point below.
                            For Each n In Beam.IntermediateNodes.Values
                                If ConnectingMember.StartNode.Name = n.Name Then
                                    check.XCoordinate = Math.Sqrt((n.x - Beam.StartNode.x) ^ 2 + (n.y - Beam.StartNode.y) ^ 2 + (n.z - Beam.StartNode.z) ^ 2)
                                    Efound = True
                                End If
                                If ConnectingMember.EndNode.Name = n.Name Then
                                    check.XCoordinate = Math.Sqrt((n.x - Beam.StartNode.x) ^ 2 + (n.y - Beam.StartNode.y) ^ 2 + (n.z - Beam.StartNode.z) ^ 2)
                                    Efound = False
                                End If
                            Next
                            ' Shared end nodes override the intermediate search: position 0 at
                            ' this beam's start, the full start-to-end distance at its end. If no
                            ' node matches at all, XCoordinate stays 0 and Efound keeps the value
                            ' from the previous connecting member, which is True at first.
                            If ConnectingMember.StartNode.Name = Beam.StartNode.Name Then
                                check.XCoordinate = 0
                                Efound = True
                            End If
                            If ConnectingMember.EndNode.Name = Beam.StartNode.Name Then
                                check.XCoordinate = 0
                                Efound = False
                            End If
                            If ConnectingMember.StartNode.Name = Beam.EndNode.Name Then

                                check.XCoordinate = Math.Sqrt((Beam.EndNode.x - Beam.StartNode.x) ^ 2 + (Beam.EndNode.y - Beam.StartNode.y) ^ 2 + (Beam.EndNode.z - Beam.StartNode.z) ^ 2)
                                Efound = True
                            End If
                            If ConnectingMember.EndNode.Name = Beam.EndNode.Name Then

                                check.XCoordinate = Math.Sqrt((Beam.EndNode.x - Beam.StartNode.x) ^ 2 + (Beam.EndNode.y - Beam.StartNode.y) ^ 2 + (Beam.EndNode.z - Beam.StartNode.z) ^ 2)
                                Efound = False
                            End If

                            'precalculation Bearing lenght
                            For Each y In Beam.Results
                                ' The connecting beam's results are indexed with the same ULTS.
                                ' Its Results must therefore follow the same combination order as
                                ' this beam's.
                                If DesignCode.LoadCombinations(ULTS).CombinationType = 1 Then
                                    Dim ConnectingMemberDirection As New ZenneVan.clsVector3D
                                    If Efound = True Then
                                        ' Rotates the connecting beam's end force from its local
                                        ' axes into global ones. Each global component is the sum
                                        ' of SpaceBase(n) times local component n. Example: with
                                        ' identity axes, a local force (0,0,5) stays (0,0,5).
                                        ConnectingMemberDirection.i = Connectingbeam.SpaceBase(0).i * Connectingbeam.Results(ULTS).ForcePoints(0).Vector.i _
                                            + Connectingbeam.SpaceBase(1).i * Connectingbeam.Results(ULTS).ForcePoints(0).Vector.j _
                                            + Connectingbeam.SpaceBase(2).i * Connectingbeam.Results(ULTS).ForcePoints(0).Vector.k

                                        ConnectingMemberDirection.j = Connectingbeam.SpaceBase(0).j * Connectingbeam.Results(ULTS).ForcePoints(0).Vector.i _
                                            + Connectingbeam.SpaceBase(1).j * Connectingbeam.Results(ULTS).ForcePoints(0).Vector.j _
                                            + Connectingbeam.SpaceBase(2).j * Connectingbeam.Results(ULTS).ForcePoints(0).Vector.k

                                        ConnectingMemberDirection.k = Connectingbeam.SpaceBase(0).k * Connectingbeam.Results(ULTS).ForcePoints(0).Vector.i _
                                            + Connectingbeam.SpaceBase(1).k * Connectingbeam.Results(ULTS).ForcePoints(0).Vector.j _
                                            + Connectingbeam.SpaceBase(2).k * Connectingbeam.Results(ULTS).ForcePoints(0).Vector.k

                                    Else
                                        ii = Connectingbeam.Results(ULTS).ForcePoints.Count - 1

                                        ConnectingMemberDirection.i = Connectingbeam.SpaceBase(0).i * Connectingbeam.Results(ULTS).ForcePoints(ii).Vector.i _
                                            + Connectingbeam.SpaceBase(1).i * Connectingbeam.Results(ULTS).ForcePoints(ii).Vector.j _
                                            + Connectingbeam.SpaceBase(2).i * Connectingbeam.Results(ULTS).ForcePoints(ii).Vector.k

                                        ConnectingMemberDirection.j = Connectingbeam.SpaceBase(0).j * Connectingbeam.Results(ULTS).ForcePoints(ii).Vector.i _
                                            + Connectingbeam.SpaceBase(1).j * Connectingbeam.Results(ULTS).ForcePoints(ii).Vector.j _
                                            + Connectingbeam.SpaceBase(2).j * Connectingbeam.Results(ULTS).ForcePoints(ii).Vector.k

                                        ConnectingMemberDirection.k = Connectingbeam.SpaceBase(0).k * Connectingbeam.Results(ULTS).ForcePoints(ii).Vector.i _
                                            + Connectingbeam.SpaceBase(1).k * Connectingbeam.Results(ULTS).ForcePoints(ii).Vector.j _
                                            + Connectingbeam.SpaceBase(2).k * Connectingbeam.Results(ULTS).ForcePoints(ii).Vector.k

                                    End If

                                    Dim UDL As Double
                                    Dim UDL1 As Double
                                    Dim UDL2 As Double

                                    ' The global force is projected onto this member's local axes
                                    ' 2 and 1, as for supports. Here the values keep their sign
                                    ' until the magnitude comparison.
                                    UDL1 = ScalarProduct(ConnectingMemberDirection, Beam.SpaceBase(2))
                                    UDL2 = ScalarProduct(ConnectingMemberDirection, Beam.SpaceBase(1))

                                    If Math.Abs(UDL2) > Math.Abs(UDL1) Then
                                        check.Vertical = False
                                        UDL = Math.Abs(UDL2)
                                    Else

                                        check.Vertical = True
                                        UDL = Math.Abs(UDL1)

                                    End If

                                    Dim Direction As New ZenneVan.clsVector3D
                                    ' Direction is the cross product of the two member axes, so it
                                    ' is perpendicular to both.
                                    Direction = CrossProducts(Connectingbeam.SpaceBase(0), Beam.SpaceBase(0), True)
                                    Dim width1 As New ZenneVan.clsVector3D
                                    Dim width2 As New ZenneVan.clsVector3D
                                    ' width1 and width2 are the connecting beam's local axes 2 and
                                    ' 1, scaled by its section height h and width w.
                                    width1.i = Connectingbeam.SpaceBase(2).i
                                    width1.j = Connectingbeam.SpaceBase(2).j
                                    width1.k = Connectingbeam.SpaceBase(2).k
                                    width2.i = Connectingbeam.SpaceBase(1).i
                                    width2.j = Connectingbeam.SpaceBase(1).j
                                    width2.k = Connectingbeam.SpaceBase(1).k

                                    width1.i = width1.i * Connectingbeam.Section.h
                                    width1.j = width1.j * Connectingbeam.Section.h
                                    width1.k = width1.k * Connectingbeam.Section.h

                                    width2.i = width2.i * Connectingbeam.Section.w
                                    width2.j = width2.j * Connectingbeam.Section.w
                                    width2.k = width2.k * Connectingbeam.Section.w

                                    Dim w1 As Double
                                    Dim w2 As Double

                                    ' For a unit Direction, Direction x (v x Direction) is the
                                    ' part of v perpendicular to Direction. w1 and w2 are
                                    ' therefore the connecting section's height and width measured
                                    ' across the contact. Example: this member along x and the
                                    ' connecting beam along y, with axis 2 = z and axis 1 along x,
                                    ' give Direction along z. width1 then vanishes and w2 = w.
                                    w1 = (CrossProducts(Direction, CrossProducts(width1, Direction, False), False).Length)
                                    w2 = (CrossProducts(Direction, CrossProducts(width2, Direction, False), False).Length)

                                    Dim width As Double

                                    ' The larger projected extent is used as the contact width.
                                    If w1 > w2 Then

                                        width = w1

                                    Else

                                        width = w2

                                    End If
                                    Dim Bearinglenght As Double
                                    Bearinglenght = 1

                                    ' A manual member width replaces the geometric result and is
                                    ' divided by 1000 like the support widths.
                                    If Beam.UseManualMemberwidth Then
                                        Bearinglenght = Beam.MemberSupportWidth / 1000

                                    Else

                                        ' Dividing by the sine of the connection angle lengthens
                                        ' the contact for skewed members. Example: width 0.1 at 90
                                        ' degrees stays 0.1; at 50 degrees it becomes 0.1 / 0.766,
                                        ' about 0.13.
                                        Bearinglenght = width / (Math.Sin(BearingDirectionAngle))

                                    End If

                                    ' The bearing length does not depend on the combination, so
                                    ' each type-1 pass writes the same value.
                                    check.BearingLenght = Bearinglenght
                                    If check.ConcentratedLoad <= UDL Then
                                        check.ConcentratedLoad = UDL
                                        check.Combination = ULTS
                                    End If

                                End If
                                ULTS += 1

                            Next

                            BearingChecks.Add(check)
                        End If
                    Next

                    ' The section receives the full list first. The values of each single check
                    ' are then set one by one below before it is rated.
                    CrossSection.BearingChecks = BearingChecks

                    Dim prevdist As Double
                    Dim nextdist As Double

                    ' For each check, finds the clear gap to the nearest check on either side:
                    ' centre distance minus half of both bearing lengths. Example: this check at
                    ' 2.0 with length 0.1 and a neighbour at 1.0 with length 0.2 give 2.0 - 1.0 -
                    ' 0.05 - 0.1 = 0.85.
                    For Each chi As BearingCheck In BearingChecks
                        ' Both gaps start at a very large value. That value is only lowered by a
                        ' closer check and is passed on unchanged when no check lies on that side.
                        nextdist = 1000000000000.0
                        prevdist = 1000000000000.0

                        For Each check As BearingCheck In BearingChecks
                            ' Is skips only this same object. A different check at the same
                            ' position is still compared.
                            If Not (check Is chi) Then
                                If check.XCoordinate < chi.XCoordinate Then

                                    If chi.XCoordinate - check.XCoordinate - chi.BearingLenght * 0.5 - check.BearingLenght * 0.5 < prevdist Then
                                        prevdist = chi.XCoordinate - check.XCoordinate - chi.BearingLenght * 0.5 - check.BearingLenght * 0.5
                                    End If
                                End If
                                If check.XCoordinate > chi.XCoordinate Then
                                    If check.XCoordinate - chi.XCoordinate - chi.BearingLenght * 0.5 - check.BearingLenght * 0.5 < nextdist Then
                                        nextdist = check.XCoordinate - chi.XCoordinate - chi.BearingLenght * 0.5 - check.BearingLenght * 0.5

                                    End If
                                End If
                                ' Overlapping bearings give a negative gap, which is clamped to 0.
                                If prevdist < 0 Then
                                    prevdist = 0
                                End If
                                If nextdist < 0 Then
                                    nextdist = 0
                                End If
                                ' Two checks at exactly the same position force both gaps to 0.
                                ' Later checks can only lower a gap, so the gaps stay 0.
                                If check.XCoordinate = chi.XCoordinate Then
                                    prevdist = 0
                                    nextdist = 0
                                End If
                            End If

                        Next

                        ' The gaps are stored on the check for the printed pass. The section is
                        ' then loaded with this check's values before it is rated.
                        chi.PreviousBearingDistance = prevdist
                        chi.NextBearingDistance = nextdist
                        CrossSection.xCoordinate = chi.XCoordinate
                        CrossSection.BearingLength = chi.BearingLenght
                        CrossSection.PreviousBearingDistance = chi.PreviousBearingDistance
                        CrossSection.NextBearingdistance = chi.NextBearingDistance
                        CrossSection.VerticalCompression = chi.Vertical
                        CrossSection.ConcentratedLoad = chi.ConcentratedLoad

                        ' CalculateBearingPressure rates the check from the values just set, and
                        ' its ratio is stored on the check. URBearing keeps the largest ratio over
                        ' all checks, starting from its current field value.
                        CrossSection.CalculateBearingPressure()
                        chi.UR = CrossSection.URBearingPressure
                        If URBearing <= CrossSection.URBearingPressure Then
                            URBearing = CrossSection.URBearingPressure

                        End If
                    Next

                    'Design Member for every Load Combination

                    ULTS = 0
                    ' Section checks for every result. Only type-1 combinations are rated, but the
                    ' distribution types are set for every index.
                    For Each BeamResult As JalmeTra.clsBeamResults In Beam.Results
                        Dim LC As JalmeTra.clsLoadCombination = DesignCode.LoadCombinations(ULTS)

                        ' MyDist and MzDist come from Beam's per-combination lists, indexed by the
                        ' same ULTS.
                        CrossSection.MyDist = Beam.MyDistributionTypes(ULTS)
                        CrossSection.MzDist = Beam.MzDistributionTypes(ULTS)

                        'save Max Positiv and Negativ Normal Forcesof combination into a List

                        If LC.CombinationType = 1 Then
                            ' Scans the axial component i of all force points for its smallest
                            ' value, starting from 0. Example: 5, -3, -8 gives -8, while
                            ' all-positive values such as 5 and 2 leave it at 0. The value is
                            ' stored per combination as MaxNormalForce and handed to every point
                            ' check of that combination.
                            Dim MaxcounterN As Integer = 0

                            Dim MaxValueN As Double = 0

                            While MaxcounterN <= (BeamResult.ForcePoints.Count - 1)

                                If MaxValueN > BeamResult.ForcePoints(MaxcounterN).Vector.i Then
                                    MaxValueN = BeamResult.ForcePoints(MaxcounterN).Vector.i
                                End If
                                MaxcounterN += 1
                            End While

                            MaxNormalForce(ULTS) = MaxValueN

                            ' End moments come from the first and last moment points, the mid
                            ' moment from the Index found at the start. EndMomentY indexes
                            ' MomentPoints with the force point count, so both lists must have the
                            ' same length.
                            CrossSection.StartMomentY = BeamResult.MomentPoints(0).Vector.j
                            CrossSection.EndMomentY = BeamResult.MomentPoints(BeamResult.ForcePoints.Count - 1).Vector.j
                            CrossSection.MidMomentY = BeamResult.MomentPoints(Index).Vector.j

                            ' At every force point, all six internal force components and the
                            ' combination's axial value are loaded. The report buffer is then
                            ' cleared and the six calculations run in this fixed order.
                            For j = 0 To (BeamResult.ForcePoints.Count - 1)

                                CrossSection.xCoordinate = Beam.Results(ULTS).ForcePoints(j).Position
                                CrossSection.NormalForce = BeamResult.ForcePoints(j).Vector.i
                                CrossSection.ShearY = BeamResult.ForcePoints(j).Vector.j
                                CrossSection.ShearZ = BeamResult.ForcePoints(j).Vector.k
                                CrossSection.MaxNormalForce = MaxNormalForce(ULTS)
                                CrossSection.MomentX = BeamResult.MomentPoints(j).Vector.i
                                CrossSection.MomentY = BeamResult.MomentPoints(j).Vector.j
                                CrossSection.MomentZ = BeamResult.MomentPoints(j).Vector.k

                                CrossSection.ClearReport()
                                CrossSection.CalculateNormalForce()
                                CrossSection.CalculateShear("Z")
                                CrossSection.CalculateShear("Y")
                                CrossSection.Calculate()
                                CrossSection.CalculateBuckling()
                                CrossSection.CalculateLateralTorsionalBuckling()

                                ' Per-point envelopes: URshearZ(j) holds the largest ratio at
                                ' point j over all combinations. These arrays are written by
                                ' index, so they must already have at least one slot per force
                                ' point.
                                If URshearZ(j) < CrossSection.URShearZ Then
                                    URshearZ(j) = CrossSection.URShearZ
                                End If

                                ' The overall maximum keeps the first combination and point that
                                ' reached its value, because the strict test does not let a later
                                ' equal ratio replace them. The stored combination and point are
                                ' the ones recalculated for the printed report.
                                If MaxURShearZValue < CrossSection.URShearZ Then
                                    MaxURShearZValue = CrossSection.URShearZ
                                    MaxURShearZCombination = ULTS
                                    MaxURshearZPoint = j
                                End If

                                If URshearY(j) < CrossSection.URShearY Then
                                    URshearY(j) = CrossSection.URShearY
                                End If

                                If MaxURShearYValue < CrossSection.URShearY Then
                                    MaxURShearYValue = CrossSection.URShearY
                                    MaxURShearYCombination = ULTS
                                    MaxURShearYPoint = j
                                End If

                                If URY(j) < CrossSection.URY Then
                                    URY(j) = CrossSection.URY
                                End If

                                If MaxURYValue < CrossSection.URY Then
                                    MaxURYValue = CrossSection.URY
                                    MaxURYCombination = ULTS
                                    MaxURYPoint = j
                                End If

                                If URZ(j) < CrossSection.URZ Then
                                    URZ(j) = CrossSection.URZ
                                End If

                                If MaxURZValue < CrossSection.URZ Then
                                    MaxURZValue = CrossSection.URZ
                                    MaxURZCombination = ULTS
                                    MaxURZPoint = j
                                End If

                                ' The bi-axial ratio is enveloped and maximised the same way. Its
                                ' combination is the one named as weakest when bi-axial bending
                                ' governs.
                                If URBiAxial(j) < CrossSection.URBiAxial Then
                                    URBiAxial(j) = CrossSection.URBiAxial
                                End If

                                If MaxURBiAxialValue < CrossSection.URBiAxial Then
                                    MaxURBiAxialValue = CrossSection.URBiAxial
                                    MaxURBiAxialCombination = ULTS
                                    MaxURBiAxialPoint = j
                                End If

                                ' The buckling maximum also decides which distribution types are
                                ' reloaded when buckling is printed.
                                If URBuckling(j) < CrossSection.URBuckling Then
                                    URBuckling(j) = CrossSection.URBuckling
                                End If

                                If MaxURBucklingValue < CrossSection.URBuckling Then
                                    MaxURBucklingValue = CrossSection.URBuckling
                                    MaxURBucklingCombination = ULTS
                                    MaxURBucklingPoint = j
                                End If

                                ' The lateral torsional buckling maximum decides whose end and mid
                                ' moments are reloaded for the printed check.
                                If URLateralTorsionalBuckling(j) < CrossSection.URLateralTorsionalBuckling Then
                                    URLateralTorsionalBuckling(j) = CrossSection.URLateralTorsionalBuckling
                                End If

                                If MaxURLateralTorsionalBucklingValue < CrossSection.URLateralTorsionalBuckling Then
                                    MaxURLateralTorsionalBucklingValue = CrossSection.URLateralTorsionalBuckling
                                    MaxURLateralTorsionalBucklingCombination = ULTS
                                    MaxURLateralTorsionalBucklingPoint = j
                                End If

                                ' The normal force maximum gives the point whose forces are loaded
                                ' first in the printing block.
                                If URNormalforce(j) < CrossSection.URNormalForce Then
                                    URNormalforce(j) = CrossSection.URNormalForce
                                End If

                                If MaxURNormalForceValue < CrossSection.URNormalForce Then
                                    MaxURNormalForceValue = CrossSection.URNormalForce
                                    MaxURNormalForceCombination = ULTS
                                    MaxURNormalForcePoint = j
                                End If

                            Next

                        End If
                        ' Raised for all results, so the next index still matches the next
                        ' combination.
                        ULTS += 1

                    Next

                    'Deformation Check

                    Dim FirstResult As New JalmeTra.clsBeamResults
                    ' Point positions for the deflection lists and diagrams come from the first
                    ' result.
                    FirstResult = Beam.Results(0)

                    ' k is the k_def value printed in the report, and it scales every long-term
                    ' term below. Example: k = 0.6 turns a 4 mm dead-load deflection into 6.4 mm.
                    CrossSection.CalculateKdef()
                    Dim k As Double

                    k = CrossSection.kdef

                    ' Instantaneous vertical deflections are split into three lists: listW for
                    ' lead case 1, listQ for four lead case numbers that depend on the national
                    ' annex, and listP for every other lead case. DefVal must be a class, since
                    ' psi0 and psi2 are later written through Item(i).
                    Dim listW As New List(Of DefVal)
                    Dim listP As New List(Of DefVal)
                    Dim listQ As New List(Of DefVal)

                    ' wp, wq and wptot hold combined long-term values built from these lists. Each
                    ' entry is tagged with its lead case and point index.
                    Dim wp As New List(Of DeformationValues)
                    Dim wq As New List(Of DeformationValues)
                    Dim wptot As New List(Of DeformationValues)

                    ' totalMax is the governing long-term value and wMauersicht the largest value
                    ' of the summed instantaneous curve. Both start at 0, and only a strictly
                    ' larger magnitude replaces them.
                    Dim totalMax As Double = 0
                    Dim wMauersicht As Double = 0

                    Dim totalMaxind As Integer
                    Dim totalMaxda As Integer
                    Dim totalMaxcase As Integer

                    ' These flags record which list produced totalMax. They then decide how the
                    ' curves are rebuilt afterwards.
                    Dim hasWQPsi As Boolean
                    Dim hasWQQP As Boolean
                    Dim hasWQF As Boolean
                    Dim hasQP As Boolean
                    Dim hasF As Boolean

                    ' The lists are filled point by point and, within a point, in combination
                    ' order. Only type-0 combinations contribute, and combination Nr n reads
                    ' result n - 1, so Nr is one-based.
                    For i = 0 To FirstResult.ForcePoints.Count - 1

                        For Each LoadCombination In DesignCode.LoadCombinations
                            Dim w As New DefVal

                            If LoadCombination.CombinationType = 0 Then

                                ' Lead case 1 goes to listW, and other lead cases are sorted by
                                ' national annex. With a national annex other than Austria,
                                ' Germany or EN, they are not stored at all.
                                If Not LoadCombination.LeadingCaseNr = 1 Then

                                    If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then

                                        ' Austria: lead cases 13 to 16 go to listQ and all others
                                        ' to listP.
                                        If LoadCombination.LeadingCaseNr = 13 Or LoadCombination.LeadingCaseNr = 14 Or LoadCombination.LeadingCaseNr = 15 Or LoadCombination.LeadingCaseNr = 16 Then

                                            ' The k component of TiltedDeformations times 1000,
                                            ' the unit in which these values are printed in mm.
                                            w.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.k
                                            w.leadCaseNr = LoadCombination.LeadingCaseNr
                                            w.index = i
                                            listQ.Add(w)
                                        Else
                                            w.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.k
                                            w.leadCaseNr = LoadCombination.LeadingCaseNr
                                            w.index = i
                                            listP.Add(w)
                                        End If

                                    ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Germany Then

                                        ' Germany uses lead cases 14 to 17 for listQ.
                                        If LoadCombination.LeadingCaseNr = 14 Or LoadCombination.LeadingCaseNr = 15 Or LoadCombination.LeadingCaseNr = 16 Or LoadCombination.LeadingCaseNr = 17 Then

                                            w.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.k
                                            w.leadCaseNr = LoadCombination.LeadingCaseNr
                                            w.index = i
                                            listQ.Add(w)
                                        Else
                                            w.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.k
                                            w.leadCaseNr = LoadCombination.LeadingCaseNr
                                            w.index = i
                                            listP.Add(w)
                                        End If
                                    ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.EN Then

                                        ' EN uses lead cases 12 to 15 for listQ.
                                        If LoadCombination.LeadingCaseNr = 12 Or LoadCombination.LeadingCaseNr = 13 Or LoadCombination.LeadingCaseNr = 14 Or LoadCombination.LeadingCaseNr = 15 Then
                                            w.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.k
                                            w.leadCaseNr = LoadCombination.LeadingCaseNr
                                            w.index = i
                                            listQ.Add(w)

                                        Else
                                            w.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.k
                                            w.leadCaseNr = LoadCombination.LeadingCaseNr
                                            w.index = i
                                            listP.Add(w)
                                        End If
                                    End If

                                ElseIf LoadCombination.LeadingCaseNr = 1 Then
                                    ' Later lookups such as listW(point) treat listW as holding
                                    ' one entry per point. That holds when exactly one type-0
                                    ' combination has lead case 1.
                                    w.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.k
                                    w.leadCaseNr = LoadCombination.LeadingCaseNr
                                    w.index = i
                                    listW.Add(w)
                                End If
                            End If
                        Next
                    Next

                    Dim wp_QP() As Double
                    Dim wp_Dead() As Double
                    Dim wwhole() As Double

                    ' wp_QP(i) sums all listP values at point i, giving the instantaneous
                    ' deflection of every listP case together. The array has one spare slot at the
                    ' end. It stays Nothing when listP is empty, and every later read of it is
                    ' reached only when listP has entries.
                    If listP.Count > 0 Then
                        ReDim wp_QP(FirstResult.ForcePoints.Count)

                        For i = 0 To FirstResult.ForcePoints.Count - 1

                            For Each w As DefVal In listP

                                If w.index = i Then
                                    wp_QP(i) += w.wValue

                                End If

                            Next
                        Next

                    End If
                    ' psi0 and psi2 are copied from the load case whose Nr equals the entry's lead
                    ' case. An entry with no matching load case keeps its default values.
                    If listQ.Count > 0 Then

                        For i = 0 To (listQ.Count - 1)
                            For Each defvaluecase As JalmeTra.clsLoadCase In DesignCode.LoadCases
                                If listQ(i).leadCaseNr = defvaluecase.Nr Then
                                    listQ.Item(i).psi0 = defvaluecase.Psi0
                                    listQ.Item(i).psi2 = defvaluecase.Psi2
                                End If
                            Next
                        Next

                    End If

                    If listP.Count > 0 Then

                        For i = 0 To (listP.Count - 1)
                            For Each defvaluecase As JalmeTra.clsLoadCase In DesignCode.LoadCases
                                If listP(i).leadCaseNr = defvaluecase.Nr Then
                                    listP.Item(i).psi0 = defvaluecase.Psi0
                                    listP.Item(i).psi2 = defvaluecase.Psi2
                                End If
                            Next
                        Next

                    End If

                    ' wp_Dead first keeps the instantaneous dead-load value of each entry, and
                    ' only then is the listW value raised to its long-term value. Example: 4 mm
                    ' with k 0.6 leaves wp_Dead at 4 and listW at 6.4. Swapping the two statements
                    ' would store the long-term value in both.
                    If listW.Count > 0 Then

                        ReDim wp_Dead(listW.Count)

                        For i = 0 To listW.Count - 1

                            wp_Dead(i) = listW.Item(i).wValue

                            listW.Item(i).wValue = listW.Item(i).wValue * (1 + k)
                        Next
                    End If

                    'calculation of wpQP(dead+live)
                    If listP.Count > 0 Then
                        ' Each listP entry is taken in turn as the leading case. At its point the
                        ' sum collects the entry's own value times (1 + k*psi2), the long-term
                        ' listW value, and every other lead case at that point times (psi0 +
                        ' k*psi2). This is the same form as the u_inf formula the report prints.
                        For i = 0 To listP.Count - 1
                            Dim w As New DeformationValues
                            w.wValue = 0
                            For j = 0 To listP.Count - 1
                                'check if wp has a psi2 factor for the deflection by checking if it has the same lead case
                                If listP.Item(i).leadCaseNr = listP.Item(j).leadCaseNr And listP.Item(i).index = listP.Item(j).index Then
                                    ' Example: lead case A with 3 mm, psi2 0.3 and k 0.6 gives 3 *
                                    ' 1.18 = 3.54. Adding listW 6.4 gives 9.94. An accompanying
                                    ' lead case B of 2 mm with psi0 0.7 and psi2 0.3 adds 2 * 0.88
                                    ' = 1.76, for a total of 11.70.
                                    w.wValue += listP.Item(i).wValue * (1 + k * listP.Item(i).psi2)
                                    w.leadCaseNr = listP.Item(i).leadCaseNr
                                    w.index = listP.Item(i).index
                                    If listW.Count > 0 Then
                                        ' When the summed value is negligible next to the dead
                                        ' load (ratio below 1e-10), the entry is relabelled lead
                                        ' case 1, so the reported governing case becomes the dead
                                        ' load. Both branches add the same listW value.
                                        If Math.Abs(w.wValue / listW(listP(i).index).wValue) < 0.0000000001 Then
                                            w.leadCaseNr = 1
                                            w.wValue += listW(listP(i).index).wValue

                                        Else
                                            w.wValue += listW(listP(i).index).wValue

                                        End If
                                    End If
                                ElseIf Not listP.Item(i).leadCaseNr = listP.Item(j).leadCaseNr And listP.Item(i).index = listP.Item(j).index Then
                                    w.wValue += listP.Item(j).wValue * (listP.Item(j).psi0 + k * listP.Item(j).psi2)

                                End If
                            Next
                            ' wp gets one entry per listP entry.
                            wp.Add(w)

                        Next
                    End If

                    'calculation of w for ch (psi0) and fr(psi1) and qp(2) for Wind G + WQEH
                    If listQ.Count > 0 And wp.Count > 0 Then
                        ' wq adds each listQ entry at the same point to each wp entry as an
                        ' accompanying action, times (psi0 + k*psi2). The result keeps the wp lead
                        ' case and records the listQ lead case in windCaseNr.
                        For i = 0 To wp.Count - 1

                            For j = 0 To listQ.Count - 1
                                Dim wwq As New DeformationValues
                                If wp(i).index = listQ(j).index Then
                                    wwq.leadCaseNr = wp(i).leadCaseNr
                                    wwq.wValue = wp(i).wValue + listQ(j).wValue * (listQ(j).psi0 + k * listQ(j).psi2)
                                    wwq.windCaseNr = listQ(j).leadCaseNr
                                    wwq.index = wp(i).index
                                    wq.Add(wwq)
                                End If
                            Next

                        Next

                    End If
                    'calculation of w for ch(psi0) fr(psi1) qp(psi2) for only Wind WEH's
                    If listQ.Count > 0 Then
                        ' wptot takes each listQ entry as the leading action, times (1 + psi2*k),
                        ' plus the long-term listW value at its point.
                        For i = 0 To listQ.Count - 1
                            Dim wwp As New DeformationValues
                            ' Without listP entries, one wptot entry is made per listQ entry.
                            If listP.Count = 0 Then
                                wwp.leadCaseNr = listQ(i).leadCaseNr

                                wwp.wValue = listQ(i).wValue * (1 + (listQ(i).psi2 * k))
                                If listW.Count > 0 Then
                                    ' Both branches add the same listW value; the ratio test only
                                    ' decides whether the entry is relabelled lead case 1. A listW
                                    ' value that is not positive skips the test, which avoids
                                    ' dividing by zero.
                                    If listW(listQ(i).index).wValue > 0 Then
                                        If Math.Abs(wwp.wValue / listW(listQ(i).index).wValue) < 0.0000000001 Then

                                            wwp.leadCaseNr = 1
                                            wwp.wValue += listW(listQ(i).index).wValue

                                        Else
                                            wwp.wValue += listW(listQ(i).index).wValue

                                        End If

                                    Else

                                        wwp.wValue += listW(listQ(i).index).wValue

                                    End If

                                End If
                                wwp.index = listQ(i).index
                                wptot.Add(wwp)

                            ElseIf listP.Count > 0 Then
                                ' With listP entries, one wptot entry is made for each listP entry
                                ' at the same point. Each such entry adds that single listP value
                                ' times (psi0 + psi2*k).
                                For j = 0 To listP.Count - 1

                                    If listQ(i).index = listP(j).index Then
                                        wwp.leadCaseNr = listQ(i).leadCaseNr

                                        wwp.wValue = listQ(i).wValue * (1 + listQ(i).psi2 * k) + listP(j).wValue * (listP(j).psi0 + listP(j).psi2 * k)

                                        If listW.Count > 0 Then
                                            If listW(listQ(i).index).wValue > 0 Then
                                                If Math.Abs(wwp.wValue / listW(listQ(i).index).wValue) < 0.0000000001 Then
                                                    wwp.leadCaseNr = 1
                                                    wwp.wValue += listW(listQ(i).index).wValue

                                                Else
                                                    wwp.wValue += listW(listQ(i).index).wValue

                                                End If
                                            Else

                                                wwp.wValue += listW(listQ(i).index).wValue

                                            End If
                                        End If
                                        wwp.index = listQ(i).index
                                        wptot.Add(wwp)
                                    End If
                                Next
                            End If
                        Next

                    End If

                    'finding the max value of all

                    hasQP = False
                    hasWQPsi = False
                    hasWQQP = False
                    hasWQF = False
                    hasF = False

                    ' totalMax is chosen by magnitude but keeps its sign. Without listQ entries it
                    ' comes from wp, or from listW when listP is also empty. totalMaxda holds its
                    ' lead case and totalMaxind its point.
                    If listQ.Count = 0 Then
                        If listP.Count > 0 Then
                            'Quasi Permanent + Frequent

                            hasQP = True
                            For Each wpvalue In wp
                                If Math.Abs(wpvalue.wValue) > Math.Abs(totalMax) Then
                                    totalMax = wpvalue.wValue
                                    totalMaxind = wpvalue.index
                                    totalMaxda = wpvalue.leadCaseNr
                                End If
                            Next

                        ElseIf listP.Count = 0 And listW.Count > 0 Then
                            'Only Wind
                            hasWQPsi = True
                            For Each wwvalue In listW
                                If Math.Abs(wwvalue.wValue) > Math.Abs(totalMax) Then
                                    totalMax = wwvalue.wValue
                                    totalMaxind = wwvalue.index
                                    totalMaxda = wwvalue.leadCaseNr
                                End If
                            Next

                        End If
                    ElseIf listQ.Count <> 0 Then

                        ' With listQ entries, wq is searched outside Austria and wp in Austria.
                        ' hasWQF is set only when an entry actually beats the running maximum, so
                        ' all-zero values leave it False.
                        If wp.Count > 0 Then
                            hasWQQP = True
                            If Not DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then
                                For Each wpqvalue In wq
                                    If Math.Abs(wpqvalue.wValue) > Math.Abs(totalMax) Then
                                        hasWQF = True
                                        totalMax = wpqvalue.wValue
                                        totalMaxind = wpqvalue.index
                                        totalMaxda = wpqvalue.leadCaseNr
                                        totalMaxcase = wpqvalue.windCaseNr
                                    End If
                                Next

                            ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then
                                For Each wpqvalue In wp
                                    If Math.Abs(wpqvalue.wValue) > Math.Abs(totalMax) Then
                                        hasWQF = True
                                        totalMax = wpqvalue.wValue
                                        totalMaxind = wpqvalue.index
                                        totalMaxda = wpqvalue.leadCaseNr
                                    End If
                                Next
                            End If
                        End If
                        ' wptot is searched afterwards and wins only with a strictly larger
                        ' magnitude. hasF then marks it, and totalMaxcase takes its windCaseNr.
                        ' Example: a best wq value of 11.7 and a best wptot value of 12.5 set both
                        ' hasWQF and hasF, with totalMax 12.5.
                        For Each wpqpvalue In wptot
                            If Math.Abs(wpqpvalue.wValue) > Math.Abs(totalMax) Then
                                hasF = True
                                totalMax = wpqpvalue.wValue
                                totalMaxind = wpqpvalue.index
                                totalMaxda = wpqpvalue.leadCaseNr
                                totalMaxcase = wpqpvalue.windCaseNr
                            End If
                        Next
                    End If

                    Dim wp_QP_Live_G_Wh() As Double

                    ' Both curves get one slot per point. Slots not written below stay 0.
                    ReDim wp_QP_Live_G_Wh(FirstResult.ForcePoints.Count - 1)
                    ReDim wwhole(FirstResult.ForcePoints.Count - 1)

                    ' wwhole is the instantaneous curve. It adds the summed listP values and,
                    ' where listW exists, the instantaneous dead load. Outside Austria it also
                    ' adds the listQ case recorded in totalMaxcase.
                    If hasWQF Then

                        If Not DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then

                            For i = 0 To FirstResult.ForcePoints.Count - 1
                                For Each wwh In listQ
                                    If wwh.leadCaseNr = totalMaxcase And wwh.index = i Then
                                        If listW.Count > 0 Then
                                            wwhole(i) = wp_QP(i) + wp_Dead(i) + wwh.wValue

                                        ElseIf listW.Count = 0 Then

                                            wwhole(i) = wp_QP(i) + wwh.wValue

                                        End If

                                    End If
                                Next
                            Next

                        ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then
                            For i = 0 To FirstResult.ForcePoints.Count - 1

                                If listW.Count > 0 Then
                                    wwhole(i) = wp_QP(i) + wp_Dead(i)

                                ElseIf listW.Count = 0 Then

                                    wwhole(i) = wp_QP(i)

                                End If
                            Next

                        End If

                    End If
                    ' When wptot governs, wwhole is rebuilt after the block above, using the listQ
                    ' case whose lead case equals totalMaxda. This version replaces the earlier
                    ' one.
                    If hasF Then

                        For i = 0 To FirstResult.ForcePoints.Count - 1

                            For Each wwv In listQ

                                If wwv.leadCaseNr = totalMaxda And wwv.index = i Then
                                    If listW.Count > 0 And listP.Count = 0 Then
                                        wwhole(i) = wp_Dead(i) + wwv.wValue

                                    ElseIf listW.Count = 0 And listP.Count = 0 Then
                                        wwhole(i) = wwv.wValue

                                    ElseIf listW.Count > 0 And listP.Count > 0 Then
                                        wwhole(i) = wp_Dead(i) + wp_QP(i) + wwv.wValue

                                    ElseIf listW.Count = 0 And listP.Count > 0 Then

                                        wwhole(i) = wp_QP(i) + wwv.wValue

                                    End If
                                End If
                            Next

                        Next
                    End If

                    'Define the Deformation
                    For i = 0 To FirstResult.ForcePoints.Count - 1

                        ' wp_QP_Live_G_Wh is the long-term curve. At each point it takes the
                        ' value, from the same list as totalMax, whose lead case is totalMaxda. If
                        ' several entries match at one point, the last one wins.
                        If hasQP Then

                            For Each winst In wp
                                If winst.index = i And winst.leadCaseNr = totalMaxda Then

                                    wp_QP_Live_G_Wh(i) = winst.wValue

                                End If
                                ' For hasQP, wwhole is rewritten here with the same value on each
                                ' pass of the inner loop.
                                If listW.Count > 0 Then
                                    wwhole(i) = wp_QP(i) + wp_Dead(i)

                                ElseIf listW.Count = 0 Then

                                    wwhole(i) = wp_QP(i)

                                End If

                            Next
                        End If

                        If hasWQPsi Then

                            For Each w In listW
                                If w.index = i And w.leadCaseNr = totalMaxda Then
                                    wp_QP_Live_G_Wh(i) = w.wValue
                                End If

                                ' With only listW entries, the instantaneous curve is the dead
                                ' load alone.
                                wwhole(i) = wp_Dead(i)
                            Next

                        End If

                        ' This branch runs only when wq (or wp in Austria) governed and wptot did
                        ' not.
                        If hasWQQP And hasWQF And Not hasF Then

                            If Not DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then
                                For Each wqp In wq
                                    If wqp.index = i And wqp.leadCaseNr = totalMaxda Then
                                        wp_QP_Live_G_Wh(i) = wqp.wValue
                                    End If
                                Next

                            ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then
                                For Each wqp In wp
                                    If wqp.index = i And wqp.leadCaseNr = totalMaxda Then
                                        wp_QP_Live_G_Wh(i) = wqp.wValue
                                    End If
                                Next
                            End If
                        End If

                        If hasF Then

                            For Each wpqvalue In wptot
                                If wpqvalue.index = i And wpqvalue.leadCaseNr = totalMaxda Then
                                    wp_QP_Live_G_Wh(i) = wpqvalue.wValue
                                End If

                            Next

                        End If

                    Next
                    '--------------
                    'Naming of Load cases
                    '---------------
                    Dim WMaxCaseName As String
                    ' The governing case is named from the load case at index totalMaxda - 1, so
                    ' load case Nr n is expected at index n - 1. The loop over combinations only
                    ' confirms that some combination has this lead case. With no governing case
                    ' (0), the type of LoadCases(1) is printed instead.
                    If totalMaxda > 0 Then
                        For Each Lc In DesignCode.LoadCombinations
                            If Lc.LeadingCaseNr = totalMaxda Then
                                WMaxCaseName = clsTextConversion.NameToHtml(DesignCode.LoadCases(Lc.LeadingCaseNr - 1).Name)

                            End If
                        Next

                    Else
                        WMaxCaseName = DesignCode.LoadCases(1).Type.ToString

                    End If

                    Dim wcoordinate As Double

                    ' Position of the governing long-term value, printed next to u_inf.
                    wcoordinate = FirstResult.ForcePoints(totalMaxind).Position

                    Dim wCh As New List(Of Double)
                    Dim wFr As New List(Of Double)
                    Dim zindex As New List(Of Double)

                    For i = 0 To FirstResult.ForcePoints.Count - 1

                        ' zindex holds positions along the member and serves as the horizontal
                        ' axis of every diagram below.
                        zindex.Add(Beam.Results(0).ForcePoints(i).Position)

                    Next

                    Dim wMaxIndex As Integer

                    ' wMauersicht is the value of the instantaneous curve with the largest
                    ' magnitude. It is printed as u_inst, at the position given by wMaxIndex.
                    For i = 0 To wwhole.Count - 1
                        If Math.Abs(wwhole(i)) > Math.Abs(wMauersicht) Then
                            wMauersicht = wwhole(i)
                            wMaxIndex = i

                        End If
                    Next

                    ' wCh (instantaneous) and wFr (long-term) feed the uinst and uinf curves of
                    ' the vertical diagram.
                    For i = 0 To wwhole.Count - 1
                        wCh.Add(wwhole(i))
                    Next

                    For i = 0 To wp_QP_Live_G_Wh.Count - 1
                        wFr.Add(wp_QP_Live_G_Wh(i))
                    Next

                    'horizontal deflections

                    Dim wQpList As New List(Of DefVal)
                    ' The horizontal pass repeats the vertical one with the j component. wHList
                    ' plays the part of listW, wQpList of listP and wLiveList of listQ, with the
                    ' same lead case numbers per national annex.
                    Dim wLiveList As New List(Of DefVal)
                    Dim wHList As New List(Of DefVal)

                    'List for the inst. deflections (Second step to calculate the inst Def.)

                    Dim UTot_QP_G As New List(Of DeformationValues)
                    ' UTot_QP_G, wValuesQ_Wh and wValuesGtot mirror wp, wq and wptot.
                    Dim wValuesQ_Wh As New List(Of DeformationValues)
                    Dim wValuesGtot As New List(Of DeformationValues)

                    ' totalMaxu, totalMaxindu and totalMaxcauseu mirror totalMax, its point and
                    ' its lead case; totalMaxcauseu2 mirrors totalMaxcase.
                    Dim totalMaxu As Double = 0
                    Dim MaxUP As Double = 0

                    Dim totalMaxindu As Integer
                    Dim totalMaxcauseu As Integer
                    Dim totalMaxcauseu2 As Integer

                    For i = 0 To FirstResult.ForcePoints.Count - 1
                        For Each LoadCombination In DesignCode.LoadCombinations
                            Dim wHValue As New DefVal

                            If LoadCombination.CombinationType = 0 Then

                                If Not LoadCombination.LeadingCaseNr = 1 Then

                                    If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then

                                        If LoadCombination.LeadingCaseNr = 13 Or LoadCombination.LeadingCaseNr = 14 Or LoadCombination.LeadingCaseNr = 15 Or LoadCombination.LeadingCaseNr = 16 Then

                                            ' The j component of TiltedDeformations times 1000.
                                            wHValue.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.j
                                            wHValue.leadCaseNr = LoadCombination.LeadingCaseNr
                                            wHValue.index = i
                                            wLiveList.Add(wHValue)
                                        Else
                                            wHValue.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.j
                                            wHValue.leadCaseNr = LoadCombination.LeadingCaseNr
                                            wHValue.index = i
                                            wQpList.Add(wHValue)
                                        End If

                                    ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Germany Then

                                        If LoadCombination.LeadingCaseNr = 14 Or LoadCombination.LeadingCaseNr = 15 Or LoadCombination.LeadingCaseNr = 16 Or LoadCombination.LeadingCaseNr = 17 Then

                                            wHValue.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.j
                                            wHValue.leadCaseNr = LoadCombination.LeadingCaseNr
                                            wHValue.index = i
                                            wLiveList.Add(wHValue)
                                        Else
                                            wHValue.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.j
                                            wHValue.leadCaseNr = LoadCombination.LeadingCaseNr
                                            wHValue.index = i
                                            wQpList.Add(wHValue)
                                        End If
                                    ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.EN Then

                                        If LoadCombination.LeadingCaseNr = 12 Or LoadCombination.LeadingCaseNr = 13 Or LoadCombination.LeadingCaseNr = 14 Or LoadCombination.LeadingCaseNr = 15 Then
                                            wHValue.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.j
                                            wHValue.leadCaseNr = LoadCombination.LeadingCaseNr
                                            wHValue.index = i
                                            wLiveList.Add(wHValue)

                                        Else
                                            wHValue.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.j
                                            wHValue.leadCaseNr = LoadCombination.LeadingCaseNr
                                            wHValue.index = i
                                            wQpList.Add(wHValue)
                                        End If
                                    End If
                                ElseIf LoadCombination.LeadingCaseNr = 1 Then
                                    wHValue.wValue = 1000 * Beam.Results(LoadCombination.Nr - 1).TiltedDeformations(i).Vector.j
                                    wHValue.leadCaseNr = LoadCombination.LeadingCaseNr
                                    wHValue.index = i
                                    wHList.Add(wHValue)
                                End If
                            End If
                        Next
                    Next

                    Dim uP_Dead() As Double
                    Dim wpTot_Gh() As Double
                    Dim wh_QP_LiveG_Wq() As Double
                    Dim uwhole() As Double

                    If wQpList.Count > 0 Then
                        ' wpTot_Gh sums all wQpList values per point, like wp_QP, and has the same
                        ' spare slot.
                        ReDim wpTot_Gh(FirstResult.ForcePoints.Count)

                        For i = 0 To FirstResult.ForcePoints.Count - 1

                            For Each w As DefVal In wQpList

                                If w.index = i Then
                                    wpTot_Gh(i) += w.wValue

                                End If

                            Next
                        Next

                    End If

                    'SetpsiValues to h-Displacements

                    If wLiveList.Count > 0 Then

                        For i = 0 To wLiveList.Count - 1
                            For Each defvaluecase As JalmeTra.clsLoadCase In DesignCode.LoadCases
                                If wLiveList(i).leadCaseNr = defvaluecase.Nr Then
                                    wLiveList.Item(i).psi0 = defvaluecase.Psi0
                                    wLiveList.Item(i).psi2 = defvaluecase.Psi2

                                End If
                            Next
                        Next

                    End If

                    If wQpList.Count > 0 Then

                        For i = 0 To wQpList.Count - 1
                            For Each defvaluecase As JalmeTra.clsLoadCase In DesignCode.LoadCases
                                If wQpList(i).leadCaseNr = defvaluecase.Nr Then
                                    wQpList.Item(i).psi0 = defvaluecase.Psi0
                                    wQpList.Item(i).psi2 = defvaluecase.Psi2

                                End If
                            Next
                        Next

                    End If

                    If wHList.Count > 0 Then

                        ' uP_Dead keeps the instantaneous value before wHList is raised by (1 +
                        ' k). The order of the two statements matters for the same reason as in
                        ' the vertical pass.
                        ReDim uP_Dead(wHList.Count)

                        For i = 0 To wHList.Count - 1
                            uP_Dead(i) = wHList.Item(i).wValue

                            wHList.Item(i).wValue = wHList.Item(i).wValue * (1 + k)

                        Next

                    End If

                    'Second step to calculate the wgh
                    If wQpList.Count > 0 Then
                        ' Same combination rule as for wp: the entry's own value times (1 +
                        ' k*psi2), the long-term wHList value at its point, and other lead cases
                        ' at that point times (psi0 + k*psi2).
                        For i = 0 To wQpList.Count - 1

                            Dim wGh As New DeformationValues
                            wGh.wValue = 0
                            For j = 0 To wQpList.Count - 1

                                If wQpList.Item(i).leadCaseNr = wQpList.Item(j).leadCaseNr And wQpList.Item(i).index = wQpList.Item(j).index Then
                                    wGh.wValue += wQpList.Item(i).wValue * (1 + (k * wQpList.Item(i).psi2))
                                    wGh.leadCaseNr = wQpList.Item(i).leadCaseNr
                                    wGh.index = wQpList.Item(i).index

                                    If wHList.Count > 0 Then
                                        If Math.Abs(wGh.wValue / wHList(wQpList.Item(i).index).wValue) < 0.0000000001 Then
                                            wGh.leadCaseNr = 1
                                            wGh.wValue += wHList(wQpList(i).index).wValue

                                        Else
                                            wGh.wValue += wHList(wQpList(i).index).wValue

                                        End If
                                    End If
                                ElseIf Not wQpList.Item(i).leadCaseNr = wQpList.Item(j).leadCaseNr And wQpList.Item(i).index = wQpList.Item(j).index Then
                                    wGh.wValue += wQpList.Item(j).wValue * (wQpList.Item(j).psi0 + (k * wQpList.Item(j).psi2))

                                End If
                            Next

                            UTot_QP_G.Add(wGh)
                        Next
                    End If

                    'calculation of wgch and wgqp
                    If wLiveList.Count > 0 And UTot_QP_G.Count > 0 Then
                        ' wValuesQ_Wh adds each wLiveList entry at the same point as an
                        ' accompanying action and records its lead case in windCaseNr.
                        For i = 0 To UTot_QP_G.Count - 1

                            For j = 0 To wLiveList.Count - 1
                                Dim wwq2 As New DeformationValues
                                If UTot_QP_G(i).index = wLiveList(j).index Then
                                    wwq2.leadCaseNr = UTot_QP_G(i).leadCaseNr
                                    wwq2.wValue = UTot_QP_G(i).wValue + wLiveList(j).wValue * (wLiveList(j).psi0 + (wLiveList(j).psi2 * k))
                                    wwq2.windCaseNr = wLiveList(j).leadCaseNr
                                    wwq2.index = UTot_QP_G(i).index
                                    wValuesQ_Wh.Add(wwq2)
                                End If
                            Next
                        Next
                    End If

                    ' wValuesGtot takes each wLiveList entry as the leading action, as wptot does.
                    ' With wQpList entries it again makes one entry per matching wQpList entry.
                    If wLiveList.Count > 0 Then
                        For i = 0 To wLiveList.Count - 1
                            Dim wWp As New DeformationValues
                            If wQpList.Count = 0 Then
                                wWp.leadCaseNr = wLiveList(i).leadCaseNr

                                wWp.wValue = wLiveList(i).wValue * (1 + wLiveList(i).psi2 * k)

                                If wHList.Count > 0 Then

                                    If wHList(wLiveList(i).index).wValue > 0 Then
                                        If Math.Abs(wWp.wValue / wHList(wLiveList(i).index).wValue) < 0.0000000001 Then
                                            wWp.leadCaseNr = 1
                                            wWp.wValue += wHList(wLiveList(i).index).wValue

                                        Else
                                            wWp.wValue += wHList(wLiveList(i).index).wValue

                                        End If

                                    Else

                                        wWp.wValue += wHList(wLiveList(i).index).wValue
                                    End If
                                End If
                                wWp.index = wLiveList(i).index
                                wValuesGtot.Add(wWp)

                            ElseIf wQpList.Count > 0 Then

                                For j = 0 To wQpList.Count - 1
                                    If wLiveList(i).index = wQpList(j).index Then
                                        wWp.leadCaseNr = wLiveList(i).leadCaseNr

                                        wWp.wValue = wLiveList(i).wValue * (1 + wLiveList(i).psi2 * k) + wQpList(j).wValue * (wQpList(j).psi0 + wQpList(j).psi2 * k)

                                        If wHList.Count > 0 Then
                                            If wHList(wLiveList(i).index).wValue > 0 Then
                                                If Math.Abs(wWp.wValue / wHList(wLiveList(i).index).wValue) < 0.0000000001 Then
                                                    wWp.leadCaseNr = 1
                                                    wWp.wValue += wHList(wLiveList(i).index).wValue

                                                Else
                                                    wWp.wValue += wHList(wLiveList(i).index).wValue

                                                End If
                                            Else

                                                wWp.wValue += wHList(wLiveList(i).index).wValue

                                            End If

                                        End If

                                        wWp.index = wLiveList(i).index
                                        wValuesGtot.Add(wWp)

                                    End If
                                Next
                            End If

                        Next
                    End If

                    'finding the max value of all

                    hasQP = False
                    hasWQPsi = False
                    hasWQQP = False
                    hasWQF = False
                    hasF = False

                    ' The search for totalMaxu follows the vertical order. It uses UTot_QP_G or
                    ' wHList when there is no wLiveList, then wValuesQ_Wh (outside Austria) or
                    ' UTot_QP_G (Austria), and finally wValuesGtot.
                    If wLiveList.Count = 0 Then
                        If wQpList.Count > 0 Then
                            'Quasi Permanent + Frequent

                            hasQP = True
                            For Each wpvalue In UTot_QP_G
                                If Math.Abs(wpvalue.wValue) > Math.Abs(totalMaxu) Then
                                    totalMaxu = wpvalue.wValue
                                    totalMaxindu = wpvalue.index
                                    totalMaxcauseu = wpvalue.leadCaseNr
                                End If
                            Next

                        ElseIf wQpList.Count = 0 And wHList.Count > 0 Then
                            'Only Wind
                            hasWQPsi = True
                            For Each wwvalue In wHList
                                If Math.Abs(wwvalue.wValue) > Math.Abs(totalMaxu) Then
                                    totalMaxu = wwvalue.wValue
                                    totalMaxindu = wwvalue.index
                                    totalMaxcauseu = wwvalue.leadCaseNr
                                End If
                            Next

                        End If
                    ElseIf wLiveList.Count <> 0 Then

                        If UTot_QP_G.Count > 0 Then
                            hasWQQP = True
                            If Not DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then
                                For Each wpqvalue In wValuesQ_Wh
                                    If Math.Abs(wpqvalue.wValue) > Math.Abs(totalMaxu) Then
                                        hasWQF = True
                                        totalMaxu = wpqvalue.wValue
                                        totalMaxindu = wpqvalue.index
                                        totalMaxcauseu = wpqvalue.leadCaseNr
                                        totalMaxcauseu2 = wpqvalue.windCaseNr
                                    End If
                                Next

                            ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then
                                For Each wpqvalue In UTot_QP_G
                                    If Math.Abs(wpqvalue.wValue) > Math.Abs(totalMaxu) Then
                                        hasWQF = True
                                        totalMaxu = wpqvalue.wValue
                                        totalMaxindu = wpqvalue.index
                                        totalMaxcauseu = wpqvalue.leadCaseNr
                                    End If
                                Next
                            End If
                        End If
                        For Each wpqpvalue In wValuesGtot
                            If Math.Abs(wpqpvalue.wValue) > Math.Abs(totalMaxu) Then
                                hasF = True
                                totalMaxu = wpqpvalue.wValue
                                totalMaxindu = wpqpvalue.index
                                totalMaxcauseu = wpqpvalue.leadCaseNr
                                totalMaxcauseu2 = wpqpvalue.windCaseNr
                            End If
                        Next
                    End If

                    ReDim wh_QP_LiveG_Wq(FirstResult.ForcePoints.Count - 1)
                    ReDim uwhole(FirstResult.ForcePoints.Count - 1)

                    ' uwhole is the instantaneous horizontal curve, built like wwhole. With hasWQF
                    ' outside Austria, the wLiveList case comes from totalMaxcauseu2.
                    If hasWQF Then

                        If Not DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then

                            For i = 0 To FirstResult.ForcePoints.Count - 1
                                For Each wqpG In wLiveList
                                    If wqpG.leadCaseNr = totalMaxcauseu2 And wqpG.index = i Then
                                        If wHList.Count > 0 Then
                                            uwhole(i) = wpTot_Gh(i) + uP_Dead(i) + wqpG.wValue

                                        ElseIf wHList.Count = 0 Then

                                            uwhole(i) = wpTot_Gh(i) + wqpG.wValue

                                        End If

                                    End If
                                Next

                            Next

                        ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then

                            For i = 0 To FirstResult.ForcePoints.Count - 1

                                If wHList.Count > 0 Then
                                    uwhole(i) = wpTot_Gh(i) + uP_Dead(i)

                                ElseIf wHList.Count = 0 Then

                                    uwhole(i) = wpTot_Gh(i)

                                End If
                            Next

                        End If

                    End If
                    ' When wValuesGtot governs, the wLiveList case is chosen by totalMaxcauseu
                    ' instead, and this curve replaces the one above.
                    If hasF Then

                        For i = 0 To FirstResult.ForcePoints.Count - 1

                            For Each wwv In wLiveList

                                If wwv.leadCaseNr = totalMaxcauseu And wwv.index = i Then
                                    If wHList.Count > 0 And wQpList.Count = 0 Then
                                        uwhole(i) = uP_Dead(i) + wwv.wValue

                                    ElseIf wHList.Count = 0 And wQpList.Count = 0 Then
                                        uwhole(i) = wwv.wValue

                                    ElseIf wHList.Count > 0 And wQpList.Count > 0 Then
                                        uwhole(i) = uP_Dead(i) + wpTot_Gh(i) + wwv.wValue

                                    ElseIf wHList.Count = 0 And wQpList.Count > 0 Then

                                        uwhole(i) = wpTot_Gh(i) + wwv.wValue

                                    End If
                                End If
                            Next

                        Next
                    End If

                    'Define the Deformation
                    For i = 0 To FirstResult.ForcePoints.Count - 1

                        ' wh_QP_LiveG_Wq is the long-term horizontal curve, taken from the
                        ' governing list at lead case totalMaxcauseu.
                        If hasQP Then

                            For Each winst In UTot_QP_G
                                If winst.index = i And winst.leadCaseNr = totalMaxcauseu Then

                                    wh_QP_LiveG_Wq(i) = winst.wValue

                                End If

                                If wHList.Count > 0 Then

                                    uwhole(i) = wpTot_Gh(i) + uP_Dead(i)

                                ElseIf wHList.Count = 0 Then

                                    uwhole(i) = wpTot_Gh(i)

                                End If

                            Next
                        End If

                        If hasWQPsi Then

                            For Each w In wHList
                                If w.index = i And w.leadCaseNr = totalMaxcauseu Then
                                    wh_QP_LiveG_Wq(i) = w.wValue
                                End If

                                uwhole(i) = uP_Dead(i)
                            Next

                        End If

                        If hasWQQP And hasWQF And Not hasF Then

                            If Not DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then
                                For Each wqp In wValuesQ_Wh
                                    If wqp.index = i And wqp.leadCaseNr = totalMaxcauseu Then
                                        wh_QP_LiveG_Wq(i) = wqp.wValue
                                    End If
                                Next

                            ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Austria Then
                                For Each wqp In UTot_QP_G
                                    If wqp.index = i And wqp.leadCaseNr = totalMaxcauseu Then
                                        wh_QP_LiveG_Wq(i) = wqp.wValue
                                    End If
                                Next
                            End If
                        End If

                        If hasF Then

                            For Each wpqvalue In wValuesGtot
                                If wpqvalue.index = i And wpqvalue.leadCaseNr = totalMaxcauseu Then
                                    wh_QP_LiveG_Wq(i) = wpqvalue.wValue
                                End If

                            Next

                        End If

                    Next

                    '---------------------------------------------------
                    '----finding the name of wind+live loadcase--------
                    '---------------------------------------------------
                    Dim u_WLiveCaseName As String
                    ' The horizontal governing case is named in the same way as the vertical one.
                    If totalMaxcauseu > 0 Then
                        For Each Lc In DesignCode.LoadCombinations
                            If Lc.LeadingCaseNr = totalMaxcauseu Then
                                u_WLiveCaseName = clsTextConversion.NameToHtml(DesignCode.LoadCases(Lc.LeadingCaseNr - 1).Name)

                            End If
                        Next

                    Else
                        u_WLiveCaseName = DesignCode.LoadCases(1).Type.ToString

                    End If

                    Dim uP_Xcoordinate As Double

                    Dim MaxUPIndex As Integer

                    ' Position of the governing horizontal long-term value.
                    uP_Xcoordinate = FirstResult.ForcePoints(totalMaxindu).Position

                    Dim uX_QP_Dead_Live_Wh As New List(Of Double)
                    Dim uX_P_QP_Live_G As New List(Of Double)

                    ' MaxUP is the instantaneous horizontal value with the largest magnitude.
                    ' MaxUPIndex gives the position printed with both u_inst and u_inf for this
                    ' direction.
                    For i = 0 To uwhole.Count - 1
                        If Math.Abs(uwhole(i)) > Math.Abs(MaxUP) Then
                            MaxUP = uwhole(i)
                            MaxUPIndex = i

                        End If

                    Next

                    For i = 0 To uwhole.Count - 1
                        uX_QP_Dead_Live_Wh.Add(uwhole(i))
                    Next

                    For i = 0 To wh_QP_LiveG_Wq.Count - 1
                        uX_P_QP_Live_G.Add(wh_QP_LiveG_Wq(i))
                    Next

                    'maximum displacements of the characteristic, frequent and quasi-permanent combinations

                    For Each DispCombination In DesignCode.LoadCombinations
                        ' Each combination is matched with its result through r = Nr - 1. Type 2
                        ' fills slot 1, type 3 slot 2 and type 4 slot 3 of the displacement
                        ' maxima, and these slots feed the SLSchar, SLSfreq and SLSquasiperm
                        ' curves. r <> 0 leaves out the first result, which belongs to combination
                        ' Nr 1.
                        For r As Integer = 0 To Beam.Results.Count - 1
                            If DispCombination.CombinationType = 2 Then
                                Dim smallULTS As Integer = DispCombination.Nr - 1
                                If r = smallULTS And r <> 0 Then

                                    For i = 0 To Beam.Results(r).ForcePoints.Count - 1
                                        Dim dvh As JalmeTra.clsResultVector = Beam.Results(r).TiltedDeformations(i)

                                        ' The k component is the z displacement and the j
                                        ' component the y displacement, both times 1000.
                                        Dim uvh As Double = 1000 * dvh.Vector.k

                                        Dim whh As Double = 1000 * dvh.Vector.j

                                        ' Because the test is <=, a later equal magnitude takes
                                        ' over the combination and point. The stored value keeps
                                        ' its sign.
                                        If Math.Abs(DisplacementYMax(1)) <= Math.Abs(whh) Then
                                            DisplacementYMax(1) = whh
                                            DisplacementYMaxCombination(1) = smallULTS
                                            DisplacementYMaxPoint(1) = i
                                        End If

                                        If Math.Abs(DisplacementZMax(1)) <= Math.Abs(uvh) Then
                                            DisplacementZMax(1) = uvh
                                            DisplacementZMaxCombination(1) = smallULTS
                                            DisplacementZMaxPoint(1) = i
                                        End If

                                        ' Global deformations are tracked separately from the
                                        ' local (tilted) ones, in their own maxima.
                                        dvh = Beam.Results(r).GlobalDeformations(i)
                                        uvh = 1000 * dvh.Vector.k
                                        whh = 1000 * dvh.Vector.j

                                        If Math.Abs(DisplacementGYMax(1)) <= Math.Abs(whh) Then
                                            DisplacementGYMax(1) = whh
                                            DisplacementGYMaxCombination(1) = smallULTS
                                            DisplacementGYMaxPoint(1) = i
                                        End If

                                        If Math.Abs(DisplacementGZMax(1)) <= Math.Abs(uvh) Then
                                            DisplacementGZMax(1) = uvh
                                            DisplacementGZMaxCombination(1) = smallULTS
                                            DisplacementGZMaxPoint(1) = i
                                        End If
                                    Next
                                End If

                            ElseIf DispCombination.CombinationType = 3 Then
                                Dim smallULTS As Integer = DispCombination.Nr - 1
                                If r = smallULTS And r <> 0 Then

                                    For i = 0 To Beam.Results(r).ForcePoints.Count - 1
                                        Dim dvh As JalmeTra.clsResultVector = Beam.Results(r).TiltedDeformations(i)

                                        Dim uvh As Double = 1000 * dvh.Vector.k

                                        Dim whh As Double = 1000 * dvh.Vector.j

                                        If Math.Abs(DisplacementYMax(2)) <= Math.Abs(whh) Then
                                            DisplacementYMax(2) = whh
                                            DisplacementYMaxCombination(2) = smallULTS
                                            DisplacementYMaxPoint(2) = i
                                        End If

                                        If Math.Abs(DisplacementZMax(2)) <= Math.Abs(uvh) Then
                                            DisplacementZMax(2) = uvh
                                            DisplacementZMaxCombination(2) = smallULTS
                                            DisplacementZMaxPoint(2) = i
                                        End If

                                        dvh = Beam.Results(r).GlobalDeformations(i)
                                        uvh = 1000 * dvh.Vector.k
                                        whh = 1000 * dvh.Vector.j

                                        If Math.Abs(DisplacementGYMax(2)) <= Math.Abs(whh) Then
                                            DisplacementGYMax(2) = whh
                                            DisplacementGYMaxCombination(2) = smallULTS
                                            DisplacementGYMaxPoint(2) = i
                                        End If

                                        If Math.Abs(DisplacementGZMax(2)) <= Math.Abs(uvh) Then
                                            DisplacementGZMax(2) = uvh
                                            DisplacementGZMaxCombination(2) = smallULTS
                                            DisplacementGZMaxPoint(2) = i
                                        End If
                                    Next
                                End If

                            ElseIf DispCombination.CombinationType = 4 Then
                                Dim smallULTS As Integer = DispCombination.Nr - 1
                                If r = smallULTS And r <> 0 Then

                                    For i = 0 To Beam.Results(r).ForcePoints.Count - 1
                                        Dim dvh As JalmeTra.clsResultVector = Beam.Results(r).TiltedDeformations(i)

                                        Dim uvh As Double = 1000 * dvh.Vector.k

                                        Dim whh As Double = 1000 * dvh.Vector.j

                                        If Math.Abs(DisplacementYMax(3)) <= Math.Abs(whh) Then
                                            DisplacementYMax(3) = whh
                                            DisplacementYMaxCombination(3) = smallULTS
                                            DisplacementYMaxPoint(3) = i
                                        End If

                                        If Math.Abs(DisplacementZMax(3)) <= Math.Abs(uvh) Then
                                            DisplacementZMax(3) = uvh
                                            DisplacementZMaxCombination(3) = smallULTS
                                            DisplacementZMaxPoint(3) = i
                                        End If

                                        dvh = Beam.Results(r).GlobalDeformations(i)
                                        uvh = 1000 * dvh.Vector.k
                                        whh = 1000 * dvh.Vector.j

                                        If Math.Abs(DisplacementGYMax(3)) <= Math.Abs(whh) Then
                                            DisplacementGYMax(3) = whh
                                            DisplacementGYMaxCombination(3) = smallULTS
                                            DisplacementGYMaxPoint(3) = i
                                        End If

                                        If Math.Abs(DisplacementGZMax(3)) <= Math.Abs(uvh) Then
                                            DisplacementGZMax(3) = uvh
                                            DisplacementGZMaxCombination(3) = smallULTS
                                            DisplacementGZMaxPoint(3) = i
                                        End If
                                    Next
                                End If

                            End If
                        Next
                    Next

                    ULTS += 1

                    ' The per-point curve of each slot comes from the combination that gave that
                    ' slot's maximum. If no combination of a type exists, that slot's combination
                    ' index keeps its earlier value. The target arrays are written by index and
                    ' need one slot per point.
                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementZMaxCombination(1)).TiltedDeformations(i)

                        Dim uZ As Double = 1000 * dv.Vector.k

                        DisplacementZCh(i) = uZ

                    Next

                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementZMaxCombination(2)).TiltedDeformations(i)

                        Dim uz1 As Double = 1000 * dv.Vector.k

                        DisplacementZFr(i) = uz1

                    Next

                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementZMaxCombination(3)).TiltedDeformations(i)

                        Dim uz2 As Double = 1000 * dv.Vector.k

                        DisplacementZQP(i) = uz2

                    Next
                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementYMaxCombination(1)).TiltedDeformations(i)

                        Dim uy As Double = 1000 * dv.Vector.j

                        DisplacementYCh(i) = uy

                    Next

                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementYMaxCombination(2)).TiltedDeformations(i)

                        Dim uy1 As Double = 1000 * dv.Vector.j

                        DisplacementYFr(i) = uy1

                    Next

                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementYMaxCombination(3)).TiltedDeformations(i)

                        Dim uy2 As Double = 1000 * dv.Vector.j

                        DisplacementYQP(i) = uy2

                    Next

                    'G

                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        ' The same curves for the global deformations.
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementGZMaxCombination(1)).GlobalDeformations(i)

                        Dim uZ As Double = 1000 * dv.Vector.k

                        DisplacementGZCh(i) = uZ

                    Next

                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementGZMaxCombination(2)).GlobalDeformations(i)

                        Dim uz1 As Double = 1000 * dv.Vector.k

                        DisplacementGZFr(i) = uz1

                    Next

                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementGZMaxCombination(3)).GlobalDeformations(i)

                        Dim uz2 As Double = 1000 * dv.Vector.k

                        DisplacementGZQP(i) = uz2

                    Next
                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementGYMaxCombination(1)).GlobalDeformations(i)

                        Dim uy As Double = 1000 * dv.Vector.j

                        DisplacementGYCh(i) = uy

                    Next

                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementGYMaxCombination(2)).GlobalDeformations(i)

                        Dim uy1 As Double = 1000 * dv.Vector.j

                        DisplacementGYFr(i) = uy1

                    Next

                    For i = 0 To Beam.Results(0).ForcePoints.Count - 1
                        Dim dv As JalmeTra.clsResultVector = Beam.Results(DisplacementGYMaxCombination(3)).GlobalDeformations(i)

                        Dim uy2 As Double = 1000 * dv.Vector.j

                        DisplacementGYQP(i) = uy2

                    Next

                    ' Vibration is rated only for floor beams. CalculateVibration(False) runs
                    ' here, and CalculateVibration(True) runs again in the printing block.
                    If Beam.FloorBeam Then

                        CalculateVibration(False)

                    Else
                        URVibration = 0

                    End If

                    ' UR starts from the displacement ratios |max| / limit for each limit whose
                    ' type is not 1, using the slot 1 maxima only. Example: 12 mm against a limit
                    ' of 20 mm gives 0.6. The Double division gives Infinity for a zero limit and
                    ' NaN when the maximum is 0 as well.
                    UR = 0

                    If Not Beam.DisplacementLimitZLocalType = 1 Then

                        Dim HelpUDZlocal As Double = Math.Abs(DisplacementZMax(1)) / DisplacementLimitZLocal

                        If UR <= HelpUDZlocal Then
                            UR = HelpUDZlocal

                        End If

                        ' URDisplacementZ is only raised here, never lowered. It is the ratio used
                        ' for the Z displacement entry in the report.
                        If URDisplacementZ <= HelpUDZlocal Then
                            URDisplacementZ = HelpUDZlocal
                        End If

                    End If

                    If Not Beam.DisplacementLimitZGlobalType = 1 Then

                        Dim HelpUDZGlobal As Double = Math.Abs(DisplacementGZMax(1)) / DisplacementLimitZGlobal

                        If UR <= HelpUDZGlobal Then
                            UR = HelpUDZGlobal
                        End If

                        If URDisplacementZ <= HelpUDZGlobal Then
                            URDisplacementZ = HelpUDZGlobal

                        End If

                    End If

                    If Not Beam.DisplacementLimitYLocalType = 1 Then

                        Dim HelpUDYLocal As Double = Math.Abs(DisplacementYMax(1)) / DisplacementLimitYLocal

                        If UR <= HelpUDYLocal Then
                            UR = HelpUDYLocal

                        End If

                        If URDisplacementY <= HelpUDYLocal Then
                            URDisplacementY = HelpUDYLocal
                        End If

                    End If

                    If Not Beam.DisplacementLimitYGlobalType = 1 Then
                        Dim HelpUDYGlobal As Double = Math.Abs(DisplacementGYMax(1)) / DisplacementLimitYGlobal

                        If UR <= HelpUDYGlobal Then
                            UR = HelpUDYGlobal

                        End If

                        If URDisplacementY <= HelpUDYGlobal Then
                            URDisplacementY = HelpUDYGlobal

                        End If

                    End If

                    ' The vertical deformation section is printed only when a limit is set and the
                    ' governing long-term value exceeds 0.001 in magnitude. This flag is never
                    ' cleared in this method.
                    If Not DisplacementLimitZLocal = 0 Or Not DisplacementLimitZGlobal = 0 Then
                        If Math.Abs(totalMax) > 0.001 Then
                            UDeformationZinUse = True

                        End If

                    End If

                    Dim deltaZ As Double = 0

                    URDeformationZ = 0
                    ' Each non-zero limit gives a ratio of |totalMax| over that limit, and
                    ' URDeformationZ keeps the larger one. deltaZ is the smaller non-zero limit
                    ' and is drawn as the limit line. Example: a local limit of 20, a global limit
                    ' of 15 and totalMax 12 give 0.6 and 0.8, so URDeformationZ is 0.8,
                    ' UdeformationZglobal is True and deltaZ is 15.
                    If Not DisplacementLimitZLocal = 0 Then
                        URDeformationZ = Math.Abs(totalMax / DisplacementLimitZLocal)
                        UdeformationZLocal = True

                        If DisplacementLimitZGlobal = 0 Then
                            deltaZ = DisplacementLimitZLocal
                        ElseIf Not DisplacementLimitZGlobal = 0 Then
                            deltaZ = Math.Min(DisplacementLimitZLocal, DisplacementLimitZGlobal)
                        End If

                    End If

                    Dim deltaZGlobal As Double

                    If Not DisplacementLimitZGlobal = 0 Then
                        deltaZGlobal = Math.Abs(totalMax / DisplacementLimitZGlobal)
                        If deltaZGlobal > URDeformationZ Then
                            URDeformationZ = deltaZGlobal
                            UdeformationZglobal = True

                        End If
                        If DisplacementLimitZLocal = 0 Then

                            deltaZ = DisplacementLimitZGlobal
                        ElseIf Not DisplacementLimitZLocal = 0 Then
                            deltaZ = Math.Min(DisplacementLimitZLocal, DisplacementLimitZGlobal)

                        End If
                    End If

                    Dim deltaY As Double = 0

                    ' Same rules for the horizontal direction, using totalMaxu.
                    If Not DisplacementLimitYLocal = 0 Or Not DisplacementLimitYGlobal = 0 Then
                        If Math.Abs(totalMaxu) > 0.001 Then
                            UDeformationYInUse = True

                        End If
                    End If

                    URDeformationY = 0

                    If Not DisplacementLimitYLocal = 0 Then
                        URDeformationY = Math.Abs(totalMaxu / DisplacementLimitYLocal)
                        UdeformationYLocal = True

                        If DisplacementLimitYGlobal = 0 Then
                            deltaY = DisplacementLimitYLocal
                        ElseIf Not DisplacementLimitYGlobal = 0 Then
                            deltaY = Math.Min(DisplacementLimitYLocal, DisplacementLimitYGlobal)
                        End If

                    End If

                    Dim deltaYGlobal As Double
                    If Not DisplacementLimitYGlobal = 0 Then
                        deltaYGlobal = Math.Abs(totalMaxu / DisplacementLimitYGlobal)
                        If deltaYGlobal > URDeformationY Then
                            URDeformationY = deltaYGlobal
                            UdeformationYglobal = True

                        End If

                        If DisplacementLimitYLocal = 0 Then

                            deltaY = DisplacementLimitYGlobal
                        ElseIf Not DisplacementLimitYLocal = 0 Then
                            deltaY = Math.Min(DisplacementLimitYLocal, DisplacementLimitYGlobal)
                        End If

                    End If

                    ' The signs of the long-term curve decide which limit lines are drawn. Both
                    ' signs give +deltaZ and -deltaZ, only positive values give +deltaZ, and only
                    ' negative or all-zero values give -deltaZ.
                    Dim ZUp As Boolean = False
                    Dim ZDown As Boolean = False

                    For i = 0 To wFr.Count - 1
                        If wFr(i) < 0 Then
                            ZDown = True

                        ElseIf wFr(i) > 0 Then
                            ZUp = True
                        End If

                    Next

                    Dim count As Integer = wCh.Count
                    Dim wgList As New List(Of Double)
                    Dim wgNegList As New List(Of Double)

                    ' The limit lines are constant lists as long as the curves, so every series
                    ' can share the zindex x values.
                    For c As Integer = 0 To count - 1
                        wgList.Add(deltaZ)
                        wgNegList.Add(-deltaZ)
                    Next

                    If PrintReport = True Then
                        ' The folder is created before drawing, because each diagram writes its
                        ' PNG directly into ReportFolder.
                        If Not System.IO.Directory.Exists(ReportFolder) Then
                            System.IO.Directory.CreateDirectory(ReportFolder)
                        End If
                        If ZUp = True And ZDown = True Then

                            ' Curve order matters: series 0 is the dashed instantaneous curve,
                            ' series 1 the long-term curve, then come the limit lines. The legends
                            ' follow the same order.
                            Dim ZDiagramData As New LanlaRa.ReportDiagram
                            Dim dataX(3) As List(Of Double)
                            dataX(0) = zindex
                            dataX(1) = zindex
                            dataX(2) = zindex
                            dataX(3) = zindex

                            Dim dataY(3) As List(Of Double)
                            dataY(0) = wCh
                            dataY(1) = wFr
                            dataY(2) = wgList
                            dataY(3) = wgNegList
                            ZDiagramData.XValues = dataX
                            ZDiagramData.YValues = dataY

                            Dim Lines As New List(Of LanlaRa.clsLineType.LineTypes)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Dashed)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                            ZDiagramData.LineTypes = Lines
                            ZDiagramData.VerticalTitle = "u,z (mm)"
                            ZDiagramData.HorizontalTitle = "l (m)"

                            ZDiagramData.Legends = New String(3) {}
                            ZDiagramData.Legends(0) = "uinst"
                            ZDiagramData.Legends(1) = "uinf"
                            ZDiagramData.Legends(2) = "u,z,limit"
                            ZDiagramData.Legends(3) = "u,z,limit"

                            ZDiagramData.Width = 1300
                            ZDiagramData.Height = 600
                            ZDiagramData.AutoYmin = True
                            ZDiagramData.Scale = 25
                            ' The file name is PictureID plus a fixed suffix. The HTML later
                            ' refers to the same relative name, so the images must sit in
                            ' ReportFolder beside the report.
                            ZDiagramData.FilePath = ReportFolder & CrossSection.PictureID & "DeformationZ.png"
                            ZDiagramData.Draw()

                        End If

                        If ZUp = True And ZDown = False Then

                            Dim ZDiagramData As New LanlaRa.ReportDiagram
                            Dim dataX(2) As List(Of Double)
                            dataX(0) = zindex
                            dataX(1) = zindex
                            dataX(2) = zindex

                            Dim dataY(2) As List(Of Double)
                            dataY(0) = wCh
                            dataY(1) = wFr
                            dataY(2) = wgList
                            ZDiagramData.XValues = dataX
                            ZDiagramData.YValues = dataY

                            Dim Lines As New List(Of LanlaRa.clsLineType.LineTypes)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Dashed)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                            ZDiagramData.LineTypes = Lines
                            ZDiagramData.VerticalTitle = "u,z (mm)"
                            ZDiagramData.HorizontalTitle = "l (m)"

                            ZDiagramData.Legends = New String(2) {}
                            ZDiagramData.Legends(0) = "uinst"
                            ZDiagramData.Legends(1) = "uinf"
                            ZDiagramData.Legends(2) = "u,z,limit"

                            ZDiagramData.Width = 1300
                            ZDiagramData.Height = 600
                            ZDiagramData.AutoYmin = True
                            ZDiagramData.Scale = 25
                            ZDiagramData.FilePath = ReportFolder & CrossSection.PictureID & "DeformationZ.png"
                            ZDiagramData.Draw()

                        End If

                        ' This case also covers a long-term curve that is all zero, so a vertical
                        ' chart is always drawn when printing.
                        If (ZUp = False And ZDown = True) Or (ZUp = False And ZDown = False) Then

                            Dim ZDiagramData As New LanlaRa.ReportDiagram
                            Dim dataX(2) As List(Of Double)
                            dataX(0) = zindex
                            dataX(1) = zindex
                            dataX(2) = zindex

                            Dim dataY(2) As List(Of Double)
                            dataY(0) = wCh
                            dataY(1) = wFr
                            dataY(2) = wgNegList
                            ZDiagramData.XValues = dataX
                            ZDiagramData.YValues = dataY

                            Dim Lines As New List(Of LanlaRa.clsLineType.LineTypes)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Dashed)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                            ZDiagramData.LineTypes = Lines
                            ZDiagramData.VerticalTitle = "u,z (mm)"
                            ZDiagramData.HorizontalTitle = "l (m)"

                            ZDiagramData.Legends = New String(2) {}
                            ZDiagramData.Legends(0) = "uinst"
                            ZDiagramData.Legends(1) = "uinf"
                            ZDiagramData.Legends(2) = "u,z,limit"

                            ZDiagramData.Width = 1300
                            ZDiagramData.Height = 600
                            ZDiagramData.AutoYmin = True
                            ZDiagramData.Scale = 25
                            ZDiagramData.FilePath = ReportFolder & CrossSection.PictureID & "DeformationZ.png"
                            ZDiagramData.Draw()

                        End If
                    End If
                    ' Horizontal

                    Dim UpG As Boolean = False
                    Dim DownG As Boolean = False

                    ' Same sign test, applied to the long-term horizontal curve.
                    For i = 0 To uX_P_QP_Live_G.Count - 1
                        If uX_P_QP_Live_G(i) < 0 Then
                            DownG = True

                        ElseIf uX_P_QP_Live_G(i) > 0 Then
                            UpG = True
                        End If

                    Next

                    Dim countH As Integer = uX_QP_Dead_Live_Wh.Count
                    Dim whLimList As New List(Of Double)
                    Dim whNegList As New List(Of Double)

                    For ch As Integer = 0 To countH - 1
                        whLimList.Add(deltaY)
                        whNegList.Add(-deltaY)
                    Next

                    If PrintReport = True Then
                        ' The horizontal diagram uses the same layout and line styles as the
                        ' vertical one and is written as DeformationY.png.
                        If UpG = True And DownG = True Then

                            Dim YDiagramData As New LanlaRa.ReportDiagram
                            Dim dataX(3) As List(Of Double)
                            dataX(0) = zindex
                            dataX(1) = zindex
                            dataX(2) = zindex
                            dataX(3) = zindex

                            Dim dataY(3) As List(Of Double)
                            dataY(0) = uX_QP_Dead_Live_Wh
                            dataY(1) = uX_P_QP_Live_G
                            dataY(2) = whLimList
                            dataY(3) = whNegList
                            YDiagramData.XValues = dataX
                            YDiagramData.YValues = dataY

                            Dim Lines As New List(Of LanlaRa.clsLineType.LineTypes)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Dashed)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                            YDiagramData.LineTypes = Lines
                            YDiagramData.VerticalTitle = "u,y (mm)"
                            YDiagramData.HorizontalTitle = "l (m)"

                            YDiagramData.Legends = New String(3) {}
                            YDiagramData.Legends(0) = "uinst"
                            YDiagramData.Legends(1) = "uinf"
                            YDiagramData.Legends(2) = "u,y,limit"
                            YDiagramData.Legends(3) = "u,y,limit"

                            YDiagramData.Width = 1300
                            YDiagramData.Height = 600
                            YDiagramData.AutoYmin = True
                            YDiagramData.Scale = 25
                            YDiagramData.FilePath = ReportFolder & CrossSection.PictureID & "DeformationY.png"
                            YDiagramData.Draw()

                        End If

                        If UpG = True And DownG = False Then

                            Dim YDiagramData As New LanlaRa.ReportDiagram
                            Dim dataX(2) As List(Of Double)
                            dataX(0) = zindex
                            dataX(1) = zindex
                            dataX(2) = zindex

                            Dim dataY(2) As List(Of Double)
                            dataY(0) = uX_QP_Dead_Live_Wh
                            dataY(1) = uX_P_QP_Live_G
                            dataY(2) = whLimList

                            YDiagramData.XValues = dataX
                            YDiagramData.YValues = dataY

                            Dim Lines As New List(Of LanlaRa.clsLineType.LineTypes)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Dashed)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                            YDiagramData.LineTypes = Lines
                            YDiagramData.VerticalTitle = "u,y (mm)"
                            YDiagramData.HorizontalTitle = "l (m)"

                            YDiagramData.Legends = New String(2) {}
                            YDiagramData.Legends(0) = "uinst"
                            YDiagramData.Legends(1) = "uinf"
                            YDiagramData.Legends(2) = "u,y,limit"

                            YDiagramData.Width = 1300
                            YDiagramData.Height = 600
                            YDiagramData.AutoYmin = True
                            YDiagramData.Scale = 25
                            YDiagramData.FilePath = ReportFolder & CrossSection.PictureID & "DeformationY.png"
                            YDiagramData.Draw()

                        End If

                        If (UpG = False And DownG = True) Or (UpG = False And DownG = False) Then

                            Dim YDiagramData As New LanlaRa.ReportDiagram
                            Dim dataX(2) As List(Of Double)
                            dataX(0) = zindex
                            dataX(1) = zindex
                            dataX(2) = zindex

                            Dim dataY(2) As List(Of Double)
                            dataY(0) = uX_QP_Dead_Live_Wh
                            dataY(1) = uX_P_QP_Live_G
                            dataY(2) = whNegList

                            YDiagramData.XValues = dataX
                            YDiagramData.YValues = dataY

                            Dim Lines As New List(Of LanlaRa.clsLineType.LineTypes)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Dashed)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                            Lines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                            YDiagramData.LineTypes = Lines
                            YDiagramData.VerticalTitle = "u,y (mm)"
                            YDiagramData.HorizontalTitle = "l (m)"

                            YDiagramData.Legends = New String(2) {}
                            YDiagramData.Legends(0) = "uinst"
                            YDiagramData.Legends(1) = "uinf"
                            YDiagramData.Legends(2) = "u,y,limit"

                            YDiagramData.Width = 1300
                            YDiagramData.Height = 600
                            YDiagramData.AutoYmin = True
                            YDiagramData.Scale = 25
                            YDiagramData.FilePath = ReportFolder & CrossSection.PictureID & "DeformationY.png"
                            YDiagramData.Draw()

                        End If
                    End If

                    'Set Beam.Ur

                    If UR < MaxURZValue Then

                        ' UR already holds the displacement ratios, and from here it is raised to
                        ' each larger strength, vibration and bearing maximum. URDeformationZ and
                        ' URDeformationY are shown on their own verification bars instead.
                        UR = MaxURZValue

                    End If

                    If UR < MaxURYValue Then

                        UR = MaxURYValue

                    End If

                    If UR < MaxURBiAxialValue Then

                        UR = MaxURBiAxialValue

                    End If

                    If UR < MaxURShearYValue Then

                        UR = MaxURShearYValue

                    End If

                    If UR < MaxURShearZValue Then

                        UR = MaxURShearZValue

                    End If

                    If UR < MaxURBucklingValue Then

                        UR = MaxURBucklingValue

                    End If
                    If UR < URVibration Then

                        UR = URVibration

                    End If

                    If UR < URBearing Then

                        UR = URBearing

                    End If

                    If UR < MaxURLateralTorsionalBucklingValue Then

                        UR = MaxURLateralTorsionalBucklingValue

                    End If
                    If UR < MaxURNormalForceValue Then

                        UR = MaxURNormalForceValue

                    End If

                    'Printing

                    If PrintReport = True Then
                        ' From here on, the section writes its workings into CrossSection.Report.
                        ' The summary table is built and saved first, and the detailed sections
                        ' are appended afterwards.
                        CrossSection.PrintReport = True

                        'create DesignReport
                        ReportPath = ReportFolder & CrossSection.PictureID & ".html"

                        If Not System.IO.Directory.Exists(ReportFolder) Then
                            System.IO.Directory.CreateDirectory(ReportFolder)
                        End If
                        ' ClearReport drops any text left over from the calculation loops before
                        ' the header is written.
                        CrossSection.ClearReport()

                        ' Headings and labels come from LDB.GiveLine by number; only the numbers
                        ' are fixed here.
                        CrossSection.Report = "<h1>" & LDB.GiveLine(1) & "</h1><br/>"
                        CrossSection.Report += "<h2>" & LDB.GiveLine(2) & "</h2><br/>"
                        CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(3) & ":  " & clsTextConversion.NameToHtml(Beam.Name) & "</td><td></td></tr>"
                        ' The length is multiplied by 1000 and rounded to whole mm.
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(4) & ":  " & Math.Round(Beam.Length * 1000, 0) & " mm</td><td></td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(5) & ":  " & Beam.Section.Name & "</td><td></td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(6) & ":  " & Beam.Material.Name & "</td><td></td></tr>"
                        CrossSection.Report += "</table>"

                        ' The member drawing is saved as PictureID & MemberDrawing.png and linked
                        ' by that relative name.
                        Dim MemberDrawing As New LanlaRa.MemberDrawing
                        MemberDrawing.Beam = Beam
                        MemberDrawing.FilePath = ReportFolder & CrossSection.PictureID & "MemberDrawing.png"
                        MemberDrawing.Draw()

                        CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"

                        CrossSection.Report += "<tr><td align='left'><img src='" & CrossSection.PictureID & "MemberDrawing.png' width='710' alt='CSPlot'></td></tr>"

                        CrossSection.Report += "</table>"

                        CrossSection.Report += "<h2>" & LDB.GiveLine(209) & "</h2><br/>"

                        CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(211) & "  " & Beam.Material.Name & ":</td><td></td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(210) & ":  " & Chr(34) & Beam.Material.MaterialSubType.ToString & Chr(34) & "</td><td></td></tr>"
                        ' Material strengths are printed in MPa with one decimal.
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>t,0,k</sub> = " & String.Format("{0:0.0}", Beam.Material.fat) & " MPa </td><td align='right'>" & LDB.GiveLine(212) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>c,0,k</sub> = " & String.Format("{0:0.0}", Beam.Material.fac) & " MPa </td><td align='right'>" & LDB.GiveLine(213) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>m,y,k</sub> = " & String.Format("{0:0.0}", Beam.Material.fbE) & " MPa </td><td align='right'>" & LDB.GiveLine(214) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>m,z,k</sub> = " & String.Format("{0:0.0}", Beam.Material.fbF) & " MPa </td><td align='right'>" & LDB.GiveLine(215) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>t,z,90,k</sub> = " & String.Format("{0:0.0}", Beam.Material.fttE) & " MPa </td><td align='right'>" & LDB.GiveLine(217) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>t,y,90,k</sub> = " & String.Format("{0:0.0}", Beam.Material.fttF) & " MPa </td><td align='right'>" & LDB.GiveLine(218) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>c,z,90,k</sub> = " & String.Format("{0:0.0}", Beam.Material.ftcE) & " MPa </td><td align='right'>" & LDB.GiveLine(219) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>c,y,90,k</sub> = " & String.Format("{0:0.0}", Beam.Material.ftcF) & " MPa </td><td align='right'>" & LDB.GiveLine(220) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>v,y,k</sub> = " & String.Format("{0:0.0}", Beam.Material.fsE) & " MPa </td><td align='right'>" & LDB.GiveLine(221) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&fnof;<sub>v,z,k</sub> = " & String.Format("{0:0.0}", Beam.Material.fsF) & " MPa </td><td align='right'>" & LDB.GiveLine(222) & "</td></tr>"

                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>&rho;<sub>k</sub> = " & String.Format("{0:0}", Beam.Material.Rho) & " kg / m<sup>3</sup></td><td align='right'>" & LDB.GiveLine(216) & "</td></tr>"
                        ' E and G values are divided by 1,000,000 before being printed as MPa.
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>E<sub>mean</sub> = " & String.Format("{0:0}", Beam.Material.E / 1000000) & " MPa</sup></td><td align='right'>" & LDB.GiveLine(58) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>G<sub>mean</sub> = " & String.Format("{0:0}", Beam.Material.G / 1000000) & " MPa</sup></td><td align='right'>" & LDB.GiveLine(189) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>E<sub>0.05</sub> = " & String.Format("{0:0}", Beam.Material.E005 / 1000000) & " MPa</sup></td><td align='right'>" & LDB.GiveLine(228) & "</td></tr>"
                        CrossSection.Report += "<tr><td height='" & LineHeight & "'>G<sub>0.05</sub> = " & String.Format("{0:0}", Beam.Material.G005 / 1000000) & " MPa</sup></td><td align='right'>" & LDB.GiveLine(229) & "</td></tr>"

                        'Printing STR for TimberSections
                        Select Case Beam.Material.MaterialSubType
                            ' Subtypes 6 and 8 to 13 share one image, while 7 and 14 each have
                            ' their own. Any other subtype adds no image row.
                            Case 6, 8, 9, 10, 11, 12, 13  'TimberSTRs
                                CrossSection.Report += "<tr><td height='" & LineHeight & "'><img src='" & GetResourcesPath() & "Report\TimberSTRs.png' height='" & ImageHeight * 1.1 & "' alt='ImageSTR'></td><td></td></tr>"

                            Case 7
                                CrossSection.Report += "<tr><td height='" & LineHeight & "'><img src='" & GetResourcesPath() & "Report\TimberSTRg.png' height='" & ImageHeight * 1.1 & "' alt='ImageSTR'></td><td></td></tr>"
                            Case 14

                                CrossSection.Report += "<tr><td height='" & LineHeight & "'><img src='" & GetResourcesPath() & "Report\TimberSTRk.png' height='" & ImageHeight * 1.1 & "' alt='ImageSTR'></td><td></td></tr>"

                        End Select

                        CrossSection.Report += "</table>"
                        CrossSection.Report += "</table>"

                        CrossSection.Report += "<h2>" & LDB.GiveLine(17) & "</h2><br/>"
                        CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"

                        CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"

                        'finding the max value of all

                        UR = 0

                        ' UR is recomputed from 0 together with the weakest component, its
                        ' direction and its combination name. Only a strictly larger ratio
                        ' replaces the current one, so on a tie the check listed earlier stays the
                        ' weakest. Here the displacement parts enter through URDisplacementZ and
                        ' URDisplacementY.
                        If UR < MaxURZValue Then
                            UR = MaxURZValue
                            WeakestComponent = LDB.GiveLine(33)
                            DesignFor = "M<sub>Ed</sub>"
                            WeakestDirection = "Z"
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURZCombination).Name)

                        End If

                        If UR < MaxURYValue Then

                            UR = MaxURYValue
                            WeakestComponent = LDB.GiveLine(34)
                            DesignFor = "M<sub>Ed</sub>"
                            WeakestDirection = "Y"
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURYCombination).Name)

                        End If

                        If UR < MaxURBiAxialValue Then

                            UR = MaxURBiAxialValue
                            WeakestComponent = LDB.GiveLine(208)
                            DesignFor = "M<sub>Ed</sub>"
                            WeakestDirection = "Y&Z"
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURBiAxialCombination).Name)

                        End If

                        If UR < MaxURShearYValue Then

                            UR = MaxURShearYValue
                            WeakestComponent = LDB.GiveLine(35)
                            DesignFor = "V<sub>Ed</sub>"
                            WeakestDirection = "Y"
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURShearYCombination).Name)

                        End If

                        If UR < MaxURShearZValue Then

                            UR = MaxURShearZValue
                            WeakestComponent = LDB.GiveLine(36)
                            DesignFor = "V<sub>Ed</sub>"
                            WeakestDirection = "Z"
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURShearZCombination).Name)

                        End If

                        If UR < MaxURBucklingValue Then

                            UR = MaxURBucklingValue
                            WeakestComponent = LDB.GiveLine(41)
                            DesignFor = "Buckl."
                            WeakestDirection = "Y&Z"
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURBucklingCombination).Name)

                        End If

                        If UR < MaxURLateralTorsionalBucklingValue Then

                            UR = MaxURLateralTorsionalBucklingValue
                            WeakestComponent = LDB.GiveLine(176)
                            DesignFor = "LTB"
                            WeakestDirection = "Y"
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURLateralTorsionalBucklingCombination).Name)

                        End If

                        If UR < MaxURNormalForceValue Then

                            UR = MaxURNormalForceValue
                            WeakestComponent = LDB.GiveLine(121)
                            DesignFor = "N<sub>Ed</sub>"
                            WeakestDirection = "X"
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURNormalForceCombination).Name)

                        End If

                        If UR < URVibration Then

                            UR = URVibration
                            ' Vibration and bearing have no single combination, so a dash is shown
                            ' in its place.
                            WeakestComponent = "Vibration"
                            DesignFor = "Vibr."
                            WeakestDirection = "Z"
                            WeakestCombination = "-"

                        End If

                        If UR < URBearing Then

                            UR = URBearing
                            WeakestComponent = "Bearing"
                            DesignFor = "Fz"
                            WeakestDirection = "Z"
                            WeakestCombination = "-"

                        End If

                        If UR < URDisplacementZ Then
                            UR = URDisplacementZ

                            WeakestComponent = LDB.GiveLine(135)
                            DesignFor = "Disp"
                            WeakestDirection = "Z"
                            ' Displacement is named after its slot 1 combination.
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(DisplacementZMaxCombination(1)).Name)

                        End If

                        If UR < URDisplacementY Then

                            UR = URDisplacementY
                            WeakestComponent = LDB.GiveLine(136)
                            DesignFor = "Disp"
                            WeakestDirection = "Y"
                            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(DisplacementYMaxCombination(1)).Name)

                        End If

                        CrossSection.Report += "<h2>" & LDB.GiveLine(18) & "</h2><br/>"
                        CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"

                        ' The vibration row appears only for floor beams: NotOK above 1, OK
                        ' otherwise.
                        If Beam.FloorBeam Then

                            If URVibration > 1 Then
                                CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(367) & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URVibration) & " <img src='" & GetResourcesPath() & "Report\NotOK.png' height='20' alt='Image'></td></tr>"
                            End If

                            If URVibration <= 1 Then
                                CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(367) & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URVibration) & " <img src='" & GetResourcesPath() & "Report\OK.png' height='20' alt='Image'></td></tr>"
                            End If
                        End If

                        Dim xCord As Double
                        Dim loadComb As String
                        ' Each check row shows the position of its governing point in mm, the
                        ' combination number and name, and the ratio with two decimals. The two
                        ' Ifs are complementary, so one row is written, except that a NaN ratio
                        ' passes neither test and its row is left out.
                        xCord = Beam.Results(MaxURNormalForceCombination).ForcePoints(MaxURNormalForcePoint).Position
                        loadComb = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURNormalForceCombination).Name)

                        If MaxURNormalForceValue > 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(16) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURNormalForceCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURNormalForceValue) & " <img src='" & GetResourcesPath() & "Report\NotOK.png' height='20' alt='Image'></td></tr>"

                        End If

                        If MaxURNormalForceValue <= 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(16) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURNormalForceCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURNormalForceValue) & " <img src='" & GetResourcesPath() & "Report\OK.png' height='20' alt='Image'></td></tr>"

                        End If

                        xCord = Beam.Results(MaxURShearZCombination).ForcePoints(MaxURshearZPoint).Position
                        loadComb = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURShearZCombination).Name)

                        If MaxURShearZValue > 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(19) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURShearZCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURShearZValue) & " <img src='" & GetResourcesPath() & "Report\NotOK.png' height='20' alt='Image'></td></tr>"

                        End If
                        If MaxURShearZValue <= 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(19) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURShearZCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURShearZValue) & " <img src='" & GetResourcesPath() & "Report\OK.png' height='20' alt='Image'></td></tr>"

                        End If

                        xCord = Beam.Results(MaxURShearYCombination).ForcePoints(MaxURShearYPoint).Position
                        loadComb = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURShearYCombination).Name)

                        If MaxURShearYValue > 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(22) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURShearYCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURShearYValue) & " <img src='" & GetResourcesPath() & "Report\NotOK.png' height='20' alt='Image'></td></tr>"

                        End If

                        If MaxURShearYValue <= 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(22) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURShearYCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURShearYValue) & " <img src='" & GetResourcesPath() & "Report\OK.png' height='20' alt='Image'></td></tr>"

                        End If

                        xCord = Beam.Results(MaxURBiAxialCombination).ForcePoints(MaxURBiAxialPoint).Position
                        loadComb = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURBiAxialCombination).Name)

                        If MaxURBiAxialValue > 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(24) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBiAxialCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURBiAxialValue) & " <img src='" & GetResourcesPath() & "Report\NotOK.png' height='20' alt='Image'></td></tr>"

                        End If

                        If MaxURBiAxialValue <= 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(24) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBiAxialCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURBiAxialValue) & " <img src='" & GetResourcesPath() & "Report\OK.png' height='20' alt='Image'></td></tr>"

                        End If

                        xCord = Beam.Results(MaxURBucklingCombination).ForcePoints(MaxURBucklingPoint).Position
                        loadComb = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURBucklingCombination).Name)

                        If MaxURBucklingValue > 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(43) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBucklingCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURBucklingValue) & " <img src='" & GetResourcesPath() & "Report\NotOK.png' height='20' alt='Image'></td></tr>"

                        End If
                        If MaxURBucklingValue <= 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(43) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURBucklingCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURBucklingValue) & " <img src='" & GetResourcesPath() & "Report\OK.png' height='20' alt='Image'></td></tr>"

                        End If

                        xCord = Beam.Results(MaxURLateralTorsionalBucklingCombination).ForcePoints(MaxURLateralTorsionalBucklingPoint).Position
                        loadComb = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(MaxURLateralTorsionalBucklingCombination).Name)

                        If MaxURLateralTorsionalBucklingValue > 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(177) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURLateralTorsionalBucklingCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURLateralTorsionalBucklingValue) & " <img src='" & GetResourcesPath() & "Report\NotOK.png' height='20' alt='Image'></td></tr>"

                        End If
                        If MaxURLateralTorsionalBucklingValue <= 1 Then
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(177) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(MaxURLateralTorsionalBucklingCombination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", MaxURLateralTorsionalBucklingValue) & " <img src='" & GetResourcesPath() & "Report\OK.png' height='20' alt='Image'></td></tr>"
                        End If

                        ' One row per bearing check, named by its CheckName. check.Combination is
                        ' the governing type-1 combination found when the check was built.
                        For Each check As BearingCheck In BearingChecks
                            xCord = check.XCoordinate
                            Dim bearingComb As JalmeTra.clsLoadCombination = DesignCode.LoadCombinations(check.Combination)
                            loadComb = clsTextConversion.NameToHtml(bearingComb.Name)

                            If check.UR > 1 Then

                                CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(394) & " " & check.CheckName & " " & LDB.GiveLine(395) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(check.Combination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", check.UR) & " <img src='" & GetResourcesPath() & "Report\NotOK.png' height='20' alt='Image'></td></tr>"

                            End If
                            If check.UR <= 1 Then
                                CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(394) & " " & check.CheckName & " " & LDB.GiveLine(395) & " " & Math.Round(xCord * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(check.Combination).Nr & ": " & loadComb & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", check.UR) & " <img src='" & GetResourcesPath() & "Report\OK.png' height='20' alt='Image'></td></tr>"

                            End If

                        Next

                        ' Displacement rows appear only for limits whose type is not 1, the same
                        ' condition under which their ratios entered UR. Each shows the slot 1
                        ' maximum against the limit in whole mm.
                        If Not Beam.DisplacementLimitZLocalType = 1 Then
                            Dim lc As JalmeTra.clsLoadCombination = DesignCode.LoadCombinations(DisplacementZMaxCombination(1))
                            xCord = Beam.Results(DisplacementZMaxCombination(1)).ForcePoints(DisplacementZMaxPoint(1)).Position
                            loadComb = clsTextConversion.NameToHtml(lc.Name)
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(27) & " " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", xCord * 1000) & " mm " & LDB.GiveLine(29) & " " & DesignCode.LoadCombinations(DisplacementZMaxCombination(1)).Nr & ": " & loadComb & "</td><td align='right'>&delta; = " & String.Format("{0:0}", DisplacementZMax(1)) & " / " & String.Format("{0:0}", DisplacementLimitZLocal) & " mm</td></tr>"
                        End If

                        If Not Beam.DisplacementLimitZGlobalType = 1 Then
                            Dim lcG As JalmeTra.clsLoadCombination = DesignCode.LoadCombinations(DisplacementGZMaxCombination(1))
                            xCord = Beam.Results(DisplacementGZMaxCombination(1)).ForcePoints(DisplacementGZMaxPoint(1)).Position
                            loadComb = clsTextConversion.NameToHtml(lcG.Name)
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(27) & " " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", xCord * 1000) & " mm " & LDB.GiveLine(29) & " " & DesignCode.LoadCombinations(DisplacementGZMaxCombination(1)).Nr & ": " & loadComb & "</td><td align='right'>&delta; = " & String.Format("{0:0}", DisplacementGZMax(1)) & " / " & String.Format("{0:0}", DisplacementLimitZGlobal) & " mm</td></tr>"
                        End If

                        If Not Beam.DisplacementLimitYLocalType = 1 Then
                            Dim lcY As JalmeTra.clsLoadCombination = DesignCode.LoadCombinations(DisplacementYMaxCombination(1))
                            xCord = Beam.Results(DisplacementYMaxCombination(1)).ForcePoints(DisplacementYMaxPoint(1)).Position
                            loadComb = clsTextConversion.NameToHtml(lcY.Name)
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(25) & " " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", xCord * 1000) & " mm " & LDB.GiveLine(29) & " " & DesignCode.LoadCombinations(DisplacementYMaxCombination(1)).Nr & ": " & loadComb & "</td><td align='right'>&delta; = " & String.Format("{0:0}", DisplacementYMax(1)) & " / " & String.Format("{0:0}", DisplacementLimitYLocal) & " mm</td></tr>"
                        End If

                        If Not Beam.DisplacementLimitYGlobalType = 1 Then
                            Dim lcGY As JalmeTra.clsLoadCombination = DesignCode.LoadCombinations(DisplacementGYMaxCombination(1))
                            xCord = Beam.Results(DisplacementGYMaxCombination(1)).ForcePoints(DisplacementGYMaxPoint(1)).Position
                            loadComb = clsTextConversion.NameToHtml(lcGY.Name)
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(25) & " " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", xCord * 1000) & " mm " & LDB.GiveLine(29) & " " & DesignCode.LoadCombinations(DisplacementGYMaxCombination(1)).Nr & ": " & loadComb & "</td><td align='right'>&delta; = " & String.Format("{0:0}", DisplacementGYMax(1)) & " / " & String.Format("{0:0}", DisplacementLimitYGlobal) & " mm</td></tr>"
                        End If

                        CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"

                        CrossSection.Report += "</table>"

                        ' The verification bar passes when UR is at most 1. Example: UR 0.853
                        ' prints 85.3 %, followed by the national annex and the weakest component.
                        If UR > 1 Then
                            CrossSection.PrintVerificationBar(False, LDB.GiveLine(37) & " " & String.Format("{0:0.0}", 100 * UR) & " %" & " " & LDB.GiveLine(38) & " " & DesignCode.NationalAnnex.ToString & ". " & LDB.GiveLine(39) & " " & WeakestComponent & ".")

                        End If

                        If UR <= 1 Then
                            CrossSection.PrintVerificationBar(True, LDB.GiveLine(40) & " " & String.Format("{0:0.0}", 100 * UR) & " %" & " " & LDB.GiveLine(38) & " " & DesignCode.NationalAnnex.ToString & ". " & LDB.GiveLine(39) & " " & WeakestComponent & ".")

                        End If

                        Dim Report As String

                        Report = CrossSection.Report

                        ' The summary so far is saved under a new GUID file name in
                        ' SimpleReportPath, before the detailed sections are appended. The full
                        ' report goes to ReportPath at the very end, so the two files differ.
                        SimpleReportPath = ReportFolder & System.Guid.NewGuid.ToString & ".html"
                        My.Computer.FileSystem.WriteAllText(SimpleReportPath, Report, False)

                        CrossSection.PrintReport = True

                        'NormalForce
                        Dim tResultB As JalmeTra.clsBeamResults

                        ' Each detailed check reloads the forces at its governing combination and
                        ' point and adds a heading with that position in mm. It then calls the
                        ' matching calculation, so the workings follow the heading.
                        tResultB = Beam.Results(MaxURNormalForceCombination)

                        CrossSection.NormalForce = tResultB.ForcePoints(MaxURNormalForcePoint).Vector.i

                        CrossSection.ShearY = tResultB.ForcePoints(MaxURNormalForcePoint).Vector.j
                        CrossSection.ShearZ = tResultB.ForcePoints(MaxURNormalForcePoint).Vector.k

                        CrossSection.MaxNormalForce = MaxNormalForce(MaxURNormalForceCombination)

                        CrossSection.MomentX = tResultB.MomentPoints(MaxURNormalForcePoint).Vector.i
                        CrossSection.MomentY = tResultB.MomentPoints(MaxURNormalForcePoint).Vector.j
                        CrossSection.MomentZ = tResultB.MomentPoints(MaxURNormalForcePoint).Vector.k

                        xCord = Beam.Results(MaxURNormalForceCombination).ForcePoints(MaxURNormalForcePoint).Position
                        CrossSection.Report += "<h2>" & LDB.GiveLine(15) & " (x = " & String.Format("{0:0}", xCord * 1000) & " mm)</h2><br/>"

                        CrossSection.CalculateNormalForce()

                        'Shear Z
                        If MaxURShearZValue >= MaxURShearYValue Or MaxURShearZValue > 0.1 Then
                            ' Shear Z is printed when its ratio is at least the Y ratio or above
                            ' 0.1. Shear Y is printed when it is strictly larger than Z or above
                            ' 0.1. Example: both at 0.05 prints only Z, while Z 0.3 and Y 0.2
                            ' print both.
                            Dim tResultBShear As JalmeTra.clsBeamResults
                            tResultBShear = Beam.Results(MaxURShearZCombination)

                            CrossSection.xCoordinate = Beam.Results(MaxURShearZCombination).ForcePoints(MaxURshearZPoint).Position
                            CrossSection.NormalForce = tResultBShear.ForcePoints(MaxURshearZPoint).Vector.i
                            CrossSection.ShearY = tResultBShear.ForcePoints(MaxURshearZPoint).Vector.j
                            CrossSection.ShearZ = tResultBShear.ForcePoints(MaxURshearZPoint).Vector.k

                            CrossSection.MaxNormalForce = MaxNormalForce(MaxURShearZCombination)

                            CrossSection.MomentX = tResultBShear.MomentPoints(MaxURshearZPoint).Vector.i
                            CrossSection.MomentY = tResultBShear.MomentPoints(MaxURshearZPoint).Vector.j
                            CrossSection.MomentZ = tResultBShear.MomentPoints(MaxURshearZPoint).Vector.k

                            xCord = Beam.Results(MaxURShearZCombination).ForcePoints(MaxURshearZPoint).Position
                            CrossSection.Report += "<h2>" & LDB.GiveLine(69) & " (x = " & String.Format("{0:0}", xCord * 1000) & " mm)</h2><br/>"

                            CrossSection.CalculateShear("Z")

                        End If

                        'Shear Y
                        If MaxURShearYValue > MaxURShearZValue Or MaxURShearYValue > 0.1 Then
                            Dim tResultBShearY As JalmeTra.clsBeamResults
                            tResultBShearY = Beam.Results(MaxURShearYCombination)

                            CrossSection.NormalForce = tResultBShearY.ForcePoints(MaxURShearYPoint).Vector.i
                            CrossSection.ShearY = tResultBShearY.ForcePoints(MaxURShearYPoint).Vector.j
                            CrossSection.ShearZ = tResultBShearY.ForcePoints(MaxURShearYPoint).Vector.k

                            CrossSection.MaxNormalForce = MaxNormalForce(MaxURShearYCombination)

                            CrossSection.MomentX = tResultBShearY.MomentPoints(MaxURShearYPoint).Vector.i
                            CrossSection.MomentY = tResultBShearY.MomentPoints(MaxURShearYPoint).Vector.j
                            CrossSection.MomentZ = tResultBShearY.MomentPoints(MaxURShearYPoint).Vector.k

                            xCord = Beam.Results(MaxURShearYCombination).ForcePoints(MaxURShearYPoint).Position
                            CrossSection.Report += "<h2>" & LDB.GiveLine(69) & " (x = " & String.Format("{0:0}", xCord * 1000) & " mm)</h2><br/>"

                            CrossSection.CalculateShear("Y")
                        End If

                        'BiAxial Bending

                        Dim tResultBMy As JalmeTra.clsBeamResults
                        ' The bending section uses the governing Y-bending combination and point.
                        tResultBMy = Beam.Results(MaxURYCombination)

                        CrossSection.NormalForce = tResultBMy.ForcePoints(MaxURYPoint).Vector.i
                        CrossSection.ShearY = tResultBMy.ForcePoints(MaxURYPoint).Vector.j
                        CrossSection.ShearZ = tResultBMy.ForcePoints(MaxURYPoint).Vector.k

                        CrossSection.MaxNormalForce = MaxNormalForce(MaxURYCombination)

                        CrossSection.MomentX = tResultBMy.MomentPoints(MaxURYPoint).Vector.i
                        CrossSection.MomentY = tResultBMy.MomentPoints(MaxURYPoint).Vector.j
                        CrossSection.MomentZ = tResultBMy.MomentPoints(MaxURYPoint).Vector.k

                        xCord = Beam.Results(MaxURYCombination).ForcePoints(MaxURYPoint).Position
                        CrossSection.Report += "<h2>" & LDB.GiveLine(68) & " (x = " & String.Format("{0:0}", xCord * 1000) & " mm)</h2><br/>"

                        ' Normal force and shear are rerun with printing off for this point, so
                        ' only the Calculate workings appear under the bending heading.
                        CrossSection.PrintReport = False
                        CrossSection.CalculateNormalForce()
                        CrossSection.CalculateShear("Y")
                        CrossSection.CalculateShear("Z")
                        CrossSection.PrintReport = True

                        CrossSection.Calculate()

                        'Buckling
                        Dim tResultBBuck As JalmeTra.clsBeamResults

                        tResultBBuck = Beam.Results(MaxURBucklingCombination)

                        ' The distribution types are reset to the governing combination, because
                        ' after the main loop they hold those of the last result.
                        CrossSection.MyDist = Beam.MyDistributionTypes(MaxURBucklingCombination)
                        CrossSection.MzDist = Beam.MzDistributionTypes(MaxURBucklingCombination)

                        CrossSection.NormalForce = tResultBBuck.ForcePoints(MaxURBucklingPoint).Vector.i
                        CrossSection.ShearY = tResultBBuck.ForcePoints(MaxURBucklingPoint).Vector.j
                        CrossSection.ShearZ = tResultBBuck.ForcePoints(MaxURBucklingPoint).Vector.k

                        CrossSection.MaxNormalForce = MaxNormalForce(MaxURBucklingCombination)

                        CrossSection.MomentX = tResultBBuck.MomentPoints(MaxURBucklingPoint).Vector.i
                        CrossSection.MomentY = tResultBBuck.MomentPoints(MaxURBucklingPoint).Vector.j
                        CrossSection.MomentZ = tResultBBuck.MomentPoints(MaxURBucklingPoint).Vector.k

                        xCord = Beam.Results(MaxURBucklingCombination).ForcePoints(MaxURBucklingPoint).Position
                        CrossSection.Report += "<h2>" & LDB.GiveLine(45) & " (x = " & String.Format("{0:0}", xCord * 1000) & " mm)</h2><br/>"

                        CrossSection.CalculateBuckling()

                        'Lateral Torsional Buckling
                        Dim tResultBLTB As JalmeTra.clsBeamResults

                        tResultBLTB = Beam.Results(MaxURLateralTorsionalBucklingCombination)

                        CrossSection.MyDist = Beam.MyDistributionTypes(MaxURLateralTorsionalBucklingCombination)
                        CrossSection.MzDist = Beam.MzDistributionTypes(MaxURLateralTorsionalBucklingCombination)

                        CrossSection.NormalForce = tResultBLTB.ForcePoints(MaxURLateralTorsionalBucklingPoint).Vector.i
                        CrossSection.ShearY = tResultBLTB.ForcePoints(MaxURLateralTorsionalBucklingPoint).Vector.j
                        CrossSection.ShearZ = tResultBLTB.ForcePoints(MaxURLateralTorsionalBucklingPoint).Vector.k

                        CrossSection.MaxNormalForce = MaxNormalForce(MaxURLateralTorsionalBucklingCombination)

                        CrossSection.MomentX = tResultBLTB.MomentPoints(MaxURLateralTorsionalBucklingPoint).Vector.i
                        CrossSection.MomentY = tResultBLTB.MomentPoints(MaxURLateralTorsionalBucklingPoint).Vector.j
                        CrossSection.MomentZ = tResultBLTB.MomentPoints(MaxURLateralTorsionalBucklingPoint).Vector.k
                        ' The end and mid moments are also reloaded from the governing
                        ' combination, using the same mid index as in the main loop.
                        CrossSection.StartMomentY = Beam.Results(MaxURLateralTorsionalBucklingCombination).MomentPoints(0).Vector.j
                        CrossSection.EndMomentY = Beam.Results(MaxURLateralTorsionalBucklingCombination).MomentPoints(Beam.Results(MaxURLateralTorsionalBucklingCombination).ForcePoints.Count - 1).Vector.j
                        CrossSection.MidMomentY = Beam.Results(MaxURLateralTorsionalBucklingCombination).MomentPoints(Index).Vector.j

                        xCord = Beam.Results(MaxURLateralTorsionalBucklingCombination).ForcePoints(MaxURLateralTorsionalBucklingPoint).Position
                        CrossSection.Report += "<h2>" & LDB.GiveLine(178) & " (x = " & String.Format("{0:0}", xCord * 1000) & " mm)</h2><br/>"

                        CrossSection.CalculateLateralTorsionalBuckling()

                        'Floor Beam vibration Check
                        If Beam.FloorBeam Then
                            CrossSection.Report += "<h2>" & "7.3 " & LDB.GiveLine(249) & "</h2><br/>"
                            ' This call runs with printing on, so the vibration workings are added
                            ' under the heading above.
                            CalculateVibration(True)
                        End If

                        ' Each bearing check is rerun with its stored values, so its workings are
                        ' appended under its own heading.
                        For Each checkB As BearingCheck In BearingChecks
                            CrossSection.xCoordinate = checkB.XCoordinate
                            CrossSection.BearingLength = checkB.BearingLenght
                            CrossSection.ConcentratedLoad = checkB.ConcentratedLoad
                            CrossSection.VerticalCompression = checkB.Vertical

                            CrossSection.NextBearingdistance = checkB.NextBearingDistance
                            CrossSection.PreviousBearingDistance = checkB.PreviousBearingDistance

                            CrossSection.Report += "<h2>" & LDB.GiveLine(377) & " " & checkB.CheckName & " (x = " & String.Format("{0:0}", CrossSection.xCoordinate * 1000) & " mm)</h2><br/>"

                            CrossSection.CalculateBearingPressure()
                        Next

                        ' Names of the combinations behind the three Z and three Y displacement
                        ' slots.
                        Dim Value1 As String

                        Value1 = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(DisplacementZMaxCombination(1)).Name)

                        Dim Value2 As String
                        Value2 = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(DisplacementZMaxCombination(2)).Name)

                        Dim Value3 As String
                        Value3 = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(DisplacementZMaxCombination(3)).Name)

                        Dim Value1Y As String

                        Value1Y = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(DisplacementYMaxCombination(1)).Name)
                        Dim Value2Y As String
                        Value2Y = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(DisplacementYMaxCombination(2)).Name)
                        Dim Value3Y As String
                        Value3Y = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(DisplacementYMaxCombination(3)).Name)

                        ' The SLS rows print positions rounded to whole metres. The image
                        ' dispz.png linked here is drawn further down, before the report file is
                        ' written.
                        If UDeformationZinUse = True Then
                            CrossSection.Report += "<br/><br/><h2>" & LDB.GiveLine(284) & "</h2><br/>"

                            CrossSection.Report += "<h3>" & LDB.GiveLine(292) & "</h3><br/>"

                            CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(27) & ", &delta;<sub>SLSchar</sub> = " & String.Format("{0:0.0}", DisplacementZMax(1)) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0}", Beam.Results(0).ForcePoints(DisplacementZMaxPoint(1)).Position) & " m, " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(DisplacementZMaxCombination(1)).Nr & ": " & (Value1) & ".</td><td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(27) & ", &delta;<sub>SLSfrequent</sub> = " & String.Format("{0:0.0}", DisplacementZMax(2)) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0}", Beam.Results(0).ForcePoints(DisplacementZMaxPoint(2)).Position) & " m, " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(DisplacementZMaxCombination(2)).Nr & ": " & (Value2) & ".</td><td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(27) & ", &delta;<sub>SLSquasipermanent</sub> = " & String.Format("{0:0.0}", DisplacementZMax(3)) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0}", Beam.Results(0).ForcePoints(DisplacementZMaxPoint(3)).Position) & " m, " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(DisplacementZMaxCombination(3)).Nr & ": " & (Value3) & ".</td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'><img src='" & CrossSection.PictureID & "dispz.png' height='300' alt='DispZ'></td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"

                            CrossSection.Report += "</table>"

                            CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                            ' k_def and the instantaneous and long-term values computed earlier
                            ' are printed here with their positions.
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>k<sub>def</sub> = " & String.Format("{0:0.00}", k) & "<td align='right'>EN 1995-1-1 / 3.1.4(1) </td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(27) & ", u<sub>inst</sub> = " & String.Format("{0:0.0}", wMauersicht) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", Beam.Results(0).ForcePoints(wMaxIndex).Position) & " m" & "<td align='right'>EN 1995-1-1 / 2.2.3(2) </td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>u<sub>inf</sub>, " & LDB.GiveLine(398) & " " & WMaxCaseName & "<td align='right'>EN 1995-1-1 / 2.2.3(3) </td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>u<sub>inf</sub> = u<sub>inst,G</sub>(1 + k<sub>def</sub>) + u<sub>inst,Q,1</sub>(1 + &psi;<sub>2,1</sub>k<sub>def</sub>) + u<sub>inst,Q,i</sub>(&psi;<sub>0,i</sub> + &psi;<sub>2,i</sub>k<sub>def</sub>) <td align='right'>EN 1995-1-1 / 2.2.3(3) </td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(27) & " u<sub>inf</sub> = " & String.Format("{0:0.0}", totalMax) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", wcoordinate) & " m<td></td></td></tr>"

                            ' A limit row is printed for each of local and global that was used.
                            ' UdeformationZglobal is set only when the global ratio exceeded the
                            ' local one, or exceeded 0 when there is no local limit.
                            If UdeformationZLocal = True Then
                                CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = l / " & Beam.DisplacementLimitZLocalDiv & " = " & String.Format("{0:0.0}", DisplacementLimitZLocal) & " mm </td><td></td></tr>"
                            End If

                            If UdeformationZglobal = True Then
                                CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = l / " & Beam.DisplacementLimitZGlobalDiv & " = " & String.Format("{0:0.0}", DisplacementLimitZGlobal) & " mm </td><td></td></tr>"
                            End If

                            CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'><img src='" & CrossSection.PictureID & "DeformationZ.png' height='300' alt='DeformationZ'></td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                            CrossSection.Report += "</table>"

                            ' The deformation bar uses its own ratio with no decimals, so 0.8
                            ' prints as 80 %.
                            If URDeformationZ > 1 Then
                                CrossSection.PrintVerificationBar(False, LDB.GiveLine(137) & " " & String.Format("{0:0}", URDeformationZ * 100) & " %")

                            End If
                            If URDeformationZ <= 1 Then
                                CrossSection.PrintVerificationBar(True, LDB.GiveLine(138) & " " & String.Format("{0:0}", URDeformationZ * 100) & " %")

                            End If
                        End If

                        ' The horizontal section is built the same way from the y values and
                        ' totalMaxu.
                        If UDeformationYInUse = True Then
                            CrossSection.Report += "<br/><br/><h2>" & LDB.GiveLine(290) & "</h2><br/>"

                            CrossSection.Report += "<h3>" & LDB.GiveLine(292) & "</h3><br/>"

                            CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(25) & ", &delta;<sub>SLSchar</sub> = " & String.Format("{0:0.0}", DisplacementYMax(1)) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0}", Beam.Results(0).ForcePoints(DisplacementYMaxPoint(1)).Position) & " m, " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(DisplacementYMaxCombination(1)).Nr & ": " & (Value1Y) & ".</td><td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(25) & ", &delta;<sub>SLSfrequent</sub> = " & String.Format("{0:0.0}", DisplacementYMax(2)) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0}", Beam.Results(0).ForcePoints(DisplacementYMaxPoint(2)).Position) & " m, " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(DisplacementYMaxCombination(2)).Nr & ": " & (Value2Y) & ".</td><td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(25) & ", &delta;<sub>SLSquasipermanent</sub> = " & String.Format("{0:0.0}", DisplacementYMax(3)) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0}", Beam.Results(0).ForcePoints(DisplacementYMaxPoint(3)).Position) & " m, " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(DisplacementYMaxCombination(3)).Nr & ": " & (Value3Y) & ".</td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'><img src='" & CrossSection.PictureID & "dispy.png' height='300' alt='DispZ'></td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"

                            CrossSection.Report += "</table>"

                            CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>k<sub>def</sub> = " & String.Format("{0:0.00}", k) & "<td align='right'>EN 1995-1-1 / 3.1.4(1) </td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(25) & ", u<sub>inst</sub> = " & String.Format("{0:0.0}", MaxUP) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", Beam.Results(0).ForcePoints(MaxUPIndex).Position) & " m" & "<td align='right'>EN 1995-1-1 / 2.2.3(2) </td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>u<sub>inf</sub>, " & LDB.GiveLine(398) & " " & u_WLiveCaseName & "<td align='right'>EN 1995-1-1 / 2.2.3(3) </td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>u<sub>inf</sub> = u<sub>inst,G</sub>(1 + k<sub>def</sub>) + u<sub>inst,Q,1</sub>(1 + &psi;<sub>2,1</sub>k<sub>def</sub>) + u<sub>inst,Q,i</sub>(&psi;<sub>0,i</sub> + &psi;<sub>2,i</sub>k<sub>def</sub>) <td align='right'>EN 1995-1-1 / 2.2.3(3) </td></td></tr>"
                            CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(25) & " u<sub>inf</sub> = " & String.Format("{0:0.0}", totalMaxu) & " mm,  " & LDB.GiveLine(28) & " " & String.Format("{0:0.0}", Beam.Results(0).ForcePoints(MaxUPIndex).Position) & " m<td></td></td></tr>"

                            If UdeformationYLocal = True Then
                                CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = l / " & Beam.DisplacementLimitYLocalDiv & " = " & String.Format("{0:0.0}", DisplacementLimitYLocal) & " mm </td><td></td></tr>"
                            End If

                            If UdeformationYglobal = True Then
                                CrossSection.Report += "<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(289) & " &delta;<sub>lim</sub> = l / " & Beam.DisplacementLimitYGlobalDiv & " = " & String.Format("{0:0.0}", DisplacementLimitYGlobal) & " mm </td><td></td></tr>"
                            End If

                            CrossSection.Report += "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'><img src='" & CrossSection.PictureID & "DeformationY.png' height='300' alt='DeformationZ'></td><td></td></tr>"

                            CrossSection.Report += "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                            CrossSection.Report += "</table>"

                            If URDeformationY > 1 Then
                                CrossSection.PrintVerificationBar(False, LDB.GiveLine(137) & " " & String.Format("{0:0}", URDeformationY * 100) & " %")

                            End If
                            If URDeformationY <= 1 Then
                                CrossSection.PrintVerificationBar(True, LDB.GiveLine(138) & " " & String.Format("{0:0}", URDeformationY * 100) & " %")

                            End If
                        End If

                        ' Per-point curves of the three SLS types, local (Tilted) and global, each
                        ' taken from the combination that gave that type's maximum in the same
                        ' direction.
                        For iDef As Integer = 0 To Beam.Results(0).ForcePoints.Count - 1

                            ' One value per point is added to the class lists, in force point
                            ' order, for each slot and for both the local and global variants.
                            Dim dv As JalmeTra.clsResultVector

                            dv = Beam.Results(DisplacementZMaxCombination(1)).TiltedDeformations(iDef)
                            Dim uZ As Double = 1000 * dv.Vector.k
                            Dim uY As Double = 1000 * Beam.Results(DisplacementYMaxCombination(1)).TiltedDeformations(iDef).Vector.j

                            Disp1Z.Add(uZ)
                            Disp1Y.Add(uY)

                            dv = Beam.Results(DisplacementGZMaxCombination(1)).GlobalDeformations(iDef)
                            uZ = 1000 * dv.Vector.k
                            uY = 1000 * Beam.Results(DisplacementGYMaxCombination(1)).GlobalDeformations(iDef).Vector.j

                            Disp1ZG.Add(uZ)
                            Disp1YG.Add(uY)

                            dv = Beam.Results(DisplacementZMaxCombination(2)).TiltedDeformations(iDef)
                            uZ = 1000 * dv.Vector.k
                            uY = 1000 * Beam.Results(DisplacementYMaxCombination(2)).TiltedDeformations(iDef).Vector.j

                            Disp2Z.Add(uZ)
                            Disp2Y.Add(uY)

                            dv = Beam.Results(DisplacementGZMaxCombination(2)).GlobalDeformations(iDef)
                            uZ = 1000 * dv.Vector.k
                            uY = 1000 * Beam.Results(DisplacementGYMaxCombination(2)).GlobalDeformations(iDef).Vector.j

                            Disp2ZG.Add(uZ)
                            Disp2YG.Add(uY)

                            dv = Beam.Results(DisplacementZMaxCombination(3)).TiltedDeformations(iDef)
                            uZ = 1000 * dv.Vector.k
                            uY = 1000 * Beam.Results(DisplacementYMaxCombination(3)).TiltedDeformations(iDef).Vector.j

                            Disp3Z.Add(uZ)
                            Disp3Y.Add(uY)

                            dv = Beam.Results(DisplacementGZMaxCombination(3)).GlobalDeformations(iDef)
                            uZ = 1000 * dv.Vector.k
                            uY = 1000 * Beam.Results(DisplacementGYMaxCombination(3)).GlobalDeformations(iDef).Vector.j

                            Disp3ZG.Add(uZ)
                            Disp3YG.Add(uY)

                        Next

                        'Global Uz
                        Dim GlobalDZValueXAchs(2) As List(Of Double)

                        ' Global z diagram: three solid curves for the three slots, saved as
                        ' dispgz.png.
                        GlobalDZValueXAchs(0) = zindex
                        GlobalDZValueXAchs(1) = zindex
                        GlobalDZValueXAchs(2) = zindex

                        Dim GlobalDZValueYAchs(2) As List(Of Double)

                        GlobalDZValueYAchs(0) = Disp1ZG
                        GlobalDZValueYAchs(1) = Disp2ZG
                        GlobalDZValueYAchs(2) = Disp3ZG

                        Dim gDzdiaData As New LanlaRa.ReportDiagram

                        gDzdiaData.XValues = GlobalDZValueXAchs
                        gDzdiaData.YValues = GlobalDZValueYAchs

                        Dim gZLines As New List(Of LanlaRa.clsLineType.LineTypes)
                        gZLines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                        gZLines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                        gZLines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                        gDzdiaData.LineTypes = gZLines
                        gDzdiaData.VerticalTitle = "u,z (mm)"
                        gDzdiaData.HorizontalTitle = "l (m)"

                        gDzdiaData.Legends = New String(2) {}
                        gDzdiaData.Legends(0) = "u,SLSchar"
                        gDzdiaData.Legends(1) = "u,SLSfreq"
                        gDzdiaData.Legends(2) = "u,SLSquasiperm"

                        gDzdiaData.Width = 1300
                        gDzdiaData.Height = 600
                        gDzdiaData.AutoYmin = True
                        gDzdiaData.Scale = 25
                        gDzdiaData.FilePath = ReportFolder & CrossSection.PictureID & "dispgz.png"
                        gDzdiaData.Draw()

                        'Member uz
                        Dim DZValueXAchs(2) As List(Of Double)

                        DZValueXAchs(0) = zindex
                        DZValueXAchs(1) = zindex
                        DZValueXAchs(2) = zindex

                        Dim DZValueYAchs(2) As List(Of Double)

                        DZValueYAchs(0) = Disp1Z
                        DZValueYAchs(1) = Disp2Z
                        DZValueYAchs(2) = Disp3Z

                        Dim dZdiaData As New LanlaRa.ReportDiagram

                        dZdiaData.XValues = DZValueXAchs
                        dZdiaData.YValues = DZValueYAchs

                        Dim ZLines As New List(Of LanlaRa.clsLineType.LineTypes)
                        ZLines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                        ZLines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                        ZLines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                        dZdiaData.LineTypes = ZLines
                        dZdiaData.VerticalTitle = "u,z (mm)"
                        dZdiaData.HorizontalTitle = "l (m)"

                        dZdiaData.Legends = New String(2) {}
                        dZdiaData.Legends(0) = "u,SLSchar"
                        dZdiaData.Legends(1) = "u,SLSfreq"
                        dZdiaData.Legends(2) = "u,SLSquasiperm"

                        dZdiaData.Width = 1300
                        dZdiaData.Height = 600
                        dZdiaData.AutoYmin = True
                        dZdiaData.Scale = 25
                        ' Local z diagram, saved as dispz.png, the image linked in the vertical
                        ' deformation section.
                        dZdiaData.FilePath = ReportFolder & CrossSection.PictureID & "dispz.png"
                        dZdiaData.Draw()

                        'Global uy
                        Dim gDyValueXAchs(2) As List(Of Double)

                        gDyValueXAchs(0) = zindex
                        gDyValueXAchs(1) = zindex
                        gDyValueXAchs(2) = zindex

                        Dim gDyValueYAchs(2) As List(Of Double)

                        gDyValueYAchs(0) = Disp1YG
                        gDyValueYAchs(1) = Disp2YG
                        gDyValueYAchs(2) = Disp3YG

                        Dim gDydiaData As New LanlaRa.ReportDiagram

                        gDydiaData.XValues = gDyValueXAchs
                        gDydiaData.YValues = gDyValueYAchs

                        Dim gYLines As New List(Of LanlaRa.clsLineType.LineTypes)
                        gYLines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                        gYLines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                        gYLines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                        gDydiaData.LineTypes = gYLines
                        gDydiaData.VerticalTitle = "u,y (mm)"
                        gDydiaData.HorizontalTitle = "l (m)"

                        gDydiaData.Legends = New String(2) {}
                        gDydiaData.Legends(0) = "u,SLSchar"
                        gDydiaData.Legends(1) = "u,SLSfreq"
                        gDydiaData.Legends(2) = "u,SLSquasiperm"

                        gDydiaData.Width = 1300
                        gDydiaData.Height = 600
                        gDydiaData.AutoYmin = True
                        gDydiaData.Scale = 25
                        ' Global y diagram, saved as dispgy.png.
                        gDydiaData.FilePath = ReportFolder & CrossSection.PictureID & "dispgy.png"
                        gDydiaData.Draw()

                        'Local uy
                        Dim DyValueXAchs(2) As List(Of Double)

                        DyValueXAchs(0) = zindex
                        DyValueXAchs(1) = zindex
                        DyValueXAchs(2) = zindex

                        Dim DyValueYAchs(2) As List(Of Double)

                        DyValueYAchs(0) = Disp1Y
                        DyValueYAchs(1) = Disp2Y
                        DyValueYAchs(2) = Disp3Y

                        Dim dydiaData As New LanlaRa.ReportDiagram

                        dydiaData.XValues = DyValueXAchs
                        dydiaData.YValues = DyValueYAchs

                        Dim DyLines As New List(Of LanlaRa.clsLineType.LineTypes)
                        DyLines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                        DyLines.Add(LanlaRa.clsLineType.LineTypes.Straight)
                        DyLines.Add(LanlaRa.clsLineType.LineTypes.Straight)

                        dydiaData.LineTypes = DyLines
                        dydiaData.VerticalTitle = "u,z (mm)"
                        dydiaData.HorizontalTitle = "l (m)"

                        dydiaData.Legends = New String(2) {}
                        dydiaData.Legends(0) = "u,SLSchar"
                        dydiaData.Legends(1) = "u,SLSfreq"
                        dydiaData.Legends(2) = "u,SLSquasiperm"

                        dydiaData.Width = 1300
                        dydiaData.Height = 600
                        dydiaData.AutoYmin = True
                        dydiaData.Scale = 25
                        ' Local y diagram, saved as dispy.png, the image linked in the horizontal
                        ' deformation section.
                        dydiaData.FilePath = ReportFolder & CrossSection.PictureID & "dispy.png"
                        dydiaData.Draw()

                        'Write Report
                        My.Computer.FileSystem.WriteAllText(ReportPath, CrossSection.Report, False)

                    End If
                End If
            End If
        End If

    End Sub
End Class
