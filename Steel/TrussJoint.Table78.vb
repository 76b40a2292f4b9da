' Checks the range limits of a truss joint made of a chord and up to four braces, and builds an
' HTML table row for each checked ratio with an OK or NotOK icon. CheckTable78 sets Table78Valid
' to True once and afterwards only ever sets it to False, so one failed limit fails the whole
' joint. Control splits on JointType into T, Y and X joints, K, KT and N joints with g >= 0, and
' the same joints with g < 0. Each path tests the chord and then every brace object that is not
' Nothing. Beta, LambdaOv and a brace width ratio then feed the final g checks, and the rows are
' written out only when printReport is set.
Option Strict Off
Option Explicit On

Imports ZenneVan.clsMath
Imports LanlaRa
Imports JalmeTra
Imports JigiFileIO
Imports LDB = JigiFileIO.clsLanguage

Partial Public Class TrussJoint

    ''' <summary>
    ''' Reads the joint's shared fields and writes Table78Valid, Beta and LambdaOv. The fields are
    ''' the b, h and t values (suffix 0 for the chord, 1 to 4 for the braces), fy0 to fy4, N1 to N4,
    ''' g, theta1, theta2, the RectangularTube flags and the member objects. Rows go into a local
    ''' string in the order the checks run. The printed table therefore follows chord, Diagonal1,
    ''' Diagonal2, VerticalUpper, VerticalLower, then the Beta row and the gap or overlap rows.
    ''' </summary>
    Private Sub CheckTable78()
        ' Reset on every call so a failure from an earlier call cannot carry over. Every later
        ' assignment in this method sets it to False, so it ends True only if no check below
        ' fails.
        Table78Valid = True
        'Table 7.8 in EN1993-1-8 6.3.1 (2)
        '22/10/2021 - Fixing checks 1,2,3 and 4 to be referenced to the actual member of the joint and not to o p q r 
        Dim b90 As Double = 0
        ' b90 to b94 get a flat width for the chord and for braces 1 to 4: the larger of b and h,
        ' minus two t, minus two ri. h90 to h94 get the larger of b and h divided by t.
        ' Exceptions: h90 first holds h0/b0 in the T/Y/X path, and h91 to h94 hold b/t for
        ' non-rectangular braces. They start at zero because only some branches assign them.
        Dim h90 As Double = 0
        Dim b91 As Double = 0
        Dim h91 As Double = 0
        Dim b92 As Double = 0
        Dim h92 As Double = 0
        Dim b93 As Double = 0
        Dim h93 As Double = 0
        Dim b94 As Double = 0
        Dim h94 As Double = 0
        ' The factor sqrt(235/fy) is computed for every member up front, present or not. Example:
        ' fy0 = 355 gives 235/355 = 0.662 and a root of 0.814. That makes 38 epsilon = 30.9, 33
        ' epsilon = 26.9 and 50 epsilon squared = 33.1. With fy = 235 the factor is 1 and the
        ' limits stay 38, 33 and 50.
        Dim e0 As Double = Math.Sqrt(235 / fy0)
        Dim e1 As Double = Math.Sqrt(235 / fy1)
        Dim e2 As Double = Math.Sqrt(235 / fy2)
        Dim e3 As Double = Math.Sqrt(235 / fy3)
        Dim e4 As Double = Math.Sqrt(235 / fy4)
        ' The scratch values c, h, i, j, k, l, m, n and o are reused with different meanings in
        ' each block. Brace-over-chord width ratios mostly use c, h, i and j for braces 1 to 4.
        ' The same letters are later reassigned to c/t ratios, h/b ratios and epsilon limits. Each
        ' is written just before it is read, so moving a check between blocks means moving its
        ' assignment too.
        Dim c As Double
        Dim h As Double
        Dim i As Double
        Dim j As Double
        Dim k As Double
        Dim l As Double
        Dim m As Double
        Dim n As Double
        Dim o As Double
        ' d91 has two meanings. In the g >= 0 path it holds the limit 0.1 + 0.01 b0/t0. For K, KT
        ' and N joints it is later overwritten with a smaller-over-larger brace width ratio, which
        ' the g < 0 check compares with 0.75. The summary row of the g >= 0 path reads d91 before
        ' that overwrite happens.
        Dim d91 As Double = 0
        ' Rows are only collected here; nothing is written until the printReport block at the end.
        ' Table78Valid is therefore decided the same way whether or not a report is printed.
        Dim reportLines As String = ""

        ' T, Y and X joints share one set of limits. The lower bound on a rectangular brace's
        ' width over b0 is 0.25 here, against 0.35 in the g >= 0 path of K, KT and N joints.
        If (JointType = jointTypes.T Or JointType = jointTypes.Y Or JointType = jointTypes.X) Then
            ' Chord rows appear only when Chord exists and RectangularTube0 is set. The brace
            ' ratios below still divide by b0 when this block is skipped. VB's And evaluates both
            ' operands, but only the block body dereferences Chord.Section.
            If Not Chord Is Nothing And RectangularTube0 Then
                'Check according to EN 1993-1-8 para. 7.4.1.1 (1)
                h90 = h0 / b0
                ' h90 holds h0/b0 at this point, and it must lie within 0.5 to 2.0. The tests are
                ' strict, so exactly 0.5 or 2.0 passes. Example: h0 = 0.2 and b0 = 0.1 give 2.00
                ' (OK); h0 = 0.25 and b0 = 0.1 give 2.50 (NotOK).
                If h90 > 2 Or h90 < 0.5 Then
                    Table78Valid = False
                    ' Each row has two cells. The left cell holds the measured value at height
                    ' LineHeight; the right cell holds the limit text and an icon whose path
                    ' starts at clsPaths.GetResourcesPath. String.Format with a pattern such as
                    ' "0.00" uses the current culture, so the decimal separator in the report
                    ' depends on the machine's settings.
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h90) &
                        " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h90) &
                        " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> > 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                End If


                'Editing to allow for RHS real dimensions
                If b0 > h0 Then
                    'bo > ho
                    b90 = b0 - 2 * t0 - Chord.Section.ri * 2
                    ' The larger of b0 and h0 drives both the flat width and the slenderness
                    ' ratio. When the two are equal the Else branch runs and uses h0, which gives
                    ' the same numbers. h90 is overwritten here, so the h0/b0 value above is no
                    ' longer available after this point.
                    h90 = b0 / t0
                Else
                    b90 = h0 - 2 * t0 - Chord.Section.ri * 2
                    h90 = h0 / t0
                End If

                ' The larger side over t0 must not exceed 35, and a value of exactly 35 passes.
                ' Example: a larger side of 0.2 with t0 = 0.006 gives 33.33 (OK); with t0 = 0.005
                ' it gives 40.00 (NotOK).
                If h90 > 35 Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.00}", h90) &
                        " </td><td align='right'>h<sub>0</sub> / t<sub>0</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.00}", h90) &
                        " </td><td align='right'>h<sub>0</sub> / t<sub>0</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                End If

                ' The chord's c/t is compared with 38 epsilon in this path with no test on any
                ' force. Example: h0 = 0.2, b0 = 0.15, t0 = 0.008 and ri = 0.008 give b90 = 0.2 -
                ' 0.016 - 0.016 = 0.168 and c = 21.0. With fy0 = 355, l is 30.9, so the row is OK.
                ' Both c and l are reused for brace values afterwards.
                c = b90 / t0
                l = 38 * e0


                'EN3-1-1 para. 5.5 for class of cross section
                reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>0</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e0) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"

                ' The flat width is multiplied by 1000 and labelled mm; for example, a b90 of
                ' 0.168 prints as 168.0 mm. The rows from here on cite EN 1993-1-1 5.5 rather than
                ' showing a pass mark.
                reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>0</sub> = " & String.Format("{0:0.0}", b90 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                If c > l Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.0}", c) &
                        " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.0}", c) &
                        " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                End If
            End If
            ' Each brace block starts with an empty spacer row so its checks show as a separate
            ' group in the table. When the member object is Nothing the whole block is skipped and
            ' that brace gets no rows at all.
            If Not Diagonal1 Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                c = b1 / b0
                ' c = b1/b0 was set just above for both shapes. A rectangular brace must keep c at
                ' or above 0.25. Otherwise the report treats b1 as d1, and the code requires 0.4
                ' <= d1/b0 <= 0.8.
                If RectangularTube1 Then
                    ' Example: b1 = 0.04 with b0 = 0.2 gives 0.20, below 0.25, so the joint fails.
                    ' b1 = 0.05 gives exactly 0.25, which passes because the test is strict.
                    If c < 0.25 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                    " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                    " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If

                    ' The chord's larger-side rule is reused: b91 and h91 come from whichever of
                    ' b1 and h1 is bigger, and Diagonal1.Section.ri is read only inside this
                    ' rectangular branch.
                    If b1 > h1 Then
                        'bo > ho
                        b91 = b1 - 2 * t1 - Diagonal1.Section.ri * 2
                        h91 = b1 / t1
                    Else
                        b91 = h1 - 2 * t1 - Diagonal1.Section.ri * 2
                        h91 = h1 / t1
                    End If

                    ' A negative N1 takes the branch the code marks as compression. Zero or a
                    ' positive N1 skips the c/t test entirely for a rectangular brace, so the 38
                    ' epsilon limit only ever applies to a negative force.
                    If N1 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        m = 38 * e1
                        ' Example: b1 = h1 = 0.1, t1 = 0.005 and ri = 0.005 give b91 = 0.1 - 0.01
                        ' - 0.01 = 0.08 and j = 16.0. With fy1 = 275, e1 = 0.924 and m = 35.1, so
                        ' the brace passes.
                        j = b91 / t1

                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>1</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e1) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> = " & String.Format("{0:0.0}", b91 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If j > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If

                    End If

                    ' Unlike the c/t test, the limit of 35 on the larger side over t1 is checked
                    ' for a rectangular brace whatever the sign of N1.
                    If h91 > 35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    'Editing to allow for RHS real dimensions
                    h = h1 / b1 'needs to be calculated as h1/b1 with RHS sections
                    ' The ratio is h1/b1, not the larger side over the smaller, so it can fall
                    ' below 0.5 when b1 is more than twice h1. Example: h1 = 0.12 and b1 = 0.08
                    ' give 1.50 (OK); h1 = 0.03 and b1 = 0.08 give 0.38 (NotOK).
                    If h > 2.0 Or h < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / b<sub>1</sub> = " & String.Format("{0:0.00}", h) &
                        " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / b<sub>1</sub> = " & String.Format("{0:0.00}", h) &
                            " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If
                Else
                    'SHS Rectangular tube not selected
                    If c < 0.4 Or c > 0.8 Then
                        ' In this branch c (that is, b1/b0) has to lie inside a band rather than
                        ' just above a floor. Example: b1 = 0.0889 with b0 = 0.2 gives 0.44 (OK);
                        ' b1 = 0.17 gives 0.85, above 0.8 (NotOK).
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                            " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                            " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    ' For the non-rectangular brace h91 is b1/t1, shown as d1/t1, rather than the
                    ' larger side over t1. Example: b1 = 0.0889 and t1 = 0.004 give 22.2.
                    h91 = b1 / t1

                    If N1 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        m = 50 * (e1) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>1</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e1) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"

                        ' With a negative N1 the limit m is 50 times e1 squared, which is 50 x
                        ' 235/fy1. Example: fy1 = 355 gives 33.1, so the 22.2 above passes; fy1 =
                        ' 460 gives 25.5.
                        If h91 > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        ' Without a negative N1 the limit is a fixed 50 with no epsilon factor, so
                        ' fy1 plays no part in this row.
                        If h91 > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If
                End If

            End If

            ' Diagonal2 repeats the Diagonal1 checks using different scratch letters. h holds
            ' b2/b0, m and k hold the c/t limit and ratio when N2 is negative, and j holds h2/b2,
            ' or b2/t2 for a non-rectangular brace.
            If Not Diagonal2 Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                h = b2 / b0
                If RectangularTube2 Then
                    ' The same 0.25 floor as Diagonal1. Example: b2 = 0.06 with b0 = 0.2 gives
                    ' 0.30 and passes here, although it would fail the 0.35 floor used for K, KT
                    ' and N joints with g >= 0.
                    If h < 0.25 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    ' Diagonal2.Section.ri is safe to read here because the surrounding block runs
                    ' only when Diagonal2 is not Nothing.
                    If b2 > h2 Then
                        'bo > ho
                        b92 = b2 - 2 * t2 - Diagonal2.Section.ri * 2
                        h92 = b2 / t2
                    Else
                        b92 = h2 - 2 * t2 - Diagonal2.Section.ri * 2
                        h92 = h2 / t2
                    End If

                    'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                    If N2 < 0 Then
                        'Compression
                        m = 38 * e2
                        ' k is compared with 38 e2. Example: b2 = h2 = 0.08, t2 = 0.004 and ri =
                        ' 0.004 give b92 = 0.064 and k = 16.0, well inside 30.9 for fy2 = 355.
                        k = b92 / t2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>2</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e2) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>2</sub> = " & String.Format("{0:0.0}", b92 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If k > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If

                    End If
                    ' The limit of 35 on the larger side over t2 runs outside the N2 test, as it
                    ' does for Diagonal1.
                    If h92 > 35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", h92) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", h92) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    'Editing to allow for RHS real dimensions
                    j = h2 / b2
                    ' j is reused for h2/b2 and stays within 0.5 to 2.0. Example: h2 = 0.1 and b2
                    ' = 0.05 give exactly 2.00, which passes.
                    If j > 2.0 Or j < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / b<sub>2</sub> = " & String.Format("{0:0.00}", j) &
                             " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / b<sub>2</sub> = " & String.Format("{0:0.00}", j) &
                            " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If
                Else
                    ' h still holds b2/b0 here, because the rectangular branch that would have
                    ' used other letters did not run.
                    If h < 0.4 Or h > 0.8 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    ' j changes meaning here from a height ratio to b2/t2, and both force branches
                    ' below compare this same ratio.
                    j = b2 / t2

                    ' The limit is 50 e2 squared when N2 is negative and a flat 50 otherwise.
                    ' Example: fy2 = 420 gives 50 x 0.560 = 28.0, so a b2/t2 of 30 fails only when
                    ' N2 is negative.
                    If N2 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        m = 50 * (e2) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>2</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e2) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If j > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        If j > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If
                End If

            End If

            ' VerticalUpper uses i for b3/b0, n for its epsilon limit and l for its c/t or b3/t3
            ' ratio. l can be overwritten because the chord comparison that used it has already
            ' run.
            If Not VerticalUpper Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                i = b3 / b0
                If RectangularTube3 Then
                    ' Same 0.25 floor as the diagonals. Example: b3 = 0.05 with b0 = 0.2 gives
                    ' exactly 0.25, which passes.
                    If i < 0.25 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                    ' Uses VerticalUpper.Section.ri, which is read only inside this block where
                    ' VerticalUpper is not Nothing.
                    If b3 > h3 Then
                        'bo > ho
                        b93 = b3 - 2 * t3 - VerticalUpper.Section.ri * 2
                        h93 = b3 / t3
                    Else
                        b93 = h3 - 2 * t3 - VerticalUpper.Section.ri * 2
                        h93 = h3 / t3
                    End If

                    If N3 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        n = 38 * e3
                        ' Example: b3 = h3 = 0.1, t3 = 0.004 and ri = 0.004 give b93 = 0.084 and l
                        ' = 21.0. With fy3 = 460, n = 38 x 0.715 = 27.2, so the brace passes.
                        l = b93 / t3
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>3</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e3) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>3</sub> = " & String.Format("{0:0.0}", b93 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If l > n Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If

                    End If
                    ' The limit of 35 on the larger side over t3 is tested for any sign of N3.
                    If h93 > 35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", h93) &
                              " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", h93) &
                              " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    'Editing to allow for RHS real dimensions
                    k = h3 / b3
                    ' k holds h3/b3 here; it held nothing needed after the Diagonal2 block, so
                    ' this reuse is safe.
                    If k > 2.0 Or k < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / b<sub>3</sub> = " & String.Format("{0:0.00}", k) &
                            " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / b<sub>3</sub> = " & String.Format("{0:0.00}", k) &
                            " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If

                Else

                    ' The band 0.4 to 0.8 is applied to b3/b0 when RectangularTube3 is False.
                    If i < 0.4 Or i > 0.8 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                    ' l is set before the force test so that both the 50 e3 squared branch and the
                    ' flat 50 branch compare the same b3/t3 value.
                    l = b3 / t3
                    If N3 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        n = 50 * (e3) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>3</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e3) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If l > n Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        If l > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If

                End If
            End If
            ' VerticalLower uses j for b4/b0, o for its limit and m for the c/t or b4/t4 ratio. j
            ' can be overwritten because the Diagonal2 check that last used it is complete.
            If Not VerticalLower Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                j = b4 / b0
                If RectangularTube4 Then
                    ' Same 0.25 floor. Example: b4 = 0.045 with b0 = 0.2 gives 0.23, which fails.
                    If j < 0.25 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    ' VerticalLower.Section.ri is read only inside this guarded block.
                    If b4 > h4 Then
                        'bo > ho
                        b94 = b4 - 2 * t4 - VerticalLower.Section.ri * 2
                        h94 = b4 / t4
                    Else
                        b94 = h4 - 2 * t4 - VerticalLower.Section.ri * 2
                        h94 = h4 / t4
                    End If

                    If N4 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        o = 38 * e4
                        ' Example: b4 = h4 = 0.06, t4 = 0.003 and ri = 0.003 give b94 = 0.048 and
                        ' m = 16.0, compared with o = 38 e4.
                        m = b94 / t4
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>4</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e4) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>4</sub> = " & String.Format("{0:0.0}", b94 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If m > o Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If

                    End If
                    ' The limit of 35 on the larger side over t4 is tested for any sign of N4.
                    If h94 > 35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", h94) &
                        " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", h94) &
                        " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If


                    'Editing to allow for RHS real dimensions
                    l = h4 / b4
                    ' l holds h4/b4 here. Its earlier values from the chord and VerticalUpper
                    ' checks are no longer needed.
                    If l > 2.0 Or l < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / b<sub>4</sub> = " & String.Format("{0:0.00}", l) &
                        " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / b<sub>4</sub> = " & String.Format("{0:0.00}", l) &
                        " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If

                Else
                    ' This is the band check on b4/b0 for a non-rectangular VerticalLower; j still
                    ' holds b4/b0 at this point.
                    If j < 0.4 Or j > 0.8 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                    ' m is reassigned to b4/t4 for both force branches, replacing its earlier use
                    ' as a Diagonal2 limit.
                    m = b4 / t4

                    If N4 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        o = 50 * (e4) ^ 2

                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>4</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e4) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If m > o Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        ' Example: b4 = 0.06 and t4 = 0.001 give 60.0, which fails the flat 50
                        ' when N4 is not negative.
                        If m > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If

                End If

            End If
        End If
        'Figure 7.14. from EN3-1-8 - there's a problem with this chart
        'Use 7.14 only for g >= 0 (gap)
        If (JointType = jointTypes.K Or JointType = jointTypes.KT Or JointType = jointTypes.N) And g >= 0 Then
            ' In this path each rectangular brace is also compared with the d91 limit.
            ' rectangularLimits records whether any brace fell short, and the method then writes
            ' one summary row after all braces instead of one row per brace.
            Dim rectangularLimits As Boolean = False
            ' The limit comes straight from b0 and t0, even when the chord is not rectangular or
            ' Chord is Nothing. Example: b0 = 0.2 and t0 = 0.008 give 0.1 + 0.25 = 0.35. b0 = 0.3
            ' and t0 = 0.006 give 0.1 + 0.5 = 0.60.
            d91 = 0.1 + 0.01 * (b0 / t0)
            ' The chord limits repeat the T/Y/X path: h0/b0 within 0.5 to 2.0, the larger side
            ' over t0 at most 35, and c/t at most 38 e0. Only j takes the place of h90 for the
            ' first ratio.
            If Not Chord Is Nothing And RectangularTube0 Then
                'Check according to EN 1993-1-8 para. 7.4.1.1 (1)
                j = h0 / b0
                If j > 2.0 Or j < 0.5 Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                End If

                'Editing to allow for RHS real dimensions 
                If b0 > h0 Then
                    'bo > ho
                    b90 = b0 - 2 * t0 - Chord.Section.ri * 2
                    h90 = b0 / t0
                Else
                    b90 = h0 - 2 * t0 - Chord.Section.ri * 2
                    h90 = h0 / t0
                End If

                If h90 > 35 Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.00}", h90) &
                        " </td><td align='right'>h<sub>0</sub> / t<sub>0</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.00}", h90) &
                        " </td><td align='right'>h<sub>0</sub> / t<sub>0</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                End If

                ' c is the chord's c/t. The next brace block immediately reassigns c to b1/b0, so
                ' the chord row must be built before that.
                c = b90 / t0
                l = 38 * e0

                'EN3-1-1 para. 5.5 for class of cross section for b0 and t0
                reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>0</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e0) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>0</sub> = " & String.Format("{0:0.0}", b90 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"

                If c > l Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.0}", c) &
                        " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.0}", c) &
                        " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                End If
            End If
            ' For K, KT and N joints with g >= 0, rectangular braces are held to a floor of 0.35
            ' and then to the d91 limit. The non-rectangular band and the b/t limits are the same
            ' as in the T/Y/X path.
            If Not Diagonal1 Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                c = b1 / b0
                If RectangularTube1 Then
                    ' Example: b1 = 0.06 with b0 = 0.2 gives 0.30. That would pass the 0.25 floor
                    ' of the other paths but fails here.
                    If c < 0.35 Then
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                        " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        ' The row is built before the flag is cleared here, the reverse of the
                        ' other checks. This has no effect because the row text does not depend on
                        ' Table78Valid.
                        Table78Valid = False
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                    If b1 > h1 Then
                        'bo > ho
                        b91 = b1 - 2 * t1 - Diagonal1.Section.ri * 2
                        h91 = b1 / t1
                    Else
                        b91 = h1 - 2 * t1 - Diagonal1.Section.ri * 2
                        h91 = h1 / t1
                    End If


                    ' The c/t limit is 38 e1 when N1 is negative, the same limit as for a T, Y or
                    ' X joint.
                    If N1 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        m = 38 * e1
                        j = b91 / t1

                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>1</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e1) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> = " & String.Format("{0:0.0}", b91 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If j > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If

                    End If

                    ' The limit of 35 on the larger side over t1 is checked for any sign of N1 in
                    ' this path.
                    If h91 > 35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    'Editing to allow for RHS real dimensions
                    l = h1 / b1 'needs to be calculated as h1/b1 with RHS sections
                    ' l is reused for h1/b1; the ratio must stay inside 0.5 to 2.0, and exactly
                    ' 2.0 passes.
                    If l > 2.0 Or l < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / b<sub>1</sub> = " & String.Format("{0:0.00}", l) &
                         " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / b<sub>1</sub> = " & String.Format("{0:0.00}", l) &
                         " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If
                    ' c must also reach d91. Example: with b0 = 0.3 and t0 = 0.006, d91 is 0.60,
                    ' so a c of 0.50 passes the 0.35 floor but fails here. No row is written at
                    ' this point; the failure shows only in the summary row after all braces.
                    If c < d91 Then
                        Table78Valid = False
                        rectangularLimits = True
                    End If
                Else
                    'Diagonal1 not rectangular
                    'Table 7.8 refers to d1 in a SHS tube
                    If c < 0.4 Or c > 0.8 Then
                        ' A non-rectangular brace is not compared with d91; only the band 0.4 to
                        ' 0.8 applies to it in this path.
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                            " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                            " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    ' h91 becomes b1/t1 for the force-dependent limits below, replacing any value
                    ' left from a rectangular branch.
                    h91 = b1 / t1

                    ' When N1 is negative the limit is 50 e1 squared, otherwise a flat 50.
                    ' Example: fy1 = 235 gives 50 in both branches.
                    If N1 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section d70 and d0
                        m = 50 * (e1) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>1</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e1) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"

                        If h91 > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        'Tension
                        If h91 > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If
                End If

            End If

            ' Diagonal2 repeats the Diagonal1 checks for this path, keeping h for b2/b0 so that h
            ' can be compared with d91 after its other rows are built.
            If Not Diagonal2 Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                h = b2 / b0
                If RectangularTube2 Then
                    ' Example: b2 = 0.07 with b0 = 0.2 gives 0.35 exactly and passes the strict
                    ' test.
                    If h < 0.35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    If b2 > h2 Then
                        'bo > ho
                        b92 = b2 - 2 * t2 - Diagonal2.Section.ri * 2
                        h92 = b2 / t2
                    Else
                        b92 = h2 - 2 * t2 - Diagonal2.Section.ri * 2
                        h92 = h2 / t2
                    End If

                    ' The c/t limit is 38 e2 when N2 is negative. k is set only inside this
                    ' branch.
                    If N2 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        m = 38 * e2
                        k = b92 / t2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>2</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e2) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>2</sub> = " & String.Format("{0:0.0}", b92 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If k > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If

                    End If
                    ' The limit of 35 on the larger side over t2 is checked for any sign of N2.
                    If h92 > 35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", h92) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", h92) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    'Editing to allow for RHS real dimensions 
                    j = h2 / b2
                    ' j holds h2/b2 and must stay within 0.5 to 2.0.
                    If j > 2.0 Or j < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / b<sub>2</sub> = " & String.Format("{0:0.00}", j) &
                        " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / b<sub>2</sub> = " & String.Format("{0:0.00}", j) &
                        " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If

                    ' h is still b2/b0 here because the rectangular rows above used j and k.
                    ' Moving those checks onto h would break this comparison.
                    If h < d91 Then
                        rectangularLimits = True
                        Table78Valid = False
                    End If
                Else
                    ' The band 0.4 to 0.8 applies when RectangularTube2 is False; this brace never
                    ' sets rectangularLimits.
                    If h < 0.4 Or h > 0.8 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    ' j is reassigned to b2/t2 so that both force branches below compare the same
                    ' ratio.
                    j = b2 / t2

                    If N2 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        m = 50 * (e2) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>2</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e2) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"

                        If j > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        If j > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If
                End If

            End If

            ' VerticalUpper in this path keeps i as b3/b0 until the d91 comparison at the end of
            ' its rectangular branch.
            If Not VerticalUpper Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                i = b3 / b0
                If RectangularTube3 Then
                    ' Example: b3 = 0.07 with b0 = 0.25 gives 0.28 and fails the 0.35 floor.
                    If i < 0.35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    If b3 > h3 Then
                        'bo > ho
                        b93 = b3 - 2 * t3 - VerticalUpper.Section.ri * 2
                        h93 = b3 / t3
                    Else
                        b93 = h3 - 2 * t3 - VerticalUpper.Section.ri * 2
                        h93 = h3 / t3
                    End If

                    ' The c/t limit is 38 e3 when N3 is negative, with n as the limit and l as the
                    ' ratio.
                    If N3 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        n = 38 * e3
                        l = b93 / t3
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>3</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e3) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>3</sub> = " & String.Format("{0:0.0}", b93 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If l > n Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If

                    End If
                    ' The limit of 35 on the larger side over t3 is tested for any sign of N3.
                    If h93 > 35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", h93) &
                          " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", h93) &
                          " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If


                    ' k is reused for h3/b3 and must stay within 0.5 to 2.0.
                    k = h3 / b3
                    If k > 2.0 Or k < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / b<sub>3</sub> = " & String.Format("{0:0.00}", k) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / b<sub>3</sub> = " & String.Format("{0:0.00}", k) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If
                    ' i must also reach d91; a failure is recorded only through rectangularLimits
                    ' and the summary row.
                    If i < d91 Then
                        rectangularLimits = True
                        Table78Valid = False
                    End If
                Else
                    ' The band 0.4 to 0.8 applies when RectangularTube3 is False.
                    If i < 0.4 Or i > 0.8 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                    ' l is reassigned to b3/t3 for both force branches.
                    l = b3 / t3

                    If N3 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        n = 50 * (e3) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>3</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e3) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If l > n Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        If l > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If


                End If

            End If
            ' VerticalLower keeps j as b4/b0 until the d91 comparison, and uses o and m for its
            ' c/t limit and ratio.
            If Not VerticalLower Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                j = b4 / b0
                If RectangularTube4 Then
                    ' Example: b4 = 0.08 with b0 = 0.2 gives 0.40 and passes the 0.35 floor.
                    If j < 0.35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                             " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                             " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    If b4 > h4 Then
                        'bo > ho
                        b94 = b4 - 2 * t4 - VerticalLower.Section.ri * 2
                        h94 = b4 / t4
                    Else
                        b94 = h4 - 2 * t4 - VerticalLower.Section.ri * 2
                        h94 = h4 / t4
                    End If

                    ' The c/t limit is 38 e4 when N4 is negative.
                    If N4 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        o = 38 * e4
                        m = b94 / t4
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>4</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e4) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>4</sub> = " & String.Format("{0:0.0}", b94 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If m > o Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If

                    End If
                    ' The limit of 35 on the larger side over t4 is tested for any sign of N4.
                    If h94 > 35 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", h94) &
                        " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", h94) &
                        " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    ' k holds h4/b4 for the 0.5 to 2.0 band.
                    k = h4 / b4
                    If k > 2.0 Or k < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / b<sub>4</sub> = " & String.Format("{0:0.00}", k) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"

                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / b<sub>4</sub> = " & String.Format("{0:0.00}", k) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If
                    ' This is the last brace compared with d91. After it, rectangularLimits is
                    ' final for the summary row.
                    If j < d91 Then
                        Table78Valid = False
                        rectangularLimits = True
                    End If
                Else
                    ' The band 0.4 to 0.8 applies to b4/b0 when RectangularTube4 is False.
                    If j < 0.4 Or j > 0.8 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                ' l = b4/t4 belongs to the non-rectangular branch, which ends at the second End If
                ' below. The b/t limits therefore apply only when RectangularTube4 is False.
                l = b4 / t4

                ' The limit is 50 e4 squared when N4 is negative, otherwise a flat 50. Example:
                ' fy4 = 355 gives 33.1, so a b4/t4 of 35 fails only when N4 is negative.
                If N4 < 0 Then
                    'Compression
                    'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                    n = 50 * (e4) ^ 2
                    reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>4</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e4) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                    If l > n Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", l) &
                            " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", l) &
                            " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                Else
                    If l > 50 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", l) &
                            " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", l) &
                            " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                End If
                End If
            End If
            ' The summary row prints d91 as both the computed value and the threshold. It is NotOK
            ' if any rectangular brace above fell below d91, and OK otherwise, including when no
            ' brace was rectangular. It must run before the joint-type blocks below overwrite d91.
            If rectangularLimits Then
                reportLines &= "<tr><td height='" & LineHeight & "'>0.1 + 0.01(b<sub>0</sub> / t<sub>0</sub>) = " & String.Format("{0:0.00}", d91) &
                    " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > " & String.Format("{0:0.00}", d91) & " " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
            Else
                reportLines &= "<tr><td height='" & LineHeight & "'>0.1 + 0.01(b<sub>0</sub> / t<sub>0</sub>) = " & String.Format("{0:0.00}", d91) &
                    " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > " & String.Format("{0:0.00}", d91) & " " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
            End If
        End If

        ' For K, KT and N joints with g < 0 the chord checks match the other paths, with changes
        ' for rectangular braces. The floor on width over b0 is back to 0.25. The c/t limit drops
        ' to 33 epsilon when the force is negative. The limit of 35 on the larger side over t is
        ' tested only when the force is not negative. No d91 comparison is made here.
        If (JointType = jointTypes.K Or JointType = jointTypes.KT Or JointType = jointTypes.N) And g < 0 Then
            'Do not use figure 7.14 for g < 0 (overlap) - No previsions for this kind of detail
            If Not Chord Is Nothing And RectangularTube0 Then
                'Check according to EN 1993-1-8 para. 7.4.1.1 (1)
                j = h0 / b0
                If j > 2.0 Or j < 0.5 Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> > 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"

                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>0</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> > 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                End If
                ' Only the flat width is needed in this path. h90 is not recomputed, and no row
                ' for the larger chord side over t0 is written.
                If b0 > h0 Then
                    'bo > ho
                    b90 = b0 - 2 * t0 - Chord.Section.ri * 2
                Else
                    b90 = h0 - 2 * t0 - Chord.Section.ri * 2
                End If

                ' The chord's c/t is still compared with 38 e0, the same as in the other paths.
                c = b90 / t0
                l = 38 * e0
                reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>0</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e0) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>0</sub> = " & String.Format("{0:0.0}", b90 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                If c > l Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.0}", c) &
                        " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>0</sub> / t<sub>0</sub> = " & String.Format("{0:0.0}", c) &
                        " </td><td align='right'>c / t < 38&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                End If
            End If
            If Not Diagonal1 Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                c = b1 / b0
                If RectangularTube1 Then
                    ' Example: b1 = 0.05 with b0 = 0.2 gives 0.25 and passes, while the same brace
                    ' would fail the 0.35 floor when g >= 0.
                    If c < 0.25 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                        " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                        " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    If b1 > h1 Then
                        'bo > ho
                        b91 = b1 - 2 * t1 - Diagonal1.Section.ri * 2
                        h91 = b1 / t1
                    Else
                        b91 = h1 - 2 * t1 - Diagonal1.Section.ri * 2
                        h91 = h1 / t1
                    End If

                    ' Example: fy1 = 355 gives m = 33 x 0.814 = 26.9. A c1/t1 of 28.0 passes 38 e1
                    ' (30.9) in the other paths but fails here.
                    If N1 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        m = 33 * e1
                        j = b91 / t1
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>1</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e1) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> = " & String.Format("{0:0.0}", b91 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If j > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 33&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 33&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        'Tension
                        If h91 > 35 Then
                            ' In this path the limit of 35 on the larger side over t1 is reached
                            ' only when N1 is not negative. A brace with a negative N1 is judged
                            ' on c/t alone.
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If

                    'Editing to allow for RHS real dimensions
                    l = h1 / b1 'this has to be h1/b1 for RHS to have the value of the geometrically widest side
                    ' l holds h1/b1 for the 0.5 to 2.0 band, which is checked for any sign of N1.
                    If l > 2.0 Or l < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / b<sub>1</sub> = " & String.Format("{0:0.00}", l) &
                         " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>1</sub> / b<sub>1</sub> = " & String.Format("{0:0.00}", l) &
                         " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If
                Else
                    'Table 7.8 refers to d1 in a SHS tube
                    If c < 0.4 Or c > 0.8 Then
                        ' A non-rectangular Diagonal1 gets the same band and b/t limits as in the
                        ' other paths; g does not change them.
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                            " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", c) &
                            " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                    ' h91 is set to b1/t1 before the force test so both branches compare the same
                    ' value.
                    h91 = b1 / t1

                    If N1 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        m = 50 * (e1) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>1</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e1) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If h91 > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        'Tension
                        If h91 > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>1</sub> / t<sub>1</sub> = " & String.Format("{0:0.0}", h91) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If

                End If

            End If

            ' Diagonal2 repeats the Diagonal1 pattern: h is b2/b0, k is c/t with a negative N2,
            ' and h92 is used when N2 is not negative.
            If Not Diagonal2 Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                h = b2 / b0
                If RectangularTube2 Then
                    If h < 0.25 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    If b2 > h2 Then
                        'bo > ho
                        b92 = b2 - 2 * t2 - Diagonal2.Section.ri * 2
                        h92 = b2 / t2
                    Else
                        b92 = h2 - 2 * t2 - Diagonal2.Section.ri * 2
                        h92 = h2 / t2
                    End If

                    ' The 33 epsilon limit applies. Example: fy2 = 235 gives m = 33, so a k of
                    ' 34.0 fails.
                    If N2 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        m = 33 * e2
                        k = b92 / t2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>2</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e2) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>1</sub> = " & String.Format("{0:0.0}", b92 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If k > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 33&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 33&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        ' The limit of 35 on the larger side over t2 runs only when N2 is not
                        ' negative.
                        If h92 > 35 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", h92) &
                                " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", h92) &
                                " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If

                    'Editing to allow for RHS real dimensions
                    k = h2 / b2
                    ' k is reused for h2/b2 after the force-dependent check has finished with it.
                    If k > 2.0 Or k < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / b<sub>2</sub> = " & String.Format("{0:0.00}", k) &
                     " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>2</sub> / b<sub>2</sub> = " & String.Format("{0:0.00}", k) &
                     " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If

                Else
                    ' The band 0.4 to 0.8 applies to b2/b0 when RectangularTube2 is False.
                    If h < 0.4 Or h > 0.8 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", h) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    ' j is reassigned to b2/t2 for the force-dependent limits.
                    j = b2 / t2

                    If N2 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        m = 50 * (e2) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>2</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e2) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"

                        If j > m Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        If j > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>2</sub> / t<sub>2</sub> = " & String.Format("{0:0.0}", j) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If

                End If

            End If

            ' VerticalUpper in this path uses i for b3/b0, n and l for the 33 epsilon test, and k
            ' for h3/b3.
            If Not VerticalUpper Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                i = b3 / b0

                If RectangularTube3 Then
                    If i < 0.25 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    If b3 > h3 Then
                        'bo > ho
                        b93 = b3 - 2 * t3 - VerticalUpper.Section.ri * 2

                        h93 = b3 / t3
                    Else
                        b93 = h3 - 2 * t3 - VerticalUpper.Section.ri * 2

                        h93 = h3 / t3
                    End If

                    ' Example: fy3 = 460 gives n = 33 x 0.715 = 23.6, so a c3/t3 of 25 fails.
                    If N3 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        n = 33 * e3
                        l = b93 / t3
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>3</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e3) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>3</sub> = " & String.Format("{0:0.0}", b93 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"

                        If l > n Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 33&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 33&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        ' The limit of 35 on the larger side over t3 runs only when N3 is not
                        ' negative.
                        If h93 > 35 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", h93) &
                                " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", h93) &
                                " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If

                    'Editing to allow for RHS real dimensions
                    k = h3 / b3
                    ' The h3/b3 band is checked for any sign of N3.
                    If k > 2.0 Or k < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / b<sub>3</sub> = " & String.Format("{0:0.00}", k) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>3</sub> / b<sub>3</sub> = " & String.Format("{0:0.00}", k) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If
                Else
                    If i < 0.4 Or i > 0.8 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", i) &
                        " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    ' l is reassigned to b3/t3 for both force branches.
                    l = b3 / t3

                    If N3 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        n = 50 * (e3) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>3</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e3) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"

                        If l > n Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        If l > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>3</sub> / t<sub>3</sub> = " & String.Format("{0:0.0}", l) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If
                End If

            End If
            ' VerticalLower in this path uses j for b4/b0, o and m for the 33 epsilon test, and k
            ' for h4/b4 or b4/t4.
            If Not VerticalLower Is Nothing Then
                reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"
                'Check according to EN 1993-1-8 para. 7.4.1.1 table 7.8
                j = b4 / b0
                If RectangularTube4 Then
                    If j < 0.25 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                            " </td><td align='right'>b<sub>i</sub> / b<sub>0</sub> > 0.25 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If

                    If b4 > h4 Then
                        'bo > ho
                        b94 = b4 - 2 * t4 - VerticalLower.Section.ri * 2
                        h94 = b4 / t4
                    Else
                        b94 = h4 - 2 * t4 - VerticalLower.Section.ri * 2
                        h94 = h4 / t4
                    End If

                    ' Example: b4 = h4 = 0.06, t4 = 0.003 and ri = 0.003 give m = 0.048/0.003 =
                    ' 16.0, against o = 33 e4.
                    If N4 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b90 and b0
                        o = 33 * e4
                        m = b94 / t4
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>4</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e4) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>4</sub> = " & String.Format("{0:0.0}", b94 * 1000) & " mm</td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"
                        If m > o Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 33&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>c<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", m) &
                                " </td><td align='right'>c / t < 33&epsilon; " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If

                    Else
                        ' The limit of 35 on the larger side over t4 runs only when N4 is not
                        ' negative.
                        If h94 > 35 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", h94) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"

                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", h94) &
                            " </td><td align='right'>h<sub>i</sub> / t<sub>i</sub> < 35 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"

                        End If
                    End If

                    k = h4 / b4
                    ' k holds h4/b4 for the band check here; in the non-rectangular branch it is
                    ' reused for b4/t4.
                    If k > 2.0 Or k < 0.5 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / b<sub>4</sub> = " & String.Format("{0:0.00}", k) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'> </td></tr>"

                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>h<sub>4</sub> / b<sub>4</sub> = " & String.Format("{0:0.00}", k) &
                    " </td><td align='right'> 0.5 < h<sub>i</sub> / b<sub>i</sub> < 2.0 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'> </td></tr>"
                    End If
                Else

                    If j < 0.4 Or j > 0.8 Then
                        Table78Valid = False
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                    " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"

                    Else
                        reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", j) &
                    " </td><td align='right'> 0.8 > d<sub>i</sub> / b<sub>0</sub> > 0.4 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                    End If
                    ' k is b4/t4 and is compared with 50 e4 squared when N4 is negative, otherwise
                    ' with a flat 50.
                    k = b4 / t4
                    If N4 < 0 Then
                        'Compression
                        'EN3-1-1 para. 5.5 for class of cross section b70 and b0
                        o = 50 * (e4) ^ 2
                        reportLines &= "<tr><td height='" & LineHeight & "'>&epsilon;<sub>4</sub> = &radic;(235 / &fnof;<sub>y</sub>) = " & String.Format("{0:0.00}", e4) & " </td><td align='right'>EN 1993-1-1 / 5.5</td></tr>"

                        If k > o Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 50&epsilon;<sup>2</sup> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    Else
                        If k > 50 Then
                            Table78Valid = False
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                        Else
                            reportLines &= "<tr><td height='" & LineHeight & "'>d<sub>4</sub> / t<sub>4</sub> = " & String.Format("{0:0.0}", k) &
                                " </td><td align='right'>c / t < 50 " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                        End If
                    End If

                End If

            End If

        End If

        ' A spacer row separates the member checks from the Beta row and the rows based on g.
        reportLines &= "<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>"

        ' For K joints Beta is the mean of b1, b2, h1 and h2 divided by b0. LambdaOv and the brace
        ' width ratio are also set here, before the checks based on g further down read them.
        If JointType = jointTypes.K Then

            ' Example: b1 = b2 = h1 = h2 = 0.08 and b0 = 0.2 give 0.32 / 0.8 = 0.40.
            Beta = (b1 + b2 + h1 + h2) / (4 * b0)
            ' This is a percentage: -g times 0.001, times 100, over h1/sin(theta1), with theta1 in
            ' radians as Math.Sin requires. Example: g = -30, h1 = 0.1 and theta1 = 0.785 give
            ' 0.1/0.707 = 0.1414 and 3 / 0.1414 = 21.2. A g >= 0 gives zero or less, but that
            ' value is read only when g < 0.
            Dim temp1 As Double = -100 * g * 0.001 / (h1 / Math.Sin(theta1))
            Dim temp2 As Double = -100 * g * 0.001 / (h2 / Math.Sin(theta2))
            ' The smaller of the two brace percentages is kept. Example: 21.2 and 30.0 give
            ' LambdaOv = 21.2.
            If temp1 < temp2 Then
                LambdaOv = temp1
            Else
                LambdaOv = temp2
            End If
            reportLines &= "<tr><td height='" & LineHeight & "'>&beta; = (b<sub>1</sub> + b<sub>2</sub> + h<sub>1</sub> + h<sub>2</sub>) / 4b<sub>0</sub> = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1993-1-8 / 1.5</td></tr>"
            ' Smaller over larger of b1 and b2, which replaces the d91 limit used earlier.
            ' Example: b1 = 0.10 and b2 = 0.08 give 0.80. When b1 equals b2 the Else branch gives
            ' 1.0.
            If b1 > b2 Then
                d91 = b2 / b1
            Else
                d91 = b1 / b2
            End If
        End If

        ' KT joints average over three braces for Beta, but LambdaOv comes from braces 1 and 2
        ' only.
        If JointType = jointTypes.KT Then
            ' Example: all six sizes 0.08 and b0 = 0.2 give 0.48 / 1.2 = 0.40.
            Beta = (b1 + b2 + b3 + h1 + h2 + h3) / (6 * b0)
            Dim temp1 As Double = -100 * g * 0.001 / (h1 / Math.Sin(theta1))
            Dim temp2 As Double = -100 * g * 0.001 / (h2 / Math.Sin(theta2))
            If temp1 < temp2 Then
                LambdaOv = temp1
            Else
                LambdaOv = temp2
            End If

            ' Each diagonal is compared with vertical brace 3 as smaller over larger, and the
            ' smaller of the two ratios is kept in d91. Example: b1 = 0.10, b2 = 0.08, b3 = 0.09
            ' give 0.90 and 0.889, so d91 = 0.889.
            Dim tempb1 As Double
            Dim tempb2 As Double
            If b1 > b3 Then
                tempb1 = b3 / b1
            Else
                tempb1 = b1 / b3
            End If

            If b2 > b3 Then
                tempb2 = b3 / b2
            Else
                tempb2 = b2 / b3
            End If

            If tempb1 < tempb2 Then
                d91 = tempb1
            Else
                d91 = tempb2
            End If
            reportLines &= "<tr><td height='" & LineHeight & "'>&beta; = (b<sub>1</sub> + b<sub>2</sub> + b<sub>3</sub> + h<sub>1</sub> + h<sub>2</sub> + h<sub>3</sub>) / 6b<sub>0</sub> = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1993-1-8 / 1.5</td></tr>"
        End If


        ' N joints use braces 1 and 3 for Beta and the width ratio. LambdaOv comes from brace 1
        ' alone.
        If JointType = jointTypes.N Then
            Beta = (b1 + b3 + h1 + h3) / (4 * b0)
            ' Example: g = -40, h1 = 0.1 and theta1 = 0.785 give 4 / 0.1414 = 28.3, inside 25 to
            ' 80.
            LambdaOv = -100 * g * 0.001 / (h1 / Math.Sin(theta1))
            reportLines &= "<tr><td height='" & LineHeight & "'>&beta; = (b<sub>1</sub> + b<sub>3</sub>  + h<sub>1</sub> + h<sub>3</sub>) / 4b<sub>0</sub> = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1993-1-8 / 1.5</td></tr>"
            ' Example: b1 = 0.06 and b3 = 0.08 give d91 = 0.75, which passes the later 0.75 test
            ' because that test is strict.
            If b1 > b3 Then
                d91 = b3 / b1
            Else
                d91 = b1 / b3
            End If

        End If

        ' T and X joints take Beta from b3/b0, and Y joints from b1/b0. A JointType outside the
        ' six handled here leaves Beta at whatever value it already held.
        If JointType = jointTypes.T Then
            Beta = b3 / b0
            reportLines &= "<tr><td height='" & LineHeight & "'>&beta; = b<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1993-1-8 / 1.5</td></tr>"
        End If

        If JointType = jointTypes.X Then
            Beta = b3 / b0
            reportLines &= "<tr><td height='" & LineHeight & "'>&beta; = b<sub>3</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1993-1-8 / 1.5</td></tr>"
        End If

        ' Example for Y: b1 = 0.1 with b0 = 0.2 gives Beta = 0.50.
        If JointType = jointTypes.Y Then
            Beta = b1 / b0
            reportLines &= "<tr><td height='" & LineHeight & "'>&beta; = b<sub>1</sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", Beta) & " </td><td align='right'>EN 1993-1-8 / 1.5</td></tr>"
        End If

        ' These checks need Beta, LambdaOv and the width ratio from the blocks above, so they must
        ' stay after them.
        If JointType = jointTypes.K Or JointType = jointTypes.KT Or JointType = jointTypes.N Then

            If g >= 0 Then
                ' g is scaled by 0.001 before dividing by b0, and the same 0.001 factor is applied
                ' when comparing g with t1 + t2. Example: g = 40 with b0 = 0.2 gives g1 = 0.20.
                Dim g1 As Double = g * 0.001 / b0
                ' Example: Beta = 0.40 gives a band of 0.30 to 0.90. A g1 of 0.20 fails, while g =
                ' 100 gives 0.50, which passes.
                Dim upperG As Double = 1.5 * (1 - Beta)
                Dim lowerG As Double = 0.5 * (1 - Beta)
                Dim lowerG2 As Double
                ' lowerG2 is t1 + t2 for K and KT joints and t1 + t3 for N joints. No other type
                ' reaches this block, so lowerG2 is always assigned.
                If JointType = jointTypes.K Or JointType = jointTypes.KT Then
                    lowerG2 = t1 + t2
                ElseIf JointType = jointTypes.N Then
                    lowerG2 = t1 + t3
                End If

                ' Example: t1 = t2 = 0.005 gives 0.010. A g of 8 becomes 0.008 and fails, while g
                ' = 10 passes because the test is strict.
                If g * 0.001 < lowerG2 Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>g = " & String.Format("{0:0}", g) & " mm </td><td align='right'>g > t<sub>1</sub> + t<sub>2</sub> " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>g = " & String.Format("{0:0}", g) & " mm </td><td align='right'>g > t<sub>1</sub> + t<sub>2</sub> " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                End If

                If g1 < lowerG Or g1 > upperG Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>g / b<sub>0</sub> = " & String.Format("{0:0.00}", g1) &
                        " </td><td align='right'> 0.5(1-&beta;) < g / b<sub>0</sub> < 1.5(1-&beta;) " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>g / b<sub>0</sub> = " & String.Format("{0:0.00}", g1) &
                    " </td><td align='right'> 0.5(1-&beta;) < g / b<sub>0</sub> < 1.5(1-&beta;) " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"
                End If

            Else
                ' For g < 0 the row reports -g as the positive value labelled q, and the LambdaOv
                ' row follows it.
                reportLines &= "<tr><td height='" & LineHeight & "'>q = " & String.Format("{0:0}", -g) & " mm </td><td align='right'>EN 1993-1-8 / 1.5</td></tr>"
                ' The strict band means exactly 25 or 80 passes. Example: the K value of 21.2
                ' fails.
                If LambdaOv < 25 Or LambdaOv > 80 Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>&lambda;<sub>ov</sub> = q / p = " & String.Format("{0:0}", LambdaOv) &
                            " % </td><td align='right'> 25 % < &lambda;<sub>ov</sub> < 80 % " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"
                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>&lambda;<sub>ov</sub> = q / p = " & String.Format("{0:0}", LambdaOv) &
                            " % </td><td align='right'> 25 % < &lambda;<sub>ov</sub> < 80 % " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"

                End If
                ' d91 holds the smaller-over-larger brace width ratio here. Example: 0.80 from the
                ' K joint passes; 0.70 fails.
                If d91 < 0.75 Then
                    Table78Valid = False
                    reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>i</sub> / b<sub>j</sub> = " & String.Format("{0:0.00}", d91) &
                    " </td><td align='right'>b<sub>i</sub> / b<sub>j</sub>  > 75 % " & "<img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='NOTOK'></td></tr>"

                Else
                    reportLines &= "<tr><td height='" & LineHeight & "'>b<sub>i</sub> / b<sub>j</sub> = " & String.Format("{0:0.00}", d91) &
                    " </td><td align='right'>b<sub>i</sub> / b<sub>j</sub>  > 75 % " & "<img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='OK'></td></tr>"

                End If


            End If
        End If

        ' Output happens only here. The LDB.GiveLine(346) heading, the table open tag using
        ' PageWidth, the collected rows, a closing spacer row and the table close tag are written
        ' in that order.
        If printReport Then
            WriteToReport("<h3>" & LDB.GiveLine(346) & "</h3><br/>")
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport(reportLines)
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            WriteToReport("</table>")
            If Table78Valid Then PrintVerificationBar(True, LDB.GiveLine(347))
            If Not Table78Valid Then PrintVerificationBar(False, LDB.GiveLine(348))

        End If
    End Sub

End Class
