' Checks a truss joint, made of a chord and up to four attached members, against each service load
' combination, and can also write an HTML report of the results. Calculate uses one index into
' both Chord.Results and the design code's load combinations. For every service combination it
' runs joint forces, the Table 7.8 conditions, and member and weld capacities. It then folds the
' per-member usage ratios into joint-wide maxima and finds the governing check. When printing, it
' builds the report in the shared Report string and saves the summary under a new GUID file name.
' It then reruns the force, Table 7.8, capacity and weld calculations for each recorded
' combination under headings added to the same string, and saves everything at ReportPath. Members
' are numbered 1 to 4 (Diagonal1, Diagonal2, VerticalUpper, VerticalLower) in both the calculation
' calls and the report rows, and any member that is Nothing is skipped.
Partial Public Class TrussJoint


#Region "Methods"

#Region "Calculation"

    'Joint Analysis
    Public Sub Calculate(Print As Boolean)

        ' The flag stays set for the whole run: during the per-combination loop and also during
        ' the recalculations in the report section. The report block further down is entered only
        ' when it is True.
        printReport = Print

        ' The joint-wide ratios after the loop are only ever raised by strict greater-than
        ' comparisons, never lowered, so their values at the start of the loop carry into the
        ' result.
        clearUsageRatios()

        ' Called once, before the loop, and nothing inside the loop calls it again, so whatever it
        ' sets is shared by every combination.
        CalculateJointParameters()


        'Per load combination calculate the joint forces and chord capacities
        Dim ii As Integer
        ' Set as soon as any service combination fails the Table 7.8 conditions; after the loop it
        ' replaces whatever value of Table78Valid the last check left.
        Dim table78Failed As Boolean = False
        ' One index serves both Chord.Results and oDesignCode.LoadCombinations, so the two lists
        ' must be in the same order and LoadCombinations must hold at least Chord.Results.Count
        ' entries. With no results the loop body never runs.
        For ii = 0 To Chord.Results.Count - 1

            ' Only service combinations are evaluated. Any other type skips this iteration without
            ' touching forces, ratios or the Table 7.8 record.
            If oDesignCode.LoadCombinations(ii).CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.Service Then

                'Find Joint Forces
                CalculateJointForces(ii)

                'Check Conditions for Application of Table 7.8
                CheckTable78()
                ' table78Combination must be -1 on entry. The first service combination is then
                ' recorded, and any later one whose check leaves Table78Valid not True overwrites
                ' it. The index ends on the last failing combination, or on the first service one
                ' if none failed. With no service combination it stays -1 until after the loop.
                If table78Combination = -1 Then table78Combination = ii
                If Table78Valid <> True Then table78Combination = ii : table78Failed = True

                'Calculate joint Capacities
                If Not Diagonal1 Is Nothing Then
                    ' Member numbers 1 to 4 map to Diagonal1, Diagonal2, VerticalUpper and
                    ' VerticalLower, the same numbering the report rows use. Each capacity call
                    ' follows CalculateJointForces for the same index ii, and the report section
                    ' repeats this force-then-capacity pairing before every recalculation.
                    CalculateDiagonalCapacities(1, ii)
                    ' The weld check runs right after the member's capacity check for the same
                    ' combination, and it is skipped together with it when the member is Nothing.
                    CalculateWeld(1, ii)
                End If

                ' Diagonal2 is member 2; its ratios and recorded combinations are kept separate
                ' from those of Diagonal1.
                If Not Diagonal2 Is Nothing Then
                    CalculateDiagonalCapacities(2, ii)
                    CalculateWeld(2, ii)
                End If

                ' The verticals go through the same two checks as the diagonals under their own
                ' numbers 3 and 4; a missing member leaves its numbered ratios untouched.
                If Not VerticalUpper Is Nothing Then
                    CalculateDiagonalCapacities(3, ii)
                    CalculateWeld(3, ii)
                End If
                If Not VerticalLower Is Nothing Then
                    CalculateDiagonalCapacities(4, ii)
                    CalculateWeld(4, ii)
                End If

            End If

        Next
        ' The flag the summary shows is that of the combination named there: False once any
        ' service combination failed, not the result of the last one checked.
        Table78Valid = Not table78Failed
        ' With no service combination none was named; the report then names the first
        ' combination, as the member and weld rows of a new joint do.
        If table78Combination = -1 Then table78Combination = 0

        ' Folds the per-member ratios into the joint-wide maxima, only for members that exist.
        ' Strict > keeps the earlier value on a tie and never lowers a maximum: with
        ' URFaceFailure1 = 0.62 and URFaceFailure2 = 0.85, URFacefailure ends at 0.85 if it
        ' started below both.
        If Not Diagonal1 Is Nothing Then
            If URFaceFailure1 > URFacefailure Then URFacefailure = URFaceFailure1
            If URBraceFailure1 > URBraceFailure Then URBraceFailure = URBraceFailure1
            If URChordShear1 > URChordShear Then URChordShear = URChordShear1
            If URPunching1 > URPunching Then URPunching = URPunching1
            If URWeld1 > URWeld Then URWeld = URWeld1
        End If

        If Not Diagonal2 Is Nothing Then
            If URFaceFailure2 > URFacefailure Then URFacefailure = URFaceFailure2
            If URBraceFailure2 > URBraceFailure Then URBraceFailure = URBraceFailure2
            If URChordShear2 > URChordShear Then URChordShear = URChordShear2
            If URPunching2 > URPunching Then URPunching = URPunching2
            If URWeld2 > URWeld Then URWeld = URWeld2
        End If

        If Not VerticalUpper Is Nothing Then
            If URFaceFailure3 > URFacefailure Then URFacefailure = URFaceFailure3
            If URBraceFailure3 > URBraceFailure Then URBraceFailure = URBraceFailure3
            If URChordShear3 > URChordShear Then URChordShear = URChordShear3
            If URPunching3 > URPunching Then URPunching = URPunching3
            If URWeld3 > URWeld Then URWeld = URWeld3
        End If

        If Not VerticalLower Is Nothing Then
            If URFaceFailure4 > URFacefailure Then URFacefailure = URFaceFailure4
            If URBraceFailure4 > URBraceFailure Then URBraceFailure = URBraceFailure4
            If URChordShear4 > URChordShear Then URChordShear = URChordShear4
            If URPunching4 > URPunching Then URPunching = URPunching4
            If URWeld4 > URWeld Then URWeld = URWeld4
        End If

        'Find maximum parameter
        Dim sMax As String
        sMax = ""
        ' sMax takes the text of the check whose ratio equals UR exactly. The tests run in a fixed
        ' order and later matches overwrite earlier ones, so on a tie the last one wins: if
        ' URChordShear and URWeld both equal UR, the weld text is kept. If no ratio equals UR,
        ' sMax stays empty and the verification sentence names no check.
        If URFacefailure = UR Then sMax = LDB.GiveLine(350)
        If URBraceFailure = UR Then sMax = LDB.GiveLine(352)
        If URBuckling = UR Then sMax = LDB.GiveLine(351)
        If URChordShear = UR Then sMax = LDB.GiveLine(354)
        If URPunching = UR Then sMax = LDB.GiveLine(353)
        If URWeld = UR Then sMax = LDB.GiveLine(364)

        'Write Report

        If printReport = True Then

            ' ReportFolder is joined to the file name by plain concatenation, so it must already
            ' end in a path separator for the file to land inside that folder. The name comes from
            ' PictureID, so a later print with the same PictureID overwrites this file.
            ReportPath = ReportFolder & PictureID & ".html"
            ' Creates the folder on the first print; both the summary copy and the full report
            ' below are written into it.
            If Not System.IO.Directory.Exists(ReportFolder) Then System.IO.Directory.CreateDirectory(ReportFolder)
            ' Starts the report string empty. Anything added to Report earlier, including during
            ' the loop above while printReport was already set, is therefore not in the written
            ' files.
            Report = ""

            ' s is reused: first for the chord section image file name, then for the HTML-escaped
            ' name of each load combination in the summary rows.
            Dim s As String

            'Write titles
            WriteToReport("<h1>" & LDB.GiveLine(341) & "</h1><br/>")
            WriteToReport("<h3>" & LDB.GiveLine(245) & "</h3><br/>")

            'Draw Joint Image
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            ' The joint figures are drawn at 80% of ImageHeight, e.g. an ImageHeight of 250 gives
            ' 200.
            Dim ImHeight As Double = ImageHeight * 0.8
            ' Picks the chord section image from the chord's shape; it appears as the second image
            ' beside the joint figure in whichever row is written below.
            If RectangularTube0 = False Then s = "Jo-S-CHS.png"
            If RectangularTube0 = True Then s = "Jo-S-RHS.png"
            ' For K, KT and N joints the figure depends on the sign of g. If g >= 0 the file name
            ' ends in G, and if g < 0 it ends in O, so g = 0 takes the G figure.
            If JointType = jointTypes.K Then
                If g >= 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\Jo-KG.png' height='" & ImHeight & "' alt='Image'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\" & s & "' height='" & ImHeight & "' alt='Image'></td></tr>")
                If g < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\Jo-KO.png' height='" & ImHeight & "' alt='Image'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\" & s & "' height='" & ImHeight & "' alt='Image'></td></tr>")
            End If
            If JointType = jointTypes.KT Then
                If g >= 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\Jo-KTG.png' height='" & ImHeight & "' alt='Image'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\" & s & "' height='" & ImHeight & "' alt='Image'></td></tr>")
                If g < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\Jo-KTO.png' height='" & ImHeight & "' alt='Image'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\" & s & "' height='" & ImHeight & "' alt='Image'></td></tr>")
            End If
            If JointType = jointTypes.N Then
                If g >= 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\Jo-NG.png' height='" & ImHeight & "' alt='Image'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\" & s & "' height='" & ImHeight & "' alt='Image'></td></tr>")
                If g < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\Jo-NO.png' height='" & ImHeight & "' alt='Image'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\" & s & "' height='" & ImHeight & "' alt='Image'></td></tr>")
            End If
            ' T, X and Y joints have a single figure each, regardless of g. A JointType other than
            ' the six tested leaves this table without any rows.
            If JointType = jointTypes.T Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\Jo-T.png' height='" & ImHeight & "' alt='Image'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\" & s & "' height='" & ImHeight & "' alt='Image'></td></tr>")
            If JointType = jointTypes.X Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\Jo-X.png' height='" & ImHeight & "' alt='Image'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\" & s & "' height='" & ImHeight & "' alt='Image'></td></tr>")
            If JointType = jointTypes.Y Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\Jo-Y.png' height='" & ImHeight & "' alt='Image'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\" & s & "' height='" & ImHeight & "' alt='Image'></td></tr>")

            WriteToReport("</table>")


            'Joint Geometry
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            ' One set of display strings per member: index 0 is the chord, and 1 to 4 follow the
            ' member numbering used in the calculation calls.
            Dim sH0, sH1, sH2, sH3, sH4, sB0, sB1, sB2, sB3, sB4, sT0, sT1, sT2, sT3, sT4, sFy0, sFy1, sFy2, sFy3, sFy4, sTheta0, sTheta1, sTheta2, sTheta3, sTheta4, sName0, sName1, sName2, sName3, sName4 As String
            ' Section sizes are held in metres and scaled to millimetres without rounding, e.g. b0
            ' = 0.2 prints as "200 mm". The yield strength is printed as held, with an MPa label.
            sT0 = t0 * 1000 & " mm"
            sB0 = b0 * 1000 & " mm"
            sH0 = h0 * 1000 & " mm"
            sFy0 = fy0 & " MPa"
            ' The chord's angle column is a fixed 0°; only attached members print a computed
            ' angle.
            sTheta0 = 0 & "&deg;"
            sName0 = ZenneVan.clsTextConversion.NameToHtml(Chord.Name)

            If Not Diagonal1 Is Nothing Then
                sT1 = t1 * 1000 & " mm"
                sB1 = b1 * 1000 & " mm"
                sH1 = h1 * 1000 & " mm"
                sFy1 = fy1 & " MPa"
                sName1 = ZenneVan.clsTextConversion.NameToHtml(Diagonal1.Name)
                ' Angles are rounded to whole degrees, e.g. 44.6 prints as 45°, while the section
                ' sizes keep their full decimals.
                sTheta1 = String.Format("{0:0}", theta1Deg) & "&deg;"
            Else
                ' A missing member still gets a row filled with dashes, so the geometry table
                ' always lists five rows, 0 to 4.
                sT1 = "-"
                sB1 = "-"
                sH1 = "-"
                sFy1 = "-"
                sName1 = "-"
                sTheta1 = "-"
            End If

            If Not Diagonal2 Is Nothing Then
                sT2 = t2 * 1000 & " mm"
                sB2 = b2 * 1000 & " mm"
                sH2 = h2 * 1000 & " mm"
                sFy2 = fy2 & " MPa"
                sName2 = ZenneVan.clsTextConversion.NameToHtml(Diagonal2.Name)
                sTheta2 = String.Format("{0:0}", theta2Deg) & "&deg;"
            Else
                sT2 = "-"
                sB2 = "-"
                sH2 = "-"
                sFy2 = "-"
                sName2 = "-"
                sTheta2 = "-"
            End If

            If Not VerticalUpper Is Nothing Then
                sT3 = t3 * 1000 & " mm"
                sB3 = b3 * 1000 & " mm"
                sH3 = h3 * 1000 & " mm"
                sFy3 = fy3 & " MPa"
                sName3 = ZenneVan.clsTextConversion.NameToHtml(VerticalUpper.Name)
                sTheta3 = String.Format("{0:0}", theta3Deg) & "&deg;"
            Else
                sT3 = "-"
                sB3 = "-"
                sH3 = "-"
                sFy3 = "-"
                sName3 = "-"
                sTheta3 = "-"
            End If

            If Not VerticalLower Is Nothing Then
                sT4 = t4 * 1000 & " mm"
                sB4 = b4 * 1000 & " mm"
                sH4 = h4 * 1000 & " mm"
                sFy4 = fy4 & " MPa"
                sTheta4 = String.Format("{0:0}", theta4Deg) & "&deg;"
                sName4 = ZenneVan.clsTextConversion.NameToHtml(VerticalLower.Name)
            Else
                sT4 = "-"
                sB4 = "-"
                sH4 = "-"
                sFy4 = "-"
                sName4 = "-"
                sTheta4 = "-"
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            ' The heading text depends on the sign of g in the same way as the figure above, with
            ' g = 0 taking the same branch as a positive g.
            If g >= 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & JointType.ToString & " " & LDB.GiveLine(343) & "</h3><td align='right'></td></tr>")
            If g < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & JointType.ToString & " " & LDB.GiveLine(344) & "</h3><td align='right'></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(3) & ": " & ZenneVan.clsTextConversion.NameToHtml(Name) & "</td><td></td></tr>")
            ' g and a are printed as held, with an mm label and without the ×1000 scaling of the
            ' section sizes. At most one of the g and q lines appears, and neither does when g =
            ' 0. A negative g is shown as a positive q: g = -12 gives "q = 12 mm".
            If g > 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>" & "g = " & g & " mm" & "</td><td></td></tr>")
            If g < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>" & "q = " & -g & " mm" & "</td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "a = " & a & " mm" & "</td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("</table>")

            ' The columns are height, width, thickness, yield strength and angle for each member,
            ' in the order the strings were built above.
            WriteToReport("<table width='" & PageWidth & "' cellpadding='2' style='border-collapse:collapse; border:1px solid black'>")
            WriteToReport("<tr><th style='border-right-style: solid; border-bottom-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(345) & "</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>h<sub>i</sub></th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>b<sub>i</sub> </th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>t<sub>i</sub></th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&fnof;<sub>yi</sub></th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&theta;<sub>i</sub></th></tr>")
            ' Row labels 0 to 4 match the member numbers passed to the calculation methods.
            WriteToReport("<tr><td height='" & LineHeight & "' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>0: " & sName0 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid;'>" & sH0 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sB0 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sT0 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sFy0 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sTheta0 & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>1: " & sName1 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid;'>" & sH1 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sB1 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sT1 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sFy1 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sTheta1 & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>2: " & sName2 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid;'>" & sH2 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sB2 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sT2 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sFy2 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sTheta2 & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>3: " & sName3 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid;'>" & sH3 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sB3 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sT3 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sFy3 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sTheta3 & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>4: " & sName4 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid;'>" & sH4 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sB4 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sT4 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sFy4 & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & sTheta4 & "</td></tr>")

            WriteToReport("</table>")


            WriteToReport("<h2>" & LDB.GiveLine(18) & "</h2><br/>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            ' table78Combination is a usable index here because the fallback after the loop
            ' replaced -1 with 0, which still needs LoadCombinations to hold at least one entry.
            s = ZenneVan.clsTextConversion.NameToHtml(oDesignCode.LoadCombinations(table78Combination).Name)
            ' Reads the flag set after the loop, so one failing service combination is enough to
            ' show NotOK, named by the combination recorded for it.
            If Table78Valid <> True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(346) & " 1 " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(table78Combination).Nr & ": " & s & "</td><td align='right'> <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(346) & " 1 " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(table78Combination).Nr & ": " & s & "</td><td align='right'> <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>")
            End If

            ' Each member row names its own recorded combination, URElement1combination here, not
            ' the Table 7.8 one, so different rows can name different combinations.
            If Not Diagonal1 Is Nothing Then
                s = ZenneVan.clsTextConversion.NameToHtml(oDesignCode.LoadCombinations(URElement1combination).Name)
                ' A ratio strictly above 1 shows NotOK, while exactly 1 still shows OK. The value
                ' is rounded to two decimals, so 0.987 prints as 0.99, and 1.004 prints as 1.00
                ' yet shows NotOK.
                If URElement1 > 1 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(349) & " 1 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URElement1combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URElement1) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(349) & " 1 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URElement1combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URElement1) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>")
                End If
            End If

            ' Same row layout as member 1, with member number 2 and its own ratio and combination.
            If Not Diagonal2 Is Nothing Then
                s = ZenneVan.clsTextConversion.NameToHtml(oDesignCode.LoadCombinations(URElement2combination).Name)
                If URElement2 > 1 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(349) & " 2 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URElement2combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URElement2) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(349) & " 2 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URElement2combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URElement2) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>")
                End If
            End If

            ' Verticals 3 and 4 follow the same pattern, each with its own ratio and recorded
            ' combination.
            If Not VerticalUpper Is Nothing Then
                s = ZenneVan.clsTextConversion.NameToHtml(oDesignCode.LoadCombinations(URElement3combination).Name)
                If URElement3 > 1 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(349) & " 3 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URElement3combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URElement3) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(349) & " 3 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URElement3combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URElement3) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>")
                End If
            End If

            If Not VerticalLower Is Nothing Then
                s = ZenneVan.clsTextConversion.NameToHtml(oDesignCode.LoadCombinations(URElement4combination).Name)
                If URElement4 > 1 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(349) & " 4 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URElement4combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URElement4) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(349) & " 4 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URElement4combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URElement4) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>")
                End If
            End If

            ' Weld rows use a separate recorded combination per member, which can differ from the
            ' one in that member's row above; the pass rule and rounding are the same.
            If Not Diagonal1 Is Nothing Then
                s = ZenneVan.clsTextConversion.NameToHtml(oDesignCode.LoadCombinations(URWeld1Combination).Name)
                If URWeld1 > 1 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(363) & " 1 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URWeld1Combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URWeld1) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(363) & " 1 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URWeld1Combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URWeld1) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>")
                End If
            End If

            If Not Diagonal2 Is Nothing Then
                s = ZenneVan.clsTextConversion.NameToHtml(oDesignCode.LoadCombinations(URWeld2Combination).Name)
                If URWeld2 > 1 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(363) & " 2 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URWeld2Combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URWeld2) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(363) & " 2 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URWeld2Combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URWeld2) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>")
                End If
            End If

            If Not VerticalUpper Is Nothing Then
                s = ZenneVan.clsTextConversion.NameToHtml(oDesignCode.LoadCombinations(URWeld3Combination).Name)
                If URWeld3 > 1 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(363) & " 3 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URWeld3Combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URWeld3) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(363) & " 3 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URWeld3Combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URWeld3) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>")
                End If
            End If

            If Not VerticalLower Is Nothing Then
                s = ZenneVan.clsTextConversion.NameToHtml(oDesignCode.LoadCombinations(URWeld4Combination).Name)
                If URWeld4 > 1 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(363) & " 4 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URWeld4Combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URWeld4) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\NotOK.png' height='20' alt='Image'></td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(363) & " 4 " & LDB.GiveLine(362) & " " & LDB.GiveLine(20) & " " & oDesignCode.LoadCombinations(URWeld4Combination).Nr & ": " & s & "</td><td align='right'>" & LDB.GiveLine(21) & ": " & String.Format("{0:0.00}", URWeld4) & " <img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\OK.png' height='20' alt='Image'></td></tr>")
                End If
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("</table>")

            ' Pass or fail on the bar follows UR alone: above 1 fails, below 1 passes, and a UR of
            ' exactly 1 writes no bar. UR is shown as a percentage with one decimal, e.g. 0.8734
            ' gives "87.3 %", followed by the national annex name and the governing check text
            ' from sMax.
            If UR > 1 Then PrintVerificationBar(False, LDB.GiveLine(359) & " " & String.Format("{0:0.0}", UR * 100) & " % " & LDB.GiveLine(360) & " " & oDesignCode.NationalAnnex.ToString & ". " & LDB.GiveLine(39) & " " & sMax & ".")
            If UR < 1 Then PrintVerificationBar(True, LDB.GiveLine(361) & " " & String.Format("{0:0.0}", UR * 100) & " % " & LDB.GiveLine(360) & " " & oDesignCode.NationalAnnex.ToString & ". " & LDB.GiveLine(39) & " " & sMax & ".")

            ' The summary is copied at this point, before any detail section is added, so the
            ' short report holds only what has been written so far.
            Dim targetHTML = Report

            ' Each print gets a new GUID name, so earlier summary files in the folder are neither
            ' overwritten nor removed here; SimpleReportPath points at the latest one.
            ' WriteAllText with append False replaces the file's contents.
            SimpleReportPath = ReportFolder & System.Guid.NewGuid.ToString & ".html"
            My.Computer.FileSystem.WriteAllText(SimpleReportPath, targetHTML, False)


            'Calculate Joint Forces
            CalculateJointForces(table78Combination)
            ' Report keeps growing past the saved summary, so the full report holds the summary
            ' followed by the detail sections. Rerunning CheckTable78 on table78Combination
            ' repeats the loop's check on the combination named in the summary. That combination
            ' is a failing one whenever any failed, and it was evaluated in the loop unless no
            ' service combination existed.
            WriteToReport("<br/>")
            WriteToReport("<br/>")

            'Write Table 78 check
            CheckTable78()

            'Write Force calculations
            If Not Diagonal1 Is Nothing Then
                ' Forces are recomputed for the member's own recorded combination right before its
                ' capacity call, keeping the loop's force-then-capacity pairing. Each section can
                ' use a different combination from the one before it.
                WriteToReport("<br/>")
                WriteToReport("<br/>")
                WriteToReport("<h2>" & LDB.GiveLine(349) & " 1 " & LDB.GiveLine(362) & " </h2><br/>")
                ' URElement1combination must be a valid index here; the summary row already used
                ' it to name the combination.
                CalculateJointForces(URElement1combination)
                CalculateDiagonalCapacities(1, URElement1combination)
            End If
            If Not Diagonal2 Is Nothing Then
                WriteToReport("<br/>")
                WriteToReport("<br/>")
                WriteToReport("<h2>" & LDB.GiveLine(349) & " 2 " & LDB.GiveLine(362) & " </h2><br/>")
                CalculateJointForces(URElement2combination)
                CalculateDiagonalCapacities(2, URElement2combination)
            End If
            If Not VerticalUpper Is Nothing Then
                WriteToReport("<br/>")
                WriteToReport("<br/>")
                WriteToReport("<h2>" & LDB.GiveLine(349) & " 3 " & LDB.GiveLine(362) & " </h2><br/>")
                CalculateJointForces(URElement3combination)
                CalculateDiagonalCapacities(3, URElement3combination)
            End If
            If Not VerticalLower Is Nothing Then
                WriteToReport("<br/>")
                WriteToReport("<br/>")
                WriteToReport("<h2>" & LDB.GiveLine(349) & " 4 " & LDB.GiveLine(362) & " </h2><br/>")
                CalculateJointForces(URElement4combination)
                CalculateDiagonalCapacities(4, URElement4combination)
            End If

            ' Weld sections come after all member sections and again recompute the forces for the
            ' weld's own recorded combination before CalculateWeld. Their heading carries only the
            ' weld text and the member number.
            If Not Diagonal1 Is Nothing Then
                WriteToReport("<br/>")
                WriteToReport("<br/>")
                WriteToReport("<h2>" & LDB.GiveLine(363) & " 1 </h2><br/>")
                CalculateJointForces(URWeld1Combination)
                CalculateWeld(1, URWeld1Combination)
            End If
            If Not Diagonal2 Is Nothing Then
                WriteToReport("<br/>")
                WriteToReport("<br/>")
                WriteToReport("<h2>" & LDB.GiveLine(363) & " 2 </h2><br/>")
                CalculateJointForces(URWeld2Combination)
                CalculateWeld(2, URWeld2Combination)
            End If
            If Not VerticalUpper Is Nothing Then
                WriteToReport("<br/>")
                WriteToReport("<br/>")
                WriteToReport("<h2>" & LDB.GiveLine(363) & " 3 </h2><br/>")
                CalculateJointForces(URWeld3Combination)
                CalculateWeld(3, URWeld3Combination)
            End If

            If Not VerticalLower Is Nothing Then
                WriteToReport("<br/>")
                WriteToReport("<br/>")
                WriteToReport("<h2>" & LDB.GiveLine(363) & " 4 </h2><br/>")
                CalculateJointForces(URWeld4Combination)
                CalculateWeld(4, URWeld4Combination)
            End If

            ' Writes the whole string, summary plus detail sections, to ReportPath, replacing any
            ' earlier file for the same PictureID.
            My.Computer.FileSystem.WriteAllText(ReportPath, Report, False)

        End If
    End Sub


#End Region


#End Region


End Class
