' Checks a slab for punching shear around one column and stores the utilisation ratio in
' URPunching, optionally writing an HTML report of each step. CalculatePunching first derives
' effective depths and reinforcement ratios from RebarsX and RebarsY through the inherited Rebars
' field. It then calls CalculateU1Edge, which classifies the column from the four edge distances
' and returns perimeter, area and eccentricity data packed in an eight-slot Double array. From
' that array and the column moments it picks a beta factor, reduces the column force by head
' pressure, and compares the resulting stress with a concrete resistance and an upper limit chosen
' by the national annex. Lengths are in metres, forces in newtons and stresses in pascals; the
' report converts them to mm, kN and MPa.
Imports JalmeTra

Public Class Slab
    Inherits ConcreteSection
    ''' <summary>
    ''' Slab thickness in metres; this class only prints it in the report, multiplied by 1000.
    ''' </summary>
    Public Thickness As Double
    ''' <summary>
    ''' Reinforcement for each direction. CalculatePunching copies each in turn into the inherited
    ''' Rebars before asking for area and depth, so the base-class helpers see one direction at a
    ''' time.
    ''' </summary>
    Public RebarsX, RebarsY As clsRebarCrossSection
    ''' <summary>
    ''' Their w divides the rebar area, giving area per unit width in each direction.
    ''' </summary>
    Public SectionX, SectionY As clsSection
    'Punching shear data:
    Public ColumnHeadPressure As Double
    Private _ColumnForceZ As Double
    ''' <summary>
    ''' ColumnMomentY over the force gives ex and ColumnMomentX gives ey. Their signs, not only
    ''' their sizes, choose between the edge and corner beta formulas.
    ''' </summary>
    Public ColumnMomentY As Double = 0
    Public ColumnMomentX As Double
    ''' <summary>
    ''' These column sides in metres size the perimeter and the k ratio. For the UK annex they also
    ''' size the equivalent width.
    ''' </summary>
    Public ColumnX, ColumnY As Double 'dimensions of a column
    ''' <summary>
    ''' Distances from the column faces to the slab edge on the plus and minus X and Y sides.
    ''' CalculateU1Edge counts how many are short enough to cut the control perimeter.
    ''' </summary>
    Public EdgeDistanceXP, EdgeDistanceYP, EdgeDistanceXN, EdgeDistanceYN As Double
    ''' <summary>
    ''' Starts at 0 and is left unchanged whenever CalculatePunching returns without reaching the
    ''' check.
    ''' </summary>
    Private _URPunching As Double = 0
    ''' <summary>
    ''' The sign picks which reinforcement layer is read and which report image is drawn; only the
    ''' absolute value enters the stress.
    ''' </summary>
    Property ColumnForceZ() As Double
        'positive is for tension
        Get
            Return Me._ColumnForceZ
        End Get
        Set(ByVal value As Double)
            Me._ColumnForceZ = value
        End Set
    End Property

    ''' <summary>
    ''' Larger of the two stress ratios set by CalculatePunching; a value above 1 is reported as
    ''' failing.
    ''' </summary>
    Property URPunching() As Double
        Get
            Return Me._URPunching
        End Get
        Set(ByVal value As Double)
            Me._URPunching = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the whole check: depth and reinforcement ratio, perimeter classification, beta, design
    ''' stress, resistance and final ratio. Only perimeter codes 1 (interior), 2 (edge) and 3
    ''' (corner) are evaluated. For the other codes nothing happens after the perimeter call, so
    ''' URPunching keeps its previous value and no report is written. Relies on base-class state:
    ''' Rebars (overwritten here and left holding RebarsY), fck, fcd, DesignCode and PrintReport.
    ''' </summary>
    Public Sub CalculatePunching()
        Dim dx, dy, d, rofix, rofiy, rofi As Double
        Dim ey As Double
        Dim ex As Double
        Dim e As Double
        Dim bx As Double
        Dim by As Double
        Dim k, VEd, AslX, AslY As Double
        Dim u01st, u0, ComDivisor As Double
        Dim vEd0, Au1 As Double
        Dim U1() As Double = New Double(6) {}
        Dim VEdCalculated As Double
        Dim Beta As Double
        Dim BetaWrite As String = ""
        Dim BetaCalcWritten As Boolean = False
        Dim BetaWritten As Boolean = False
        Dim Crdc, vRdmin, VRdc, kSize As Double
        Dim NumberOfAppliedForces As Double
        Dim W1, k1, VRdmax, lambda, minvRd, VRd, PunchingCheck1, PunchingCheck2 As Double
        Dim a As Double
        ' A negative force reads the layer selected by second argument 2; any other force reads
        ' the one selected by 1, in both directions. Rebars must be swapped before each pair of
        ' calls because CalculateSurfaceRebarArea and CalculateD read it.
        If Me.ColumnForceZ < 0 Then
            Me.Rebars = Me.RebarsX
            AslX = Me.CalculateSurfaceRebarArea(1, 2, False) 'mm2/m
            ' Dividing by the section width gives area per metre of width. The report multiplies
            ' this by 1e6 to print mm² per m, so the stored value is in m² per m.
            AslX = AslX / Me.SectionX.w
            dx = Me.CalculateD(1, 2, False)
            Me.Rebars = Me.RebarsY
            AslY = Me.CalculateSurfaceRebarArea(1, 2, False) 'mm2/m
            AslY = AslY / Me.SectionY.w
            dy = Me.CalculateD(1, 2, False)
        Else
            Me.Rebars = Me.RebarsX
            AslX = Me.CalculateSurfaceRebarArea(1, 1, False) 'mm2/m
            AslX = AslX / Me.SectionX.w
            dx = Me.CalculateD(1, 1, False)
            Me.Rebars = Me.RebarsY
            AslY = Me.CalculateSurfaceRebarArea(1, 1, False) 'mm2/m
            AslY = AslY / Me.SectionY.w
            dy = Me.CalculateD(1, 1, False)
        End If
        ' Mean of the two directions; for example, dx 0.21 and dy 0.19 give d = 0.20 m.
        d = (dx + dy) / 2

        ' Reporting is switched off for this first perimeter call so its table is not written
        ' before the heading. The same call is repeated later with reporting on, at the point in
        ' the report where the table belongs.
        Dim PrintReportValue As Boolean
        PrintReportValue = Me.PrintReport
        Me.PrintReport = False
        U1 = CalculateU1Edge(d)
        Me.PrintReport = PrintReportValue
        ' Codes 4, 5 and 6 (opposite edges, three edges, all four edges) skip the whole block.
        If U1(2) = 1 Or U1(2) = 2 Or U1(2) = 3 Then
            U0 = U1(0)
            u01st = U1(1)
            Au1 = U1(3)
            ' Eccentricities are moment over force. A zero force gives infinite or NaN values
            ' rather than an exception; when a moment is also zero, that eccentricity is NaN.
            ex = System.Math.Abs(Me.ColumnMomentY / Me.ColumnForceZ)
            ey = System.Math.Abs(Me.ColumnMomentX / Me.ColumnForceZ)
            If U1(2) = 1 Then
                'calculate beta
                If (ey / ex) < 0.1 Or (ex / ey) < 0.1 Or (ex < 0.0001 And ey < 0.0001) Then
                    ' Chooses the governing moment. A small ey keeps c1 along X with ex and
                    ' |ColumnMomentY|, while a small ex swaps the sides and uses ey and
                    ' |ColumnMomentX|. With both zero only this first block runs, because 0/0
                    ' fails the second test. vEd0 holds the moment here and is overwritten with
                    ' the stress later.
                    If (ey / ex) < 0.1 Or (ey = 0 And ey = 0) Then
                        'edge punching
                        bx = ColumnX
                        by = ColumnY
                        e = ex
                        vEd0 = System.Math.Abs(Me.ColumnMomentY)
                    End If
                    If (ex / ey) < 0.1 Then
                        'edge punching
                        bx = ColumnY
                        by = ColumnX
                        e = ey
                        vEd0 = System.Math.Abs(Me.ColumnMomentX)
                    End If
                    ' k is interpolated piecewise linearly from c1/c2: 0.45 up to 0.5, rising to
                    ' 0.6 at 1, 0.7 at 2, 0.8 at 3, then 0.8 above that. For example, c1 0.4 and
                    ' c2 0.5 give 0.8, so k = 0.45 + (0.3/0.5)*0.15 = 0.54.
                    ComDivisor = bx / by
                    If ComDivisor <= 0.5 Then
                        k = 0.45
                    End If

                    If (ComDivisor > 0.5 And ComDivisor <= 1) Then
                        k = (((ComDivisor - 0.5) / 0.5) * (0.6 - 0.45)) + (0.45)
                    End If

                    If (ComDivisor > 1 And ComDivisor <= 2) Then
                        k = (((ComDivisor - 1) / 1) * (0.7 - 0.6)) + (0.6)
                    End If

                    If (ComDivisor > 2 And ComDivisor <= 3) Then
                        k = (((ComDivisor - 2) / 1) * (0.8 - 0.7)) + (0.7)
                    End If

                    If (ComDivisor > 3) Then
                        k = 0.8
                    End If

                    ' With both eccentricities under 0.1 mm the constant 1.15 is taken and W1 is
                    ' not computed.
                    If ex < 0.0001 And ey < 0.0001 Then
                        Beta = 1.15
                    Else
                        ' For a 0.4 x 0.4 m column with d = 0.2: W1 = 0.08 + 0.16 + 0.32 + 0.64 +
                        ' 0.503 = 1.703 m², u0 = 4.113 m and k = 0.6. With |M| 20 kNm and |V| 400
                        ' kN, beta = 1 + 0.6 * 0.05 * 4.113 / 1.703 = 1.072.
                        W1 = (bx ^ 2) / 2 + bx * by + 4 * by * d + 16 * (d ^ 2) + 2 * Math.PI * d * bx
                        Beta = 1 + k * (vEd0 / Math.Abs(Me.ColumnForceZ)) * (u0 / W1)
                    End If
                Else
                    ' In the two-axis case the widths include 2d on each side. For the same column
                    ' bx = by = 1.2 m; ex = ey = 0.05 m give beta = 1 + 1.8 * sqrt(2 * 0.0417²) =
                    ' 1.106. The report later prints these bx and by.
                    bx = Me.ColumnX + 4 * d
                    by = Me.ColumnY + 4 * d
                    Beta = 1 + 1.8 * Math.Sqrt((ey / bx) ^ 2 + (ex / by) ^ 2)
                End If
            End If
            ' Edge column. U1(4) gives the near edge (1 XN, 2 XP, 3 YN, 4 YP), U1(5) is u1*, U1(6)
            ' is the ratio for k and U1(7) is W1. A calculated beta needs both eccentricities
            ' above 0.001 m and a moment sign that matches the edge code. Every other case takes
            ' the fixed 1.4.
            If U1(2) = 2 Then
                'calculate beta
                If ex > 0.001 And ey > 0.001 Then
                    ' Code 1 needs a positive ColumnMomentY and code 2 a negative one. Code 3 with a
                    ' negative ColumnMomentX and code 4 with a positive one take the second formula,
                    ' which uses ex.
                    If (U1(4) = 1 And Me.ColumnMomentY > 0) Or (U1(4) = 2 And Me.ColumnMomentY < 0) Then
                        ' U1(6) is column length plus edge distance over twice the other side, fed
                        ' through the same k table as the interior case; for example, 0.6 gives k
                        ' = 0.45 + 0.2*0.15 = 0.48.
                        ComDivisor = U1(6)
                        If ComDivisor <= 0.5 Then
                            k = 0.45
                        End If

                        If (ComDivisor > 0.5 And ComDivisor <= 1) Then
                            k = (((ComDivisor - 0.5) / 0.5) * (0.6 - 0.45)) + (0.45)
                        End If

                        If (ComDivisor > 1 And ComDivisor <= 2) Then
                            k = (((ComDivisor - 1) / 1) * (0.7 - 0.6)) + (0.6)
                        End If

                        If (ComDivisor > 2 And ComDivisor <= 3) Then
                            k = (((ComDivisor - 2) / 1) * (0.8 - 0.7)) + (0.7)
                        End If

                        If (ComDivisor > 3) Then
                            k = 0.8
                        End If

                        ' For example, U1(1) 2.4, U1(5) 2.0, k 0.48, W1 1.5 and ey 0.05 give 1.2 +
                        ' 0.48 * 1.6 * 0.05 = 1.238. The flag makes the report print the formula
                        ' text beside the value.
                        Beta = U1(1) / U1(5) + k * (U1(1) / U1(7)) * ey
                        '(u1 / u1*) + k * (u1 / W1) * ey
                        BetaWrite = "(u<sub>1</sub> / u<sub>1*</sub>) + k * (u<sub>1</sub> / W<sub>1</sub>) * e<sub>y</sub>"
                        BetaCalcWritten = True
                    ElseIf (U1(4) = 3 And Me.ColumnMomentX < 0) Or (U1(4) = 4 And Me.ColumnMomentX > 0) Then
                        ComDivisor = U1(6)
                        If ComDivisor <= 0.5 Then
                            k = 0.45
                        End If

                        If (ComDivisor > 0.5 And ComDivisor <= 1) Then
                            k = (((ComDivisor - 0.5) / 0.5) * (0.6 - 0.45)) + (0.45)
                        End If

                        If (ComDivisor > 1 And ComDivisor <= 2) Then
                            k = (((ComDivisor - 1) / 1) * (0.7 - 0.6)) + (0.6)
                        End If

                        If (ComDivisor > 2 And ComDivisor <= 3) Then
                            k = (((ComDivisor - 2) / 1) * (0.8 - 0.7)) + (0.7)
                        End If

                        If (ComDivisor > 3) Then
                            k = 0.8
                        End If


                        ' Same k table as above; only the eccentricity factor differs.
                        Beta = U1(1) / U1(5) + k * (U1(1) / U1(7)) * ex
                        '(u1 / u1*) + k * (u1 / W1) * ex
                        BetaWrite = "(u<sub>1</sub> / u<sub>1*</sub>) + k * (u<sub>1</sub> / W<sub>1</sub>) * e<sub>x</sub>"
                        BetaCalcWritten = True
                    Else
                        ' BetaWritten makes the report print the bare value with a text label
                        ' instead of a formula.
                        Beta = 1.4
                        BetaWrite = "1,4"
                        BetaWritten = True
                    End If
                ElseIf ex > 0.001 And ey <= 0.001 Then
                    Beta = 1.4
                    BetaWrite = "1,4"
                    BetaWritten = True
                ElseIf ex <= 0.001 And ey > 0.001 Then
                    Beta = 1.4
                    BetaWrite = "1,4"
                    BetaWritten = True
                Else
                    Beta = 1.4
                    Beta = 1.4
                    BetaWrite = "1,4"
                    BetaWritten = True
                End If
            End If
            ' Corner column. Here U1(4) names a pair of edges: 1 XN and YN, 2 XP and YN, 3 XP and
            ' YP, 4 XN and YP. When both moment signs match that corner, or one moment is
            ' negligible and the other has the matching sign, beta is u1/u1*. Every other
            ' combination takes 1.5. The negligible limit is 0.0001, except in the last clause for
            ' pair 4, which uses 0.001.
            If U1(2) = 3 Then
                If (U1(4) = 1 And Me.ColumnMomentX < 0 And Me.ColumnMomentY > 0) Or (U1(4) = 1 And Me.ColumnMomentX < 0 And Math.Abs(Me.ColumnMomentY) <= 0.0001) Or (U1(4) = 1 And Me.ColumnMomentY > 0 And Math.Abs(Me.ColumnMomentX) <= 0.0001) Then
                    ' U0 equals U1(0); for example, u1 1.2 m and u1* 0.9 m give beta 1.33.
                    ' BetaWritten stays False here, so the report prints the formula text.
                    Beta = U0 / U1(5)
                    BetaWrite = "u<sub>1</sub> / u<sub>1*</sub>"
                ElseIf (U1(4) = 2 And Me.ColumnMomentX < 0 And Me.ColumnMomentY < 0) Or (U1(4) = 2 And Me.ColumnMomentX < 0 And Math.Abs(Me.ColumnMomentY) <= 0.0001) Or (U1(4) = 2 And Me.ColumnMomentY < 0 And Math.Abs(Me.ColumnMomentX) <= 0.0001) Then
                    Beta = U0 / U1(5)
                    BetaWrite = "u<sub>1</sub> / u<sub>1*</sub>"
                ElseIf (U1(4) = 3 And Me.ColumnMomentX > 0 And Me.ColumnMomentY < 0) Or (U1(4) = 3 And Me.ColumnMomentX > 0 And Math.Abs(Me.ColumnMomentY) <= 0.0001) Or (U1(4) = 3 And Me.ColumnMomentY < 0 And Math.Abs(Me.ColumnMomentX) <= 0.0001) Then
                    Beta = U0 / U1(5)
                    BetaWrite = "u<sub>1</sub> / u<sub>1*</sub>"
                ElseIf (U1(4) = 4 And Me.ColumnMomentX > 0 And Me.ColumnMomentY > 0) Or (U1(4) = 4 And Me.ColumnMomentX > 0 And Math.Abs(Me.ColumnMomentY) <= 0.0001) Or (U1(4) = 4 And Me.ColumnMomentY > 0 And Math.Abs(Me.ColumnMomentX) <= 0.001) Then
                    Beta = U0 / U1(5)
                    BetaWrite = "u<sub>1</sub> / u<sub>1*</sub>"
                ElseIf (Math.Abs(Me.ColumnMomentX) < 0.001 And Math.Abs(Me.ColumnMomentY) < 0.001) Then
                    Beta = 1.5
                    BetaWrite = "1,5"
                    BetaWritten = True
                Else
                    Beta = 1.5
                    BetaWrite = "1,5"
                    BetaWritten = True
                End If
            End If
            ' Head pressure over the enclosed area Au1 is deducted from the force. The difference
            ' is clamped at zero, so a large relief cannot make the stress negative.
            VEdCalculated = Math.Abs(Me.ColumnHeadPressure * Au1)
            VEd = Math.Abs(Me.ColumnForceZ) - VEdCalculated
            If VEd < 0 Then
                VEd = 0
            End If
            ' Design shear stress at the perimeter in Pa, replacing the moment held in vEd0
            ' earlier. For example, 400000 N, beta 1.072, u0 4.113 m and d 0.2 m give about 521
            ' kPa.
            vEd0 = Beta * VEd / (u0 * d) '[Pa]
            ' Bar area per metre over depth gives a dimensionless ratio. rofi is the geometric
            ' mean of the two; for example, 0.004 and 0.00625 give 0.005.
            rofix = (AslX) / dx
            rofiy = (AslY) / dy
            rofi = Math.Sqrt(rofix * rofiy)

            ' d is converted to mm inside the root and the result is capped at 2. d = 0.2 m gives
            ' exactly 2 and 0.25 m gives 1.894, so any d under 0.2 m is capped.
            kSize = 1 + Math.Sqrt(200 / (d * 1000))
            If kSize > 2 Then
                kSize = 2
            End If
            ' Annex-dependent constants. The UK branch derives Crdc from the equivalent width a =
            ' sqrt(cx*cy) and sets the minimum to 0. An annex in neither list leaves Crdc, k1,
            ' vRdmin and lambda at zero.
            If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.UK Then
                a = Math.Sqrt(ColumnX * ColumnY)
                ' For example, a/d = 2 with gamma 1.5 gives 0.3 * 3.5 / (1.5 * 6) = 0.117.
                Crdc = 0.3 * ((a / d) + 1.5) / (DesignCode.GammaConcrete * ((a / d) + 4))
                k1 = 0.1
                vRdmin = 0
                ' fck is used in MPa here; 30 gives 0.6 * 0.88 = 0.528.
                lambda = 0.6 * (1 - (Me.fck / 250))
            End If
            If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NA = True Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NoAnnex Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
                ' With gamma 1.5 this gives 0.12.
                Crdc = 0.18 / Me.DesignCode.GammaConcrete
                k1 = 0.1
                ' Minimum stress in MPa from kSize and fck; k 2 and fck 30 give 0.035 * 2.828 *
                ' 5.477 = 0.542 MPa. It is scaled to Pa below.
                vRdmin = 0.035 * kSize ^ (3 / 2) * Me.fck ^ (1 / 2)
                lambda = 0.6 * (1 - (Me.fck / 250))
            End If

            ' With this distance set to 2d, the factor (2d)/NumberOfAppliedForces is 1, so VRdc
            ' and minvRd are the plain stresses.
            NumberOfAppliedForces = 2 * d '[m]
            ' Computed in MPa and then multiplied by 1e6 to get Pa. Crdc 0.12, k 2, rofi 0.005 and
            ' fck 30 give 0.12 * 2 * 15^(1/3) = 0.592 MPa.
            VRdc = Crdc * kSize * (100 * rofi * Me.fck) ^ (1 / 3) * (2 * d) / NumberOfAppliedForces 'N
            vRdmin = vRdmin * 1000000
            VRdc = VRdc * 1000000 '[Pa]

            minvRd = vRdmin * (2 * d / NumberOfAppliedForces)
            ' The larger of computed resistance and minimum governs; in the example, 0.592 MPa
            ' beats 0.542.
            If VRdc > minvRd Then
                VRd = VRdc
            Else
                VRd = minvRd
            End If

            ' Both branches use the same formula. fcd is read as it already stands, because
            ' Calculatefcd is only called later in the report block; fcd must therefore be current
            ' before this method runs. For an annex in neither list VRdmax stays 0, so the first
            ' ratio is infinite, or NaN when vEd0 is also 0.
            If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NA = True Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NoAnnex Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
                VRdmax = 0.5 * lambda * fcd * 1000000
            ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.UK Then
                VRdmax = 0.5 * lambda * fcd * 1000000
            End If

            ' Utilisation is the worse of the crushing-limit ratio and the resistance ratio. With
            ' 0.521 MPa against 0.592 MPa and, if fcd is 20 MPa, 5.28 MPa, the ratios are 0.88 and
            ' 0.10, so URPunching becomes 0.88.
            PunchingCheck1 = vEd0 / VRdmax
            PunchingCheck2 = vEd0 / VRd

            If PunchingCheck1 >= PunchingCheck2 Then
                Me.URPunching = PunchingCheck1
            Else
                Me.URPunching = PunchingCheck2
            End If

            ' The report reuses the locals computed above, so a new quantity must be calculated
            ' there before it can be printed.
            If Me.PrintReport Then
                Me.WriteToReport("<h3>" & LDB.GiveLine(387) & "</h3><br/>")
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                ' A zero force counts with the negative case and gets the first image.
                If Me.ColumnForceZ <= 0 Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img height='330' src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\PunchD.png' alt='Image'></td><td></td></tr>")
                End If
                If Me.ColumnForceZ > 0 Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img height='330' src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\PunchU.png' alt='Image'></td><td></td></tr>")
                End If
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>t = " & String.Format("{0:0}", Me.Thickness * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(365) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>d<sub>x</sub> = " & String.Format("{0:0}", dx * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(353) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>d<sub>y</sub> = " & String.Format("{0:0}", dy * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(353) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>d<sub>eff</sub> = (d<sub>y</sub>+d<sub>x</sub>) / 2 = " & String.Format("{0:0}", d * 1000) & " mm</td><td align='right'>EN 1992-1-1 (6.32)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>A<sub>sl.X</sub> = " & String.Format("{0:0}", AslX * 1000000) & " mm<sup>2</sup> / m</td><td align='right'>" & LDB.GiveLine(354) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>A<sub>sl.Y</sub> = " & String.Format("{0:0}", AslY * 1000000) & " mm<sup>2</sup> / m</td><td align='right'>" & LDB.GiveLine(354) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&rho;<sub>&iota;x</sub> = A<sub>sl.X</sub> / d<sub>x</sub> = " & String.Format("{0:0.0000}", rofix) & " </td><td align='right'>EN 1992-1-1 (6.2b)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&rho;<sub>&iota;y</sub> = A<sub>sl.Y</sub> / d<sub>y</sub> = " & String.Format("{0:0.0000}", rofiy) & " </td><td align='right'>EN 1992-1-1 (6.2b)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&rho;<sub>&iota;</sub> = &radic;(&rho;<sub>&iota;x</sub>&rho;<sub>&iota;y</sub>) = " & String.Format("{0:0.0000}", rofi) & " </td><td align='right'>EN 1992-1-1 (6.47)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>y</sub> = " & String.Format("{0:0.0}", Me.ColumnMomentY / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(356) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>x</sub> = " & String.Format("{0:0.0}", Me.ColumnMomentX / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(356) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed</sub> = " & String.Format("{0:0}", Me.ColumnForceZ / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(357) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>e<sub>x</sub> = " & String.Format("{0:0}", ex * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(358) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>e<sub>y</sub> = " & String.Format("{0:0}", ey * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(358) & "</td></tr>")
                Me.WriteToReport("</table>")
                ' Second perimeter call, now with reporting on, which writes the perimeter table
                ' at this point. Its inputs are unchanged, so U1 receives the same values.
                U1 = CalculateU1Edge(d)
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & LDB.GiveLine(359) & "</h3></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                ' The interior beta rows are chosen by a fresh test on ex and ey with 0.001
                ' limits, not by the branch taken above, so the two sets of limits live apart.
                If U1(2) = 1 Then
                    If (ey / ex) < 0.1 And (ey > 0.001 Or ex > 0.001) Or (ex / ey) < 0.1 And (ey > 0.001 Or ex > 0.001) Then
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>c<sub>1</sub> = " & String.Format("{0:0}", bx * 1000) & "mm </td><td align='right'>EN 1992-1-1 6.4.3</td></tr>")
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>c<sub>2</sub> = " & String.Format("{0:0}", by * 1000) & "mm </td><td align='right'>EN 1992-1-1 6.4.3</td></tr>")
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>e = " & String.Format("{0:0}", e * 1000) & "mm </td><td align='right'>" & LDB.GiveLine(358) & "</td></tr>")
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>d = " & String.Format("{0:0}", d * 1000) & "mm </td><td align='right'>" & LDB.GiveLine(353) & "</td></tr>")
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>k = " & String.Format("{0:0.00}", k) & "</td><td align='right'>EN 1992-1-1 / 6.1</td></tr>")
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>w<sub>1</sub> = c<sub>1</sub><sup>2</sup>/2 + c<sub>1</sub>c<sub>2</sub> + 4c<sub>2</sub>d + 16d<sup>2</sup> + 2&pi;dc<sub>1</sub> = " & String.Format("{0:0.00}", W1) & "</td><td align='right'>EN 1992-1-1 (6.41)</td></tr>")
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = 1 + k (M<sub>Ed</sub> / V<sub>Ed</sub>) (u<sub>1</sub> / w<sub>1</sub>) = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1992-1-1 (6.39)</td></tr>")
                    ElseIf ey <= 0.001 And ex < 0.001 Then
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1992-1-1 (6.39)</td></tr>")
                    Else
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>b<sub>x</sub> = " & String.Format("{0:0}", bx * 1000) & "mm </td><td align='right'>EN 1992-1-1 (6.43)</td></tr>")
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>b<sub>y</sub> = " & String.Format("{0:0}", by * 1000) & "mm </td><td align='right'>EN 1992-1-1 (6.43)</td></tr>")
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = 1 + 1.8 &radic;(e<sub>y</sub>/b<sub>x</sub><sup>2</sup> + e<sub>x</sub>/b<sub>y</sub><sup>2</sup>) = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1992-1-1 (6.43)</td></tr>")
                    End If
                ElseIf U1(2) = 2 Then
                    ' Edge and corner rows follow the flags set during the beta choice: a bare
                    ' constant with a text label, or the BetaWrite formula text with its number.
                    If BetaWritten = True Then
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = " & Beta & " </td><td align='right'>" & LDB.GiveLine(360) & "</td></tr>")
                    ElseIf BetaCalcWritten = True Then
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = " & BetaWrite & " = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1992-1-1 (6.44)</td></tr>")
                    End If
                ElseIf U1(2) = 3 Then
                    If BetaWritten = True Then
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = " & Beta & " </td><td align='right'>" & LDB.GiveLine(360) & "</td></tr>")
                    Else
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = " & BetaWrite & " = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1992-1-1 (6.46)</td></tr>")
                    End If
                End If
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>p<sub>c</sub> = " & String.Format("{0:0.00}", Math.Abs(Me.ColumnHeadPressure) / 1000) & " kPa</td><td align='right'>" & LDB.GiveLine(374) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&Delta;V<sub>Ed</sub> = A<sub>u1</sub>p<sub>c</sub> = " & String.Format("{0:0.0}", VEdCalculated / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(373) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed</sub> = &beta;(V<sub>Ed</sub> - &Delta;V<sub>Ed</sub>) / (u<sub>1</sub>d) = " & String.Format("{0:0.00}", vEd0 / 1000000) & " MPa</td><td align='right'>" & "EN 1992-1-1 (6.38) & (6.49)" & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & LDB.GiveLine(366) & "</h3></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&theta; = " & String.Format("{0:0.00}", Me.ShearConcreteCompressionAngle) & "&deg; </td><td align='right'>" & LDB.GiveLine(367) & "</td></tr>")
                ' Calculatefcd runs here, after VRdmax has already used fcd.
                Me.Calculatefcd()
                If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.UK Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>D = &radic;c<sub>1</sub>c<sub>2</sub> = " & String.Format("{0:0.00}", a) & " m</td><td align='right'>EN 1992-1-1 / NA, 1.1 " & Me.DesignCode.NationalAnnex.ToString() & "</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>C<sub>Rd,c</sub> = [0,3(D/d<sub>eff</sub> + 1,5)] / [&gamma;<sub>c</sub> (D/d<sub>eff</sub> + 4)]  = " & String.Format("{0:0.00}", Crdc) & " </td><td align='right'>EN 1992-1-1 NA, 1.1 " & Me.DesignCode.NationalAnnex.ToString() & "</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>k<sub>1</sub> = " & String.Format("{0:0.00}", k1) & " </td><td align='right'>EN 1992-1-1 / NA, 6.4.4(1) " & Me.DesignCode.NationalAnnex.ToString() & "</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>v<sub>min</sub> = " & String.Format("{0}", vRdmin) & " MPa</td><td align='right'>EN 1992-1-1 / NA, 6.4.4(1) " & Me.DesignCode.NationalAnnex.ToString() & "</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&nu; = 0.6[1-(f<sub>ck</sub>/250)] = " & String.Format("{0:0.00}", lambda) & " </td><td align='right'>EN 1992-1-1 / 6.6 " & Me.DesignCode.NationalAnnex.ToString() & "</td></tr>")
                End If
                If (Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NA = True Or Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.NoAnnex Or Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden) Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>C<sub>Rd,c</sub> = 0.18 / &gamma;<sub>c</sub> = " & String.Format("{0:0.00}", Crdc) & " </td><td align='right'>EN 1992-1-1 / 6.2.2 " & Me.DesignCode.NationalAnnex.ToString() & "</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>k<sub>1</sub> = " & String.Format("{0:0.00}", k1) & " </td><td align='right'>EN 1992-1-1 / 6.2.2 " & Me.DesignCode.NationalAnnex.ToString() & "</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>v<sub>min</sub> = 0.035k<sup>3/2</sup> f<sub>ck</sub><sup>1/2</sup> = " & String.Format("{0:0.000}", vRdmin / 1000000) & " MPa</td><td align='right'>EN 1992-1-1 / 6.2.2 " & Me.DesignCode.NationalAnnex.ToString() & "</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&nu; = 0.6[1-(f<sub>ck</sub>/250)] = " & String.Format("{0:0.00}", lambda) & " </td><td align='right'>EN 1992-1-1 / 6.6 " & Me.DesignCode.NationalAnnex.ToString() & "</td></tr>")
                End If
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>k = 1 + &radic;(200/d) = " & String.Format("{0:0.00}", kSize) & " </td><td align='right'>EN 1992-1-1 (6.47)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,max</sub> = 0,5 &nu; f<sub>cd</sub> = " & String.Format("{0:0.000}", VRdmax / 1000000) & " MPa</td><td align='right'>EN 1992-1-1 (6.9)</td></tr>")
                ' When VRdc equals minvRd exactly, neither row is written.
                If VRdc > minvRd Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,c</sub> = C<sub>Rd,c</sub>k(100 &rho; f<sub>ck</sub>)<sup>1/3</sup> = " & String.Format("{0:0.000}", VRdc / 1000000) & " MPa</td><td align='right'>EN 1992-1-1 (6.47) & (6.50)</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,c</sub> > v<sub>min</sub></td><td align='right'>EN 1992-1-1 (6.47) & (6.50)</td></tr>")
                ElseIf VRdc < minvRd Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,c</sub> = v<sub>min</sub> =  " & String.Format("{0:0.000}", minvRd / 1000000) & " MPa</td><td align='right'>EN 1992-1-1 (6.50)</td></tr>")
                End If
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & LDB.GiveLine(13) & "</h3></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed</sub> / v<sub>Rd,max</sub> = " & String.Format("{0:0.00}", PunchingCheck1) & "</td><td align='right'>EN 1992-1-1 / 6.4.3</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed</sub> / v<sub>Rd,c</sub> = " & String.Format("{0:0.00}", PunchingCheck2) & "</td><td align='right'>EN 1992-1-1 / 6.4.3</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("</table>")
                ' A ratio above 1 prints a failing bar; a ratio of 1 or below prints a passing
                ' one.
                If Me.URPunching > 1 Then
                    Me.PrintVerificationBar(False, LDB.GiveLine(369) & " " & Me.DesignCode.NationalAnnex.ToString() & " " & LDB.GiveLine(380))
                End If
                If Me.URPunching <= 1 Then
                    Me.PrintVerificationBar(True, LDB.GiveLine(370) & " " & Me.DesignCode.NationalAnnex.ToString() & " " & LDB.GiveLine(380))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Classifies the column by how many edge distances fall inside the reach of the control
    ''' perimeter and returns an eight-slot array. Slot 0 is the perimeter u1 and slot 1 a copy of
    ''' it. Slot 2 is the case code: 1 interior, 2 edge, 3 corner, 4 two opposite edges, 5 three
    ''' edges, 6 all four. Slot 3 is the enclosed area Au1, slot 4 the edge or corner, slot 5 the
    ''' reduced perimeter u1*, and slots 6 and 7 the k ratio and W1 for edges. Slots a case does not
    ''' set stay 0, and with no As clause the Double array is returned as Object.
    ''' </summary>
    Private Function CalculateU1Edge(ByVal d As Double)
        Dim U1(7) As Double
        Dim a0, bcol As Double
        Dim category As Integer = 0
        Dim shapecategory As Integer = 1

        ' Reach limit for X edges: a quarter circle of radius 2d (0.5πd) plus half of ColumnY;
        ' bcol uses half of ColumnX for Y edges. For example, d 0.2 and ColumnY 0.4 give 0.314 +
        ' 0.2 = 0.514 m, so an XN distance of 0.5 m counts as near.
        a0 = 2 * d * Math.PI * 0.25 + 0.5 * Me.ColumnY
        bcol = 2 * d * Math.PI * 0.25 + 0.5 * Me.ColumnX
        ' category counts the near edges from 0 to 4; which edges they are is tested again inside
        ' each branch.
        If Me.EdgeDistanceXN < a0 Then
            category += 1
        End If
        If Me.EdgeDistanceXP < a0 Then
            category += 1
        End If
        If Me.EdgeDistanceYN < bcol Then
            category += 1
        End If
        If Me.EdgeDistanceYP < bcol Then
            category += 1
        End If

        If category = 0 Then
            ' Interior: column sides plus a full circle of radius 2d. For 0.4 x 0.4 m and d 0.2,
            ' u1 = 1.6 + 2.513 = 4.113 m and Au1 = 0.503 + 0.32 + 0.32 + 0.16 = 1.303 m².
            U1(0) = Me.ColumnX * 2 + Me.ColumnY * 2 + 2 * Math.PI * 2 * d '[m]
            U1(1) = U1(0)
            U1(2) = 1
            U1(3) = Math.PI * (2 * d) ^ 2 + Me.ColumnX * 2 * d * 2 + Me.ColumnY * 2 * d * 2 + Me.ColumnX * Me.ColumnY '[m2]
            shapecategory = 1
        ElseIf category = 1 Then
            ' Exactly one edge is near, so only one of these four tests holds. The perimeter takes
            ' the far side, a half circle, and two runs that reach the edge (column side plus edge
            ' distance). Au1 adds the strip between column and edge.
            If Me.EdgeDistanceXN < a0 Then
                U1(0) = Me.ColumnX * 2 + Me.ColumnY + 4 * d * 3.141592653589793 * 0.5 + 2 * Me.EdgeDistanceXN
                U1(1) = U1(0)
                U1(2) = 2
                U1(3) = Math.PI * (2 * d) ^ 2 * 0.5 + Me.ColumnX * 2 * d * 2 + Me.ColumnY * 2 * d * 1 + Me.ColumnX * Me.ColumnY + (Me.ColumnY + 4 * d) * Me.EdgeDistanceXN
                shapecategory = 2
                U1(4) = 1
                Dim kamf As Double
                ' u1* limits each side run to the smaller of half of (column side + edge distance)
                ' and 1.5d. For example, cx 0.4, edge 0.1 and d 0.2 give min(0.25, 0.3) = 0.25, so
                ' with cy 0.4, u1* = 0.5 + 0.4 + 1.257 = 2.157 m.
                kamf = Math.Min((Me.ColumnX + Me.EdgeDistanceXN) * 0.5, 1.5 * d)
                U1(5) = kamf * 2 + Me.ColumnY + 4 * d * 3.141592653589793 * 0.5
                ' The ratio and W1 computed here are read back by CalculatePunching for the edge
                ' beta.
                U1(6) = (Me.ColumnX + Me.EdgeDistanceXN) / (2 * Me.ColumnY)
                U1(7) = ((Me.ColumnY) ^ 2) / 4 + (Me.ColumnX + Me.EdgeDistanceXN) * Me.ColumnY + 4 * (Me.ColumnX + Me.EdgeDistanceXN) * d + 8 * (d ^ 2) + Math.PI * d * Me.ColumnY
            ElseIf Me.EdgeDistanceXP < a0 Then
                U1(0) = Me.ColumnX * 2 + Me.ColumnY + 4 * d * 3.141592653589793 * 0.5 + 2 * Me.EdgeDistanceXP
                U1(1) = U1(0)
                U1(2) = 2
                U1(3) = Math.PI * (2 * d) ^ 2 * 0.5 + Me.ColumnX * 2 * d * 2 + Me.ColumnY * 2 * d + Me.ColumnX * Me.ColumnY + (Me.ColumnY + 4 * d) * Me.EdgeDistanceXP
                shapecategory = 2
                U1(4) = 2
                Dim kamf As Double
                kamf = Math.Min((Me.ColumnX + Me.EdgeDistanceXP) * 0.5, 1.5 * d)
                U1(5) = kamf * 2 + Me.ColumnY + 4 * d * 3.141592653589793 * 0.5
                U1(6) = (Me.ColumnX + Me.EdgeDistanceXP) / (2 * Me.ColumnY)
                U1(7) = ((Me.ColumnY) ^ 2) / 4 + (Me.ColumnX + Me.EdgeDistanceXP) * Me.ColumnY + 4 * (Me.ColumnX + Me.EdgeDistanceXP) * d + 8 * (d ^ 2) + Math.PI * d * Me.ColumnY
            ElseIf Me.EdgeDistanceYN < bcol Then
                U1(0) = Me.ColumnY * 2 + Me.ColumnX + 4 * d * 3.141592653589793 * 0.5 + 2 * Me.EdgeDistanceYN
                U1(1) = U1(0)
                U1(2) = 2
                U1(3) = Math.PI * (2 * d) ^ 2 * 0.5 + Me.ColumnY * 2 * d * 2 + Me.ColumnX * 2 * d + Me.ColumnX * Me.ColumnY + (Me.ColumnX + 4 * d) * Me.EdgeDistanceYN
                shapecategory = 2
                U1(4) = 3
                Dim kamf As Double
                kamf = Math.Min((Me.ColumnY + Me.EdgeDistanceYN) * 0.5, 1.5 * d)
                U1(5) = kamf * 2 + Me.ColumnX + 4 * d * 3.141592653589793 * 0.5
                U1(6) = (Me.ColumnY + Me.EdgeDistanceYN) / (2 * Me.ColumnX)
                U1(7) = ((Me.ColumnX) ^ 2) / 4 + (Me.ColumnY + Me.EdgeDistanceYN) * Me.ColumnX + 4 * (Me.ColumnY + Me.EdgeDistanceYN) * d + 8 * (d ^ 2) + Math.PI * d * Me.ColumnX
            ElseIf Me.EdgeDistanceYP < bcol Then
                U1(0) = Me.ColumnY * 2 + Me.ColumnX + 4 * d * 3.141592653589793 * 0.5 + 2 * Me.EdgeDistanceYP
                U1(1) = U1(0)
                U1(2) = 2
                U1(3) = Math.PI * (2 * d) ^ 2 * 0.5 + Me.ColumnY * 2 * d * 2 + Me.ColumnX * 2 * d + Me.ColumnX * Me.ColumnY + (Me.ColumnX + 4 * d) * Me.EdgeDistanceYP
                shapecategory = 2
                U1(4) = 4
                Dim kamf As Double
                kamf = Math.Min((Me.ColumnY + Me.EdgeDistanceYP) * 0.5, 1.5 * d)
                U1(5) = kamf * 2 + Me.ColumnX + 4 * d * 3.141592653589793 * 0.5
                U1(6) = (Me.ColumnY + Me.EdgeDistanceYP) / (2 * Me.ColumnX)
                U1(7) = ((Me.ColumnX) ^ 2) / 4 + (Me.ColumnY + Me.EdgeDistanceYP) * Me.ColumnX + 4 * (Me.ColumnY + Me.EdgeDistanceYP) * d + 8 * (d ^ 2) + Math.PI * d * Me.ColumnX
            End If
        ElseIf category = 2 Then 'Corner
            ' Two near edges. The first four tests are corners (a quarter circle plus runs to both
            ' edges), with U1(4) numbering the corner. The last two are opposite edges, code 4,
            ' for which CalculatePunching computes nothing. Slots 6 and 7 stay 0 for corners.
            If Me.EdgeDistanceXN < a0 And Me.EdgeDistanceYN < bcol Then
                U1(0) = Me.ColumnX + Me.ColumnY + 4 * d * 3.141592653589793 * 0.25 + Me.EdgeDistanceXN + Me.EdgeDistanceYN
                U1(1) = U1(0)
                U1(2) = 3
                U1(3) = Math.PI * (2 * d) ^ 2 * 0.25 + Me.ColumnX * 2 * d * 1 + Me.ColumnY * 2 * d * 1 + Me.ColumnX * Me.ColumnY + (Me.ColumnY + 2 * d) * Me.EdgeDistanceXN + (Me.ColumnX + 2 * d + Me.EdgeDistanceXN) * Me.EdgeDistanceYN
                shapecategory = 3
                U1(4) = 1
                Dim kamf, kamb As Double
                ' Both runs of u1* use the same 1.5d cap as the edge case.
                kamf = Math.Min((Me.ColumnX + Me.EdgeDistanceXN) * 0.5, 1.5 * d)
                kamb = Math.Min((Me.ColumnY + Me.EdgeDistanceYN) * 0.5, 1.5 * d)
                U1(5) = kamf + kamb + 4 * d * 3.141592653589793 * 0.25
            ElseIf Me.EdgeDistanceXP < a0 And Me.EdgeDistanceYN < bcol Then
                U1(0) = Me.ColumnX + Me.ColumnY + 4 * d * 3.141592653589793 * 0.25 + Me.EdgeDistanceXP + Me.EdgeDistanceYN
                U1(1) = U1(0)
                U1(2) = 3
                U1(3) = Math.PI * (2 * d) ^ 2 * 0.25 + Me.ColumnX * 2 * d * 1 + Me.ColumnY * 2 * d * 1 + Me.ColumnX * Me.ColumnY + (Me.ColumnY + 2 * d) * Me.EdgeDistanceXP + (Me.ColumnX + 2 * d + Me.EdgeDistanceXP) * Me.EdgeDistanceYN
                shapecategory = 3
                U1(4) = 2
                Dim kamf, kamb As Double
                kamf = Math.Min((Me.ColumnX + Me.EdgeDistanceXP) * 0.5, 1.5 * d)
                kamb = Math.Min((Me.ColumnY + Me.EdgeDistanceYN) * 0.5, 1.5 * d)
                U1(5) = kamf + kamb + 4 * d * 3.141592653589793 * 0.25
            ElseIf Me.EdgeDistanceXP < a0 And Me.EdgeDistanceYP < bcol Then
                U1(0) = Me.ColumnX + Me.ColumnY + 4 * d * 3.141592653589793 * 0.25 + Me.EdgeDistanceXP + Me.EdgeDistanceYP
                U1(1) = U1(0)
                U1(2) = 3
                U1(3) = Math.PI * (2 * d) ^ 2 * 0.25 + Me.ColumnX * 2 * d * 1 + Me.ColumnY * 2 * d * 1 + Me.ColumnX * Me.ColumnY + (Me.ColumnY + 2 * d) * Me.EdgeDistanceXP + (Me.ColumnX + 2 * d + Me.EdgeDistanceXP) * Me.EdgeDistanceYP
                shapecategory = 3
                U1(4) = 3
                Dim kamf, kamb As Double
                kamf = Math.Min((Me.ColumnX + Me.EdgeDistanceXP) * 0.5, 1.5 * d)
                kamb = Math.Min((Me.ColumnY + Me.EdgeDistanceYP) * 0.5, 1.5 * d)
                U1(5) = kamf + kamb + 4 * d * 3.141592653589793 * 0.25
            ElseIf Me.EdgeDistanceXN < a0 And Me.EdgeDistanceYP < bcol Then
                U1(0) = Me.ColumnX + Me.ColumnY + 4 * d * 3.141592653589793 * 0.25 + Me.EdgeDistanceXN + Me.EdgeDistanceYP
                U1(1) = U1(0)
                U1(2) = 3
                U1(3) = Math.PI * (2 * d) ^ 2 * 0.25 + Me.ColumnX * 2 * d * 1 + Me.ColumnY * 2 * d * 1 + Me.ColumnX * Me.ColumnY + (Me.ColumnY + 2 * d) * Me.EdgeDistanceXN + (Me.ColumnX + 2 * d + Me.EdgeDistanceXN) * Me.EdgeDistanceYP
                shapecategory = 3
                U1(4) = 4
                Dim kamf, kamb As Double
                kamf = Math.Min((Me.ColumnX + Me.EdgeDistanceXN) * 0.5, 1.5 * d)
                kamb = Math.Min((Me.ColumnY + Me.EdgeDistanceYP) * 0.5, 1.5 * d)
                U1(5) = kamf + kamb + 4 * d * 3.141592653589793 * 0.25
            ElseIf Me.EdgeDistanceYN < bcol And Me.EdgeDistanceYP < bcol Then
                U1(0) = Me.ColumnY * 2 + Me.EdgeDistanceYN * 2 + Me.EdgeDistanceYP * 2
                U1(1) = U1(0)
                U1(2) = 4
                U1(3) = (Me.ColumnX + 4 * d) * Me.ColumnY + (Me.ColumnX + 4 * d) * Me.EdgeDistanceYN + (Me.ColumnX + 4 * d) * Me.EdgeDistanceYP 'basic control perimeter is not calculated for section type 4 (more than two forces from one side, we consider a local check no more relevant --> code needs other checks as well (see EN 1992-1-1 figure 6.9)
                shapecategory = 5
            ElseIf Me.EdgeDistanceXN < a0 And Me.EdgeDistanceXP < a0 Then
                U1(0) = Me.ColumnX * 2 + Me.EdgeDistanceXN * 2 + Me.EdgeDistanceXP * 2
                U1(1) = U1(0)
                U1(2) = 4
                U1(3) = (4 * d + Me.ColumnY) * Me.ColumnX + (Me.ColumnY + 4 * d) * Me.EdgeDistanceXN + (Me.ColumnY + 4 * d) * Me.EdgeDistanceXP 'basic control perimeter is not calculated for section type 4 (more than two forces from one side, we consider a local check no more relevant --> code needs other checks as well (see EN 1992-1-1 figure 6.9)
                shapecategory = 5
            End If
        ElseIf category = 3 Then
            ' Three near edges give code 5. The four tests cover every combination, and only u1
            ' and Au1 are filled.
            If Me.EdgeDistanceXN < a0 And Me.EdgeDistanceYN < bcol And Me.EdgeDistanceYP < bcol Then
                U1(0) = Me.ColumnY + Me.EdgeDistanceYN + Me.EdgeDistanceYP
                U1(1) = U1(0)
                U1(2) = 5
                U1(3) = (Me.ColumnY + Me.EdgeDistanceYN + Me.EdgeDistanceYP) * 2 * d + Me.ColumnX * Me.EdgeDistanceYN + Me.ColumnX * Me.ColumnY + Me.ColumnX * Me.EdgeDistanceYP + (Me.ColumnY + Me.EdgeDistanceYN + Me.EdgeDistanceYP) * Me.EdgeDistanceXN '--->[m2]
                shapecategory = 5
            ElseIf Me.EdgeDistanceXN < a0 And Me.EdgeDistanceYN < bcol And Me.EdgeDistanceXP < a0 Then
                U1(0) = Me.ColumnX + Me.EdgeDistanceXN + Me.EdgeDistanceXP
                U1(1) = U1(0)
                U1(2) = 5
                U1(3) = (Me.ColumnX + Me.EdgeDistanceXN + Me.EdgeDistanceXP) * 2 * d + Me.ColumnY * Me.EdgeDistanceXN + Me.ColumnX * Me.ColumnY + Me.ColumnY * Me.EdgeDistanceXP + (Me.ColumnX + Me.EdgeDistanceXN + Me.EdgeDistanceXP) * Me.EdgeDistanceYN
                shapecategory = 5
            ElseIf Me.EdgeDistanceXP < a0 And Me.EdgeDistanceYN < bcol And Me.EdgeDistanceYP < bcol Then
                U1(0) = Me.ColumnY + Me.EdgeDistanceYN + Me.EdgeDistanceYP
                U1(1) = U1(0)
                U1(2) = 5
                U1(3) = (Me.ColumnY + Me.EdgeDistanceYN + Me.EdgeDistanceYP) * 2 * d + Me.ColumnX * Me.EdgeDistanceYN + Me.ColumnX * Me.ColumnY + Me.ColumnX * Me.EdgeDistanceYP + (Me.ColumnY + Me.EdgeDistanceYN + Me.EdgeDistanceYP) * Me.EdgeDistanceXP '--->[m2]
                shapecategory = 5
            ElseIf Me.EdgeDistanceXN < a0 And Me.EdgeDistanceYP < bcol And Me.EdgeDistanceXP < a0 Then
                U1(0) = Me.ColumnX + Me.EdgeDistanceXN + Me.EdgeDistanceXP
                U1(1) = U1(0)
                U1(2) = 5
                U1(3) = (Me.ColumnX + Me.EdgeDistanceXN + Me.EdgeDistanceXP) * 2 * d + Me.ColumnY * Me.EdgeDistanceXN + Me.ColumnX * Me.ColumnY + Me.ColumnY * Me.EdgeDistanceXP + (Me.ColumnX + Me.EdgeDistanceXN + Me.EdgeDistanceXP) * Me.EdgeDistanceYP
                shapecategory = 5
            End If
        ElseIf category = 4 Then
            ' All four edges near gives code 6: u1 is the shorter span across the slab, and Au1
            ' expands to the full rectangle of both spans.
            Dim LongSide As Double = Me.ColumnX + Me.EdgeDistanceXN + Me.EdgeDistanceXP
            Dim ShortSide As Double = Me.ColumnY + Me.EdgeDistanceYN + Me.EdgeDistanceYP
            U1(0) = Math.Min(LongSide, ShortSide)
            U1(1) = U1(0)
            U1(2) = 6
            U1(3) = Me.EdgeDistanceXP * Me.EdgeDistanceYN + Me.EdgeDistanceXP * Me.EdgeDistanceYP + Me.EdgeDistanceXN * Me.EdgeDistanceYN + Me.EdgeDistanceXN * Me.EdgeDistanceYP + Me.EdgeDistanceXP * Me.ColumnY + Me.EdgeDistanceYP * Me.ColumnX + Me.EdgeDistanceXN * Me.ColumnY + Me.EdgeDistanceYN * Me.ColumnX + Me.ColumnX * Me.ColumnY
            shapecategory = 5
        End If
        ' With reporting on, writes the perimeter table. The image follows shapecategory, of which
        ' only 1, 2, 3 and 5 are assigned above, and u1* is printed only for edge and corner
        ' codes.
        If Me.PrintReport Then
            Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & LDB.GiveLine(346) & "</h3></td><td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
            If shapecategory = 1 Then 'Written images for each case
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\Permiter1.png' height='" & Me.ImageHeight * 0.5 & "' alt='Image'></td><td></td></tr>")
            End If
            If shapecategory = 2 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\Permiter2.png' height='" & Me.ImageHeight * 0.5 & "' alt='Image'></td><td></td></tr>")
            End If
            If shapecategory = 3 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\Permiter3.png' height='" & Me.ImageHeight * 0.5 & "' alt='Image'></td><td></td></tr>")
            End If
            If shapecategory = 4 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\Permiter4.png' height='" & Me.ImageHeight * 0.5 & "' alt='Image'></td><td></td></tr>")
            End If
            If shapecategory = 5 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\Permiter5.png' height='" & Me.ImageHeight * 0.5 & "' alt='Image'></td><td></td></tr>")
            End If
            If shapecategory = 6 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\Permiter1.png' height='" & Me.ImageHeight * 0.5 & "' alt='Image'></td><td></td></tr>")
            End If
            ' x is printed as 2d in mm.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>x = " & String.Format("{0:0}", d * 2 * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(347) & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>i<sub>x+</sub> = " & String.Format("{0:0}", Me.EdgeDistanceXP * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(348) & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>i<sub>x-</sub> = " & String.Format("{0:0}", Me.EdgeDistanceXN * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(348) & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>i<sub>y+</sub> = " & String.Format("{0:0}", Me.EdgeDistanceYP * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(348) & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>i<sub>y-</sub> = " & String.Format("{0:0}", Me.EdgeDistanceYN * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(348) & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>u<sub>1</sub> = " & String.Format("{0:0}", U1(0) * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(349) & "</td></tr>")
            If U1(2) = 2 Or U1(2) = 3 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>u<sub>1*</sub> = " & String.Format("{0:0}", U1(5) * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(350) & "</td></tr>")
            End If
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>A<sub>u1</sub> = " & String.Format("{0:0.00}", U1(3)) & " m<sup>2</sup></td><td align='right'>" & LDB.GiveLine(372) & "</td></tr>")
            Me.WriteToReport("</table>")
        End If
        Return U1
    End Function

End Class
