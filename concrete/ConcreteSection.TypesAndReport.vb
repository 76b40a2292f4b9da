Imports JalmeTra

Partial Public Class ConcreteSection

    Structure Strip
        Dim x As Double
        Dim A As Double
        Dim Width As Double
        Dim Strain As Double
        Dim Stress As Double
        Dim Force As Double
    End Structure

    Public Enum SteelModels
        Plastic
        Hardening
        Linear
        EPP = Plastic
    End Enum
    Public Enum ConcreteModels
        CompressionParabola
        LinearNonCracked
        LinearNonCrackedWithCreep
        LinearFullyCracked
        LinearFullyCrackedWithCreep
    End Enum
    Public Enum InterationGoals
        NormalForce
        NormalforceAndMoment
    End Enum
    Public Enum GradientFunctions
        SteelUltimateStrain
        ConcreteUltimateStrain
        CustomStrain
        CriticalCracking
    End Enum

    'Characteristic values at SLS

    ''' <summary>
    ''' Axis 1 checks SigmaSY and axis 2 checks SigmaSZ. Any other value updates no utilisation
    ''' ratio.
    ''' </summary>
    Public Sub CalculateSteelStressCharacteristic(ByVal Axis As Integer)

        'CHECKS ACCORDING TO  sec 7.2 (5)

        '')    CHECK: Limitation of Stress under Quasi-Permanent and Frequent Load Combinations
        Dim k3 As Double = 0.8
        ' The recommended 0.8 holds for the general, Finnish and Swedish annexes, and for any other
        ' annex not listed.
        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Recommended Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Sweden Then k3 = 0.8
        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.France Then k3 = 0.6
        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Netherlands Then k3 = 1
        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Italy Then k3 = 0.8

        Dim YieldStressC As Double
        ' Re is taken in MPa and scaled to Pa so it matches SigmaSY/SigmaSZ. For example, k3 = 0.8
        ' and Re = 500 give 400e6 Pa, reported back as 400 MPa.
        YieldStressC = k3 * RebarMaterial.Re * 1000000
        SigmaSlimitCharacteristic = YieldStressC
        If Axis = 1 Then
            ' Abs makes the ratio independent of the stress sign. For example, -300e6 / 400e6
            ' gives 0.75, reported as 75 %.
            URReinforcementStressYCharacteristic = Math.Abs(SigmaSY / YieldStressC)
        End If

        If Axis = 2 Then
            URReinforcementStressZCharacteristic = Math.Abs(SigmaSZ / YieldStressC)
        End If

        If Me.PrintReport Then
            'WRITE RESULTS
            WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "k<sub>3</sub> = " & String.Format("{0:0.00}", k3) & "</td><td align='right'>EN 1992-1-1 / 7.2 (5)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>s,max</sub> = k<sub>3</sub> f<sub>yk</sub> = " & String.Format("{0:0}", YieldStressC / 1000000) & " MPa</td><td align='right'>EN 1992-1-1 / 7.2 (5)</td></tr>")
            If Axis = 1 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>s,y</sub> = " & String.Format("{0:0}", SigmaSY / 1000000) & " MPa</td><td align='right'>EN 1992-1-1 / 7.2 (5)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>s,y</sub> / &sigma;<sub>s,max</sub> = " & String.Format("{0:0}", URReinforcementStressYCharacteristic * 100) & " %<td align='right'>EN 1992-1-1 / 7.2 (5)</td></tr>")
            End If
            If Axis = 2 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>s,z</sub> = " & String.Format("{0:0.0}", SigmaSZ / 1000000) & " MPa</td><td align='right'>EN 1992-1-1 / 7.2 (5)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>s,z</sub> / &sigma;<sub>s,max</sub> = " & String.Format("{0:0}", URReinforcementStressZCharacteristic * 100) & " %<td align='right'>EN 1992-1-1 / 7.2 (5)</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")

            WriteToReport("</table>")

            'PRINT VERIFICATION BARS
            Dim UR As Double
            ' For an axis other than 1 or 2, UR stays 0, so the passing bar is printed.
            If Axis = 1 Then UR = URReinforcementStressYCharacteristic
            If Axis = 2 Then UR = URReinforcementStressZCharacteristic
            If UR > 1 Then PrintVerificationBar(False, LDB.GiveLine(21) & " " & LDB.GiveLine(20).ToLower() & " " & LDB.GiveLine(29).ToLower() & " " & LDB.GiveLine(90) & " EN 1992-1-1 / EN 1992-1-1 / 7.2 (5)  " & DesignCode.NationalAnnex.ToString()) 'note Denmark NA is not available
            ' A ratio of exactly 1 still counts as passing.
            If UR <= 1 Then PrintVerificationBar(True, LDB.GiveLine(21) & " " & LDB.GiveLine(20).ToLower() & " " & LDB.GiveLine(29).ToLower() & " " & LDB.GiveLine(91) & " EN 1992-1-1 / EN 1992-1-1 / 7.2 (5)  " & DesignCode.NationalAnnex.ToString()) 'note Denmark NA is not available
        End If

    End Sub

    Public Sub CalculateSteelStressImposed(ByVal Axis As Integer)
        '')    CHECK: Limitation of Stress under Quasi-Permanent and Frequent Load Combinations
        Dim k3 As Double

        Dim YieldStressC As Double
        YieldStressC = k3 * RebarMaterial.Re * 1000000

    End Sub


    ''' <summary>
    ''' Returns -1 when BearingChecks holds no entry whose CheckName does not start with "F".
    ''' </summary>
    Public Function CalculateDistanceToSupport() As Double
        'distance to closest supports only

        Dim CandidateSupport As Double
        Dim distance As Double = -1

        For Each BC As ConcreteMember.BearingCheck In BearingChecks
            If Not BC.CheckName.StartsWith("F") Then
                ' Measured from the bearing edge, not its centre. For example, x = 5, support at 2
                ' and bearing length 0.4 give 3 - 0.2 = 2.8.
                CandidateSupport = Math.Abs(xCoordinate - BC.XCoordinate) - BC.BearingLenght / 2
                ' A point inside the bearing length counts as distance 0, so every candidate is
                ' non-negative and cannot be mistaken for the -1 sentinel.
                If CandidateSupport < 0 Then CandidateSupport = 0
                ' The first qualifying support seeds the minimum; later ones replace it only when
                ' not farther away.
                If distance = -1 Then distance = CandidateSupport
                If CandidateSupport <= distance Then distance = CandidateSupport
            End If
        Next

        Return distance
    End Function

    Public Function GiveMinimumReinforcementArea() As Double
        'Gives minimum reinforcement area in m^2
        'Note that the minimum reinforcement of the final model should be calculated with the characteristics strength of concrete and steel
        'However, it is often possible to use less time consuming, less-accurate estimates, because of the minor effects of material partial factors

        Dim Fyk As Double = RebarMaterial.Re
        Dim d As Double

        'd = So far these procedure assumes that d is the "Effective height", rectangular only
        d = (Section.h - 0.3) / 0.5


        Dim s As Double = 0
        Dim As2 As Double
        Dim ActM As Double
        Dim ActV As Double
        'Calculation of As2 and s
        Dim f As Double
        ' f is the section height capped at 1, e.g. h = 0.6 gives f = 0.6.
        If Section.h >= 1 Then f = 1
        If Section.h < 1 Then f = Section.h
        'Reduction factor for negative moment: M has a negative value
        If MaxNormalForce <= 0 Then ActM = -0.1
        'Reduction factor for positive moment: M has a positive value
        If MaxNormalForce > 0 Then ActM = 2 * f / (3 * Section.h)
        'Reduction factor for lateral force:
        ActV = Math.Abs(MaxNormalForceSLS) / (Section.w * Section.h)

        As2 = s * ActM * ActV * Section.w * d


        'following coefficients depend on the input of this Function
        Dim Beta As Double
        If Math.Abs(MaxMomentY) < 0.0001 And MaxNormalForce > 0 Then 'max positive moment => positive moment 
            Beta = 1

        End If
        If Math.Abs(MomentY) > 0.0001 Or MaxNormalForce < 0 Then

        End If
        'correct the limit for Beta > 1.0
        If Beta > 1 Then Beta = 1

    End Function

    Public Sub WriteToReport(ByVal Line As String)
        ' Lines are dropped unless PrintReport is set, and each kept line ends with CRLF. Report
        ' accumulates across calls until ClearReport empties it.
        If PrintReport Then Report = Report & Line & vbCrLf
    End Sub

    Public Sub ClearReport()
        Report = ""
    End Sub

End Class
