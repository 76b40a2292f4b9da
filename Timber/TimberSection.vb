' Checks one timber member section for bearing, shear, axial force, bending with axial force,
' flexural buckling and lateral torsional buckling, and can build an HTML report of each check.
' Inputs are set directly on the public fields (Section, Material, forces, lengths, factors), and
' each check routine stores a utilisation ratio in a UR field, where a value above 1 fails. The
' helpers Givekmod, Givekh, Givekl and CalculateDistanceToSupport both return a value and, while
' PrintReport is True, write table rows; callers therefore switch PrintReport off for the first
' call and call them again inside their own report tables. Results flow between checks only
' through fields: Calculate reads URNormalForce, CalculateBuckling reads URNormalForce, URY and
' URZ, and CalculateLateralTorsionalBuckling reads kcz. The working order is therefore
' CalculateNormalForce, Calculate, CalculateBuckling, then CalculateLateralTorsionalBuckling.
Imports ZenneVan
Imports BrimevioFileIO
Imports System.Drawing

''' <summary>
''' Holds every input as a public field and every result as a utilisation ratio; the check routines
''' take no arguments apart from the shear axis. DesignCode, LDB, Material and Section are read by
''' every check, so all four must be set before any check runs. Report keeps growing across calls
''' until ClearReport empties it.
''' </summary>
Public Class TimberSection

    ''' <summary>
    ''' Member length in metres. The checks pass Lenght * 1000 to Givekl as millimetres, use it as
    ''' the default buckling and lateral torsional buckling length, and split the member at Lenght /
    ''' 2 to decide which end a bearing is measured from.
    ''' </summary>
    Public Lenght As Double = 1
    ''' <summary>
    ''' Starts at 1 and is changed only by CalculateKdef; a service class and subtype pair that
    ''' CalculateKdef does not list leaves the earlier value in place.
    ''' </summary>
    Public kdef As Double = 1


    ''' <summary>
    ''' Bearings read by CalculateDistanceToSupport; entries whose CheckName starts with "F" are
    ''' skipped there. Each entry's XCoordinate and BearingLenght are treated as metres.
    ''' </summary>
    Public BearingChecks As New List(Of TimberMember.BearingCheck)

    ''' <summary>
    ''' Fibre stresses in MPa set by Calculate: the Z pair comes from MomentY over Section.Iy and
    ''' the Y pair from MomentZ over Section.Iz, each with the axial stress sigma added. Only
    ''' Calculate's report rows read them.
    ''' </summary>
    Private StressZPositive As Double
    Private StressYPositive As Double
    Private StressZNegative As Double
    Private StressYNegative As Double
    ''' <summary>
    ''' Axial stress N / A in MPa stored by Calculate and reused in its report rows; positive for
    ''' tension, negative for compression.
    ''' </summary>
    Private sigma As Double

    'LTB
    Public LateralTorsionalBucklingLenghtUpper As Double = 1
    ''' <summary>
    ''' Upper and lower lateral torsional buckling inputs: CalculateLateralTorsionalBuckling uses
    ''' the upper set when MomentY is zero or positive and the lower set otherwise. A stored length
    ''' is used only when the matching UseManualLTB flag is True; otherwise Lenght is used.
    ''' </summary>
    Public LateralTorsionalBucklingLenghtLower As Double = 1
    Public UseManualLTBUpper As Boolean = False
    Public UseManualLTBLower As Boolean = False
    ''' <summary>
    ''' Multiplies the effective length directly as kltb. The value 2 also forces the length factor
    ''' to 0.8, reverses the sign of the load level offset and selects the alternative report image.
    ''' </summary>
    Public LateralTorsionalBucklingTypeUpper As Double = 1
    Public LateralTorsionalBucklingTypeLower As Double = 1

    'bearingpressure
    Public xCoordinate As Double
    ''' <summary>
    ''' Bearing inputs for CalculateBearingPressure, lengths in metres and ConcentratedLoad in N.
    ''' xCoordinate is also the section position that CalculateDistanceToSupport measures from in
    ''' the shear check.
    ''' </summary>
    Public BearingLength As Double
    Public ConcentratedLoad As Double
    ''' <summary>
    ''' Half of each neighbour distance limits how far the effective bearing length may extend on
    ''' that side. Values of 10^11 or more still enter the calculation, but their report rows are
    ''' left out.
    ''' </summary>
    Public NextBearingdistance As Double
    Public PreviousBearingDistance As Double
    ''' <summary>
    ''' True puts the bearing stress on a length times Section.w area, takes Section.h as the
    ''' spacing limit for kc,90 and reads ftcE; False swaps the two dimensions and reads ftcF.
    ''' </summary>
    Public VerticalCompression As Boolean
    ''' <summary>
    ''' Read only by CalculateShear: for solid timber it raises kcr from 0.67 to 1; for every other
    ''' subtype kcr is 1 either way.
    ''' </summary>
    Public FinishingAgainstMoisture As Boolean
    Public StartSupportWidth As Double = 0.2
    Public EndSupportWidth As Double = 0.2

    ''' <summary>
    ''' Buckling reduction factors written by CalculateBuckling, and reset to 1 there when
    ''' MaxNormalForce is not negative. CalculateLateralTorsionalBuckling divides by kcz, so
    ''' CalculateBuckling has to run first on the same instance.
    ''' </summary>
    Private kcz As Double
    Private kcy As Double

    Public OtherSupportWidth As Double = 100
    Public MemberSupportWidth As Double = 100
    Public UseManualMemberwidth As Boolean = False


    'Report
    Public Report As String
    ''' <summary>
    ''' Master switch for report output: WriteToReport appends nothing while it is False, so
    ''' PrintVerificationBar and the helper rows are silent too. Several routines save it, set it
    ''' False, call helpers, then restore it, so a helper throwing in between would leave it False.
    ''' </summary>
    Public PrintReport As Boolean

    ''' <summary>
    ''' Defaults to the system temporary folder from IO.Path.GetTempPath when the instance is
    ''' created; the setter replaces it without checks.
    ''' </summary>
    Private _TempPath As String = IO.Path.GetTempPath
    Public Property TempPath() As String
        Get
            Return _TempPath
        End Get
        Set(ByVal value As String)
            _TempPath = value
        End Set
    End Property

    ''' <summary>
    ''' Factors rather than lengths: CalculateBuckling multiplies each by Lenght, or by the manual
    ''' length when the matching UseManualBucklingLenght flag is set, to get the effective buckling
    ''' length in metres.
    ''' </summary>
    Public BucklingLenghtY As Double
    Public BucklingLenghtZ As Double
    ''' <summary>
    ''' Values 1 to 7 pick the BuckC image shown in the buckling report; any other value leaves that
    ''' image cell empty and changes no result.
    ''' </summary>
    Public BucklingTypeY As Double = 1
    Public BucklingTypeZ As Double = 1
    ''' <summary>
    ''' Moment distribution selector for lateral torsional buckling: 1 derives the length factor
    ''' from StartMomentY and EndMomentY, 2 to 6 use fixed factors, and any other value keeps the
    ''' factor at 1.
    ''' </summary>
    Public MyDist As Integer
    Public MzDist As Integer
    ''' <summary>
    ''' Load position used by CalculateLateralTorsionalBuckling: divided by 1000 and signed by
    ''' MidMomentY to lengthen or shorten the effective length.
    ''' </summary>
    Public LoadLevel As Double

    'designdata
    Private _eLoadDuration As JalmeTra.DesignCode.LoadDurationClasses = JalmeTra.DesignCode.LoadDurationClasses.Long
    ''' <summary>
    ''' Together with ServiceClass and the material subtype, selects the kmod entry in Givekmod; the
    ''' default is Long.
    ''' </summary>
    Public Property LoadDuration() As JalmeTra.DesignCode.LoadDurationClasses
        Get
            Return _eLoadDuration
        End Get
        Set(ByVal value As JalmeTra.DesignCode.LoadDurationClasses)
            _eLoadDuration = value
        End Set
    End Property
    ''' <summary>
    ''' Also drives CalculateKdef; defaults to Class1.
    ''' </summary>
    Public ServiceClass As JalmeTra.DesignCode.TimberServiceClasses = JalmeTra.DesignCode.TimberServiceClasses.Class1
    ''' <summary>
    ''' Supplies the partial factors read by GivegammaM and the NationalAnnex value that appears in
    ''' every verification bar and is tested in CalculateBearingPressure.
    ''' </summary>
    Public DesignCode As JalmeTra.DesignCode
    ''' <summary>
    ''' Source of every localised report text through GiveLine; the integers passed to it are lookup
    ''' keys.
    ''' </summary>
    Public LDB As JalmeTra.LanguageDataBase

    'ReportPrint
    Public PictureID As String = System.Guid.NewGuid.ToString
    ''' <summary>
    ''' Report layout sizes written into the HTML table and image attributes; image heights are
    ''' fractions of ImageHeight, such as 0.95, 0.9, 0.65 or 0.5 of it.
    ''' </summary>
    Public LineHeight As Integer = 30
    Public PageWidth As Integer = 700
    Public ImageHeight As Integer = 330

    ''' <summary>
    ''' Section forces: moments in Nm and forces in N. CalculateNormalForce and Calculate treat a
    ''' zero or positive NormalForce as tension and a negative one as compression.
    ''' </summary>
    Public MomentX As Double
    Public MomentY As Double
    Public MomentZ As Double
    Public NormalForce As Double
    Public ShearZ As Double
    Public ShearY As Double
    ''' <summary>
    ''' End moments used only when MyDist is 1, to form the ratio of the smaller to the larger end
    ''' moment.
    ''' </summary>
    Public StartMomentY As Double
    Public EndMomentY As Double
    ''' <summary>
    ''' Its sign, together with FixedLengthFactor, sets the sign of the load level offset in
    ''' CalculateLateralTorsionalBuckling.
    ''' </summary>
    Public MidMomentY As Double
    ''' <summary>
    ''' Governing axial force for the stability checks: CalculateBuckling checks anything only when
    ''' it is negative, and CalculateLateralTorsionalBuckling adds an axial term only when it is
    ''' negative.
    ''' </summary>
    Public MaxNormalForce As Double
    ''' <summary>
    ''' Pure bending stresses in MPa without the axial part; Calculate compares the magnitudes
    ''' within each pair to choose the governing fibre.
    ''' </summary>
    Public StressBendingZPositive As Double
    Public StressBendingZNegative As Double
    Public StressBendingYPositive As Double
    Public StressBendingYNegative As Double
    Private NRdC As Double

    'verification states
    Public URShearY As Double = -1
    ''' <summary>
    ''' These ratios start at -1 until their routine runs. Calculate reads URNormalForce directly,
    ''' so calling it before CalculateNormalForce feeds in -1, which squares to 1 in the compression
    ''' combinations and subtracts 1 in the tension ones.
    ''' </summary>
    Public URShearZ As Double = -1
    Public URNormalForce As Double = -1
    ''' <summary>
    ''' Both stay 0 until their routine runs; CalculateBuckling also writes 0 when MaxNormalForce is
    ''' not negative.
    ''' </summary>
    Public URBuckling As Double
    Public URLateralTorsionalBuckling As Double
    Private _URZ As Double = -1
    Private _URY As Double = -1
    Private _URBiAxial As Double = -1
    ''' <summary>
    ''' Plain wrappers around private fields: URZ and URY hold the single-axis bending ratios from
    ''' Calculate and are reread by CalculateBuckling.
    ''' </summary>
    Public Property URZ() As Double
        Get
            Return _URZ
        End Get
        Set(ByVal value As Double)
            _URZ = value
        End Set
    End Property
    Public Property URY() As Double
        Get
            Return _URY
        End Get
        Set(ByVal value As Double)
            _URY = value
        End Set
    End Property
    ''' <summary>
    ''' Largest of all single ratios and combinations computed in Calculate; Calculate resets it to
    ''' 0 before taking the maximum.
    ''' </summary>
    Public Property URBiAxial() As Double
        Get
            Return _URBiAxial
        End Get
        Set(ByVal value As Double)
            _URBiAxial = value
        End Set
    End Property

    ''' <summary>
    ''' Used instead of Lenght as the base length when the matching flag is True; the result is
    ''' still multiplied by BucklingLenghtY or BucklingLenghtZ.
    ''' </summary>
    Public ManualBucklingLenghtZ As Double = 1
    Public ManualBucklingLenghtY As Double = 1
    Public UseManualBucklingLenghtY As Boolean = False
    Public UseManualBucklingLenghtZ As Boolean = False

    'properties
    Public Material As JalmeTra.clsMaterial
    ''' <summary>
    ''' Set by CalculateBearingPressure as the design bearing stress over kc,90 times the design
    ''' strength.
    ''' </summary>
    Public URBearingPressure As Double
    ''' <summary>
    ''' Read for h, w, Area, Iy, Iz, It, the fibre distances and SectionType; all lengths in metres.
    ''' </summary>
    Public Section As JalmeTra.clsSection

    ''' <summary>
    ''' Every report line passes through here, so setting PrintReport False suppresses all output,
    ''' including rows written by Givekmod, Givekh, Givekl and CalculateDistanceToSupport.
    ''' </summary>
    Public Sub WriteToReport(ByVal Line As String)

        If PrintReport = True Then

            ' Report may start as Nothing; VB string concatenation treats Nothing as an empty
            ' string, so the first line needs no special case. Each line ends with vbNewLine.
            Report = Report & Line & vbNewLine

        End If

    End Sub

    ''' <summary>
    ''' Computes the bearing stress perpendicular to the grain at xCoordinate and sets
    ''' URBearingPressure. The effective length is BearingLength plus one extension on each side,
    ''' each the smallest of several candidates, where the side facing the nearer member end is also
    ''' limited by the distance to that end.
    ''' </summary>
    Public Sub CalculateBearingPressure()

        Dim StartDistToSupport As Double = 0
        Dim kcm90 As Double = 1
        Dim LeffSum As Double
        Dim sigmacm90d As Double
        Dim sigmacm90k As Double
        Dim Adist As Double
        Dim Bdist As Double

        Dim DistList1 As New List(Of Double)
        Dim DistList2 As New List(Of Double)

        ' Both stay 1 and are used only in the NA_BE_GB branches, as the factors applied to the
        ' strength and printed in place of kmod and gammaM.
        Dim move As Double = 1
        Dim moveGamma As Double = 1

        'Calculate smallest support
        If xCoordinate < Lenght / 2 Then
            ' Clear distance from the bearing edge to the member start. Example: a bearing centred
            ' at x = 0.05 with length 0.1 gives 0.05 - 0.05 = 0.
            StartDistToSupport = xCoordinate - BearingLength / 2

            ' A bearing overhanging the end gives a negative distance, clamped to 0 so the
            ' extension on that side becomes 0.
            If StartDistToSupport < 0 Then StartDistToSupport = 0

            ' Candidate extensions towards the start: the end distance, BearingLength, a fixed
            ' 0.03 and half the gap to the previous bearing. Only the smallest is used.
            DistList1.Add(StartDistToSupport)
            DistList1.Add(BearingLength)
            DistList1.Add(0.03)
            DistList1.Add(PreviousBearingDistance / 2)

            DistList2.Add(BearingLength)
            DistList2.Add(0.03)
            DistList2.Add(NextBearingdistance / 2)

        Else
            ' Second half of the member: the end distance is measured to Lenght and goes into
            ' DistList2, so the end limit now applies to the other side.
            StartDistToSupport = Lenght - xCoordinate - BearingLength / 2

            If StartDistToSupport < 0 Then StartDistToSupport = 0

            DistList1.Add(BearingLength)
            DistList1.Add(0.03)
            DistList1.Add(PreviousBearingDistance / 2)

            DistList2.Add(StartDistToSupport)
            DistList2.Add(BearingLength)
            DistList2.Add(0.03)
            DistList2.Add(NextBearingdistance / 2)

        End If

        'calculate Adist, Bdist
        Adist = DistList1.Min
        ' Adist and Bdist are the smallest candidate on each side. Example: l = 0.1, end distance
        ' 0, previous gap 10^12 and next gap 2.0 give Adist = 0 and Bdist = min(0.1, 0.03, 1.0) =
        ' 0.03.
        Bdist = DistList2.Min

        ' With the numbers above LeffSum = 0.1 + 0 + 0.03 = 0.13 m.
        LeffSum = BearingLength + Adist + Bdist

        '2.6.1.5 kc90
        Dim turningwidth As Double
        If VerticalCompression = True Then
            ' Section.h is the spacing limit when VerticalCompression is True, Section.w
            ' otherwise.
            turningwidth = Section.h
        Else
            turningwidth = Section.w
        End If


        ' The raised factor applies only when both neighbours are at least twice turningwidth away
        ' (next uses >=, previous uses >); otherwise kcm90 is 1. Example: turningwidth 0.2 needs
        ' gaps of at least 0.4.
        If NextBearingdistance >= 2 * turningwidth And PreviousBearingDistance > 2 * turningwidth Then
            ' Solid timber 1.5; glulam 1.75 below a 0.4 m bearing length and 1.5 from 0.4 up; LVL
            ' 1.6 for horizontal and 1.5 for vertical compression. Any other subtype keeps the
            ' initial 1.
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber Then
                kcm90 = 1.5
            ElseIf Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber Then

                If BearingLength < 0.4 Then
                    kcm90 = 1.75
                Else
                    kcm90 = 1.5
                End If

            ElseIf Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.LVL Then
                If VerticalCompression = False Then

                    kcm90 = 1.6
                ElseIf VerticalCompression = True Then
                    kcm90 = 1.5
                End If

            End If
        Else
            kcm90 = 1
        End If


        Dim gammaM As Double
        Dim Ax As Double = BearingLength * Section.w

        LeffSum = BearingLength + Adist + Bdist
        If VerticalCompression = True Then
            ' Loaded area: effective length times the dimension not used as turningwidth. Example:
            ' 0.13 m × Section.w = 0.1 m gives 0.013 m².
            Ax = LeffSum * Section.w
        Else
            Ax = LeffSum * Section.h
        End If

        gammaM = GivegammaM()
        ' In Pa, since ConcentratedLoad is in N and Ax in m². Example: 20000 N on 0.013 m² gives
        ' about 1.54e6 Pa.
        sigmacm90d = ConcentratedLoad / Ax

        Dim kmod As Double
        Dim PrintR As Boolean
        PrintR = PrintReport
        ' Givekmod would write its kmod row into whatever table is open, so it is silenced for
        ' this call and the flag restored; this check prints its own kmod row later.
        PrintReport = False

        kmod = Givekmod()
        PrintReport = PrintR

        ' Despite its name, sigmacm90k holds the design strength in Pa for every annex but
        ' NA_BE_GB: characteristic × 1e6 × kmod / gammaM.
        If VerticalCompression = True Then
            If Not DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NA_BE_GB Then
                sigmacm90k = Material.ftcE * 1000 * 1000 * kmod / gammaM
            ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NA_BE_GB Then
                ' For NA_BE_GB move and moveGamma are both 1, so the strength is the
                ' characteristic value converted to Pa with no kmod or gammaM applied; the report
                ' then shows those two 1.00 values.
                sigmacm90k = Material.ftcE * 1000 * 1000 * move / moveGamma
            End If
        ElseIf VerticalCompression = False Then
            If Not DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NA_BE_GB Then
                sigmacm90k = Material.ftcF * 1000 * 1000 * kmod / gammaM
            ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NA_BE_GB Then
                sigmacm90k = Material.ftcF * 1000 * 1000 * move / moveGamma
            End If
        End If

        ' Example: sigmacm90d 1.54e6 Pa, ftcE 2.5 MPa with kmod 0.8 and gammaM 1.3 give a strength
        ' of 1.54e6 Pa; with kcm90 1.5 the ratio is 1.54 / (1.5 × 1.54) ≈ 0.67.
        URBearingPressure = sigmacm90d / (kcm90 * sigmacm90k)

        If PrintReport = True Then

            WriteToReport("<h3>" + LDB.GiveLine(390) + "</h3><br/>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            ' The VerticalCompression tests choose the image and later the strength and stress
            ' rows; Pa values are divided by 10^6 to print MPa and metres are multiplied by 1000
            ' to print mm.
            If VerticalCompression = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\BearV.png' height='" & ImageHeight * 0.95 & "' alt='Image'></td><td></td></tr>")
            End If

            If VerticalCompression = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\BearH.png' height='" & ImageHeight * 0.95 & "' alt='Image'></td><td></td></tr>")

            End If

            WriteToReport("<tr><td height='" & LineHeight & "'>F<sub>Ed</sub> = " & String.Format("{0:0}", ConcentratedLoad) & " N" & "<td align='right'>" + LDB.GiveLine(396) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>l = " & String.Format("{0:0}", BearingLength * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(382) + "</td></tr>")

            ' Neighbour distances of 10^11 or more get no report row, though they still entered
            ' the candidate lists.
            If PreviousBearingDistance < 10 ^ 11 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>l<sub>1.a</sub> = " & String.Format("{0:0}", PreviousBearingDistance * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(337) + "</td></tr>")
            End If

            If NextBearingdistance < 10 ^ 11 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>l<sub>1.b</sub> = " & String.Format("{0:0}", NextBearingdistance * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(337) + "</td></tr>")
            End If


            ' Prints the clamped end distance, measured to whichever end the Lenght / 2 split
            ' chose.
            WriteToReport("<tr><td height='" & LineHeight & "'>a = " & String.Format("{0:0}", StartDistToSupport * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(378) + "</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>l<sub>c,90,ef</sub> = " & String.Format("{0:0}", LeffSum * 1000) & " mm" & "<td align='right'>EN 1995-1-1 / 6.1.5</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>c,90</sub> = " & String.Format("{0:0.00}", kcm90) & " <td align='right'>EN 1995-1-1 6.5.1 (4)</td></tr>")

            If Not DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NA_BE_GB Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M</sub> = " & String.Format("{0:0.00}", gammaM) & " <td align='right'>" + LDB.GiveLine(386) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>mod</sub> = " & String.Format("{0:0.00}", kmod) & " <td align='right'>" + LDB.GiveLine(387) + "</td></tr>")
            ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NA_BE_GB Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M</sub> = " & String.Format("{0:0.00}", moveGamma) & " <td align='right'>" + LDB.GiveLine(386) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>mod</sub> = " & String.Format("{0:0.00}", move) & " <td align='right'>" + LDB.GiveLine(387) + "</td></tr>")
            End If

            If VerticalCompression = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>c,z,90,k</sub> = " & String.Format("{0:0.0}", Material.ftcE) & " MPa" & "<td align='right'>" + LDB.GiveLine(388) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>c,90,d</sub> = k<sub>mod</sub> &fnof;<sub>c,z,90,k</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.00}", sigmacm90k / 1000 / 1000) & " MPa<td align='right'>" + LDB.GiveLine(385) + "</td></tr>")
            End If

            If VerticalCompression = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>c,y,90,k</sub> = " & String.Format("{0:0.0}", Material.ftcF) & " MPa" & "<td align='right'>" + LDB.GiveLine(388) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>c,90,d</sub> = k<sub>mod</sub> &fnof;<sub>c,y,90,k</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.00}", sigmacm90k / 1000 / 1000) & " MPa<td align='right'>" + LDB.GiveLine(385) + "</td></tr>")
            End If

            If VerticalCompression = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,90,d</sub> = F<sub>Ed</sub> / (b l<sub>c,90,ef</sub>) = " & String.Format("{0:0.00}", sigmacm90d / 1000 / 1000) & " MPa<td align='right'>" + LDB.GiveLine(384) + "</td></tr>")
            End If

            If VerticalCompression = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,90,d</sub> = F<sub>Ed</sub> / (h l<sub>c,90,ef</sub>) = " & String.Format("{0:0.00}", sigmacm90d / 1000 / 1000) & " MPa<td align='right'>" + LDB.GiveLine(384) + "</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(238) + "</h3></td><td align='right'></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,90,d</sub> / (k<sub>c,90</sub> &fnof;<sub>c,90,d</sub>) = " & String.Format("{0:0.00}", URBearingPressure) & " <td align='right'>" + LDB.GiveLine(389) + "</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><td align='right'></td></tr>")

            WriteToReport("</table>")

        End If

        ' Called outside the PrintReport block, but PrintVerificationBar writes only through
        ' WriteToReport, so nothing is added while printing is off. A ratio of exactly 1 gets the
        ' passing bar.
        If URBearingPressure > 1 Then
            PrintVerificationBar(False, LDB.GiveLine(392) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(391))
        End If

        If URBearingPressure <= 1 Then
            PrintVerificationBar(True, LDB.GiveLine(393) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(391))
        End If


    End Sub

    ''' <summary>
    ''' Checks shear along axis "Z" or "Y" and stores URShearZ or URShearY; any other string sets
    ''' neither. Shear is taken as zero for sections closer than Section.h to the nearest qualifying
    ''' bearing, and the stress is 1.5 times the mean over a width reduced by kcr.
    ''' </summary>
    Public Sub CalculateShear(ByVal axis As String)

        Dim gammaM As Double = 1
        Dim kmod As Double
        Dim kcr As Double = 1
        Dim hef As Double = 1
        Dim dist As Double = -1
        Dim tmax As Double
        Dim fvk As Double

        'get dist to support
        Dim Printvar As Boolean = PrintReport
        Dim PrintShear As Double = 0
        ' Silences the distance rows and the kmod row during the calculation; both are written
        ' again inside this check's table when printing.
        PrintReport = False
        If axis = "Z" Then
            dist = CalculateDistanceToSupport("Z")
            ' Converted to mm so it can be compared with Section.h * 1000; the -1 returned when no
            ' bearing qualifies stays -1.
            If dist <> -1 Then dist = dist * 1000
        End If
        If axis = "Y" Then
            dist = CalculateDistanceToSupport("Y")
            If dist <> -1 Then dist = dist * 1000
        End If


        ' kmod is taken while printing is still off, so no row lands before this check's table
        ' opens.
        kmod = Givekmod()

        PrintReport = Printvar

        ' Its position after the restore does not matter, since GivegammaM writes no report rows.
        gammaM = GivegammaM()

        'get kcr
        Select Case Material.MaterialSubType
            ' kcr reduces the shear width: solid timber 0.67 unless FinishingAgainstMoisture is
            ' True, glulam, LVL and the listed board types 1.
            Case JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber
                kcr = 0.67

                If FinishingAgainstMoisture = True Then
                    kcr = 1
                End If

            Case JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber
                kcr = 1

                If FinishingAgainstMoisture = True Then
                    kcr = 1
                End If

            Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                kcr = 1

            Case JalmeTra.clsMaterial.MaterialSubTypes.MDF
                kcr = 1

            Case JalmeTra.clsMaterial.MaterialSubTypes.OSB
                kcr = 1

            Case JalmeTra.clsMaterial.MaterialSubTypes.FibreboardHard
                kcr = 1

            Case JalmeTra.clsMaterial.MaterialSubTypes.FibreboardMedium
                kcr = 1

            Case JalmeTra.clsMaterial.MaterialSubTypes.ParticleBoard
                kcr = 1

            ' Plywood and any unlisted subtype reach this branch; kcr keeps its initial value 1
            ' after the message box.
            Case Else
                MsgBox("Timber material not supported at timber design.")

        End Select


        ' Within Section.h of a bearing edge the shear is dropped: PrintShear is 0 and the ratio
        ' becomes 0. Example: Section.h 0.2 m and a bearing 150 mm away give 0; with no bearings
        ' dist is -1 and the full shear is used.
        If dist < Section.h * 1000 And Not dist = -1 Then
            PrintShear = 0
        Else

            If axis = "Z" Then
                PrintShear = ShearZ
            End If
            If axis = "Y" Then
                PrintShear = ShearY
            End If

        End If

        If axis = "Z" Then
            ' Effective width: Z shear uses Section.w × kcr and Y shear uses Section.h × kcr.
            ' Example: Section.w 0.1 with kcr 0.67 gives 0.067 m.
            hef = Section.w * kcr
        End If

        If axis = "Y" Then
            hef = Section.h * kcr
        End If


        Select Case Section.SectionType

            Case JalmeTra.clsSection.SectionTypes.RectangleMember, JalmeTra.clsSection.SectionTypes.RectangleSection
                If axis = "Z" Then
                    ' Peak stress 1.5 × V / area in Pa, with the sign of the shear dropped.
                    ' Example: V 10000 N, Section.h 0.2 and hef 0.067 give 30000 / 0.0268 ≈ 1.12e6
                    ' Pa.
                    tmax = Math.Abs(PrintShear) * 3 / (2 * Section.h * hef)
                End If
                If axis = "Y" Then
                    tmax = Math.Abs(PrintShear) * 3 / (2 * Section.w * hef)
                End If

            ' Timber_Framing and BETBlock use the same rectangular formula as the two rectangle
            ' types.
            Case JalmeTra.clsSection.SectionTypes.Timber_Framing
                If axis = "Z" Then
                    tmax = Math.Abs(PrintShear) * 3 / (2 * Section.h * hef)
                End If
                If axis = "Y" Then
                    tmax = Math.Abs(PrintShear) * 3 / (2 * Section.w * hef)
                End If
            Case JalmeTra.clsSection.SectionTypes.BETBlock
                If axis = "Z" Then
                    tmax = Math.Abs(PrintShear) * 3 / (2 * Section.h * hef)
                End If
                If axis = "Y" Then
                    tmax = Math.Abs(PrintShear) * 3 / (2 * Section.w * hef)
                End If
            ' For an unlisted section type tmax stays 0, so the ratio below is 0 after the message
            ' box.
            Case Else
                MsgBox("Timber section not supported at shear verification")

        End Select

        If axis = "Z" Then
            ' fsE for Z and fsF for Y, converted from MPa to Pa to match tmax.
            fvk = Material.fsE * 1000 * 1000
        End If

        If axis = "Y" Then
            fvk = Material.fsF * 1000 * 1000
        End If

        ' Example: fsE 4.0 MPa, kmod 0.8 and gammaM 1.3 give fvd ≈ 2.46e6 Pa; with tmax 1.12e6 Pa
        ' the ratio is about 0.45.
        Dim fvd As Double = fvk * kmod / gammaM

        If axis = "Z" Then
            URShearZ = tmax / fvd
        End If

        If axis = "Y" Then
            URShearY = tmax / fvd
        End If

        ' The report picks an image by subtype and axis, then reruns CalculateDistanceToSupport
        ' and Givekmod with printing on so their rows appear inside this table.
        If PrintReport = True Then

            WriteToReport("<h3>" + LDB.GiveLine(113) + "</h3><br/>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            If axis = "Y" Then
                Select Case Material.MaterialSubType
                    Case JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber, JalmeTra.clsMaterial.MaterialSubTypes.Plywood, JalmeTra.clsMaterial.MaterialSubTypes.ParticleBoard, JalmeTra.clsMaterial.MaterialSubTypes.FibreboardHard, JalmeTra.clsMaterial.MaterialSubTypes.FibreboardMedium, JalmeTra.clsMaterial.MaterialSubTypes.MDF, JalmeTra.clsMaterial.MaterialSubTypes.OSB
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberSYs.png' height='" & ImageHeight * 0.9 & "' alt='Image'></td><td></td></tr>")
                    Case JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberSYg.png' height='" & ImageHeight * 0.9 & "' alt='Image'></td><td></td></tr>")
                    Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberSYk.png' height='" & ImageHeight * 0.9 & "' alt='Image'></td><td></td></tr>")
                End Select

            End If

            If axis = "Z" Then
                Select Case Material.MaterialSubType
                    Case JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber, JalmeTra.clsMaterial.MaterialSubTypes.Plywood, JalmeTra.clsMaterial.MaterialSubTypes.ParticleBoard, JalmeTra.clsMaterial.MaterialSubTypes.FibreboardHard, JalmeTra.clsMaterial.MaterialSubTypes.FibreboardMedium, JalmeTra.clsMaterial.MaterialSubTypes.MDF, JalmeTra.clsMaterial.MaterialSubTypes.OSB
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberSZs.png' height='" & ImageHeight * 0.9 & "' alt='Image'></td><td></td></tr>")
                    Case JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberSZg.png' height='" & ImageHeight * 0.9 & "' alt='Image'></td><td></td></tr>")
                    Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberSZk.png' height='" & ImageHeight * 0.9 & "' alt='Image'></td><td></td></tr>")
                End Select


            End If

            If axis = "Z" Then
                ' Called again only for the support rows it writes; the result is not compared
                ' afterwards.
                dist = CalculateDistanceToSupport("Z") * 1000
            End If
            If axis = "Y" Then
                dist = CalculateDistanceToSupport("Y") * 1000
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(73) + "</h3><td align='right'></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            ' The return value is discarded; the call exists for the kmod row it writes.
            Givekmod()

            WriteToReport("<tr><td height='" & LineHeight & "'>h = " & String.Format("{0:0.0}", Section.h * 1000) & " mm</td><td align='right'> " + LDB.GiveLine(85) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>b = " & String.Format("{0:0.0}", Section.w * 1000) & " mm</td><td align='right'> " + LDB.GiveLine(84) + "</td></tr>")
            ' gammaM is written with default number formatting, unlike the fixed-decimal rows
            ' around it.
            WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M</sub> = " & gammaM & " </td><td align='right'>EN 1995-1-1 / 2.4 " + DesignCode.NationalAnnex.ToString + "</td></tr>")

            If FinishingAgainstMoisture = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>cr</sub> = " & String.Format("{0:0.00}", kcr) & "</td><td align='right'> " + LDB.GiveLine(99) + "</td></tr>")
            End If

            If FinishingAgainstMoisture = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>cr</sub> = " & String.Format("{0:0.00}", kcr) & "</td><td align='right'> " + LDB.GiveLine(100) + "</td></tr>")
            End If

            If axis = "Z" Then
                WriteToReport("<tr><td height='" & LineHeight & "'>b<sub>ef</sub> = b k<sub>cr</sub> = " + String.Format("{0:0.00}", hef * 1000) + " mm</td><td align='right'> " + LDB.GiveLine(148) + "</td></tr>")
            End If

            If axis = "Y" Then
                WriteToReport("<tr><td height='" & LineHeight & "'>b<sub>ef</sub> = h k<sub>cr</sub> = " + String.Format("{0:0.00}", hef * 1000) + " mm</td><td align='right'> " + LDB.GiveLine(148) + "</td></tr>")
            End If


            If axis = "Y" Then
                ' These rows print the full ShearY or ShearZ, while tmax used PrintShear, which is
                ' 0 near a bearing.
                WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> = " & String.Format("{0:0}", ShearY) & " N" & "<td align='right'>" + LDB.GiveLine(72) + "</td></tr>")
            End If
            If axis = "Z" Then
                WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> = " & String.Format("{0:0}", ShearZ) & " N" & "<td align='right'>" + LDB.GiveLine(72) + "</td></tr>")
            End If

            Select Case Section.SectionType

                Case JalmeTra.clsSection.SectionTypes.RectangleMember, JalmeTra.clsSection.SectionTypes.RectangleSection
                    If axis = "Z" Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>d.max</sub> =  3V<sub>Ed</sub> / (2 b<sub>ef</sub> h) = " + String.Format("{0:0.00}", tmax / 1000 / 1000) + " MPa</td><td align='right'> " + LDB.GiveLine(122) + "</td></tr>")
                    End If
                    If axis = "Y" Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>d.max</sub> =  3V<sub>Ed</sub> / (2 b<sub>ef</sub> b) = " + String.Format("{0:0.00}", tmax / 1000 / 1000) + " MPa</td><td align='right'> " + LDB.GiveLine(122) + "</td></tr>")
                    End If

                Case JalmeTra.clsSection.SectionTypes.Timber_Framing
                    If axis = "Z" Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>d.max</sub> =  3V<sub>Ed</sub> / (2 b<sub>ef</sub> h) = " + String.Format("{0:0.00}", tmax / 1000 / 1000) + " MPa</td><td align='right'> " + LDB.GiveLine(122) + "</td></tr>")
                    End If
                    If axis = "Y" Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>d.max</sub> =  3V<sub>Ed</sub> / (2 b<sub>ef</sub> b) = " + String.Format("{0:0.00}", tmax / 1000 / 1000) + " MPa</td><td align='right'> " + LDB.GiveLine(122) + "</td></tr>")
                    End If

                Case JalmeTra.clsSection.SectionTypes.BETBlock
                    If axis = "Z" Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>d.max</sub> =  3V<sub>Ed</sub> / (2 b<sub>ef</sub> h) = " + String.Format("{0:0.00}", tmax / 1000 / 1000) + " MPa</td><td align='right'> " + LDB.GiveLine(122) + "</td></tr>")
                    End If
                    If axis = "Y" Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>d.max</sub> =  3V<sub>Ed</sub> / (2 b<sub>ef</sub> b) = " + String.Format("{0:0.00}", tmax / 1000 / 1000) + " MPa</td><td align='right'> " + LDB.GiveLine(122) + "</td></tr>")
                    End If
                Case Else
                    MsgBox("Timber section not supported at shear verification")

            End Select

            If axis = "Z" Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>v,z,k</sub> = " & String.Format("{0:0.0}", Material.fsE) & " MPa </td><td align='right'>" + LDB.GiveLine(221) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>v,d</sub> = &fnof;<sub>v,z,k</sub> k<sub>mod</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.00}", fvd / 1000 / 1000) & " MPa </td><td align='right'>" + LDB.GiveLine(227) + "</td></tr>")
            End If
            If axis = "Y" Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>v,y,k</sub> = " & String.Format("{0:0.0}", Material.fsF) & " MPa </td><td align='right'>" + LDB.GiveLine(222) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>v,d</sub> = &fnof;<sub>v,y,k</sub> k<sub>mod</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.00}", fvd / 1000 / 1000) & " MPa </td><td align='right'>" + LDB.GiveLine(227) + "</td></tr>")
            End If


            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(93) + "</h3><td align='right'></td></tr>")


            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            If axis = "Y" Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>d.max</sub> / &fnof;<sub>v,d</sub> = " & String.Format("{0:0.00}", URShearY) & "<td align='right'>EN 1995-1-1 / (6.13)</td></tr>")
            End If
            If axis = "Z" Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>d.max</sub> / &fnof;<sub>v,d</sub> = " & String.Format("{0:0.00}", URShearZ) & "<td align='right'>EN 1995-1-1 / (6.13)</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("</table>")

            ' Separate pass or fail bars for each axis; a ratio of exactly 1 passes.
            If axis = "Y" Then
                If URShearY > 1 Then
                    PrintVerificationBar(False, LDB.GiveLine(77) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(79))
                End If
                If URShearY <= 1 Then
                    PrintVerificationBar(True, LDB.GiveLine(78) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(79))
                End If
            End If
            If axis = "Z" Then
                If URShearZ > 1 Then
                    PrintVerificationBar(False, LDB.GiveLine(80) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(79))
                End If
                If URShearZ <= 1 Then
                    PrintVerificationBar(True, LDB.GiveLine(81) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(79))
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Checks axial stress against tension or compression strength and stores URNormalForce.
    ''' Everything here is in N, mm and MPa: the force in N over the area converted to mm².
    ''' </summary>
    Public Sub CalculateNormalForce()
        Dim gammaM As Double
        ' Givekh receives the larger of Section.h and Section.w, converted to mm.
        Dim hNRdC As Double = Math.Max(Section.h, Section.w) * 1000
        Dim kl As Double = 1
        Dim kh As Double = 1
        Dim sigma0c As Double
        ' Section.Area in m² converted to mm², so sigma0c comes out in N/mm², which is MPa.
        Dim Ax As Double = Section.Area * 1000 * 1000

        Dim ftd As Double
        Dim fcd As Double


        'GET GAMMAM
        gammaM = GivegammaM()

        ' Keeps its sign; only the ratio below uses the magnitude.
        sigma0c = NormalForce / Ax


        Dim kmod As Double
        Dim PrintReportVar As Boolean = PrintReport
        ' Givekh, Givekl and Givekmod each write rows when printing; they are called silently here
        ' and called again in the report's subtype select.
        PrintReport = False
        kh = Givekh(hNRdC)

        kl = Givekl(Lenght * 1000)

        kmod = Givekmod()

        PrintReport = PrintReportVar


        ' Zero or positive force is checked as tension with fat; a zero force gives a ratio of 0.
        If NormalForce >= 0 Then
            ftd = Material.fat * kh * kmod * kl / gammaM

            URNormalForce = Math.Abs(sigma0c) / ftd
        End If

        ' Negative force uses fac. Example: -50000 N on 20000 mm² is -2.5 MPa; fac 21 with kh 1,
        ' kmod 0.8, kl 1 and gammaM 1.3 gives fcd ≈ 12.9 MPa and a ratio ≈ 0.19.
        If NormalForce < 0 Then
            fcd = Material.fac * kh * kmod * kl / gammaM

            URNormalForce = Math.Abs(sigma0c) / fcd


        End If


        ' Report rows show strengths, the force with a label chosen by its sign, the area, the
        ' stress, the factor rows and the ratio, followed by a bar.
        If PrintReport = True Then

            WriteToReport("<h3>" + LDB.GiveLine(113) + "</h3><br/>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberN.png' height='" & ImageHeight * 1.1 & "' alt='ImageN'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(114) + "</h3><td align='right'></td></tr>")


            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M</sub> = " & gammaM & " </td><td align='right'>EN 1995-1-1 / 2.4 " + DesignCode.NationalAnnex.ToString + "</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>t,0,k</sub> = " & Material.fat & " MPa</td><td align='right'> " + LDB.GiveLine(212) + " </td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>c,0,k</sub> = " & Material.fac & " MPa</td><td align='right'> " + LDB.GiveLine(213) + " </td></tr>")

            ' The label text depends on the sign; zero gets its own label.
            If NormalForce < 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", NormalForce) & " N</td><td align='right'>" + LDB.GiveLine(115) + "</td></tr>")
            End If

            If NormalForce > 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", NormalForce) & " N</td><td align='right'>" + LDB.GiveLine(116) + "</td></tr>")
            End If

            If NormalForce = 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", NormalForce) & " N</td><td align='right'>" + LDB.GiveLine(117) + "</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>x</sub> = " & String.Format("{0:0}", Ax) & " mm<sup>2</sup>" & "<td align='right'>" + LDB.GiveLine(62) + "</td></tr>")



            If NormalForce >= 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>t,0,d</sub> = N<sub>Ed</sub> / A<sub>x</sub> = " & String.Format("{0:0.0}", sigma0c) & " MPa" & "<td align='right'>" + LDB.GiveLine(63) + "</td></tr>")
            End If
            If NormalForce < 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,0,d</sub> = N<sub>Ed</sub> / A<sub>x</sub> = " & String.Format("{0:0.0}", sigma0c) & " MPa" & "<td align='right'>" + LDB.GiveLine(65) + "</td></tr>")

            End If


            ' Each branch prints an h row and then repeats Givekh, Givekl and Givekmod for the
            ' rows they write, discarding the values. For solid timber the label of the h row
            ' depends on which of Section.h and Section.w is larger.
            Select Case Material.MaterialSubType
                Case JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber
                    WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>c,0,k</sub> = " & Material.fac & " MPa</td><td align='right'> " + LDB.GiveLine(213) + " </td></tr>")

                    If Section.h >= Section.w Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>h = " & hNRdC & " mm</td><td align='right'> " + LDB.GiveLine(105) + " (k<sub>h</sub>)" + "</td></tr>")

                    End If
                    If Section.w > Section.h Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>h = " & hNRdC & " mm</td><td align='right'> " + LDB.GiveLine(106) + " (k<sub>h</sub>)" + "</td></tr>")
                    End If
                    Givekh(hNRdC)
                    Givekl(Lenght * 1000)
                    Givekmod()
                Case JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber
                    WriteToReport("<tr><td height='" & LineHeight & "'>h = " & hNRdC & " mm</td><td align='right'> " + LDB.GiveLine(106) + " (k<sub>h</sub>)" + "</td></tr>")
                    Givekh(hNRdC)
                    Givekl(Lenght * 1000)
                    Givekmod()
                Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                    WriteToReport("<tr><td height='" & LineHeight & "'>h = " & hNRdC & " mm</td><td align='right'> " + LDB.GiveLine(106) + " (k<sub>h</sub>)" + "</td></tr>")
                    Givekh(hNRdC)
                    Givekl(Lenght * 1000)
                    Givekmod()
                Case Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>h = " & hNRdC & " mm</td><td align='right'> " + LDB.GiveLine(106) + " (k<sub>h</sub>)" + "</td></tr>")
                    Givekh(hNRdC)
                    Givekl(Lenght * 1000)
                    Givekmod()
            End Select

            If NormalForce >= 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>t,0,d</sub> = &fnof;<sub>t,0,k</sub> k<sub>h</sub> k<sub>mod</sub> k<sub>l</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.0}", ftd) & " MPa<td align='right'>" + LDB.GiveLine(89) + "</td></tr>")
            End If

            If NormalForce < 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>c,0,d</sub> = &fnof;<sub>c,0,k</sub> k<sub>h</sub> k<sub>mod</sub> k<sub>l</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.0}", fcd) & " MPa<td align='right'>" + LDB.GiveLine(92) + "</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(118) + "</h3><td align='right'></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            If NormalForce >= 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>t,0,d</sub> / &fnof;<sub>t,0,d</sub> = " & String.Format("{0:0.00}", URNormalForce) & " <td align='right'>EN 1995-1-1 (6.1)</td></tr>")

            End If
            If NormalForce < 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,0,d</sub> / &fnof;<sub>c,0,d</sub> = " & String.Format("{0:0.00}", URNormalForce) & " <td align='right'>EN 1995-1-1 (6.2)</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


            WriteToReport("</table>")

            ' Unlike CalculateBearingPressure, the bars are written only inside the print block; a
            ' ratio of exactly 1 passes.
            If URNormalForce > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(120) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(101))
            End If

            If URNormalForce <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(119) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(101))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Bending check with axial force about both axes. It derives design bending strengths, picks
    ''' the governing fibre stress about each axis, forms several interaction sums and stores the
    ''' largest in URBiAxial. URNormalForce is read as it stands, so CalculateNormalForce must have
    ''' run for the same forces first.
    ''' </summary>
    Public Sub Calculate()

        Dim gammaM As Double


        Dim kmod As Double

        Dim fmdE As Double
        Dim fmdF As Double
        Dim km As Double
        Dim kh As Double
        Dim kl As Double
        Dim RectMember As Boolean = True
        Dim RectSection As Boolean = True
        Dim hNRdC As Double = Section.h * 1000
        Dim wNRdC As Double = Section.w * 1000

        gammaM = GivegammaM()

        ' km is 0.7 only for solid timber, glulam or LVL in one of the four listed section types;
        ' every other combination uses 1.
        If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.LVL Then
            Select Case Section.SectionType

                Case JalmeTra.clsSection.SectionTypes.RectangleMember
                    km = 0.7
                Case JalmeTra.clsSection.SectionTypes.RectangleSection
                    km = 0.7
                Case JalmeTra.clsSection.SectionTypes.Timber_Framing
                    km = 0.7
                Case JalmeTra.clsSection.SectionTypes.BETBlock
                    km = 0.7
                Case Else
                    km = 1
            End Select

        Else
            km = 1

        End If


        'Calculate buckl factors and capacities
        Dim PrintR As Boolean
        PrintR = PrintReport
        ' Factors are computed silently; the report section calls the helpers again to print their
        ' rows.
        PrintReport = False

        Dim kw As Double
        kh = Givekh(hNRdC)
        ' Second Givekh call with Section.w in mm; its result kw is applied only to solid timber.
        kw = Givekh(wNRdC)
        kl = Givekl(Lenght * 1000)
        kmod = Givekmod()
        PrintReport = PrintR


        ' Design strength about y in MPa. Example: fbE 24, kh 1, kl 1, kmod 0.8 and gammaM 1.3
        ' give about 14.8 MPa.
        fmdE = (Material.fbE * kh * kl * kmod) / gammaM

        ' Only solid timber scales the z strength by kw; other subtypes use kl, kmod and gammaM
        ' alone.
        If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber Then
            fmdF = (Material.fbF * kw * kl * kmod) / gammaM
        Else
            fmdF = (Material.fbF * kl * kmod) / gammaM
        End If

        ' N over m² converted to mm², so sigma is in MPa.
        sigma = NormalForce / (Section.Area * 1000 * 1000)

        ' Nm × m / m^4 is Pa, divided by 10^6 to MPa. Example: MomentY 5000, epZ 0.1 and Iy
        ' 6.667e-5 give 7.5 MPa, so the positive fibre stress is -7.5 plus sigma.
        StressZPositive = (-MomentY * Section.epZ / Section.Iy) / 1000 / 1000 + sigma
        StressZNegative = (MomentY * Section.enZ / Section.Iy) / 1000 / 1000 + sigma
        StressBendingYPositive = (-MomentY * Section.epZ / Section.Iy) / 1000 / 1000
        StressBendingYNegative = (MomentY * Section.enZ / Section.Iy) / 1000 / 1000
        ' RectSection is True when the positive-side fibre governs; equal magnitudes pick the
        ' positive side. A symmetric section gives 7.5 MPa on both sides, so the positive side is
        ' taken.
        If Math.Abs(StressBendingYPositive) >= Math.Abs(StressBendingYNegative) Then
            RectSection = True
        End If
        If Math.Abs(StressBendingYPositive) < Math.Abs(StressBendingYNegative) Then
            RectSection = False
        End If

        'Caclulate Y starting in Y-
        StressYPositive = (MomentZ * Section.epY / Section.Iz) / 1000 / 1000 + sigma
        StressYNegative = (-MomentZ * Section.enY / Section.Iz) / 1000 / 1000 + sigma

        ' Same pattern for MomentZ over Section.Iz, with the signs reversed relative to the
        ' MomentY pair.
        StressBendingZPositive = (MomentZ * Section.epY / Section.Iz) / 1000 / 1000
        StressBendingZNegative = (-MomentZ * Section.enY / Section.Iz) / 1000 / 1000

        ' RectMember is True when the positive-side fibre about z governs; ties again pick the
        ' positive side.
        If Math.Abs(StressBendingZPositive) >= Math.Abs(StressBendingZNegative) Then
            RectMember = True
        End If

        If Math.Abs(StressBendingZPositive) < Math.Abs(StressBendingZNegative) Then
            RectMember = False
        End If

        ' Ratio of the governing magnitude to fmdE; 7.5 MPa against 14.8 MPa gives URY ≈ 0.51.
        If RectSection = True Then
            URY = Math.Abs(StressBendingYPositive) / fmdE
        Else
            URY = Math.Abs(StressBendingYNegative) / fmdE
        End If

        ' Same for z against fmdF; no sign is kept, so tension and compression fibres are treated
        ' alike.
        If RectMember = True Then
            URZ = Math.Abs(StressBendingZPositive) / fmdF
        Else
            URZ = Math.Abs(StressBendingZNegative) / fmdF
        End If


        Dim UrBend As Double
        Dim UrBendAltEC As Double
        Dim URNFbend As Double = 0
        Dim URNFbendAltEC As Double = 0
        Dim DragURNFbend As Double = 0
        Dim DragURNFbendAltEC As Double = 0

        ' Two bending sums with km on one term or the other; URY 0.51, URZ 0.2 and km 0.7 give
        ' 0.65 and 0.56.
        UrBend = URY + km * URZ
        UrBendAltEC = URY * km + URZ

        ' Tension adds URNormalForce linearly, compression adds its square. Only one pair is
        ' filled; the other stays 0 and cannot exceed a maximum that starts at 0.
        If NormalForce >= 0 Then

            DragURNFbend = URNormalForce + URY + URZ * km
            DragURNFbendAltEC = URNormalForce + URY * km + URZ
        Else
            ' Example: URNormalForce 0.19 squares to 0.036, so with the values above the first sum
            ' is about 0.69.
            URNFbend = URNormalForce ^ 2 + URY + URZ * km
            URNFbendAltEC = URNormalForce ^ 2 + URY * km + URZ
        End If

        ' Starts at 0 and takes the largest of the single ratios and all six combinations through
        ' strict greater-than tests.
        URBiAxial = 0

        If URY > URBiAxial Then URBiAxial = URY
        If URZ > URBiAxial Then URBiAxial = URZ
        If UrBend > URBiAxial Then URBiAxial = UrBend
        If UrBendAltEC > URBiAxial Then URBiAxial = UrBendAltEC

        If DragURNFbend > URBiAxial Then URBiAxial = DragURNFbend
        If DragURNFbendAltEC > URBiAxial Then URBiAxial = DragURNFbendAltEC
        If URNFbend > URBiAxial Then URBiAxial = URNFbend
        If URNFbendAltEC > URBiAxial Then URBiAxial = URNFbendAltEC

        ' The report lists inputs, reruns the factor helpers with printing on, shows the governing
        ' fibre chosen by RectSection and RectMember, and prints every combination that fed
        ' URBiAxial.
        If PrintReport = True Then

            WriteToReport("<h3>" + LDB.GiveLine(113) + "</h3><br/>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            Select Case Material.MaterialSubType
                Case JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber, JalmeTra.clsMaterial.MaterialSubTypes.Plywood, JalmeTra.clsMaterial.MaterialSubTypes.ParticleBoard, JalmeTra.clsMaterial.MaterialSubTypes.FibreboardHard, JalmeTra.clsMaterial.MaterialSubTypes.FibreboardMedium, JalmeTra.clsMaterial.MaterialSubTypes.MDF, JalmeTra.clsMaterial.MaterialSubTypes.OSB
                    WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberMs.png' height='" & ImageHeight * 1.1 & "' alt='Image'></td><td></td></tr>")
                Case JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber
                    WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberMg.png' height='" & ImageHeight * 1.1 & "' alt='Image'></td><td></td></tr>")
                Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                    WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\TimberMk.png' height='" & ImageHeight * 1.1 & "' alt='Image'></td><td></td></tr>")
            End Select

            WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,Ed</sub> = " & String.Format("{0:0}", MomentY) & " Nm</td><td align='right'>" + LDB.GiveLine(102) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z,Ed</sub> = " & String.Format("{0:0}", MomentZ) & " Nm</td><td align='right'>" + LDB.GiveLine(103) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><h3> " + LDB.GiveLine(107) + "</h3></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


            ' gammaM and the material strengths are written with default number formatting.
            WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M</sub> = " & gammaM & " </td><td align='right'>EN 1995-1-1 / 2.4 " + DesignCode.NationalAnnex.ToString + "</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>y</sub> = " & String.Format("{0:0.000000}", Section.Iy) & " m<sup>4</sup>" & "<td align='right'>" + LDB.GiveLine(59) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>z</sub> = " & String.Format("{0:0.000000}", Section.Iz) & " m<sup>4</sup>" & "<td align='right'>" + LDB.GiveLine(59) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", NormalForce) & " N" & "<td align='right'>" + LDB.GiveLine(12) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>x</sub> = " & String.Format("{0:0}", Section.Area * 1000 * 1000) & " mm<sup>2</sup>" & "<td align='right'>" + LDB.GiveLine(11) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>m,y,k</sub> = " & Material.fbE & " MPa</td><td align='right'> " + LDB.GiveLine(214) + " </td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>m,z,k</sub> = " & Material.fbF & " MPa</td><td align='right'> " + LDB.GiveLine(215) + " </td></tr>")

            If NormalForce >= 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>t,0,d</sub> = N<sub>Ed</sub> / A<sub>x</sub> = " & String.Format("{0:0.0}", sigma) & " MPa" & "<td align='right'>" + LDB.GiveLine(63) + "</td></tr>")
            End If
            If NormalForce < 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,0,d</sub> = N<sub>Ed</sub> / A<sub>x</sub> = " & String.Format("{0:0.0}", sigma) & " MPa" & "<td align='right'>" + LDB.GiveLine(65) + "</td></tr>")
            End If


            ' Mirrors the factor calls above so their rows appear here; solid timber and the Case
            ' Else branch print both the h and w rows, glulam and LVL only h.
            Select Case Material.MaterialSubType
                Case JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber
                    WriteToReport("<tr><td height='" & LineHeight & "'>h = " & hNRdC & " mm</td><td align='right'> " + LDB.GiveLine(105) + " (k<sub>h</sub>)" + "</td></tr>")
                    Givekh(hNRdC)
                    WriteToReport("<tr><td height='" & LineHeight & "'>w = " & wNRdC & " mm</td><td align='right'> " + LDB.GiveLine(106) + " (k<sub>h</sub>)" + "</td></tr>")
                    Givekh(wNRdC)
                    Givekl(Lenght * 1000)
                    Givekmod()
                Case JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber
                    WriteToReport("<tr><td height='" & LineHeight & "'>h = " & hNRdC & " mm</td><td align='right'> " + LDB.GiveLine(105) + " (k<sub>h</sub>)" + "</td></tr>")
                    Givekh(hNRdC)
                    Givekl(Lenght * 1000)
                    Givekmod()
                Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                    WriteToReport("<tr><td height='" & LineHeight & "'>h = " & hNRdC & " mm</td><td align='right'> " + LDB.GiveLine(105) + " (k<sub>h</sub>)" + "</td></tr>")
                    Givekh(hNRdC)
                    Givekl(Lenght * 1000)
                    Givekmod()
                Case Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>h = " & hNRdC & " mm</td><td align='right'> " + LDB.GiveLine(105) + " (k<sub>h</sub>)" + "</td></tr>")
                    Givekh(hNRdC)
                    WriteToReport("<tr><td height='" & LineHeight & "'>w = " & wNRdC & " mm</td><td align='right'> " + LDB.GiveLine(106) + " (k<sub>h</sub>)" + "</td></tr>")
                    Givekh(wNRdC)
                    Givekl(Lenght * 1000)
                    Givekmod()
            End Select

            ' km is printed with default number formatting.
            WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>m</sub> = " & km & " </td><td align='right'> " + LDB.GiveLine(147) + " (k<sub>h</sub>)" + "</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>m,y,d</sub> = &fnof;<sub>m,y,k</sub> k<sub>h</sub> k<sub>mod</sub> k<sub>l</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.0}", fmdE) & " MPa<td align='right'>" + LDB.GiveLine(145) + "</td></tr>")

            ' The printed z strength formula includes the size factor only for solid timber,
            ' matching the branch that computed fmdF.
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>m,z,d</sub> = &fnof;<sub>m,z,k</sub> k<sub>h</sub> k<sub>mod</sub> k<sub>l</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.0}", fmdF) & " MPa<td align='right'>" + LDB.GiveLine(146) + "</td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>m,z,d</sub> = &fnof;<sub>m,z,k</sub> k<sub>mod</sub> k<sub>l</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.0}", fmdF) & " MPa<td align='right'>" + LDB.GiveLine(146) + "</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3> " + LDB.GiveLine(225) + "</h3></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            ' Rows for the negative z fibre when it governed, then for the positive one; each
            ' block prints both bending stresses, the total with sigma added, and the governing
            ' bending stress.
            If Not RectSection Then

                WriteToReport("<tr><td height='" & LineHeight & "'> " + LDB.GiveLine(135) + "</td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>z-</sub> = " & String.Format("{0:0.0}", Section.enZ * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(109) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>z+</sub> = " & String.Format("{0:0.0}", Section.epZ * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(14) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>z-</sub> = M<sub>y,Ed</sub> e<sub>z-</sub> / I<sub>y</sub> = " + String.Format("{0:0}", StressBendingYNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(7) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>z+</sub> = M<sub>y,Ed</sub> e<sub>z+</sub> / I<sub>y</sub> = " + String.Format("{0:0}", StressBendingYPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(96) + "</td></tr>")

                If NormalForce >= 0 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>y,Ed</sub> e<sub>z-</sub> / I<sub>y</sub> + &sigma;<sub>t,0,d</sub> = " + String.Format("{0:0}", StressZNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(111) + "</td></tr>")
                End If
                If NormalForce < 0 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>y,Ed</sub> e<sub>z-</sub> / I<sub>y</sub> + &sigma;<sub>c,0,d</sub> = " + String.Format("{0:0}", StressZNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(111) + "</td></tr>")
                End If

                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,y,d</sub> = &sigma;<sub>z-</sub> = " & String.Format("{0:0}", StressBendingYNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(108) + "</td></tr>")

            End If

            If RectSection Then

                WriteToReport("<tr><td height='" & LineHeight & "'> " + LDB.GiveLine(136) + "</td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>z-</sub> = " & String.Format("{0:0.0}", Section.enZ * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(109) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>z+</sub> = " & String.Format("{0:0.0}", Section.epZ * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(14) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>z-</sub> = M<sub>y,Ed</sub> e<sub>z-</sub> / I<sub>y</sub> = " + String.Format("{0:0}", StressBendingYNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(8) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>z+</sub> = M<sub>y,Ed</sub> e<sub>z+</sub> / I<sub>y</sub> = " + String.Format("{0:0}", StressBendingYPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(8) + "</td></tr>")

                If NormalForce >= 0 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>y</sub> e<sub>z+</sub> / I<sub>y</sub> + &sigma;<sub>t,0,d</sub> = " + String.Format("{0:0}", StressZPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(111) + "</td></tr>")
                End If
                If NormalForce < 0 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>y</sub> e<sub>z+</sub> / I<sub>y</sub> + &sigma;<sub>c,0,d</sub> = " + String.Format("{0:0}", StressZPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(111) + "</td></tr>")
                End If

                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,y,d</sub> = &sigma;<sub>z+</sub> = " & String.Format("{0:0}", StressBendingYPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(108) + "</td></tr>")

            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3> " + LDB.GiveLine(226) + "</h3></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            ' Same pair of blocks for bending about z, chosen by RectMember.
            If Not RectMember Then
                WriteToReport("<tr><td height='" & LineHeight & "'> " + LDB.GiveLine(137) + "</td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>y-</sub> = " & String.Format("{0:0.0}", Section.enY * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(110) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>y+</sub> = " & String.Format("{0:0.0}", Section.epY * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(13) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>y-</sub> = M<sub>z,Ed</sub> e<sub>y-</sub> / I<sub>z</sub> = " + String.Format("{0:0}", StressBendingZNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(223) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>y+</sub> = M<sub>z,Ed</sub> e<sub>y+</sub> / I<sub>z</sub> = " + String.Format("{0:0}", StressBendingZPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(224) + "</td></tr>")

                If NormalForce >= 0 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>z,Ed</sub> e<sub>y-</sub> / I<sub>z</sub> + &sigma;<sub>t,0,d</sub> = " + String.Format("{0:0}", StressYNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(111) + "</td></tr>")
                End If
                If NormalForce < 0 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>z,Ed</sub> e<sub>y-</sub> / I<sub>z</sub> + &sigma;<sub>c,0,d</sub> = " + String.Format("{0:0}", StressYNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(111) + "</td></tr>")
                End If

                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,z,d</sub> = &sigma;<sub>y-</sub> = " & String.Format("{0:0}", StressBendingZNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(108) + "</td></tr>")

            End If

            If RectMember Then
                WriteToReport("<tr><td height='" & LineHeight & "'> " + LDB.GiveLine(138) + "</td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>y-</sub> = " & String.Format("{0:0.0}", Section.enY * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(110) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>y+</sub> = " & String.Format("{0:0.0}", Section.epY * 1000) & " mm" & "<td align='right'>" + LDB.GiveLine(13) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>y-</sub> = M<sub>z,Ed</sub> e<sub>y-</sub> / I<sub>z</sub> = " + String.Format("{0:0}", StressBendingZNegative) + " MPa" & "<td align='right'>" + LDB.GiveLine(223) + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>y+</sub> = M<sub>z,Ed</sub> e<sub>y+</sub> / I<sub>z</sub> = " + String.Format("{0:0}", StressBendingZPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(224) + "</td></tr>")

                If NormalForce >= 0 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>z,Ed</sub> e<sub>y+</sub> / I<sub>z</sub> + &sigma;<sub>t,0,d</sub> = " + String.Format("{0:0}", StressYPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(111) + "</td></tr>")
                End If
                If NormalForce < 0 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>z,Ed</sub> e<sub>y+</sub> / I<sub>z</sub> + &sigma;<sub>c,0,d</sub> = " + String.Format("{0:0}", StressYPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(111) + "</td></tr>")
                End If

                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,z,d</sub> = &sigma;<sub>y+</sub> = " & String.Format("{0:0}", StressBendingZPositive) + " MPa" & "<td align='right'>" + LDB.GiveLine(108) + "</td></tr>")

            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(112) + "</h3></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            ' Summary of every ratio that fed URBiAxial; the axial formula label depends on the
            ' sign of NormalForce.
            If NormalForce >= 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>t,0,d</sub> / &fnof;<sub>t,0,d</sub> = " & String.Format("{0:0.00}", URNormalForce) & " <td align='right'>EN 1995-1-1 (6.1)</td></tr>")

            End If
            If NormalForce < 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,0,d</sub> / &fnof;<sub>c,0,d</sub> = " & String.Format("{0:0.00}", URNormalForce) & " <td align='right'>EN 1995-1-1 (6.2)</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,y,d</sub> / &fnof;<sub>m,y,d</sub> = " & String.Format("{0:0.00}", URY) & " <td align='right'>EN 1995-1-1 (6.11 & 6.12)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,z,d</sub> / &fnof;<sub>m,z,d</sub> = " & String.Format("{0:0.00}", URZ) & " <td align='right'>EN 1995-1-1 (6.11 & 6.12)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,y,d</sub> / &fnof;<sub>m,y,d</sub> +  k<sub>m</sub> &sigma;<sub>m,z,d</sub> / &fnof;<sub>m,z,d</sub>= " & String.Format("{0:0.00}", UrBend) & " <td align='right'>EN 1995-1-1 (6.11)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>m</sub> &sigma;<sub>m,y,d</sub> / &fnof;<sub>m,y,d</sub> +   &sigma;<sub>m,z,d</sub> / &fnof;<sub>m,z,d</sub>= " & String.Format("{0:0.00}", UrBendAltEC) & " <td align='right'>EN 1995-1-1 (6.12)</td></tr>")

            If NormalForce >= 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>t,0,d</sub> / &fnof;<sub>t,0,d</sub> + &sigma;<sub>m,y,d</sub> / &fnof;<sub>m,y,d</sub> +  k<sub>m</sub> &sigma;<sub>m,z,d</sub> / &fnof;<sub>m,z,d</sub>= " & String.Format("{0:0.00}", DragURNFbend) & " <td align='right'>EN 1995-1-1 (6.17)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>t,0,d</sub> / &fnof;<sub>t,0,d</sub> + k<sub>m</sub> &sigma;<sub>m,y,d</sub> / &fnof;<sub>m,y,d</sub> +   &sigma;<sub>m,z,d</sub> / &fnof;<sub>m,z,d</sub>= " & String.Format("{0:0.00}", DragURNFbendAltEC) & " <td align='right'>EN 1995-1-1 (6.18)</td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'>(&sigma;<sub>c,0,d</sub> / &fnof;<sub>c,0,d</sub>)<sup>2</sup> + &sigma;<sub>m,y,d</sub> / &fnof;<sub>m,y,d</sub> +  k<sub>m</sub> &sigma;<sub>m,z,d</sub> / &fnof;<sub>m,z,d</sub>= " & String.Format("{0:0.00}", URNFbend) & " <td align='right'>EN 1995-1-1 (6.19)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>(&sigma;<sub>c,0,d</sub> / &fnof;<sub>c,0,d</sub>)<sup>2</sup> + k<sub>m</sub> &sigma;<sub>m,y,d</sub> / &fnof;<sub>m,y,d</sub> +   &sigma;<sub>m,z,d</sub> / &fnof;<sub>m,z,d</sub>= " & String.Format("{0:0.00}", URNFbendAltEC) & " <td align='right'>EN 1995-1-1 (6.20)</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("</table>")

            ' A ratio of exactly 1 passes.
            If URBiAxial > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(97) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(101))
            End If

            If URBiAxial <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(98) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(101))
            End If

        End If


    End Sub

    ''' <summary>
    ''' Flexural buckling check for compressed members. It forms effective lengths and relative
    ''' slenderness about both axes, derives kc factors and combines URNormalForce, URY and URZ into
    ''' URBuckling, so CalculateNormalForce and Calculate must run first. It also writes kcy and kcz
    ''' for CalculateLateralTorsionalBuckling.
    ''' </summary>
    Public Sub CalculateBuckling()

        Dim E005 As Double = Material.E005
        Dim G005 As Double = Material.G005
        ' Converted from MPa to Pa so it can be divided by E005 directly.
        Dim fc0k As Double = Material.fac * 1000 * 1000
        Dim lambday As Double
        Dim lambdaz As Double
        Dim kmYN As Double
        Dim kmZN As Double
        Dim hy As Double
        Dim hz As Double
        Dim lambdarely As Double
        Dim lambdarelz As Double
        Dim bc As Double
        Dim kY As Double
        Dim kZ As Double
        Dim BucklColDragY As Double
        Dim BucklColDragZ As Double
        Dim BucklColAltECY As Double
        Dim BucklColAltECZ As Double
        Dim kM As Double


        ' Only a negative MaxNormalForce is checked; otherwise the block further down sets
        ' URBuckling to 0 and both kc factors to 1.
        If MaxNormalForce < 0 Then


            'choose km
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.LVL Then

                ' km as in Calculate: 0.7 for solid timber, glulam or LVL with a listed section
                ' type, 1 otherwise.
                Select Case Section.SectionType

                    Case JalmeTra.clsSection.SectionTypes.RectangleMember
                        kM = 0.7
                    Case JalmeTra.clsSection.SectionTypes.RectangleSection
                        kM = 0.7
                    Case JalmeTra.clsSection.SectionTypes.Timber_Framing
                        kM = 0.7
                    Case JalmeTra.clsSection.SectionTypes.BETBlock
                        kM = 0.7
                    Case Else
                        kM = 1
                End Select

            Else
                kM = 1

            End If

            ' lambday and lambdaz hold effective lengths in metres, not slenderness: factor times
            ' Lenght or the manual length. Example: factor 1 and Lenght 3 give 3 m.
            If Not UseManualBucklingLenghtY = True Then
                lambday = BucklingLenghtY * Lenght
            Else
                lambday = BucklingLenghtY * ManualBucklingLenghtY
            End If

            If Not UseManualBucklingLenghtZ = True Then
                lambdaz = BucklingLenghtZ * Lenght
            Else
                lambdaz = BucklingLenghtZ * ManualBucklingLenghtZ
            End If

            ' Radius of gyration of a rectangle, Section.h / √12 about y; example 0.2 / 3.464 ≈
            ' 0.0577 m.
            Select Case Section.SectionType

                Case JalmeTra.clsSection.SectionTypes.RectangleMember
                    kmYN = Section.h / Math.Sqrt(12)
                Case JalmeTra.clsSection.SectionTypes.RectangleSection
                    kmYN = Section.h / Math.Sqrt(12)
                Case JalmeTra.clsSection.SectionTypes.Timber_Framing
                    kmYN = Section.h / Math.Sqrt(12)
                Case JalmeTra.clsSection.SectionTypes.BETBlock
                    kmYN = Section.h / Math.Sqrt(12)
                ' Unlisted section types show a message box and fall back to a quarter of the
                ' other dimension.
                Case Else
                    MsgBox("Section type not supported in buckling verification")
                    kmYN = Section.w / 4
            End Select

            ' Same for z with Section.w, falling back to Section.h / 4.
            Select Case Section.SectionType

                Case JalmeTra.clsSection.SectionTypes.RectangleMember
                    kmZN = Section.w / Math.Sqrt(12)
                Case JalmeTra.clsSection.SectionTypes.RectangleSection
                    kmZN = Section.w / Math.Sqrt(12)
                Case JalmeTra.clsSection.SectionTypes.Timber_Framing
                    kmZN = Section.w / Math.Sqrt(12)
                Case JalmeTra.clsSection.SectionTypes.BETBlock
                    kmZN = Section.w / Math.Sqrt(12)
                Case Else
                    MsgBox("Section type not supported in buckling verification")
                    kmZN = Section.h / 4
            End Select


            ' Slenderness as effective length over radius; 3 / 0.0577 ≈ 52.
            hy = lambday / kmYN
            hz = lambdaz / kmZN
            ' fc0k is in Pa and E005 is treated as Pa here, matching the report that prints E005
            ' divided by 10^9 as GPa. Example: fac 21 MPa and E005 7.4e9 give √0.00284 ≈ 0.0533,
            ' so 52 / π × 0.0533 ≈ 0.88.
            lambdarely = hy / Math.PI * Math.Sqrt(fc0k / E005)
            lambdarelz = hz / Math.PI * Math.Sqrt(fc0k / E005)

            ' 0.2 for solid timber, 0.1 for every other subtype.
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber Then
                bc = 0.2
            Else
                bc = 0.1
            End If


            ' Example with relative slenderness 0.88 and 0.2: 0.5 × (1 + 0.2 × 0.58 + 0.776) ≈
            ' 0.95.
            kY = 0.5 * (1 + bc * (lambdarely - 0.3) + lambdarely ^ 2)
            kZ = 0.5 * (1 + bc * (lambdarelz - 0.3) + lambdarelz ^ 2)


            ' For that example kc = 1 / (0.95 + √(0.895 - 0.776)) ≈ 1 / 1.29 ≈ 0.78.
            kcy = 1 / (kY + Math.Sqrt(kY ^ 2 - lambdarely ^ 2))
            kcz = 1 / (kZ + Math.Sqrt(kZ ^ 2 - lambdarelz ^ 2))


            ' Squared axial ratio combinations, used only when both relative slenderness values
            ' are 0.3 or less.
            BucklColDragY = URNormalForce ^ 2 + URY + kM * URZ
            BucklColDragZ = URNormalForce ^ 2 + kM * URY + URZ

            ' Axial ratio divided by kc, used as soon as either relative slenderness exceeds 0.3;
            ' with kcy 0.78 an axial ratio of 0.19 becomes about 0.24.
            BucklColAltECY = URNormalForce / kcy + URY + kM * URZ
            BucklColAltECZ = URNormalForce / kcz + kM * URY + URZ

            URBuckling = 0

            ' Within the chosen pair the larger value is stored; ties take the Z expression.
            If lambdarely <= 0.3 And lambdarelz <= 0.3 Then
                If BucklColDragY > BucklColDragZ Then
                    URBuckling = BucklColDragY
                Else
                    URBuckling = BucklColDragZ
                End If
            Else

                If BucklColAltECY > BucklColAltECZ Then
                    URBuckling = BucklColAltECY
                Else
                    URBuckling = BucklColAltECZ
                End If

            End If

        End If

        ' Tension or zero force: nothing is checked, and kc factors of 1 make the later division
        ' by kcz neutral.
        If MaxNormalForce >= 0 Then
            URBuckling = 0
            kcy = 1
            kcz = 1
        End If

        ' With no compression only a one-line table is written and no bar.
        If PrintReport = True Then
            If MaxNormalForce >= 0 Then


                WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" + LDB.GiveLine(51) + "</td><td></td></tr>")

                WriteToReport("</table>")

            End If


            If MaxNormalForce < 0 Then

                WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

                Dim ImageYCode As String = ""
                Dim ImageZCode As String = ""

                ' Maps BucklingTypeY and BucklingTypeZ values 1 to 7 to BuckC images; the cell
                ' stays empty for any other value.
                If BucklingTypeY = 1 Then
                    ImageYCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC1.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeY = 2 Then
                    ImageYCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC2.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeY = 3 Then
                    ImageYCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC3.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeY = 4 Then
                    ImageYCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC4.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeY = 5 Then
                    ImageYCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC5.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeY = 6 Then
                    ImageYCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC6.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeY = 7 Then
                    ImageYCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC7.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeZ = 1 Then
                    ImageZCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC1.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeZ = 2 Then
                    ImageZCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC2.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeZ = 3 Then
                    ImageZCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC3.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeZ = 4 Then
                    ImageZCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC4.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeZ = 5 Then
                    ImageZCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC5.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeZ = 6 Then
                    ImageZCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC6.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If

                If BucklingTypeZ = 7 Then
                    ImageZCode = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC7.png" & "' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                End If


                WriteToReport("<tr><td height='" & LineHeight & "'><h3> " + LDB.GiveLine(243) + "</h3></td><td><h3>" + LDB.GiveLine(244) + "</h3></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>" + ImageYCode + "</td><td>" + ImageZCode + "</td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'><h3> " + LDB.GiveLine(231) + " </h3></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                ' The force is printed in kN, divided by 1000 from N.
                WriteToReport("<tr><td height='" & LineHeight & "'>F<sub>Ed</sub> = " & String.Format("{0:0}", MaxNormalForce / 1000) & " kN " & "<td align='right'>" + LDB.GiveLine(230) + "</td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>m</sub> = " & String.Format("{0:0.00}", kM) & " <td align='right'> " + LDB.GiveLine(232) + "</td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>&beta;<sub>c</sub> = " & String.Format("{0:0.00}", bc) & " <td align='right'> " + LDB.GiveLine(233) + " </td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>i<sub>y</sub> = h / &radic;(12) = " & String.Format("{0:0.0000}", kmYN) & " m " & "<td align='right'> " + LDB.GiveLine(234) + " </td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>i<sub>z</sub> = w / &radic;(12) = " & String.Format("{0:0.0000}", kmZN) & " m " & "<td align='right'> " + LDB.GiveLine(235) + " </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


                ' The L row shows the manual length or Lenght, matching the base used for the
                ' effective length.
                If UseManualBucklingLenghtY Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>L = " & String.Format("{0:0.00}", ManualBucklingLenghtY) & " m " & "<td align='right'> " + LDB.GiveLine(207) + " y </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>Eul,y</sub> = " & String.Format("{0:0.00}", BucklingLenghtY) & " <td align='right'> " + LDB.GiveLine(245) + " y </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>L<sub>Eff,y</sub> = L c<sub>Eul,y</sub> = " & String.Format("{0:0.00}", lambday) & " m " & "<td align='right'> " + LDB.GiveLine(56) + " y </td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>L = " & String.Format("{0:0.00}", Lenght) & " m " & "<td align='right'> " + LDB.GiveLine(55) + " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>Eul,y</sub> = " & String.Format("{0:0.00}", BucklingLenghtY) & " <td align='right'> " + LDB.GiveLine(245) + " y </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>L<sub>Eff,y</sub> = L c<sub>Eul,y</sub> = " & String.Format("{0:0.00}", lambday) & " m " & "<td align='right'> " + LDB.GiveLine(56) + " y </td></tr>")

                End If
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                If UseManualBucklingLenghtZ Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>L = " & String.Format("{0:0.00}", ManualBucklingLenghtZ) & " m " & "<td align='right'> " + LDB.GiveLine(207) + " z </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>Eul,z</sub> = " & String.Format("{0:0.00}", BucklingLenghtZ) & " <td align='right'> " + LDB.GiveLine(245) + " z </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>L<sub>Eff,z</sub> = L c<sub>Eul,z</sub> = " & String.Format("{0:0.00}", lambdaz) & " m " & "<td align='right'> " + LDB.GiveLine(56) + " z </td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>L = " & String.Format("{0:0.00}", Lenght) & " m " & "<td align='right'> " + LDB.GiveLine(55) + " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>Eul,z</sub> = " & String.Format("{0:0.00}", BucklingLenghtZ) & " <td align='right'> " + LDB.GiveLine(245) + " z </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>L<sub>Eff,z</sub> = L c<sub>Eul,z</sub> = " & String.Format("{0:0.00}", lambdaz) & " m " & "<td align='right'> " + LDB.GiveLine(56) + " z </td></tr>")
                End If
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                ' hy and hz hold the slenderness values, while lambday and lambdaz hold the
                ' effective lengths printed above them.
                WriteToReport("<tr><td height='" & LineHeight & "'>&lambda;<sub>y</sub> = L<sub>Eff,y</sub> / i<sub>y</sub> = " & String.Format("{0:0.00}", hy) & " " & "<td align='right'> " + LDB.GiveLine(236) + " </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&lambda;<sub>z</sub> = L<sub>Eff,z</sub> / i<sub>z</sub> = " & String.Format("{0:0.00}", hz) & " " & "<td align='right'> " + LDB.GiveLine(237) + " </td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>&lambda;<sub>rel,y</sub> = &lambda;<sub>y</sub> / &pi; &radic;(f<sub>c,0,k</sub> / E<sub>0.05</sub>) = " & String.Format("{0:0.00}", lambdarely) & " <td align='right'> EN 1995-1-1:2004 6.21 </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&lambda;<sub>rel,z</sub> = &lambda;<sub>z</sub> / &pi; &radic;(f<sub>c,0,k</sub> / E<sub>0.05</sub>) = " & String.Format("{0:0.00}", lambdarelz) & " <td align='right'> EN 1995-1-1:2004 6.22 </td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>y</sub> = 0.5(1 + &beta;<sub>c</sub>(&lambda;<sub>rel,y</sub> - 0.3) + &lambda;<sub>rel,y</sub><sup>2</sup>) = " & String.Format("{0:0.00}", kY) & " <td align='right'> EN 1995-1-1:2004 6.27 </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>z</sub> = 0.5(1 + &beta;<sub>c</sub>(&lambda;<sub>rel,z</sub> - 0.3) + &lambda;<sub>rel,z</sub><sup>2</sup>) = " & String.Format("{0:0.00}", kZ) & " <td align='right'> EN 1995-1-1:2004 6.28 </td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>c,y</sub> = 1 / (k<sub>y</sub> + &radic;(k<sub>y</sub><sup>2</sup> - &lambda;<sub>rel,y</sub><sup>2</sup>)) = " & String.Format("{0:0.00}", kcy) & " <td align='right'> EN 1995-1-1:2004 6.25 </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>c,z</sub> = 1 / (k<sub>z</sub> + &radic;(k<sub>z</sub><sup>2</sup> - &lambda;<sub>rel,z</sub><sup>2</sup>)) = " & String.Format("{0:0.00}", kcz) & " <td align='right'> EN 1995-1-1:2004 6.26 </td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'><h3> " + LDB.GiveLine(238) + "</h3></td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,y,d</sub> / f<sub>m,y,d</sub> = " & String.Format("{0:0.00}", URY) & " <td align='right'> " + LDB.GiveLine(239) + " </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,z,d</sub> / f<sub>m,z,d</sub> = " & String.Format("{0:0.00}", URZ) & " <td align='right'> " + LDB.GiveLine(240) + " </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,0,d</sub> / f<sub>c,0,d</sub> = " & String.Format("{0:0.00}", URNormalForce) & " <td align='right'> " + LDB.GiveLine(241) + " </td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>(&sigma;<sub>c,0,d</sub> / f<sub>c,0,d</sub>)<sup>2</sup> + &sigma;<sub>m,y,d</sub> / f<sub>m,y,d</sub> + k<sub>m</sub> &sigma;<sub>m,z,d</sub> / f<sub>m,z,d</sub> = " & String.Format("{0:0.00}", BucklColDragY) & " <td align='right'> EN 1995-1-1:2004 6.19 </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>(&sigma;<sub>c,0,d</sub> / f<sub>c,0,d</sub>)<sup>2</sup> + k<sub>m</sub> &sigma;<sub>m,y,d</sub> / f<sub>m,y,d</sub> + &sigma;<sub>m,z,d</sub> / f<sub>m,z,d</sub> = " & String.Format("{0:0.00}", BucklColDragZ) & " <td align='right'> EN 1995-1-1:2004 6.20 </td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,0,d</sub> / (k<sub>c,y</sub> f<sub>c,0,d</sub>) + &sigma;<sub>m,y,d</sub> / f<sub>m,y,d</sub> + k<sub>m</sub> &sigma;<sub>m,z,d</sub> / f<sub>m,z,d</sub> = " & String.Format("{0:0.00}", BucklColAltECY) & " <td align='right'> EN 1995-1-1:2004 6.23 </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,0,d</sub> / (k<sub>c,z</sub> f<sub>c,0,d</sub>) + k<sub>m</sub> &sigma;<sub>m,y,d</sub> / f<sub>m,y,d</sub> + &sigma;<sub>m,z,d</sub> / f<sub>m,z,d</sub> = " & String.Format("{0:0.00}", BucklColAltECZ) & " <td align='right'> EN 1995-1-1:2004 6.24 </td></tr>")


                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


                WriteToReport("<tr><td height='" & LineHeight & "'><h3> " + LDB.GiveLine(67) + " </h3></td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                ' Compares URBuckling with each combination to find its source; the first equal
                ' one is printed, so when two are equal the earlier listed formula is shown.
                If URBuckling = BucklColDragY Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>(&sigma;<sub>c,0,d</sub> / f<sub>c,0,d</sub>)<sup>2</sup> + &sigma;<sub>m,y,d</sub> / f<sub>m,y,d</sub> + k<sub>m</sub>  &sigma;<sub>m,z,d</sub> / f<sub>m,z,d</sub> = " & String.Format("{0:0.00}", BucklColDragY) & " <td align='right'> EN 1995-1-1:2004 6.19 </td></tr>")
                ElseIf URBuckling = BucklColDragZ Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>(&sigma;<sub>c,0,d</sub> / f<sub>c,0,d</sub>)<sup>2</sup> + k<sub>m</sub> &sigma;<sub>m,y,d</sub> / f<sub>m,y,d</sub> + &sigma;<sub>m,z,d</sub> / f<sub>m,z,d</sub> = " & String.Format("{0:0.00}", BucklColDragZ) & " <td align='right'> EN 1995-1-1:2004 6.20 </td></tr>")
                ElseIf URBuckling = BucklColAltECY Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,0,d</sub> / (k<sub>c,y</sub> f<sub>c,0,d</sub>) + &sigma;<sub>m,y,d</sub> / f<sub>m,y,d</sub> + k<sub>m</sub>  &sigma;<sub>m,z,d</sub> / f<sub>m,z,d</sub> = " & String.Format("{0:0.00}", BucklColAltECY) & " <td align='right'> EN 1995-1-1:2004 6.23 </td></tr>")
                ElseIf URBuckling = BucklColAltECZ Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,0,d</sub> / (k<sub>c,z</sub> f<sub>c,0,d</sub>) + k<sub>m</sub> &sigma;<sub>m,y,d</sub> / f<sub>m,y,d</sub> + &sigma;<sub>m,z,d</sub> / f<sub>m,z,d</sub> = " & String.Format("{0:0.00}", BucklColAltECZ) & " <td align='right'> EN 1995-1-1:2004 6.24 </td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'> " + LDB.GiveLine(242) + " </td><td></td></tr>")
                End If


                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                WriteToReport("</table>")

                ' Pass or fail bar; a ratio of exactly 1 passes.
                If URBuckling > 1 Then
                    PrintVerificationBar(False, LDB.GiveLine(82) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(47))
                End If

                If URBuckling <= 1 Then
                    PrintVerificationBar(True, LDB.GiveLine(83) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(47))
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Lateral torsional buckling check about y. The effective length is Lenght or a manual length
    ''' times the type factor and a moment distribution factor, plus a shift for load position; from
    ''' it follow the critical stress, relative slenderness and kcrit. The result combines bending
    ''' with any compression, using kcz from CalculateBuckling.
    ''' </summary>
    Public Sub CalculateLateralTorsionalBuckling()

        Dim E005 As Double = Material.E005
        Dim G005 As Double = Material.G005
        Dim fm0k As Double = Material.fac
        Dim lambdaltb As Double
        Dim kltb As Double
        Dim sigmamd As Double
        Dim sigmamcrit As Double
        Dim lambdarelm As Double
        Dim kcrit As Double
        Dim sigma0cd As Double

        ' Elastic section modulus w × h² / 6 of a rectangle, in m³, from Section.w and Section.h.
        Dim Wy As Double = Section.w * Section.h ^ 2 / 6

        Dim ksiMyI As Double = 1

        Dim MIlikMh As Double
        Dim MIMh As Double
        ' psimom is the length factor from the moment distribution; it stays 1 unless MyDist or
        ' the type-2 rule changes it.
        Dim psimom As Double = 1


        ' MIMh is the end moment of larger magnitude and MIlikMh the other; ties pick the start
        ' moment as MIMh.
        If MyDist = 1 Then
            If Math.Abs(StartMomentY) >= Math.Abs(EndMomentY) Then
                'StartMomentY
                MIMh = StartMomentY
                MIlikMh = EndMomentY
            Else
                'EndMomentY
                MIMh = EndMomentY
                MIlikMh = StartMomentY
            End If
            ' When both end moments are zero the ratio is set to 1, so the factor becomes exactly
            ' 1.
            If MIMh = 0 Then
                ksiMyI = 1
            Else
                ksiMyI = MIlikMh / MIMh
            End If
            ' Example: start 10000 and end -5000 give a ratio of -0.5 and 1 / (1.33 + 0.165) ≈
            ' 0.67; equal end moments give 1.0.
            psimom = 1 / (1.33 - 0.33 * ksiMyI)
        End If

        ' MyDist 2 to 6 use fixed factors; other values leave psimom at 1.
        If MyDist = 2 Then
            psimom = 0.9
        End If

        If MyDist = 3 Then
            psimom = 0.82
        End If


        If MyDist = 4 Then
            psimom = 0.85
        End If

        If MyDist = 5 Then
            psimom = 0.77
        End If

        If MyDist = 6 Then
            psimom = 0.75
        End If


        Dim lef As Double

        Dim upper As Boolean
        Dim FixedLengthFactor As Boolean = False

        ' Zero or positive MomentY uses the upper inputs, negative the lower; upper afterwards
        ' only selects images and labels in the report.
        If MomentY >= 0 Then
            If UseManualLTBUpper Then
                lef = LateralTorsionalBucklingLenghtUpper
            Else
                lef = Lenght
            End If

            kltb = LateralTorsionalBucklingTypeUpper

            ' Type 2 overrides any factor from MyDist with 0.8 and sets FixedLengthFactor, which
            ' reverses the load level sign below.
            If LateralTorsionalBucklingTypeUpper = 2 Then
                psimom = 0.8
                FixedLengthFactor = True
            End If
            upper = True
        Else
            If UseManualLTBLower Then
                lef = LateralTorsionalBucklingLenghtLower
            Else
                lef = Lenght
            End If

            kltb = LateralTorsionalBucklingTypeLower

            If LateralTorsionalBucklingTypeLower = 2 Then
                psimom = 0.8
                FixedLengthFactor = True
            End If
            upper = False
        End If


        Dim ia As Double
        ' ia is LoadLevel / 1000, positive when MidMomentY is zero or positive and negative
        ' otherwise; FixedLengthFactor reverses both cases.
        If FixedLengthFactor Then
            If MidMomentY >= 0 Then
                ia = -LoadLevel / 1000
            Else
                ia = LoadLevel / 1000
            End If
        Else
            If MidMomentY >= 0 Then
                ia = LoadLevel / 1000

            Else
                ia = -LoadLevel / 1000

            End If
        End If


        Dim dl As Double
        ' Both branches simplify: ia / (h/2) × 2h = 4 × ia and ia / (h/2) × h/2 = ia. So ia 0.05
        ' adds 0.2 m and ia -0.05 removes 0.05 m.
        If ia >= 0 Then
            dl = ((ia / (Section.h * 0.5)) * 2 * Section.h)

        Else
            dl = (ia / (Section.h * 0.5)) * Section.h * 0.5

        End If

        ' Example: lef 3, kltb 1, psimom 0.67 and dl 0.2 give about 2.21 m; anything below 0.1 m
        ' is raised to 0.1, so a large negative shift cannot make the length zero or negative.
        lambdaltb = (lef * kltb * psimom) + dl
        If lambdaltb < 0.1 Then lambdaltb = 0.1

        '6.31
        sigmamcrit = Math.PI * Math.Sqrt(E005 * Section.Iz * G005 * Section.It) / (lambdaltb * Wy) / 1000 / 1000

        ' The critical stress above is in MPa: the square root gives Pa·m^4, division by metres
        ' times m³ gives Pa, then by 10^6. It is compared with the characteristic bending strength
        ' fbE.
        Dim fmk As Double = Material.fbE

        ' Example: fbE 24 MPa against a critical 30 MPa gives √0.8 ≈ 0.89.
        lambdarelm = Math.Sqrt(fmk / sigmamcrit)

        ' kcrit is 1 up to 0.75, 1.56 - 0.75λ up to 1.4 and 1/λ² beyond; 0.89 gives 0.89 and 2.0
        ' gives 0.25. The pieces nearly meet at both limits, 0.9975 and 0.51.
        If lambdarelm <= 0.75 Then
            kcrit = 1
        End If

        If lambdarelm > 0.75 And lambdarelm <= 1.4 Then
            kcrit = 1.56 - 0.75 * lambdarelm
        End If

        If lambdarelm > 1.4 Then
            kcrit = 1 / lambdarelm ^ 2
        End If

        '6.33

        Dim gammaM As Double = GivegammaM()
        Dim kh As Double

        Dim PrintReportVar As Boolean = PrintReport
        ' Factors computed silently for Section.h and Lenght in mm; they are repeated in the
        ' report section to print their rows.
        PrintReport = False
        Dim fcdF As Double
        kh = Givekh(Section.h * 1000)
        Dim kl As Double = Givekl(Lenght * 1000)

        Dim kmod As Double = Givekmod()
        PrintReport = PrintReportVar


        ' Design bending and compression strengths in MPa with the same kh, kl, kmod and gammaM.
        Dim fmd As Double = Material.fbE * kh * kl * kmod / gammaM

        fcdF = Material.fac * kh * kmod * kl / gammaM

        ' Bending stress at Section.h / 2 from the axis in MPa; the sign is dropped.
        sigmamd = Math.Abs(MomentY * Section.h * 0.5 / Section.Iy / 1000 / 1000)

        ' Only a compressive MaxNormalForce adds an axial stress, using its magnitude.
        If MaxNormalForce < 0 Then
            sigma0cd = Math.Abs(MaxNormalForce / Section.Area / 1000 / 1000)
        Else
            sigma0cd = 0
        End If

        Dim AddECsigma As Double
        Dim AddECsigmaAlt As Double
        ' Bending alone against squared bending plus the axial term over kcz; the larger becomes
        ' the ratio. With no compression the second is the square of the first, so the first wins
        ' whenever it is below 1.
        AddECsigma = sigmamd / (kcrit * fmd)
        AddECsigmaAlt = (sigmamd / (kcrit * fmd)) ^ 2 + (sigma0cd / (kcz * fcdF))
        If AddECsigma > AddECsigmaAlt Then
            URLateralTorsionalBuckling = AddECsigma
        Else
            URLateralTorsionalBuckling = AddECsigmaAlt
        End If

        ' Report: image by upper or lower and type, section and material inputs, the length factor
        ' source, the effective length, then strengths and both expressions with a bar.
        If PrintReport Then
            WriteToReport("<h3>" + LDB.GiveLine(113) + "</h3><br/>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            Dim ImageCode As String = ""

            If upper = True Then
                If LateralTorsionalBucklingTypeUpper = 2 Then
                    ImageCode = "'><img src='" & clsPaths.GetResourcesPath & "Report\LtbUC.png" & "' height='" & ImageHeight * 0.6 & "' alt='Image'>"
                Else
                    ImageCode = "'><img src='" & clsPaths.GetResourcesPath & "Report\LtbU.png" & "' height='" & ImageHeight * 0.6 & "' alt='Image'>"

                End If
            End If

            If upper = False Then
                If LateralTorsionalBucklingTypeLower = 2 Then
                    ImageCode = "'><img src='" & clsPaths.GetResourcesPath & "Report\LtbLC.png" & "' height='" & ImageHeight * 0.6 & "' alt='Image'>"
                Else
                    ImageCode = "'><img src='" & clsPaths.GetResourcesPath & "Report\LtbL.png" & "' height='" & ImageHeight * 0.6 & "' alt='Image'>"

                End If

            End If

            WriteToReport("<tr><td height='" & LineHeight & "' " + ImageCode + "</td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(160) + "</h3></td><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            ' Modulus and stiffness inputs printed with many decimals because they are in m³ and
            ' m^4.
            WriteToReport("<tr><td height='" & LineHeight & "'>W<sub>y</sub> = " & String.Format("{0:0.00000}", Wy) & " m<sup>3<sup></td><td align='right'>" + LDB.GiveLine(161) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>K<sub>c</sub> = " & String.Format("{0:0.00}", lef) & " m" & "</td><td align='right'>" + LDB.GiveLine(171) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>E<sub>0,05</sub> = " & String.Format("{0:0.00}", E005 / 1000 / 1000 / 1000) & " GPa" & "</td><td align='right'>" + LDB.GiveLine(271) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>G<sub>0,05</sub> = " & String.Format("{0:0.00}", G005 / 1000 / 1000 / 1000) & " GPa" & "</td><td align='right'>" + LDB.GiveLine(189) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>tor</sub> = " & String.Format("{0:0.00000000}", Section.It) & " m<sup>4</sup>" & "</td><td align='right'>" + LDB.GiveLine(183) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>z</sub> = " & String.Format("{0:0.00000000}", Section.Iz) & " m<sup>4</sup>" & "</td><td align='right'>" + LDB.GiveLine(59) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>z<sub>a</sub> = " & String.Format("{0:0}", LoadLevel * 1000) & " mm" & "</td><td align='right'>" + LDB.GiveLine(190) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;<sub>l</sub> = " & String.Format("{0:0.00}", dl) & " m" & "</td><td align='right'>EN 1995-1-1 / 6.6</td></tr>")

            If upper = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>k = " & String.Format("{0:0.00}", kltb) & " " + "</td><td align='right'>" + LDB.GiveLine(172) + "</td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'>k = " & String.Format("{0:0.00}", kltb) & " " + "</td><td align='right'>" + LDB.GiveLine(173) + "</td></tr>")
            End If

            ' Without the type-2 factor, MyDist 1 prints the end moments and the psimom formula
            ' while other values print the fixed factor and an image; MyDist 1 shows M1b when both
            ' end moments are equal and M1a otherwise.
            If FixedLengthFactor = False Then

                Select Case MyDist
                    Case 1
                        If MIMh = MIlikMh Then
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M1b.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        Else
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M1a.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        End If
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>h</sub> = " & String.Format("{0:0}", MIMh) & " Nm" & "</td><td align='right'>" + LDB.GiveLine(180) + "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>l</sub> = " & String.Format("{0:0}", MIlikMh) & " Nm" & "</td><td align='right'>" + LDB.GiveLine(181) + "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&psi; = M<sub>l</sub> / M<sub>h</sub> = " & String.Format("{0:0.00}", ksiMyI) & "</td><td align='right'>EN 1993-1-1 6.6</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>l<sub>ef</sub>/l = 1 / (1.33-0.33&psi;) = " & String.Format("{0:0.00}", psimom) & "</td><td align='right'>EN 1993-1-1 6.6</td></tr>")

                    Case Else
                        WriteToReport("<tr><td height='" & LineHeight & "'>l<sub>ef</sub>/l = " & String.Format("{0:0.00}", psimom) & "</td><td align='right'>EN 1995-1-1 6.1</td></tr>")

                        If MyDist = 2 Then
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M2.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        End If
                        If MyDist = 3 Then
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M3.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        End If
                        If MyDist = 4 Then
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M4.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        End If
                        If MyDist = 5 Then
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M5.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        End If
                        If MyDist = 6 Then
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M6.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        End If

                End Select


            Else
                ' With the type-2 factor only the fixed 0.8 and the moment image are printed;
                ' MyDist 7 has an image here though it changes no factor.
                WriteToReport("<tr><td height='" & LineHeight & "'>l<sub>ef</sub>/l = " & String.Format("{0:0.00}", psimom) & "</td><td align='right'>EN 1995-1-1 6.1</td></tr>")

                Select Case MyDist
                    Case 1
                        If MIMh = MIlikMh Then
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M1b.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        Else
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M1a.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        End If
                    Case 2
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M2.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")

                    Case 3
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M3.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")

                    Case 4
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M4.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")

                    Case 5
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M5.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")

                    Case 6
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M6.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")

                    Case 7
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M7.png" & "' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")

                End Select
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'>l<sub>ef</sub> = K<sub>c</sub> l<sub>eff</sub>/l k + &Delta;<sub>l</sub> = " & String.Format("{0:0.00}", lambdaltb) & " m" & "</td><td align='right'></td></tr>")


            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,crit</sub> = &pi; &radic;(E<sub>0,05</sub> I<sub>z</sub> G<sub>0,05</sub> I<sub>tor</sub>) / (l<sub>ef</sub> W<sub>y</sub>) = " & String.Format("{0:0.0}", sigmamcrit) & " MPa" & "</td><td align='right'>EN 1995-1-1 (6.31)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(167) + "</h3></td><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


            ' Helpers rerun with printing on so their rows appear; kl and kmod are reassigned to
            ' the same values.
            Givekh(Section.h * 1000)
            kl = Givekl(Lenght * 1000)
            kmod = Givekmod()

            WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>m,k</sub> = " & String.Format("{0:0.0}", fmk) & " MPa" & "<td align='right'>" + LDB.GiveLine(145) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>m,d</sub> = &fnof;<sub>m,y,k</sub> k<sub>h</sub> k<sub>mod</sub> k<sub>l</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.0}", fmd) & " MPa" & "<td align='right'>" + LDB.GiveLine(145) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&fnof;<sub>c,0,d</sub> = &fnof;<sub>c,0,k</sub> k<sub>h</sub> k<sub>mod</sub> k<sub>l</sub> / &gamma;<sub>M</sub> = " & String.Format("{0:0.0}", fcdF) & " MPa" & "<td align='right'>" + LDB.GiveLine(92) + "</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>&lambda;<sub>rel,m</sub> = &radic;(&fnof;<sub>m,k</sub> / &sigma;<sub>m,crit</sub>) = " & String.Format("{0:0.000}", lambdarelm) & " " + "<td align='right'>EN 1995-1-1 (6.30)</td></tr>")
            ' Exactly one kcrit row prints, using the same limits that chose kcrit.
            If lambdarelm <= 0.75 Then WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>crit</sub> = " & String.Format("{0:0.00}", kcrit) & " <td align='right'>EN 1995-1-1 (6.34)</td></tr>")
            If lambdarelm > 0.75 And lambdarelm <= 1.4 Then WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>crit</sub> = 1.56 - 0.75&lambda;<sub>rel,m</sub> = " & String.Format("{0:0.00}", kcrit) & " <td align='right'>EN 1995-1-1 (6.34)</td></tr>")
            If lambdarelm > 1.4 Then WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>crit</sub> = 1 / &lambda;<sub>rel,m</sub><sup>2</sup> = " & String.Format("{0:0.00}", kcrit) & " <td align='right'>EN 1995-1-1 (6.34)</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,Ed</sub> = " & String.Format("{0:0}", MomentY) & " Nm" & "</td><td align='right'> " + LDB.GiveLine(102) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,d</sub> = M<sub>y,Ed</sub> h/2 / I<sub>y</sub> = " & String.Format("{0:0.0}", sigmamd) & " MPa" & "</td><td align='right'> " + LDB.GiveLine(108) + "</td></tr>")

            If MaxNormalForce < 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", MaxNormalForce) & " N" & "</td><td align='right'> " + LDB.GiveLine(230) + "</td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", 0) & " N" & "</td><td align='right'> " + LDB.GiveLine(230) + "</td></tr>")
            End If

            ' sigma0cd is printed with no decimals.
            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,o,d</sub> = N<sub>Ed</sub> / A = " & String.Format("{0:0}", sigma0cd) & " MPa" & "</td><td align='right'> " + LDB.GiveLine(384) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(201) + "</h3></td><td align='right'></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>m,d</sub> / (k<sub>crit</sub> &fnof;<sub>m,d</sub>) = " & String.Format("{0:0.00}", AddECsigma) & "" & "</td><td align='right'>EN 1995-1-1 (6.33)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>(&sigma;<sub>m,d</sub> / (k<sub>crit</sub> &fnof;<sub>m,d</sub>)<sup>2</sup> + &sigma;<sub>c,0,d</sub> / (k<sub>c,z</sub> &fnof;<sub>c,0,d</sub>) = " & String.Format("{0:0.00}", AddECsigmaAlt) & "" & "</td><td align='right'>EN 1995-1-1 (6.33)</td></tr>")


            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("</table>")

            If URLateralTorsionalBuckling > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(157) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(159))
            End If

            If URLateralTorsionalBuckling <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(158) + " " + DesignCode.NationalAnnex.ToString + " " + LDB.GiveLine(159))
            End If


        End If


    End Sub

    ''' <summary>
    ''' Routines only append, so output from earlier checks stays in Report until this is called.
    ''' </summary>
    Public Sub ClearReport()
        Report = ""
    End Sub

    ''' <summary>
    ''' Looks up kmod by material subtype, ServiceClass and LoadDuration through nested Select Case,
    ''' returning through the function name. A subtype with no case, or an unmatched class or
    ''' duration, returns 0. While PrintReport is True it also writes one row with the value.
    ''' </summary>
    Public Function Givekmod() As Double
        ' Set for table entries whose report row shows the LDB text for key 26 instead of the
        ' clause citation.
        Dim NotBBKmod As Boolean = False

        ' Solid timber, glulam, LVL and plywood share one table: 0.6/0.7/0.8/0.9/1.1 in classes 1
        ' and 2 and 0.5/0.55/0.65/0.7/0.9 in class 3, from Permanent to Instant.
        Select Case Material.MaterialSubType
            Case JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber

                Select Case ServiceClass
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class1
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.9
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class2
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.9
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class3
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.5
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.55
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.65
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.9
                        End Select

                End Select

            Case JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber
                Select Case ServiceClass
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class1
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.9
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class2
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.9
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class3
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.5
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.55
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.65
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.9
                        End Select

                End Select

            Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                Select Case ServiceClass
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class1
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.9
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class2
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.9
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class3
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.5
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.55
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.65
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.9
                        End Select

                End Select

            Case JalmeTra.clsMaterial.MaterialSubTypes.Plywood
                Select Case ServiceClass
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class1
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.9
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class2
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.9
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class3
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.5
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.55
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.65
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.9
                        End Select

                End Select

            ' OSB has its own values in each class, none flagged.
            Case JalmeTra.clsMaterial.MaterialSubTypes.OSB
                Select Case ServiceClass
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class1
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.3
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.45
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.65
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.85
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class2
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.4
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.5
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.9
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select

                    Case JalmeTra.DesignCode.TimberServiceClasses.Class3
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.3
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.4
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.55
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.7
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.9
                        End Select

                End Select

            ' Particle board and hard fibreboard share one table, and every class 3 entry of both
            ' is flagged.
            Case JalmeTra.clsMaterial.MaterialSubTypes.ParticleBoard
                Select Case ServiceClass
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class1
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.3
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.45
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.65
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.85
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class2
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.3
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.45
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.8
                        End Select
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class3
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.3
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.45
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.6
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.8
                                NotBBKmod = True
                        End Select
                End Select

            Case JalmeTra.clsMaterial.MaterialSubTypes.FibreboardHard
                Select Case ServiceClass
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class1
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.3
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.45
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.65
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.85
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class2
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.3
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.45
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.8
                        End Select
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class3
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.3
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.45
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.6
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.8
                                NotBBKmod = True
                        End Select
                End Select

            ' Medium fibreboard and MDF share one table; all their class 3 entries and the
            ' Permanent, Long and Medium entries of class 2 are flagged.
            Case JalmeTra.clsMaterial.MaterialSubTypes.FibreboardMedium
                Select Case ServiceClass
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class1
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.4
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class2
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.4
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.6
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.45
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.8
                        End Select
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class3
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.4
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.6
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.8
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.8
                                NotBBKmod = True
                        End Select
                End Select

            Case JalmeTra.clsMaterial.MaterialSubTypes.MDF
                Select Case ServiceClass
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class1
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.4
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.6
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.8
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 1.1
                        End Select
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class2
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.4
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.6
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.45
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.8
                        End Select
                    Case JalmeTra.DesignCode.TimberServiceClasses.Class3
                        Select Case LoadDuration
                            Case JalmeTra.DesignCode.LoadDurationClasses.Permanent
                                Givekmod = 0.2
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Long
                                Givekmod = 0.4
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Medium
                                Givekmod = 0.6
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Short
                                Givekmod = 0.8
                                NotBBKmod = True
                            Case JalmeTra.DesignCode.LoadDurationClasses.Instant
                                Givekmod = 0.8
                                NotBBKmod = True
                        End Select
                End Select
        End Select

        ' Inside the function, Givekmod without arguments reads the value already assigned rather
        ' than calling itself.
        If PrintReport Then
            If NotBBKmod = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>mod</sub> = " & Givekmod & " " + "<td align='right'>" + LDB.GiveLine(26) + "</td></tr>")
            End If
            If NotBBKmod = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>mod</sub> = " & Givekmod & " " + "<td align='right'>EN 1995-1-1:2004 / 3.1.3</td></tr>")
            End If


        End If
    End Function

    ''' <summary>
    ''' Returns gammaM from DesignCode by material subtype. LVL, OSB and Plywood all read
    ''' TimberGammaMPlywood. It writes nothing to the report.
    ''' </summary>
    Public Function GivegammaM() As Double
        Dim hNRdC As Double = Section.h

        'GET GAMMAM


        Select Case Material.MaterialSubType
            Case JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber
                If Section.h >= Section.w Then
                    hNRdC = Section.h
                End If
                If Section.w > Section.h Then
                    hNRdC = Section.w
                End If
                GivegammaM = DesignCode.TimberGammaMSolid
            Case JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber
                hNRdC = Section.w
                GivegammaM = DesignCode.TimberGammaMGlue
            Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                hNRdC = Section.w
                GivegammaM = DesignCode.TimberGammaMPlywood
            Case JalmeTra.clsMaterial.MaterialSubTypes.MDF
                GivegammaM = DesignCode.TimberGammaMMDF
            Case JalmeTra.clsMaterial.MaterialSubTypes.OSB, JalmeTra.clsMaterial.MaterialSubTypes.Plywood
                GivegammaM = DesignCode.TimberGammaMPlywood
            Case JalmeTra.clsMaterial.MaterialSubTypes.FibreboardHard
                GivegammaM = DesignCode.TimberGammaMFibreBoardHard
            Case JalmeTra.clsMaterial.MaterialSubTypes.FibreboardMedium
                GivegammaM = DesignCode.TimberGammaMFibreBoardMedium
            Case JalmeTra.clsMaterial.MaterialSubTypes.ParticleBoard
                GivegammaM = DesignCode.TimberGammaMParticleBoard
            ' Unlisted subtypes show a message box and return 0.
            Case Else
                MsgBox("Timber material not supported at timber design.")

        End Select

    End Function

    ''' <summary>
    ''' Size factor for a depth in millimetres. Solid timber uses (150/h)^0.2 with h limited to 150
    ''' and the result to 1.3; glulam uses (600/h)^0.1; plywood and LVL use (300/h)^s capped at 1.2.
    ''' Any other subtype gets 0.
    ''' </summary>
    Public Function Givekh(ByVal h As Double) As Double
        Dim NormalFactor As Boolean = True
        Dim kh As Double
        Dim hEffective As Double
        'MATERIAL SPECIFIC

        'GET KH
        Select Case Material.MaterialSubType
            Case JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber
                ' Above 150 mm kh is 1 and a note row is printed. Example: h 100 gives 1.5^0.2 ≈
                ' 1.08.
                If h > 150 Then
                    hEffective = 150
                    NormalFactor = False
                Else
                    hEffective = h
                End If
                kh = (150 / hEffective) ^ 0.2
                ' The cap applies below about 40 mm: h 30 gives 5^0.2 ≈ 1.38, stored as 1.3.
                If kh > 1.3 Then
                    kh = 1.3
                End If
                If PrintReport Then
                    If NormalFactor = False Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>h > 150 mm</td><td align='right'>" + LDB.GiveLine(75) + "</td></tr>")
                    End If
                    WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>h</sub> = (150/h)<sup>0.2</sup> = " & String.Format("{0:0.00}", kh) & "</td><td align='right'>EN 1995-1-1 / (3.1)</td></tr>")
                End If
            Case JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber

                ' Depths above 600 mm give exactly 1, with a note row.
                If h > 600 Then
                    hEffective = 600
                    NormalFactor = False
                Else
                    hEffective = h
                End If
                kh = (600 / hEffective) ^ 0.1

                ' Values above 1.1 are capped at 1.1, while values from 1 to 1.1 are kept. Example: h
                ' = 300 mm gives 1.07, and h = 180 mm gives 1.13, which becomes 1.1.
                If kh > 1.1 Then
                    kh = 1.1
                End If
                If PrintReport Then
                    If NormalFactor = False Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>h > 600 mm</td><td align='right'>" + LDB.GiveLine(75) + "</td></tr>")
                    End If
                    WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>h</sub> = (600/h)<sup>0.1</sup> = " & String.Format("{0:0.00}", kh) & "</td><td align='right'>EN 1995-1-1 / (3.2)</td></tr>")
                End If

            Case JalmeTra.clsMaterial.MaterialSubTypes.Plywood, JalmeTra.clsMaterial.MaterialSubTypes.LVL
                ' No depth limit here, so depths above 300 mm give a factor below 1. Example with
                ' s = 0.12: h 150 gives 2^0.12 ≈ 1.09.
                kh = (300 / h) ^ Material.s
                If kh > 1.2 Then
                    kh = 1.2
                End If
                If PrintReport Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s = " & String.Format("{0:0.000}", Material.s) & " </td><td align='right'>" + LDB.GiveLine(76) + "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>h</sub> = (300/h)<sup>s</sup> = " & String.Format("{0:0.00}", kh) & "</td><td align='right'>EN 1995-1-1 / (3.3)</td></tr>")
                End If
        End Select
        ' kh starts at 0, so subtypes outside the select return 0.
        Givekh = kh
        Return Givekh
    End Function

    ''' <summary>
    ''' Length factor for a length in millimetres: LVL uses (3000/l)^(s/2) capped at 1.1, every
    ''' other subtype 1.
    ''' </summary>
    Public Function Givekl(ByVal l As Double) As Double
        Dim kl As Double
        Select Case Material.MaterialSubType
            Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                ' Example with s 0.12: l 6000 gives 0.5^0.06 ≈ 0.96; l 1500 gives 2^0.06 ≈ 1.04.
                kl = (3000 / l) ^ (Material.s / 2)
                If kl > 1.1 Then
                    kl = 1.1
                End If
            Case Else
                kl = 1
        End Select
        ' The l and s rows are written for every subtype, not only LVL.
        If PrintReport Then
            WriteToReport("<tr><td height='" & LineHeight & "'>l = " & String.Format("{0:0}", l) & " mm</td><td align='right'>" + LDB.GiveLine(4) + "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>s = " & String.Format("{0:0.000}", Material.s) & " </td><td align='right'>" + LDB.GiveLine(76) + "</td></tr>")
            Select Case Material.MaterialSubType
                Case JalmeTra.clsMaterial.MaterialSubTypes.LVL
                    WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>l</sub> = (3000/l)<sup>s/2</sup> = " & String.Format("{0:0.00}", kl) & "</td><td align='right'>EN 1995-1-1 / (3.4)</td></tr>")
                Case Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>l</sub> = " & String.Format("{0:0.00}", kl) & "</td><td align='right'>EN 1995-1-1</td></tr>")
            End Select
        End If
        Givekl = kl
        Return Givekl
    End Function

    ''' <summary>
    ''' Finds the smallest clear distance in metres from xCoordinate to the edge of a bearing in
    ''' BearingChecks, ignoring names starting with "F", and returns -1 when none qualifies. No
    ''' return type is declared, so the Double is returned as an Object.
    ''' </summary>
    Public Function CalculateDistanceToSupport(ByVal Axis As String)
        Dim SectionDist As Double
        Dim DistToSupport As Double = -1
        Dim SupportName As String = ""

        For Each BearingCheck In BearingChecks
            If BearingCheck.CheckName.StartsWith("F") = False Then

                ' Centre distance minus half the bearing length, clamped at 0 when xCoordinate
                ' lies on the bearing. Example: x 2.0 and a 0.2 m bearing at 0 give 1.9.
                SectionDist = Math.Abs(xCoordinate - BearingCheck.XCoordinate) - BearingCheck.BearingLenght / 2
                If SectionDist < 0 Then SectionDist = 0
                ' The first qualifying bearing replaces the -1 start value, so -1 survives only
                ' when the list has no qualifying entry.
                If DistToSupport = -1 Then DistToSupport = SectionDist
                ' <= lets a later bearing at the same distance replace an earlier one: equal 0.2 m
                ' bearings at 0 and 4.0 with x 2.0 both give 1.9, and the one at 4.0 supplies
                ' SupportName.
                If SectionDist <= DistToSupport Then
                    DistToSupport = SectionDist
                    Dim BLenght As Double = BearingCheck.BearingLenght
                    SupportName = BearingCheck.CheckName
                    Dim BXPos As Double = BearingCheck.XCoordinate
                End If
            End If
        Next

        ' Lists every qualifying bearing with its position, then the section position and the
        ' chosen distance in mm; with no bearing that row shows -1000 mm and an empty name.
        If PrintReport Then

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" + LDB.GiveLine(337) + "</h3></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


            For Each BearingCheck In BearingChecks
                If BearingCheck.CheckName.StartsWith("F") = False Then

                    WriteToReport("<tr><td height='" & LineHeight & "'>l<sub>" + BearingCheck.CheckName + "</sub> = " & String.Format("{0:0}", BearingCheck.BearingLenght * 1000) & " mm (x = " + String.Format("{0:0}", BearingCheck.XCoordinate * 1000) + " mm)" & "</td><td align='right'>" + LDB.GiveLine(340) + "</td></tr>")

                End If
            Next

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


            WriteToReport("<tr><td height='" & LineHeight & "'>x = " & String.Format("{0:0}", xCoordinate * 1000) & " mm " & "</td><td align='right'>" + LDB.GiveLine(342) + "</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>a<sub>" + SupportName + "</sub> = " & String.Format("{0:0}", DistToSupport * 1000) & " mm " & "</td><td align='right'>" + LDB.GiveLine(338) + "</td></tr>")

        End If

        CalculateDistanceToSupport = DistToSupport

    End Function

    ''' <summary>
    ''' Sets kdef by ServiceClass and subtype and returns on the first match. OSB and unlisted
    ''' subtypes appear in no class, so kdef keeps its current value.
    ''' </summary>
    Public Sub CalculateKdef()
        If ServiceClass = JalmeTra.DesignCode.TimberServiceClasses.Class1 Then
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.LVL Then
                kdef = 0.6
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.Plywood Then
                kdef = 0.8
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.MDF Then
                kdef = 2.25
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.ParticleBoard Then
                kdef = 2.25
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.FibreboardMedium Then
                kdef = 3
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.FibreboardHard Then
                kdef = 2.25
                Exit Sub
            End If
        End If
        If ServiceClass = JalmeTra.DesignCode.TimberServiceClasses.Class2 Then
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.LVL Then
                kdef = 0.8
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.Plywood Then
                kdef = 1
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.MDF Then
                kdef = 3
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.ParticleBoard Then
                kdef = 3
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.FibreboardMedium Then
                kdef = 4
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.FibreboardHard Then
                kdef = 3
                Exit Sub
            End If
        End If
        ' Class 3 gives 0 for MDF, particle board and both fibreboards.
        If ServiceClass = JalmeTra.DesignCode.TimberServiceClasses.Class3 Then
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.SolidTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.GlulamTimber Or Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.LVL Then
                kdef = 2.0
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.Plywood Then
                kdef = 2.5
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.MDF Then
                kdef = 0
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.ParticleBoard Then
                kdef = 0
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.FibreboardMedium Then
                kdef = 0
                Exit Sub
            End If
            If Material.MaterialSubType = JalmeTra.clsMaterial.MaterialSubTypes.FibreboardHard Then
                kdef = 0
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes a bordered one-row table with the OK or NotOK image, the LDB text for key 205 or 206
    ''' and the message. Everything goes through WriteToReport, so nothing is written while
    ''' PrintReport is False.
    ''' </summary>
    Public Sub PrintVerificationBar(ByVal Verified As Boolean, ByVal Message As String)

        If Verified Then

            WriteToReport("<table width='" & PageWidth & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")

            WriteToReport("<tr><td height='55'><img src='" & clsPaths.GetResourcesPath & "Report\OK.png" & "' height='50' alt='OK'></td>")
            WriteToReport("<td><i>" + LDB.GiveLine(205) + ": <i>" + Message + "</i></td></tr>")
            WriteToReport("</table>")
        End If

        If Not Verified Then

            WriteToReport("<table width='" & PageWidth & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")

            WriteToReport("<tr><td height='55'><img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png" & "' height='50' alt='NOTOK'></td>")
            WriteToReport("<td><i>" + LDB.GiveLine(206) + ": <i>" + Message + "</i></td></tr>")
            WriteToReport("</table>")
        End If

    End Sub

End Class
