' Turns one load combination's column forces into design internal forces for a rotated pad
' footing. Both calculation routines first rotate the global force and moment into the footing's
' axes. The slab routine then takes the length and the width in turn: it builds a linear soil
' pressure, triangular when part of the base lifts, adds factored self-weight, fill and surcharge,
' and integrates moment and shear at evenly spaced stations. The pier routine builds axial force,
' shear and moment up the pier's height. All outputs go into per-combination arrays and result
' lists that ClearUsageRatios sizes and zeroes, so it must run first; UpLiftFailure and GammaG are
' class state shared across directions and calls.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ZenneVan
Imports JalmeTra
Imports LanlaRa
Imports JigiFileIO
Partial Public Class ColumnFooting

    '-------------search ur values-------------

    '------being used to print out pressure diagram------
    '-----------------------------------------------------



    Private Function CalculateLocalForces(ByVal oForces As clsVector3D, ByVal oMoments As clsVector3D) As List(Of clsVector3D)


        ' Returns two new vectors, forces at index 0 and moments at index 1; both callers read
        ' them by those positions, and the input vectors are not written to.
        Dim Forces As New clsVector3D
        Dim Moments As New clsVector3D
        Dim Results As New List(Of clsVector3D)

        ' Each horizontal pair is rotated by minus Footing.Rotation, which Math.Cos and Math.Sin
        ' take in radians, and then negated. Example: Rotation 0 maps (Fi, Fj) to (-Fi, -Fj);
        ' Rotation π/2 maps it to (-Fj, Fi).
        Forces.i = -oForces.i * Math.Cos(Footing.Rotation) - oForces.j * Math.Sin(Footing.Rotation)
        Forces.j = oForces.i * Math.Sin(Footing.Rotation) - oForces.j * Math.Cos(Footing.Rotation)
        ' A rotation about the vertical axis leaves the vertical component unchanged, so it is
        ' only negated.
        Forces.k = -oForces.k

        Moments.i = -oMoments.i * Math.Cos(Footing.Rotation) - oMoments.j * Math.Sin(Footing.Rotation)
        Moments.j = oMoments.i * Math.Sin(Footing.Rotation) - oMoments.j * Math.Cos(Footing.Rotation)
        Moments.k = -oMoments.k

        Results.Add(Forces)
        Results.Add(Moments)

        Return Results

    End Function

    ''' <summary>
    ''' Builds, for combination CombinationNumber, the soil pressure under the slab and the bending
    ''' moment and shear along a strip through the pier: in x (p = 0, over Footing.Lenght) and in y
    ''' (p = 1, over Footing.Width). Positions run from 0 at one edge to Lcc at the other.
    ''' Everything goes into the slots ClearUsageRatios prepared, together with the edge pressures,
    ''' contact edge and resultant used for the pressure diagram.
    ''' </summary>
    Private Sub CalculateSlabInternalForces(ByVal ForceX As Double, ByVal ForceY As Double, ByVal ForceZ As Double, ByVal MomentX As Double, ByVal MomentY As Double, ByVal MomentZ As Double, ByVal CombinationNumber As Integer)

        ' Densities are multiplied by 9.81 below, so the weights come out in the same force unit
        ' as the N/m2 surcharge.
        Dim oGamma1 As Double = Footing.Material.Rho
        Dim Ground1 As Double
        Dim ConcFooting As Double
        Dim ConcPier As Double
        Dim GroundForce As Double

        Dim Forces As New clsVector3D
        Dim Moments As New clsVector3D

        Forces.i = ForceX
        Forces.j = ForceY
        Forces.k = ForceZ
        Moments.i = MomentX
        Moments.j = MomentY
        Moments.k = MomentZ


        Dim LoadValues As List(Of clsVector3D) = CalculateLocalForces(Forces, Moments)

        Dim LocalForceX As Double = LoadValues(0).i
        Dim LocalForceY As Double = LoadValues(0).j
        Dim LocalForceZ As Double = LoadValues(0).k

        Dim LocalMomentX As Double = LoadValues(1).i
        Dim LocalMomentY As Double = LoadValues(1).j
        Dim LocalMomentZ As Double = LoadValues(1).k


        ' Fill weight over the slab area less the pier footprint. Example: a 3 x 2 slab with a 0.5
        ' x 0.5 pier carries fill over 5.75.
        Ground1 = Footing.EarthDensity * 9.81 * Footing.FillHeight * (Footing.Width * Footing.Lenght - Footing.PierLenght * Footing.PierWidth)
        ConcFooting = oGamma1 * 9.81 * Footing.Width * Footing.Lenght * Footing.Thickness
        ConcPier = oGamma1 * 9.81 * Footing.PierWidth * Footing.PierLenght * Footing.Height
        GroundForce = Footing.GroundLoading * 1000.0 * (Footing.Lenght * Footing.Width - Footing.PierLenght * Footing.PierWidth)        'Input value in kN/m2 but program in N/m2
        ' All three blocks give the same factors; the first serves Danish and every annex without
        ' a block of its own. Combination types not named below (SLS, characteristic) take the
        ' self-weight unfactored.
        GammaG = 1.0
        ' GammaG is a class field, so the factor chosen here stays set after the call returns; it
        ' scales both FZtot and GroundLoad below.
        If DesignCode.NationalAnnex <> DesignCode.NationalAnnexes.Swedish And DesignCode.NationalAnnex <> DesignCode.NationalAnnexes.German Then
            'Determine GammaG factor according to load combination
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundementalGeneral Then
                GammaG = 1.35
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.Permanent Then
                GammaG = 1.0
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundementalPermanent Then
                GammaG = 1.0
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundamentalSeismic Then
                GammaG = 1.0
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundamentalAccidental Then
                GammaG = 1.0
            End If
        End If
        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Swedish Then
            'Determine GammaG factor according to load combination
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundementalGeneral Then
                GammaG = 1.35
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.Permanent Then
                GammaG = 1.0
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundementalPermanent Then
                GammaG = 1.0
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundamentalSeismic Then
                GammaG = 1.0
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundamentalAccidental Then
                GammaG = 1.0
            End If
        End If
        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.German Then
            'Determine GammaG factor according to load combination
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundementalGeneral Then
                GammaG = 1.35
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.Permanent Then
                GammaG = 1.0
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundementalPermanent Then
                GammaG = 1.0
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundamentalSeismic Then
                GammaG = 1.0
            End If
            If DesignCode.LoadCombinations(CombinationNumber).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.FundamentalAccidental Then
                GammaG = 1.0
            End If
        End If


        'All forces that create moment and forces that are stabilizing
        Dim FZtot As Double = (Ground1 + ConcFooting + ConcPier + GroundForce) * GammaG

        Dim Qperm1, Qperm2 As Double
        Dim MeanPressure As Double
        Dim InternalForce As Double
        Dim AreaOfPier As Double = Footing.PierWidth * Footing.PierLenght
        Dim q1 As Double = Footing.EarthDensity
        Dim h1 As Double = Footing.FillHeight

        Dim p1 As Double
        Dim p2 As Double
        Dim pstart As Double


        ' Total vertical load on the soil: factored self-weights plus the column's vertical force
        ' with the sign CalculateLocalForces gave it reversed. FZtot alone is kept for the
        ' eccentric terms below, where FZtot - FZtotPi reduces to LocalForceZ.
        Dim FZtotPi As Double = -LocalForceZ + FZtot
        Dim Force As Double
        Dim Moment As Double
        Dim k As Double


        Dim Lcc As Double
        Dim ii As Double
        Dim jj As Double
        Dim jjj As Integer
        Dim kk As Integer
        Dim m As Double
        Dim zv As Double
        Dim Fforce As Double
        Dim XP1 As Double
        Dim X1 As Double
        Dim x1b As Double
        Dim p1a As Double
        Dim p2a As Double
        Dim p1b As Double

        Dim GroundLoad As Double
        Dim PierInternalForceMp As Double
        Dim PierInternalForceMn As Double
        Dim Start1 As Boolean
        Dim BoundaryPos As Integer
        Dim Start2 As Boolean
        Dim BoundaryNeg As Integer

        Dim Av As Double
        Dim Aplus As Double
        Dim h3, cx1 As Double
        Dim d2, h2 As Double

        Dim PointPos As Double
        Dim Mmoment As Double
        Dim Dgr As Double
        Dim Fgr As Double
        Dim Mgr As Double
        Dim Forceneutral As Double
        Dim Fcantilever As Double
        Dim Mo1 As Double
        Dim Mo2 As Double


        For p As Integer = 0 To 1
            'Reset the search for the pier boundaries in this direction
            Start1 = False
            Start2 = False
            If p = 0 Then
                ' Direction x: Lcc is the span along the strip, ii the strip width across it, jj
                ' the moment bending the strip in this direction, cx1 the horizontal force and d2
                ' the pier size along the span.
                Lcc = Footing.Lenght       'Calculate total length in x direcion
                XP1 = Footing.X             'X has from earlier been updated by local position of foot (relative to center of foot)


                ii = Footing.Width                   'Total length in y direction
                jj = LocalMomentY             'Only the moments in — y — direction 
                cx1 = LocalForceX             'Only the forces in — x — direction
                ' cx1 is applied Thickness + Height above the base, so it adds cx1 * h2 to the
                ' overturning moment in the formulas below.
                h2 = Footing.Thickness + Footing.Height    'position of the centre of gravity
                d2 = Footing.PierLenght        'lœngden til pågen
                h3 = Footing.PierWidth

                ' Aplus is the distance from the x = 0 edge to the near pier face and Av from the
                ' far face to the x = Lcc edge, with the pier centre offset XP1 from the slab
                ' centre; Aplus + d2 + Av always equals Lcc. Example: Lcc 3, d2 0.5, XP1 0.25
                ' gives Aplus 1.5 and Av 1.0.
                Aplus = Lcc / 2.0 - (d2 / 2.0) + XP1
                Av = Lcc / 2.0 - (d2 / 2.0) - XP1
            End If
            If p = 1 Then

                ' Direction y uses the same roles with the plan dimensions swapped and Footing.Y
                ' as the offset.
                Lcc = Footing.Width
                XP1 = Footing.Y
                ii = Footing.Lenght
                jj = LocalMomentX
                cx1 = LocalForceY
                h2 = Footing.Thickness + Footing.Height
                d2 = Footing.PierWidth
                h3 = Footing.PierLenght


                Aplus = Lcc / 2.0 - (d2 / 2.0) + XP1
                Av = Lcc / 2.0 - (d2 / 2.0) - XP1
            End If
            ' The y-direction moment enters the shared formulas below with its sign reversed.
            If p = 1 Then jj = -jj
            ' Average pressure if the load spread evenly over the full base; a negative value
            ' means net upward load.
            MeanPressure = FZtotPi / (ii * Lcc)
            ' Despite its name, Moment is the pressure difference between the two edges. With Mnet
            ' = jj + cx1·h2 - XP1·LocalForceZ, the numerator reduces to -Mnet and the denominator
            ' to -ii·Lcc²/12, so Moment = 12·Mnet/(ii·Lcc²), twice the bending stress over section
            ' modulus ii·Lcc²/6. Example: ii 2, Lcc 3, Mnet 45000 gives 30000.
            Moment = (-jj - cx1 * h2 + XP1 * FZtot - XP1 * FZtotPi) / (-0.5 * Lcc * ii * (Lcc / 6.0 - XP1) - XP1 * ii * Lcc * 0.5)
            ' UpLiftFailure is set in this routine and cleared only by ClearUsageRatios, so once
            ' raised it zeroes the pressures of every later direction and combination until the
            ' next reset.
            If MeanPressure < 0 Then UpLiftFailure = True
            If UpLiftFailure = False Then
                ' Linear pressure with Qperm2 at x = 0 and Qperm1 at x = Lcc. Continuing the
                ' example with mean 30000: Qperm1 45000, Qperm2 15000.
                Qperm1 = MeanPressure + Moment * 0.5
                Qperm2 = MeanPressure - Moment * 0.5
                ' pstart marks the edge of the contact zone. It is 0 when the peak is at x = Lcc,
                ' with contact from pstart to Lcc, and Lcc otherwise, with contact from 0 to
                ' pstart. Equal edge pressures land on Lcc, which the uniform-load tests below
                ' rely on.
                If Qperm1 > Qperm2 Then
                    pstart = 0.0
                Else
                    pstart = Lcc
                End If

                ' A negative edge pressure means part of the base lifts; the pressure becomes a
                ' triangle whose resultant equals FZtotPi and lies on the load's line of action.
                If Qperm2 < 0.0 Or Qperm1 < 0.0 Then
                    If Qperm2 < 0.0 Then
                        ' The bracket reduces to Lcc/2 - e, with e = Mnet/FZtotPi, so the contact
                        ' length is three times the distance from the resultant to the x = Lcc
                        ' edge. Example: Lcc 3, e 1 gives contact 1.5, so pstart becomes 1.5 and
                        ' contact runs from 1.5 to 3.
                        pstart = 3.0 * ((-jj - cx1 * h2 + XP1 * FZtot + FZtotPi * Lcc / 2.0 - FZtotPi * XP1) / FZtotPi)
                        ' A resultant at or beyond the edge leaves no contact length.
                        If pstart <= 0.0 Then UpLiftFailure = True
                        pstart = Lcc - pstart
                        ' Triangle peak from force balance: FZtotPi = peak · contact · ii / 2.
                        Qperm1 = (2.0 * FZtotPi) / ((Lcc - pstart) * ii)
                        Qperm2 = 0.0
                    Else
                        ' Mirror case with the peak at x = 0: the bracket reduces to Lcc/2 + e,
                        ' with e negative here, and contact runs from 0 to pstart.
                        pstart = 3.0 * ((jj + cx1 * h2 - XP1 * FZtot + FZtotPi * Lcc / 2.0 - FZtotPi * -XP1) / FZtotPi)
                        If pstart <= 0.0 Then UpLiftFailure = True

                        Qperm2 = 2.0 * FZtotPi / (pstart * ii)
                        Qperm1 = 0.0
                    End If
                End If
            End If


            If p = 0 Then
                PosPx(CombinationNumber) = Qperm1
                NegPx(CombinationNumber) = Qperm2
            End If
            If p = 1 Then
                PosPy(CombinationNumber) = Qperm1
                NegPy(CombinationNumber) = Qperm2
            End If


            ' On uplift the slab is analysed with no soil pressure, carrying only GroundLoad.
            If UpLiftFailure = True Then
                Qperm1 = 0.0
                Qperm2 = 0.0
                pstart = 0.0
            End If
            ' p2 and p1 are the pressures at the near face (x = Aplus) and far face (x = Lcc -
            ' Av), read off the sloping line and clamped at zero where a face lies outside the
            ' contact zone. Example: 45000/15000 at full contact with Aplus 1.5 and Av 1.0 gives
            ' p2 30000 and p1 35000.
            If Qperm1 > Qperm2 Then
                p2 = (Qperm1 - Qperm2) * ((Aplus - pstart) / (Lcc - pstart)) + Qperm2
                If p2 < 0.0 Then p2 = 0.0
                p1 = (Qperm1 - Qperm2) * ((Lcc - Av - pstart) / (Lcc - pstart)) + Qperm2
                If p1 < 0.0 Then p1 = 0.0
            End If
            ' Here the line falls from Qperm2 at x = 0 to Qperm1 at pstart. pstart is nonzero,
            ' because a zero contact length has already raised the uplift flag and zeroed both
            ' pressures.
            If Qperm1 < Qperm2 Then
                p2 = (Qperm1 - Qperm2) * (Aplus) / (pstart) + Qperm2
                If p2 < 0.0 Then p2 = 0.0
                p1 = (Qperm1 - Qperm2) * ((Lcc - Av) / (pstart)) + Qperm2
                If p1 < 0.0 Then p1 = 0.0
            End If
            ' Uniform pressure, including the all-zero uplift case.
            If Qperm1 = Qperm2 Then
                p2 = Qperm2
                p1 = Qperm1
            End If

            Mmoment = 0.0
            ' Load per metre of strip from slab concrete, surcharge and fill, each over the full
            ' width ii and factored like FZtot; it is negative, opposite in sign to the soil
            ' pressure terms.
            GroundLoad = (-Footing.Material.Rho * Footing.Thickness * ii * 9.81 - Footing.GroundLoading * 1000 * ii - Footing.FillHeight * Footing.EarthDensity * ii * 9.81) * GammaG

            ' Evenly spaced stations from 0 to Lcc inclusive; NumberOfPointsSlab must be at least
            ' 2 for the spacing. Example: Lcc 3 with 7 stations steps 0.5.
            For jjj = 0 To NumberOfPointsSlab - 1
                Fforce = Lcc / (NumberOfPointsSlab - 1) * jjj
                ' Near cantilever, from the x = 0 edge to the pier face, loaded by soil
                ' pressure and GroundLoad. A pier flush with that edge (Aplus = 0) leaves none,
                ' as the far side's strict test does for Av = 0.
                If Fforce <= Aplus And Aplus > 0.0 Then
                    ' Pressure rises away from x = 0. The uniform base Qperm2 goes into Mmoment, a
                    ' load per metre despite its name, and is added to GroundLoad. The part above
                    ' it ramps from 0 at pstart to p2 - Qperm2 at the pier face.
                    If Qperm1 >= Qperm2 Then
                        Force = (Fforce - pstart)
                        If Force >= 0.0 Then
                            ' Cantilever moment and shear of that ramp at Force past the contact
                            ' edge: with slope s = (p2 - Qperm2)·ii/(Aplus - pstart), the moment
                            ' is s·Force³/6 and the shear s·Force²/2.
                            InternalForce = (p2 - Qperm2) * ii * Force ^ 3.0 / (6.0 * (Aplus - pstart))
                            Mo1 = (p2 - Qperm2) * ii * Force ^ 2.0 / (2.0 * (Aplus - pstart))
                            zv = Qperm2 + (Qperm1 - Qperm2) * Force / (Lcc - pstart)
                        Else
                            InternalForce = 0.0
                            Mo1 = 0.0
                            If Qperm1 = Qperm2 Then
                                zv = Qperm2
                            Else
                                zv = 0.0
                            End If
                        End If
                        ' A uniform base exists only under full contact. pstart = Lcc covers equal
                        ' edge pressures, where Force stays negative and only this uniform load
                        ' acts.
                        If pstart = 0.0 Or pstart = Lcc Then Mmoment = Qperm2 * ii Else Mmoment = 0.0
                    Else
                        ' Pressure falls from Qperm2 at x = 0; m is the excess over the face
                        ' pressure p2 per metre of length, and k is the length it acts over.
                        k = pstart
                        m = (Qperm2 - p2) * ii
                        ' When contact reaches past the pier face, p2 acts uniformly on the whole
                        ' cantilever and the excess is taken over Aplus; otherwise p2 is zero and
                        ' the excess spans the contact length pstart.
                        If k > Aplus Then
                            Mmoment = p2 * ii
                            k = Aplus
                        Else
                            Mmoment = 0.0
                        End If
                        If Fforce <= pstart Then
                            zv = Qperm2 - (Qperm2 - Qperm1) * (Fforce / pstart)
                            InternalForce = -(m * Fforce ^ 3.0) / (3.0 * k) + m * Fforce ^ 2.0 - m * k * Fforce
                            Mo1 = (m * (k - Fforce) ^ 2.0) / (2.0 * k) - m * k / 2.0
                            InternalForce = -InternalForce
                        Else
                            zv = 0.0
                            ' Past the end of contact the ramp acts as its resultant m·pstart/2 at
                            ' pstart/3 from x = 0. At Fforce = pstart this gives m·pstart²/3, the
                            ' same value the formula above reaches there.
                            InternalForce = (Fforce - (1.0 / 3.0) * pstart) * m * pstart * 0.5
                            Mo1 = m * pstart * 0.5
                        End If
                    End If
                    ' Uniform part, self-weight plus any uniform soil pressure, as a cantilever
                    ' load from the free edge: moment w·x²/2, shear w·x.
                    Mo2 = (GroundLoad + Mmoment) * Fforce ^ 2.0 / 2.0
                    Fcantilever = (GroundLoad + Mmoment) * Fforce
                End If
                ' On pier stations the cantilever terms are zeroed; after the loop they are
                ' overwritten by a straight line between the two face moments.
                If Fforce >= Aplus And Fforce <= Lcc - Av Then
                    ' At the first pier station, InternalForce and Mo2 still hold cantilever
                    ' values. They were computed at this station if it lies exactly on the face
                    ' (Fforce = Aplus), otherwise at the previous one.
                    If Start1 = False Then
                        PierInternalForceMn = Mo2
                        Start1 = True
                        BoundaryPos = jjj
                        PierInternalForceMn = InternalForce + Mo2
                    End If

                    Mo2 = 0.0
                    InternalForce = 0.0
                    Mo1 = 0.0
                    Fcantilever = 0.0
                    ' Pressure plot only: if the contact edge lies under the pier, pressure is
                    ' zero on the lifted side and linear on the other; otherwise it is
                    ' interpolated between the face pressures p2 and p1.
                    If pstart > Aplus And pstart < Aplus + d2 Then
                        If Qperm1 > Qperm2 Then
                            If Fforce < pstart Then zv = 0.0 Else zv = (Fforce - pstart) / (Lcc - pstart) * (Qperm1 - Qperm2)
                        Else
                            If Fforce > pstart Then zv = 0.0 Else zv = p2 * (pstart - Fforce) / (pstart - Aplus)
                        End If
                    Else
                        zv = (p1 - p2) * ((Fforce - Aplus) / d2) + p2      'mellem p1 og p2 over dpåle
                    End If

                End If
                ' Far cantilever, measured back from the x = Lcc edge. X1 is the distance from
                ' that edge and x1b the contact edge's distance from it. Qperm1/Qperm2, pstart and
                ' p2 become p2a/p1a, x1b and p1b, so the branches mirror the near side.
                If Fforce > Lcc - Av Then
                    X1 = Lcc - Fforce
                    x1b = Lcc - pstart
                    p1a = Qperm2
                    p2a = Qperm1
                    p1b = p1
                    Av = Av
                    ' Pressure rises away from the far edge; the uniform base p2a applies only
                    ' under full contact (x1b = 0 or Lcc).
                    If p1a >= p2a Then
                        Force = (X1 - x1b)
                        If Force >= 0.0 Then
                            InternalForce = (p1b - p2a) * ii * Force ^ 3.0 / (6.0 * (Av - x1b))
                            Mo1 = (p1b - p2a) * ii * Force ^ 2.0 / (2.0 * (Av - x1b))
                            zv = p2a + (p1a - p2a) * Force / (Lcc - x1b)
                        Else
                            InternalForce = 0.0
                            Mo1 = 0.0
                            If Qperm1 = Qperm2 Then zv = Qperm2 Else zv = 0.0
                        End If
                        If x1b = 0.0 Or x1b = Lcc Then Mmoment = p2a * ii Else Mmoment = 0.0
                    Else
                        k = x1b
                        m = (p2a - p1b) * ii
                        If k > Av Then
                            Mmoment = p1b * ii
                            k = Av
                        Else
                            Mmoment = 0.0
                        End If
                        If X1 <= x1b Then
                            InternalForce = -(m * X1 ^ 3.0) / (3.0 * k) + m * X1 ^ 2.0 - m * k * X1
                            InternalForce = -InternalForce
                            Mo1 = (m * (k - X1) ^ 2.0) / (2.0 * k) - m * k / 2.0
                            zv = p2a - (p2a - p1a) * (X1 / x1b)
                        Else
                            InternalForce = (X1 - (1.0 / 3.0) * x1b) * m * x1b * 0.5
                            Mo1 = m * x1b * 0.5
                            zv = 0.0
                        End If
                    End If

                    Mo2 = (GroundLoad + Mmoment) * X1 ^ 2 / 2.0
                    Fcantilever = (GroundLoad + Mmoment) * X1
                    ' The first far-cantilever station supplies the far-face moment; it lies
                    ' strictly past the face, so the last pier station is the one before it.
                    If Start2 = False Then
                        PierInternalForceMp = Mo2
                        BoundaryNeg = jjj - 1
                        Start2 = True
                        PierInternalForceMp = InternalForce + Mo2
                    End If
                End If

                'POINT IN SLAB 
                Dim Value As New JalmeTra.clsResultVector
                If p = 0 Then
                    ResultsSlabX(CombinationNumber).MomentPoints(jjj).Position = Fforce
                    ResultsSlabX(CombinationNumber).ForcePoints(jjj).Position = Fforce
                    ' Moment is stored in Vector.j and shear in Vector.k of each station.
                    ResultsSlabX(CombinationNumber).MomentPoints(jjj).Vector.j = InternalForce + Mo2                         'Moment at Fforce ed
                    ResultsSlabX(CombinationNumber).ForcePoints(jjj).Vector.k = Mo1 + Fcantilever
                    ' Maxima compare absolute values but keep the sign, starting from the zeros
                    ' ClearUsageRatios leaves. They see pier stations only as the zeros written
                    ' above, since the interpolation below runs afterwards.
                    If Math.Abs(MaxMomentSlabX(CombinationNumber)) < Math.Abs(ResultsSlabX(CombinationNumber).MomentPoints(jjj).Vector.j) Then

                        MaxMomentSlabX(CombinationNumber) = ResultsSlabX(CombinationNumber).MomentPoints(jjj).Vector.j

                    End If
                    If Math.Abs(MaxShearSlabX(CombinationNumber)) < Math.Abs(ResultsSlabX(CombinationNumber).ForcePoints(jjj).Vector.k) Then

                        MaxShearSlabX(CombinationNumber) = ResultsSlabX(CombinationNumber).ForcePoints(jjj).Vector.k

                    End If

                    ' Pressure ordinates for the diagram.
                    ResultsXPres(CombinationNumber).ForcePoints(jjj).Position = Fforce
                    ResultsXPres(CombinationNumber).ForcePoints(jjj).Vector.k = zv

                End If

                If p = 1 Then
                    ResultsSlabY(CombinationNumber).MomentPoints(jjj).Position = Fforce
                    ResultsSlabY(CombinationNumber).ForcePoints(jjj).Position = Fforce
                    ResultsSlabY(CombinationNumber).MomentPoints(jjj).Vector.j = InternalForce + Mo2                         'Moment at Fforce ed
                    ResultsSlabY(CombinationNumber).ForcePoints(jjj).Vector.k = Mo1 + Fcantilever
                    If Math.Abs(MaxMomentSlabY(CombinationNumber)) < Math.Abs(ResultsSlabY(CombinationNumber).MomentPoints(jjj).Vector.j) Then

                        MaxMomentSlabY(CombinationNumber) = ResultsSlabY(CombinationNumber).MomentPoints(jjj).Vector.j

                    End If
                    If Math.Abs(MaxShearSlabY(CombinationNumber)) < Math.Abs(ResultsSlabY(CombinationNumber).ForcePoints(jjj).Vector.k) Then

                        MaxShearSlabY(CombinationNumber) = ResultsSlabY(CombinationNumber).ForcePoints(jjj).Vector.k

                    End If
                    ResultsYPres(CombinationNumber).ForcePoints(jjj).Position = Fforce
                    ResultsYPres(CombinationNumber).ForcePoints(jjj).Vector.k = zv
                End If
            Next

            ' Straight-line moment across the pier between the two face moments; the maxima are
            ' not revisited here.
            For kk = BoundaryPos To BoundaryNeg 'Put in Pier loads
                If p = 0 Then PointPos = ResultsSlabX(CombinationNumber).MomentPoints(kk).Position
                If p = 1 Then PointPos = ResultsSlabY(CombinationNumber).MomentPoints(kk).Position
                ' Example: Mn 10, Mp 30, d2 0.5, and a station 0.25 past the near face gets 20.
                Dim ImomentNew As Double = PierInternalForceMn + (PierInternalForceMp - PierInternalForceMn) * (PointPos - Aplus) / d2

                If p = 0 Then ResultsSlabX(CombinationNumber).MomentPoints(kk).Vector.j = ImomentNew
                If p = 1 Then ResultsSlabY(CombinationNumber).MomentPoints(kk).Vector.j = ImomentNew
            Next


            ''''''----------to find results resultant, results
            ' The sloping part spans the contact length: Lcc - pstart when the peak is at Lcc,
            ' pstart when it is at x = 0 (both Lcc under full contact).
            Dgr = Math.Abs(Qperm1 - Qperm2) * 0.5 * If(Qperm1 >= Qperm2, Lcc - pstart, pstart) * ii

            ' A uniform part exists only under full contact, where both edge pressures are
            ' nonzero; it is the smaller edge pressure over the whole base.
            If Qperm1 = 0.0 Or Qperm2 = 0.0 Then
                Fgr = 0.0
            Else
                If Qperm2 <= Qperm1 Then Fgr = Qperm2 * Lcc * ii
                If Qperm1 < Qperm2 Then Fgr = Qperm1 * Lcc * ii
            End If
            Dim Whole As Double = Fgr + Dgr
            ' Mgr is the triangle's centroid measured from x = 0, a third of the contact length in
            ' from the peak edge.
            If Qperm1 >= Qperm2 Then
                Mgr = Lcc - (Lcc - pstart) * (1.0 / 3.0)
            Else
                Mgr = (1.0 / 3.0) * pstart
            End If

            If Fgr + Dgr > 0.0 Then
                ' Position of the total resultant from x = 0, as the force-weighted average of
                ' both centroids. Example: 45000/15000 over 3 x 2 gives Dgr 90000 at 2 and Fgr
                ' 90000 at 1.5, so Forceneutral is 1.75 and Whole is 180000, equal to FZtotPi.
                Forceneutral = (Mgr * Dgr + Lcc / 2.0 * Fgr) / (Dgr + Fgr)
            Else
                Forceneutral = 0.0
                Whole = 0.0
            End If


            ' Final edge pressures, contact edge and resultant per direction, all zero when uplift
            ' was flagged.
            If p = 0 Then
                ForceResultantsX(CombinationNumber) = Whole
                ForceResultantsXneutral(CombinationNumber) = Forceneutral
                PosPx(CombinationNumber) = Qperm1
                NegPx(CombinationNumber) = Qperm2
                XPx(CombinationNumber) = pstart
            End If
            If p = 1 Then
                ForceResultantsY(CombinationNumber) = Whole
                ForceResultantsYneutral(CombinationNumber) = Forceneutral
                PosPy(CombinationNumber) = Qperm1
                NegPy(CombinationNumber) = Qperm2
                XPy(CombinationNumber) = pstart
            End If

            ' The diagram is drawn only when a report is being printed, from the same values just
            ' stored.
            If PrintReport = True Then
                If p = 0 Then DrawLoadingDrawing("X", pstart, Qperm1, Qperm2, Forceneutral, Whole)
                If p = 1 Then DrawLoadingDrawing("Y", pstart, Qperm1, Qperm2, Forceneutral, Whole)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds the pier's internal forces for one combination from the rotated column loads, for x
    ''' (i = 0) and y (i = 1). Stations run from Fforce = 0 to Footing.Height, with the loads
    ''' applied at the top. Both passes write into the same ResultsPier points: x-direction shear
    ''' and moment go to ForcePoints.k and MomentPoints.j, y-direction ones to ForcePoints.j and
    ''' MomentPoints.k.
    ''' </summary>
    Private Sub CalculatePierInternalForces(ByVal ForceX As Double, ByVal ForceY As Double, ByVal ForceZ As Double, ByVal MomentX As Double, ByVal MomentY As Double, ByVal MomentZ As Double, ByVal CombinationNumber As Integer)

        Dim jj, h1 As Double                                               'vend rigtig igennem for bruges til pier
        Dim Mmoment As Double

        Dim Fforce As Double
        Dim ImomentEnd As Double

        Dim Forces As New clsVector3D
        Dim Moments As New clsVector3D

        Forces.i = ForceX
        Forces.j = ForceY
        Forces.k = ForceZ
        Moments.i = MomentX
        Moments.j = MomentY
        Moments.k = MomentZ
        Dim LoadValues As List(Of clsVector3D) = CalculateLocalForces(Forces, Moments)

        Dim LocalForceX As Double = LoadValues(0).i
        Dim LocalForceY As Double = LoadValues(0).j
        Dim LocalForceZ As Double = LoadValues(0).k
        Dim LocalMomentX As Double = LoadValues(1).i
        Dim LocalMomentY As Double = LoadValues(1).j
        Dim LocalMomentZ As Double = LoadValues(1).k


        For i = 0 To 1
            If i = 0 Then
                h1 = Footing.Height
                jj = LocalMomentY
                ' Despite its name, Mmoment holds the horizontal force, which is the same shear at
                ' every height.
                Mmoment = LocalForceX
            End If
            If i = 1 Then
                h1 = Footing.Height
                jj = LocalMomentX
                Mmoment = LocalForceY
            End If

            If i = 1 Then jj = -jj                 'jj Must be opposite because... local variables as always... 

            For k = 0 To NumberOfPointsPier - 1
                ' Evenly spaced stations; NumberOfPointsPier must be at least 2 for the spacing.
                Fforce = h1 / (NumberOfPointsPier - 1) * k
                ' Axial force and torsion are the same in both passes, so the second pass rewrites
                ' identical values.
                ResultsPier(CombinationNumber).ForcePoints(k).Vector.i = LocalForceZ
                If i = 0 Then ResultsPier(CombinationNumber).ForcePoints(k).Vector.k = Mmoment
                If i = 1 Then ResultsPier(CombinationNumber).ForcePoints(k).Vector.j = Mmoment
                ResultsPier(CombinationNumber).ForcePoints(k).Position = Fforce
                ' Moment grows linearly from jj at the top by shear times distance below it.
                ' Example: shear 10, jj 5, h1 1.0 gives 5 at Fforce = 1.0 and 15 at Fforce = 0.
                ImomentEnd = (h1 - Fforce) * Mmoment + jj
                ResultsPier(CombinationNumber).MomentPoints(k).Vector.i = LocalMomentZ
                If i = 0 Then ResultsPier(CombinationNumber).MomentPoints(k).Vector.j = ImomentEnd
                If i = 1 Then ResultsPier(CombinationNumber).MomentPoints(k).Vector.k = ImomentEnd
                ResultsPier(CombinationNumber).MomentPoints(k).Position = Fforce
                ' Each pass checks all four signed maxima by magnitude, so each sees whichever
                ' components the earlier pass already wrote.
                If Math.Abs(MaxMomentPierX(CombinationNumber)) < Math.Abs(ResultsPier(CombinationNumber).MomentPoints(k).Vector.j) Then

                    MaxMomentPierX(CombinationNumber) = ResultsPier(CombinationNumber).MomentPoints(k).Vector.j

                End If

                If Math.Abs(MaxMomentPierY(CombinationNumber)) < Math.Abs(ResultsPier(CombinationNumber).MomentPoints(k).Vector.k) Then

                    MaxMomentPierY(CombinationNumber) = ResultsPier(CombinationNumber).MomentPoints(k).Vector.k

                End If

                If Math.Abs(MaxShearPierX(CombinationNumber)) < Math.Abs(ResultsPier(CombinationNumber).ForcePoints(k).Vector.k) Then

                    MaxShearPierX(CombinationNumber) = ResultsPier(CombinationNumber).ForcePoints(k).Vector.k

                End If

                If Math.Abs(MaxShearPierY(CombinationNumber)) < Math.Abs(ResultsPier(CombinationNumber).ForcePoints(k).Vector.j) Then

                    MaxShearPierY(CombinationNumber) = ResultsPier(CombinationNumber).ForcePoints(k).Vector.j


                End If


            Next

        Next

    End Sub

    ''' <summary>
    ''' Resets per-run state before combinations are processed: the uplift flag, the usage-ratio
    ''' arrays sized by station count, the per-combination maxima and pressure results sized by the
    ''' number of load combinations, and the result lists. ReDim without Preserve creates new
    ''' zero-filled arrays. Call it again whenever the station counts or the combination list
    ''' change, because the routines above index these by CombinationNumber and station, and an
    ''' out-of-range index throws.
    ''' </summary>
    Private Sub ClearUsageRatios()
        UpLiftFailure = False
        ReDim URXSlab(0 To NumberOfPointsSlab - 1)
        ReDim URYSlab(0 To NumberOfPointsSlab - 1)
        ReDim URshearXSlab(0 To NumberOfPointsSlab - 1)
        ReDim URshearYSlab(0 To NumberOfPointsSlab - 1)

        ReDim URXPier(0 To NumberOfPointsPier - 1)
        ReDim URYPier(0 To NumberOfPointsPier - 1)
        ReDim URXYPier(0 To NumberOfPointsPier - 1)

        ReDim URshearXPier(0 To NumberOfPointsPier - 1)
        ReDim URshearYPier(0 To NumberOfPointsPier - 1)


        ReDim URCrackingSlabX(0 To NumberOfPointsSlab - 1)
        ReDim URCrackingSlabY(0 To NumberOfPointsSlab - 1)
        ReDim URCrackingPierX(0 To NumberOfPointsPier - 1)
        ReDim URCrackingPierY(0 To NumberOfPointsPier - 1)

        ReDim URCrackingSlabXCh(0 To NumberOfPointsSlab - 1)
        ReDim URCrackingSlabYCh(0 To NumberOfPointsSlab - 1)
        ReDim URCrackingPierXCh(0 To NumberOfPointsPier - 1)
        ReDim URCrackingPierYCh(0 To NumberOfPointsPier - 1)

        ReDim URCrackingSlabXFr(0 To NumberOfPointsSlab - 1)
        ReDim URCrackingSlabYFr(0 To NumberOfPointsSlab - 1)
        ReDim URCrackingPierXFr(0 To NumberOfPointsPier - 1)
        ReDim URCrackingPierYFr(0 To NumberOfPointsPier - 1)


        ReDim MaxMomentSlabX(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim MaxMomentSlabY(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim MaxShearSlabX(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim MaxShearSlabY(0 To DesignCode.LoadCombinations.Count - 1)

        ReDim MaxMomentPierX(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim MaxMomentPierY(0 To DesignCode.LoadCombinations.Count - 1)


        ReDim MaxShearPierX(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim MaxShearPierY(0 To DesignCode.LoadCombinations.Count - 1)


        ReDim ForceResultantsY(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim ForceResultantsX(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim ForceResultantsYneutral(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim ForceResultantsXneutral(0 To DesignCode.LoadCombinations.Count - 1)

        ReDim PosPx(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim PosPy(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim NegPx(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim NegPy(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim XPx(0 To DesignCode.LoadCombinations.Count - 1)
        ReDim XPy(0 To DesignCode.LoadCombinations.Count - 1)

        ' The lists are rebuilt, one clsBeamResults per combination in combination order, each
        ' holding one new clsResultVector per station so the routines above can index every
        ' station directly.
        ResultsSlabX.Clear()
        ResultsSlabY.Clear()
        ResultsPier.Clear()
        ResultsXPres.Clear()
        ResultsYPres.Clear()

        Dim s1 As Integer
        For s = 0 To DesignCode.LoadCombinations.Count - 1
            Dim newResultXSlab As New JalmeTra.clsBeamResults
            Dim newResultYSlab As New JalmeTra.clsBeamResults
            Dim newResultPier As New JalmeTra.clsBeamResults
            Dim newResultXPres As New JalmeTra.clsBeamResults
            Dim newResultYPres As New JalmeTra.clsBeamResults

            For r = 0 To NumberOfPointsSlab - 1
                Dim MPX As New JalmeTra.clsResultVector
                Dim MPY As New JalmeTra.clsResultVector
                Dim FPX As New JalmeTra.clsResultVector
                Dim FPY As New JalmeTra.clsResultVector
                Dim FPXpres As New JalmeTra.clsResultVector
                Dim FPYpres As New JalmeTra.clsResultVector
                newResultXSlab.MomentPoints.Add(MPX)
                newResultYSlab.MomentPoints.Add(MPY)
                newResultXSlab.ForcePoints.Add(FPX)
                newResultYSlab.ForcePoints.Add(FPY)
                newResultXPres.ForcePoints.Add(FPXpres)
                newResultYPres.ForcePoints.Add(FPYpres)
            Next

            For r = 0 To NumberOfPointsPier - 1
                Dim MP As New JalmeTra.clsResultVector
                Dim FP As New JalmeTra.clsResultVector
                newResultPier.MomentPoints.Add(MP)
                newResultPier.ForcePoints.Add(FP)
            Next

            ResultsSlabX.Add(newResultXSlab)
            ResultsSlabY.Add(newResultYSlab)
            ResultsXPres.Add(newResultXPres)
            ResultsYPres.Add(newResultYPres)
            ResultsPier.Add(newResultPier)
        Next

        For s1 = 0 To DesignCode.LoadCombinations.Count - 2
            MaxMomentSlabX(s1) = 0.0
            MaxMomentSlabY(s1) = 0.0
            MaxMomentPierY(s1) = 0.0
            MaxMomentPierX(s1) = 0.0
        Next

        s1 = 0
        For s1 = 0 To NumberOfPointsSlab - 2
            URYSlab(s1) = 0.0
            URXSlab(s1) = 0.0
            URshearXSlab(s1) = 0.0
            URshearYSlab(s1) = 0.0

            URCrackingSlabY(s1) = 0.0
            URCrackingSlabX(s1) = 0.0
        Next

        ' Summary usage ratios start from zero.
        UR = 0.0
        URPressureValue = 0.0
        URPunchingValue = 0.0
        URMomentYStabilityValue = 0.0
        URMomentXStabilityValue = 0.0
        URUpliftValue = 0.0

        MaxURXSlabValue = 0.0
        MaxURYSlabValue = 0.0
        MaxURshearXSlabValue = 0.0
        MaxURshearYSlabValue = 0.0

        MaxURshearXPierValue = 0.0
        MaxURshearYPierValue = 0.0
        MaxURXPierValue = 0.0
        MaxURYPierValue = 0.0
    End Sub

End Class
