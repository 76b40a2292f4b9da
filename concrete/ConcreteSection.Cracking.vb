' Checks one bending axis of a concrete section for cracking at serviceability and computes the
' characteristic crack width. It compares the axis moment with the cracking moment to choose an
' uncracked or a fully cracked linear model, with or without creep. It then iterates the neutral
' axis to get the two edge strains and, from them, the steel and concrete stresses. Those results
' feed the EN 1992-1-1 crack spacing and mean strain difference, and the crack width is divided by
' the allowed width from GiveWMax. Results go to per-axis Y/Z fields, and an HTML report is
' written when PrintReport is set.
Option Strict On
Imports JalmeTra.DesignCode
Partial Public Class ConcreteSection

	'examine SLS sections: uncracked, cracked, crackwidth

	Public Sub CalculateCrackingAndStresses(ByVal Axis As Integer)
		'+++ INPUT Axis possible values = 1 or 2

		Dim FullyCracked As Boolean = True

		Dim k1 As Double
		Dim k2 As Double
		Dim k3 As Double
		Dim k4 As Double
		Dim rhop As Double
		Dim Srm As Double
		Dim Srcmax As Double
		Dim SrMax As Double
		Dim h As Double
		Dim hCrackingAxis As Double
		Dim Moment As Double
		Dim CrackingMoment As Double
		Dim eps2 As Double
		Dim eps1 As Double
		Dim Wdiff1 As Double
		Dim kt As Double
		Dim fcteff As Double
		Dim alphae As Double
		Dim SigmaC As Double
		Dim SigmaS As Double
		Dim CrackingAxisDimension As Double
		Dim SectionWidth As Double
		Dim EICracked As Double
		Dim Ast As Double
		Dim Ap As Double
		Dim Xi1Squared As Double
		Dim S As Double
		Dim Wdiff As Double

		Dim MinimumCover As Double

		' ConcreteCover is converted from mm to metres, the unit used for all lengths below. When
		' stirrups are present (ShearRebarSpacing > 0), c also includes the stirrup diameter,
		' which raises both k3·c and the 5(c + ø/2) spacing limit.
		MinimumCover = ConcreteCover / 1000.0
		If Rebars.ShearRebarSpacing > 0 Then MinimumCover = MinimumCover + Rebars.ShearRebarDiameter

		'calculate maximum crackwidth
		Dim MySurfaceData(2) As Double
		' Only indices 1 to 4 of the returned array are read here: effective depth, bar diameter,
		' equivalent diameter and bar spacing.
		MySurfaceData = CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(Axis, 0, False)
		'
		'determine allowed crack width
		Dim CrackWidth As Double
		Dim RebarDiameter As Double
		Dim EquivalentDiameter As Double
		Dim EffectiveDepth As Double
		Dim Spacing As Double
		RebarDiameter = MySurfaceData(2)
		Spacing = MySurfaceData(4)
		EquivalentDiameter = MySurfaceData(3)
		EffectiveDepth = MySurfaceData(1)
		' The allowed width depends on the surface bar diameter; a zero result is handled when the
		' utilisation is formed.
		CrackWidth = GiveWMax(RebarDiameter)

		' Axis 1 uses depth Section.h, width Section.w and the Y moment and properties; axis 2
		' swaps depth and width and uses the Z values. Any other Axis value leaves all of these at
		' zero.
		If Axis = 1 Then
			EICracked = EIyCracked
			CrackingAxisDimension = Section.h
			Moment = Me.MomentY
			CrackingMoment = CrackingMomentY
			hCrackingAxis = CrackedNeutralAxisY
			SectionWidth = Section.w
		End If
		If Axis = 2 Then
			EICracked = EIzCracked
			CrackingAxisDimension = Section.w
			Moment = Me.MomentZ
			CrackingMoment = CrackingMomentZ
			hCrackingAxis = CrackedNeutralAxisZ
			SectionWidth = Section.h
		End If

		Dim GC(9) As Double

		' The comparison uses magnitudes, so hogging and sagging are treated alike. A moment
		' exactly equal to the cracking moment counts as cracked, and ShortTermLoad picks the
		' variant with or without creep.
		If Math.Abs(Moment) < Math.Abs(CrackingMoment) Then
			'uncracked
			FullyCracked = False
			If ShortTermLoad = True Then ConcreteModel = ConcreteModels.LinearNonCracked
			If ShortTermLoad = False Then ConcreteModel = ConcreteModels.LinearNonCrackedWithCreep
		Else
			If ShortTermLoad = True Then ConcreteModel = ConcreteModels.LinearFullyCracked
			If ShortTermLoad = False Then ConcreteModel = ConcreteModels.LinearFullyCrackedWithCreep
			FullyCracked = True
		End If

		' These settings are stored on the instance before IterateNeutralAxis runs: a custom
		' strain gradient, linear steel, and goals of the section normal force together with this
		' axis' moment.
		GradientFunction = GradientFunctions.CustomStrain
		InterationGoal = InterationGoals.NormalforceAndMoment
		SteelModel = SteelModels.Linear

		GoalN = NormalForce
		GoalM = Moment

		' GC(2) and GC(3) are taken as the two edge strains, and GC(8) and GC(9) as the remaining
		' N and M differences tested below.
		GC = IterateNeutralAxis(Axis, Moment)

		Dim epsc1 As Double
		Dim epsc2 As Double

		epsc1 = GC(2)
		epsc2 = GC(3)

		' Both stresses come from the same pair of strains and are kept per axis for later use.
		SigmaS = CDbl(CalculateReinforcementStress(epsc1, epsc2, Axis))
		SigmaC = CDbl(CalculateConcreteStress(epsc1, epsc2))

		If Axis = 1 Then SigmaSY = SigmaS
		If Axis = 2 Then SigmaSZ = SigmaS

		If Axis = 1 Then SigmaCY = SigmaC
		If Axis = 2 Then SigmaCZ = SigmaC

		' The warning appears only when iteration output is enabled and either residual exceeds
		' its accuracy. The IterationErrorShownCracking flag limits it to a single message box
		' until the flag is cleared.
		If InterationOutputFile = True AndAlso (GC(8) > AccuracyN Or GC(9) > AccuracyM) Then
			If IterationErrorShownCracking = False Then
				IterationErrorShownCracking = True
				MsgBox("Iteration error cracking stresses calc, Axis = " & Axis & vbNewLine & "dN = " & GC(8) & vbNewLine & "dM = " & GC(9))
			End If
		End If

		' The strains are ordered so that eps1 is the larger one, as the k2 formula divides by
		' eps1.
		If epsc1 >= epsc2 Then
			eps1 = epsc1
			eps2 = epsc2
		Else
			eps1 = epsc2
			eps2 = epsc1
		End If

		k1 = 0.8 ' approximate for good bond
		' For zero or compressive normal force k2 is 0.5, as in bending. Otherwise it is the
		' strain ratio clamped to 0.5 to 1. For example, eps1 = 0.002 and eps2 = 0.001 give 0.003
		' / 0.004 = 0.75.
		If NormalForce <= 0 Then
			k2 = 0.5
		Else
			k2 = (eps1 + eps2) / (2 * eps1)
			If k2 > 1 Then k2 = 1
			If k2 < 0.5 Then k2 = 0.5
		End If

		' Each annex sets k3 and k4 here. Any annex not tested leaves both at zero, which makes
		' Srm zero.
		If Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.AUTNA Then
			k3 = 3.4
			k4 = 0.425
		End If
		If Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.BaseEC2 Or Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
			k3 = 3.4
			k4 = 0.425
		End If
		If Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.DEUNA Then
			' Here k3 scales with bar diameter over cover: ø = 0.016 m and c = 0.035 m give k3 =
			' 3.2.
			k3 = 7 * RebarDiameter / MinimumCover
			k4 = 0.425
		End If

		' With Ap zero, the Xi1Squared·Ap term adds nothing and rhop reduces to Ast / Aceff.
		Ap = 0
		Ast = CalculateSurfaceRebarArea(Axis, 0, False)

		'calculate hc,eff
		h = CrackingAxisDimension / 2
		' hc,eff is the least of depth/2, 2.5(depth − d) and hCrackingAxis/3. For example, depth
		' 0.5, d 0.45 and hCrackingAxis 0.3 give 0.25, 0.125 and 0.1, so h = 0.1.
		Dim helse1 As Double
		helse1 = 2.5 * (CrackingAxisDimension - EffectiveDepth)
		Dim helse2 As Double
		helse2 = hCrackingAxis / 3
		If helse1 < h Then h = helse1
		If helse2 < h Then h = helse2

		'calculate area of tension zone
		Dim Aceff As Double

		' UPE sections use the segment area r²/2·(θ − sin θ). Beyond half the depth, the segment
		' for the remaining depth is taken from the full area, so that Aceff grows continuously
		' with h.
		If Section.SectionType = JalmeTra.clsSection.SectionTypes.UPE Then
			If h > Section.h * 0.5 Then
				'full area minus smaller part of circle
				Dim mytetaupe As Double
				mytetaupe = 2 * Math.Acos(1 - (Section.h - h) / Section.h)
				Dim uncrArea As Double
				uncrArea = Math.Pow(Section.tw * 0.5, 2) / 2 * (mytetaupe - Math.Sin(mytetaupe))
				Aceff = Section.Area - uncrArea
			Else
				'area of smaller part of circle
				Dim mytetaupe As Double
				mytetaupe = 2 * Math.Acos(1 - h / Section.h)
				Aceff = Math.Pow(Section.w * 0.5, 2) / 2 * (mytetaupe - Math.Sin(mytetaupe))
			End If
		Else
			' Other sections take a rectangle of hc,eff times the width perpendicular to the axis,
			' minus the surface steel area.
			Aceff = h * SectionWidth - Ast
		End If

		'calculate Srcmax
		Srcmax = 1.3 * hCrackingAxis

		'calculate rhop
		rhop = (Ast + Xi1Squared * Ap) / Aceff

		' Srm = k3·c + k1·k2·k4·øeq/rhop. For example, 3.4·0.035 + 0.8·0.5·0.425·0.016/0.02 =
		' 0.119 + 0.136 = 0.255 m. Srcmax and rhop are formed just above.
		Srm = k3 * MinimumCover + k1 * k2 * k4 * EquivalentDiameter / rhop

		' kt is 0.6 for short-term load and 0.4 for long-term load.
		If ShortTermLoad = True Then
			kt = 0.6
		End If

		If ShortTermLoad = False Then
			kt = 0.4
		End If

		'calculate strain difference
		alphae = RebarMaterial.E / Material.E
		fcteff = fctm
		' The mean strain difference subtracts tension stiffening from the steel stress. It is
		' floored at 0.6·σs/Es: σs = 250 MPa and Es = 200 GPa give a floor of 0.00075.
		Wdiff1 = (SigmaS - kt * (fcteff / rhop) * (1 + alphae * rhop)) / RebarMaterial.E
		If Wdiff1 < 0.6 * SigmaS / RebarMaterial.E Then Wdiff1 = 0.6 * SigmaS / RebarMaterial.E

		' When the bar spacing exceeds 5(c + ø/2), the crack spacing is taken as 1.3·hCrackingAxis
		' instead of the bond-based Srm.
		S = 5 * (MinimumCover + RebarDiameter / 2)

		'if spacing is large
		If Spacing > S Then
			SrMax = Srcmax
		Else
			SrMax = Srm
		End If

		' A section below its cracking moment gets zero crack width, whatever the strain
		' difference.
		If FullyCracked = True Then
			Wdiff = SrMax * Wdiff1
		Else
			Wdiff = 0
		End If

		' The utilisation is crack width over allowed width. A zero allowed width with a non-zero
		' crack gives 1.000001, so the "> 1" test in the report fails the check. No crack gives
		' utilisation 0.
		If Axis = 1 Then
			If Wdiff > 0 Then
				If CrackWidth = 0 Then
					URCrackingY = 1.000001
				Else
					URCrackingY = Wdiff / CrackWidth
				End If
			Else
				URCrackingY = 0
			End If
			CrackWidthY = Wdiff
		End If

		If Axis = 2 Then
			If Wdiff > 0 Then
				If CrackWidth = 0 Then
					URCrackingZ = 1.000001
				Else
					URCrackingZ = Wdiff / CrackWidth
				End If
			Else
				URCrackingZ = 0
			End If
			CrackWidthZ = Wdiff
		End If

		'Print report
		If PrintReport = True Then

			' In the report, lengths in metres are multiplied by 1000 for mm, moments are divided
			' by 1000 for kNm, stresses in Pa are divided by 1e6 for MPa, and areas are multiplied
			' by 1e6 for mm². Labels come from LDB.GiveLine.
			WriteToReport("<h3>" & LDB.GiveLine(387) & "</h3><br/>")

			'Open table
			WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

			'write formulae used - EN1992-1-1
			WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\" & "Crk.png' height='" & ImageHeight & "' alt='Image'></td><td></td></tr>")

			'write input values
			WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>Ed</sub> = " & String.Format("{0:0}", Moment / 1000.0) & " kNm</td><td align='right'>" & LDB.GiveLine(262) & "</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>cr</sub> = " & String.Format("{0:0}", CrackingMoment / 1000.0) & " kNm</td><td align='right'>" & LDB.GiveLine(46) & "</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>s = " & String.Format("{0:0}", Spacing * 1000) & " mm</td><td align='right'></td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>&empty; = " & String.Format("{0:0}", RebarDiameter * 1000) & " mm</td><td align='right'></td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>&empty;<sub>eq</sub> = &Sigma; &empty;<sub>i</sub><sup>2</sup> / &Sigma; &empty;<sub>i</sub> = " & String.Format("{0:0}", EquivalentDiameter * 1000) & " mm</td><td align='right'>EN 1992-1-1 (7.12)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s</sub> = " & String.Format("{0:0}", Ast * 1000000) & " mm<sup>2</sup></td><td align='right'></td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>h - x = " & String.Format("{0:0}", hCrackingAxis * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(306) & "</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>c = " & String.Format("{0:0}", MinimumCover * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>5 (c + &empty;/2) = " & String.Format("{0:0}", S * 1000) & " mm</td><td align='right'>EN 1992-1-1 7.3.4 (3)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>ct,eff</sub> = f<sub>ctm</sub> = " & String.Format("{0:0.0}", fcteff) & " MPa</td><td align='right'>EN 1992-1-1 (3.4)</td></tr>")
			If Axis = 1 Then WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>s,y</sub> = " & String.Format("{0:0}", (SigmaS / 1000000)) & " MPa</td><td align='right'></td></tr>")
			If Axis = 2 Then WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>s,z</sub> = " & String.Format("{0:0}", (SigmaS / 1000000)) & " MPa</td><td align='right'></td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>&alpha;<sub>e</sub> = E<sub>s</sub> / E<sub>cm</sub> = " & String.Format("{0:0.0}", (alphae)) & "</td><td align='right'>EN 1992-1-1 (7.9)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>h<sub>c,ef</sub> = 2.5 (h-d), (h-x) / 3, h / 2 = " & String.Format("{0:0}", (h * 1000)) & " mm</td><td align='right'>EN 1992-1-1 7.3.2 (3)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>c,eff</sub> = " & String.Format("{0:0.00}", Aceff) & " m<sup>2</sup></td><td align='right'>EN 1992-1-1 7.3.2 (3)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

			' The second block repeats the intermediate factors so that each crack-width input
			' appears with its EN 1992-1-1 clause.
			WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(199) & "</h3></td><td align='right'></td></tr>")

			WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>&rho;<sub>p,eff</sub> = (A<sub>s</sub> + &xi;<sub>1</sub><sup>2</sup>A<sub>p</sub>) / A<sub>c,eff</sub> = " & String.Format("{0:0.00}", rhop) & " </sup></td><td align='right'>EN 1992-1-1 (7.10)</td></tr>")
			If ShortTermLoad = True Then WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>t</sub> = " & String.Format("{0:0.00}", kt) & "</td><td align='right'>" & LDB.GiveLine(316) & "</td></tr>")
			If ShortTermLoad = False Then WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>t</sub> = " & String.Format("{0:0.00}", kt) & "</td><td align='right'>" & LDB.GiveLine(317) & "</td></tr>")

			If Axis = 1 Then WriteToReport("<tr><td height='" & LineHeight & "'>&epsilon;<sub>sm</sub>-&epsilon;<sub>cm</sub> = (&sigma;<sub>s,y</sub> - k<sub>t</sub>(f<sub>ct,eff</sub> / &rho;<sub>p,eff</sub>)(1 + &alpha;<sub>e</sub> &rho;<sub>p,eff</sub>)) / E<sub>s</sub> = " & String.Format("{0:0.0000}", (Wdiff1)) & "</td><td align='right'>EN 1992-1-1 (7.9)</td></tr>")
			If Axis = 2 Then WriteToReport("<tr><td height='" & LineHeight & "'>&epsilon;<sub>sm</sub>-&epsilon;<sub>cm</sub> = (&sigma;<sub>s,z</sub> - k<sub>t</sub>(f<sub>ct,eff</sub> / &rho;<sub>p,eff</sub>)(1 + &alpha;<sub>e</sub> &rho;<sub>p,eff</sub>)) / E<sub>s</sub> = " & String.Format("{0:0.0000}", (Wdiff1)) & "</td><td align='right'>EN 1992-1-1 (7.9)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>1</sub> = " & String.Format("{0:0.00}", k1) & "</td><td align='right'>EN 1992-1-1 (7.11)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>2</sub> = (&epsilon;<sub>1</sub> +  &epsilon;<sub>2</sub>) / 2&epsilon;<sub>1</sub> = " & String.Format("{0:0.00}", k2) & "</td><td align='right'>EN 1992-1-1 (7.11)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>3</sub> = " & String.Format("{0:0.00}", k3) & "</td><td align='right'>EN 1992-1-1 " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>4</sub> = " & String.Format("{0:0.00}", k4) & "</td><td align='right'>EN 1992-1-1 " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>")

			' Both candidate spacings are printed, although only the one chosen by the spacing
			' test is used for the width.
			WriteToReport("<tr><td height='" & LineHeight & "'>S<sub>r,MaxR</sub> = k<sub>3</sub>c + k<sub>1</sub>k<sub>2</sub>k<sub>4</sub>&empty; / &rho;<sub>p,eff</sub> = " & String.Format("{0:0}", (Srm * 1000)) & " mm</td><td align='right'>EN 1992-1-1 (7.11)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>S<sub>r,MaxC</sub> = 1.3 (h - x) = " & String.Format("{0:0}", (Srcmax * 1000)) & " mm</td><td align='right'>EN 1992-1-1 (7.14)</td></tr>")
			If Axis = 1 Then WriteToReport("<tr><td height='" & LineHeight & "'>w<sub>k,y</sub> = S<sub>r,Max</sub> (&epsilon;<sub>sm</sub>-&epsilon;<sub>cm</sub>) = " & String.Format("{0:0.00}", (Wdiff * 1000)) & " mm</td><td align='right'>EN 1992-1-1 (7.8)</td></tr>")
			If Axis = 2 Then WriteToReport("<tr><td height='" & LineHeight & "'>w<sub>k,z</sub> = S<sub>r,Max</sub> (&epsilon;<sub>sm</sub>-&epsilon;<sub>cm</sub>) = " & String.Format("{0:0.00}", (Wdiff * 1000)) & " mm</td><td align='right'>EN 1992-1-1 (7.8)</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'>w<sub>max</sub> = " & String.Format("{0:0.0}", (CrackWidth * 1000)) & " mm</td><td align='right'>" & LDB.GiveLine(201) & ": " & Me.ExposureClass.ToString & "</td></tr>")

			WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

			' The last block prints the utilisation for the checked axis only.
			WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(318) & "</h3></td><td align='right'></td></tr>")

			WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
			If Axis = 1 Then WriteToReport("<tr><td height='" & LineHeight & "'>w<sub>k</sub> / w<sub>max</sub> = " & String.Format("{0:0.00}", URCrackingY) & "</td><td align='right'>EN 1992-1-1 7.3</td></tr>")
			If Axis = 2 Then WriteToReport("<tr><td height='" & LineHeight & "'>w<sub>k</sub> / w<sub>max</sub> = " & String.Format("{0:0.00}", URCrackingZ) & "</td><td align='right'>EN 1992-1-1 7.3</td></tr>")
			WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

			'end table
			WriteToReport("</table>")

			' A utilisation up to and including 1 gives a passing bar, and anything above 1 gives
			' a failing one; both are labelled with the national annex.
			If Axis = 1 Then
				If URCrackingY > 1 Then PrintVerificationBar(False, LDB.GiveLine(321) & " " & Me.DesignCode.NationalAnnex.ToString)
				If URCrackingY <= 1 Then PrintVerificationBar(True, LDB.GiveLine(322) & " " & Me.DesignCode.NationalAnnex.ToString)
			End If
			If Axis = 2 Then
				If URCrackingZ > 1 Then PrintVerificationBar(False, LDB.GiveLine(321) & " " & Me.DesignCode.NationalAnnex.ToString)
				If URCrackingZ <= 1 Then PrintVerificationBar(True, LDB.GiveLine(322) & " " & Me.DesignCode.NationalAnnex.ToString)
			End If
		End If
	End Sub

End Class
