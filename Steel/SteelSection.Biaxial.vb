' Checks a steel cross-section for combined axial force, biaxial bending, shear and torsion, and
' writes the result as an HTML report. CalculateBiaxial first builds a list of stress check points
' for the current Section.SectionType. Each point carries coordinates, an LDB label, and shear and
' torsion values read from fields already set on the object. It then adds the normal stresses from
' NormalForce, MomentY and MomentZ, forms a von Mises stress per point and keeps the maxima.
' URBiAxial comes from the plastic exponent interaction or from the maximum von Mises stress over
' the design strength. Finally the report tables are written.
Partial Public Class SteelSection

#Region "Private methods used in defining section properties"

    ''' <summary>
    ''' Reads the shear and torsion fields (tauy_*, tauz_*, taut_*), URNormalForce, URY, URZ,
    ''' CrossSectionClass and the section properties without computing any of them, so these must
    ''' hold current values before the call. The method writes MaxVonMises, the other stress maxima
    ''' and URBiAxial. It appends its output through WriteToReport.
    ''' </summary>
    Public Sub CalculateBiaxial()

        ' One variable reused for every check point; each block assigns a fresh instance before
        ' filling it, so the list ends up holding separate objects.
        Dim Point As VonMisesPoints

        ' Read once and used as the ratio n: it sets alfa and beta in the plastic branch and is
        ' printed as n = NEd / Npl,Rd in the report.
        Dim N As Double = Me.URNormalForce

        ' Holds the check points in the order they are added. This order becomes the row order of
        ' the report table, and each block sets Number by hand to match its position.
        Dim sbb As New List(Of VonMisesPoints)

        ' Relative path of the section sketch below the resources folder; it is filled by the
        ' image Select further down.
        Dim sByN As String

        ' alfa and beta are assigned only inside the plastic branch and are read only in that
        ' branch's report rows.
        Dim alfa As Double
        Dim beta As Double

        ' Each case adds points at (x, y), with x across the width and y up the height. x later
        ' multiplies MomentZ / Iz and y multiplies MomentY / Iy, so the signs of the coordinates
        ' decide the signs of the bending stresses at each point.
        Select Case Me.Section.SectionType
            Case JalmeTra.clsSection.SectionTypes.ChannelSection, _
            JalmeTra.clsSection.SectionTypes.ISection, _
            JalmeTra.clsSection.SectionTypes.ReversedChannelSection

                'Calculated according to: EN1993-1-1 Table 6.1 Eq. 2

                If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedChannelSection Then
                    ' Writes zero into ri on the Section object itself, before any coordinate
                    ' below reads it. The root-radius offsets therefore reduce to tw / 2, and the
                    ' zero remains on Section after this method returns.
                    Me.Section.ri = 0
                End If

                ' Most upper left
                Point = New VonMisesPoints
                With Point
                    ' Outer top-left corner, the extreme fibre for both bending axes. Flange
                    ' points take a tauy_* value as tauII and a tauz_* value as tauT.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(248)
                    .Number = 1
                    .t = Me.Section.tf
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                End With
                sbb.Add(Point)

                ' Most upper mid, left
                Point = New VonMisesPoints
                With Point
                    ' Top face just beyond the web and root radius, where the flange shear is
                    ' tauy_mid; point 3 mirrors it at positive x.
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.tw / 2 + Me.Section.ri), +Me.Section.h / 2)
                    .Name = LDB.GiveLine(295)
                    .Number = 2
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most upper mid, right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+(Me.Section.tw / 2 + Me.Section.ri), +Me.Section.h / 2)
                    .Name = LDB.GiveLine(296)
                    .Number = 3
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most upper right
                Point = New VonMisesPoints
                With Point
                    ' Top-right corner, mirror of point 1 with the right-hand tip shear
                    ' tauy_right.
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(249)
                    .Number = 4
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Flange lower left
                Point = New VonMisesPoints
                With Point
                    ' Underside of the top flange at the same x as points 2 and 3, y = h/2 - tf.
                    ' Here tauT switches to tauz_bot2 and torsion to taut_flange_bot.
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.tw / 2 + Me.Section.ri), +Me.Section.h / 2 - Me.Section.tf)
                    .Name = LDB.GiveLine(313)
                    .Number = 5
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot2
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Flange lower right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+(Me.Section.tw / 2 + Me.Section.ri), +Me.Section.h / 2 - Me.Section.tf)
                    .Name = LDB.GiveLine(314)
                    .Number = 6
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot2
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Web upper left
                Point = New VonMisesPoints
                With Point
                    ' Web face just below the root radius, y = h/2 - tf - ri. From here on the
                    ' roles swap: tauII takes the web shear tauz_web_* and tauT takes tauy_web_*,
                    ' with torsion split into left and right web faces.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.tw / 2, +Me.Section.h / 2 - Me.Section.tf - Me.Section.ri)
                    .Name = LDB.GiveLine(297)
                    .Number = 7
                    .tauII = Me.tauz_web_top
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web upper right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.tw / 2, +Me.Section.h / 2 - Me.Section.tf - Me.Section.ri)
                    .Name = LDB.GiveLine(298)
                    .Number = 8
                    .tauII = Me.tauz_web_top
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web middle left
                Point = New VonMisesPoints
                With Point
                    ' At y = 0 the sigmaMy term vanishes, so these two points are governed by
                    ' sigmaN, sigmaMz and the mid-web shear tauz_web_mid.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.tw / 2, +0)
                    .Name = LDB.GiveLine(300)
                    .Number = 9
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_web_mid2
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web middle right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.tw / 2, +0)
                    .Name = LDB.GiveLine(301)
                    .Number = 10
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_web_mid2
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web lower left
                Point = New VonMisesPoints
                With Point
                    ' Mirror of points 7 and 8 about y = 0; they keep tauy_web_mid but use the
                    ' lower web value tauz_web_bot.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.tw / 2, -(Me.Section.h / 2 - Me.Section.tf - Me.Section.ri))
                    .Name = LDB.GiveLine(302)
                    .Number = 11
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web lower right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.tw / 2, -(Me.Section.h / 2 - Me.Section.tf - Me.Section.ri))
                    .Name = LDB.GiveLine(303)
                    .Number = 12
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Flange upper left
                Point = New VonMisesPoints
                With Point
                    ' Top face of the bottom flange, y = -(h/2 - tf). It takes tauz_top2 and
                    ' taut_flange_top, the counterpart of points 5 and 6, which take tauz_bot2 and
                    ' taut_flange_bot.
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.tw / 2 + Me.Section.ri), -(Me.Section.h / 2 - Me.Section.tf))
                    .Name = LDB.GiveLine(315)
                    .Number = 13
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top2
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Flange upper right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+(Me.Section.tw / 2 + Me.Section.ri), -(Me.Section.h / 2 - Me.Section.tf))
                    .Name = LDB.GiveLine(316)
                    .Number = 14
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top2
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most lower left
                Point = New VonMisesPoints
                With Point
                    ' The bottom row repeats the top row at y = -h/2, so under a given MomentY
                    ' these points get sigmaMy of the opposite sign to points 1 to 4.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, -Me.Section.h / 2)
                    .Name = LDB.GiveLine(250)
                    .Number = 15
                    .t = Me.Section.tf
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Most lower mid, left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.tw / 2 + Me.Section.ri), -Me.Section.h / 2)
                    .Name = LDB.GiveLine(304)
                    .Number = 16
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most lower mid, right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+(Me.Section.tw / 2 + Me.Section.ri), -Me.Section.h / 2)
                    .Name = LDB.GiveLine(305)
                    .Number = 17
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most lower right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, -Me.Section.h / 2)
                    .Name = LDB.GiveLine(251)
                    .Number = 18
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

            ' Eleven points for the T, which has no top flange. Point 1 is the web tip at y = epZ
            ' on x = 0 with tauT zero, and the flange lies at the bottom with its outer face at y
            ' = -enZ. Example: enZ = 40, tf = 10, ri = 8 puts points 4 and 5 at y = -(40 - 10 - 8)
            ' = -22.
            Case JalmeTra.clsSection.SectionTypes.TSection
                ' Web upper mid
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(0, +Me.Section.epZ)
                    .Name = LDB.GiveLine(306)
                    .Number = 1
                    .tauII = Me.tauz_web_top
                    .tauT = 0
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web middle left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.tw / 2, +0)
                    .Name = LDB.GiveLine(300)
                    .Number = 2
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_web_mid2
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web middle right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.tw / 2, +0)
                    .Name = LDB.GiveLine(301)
                    .Number = 3
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_web_mid2
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web lower left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.tw / 2, -(Me.Section.enZ - Me.Section.tf - Me.Section.ri))
                    .Name = LDB.GiveLine(302)
                    .Number = 4
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web lower right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.tw / 2, -(Me.Section.enZ - Me.Section.tf - Me.Section.ri))
                    .Name = LDB.GiveLine(303)
                    .Number = 5
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Flange upper left
                Point = New VonMisesPoints
                With Point
                    ' Top face of the bottom flange, y = -(enZ - tf), just past the root radius on
                    ' each side of the web.
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.tw / 2 + Me.Section.ri), -(Me.Section.enZ - Me.Section.tf))
                    .Name = LDB.GiveLine(315)
                    .Number = 6
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top2
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Flange upper right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+(Me.Section.tw / 2 + Me.Section.ri), -(Me.Section.enZ - Me.Section.tf))
                    .Name = LDB.GiveLine(316)
                    .Number = 7
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top2
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most lower left
                Point = New VonMisesPoints
                With Point
                    ' Flange tips at x = ±w/2, y = -enZ, the farthest fibres for MomentZ in this
                    ' shape.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, -Me.Section.enZ)
                    .Name = LDB.GiveLine(250)
                    .Number = 8
                    .t = Me.Section.tf
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Most lower mid, left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.tw / 2 + Me.Section.ri), -Me.Section.enZ)
                    .Name = LDB.GiveLine(304)
                    .Number = 9
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most lower mid, right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+(Me.Section.tw / 2 + Me.Section.ri), -Me.Section.enZ)
                    .Name = LDB.GiveLine(305)
                    .Number = 10
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most lower right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, -Me.Section.enZ)
                    .Name = LDB.GiveLine(251)
                    .Number = 11
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

            ' Eleven points for the angle. The web's outer face is at x = -enY, its inner face at
            ' -enY + tw, and the horizontal leg runs right to x = epY. Nothing is mirrored, and
            ' several left-hand points use tauy_left as tauT.
            Case JalmeTra.clsSection.SectionTypes.Angle
                'Calculated according to: EN1993-1-1 Table 6.1 Eq. 1
                'Calculated according to: EN1993-1-8 Table 3.4 Eq. 1

                ' Web upper mid
                Point = New VonMisesPoints
                With Point
                    ' Tip of the vertical leg at y = epZ, on the web's outer face.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, +Me.Section.epZ)
                    .Name = LDB.GiveLine(306)
                    .Number = 1
                    .tauII = Me.tauz_web_top
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web middle left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, +0)
                    .Name = LDB.GiveLine(300)
                    .Number = 2
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web middle right
                Point = New VonMisesPoints
                With Point
                    ' Inner web face at mid height, x = -enY + tw; with enY = 20 and tw = 8 it
                    ' sits at x = -12.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw, +0)
                    .Name = LDB.GiveLine(301)
                    .Number = 3
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_web_mid2
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web lower left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, -(Me.Section.enZ - Me.Section.tf - Me.Section.ri))
                    .Name = LDB.GiveLine(302)
                    .Number = 4
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web lower mid
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw, -(Me.Section.enZ - Me.Section.tf - Me.Section.ri))
                    .Name = LDB.GiveLine(303)
                    .Number = 5
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Flange upper left
                Point = New VonMisesPoints
                With Point
                    ' Top face of the horizontal leg just past the root, x = -enY + tw + ri, y =
                    ' -(enZ - tf). It takes tauy_left2 as tauII.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw + Me.Section.ri, -(Me.Section.enZ - Me.Section.tf))
                    .Name = LDB.GiveLine(311)
                    .Number = 6
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_top2
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Flange upper right
                Point = New VonMisesPoints
                With Point
                    ' Same face at x = 0, so sigmaMz is zero here. tauT is tauz_top3, which in
                    ' this method is used only by the angle and the reinforced shapes.
                    .Point = New ZenneVan.clsPoint2D(+0, -(Me.Section.enZ - Me.Section.tf))
                    .Name = LDB.GiveLine(312)
                    .Number = 7
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top3
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most lower left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, -Me.Section.enZ)
                    .Name = LDB.GiveLine(307)
                    .Number = 8
                    .t = Me.Section.tf
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Most lower mid, left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw + Me.Section.ri, -Me.Section.enZ)
                    .Name = LDB.GiveLine(308)
                    .Number = 9
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most lower mid, right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(0, -Me.Section.enZ)
                    .Name = LDB.GiveLine(309)
                    .Number = 10
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Most lower right
                Point = New VonMisesPoints
                With Point
                    ' Tip of the horizontal leg at x = epY, the farthest fibre on the right.
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.epY, -Me.Section.enZ)
                    .Name = LDB.GiveLine(310)
                    .Number = 11
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

            ' Twelve points for hollow rectangles. Flange points stop at x = ±(w/2 - tf - ri), the
            ' end of the straight wall beside each corner. Web points lie on the outer faces x =
            ' ±w/2, from y = ±(h/2 - tf - ri) to 0. Example: w = 200, tf = 8, ri = 12 gives flange
            ' end points at x = ±80.
            Case JalmeTra.clsSection.SectionTypes.RectangularHSS,
            JalmeTra.clsSection.SectionTypes.SquareHSS,
            JalmeTra.clsSection.SectionTypes.RectangularHSS_Reinforced,
            JalmeTra.clsSection.SectionTypes.SquareHSS_Reinforced, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold

                ' Flange upper left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.w / 2 - Me.Section.tf - Me.Section.ri), +Me.Section.h / 2)
                    .Name = LDB.GiveLine(248)
                    .Number = 1
                    .t = Me.Section.tf
                    ' The flange end points take tauy_left2 or tauy_right2 as tauII, and the
                    ' flange centre takes tauy_mid.
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                End With
                sbb.Add(Point)

                ' Flange upper mid
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+0, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(317)
                    .Number = 2
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Flange upper right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2 - Me.Section.tf - Me.Section.ri, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(249)
                    .Number = 3
                    .tauII = Me.tauy_right2
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Web upper left
                Point = New VonMisesPoints
                With Point
                    ' Web points take tauz_web_* as tauII and tauy_left or tauy_right as tauT. The
                    ' left wall uses taut_web_left and the right wall taut_web_right.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, +Me.Section.h / 2 - Me.Section.tf - Me.Section.ri)
                    .Name = LDB.GiveLine(319)
                    .Number = 4
                    .tauII = Me.tauz_web_top
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web upper right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, +Me.Section.h / 2 - Me.Section.tf - Me.Section.ri)
                    .Name = LDB.GiveLine(322)
                    .Number = 5
                    .tauII = Me.tauz_web_top
                    .tauT = Me.tauy_right
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web mid left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, +0)
                    .Name = LDB.GiveLine(320)
                    .Number = 6
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web mid right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, +0)
                    .Name = LDB.GiveLine(323)
                    .Number = 7
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_right
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web lower left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, -(Me.Section.h / 2 - Me.Section.tf - Me.Section.ri))
                    .Name = LDB.GiveLine(321)
                    .Number = 8
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_web_left
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Web lower right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, -(Me.Section.h / 2 - Me.Section.tf - Me.Section.ri))
                    .Name = LDB.GiveLine(324)
                    .Number = 9
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_right
                    .tauTorsion = Me.taut_web_right
                    .t = Me.Section.tw
                End With
                sbb.Add(Point)

                ' Flange most lower left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.w / 2 - Me.Section.tf - Me.Section.ri), -Me.Section.h / 2)
                    .Name = LDB.GiveLine(250)
                    .Number = 10
                    .t = Me.Section.tf
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Flange most lower mid
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+0, -Me.Section.h / 2)
                    .Name = LDB.GiveLine(318)
                    .Number = 11
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Flange most lower right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2 - Me.Section.tf - Me.Section.ri, -Me.Section.h / 2)
                    .Name = LDB.GiveLine(251)
                    .Number = 12
                    .tauII = Me.tauy_right2
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

            Case JalmeTra.clsSection.SectionTypes.ChannelSection_Reinforced, _
            JalmeTra.clsSection.SectionTypes.ReversedChannelSection_Reinforced, _
            JalmeTra.clsSection.SectionTypes.ISection_Reinforced, _
            JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced

                ' Same zeroing of ri on Section as for the plain reversed channel, done before the
                ' coordinates below read it.
                If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedChannelSection_Reinforced Then
                    Me.Section.ri = 0
                End If

                ' Flange upper left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(248)
                    .Number = 1
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                End With
                sbb.Add(Point)

                ' Flange upper mid
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw + Me.Section.ri, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(295)
                    .Number = 2
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                End With
                sbb.Add(Point)

                ' Middle, upper
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(0, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(317)
                    .Number = 3
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                End With
                sbb.Add(Point)


                ' Most upper right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.epY, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(249)
                    .Number = 4
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                End With
                sbb.Add(Point)

                ' Flange lower left
                Point = New VonMisesPoints
                With Point
                    ' Underside of the top flange, placed at epZ - tf rather than h/2 - tf.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw + Me.Section.ri, +Me.Section.epZ - Me.Section.tf)
                    .Name = LDB.GiveLine(313)
                    .Number = 5
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_bot2
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Flange lower mid
                Point = New VonMisesPoints
                With Point
                    ' For ReversedISection_Reinforced the vertical offset uses tw instead of tf,
                    ' and the same switch is made at every web and inner-flange point below.
                    ' Example: epZ = 150, tf = 12, tw = 8 gives y = 138 normally and y = 142 for
                    ' the reversed I.
                    If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced Then
                        .Point = New ZenneVan.clsPoint2D(0, +Me.Section.epZ - Me.Section.tw)
                    Else
                        .Point = New ZenneVan.clsPoint2D(0, +Me.Section.epZ - Me.Section.tf)
                    End If

                    .Name = LDB.GiveLine(314)
                    .Number = 6
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot3
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Web upper left
                Point = New VonMisesPoints
                With Point
                    If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced Then
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, +Me.Section.h / 2 - Me.Section.tw - Me.Section.ri)
                    Else
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, +Me.Section.h / 2 - Me.Section.tf - Me.Section.ri)
                    End If
                    .Name = LDB.GiveLine(297)
                    .Number = 7
                    .tauII = Me.tauz_web_top
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_web_left
                End With
                sbb.Add(Point)

                ' Web upper right
                Point = New VonMisesPoints
                With Point
                    If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced Then
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw, +Me.Section.h / 2 - Me.Section.tw - Me.Section.ri)
                    Else
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw, +Me.Section.h / 2 - Me.Section.tf - Me.Section.ri)
                    End If
                    .Name = LDB.GiveLine(298)
                    .Number = 8
                    .tauII = Me.tauz_web_top
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_right
                End With
                sbb.Add(Point)

                ' Web mid left
                Point = New VonMisesPoints
                With Point
                    ' Web outer face at mid height, x = -enY, where tauT is tauy_left; the inner
                    ' face at point 10 takes tauy_web_mid2.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, +0)
                    .Name = LDB.GiveLine(300)
                    .Number = 9
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_web_left
                End With
                sbb.Add(Point)

                ' Web mid right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw, +0)
                    .Name = LDB.GiveLine(301)
                    .Number = 10
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_web_mid2
                    .tauTorsion = Me.taut_web_right
                End With
                sbb.Add(Point)

                ' Web lower left
                Point = New VonMisesPoints
                With Point
                    If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced Then
                        ' Lower web point at y = -(enZ - tf - ri), or with tw in place of tf for
                        ' the reversed I.
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, -(Me.Section.enZ - Me.Section.tw - Me.Section.ri))
                    Else
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, -(Me.Section.enZ - Me.Section.tf - Me.Section.ri))
                    End If
                    .Name = LDB.GiveLine(302)
                    .Number = 11
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_web_left
                End With
                sbb.Add(Point)

                ' Web lower right
                Point = New VonMisesPoints
                With Point
                    If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced Then
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw, -(Me.Section.enZ - Me.Section.tw - Me.Section.ri))
                    Else
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw, -(Me.Section.enZ - Me.Section.tf - Me.Section.ri))
                    End If
                    .Name = LDB.GiveLine(303)
                    .Number = 12
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_right
                End With
                sbb.Add(Point)

                ' Flange upper left
                Point = New VonMisesPoints
                With Point
                    If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced Then
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw + Me.Section.ri, -(Me.Section.enZ - Me.Section.tw))
                    Else
                        .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw + Me.Section.ri, -(Me.Section.enZ - Me.Section.tf))
                    End If
                    .Name = LDB.GiveLine(315)
                    .Number = 13
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_top2
                    .tauTorsion = Me.taut_flange_top
                End With
                sbb.Add(Point)

                ' Flange upper mid
                Point = New VonMisesPoints
                With Point
                    If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced Then
                        ' Top face of the bottom flange at x = 0, so it has no sigmaMz; tauT is
                        ' tauz_top3.
                        .Point = New ZenneVan.clsPoint2D(+0, -(Me.Section.enZ - Me.Section.tw))
                    Else
                        .Point = New ZenneVan.clsPoint2D(+0, -(Me.Section.enZ - Me.Section.tf))
                    End If
                    .Name = LDB.GiveLine(316)
                    .Number = 14
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top3
                    .tauTorsion = Me.taut_flange_top
                End With
                sbb.Add(Point)

                ' Most lower left
                Point = New VonMisesPoints
                With Point
                    ' Point 15 is the only point in this case that sets t.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY, -Me.Section.enZ)
                    .Name = LDB.GiveLine(250)
                    .Number = 15
                    .t = Me.Section.tf
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Most lower mid, left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.enY + Me.Section.tw + Me.Section.ri, -Me.Section.enZ)
                    .Name = LDB.GiveLine(304)
                    .Number = 16
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Most lower mid, right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(0, -Me.Section.enZ)
                    .Name = LDB.GiveLine(318)
                    .Number = 17
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Most lower right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.epY, -Me.Section.enZ)
                    .Name = LDB.GiveLine(251)
                    .Number = 18
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

            ' Sixteen points for the welded box. The top flange spans ±w/2 at y = epZ and the
            ' bottom flange ±W2/2 at y = -enZ. The webs are inset by g, with their faces at ±(w/2
            ' - g), and the points beside them sit at ±(w/2 - g - tw). Example: w = 400, g = 30,
            ' tw = 10 puts the webs at x = ±170 and points 2 and 4 at x = ±160.
            Case JalmeTra.clsSection.SectionTypes.Box_welded
                ' Flange upper left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, +Me.Section.epZ)
                    .Name = LDB.GiveLine(248)
                    .Number = 1
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_top
                    ' The four flange tips outside the webs (points 1, 5, 12 and 16) carry zero
                    ' torsional stress and take tauy_left or tauy_right as tauII.
                    .tauTorsion = 0

                End With
                sbb.Add(Point)


                ' Flange upper mid left

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.w / 2 - Me.Section.g - Me.Section.tw), +Me.Section.epZ)
                    .Name = LDB.GiveLine(295)
                    .Number = 2
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top

                End With
                sbb.Add(Point)

                ' Middle, upper

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(0, +Me.Section.epZ)
                    .Name = LDB.GiveLine(317)
                    .Number = 3
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top

                End With
                sbb.Add(Point)

                ' Flange upper mid right

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2 - Me.Section.g - Me.Section.tw, +Me.Section.epZ)
                    .Name = LDB.GiveLine(296)
                    .Number = 4
                    .tauII = Me.tauy_right2
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Flange upper right

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, +Me.Section.epZ)
                    .Name = LDB.GiveLine(249)
                    .Number = 5
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_top
                    .tauTorsion = 0
                    .t = Me.Section.tf
                End With
                sbb.Add(Point)

                ' Flange lower left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.w / 2 - Me.Section.g), +Me.Section.epZ - Me.Section.tf)
                    .Name = LDB.GiveLine(319)
                    .Number = 6
                    .tauII = Me.tauz_web_top
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_left
                End With
                sbb.Add(Point)

                ' Flange lower right

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2 - Me.Section.g, +Me.Section.epZ - Me.Section.tf)
                    .Name = LDB.GiveLine(322)
                    .Number = 7
                    .tauII = Me.tauz_web_top
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_right

                End With
                sbb.Add(Point)

                ' Web upper left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.w / 2 - Me.Section.g), +0)
                    .Name = LDB.GiveLine(320)
                    .Number = 8
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_web_mid2
                    .tauTorsion = Me.taut_web_left

                End With
                sbb.Add(Point)

                ' Web upper right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2 - Me.Section.g, +0)
                    .Name = LDB.GiveLine(323)
                    .Number = 9
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_web_mid2
                    .tauTorsion = Me.taut_web_right

                End With
                sbb.Add(Point)

                ' Web most lower left

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.w / 2 - Me.Section.g), -(Me.Section.enZ - Me.Section.tf))
                    .Name = LDB.GiveLine(321)
                    .Number = 10
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_left

                End With
                sbb.Add(Point)

                ' Web most lower right

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2 - Me.Section.g, -(Me.Section.enZ - Me.Section.tf))
                    .Name = LDB.GiveLine(324)
                    .Number = 11
                    .tauII = Me.tauz_web_bot
                    .tauT = Me.tauy_web_mid
                    .tauTorsion = Me.taut_web_right

                End With
                sbb.Add(Point)

                ' Flange most lower left
                Point = New VonMisesPoints
                With Point
                    ' The bottom flange width comes from W2, not w, so the bottom tips can sit at
                    ' a different x from the top tips.
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.W2 / 2, -Me.Section.enZ)
                    .Name = LDB.GiveLine(250)
                    .Number = 12
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_bot
                    .tauTorsion = 0
                End With
                sbb.Add(Point)


                ' Flange most lower mid - left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-(Me.Section.w / 2 - Me.Section.g - Me.Section.tw), -Me.Section.enZ)
                    .Name = LDB.GiveLine(304)
                    .Number = 13
                    .tauII = Me.tauy_left2
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Most Flange lower mid

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+0, -Me.Section.enZ)
                    .Name = LDB.GiveLine(318)
                    .Number = 14
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)


                ' flange most lower right - mid

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2 - Me.Section.g - Me.Section.tw, -Me.Section.enZ)
                    .Name = LDB.GiveLine(305)
                    .Number = 15
                    .tauII = Me.tauy_right2
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' flange most lower right

                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.W2 / 2, -Me.Section.enZ)
                    .Name = LDB.GiveLine(251)
                    .Number = 16
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_bot
                    .tauTorsion = 0
                End With
                sbb.Add(Point)

            ' No points are added for this type. The stress loop then does nothing, every maximum
            ' stays zero, and the elastic branch gives URBiAxial = 0. The image Select has no Bulb
            ' case, so sByN stays empty.
            Case JalmeTra.clsSection.SectionTypes.Bulb
                ' Not supported
                ' Calculated according to: EN1993-1-5 (Bulb profiles shall not be used)

            Case JalmeTra.clsSection.SectionTypes.Flat

                ' The flat bar uses a 3 by 3 grid at x in {-w/2, 0, w/2} and y in {h/2, 0, -h/2}.
                ' Corner points carry no torsion, the top and bottom mid-edge points take the
                ' flange torsion values, and the side mid-edge points take the web values.
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(325)
                    .Number = 1
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_top
                    .tauTorsion = 0
                End With
                sbb.Add(Point)

                ' Web upper middle
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+0, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(326)
                    .Number = 2
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_top
                    .tauTorsion = Me.taut_flange_top
                End With
                sbb.Add(Point)

                ' Web upper right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, +Me.Section.h / 2)
                    .Name = LDB.GiveLine(327)
                    .Number = 3
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_top
                    .tauTorsion = 0
                End With
                sbb.Add(Point)

                ' Web middle left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, +0)
                    .Name = LDB.GiveLine(328)
                    .Number = 4
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_left
                    .tauTorsion = Me.taut_web_left
                End With
                sbb.Add(Point)

                ' Web middle mid
                Point = New VonMisesPoints
                With Point
                    ' At the centre x and y are zero, so there is no bending stress and no
                    ' torsion. Only sigmaN, tauz_web_mid and tauy_mid count here.
                    .Point = New ZenneVan.clsPoint2D(+0, +0)
                    .Name = LDB.GiveLine(329)
                    .Number = 5
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_mid
                    .tauTorsion = 0
                End With
                sbb.Add(Point)

                ' Web middle mid2
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, +0)
                    .Name = LDB.GiveLine(330)
                    .Number = 6
                    .tauII = Me.tauz_web_mid
                    .tauT = Me.tauy_right
                    .tauTorsion = Me.taut_web_right
                End With
                sbb.Add(Point)

                ' Flange lower left
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(-Me.Section.w / 2, -Me.Section.h / 2)
                    .Name = LDB.GiveLine(331)
                    .Number = 7
                    .tauII = Me.tauy_left
                    .tauT = Me.tauz_bot
                    .tauTorsion = 0
                End With
                sbb.Add(Point)

                ' Flange lower mid
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+0, -Me.Section.h / 2)
                    .Name = LDB.GiveLine(332)
                    .Number = 8
                    .tauII = Me.tauy_mid
                    .tauT = Me.tauz_bot
                    .tauTorsion = Me.taut_flange_bot
                End With
                sbb.Add(Point)

                ' Flange lower right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+Me.Section.w / 2, -Me.Section.h / 2)
                    .Name = LDB.GiveLine(333)
                    .Number = 9
                    .tauII = Me.tauy_right
                    .tauT = Me.tauz_bot
                    .tauTorsion = 0
                End With
                sbb.Add(Point)

            ' Solid round: eight points every 45 degrees on radius w/2, starting at the top and
            ' running clockwise, plus the centre. The factor 16 V / (3 pi w^2) equals 4/3 of V
            ' over the area pi w^2 / 4, the peak shear of a solid circle. taut_round is added at
            ' every rim point.
            Case JalmeTra.clsSection.SectionTypes.Round
                ' Check 9 points over phi:
                ' -phi, -pi/4*3, -pi/4, -pi/4, 0, pi/4, pi/4*2, pi/4*3, pi
                ' y = rw * cos(phi)
                ' z = rh * sin(phi)
                ' for rw = rh == round
                ' rw = d/2

                ' Most upper right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(Math.Cos(+pi / 2) * Me.Section.w / 2, Math.Sin(+pi / 2) * Me.Section.w / 2)
                    .Name = LDB.GiveLine(334)
                    .Number = 1
                    ' At the top only the ShearY term remains, because cos(pi/2)^2 is about zero.
                    ' Example: w = 0.1 and ShearY = 10000 give tauII = -160000 / (3 pi * 0.01) ≈
                    ' -1.70E6.
                    .tauII = -16 * ShearY * Math.Cos(0) ^ 2 / (3 * pi * Me.Section.w ^ 2) + 16 * ShearZ * Math.Cos(pi / 2) ^ 2 / (3 * pi * Me.Section.w ^ 2)
                    .tauT = 0
                    .tauTorsion = Me.taut_round

                End With
                sbb.Add(Point)


                ' Most upper right quandrant
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(Math.Cos(+pi / 4) * Me.Section.w / 2, Math.Sin(+pi / 4) * Me.Section.w / 2)
                    .Name = LDB.GiveLine(327)
                    .Number = 2
                    ' On the diagonals each term is scaled by cos(pi/4)^2 * sqrt(2) = 0.5 * 1.414
                    ' = 0.707 of its peak value.
                    .tauII = -16 * ShearY * Math.Cos(-pi / 4) ^ 2 / (3 * pi * Me.Section.w ^ 2) * Math.Sqrt(2) + 16 * ShearZ * Math.Cos(+pi / 4) ^ 2 / (3 * pi * Me.Section.w ^ 2) * Math.Sqrt(2)
                    .tauT = 0
                    .tauTorsion = Me.taut_round

                End With
                sbb.Add(Point)

                ' Mid right
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(Math.Cos(0) * Me.Section.w / 2, Math.Sin(0) * Me.Section.w / 2)
                    .Name = LDB.GiveLine(335)
                    .Number = 3
                    ' At the right side cos(-pi/2)^2 removes the ShearY term, and cos(0)^2 = 1
                    ' leaves the full ShearZ peak with a positive sign.
                    .tauII = 16 * ShearY * Math.Cos(-pi / 2) ^ 2 / (3 * pi * Me.Section.w ^ 2) + 16 * ShearZ * Math.Cos(0) ^ 2 / (3 * pi * Me.Section.w ^ 2)
                    .tauT = 0
                    .tauTorsion = Me.taut_round

                End With
                sbb.Add(Point)

                ' lower right quad
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(Math.Cos(-pi / 4) * Me.Section.w / 2, Math.Sin(-pi / 4) * Me.Section.w / 2)
                    .Name = LDB.GiveLine(333)
                    .Number = 4
                    .tauII = 16 * ShearY * Math.Cos(-pi / 2 - pi / 4) ^ 2 / (3 * pi * Me.Section.w ^ 2) * Math.Sqrt(2) + 16 * ShearZ * Math.Cos(-pi / 4) ^ 2 / (3 * pi * Me.Section.w ^ 2) * Math.Sqrt(2)
                    .tauT = 0
                    .tauTorsion = Me.taut_round

                End With
                sbb.Add(Point)

                ' bottom
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(Math.Cos(-pi / 2) * Me.Section.w / 2, Math.Sin(-pi / 2) * Me.Section.w / 2)
                    .Name = LDB.GiveLine(336)
                    .Number = 5
                    ' At the bottom cos(-pi)^2 = 1 keeps the ShearY term with a plus sign, the
                    ' opposite sign to point 1.
                    .tauII = 16 * ShearY * Math.Cos(-pi) ^ 2 / (3 * pi * Me.Section.w ^ 2) + 16 * ShearZ * Math.Cos(-pi / 2) ^ 2 / (3 * pi * Me.Section.w ^ 2)
                    .tauT = 0
                    .tauTorsion = Me.taut_round

                End With
                sbb.Add(Point)

                ' left bottom quad
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(Math.Cos(-pi / 2 - pi / 4) * Me.Section.w / 2, Math.Sin(-pi / 2 - pi / 4) * Me.Section.w / 2)
                    .Name = LDB.GiveLine(331)
                    .Number = 6
                    ' On the lower-left diagonal the ShearZ term is subtracted; at point 7 and
                    ' point 8 ShearZ is also subtracted, so the sign of each term follows the
                    ' expression written for that point.
                    .tauII = 16 * ShearY * Math.Cos(-pi - pi / 4) ^ 2 / (3 * pi * Me.Section.w ^ 2) * Math.Sqrt(2) - 16 * ShearZ * Math.Cos(-pi / 2 - pi / 4) ^ 2 / (3 * pi * Me.Section.w ^ 2) * Math.Sqrt(2)
                    .tauT = 0
                    .tauTorsion = Me.taut_round

                End With
                sbb.Add(Point)

                ' left mid
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(Math.Cos(pi) * Me.Section.w / 2, Math.Sin(pi) * Me.Section.w / 2)
                    .Name = LDB.GiveLine(337)
                    .Number = 7
                    ' At the left point only the ShearZ term is non-zero, and it is subtracted,
                    ' giving tauII of the opposite sign to point 3.
                    .tauII = 16 * ShearY * Math.Cos(+pi / 2) ^ 2 / (3 * pi * Me.Section.w ^ 2) - 16 * ShearZ * Math.Cos(pi) ^ 2 / (3 * pi * Me.Section.w ^ 2)
                    .tauT = 0
                    .tauTorsion = Me.taut_round

                End With
                sbb.Add(Point)

                ' most upper left, quadrant
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(Math.Cos(pi / 2 + pi / 4) * Me.Section.w / 2, Math.Sin(pi / 2 + pi / 4) * Me.Section.w / 2)
                    .Name = LDB.GiveLine(325)
                    .Number = 8
                    .tauII = -16 * ShearY * Math.Cos(+pi / 4) ^ 2 / (3 * pi * Me.Section.w ^ 2) * Math.Sqrt(2) - 16 * ShearZ * Math.Cos(pi / 2 + pi / 4) ^ 2 / (3 * pi * Me.Section.w ^ 2) * Math.Sqrt(2)
                    .tauT = 0
                    .tauTorsion = Me.taut_round

                End With
                sbb.Add(Point)

                ' center
                Point = New VonMisesPoints
                With Point
                    .Point = New ZenneVan.clsPoint2D(+0, +0)
                    .Name = LDB.GiveLine(329)
                    .Number = 9
                    ' The centre is the only point with a non-zero tauT. ShearY's peak goes into
                    ' tauII and ShearZ's into tauT, so both enter the von Mises sum as separate
                    ' squares. With x = y = 0 there is no bending stress.
                    .tauII = 16 * ShearY * Math.Cos(0) ^ 2 / (3 * pi * Me.Section.w ^ 2)
                    .tauT = 16 * ShearZ * Math.Cos(0) ^ 2 / (3 * pi * Me.Section.w ^ 2)
                    .tauTorsion = 0

                End With
                sbb.Add(Point)

            ' Sixteen points every 22.5 degrees on the outer radius w/2, starting at the top and
            ' going clockwise. Number runs from 1 to 16.
            Case JalmeTra.clsSection.SectionTypes.CircularHSS, _
            JalmeTra.clsSection.SectionTypes.CastIron, JalmeTra.clsSection.SectionTypes.tube_carre_mince
                ' calculate 16 points

                Dim dCount As Integer = 16
                Dim dAngle As Double = 0
                Dim dRadius As Double = Me.Section.w / 2

                For i As Integer = 1 To dCount Step 1
                    Point = New VonMisesPoints
                    With Point
                        ' dAngle is measured clockwise from the top: i = 1 gives 0 and the point
                        ' (0, r), and i = 5 gives pi/2 and the point (r, 0).
                        dAngle = 2 * pi / dCount * (i - 1)
                        .Point = New ZenneVan.clsPoint2D(Math.Cos(pi / 2 - dAngle) * dRadius, Math.Sin(pi / 2 - dAngle) * dRadius)
                        ' The label is the angle in degrees followed by an HTML degree entity, for
                        ' example 22.5 for i = 2; CStr formats the number with the current
                        ' culture.
                        .Name = CStr(180 / pi * dAngle) & "&deg;"
                        .Number = i
                        ' Thin-wall shear: V / (pi rm t), with mean radius rm = w/2 - tw/2, is
                        ' twice V over the ring area 2 pi rm t. The ShearY term follows sin(dAngle
                        ' - pi/2), which is -1 at the top and 0 at the sides. Example: w = 0.2, tw
                        ' = 0.01, ShearZ = 100000 gives 100000 / (pi * 0.095 * 0.01) ≈ 33.5E6 at
                        ' 90 degrees.
                        .tauII = (ShearY * Math.Sin(dAngle - pi / 2)) / (pi * (dRadius - Me.Section.tw / 2) * Me.Section.tw) + (ShearZ * Math.Sin(dAngle)) / (pi * (dRadius - Me.Section.tw / 2) * Me.Section.tw)
                        .tauT = 0
                        .tauTorsion = Me.taut_round
                    End With
                    sbb.Add(Point)
                Next

        End Select

        ' All maxima restart at zero on each call, so values from an earlier call do not carry
        ' over. They stay zero when no points were added.
        Me.MaxVonMises = 0
        Me.MaxSigmaN = 0
        Me.MaxSigmaMy = 0
        Me.MaxSigmaMz = 0
        Me.MaxTauShear = 0
        Me.MaxTauTorsion = 0


        ' Normal stresses are added here, not in the cases, because they depend only on each
        ' point's coordinates and the section properties. The t stored on each point is not read
        ' by these formulas.
        For Each vmp As VonMisesPoints In sbb

            ' sigmaN is the same at every point and keeps the sign of NormalForce, so it adds to
            ' or cancels the bending terms point by point.
            vmp.sigmaN = Me.NormalForce / Me.Section.Area
            ' The y coordinate pairs with MomentY and Iy, and x with MomentZ and Iz. Example: y =
            ' 0.15, MomentY = 100000, Iy = 0.0001 give sigmaMy = 150000000, which the table shows
            ' as 150.0 after dividing by 1000000.
            vmp.sigmaMy = vmp.Point.y * Me.MomentY / Me.Section.Iy
            vmp.sigmaMz = vmp.Point.x * Me.MomentZ / Me.Section.Iz

            ' Von Mises with the transverse normal stress taken as zero. The three normal stresses
            ' add into one value, tauTorsion adds to tauII, and tauT stays separate. Example: a
            ' sum of 200E6, tauII + tauTorsion = 50E6 and tauT = 0 give sqrt(4E16 + 3 * 2.5E15) ≈
            ' 218E6.
            vmp.VonMises = Math.Sqrt(Math.Pow(vmp.sigmaN + vmp.sigmaMy + vmp.sigmaMz, 2) + 3 * (Math.Pow(vmp.tauII + vmp.tauTorsion, 2) + Math.Pow(vmp.tauT, 2)))

            If Me.MaxVonMises < vmp.VonMises Then Me.MaxVonMises = vmp.VonMises

            ' The component maxima compare absolute values, so tension and compression count
            ' alike. They can come from different points than MaxVonMises.
            If Me.MaxSigmaMy < Math.Abs(vmp.sigmaMy) Then Me.MaxSigmaMy = Math.Abs(vmp.sigmaMy)
            If Me.MaxSigmaMz < Math.Abs(vmp.sigmaMz) Then Me.MaxSigmaMz = Math.Abs(vmp.sigmaMz)
            If Me.MaxSigmaN < Math.Abs(vmp.sigmaN) Then Me.MaxSigmaN = Math.Abs(vmp.sigmaN)
            If Me.MaxTauTorsion < Math.Abs(vmp.tauTorsion) Then Me.MaxTauTorsion = Math.Abs(vmp.tauTorsion)

            ' Resultant of the two shear components without torsion; MaxTauShear keeps the largest
            ' over all points.
            Dim dTau_Shear As Double = Math.Sqrt(Math.Pow(vmp.tauII, 2) + Math.Pow(vmp.tauT, 2))
            If Me.MaxTauShear < dTau_Shear Then Me.MaxTauShear = dTau_Shear

        Next


        ' Calculate plastic theory, EN1993-1-1 6.126.41
        If (Me.CrossSectionClass = 1 Or Me.CrossSectionClass = 2) AndAlso Me.UsePlasticTheory Then

            ' Select coefficient alfa and beta
            Select Case Me.Section.SectionType
                Case JalmeTra.clsSection.SectionTypes.ChannelSection, _
                    JalmeTra.clsSection.SectionTypes.ISection, _
                    JalmeTra.clsSection.SectionTypes.ReversedChannelSection

                    alfa = 2
                    ' Example: n = 0.4 gives beta = 2; n = 0.1 gives 0.5, which the next line
                    ' raises to 1.
                    beta = 5 * N
                    If beta < 1 Then beta = 1


                Case JalmeTra.clsSection.SectionTypes.CastIron, _
                    JalmeTra.clsSection.SectionTypes.CircularHSS, JalmeTra.clsSection.SectionTypes.tube_carre_mince

                    ' Round hollow types use fixed exponents 2 and 2, whatever n is.
                    alfa = 2
                    beta = 2


                Case JalmeTra.clsSection.SectionTypes.RectangularHSS, _
                    JalmeTra.clsSection.SectionTypes.SquareHSS, _
                    JalmeTra.clsSection.SectionTypes.RectangularHSS_Reinforced, _
                    JalmeTra.clsSection.SectionTypes.SquareHSS_Reinforced, _
                    JalmeTra.clsSection.SectionTypes.Box_welded, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold

                    ' Rectangular hollow and box shapes use alfa = beta = 1.66 / (1 - 1.13 n^2).
                    ' Example: n = 0.5 gives 1.66 / 0.7175 ≈ 2.31.
                    alfa = 1.66 / (1 - 1.13 * N ^ 2)
                    ' The denominator reaches zero near n = 0.94 and turns negative beyond it; any
                    ' result above 6 or below 0 is replaced by 6.
                    If alfa > 6 Or alfa < 0 Then alfa = 6
                    beta = alfa

                Case Else
                    alfa = 1
                    beta = 1

            End Select

            ' Biaxial bending
            Me.URBiAxial = Math.Pow(Me.URY, alfa) + Math.Pow(Me.URZ, beta)

        End If

        ' Class 3 or 4, or plastic theory switched off, takes the elastic check. For a class
        ' outside 1 to 4 with plastic theory on, neither branch runs and URBiAxial keeps the value
        ' it had before.
        If Me.CrossSectionClass = 3 Or Me.CrossSectionClass = 4 Or Not Me.UsePlasticTheory Then

            ' MaxVonMises is divided by 1000000 to match the MPa scale that the report uses for
            ' Material.Re. Example: MaxVonMises = 218E6, Re = 355, gamma M0 = 1.0 give 218 / 355 ≈
            ' 0.61.
            Me.URBiAxial = Math.Abs(Me.MaxVonMises / 1000000) / (Material.Re / DesignCode.SteelGammaMZero)

        End If


        ' The heading, force summary, formulas and point table are written whatever PrintReport
        ' holds; only the detailed check further down depends on it.
        Me.WriteToReport("<h3>" & LDB.GiveLine(139) & "</h3><br/>")

        Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
        ' Forces are divided by 1000 to give kN and moments by 1000 to give kNm. The torsional
        ' moment MomentX is shown with two decimals, the other values with one.
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>N<sub>x,Ed</sub> = " & String.Format("{0:0.0}", Me.NormalForce / 1000) & " kN</td><td></td><td></td><td align='right'>" & LDB.GiveLine(279) & "</td></tr>")
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>y,Ed</sub> = " & String.Format("{0:0.0}", Me.ShearY / 1000) & " kN</td><td></td><td></td><td align='right'>" & LDB.GiveLine(280) & "</td></tr>")
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>z,Ed</sub> = " & String.Format("{0:0.0}", Me.ShearZ / 1000) & " kN</td><td></td><td></td><td align='right'>" & LDB.GiveLine(281) & "</td></tr>")
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Ed</sub> = " & String.Format("{0:0.00}", Me.MomentX / 1000) & " kNm</td><td></td><td></td><td align='right'>" & LDB.GiveLine(227) & "</td></tr>")
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>y,Ed</sub> = " & String.Format("{0:0.0}", Me.MomentY / 1000) & " kNm</td><td></td><td></td><td align='right'>" & LDB.GiveLine(102) & "</td></tr>")
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>z,Ed</sub> = " & String.Format("{0:0.0}", Me.MomentZ / 1000) & " kNm</td><td></td><td></td><td align='right'>" & LDB.GiveLine(103) & "</td></tr>")
        Me.WriteToReport("</table>")

        Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
        ' This table prints only the formulas behind the calculation above; no computed values
        ' appear in it.
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&sigma;<sub>||</sub> = &sigma;<sub>N</sub> + &sigma;<sub>M,y</sub> + &sigma;<sub>M,z</sub></td><td></td><td></td><td align='right'></td></tr>")
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&sigma;<sub>&perp;</sub> = 0</td><td></td><td></td><td align='right'></td></tr>")
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&tau; = V<sub>Ed</sub> S / (I t)</td><td></td><td></td><td align='right'></td></tr>")
        ' The torsion formula shown depends on the shape: one for closed rectangular and box
        ' sections, one for solid and hollow round sections, and a thickness-based form for the
        ' rest. It is text only, since the torsion stresses were read from the taut_* fields.
        Select Case Me.Section.SectionType
            Case JalmeTra.clsSection.SectionTypes.RectangularHSS,
                 JalmeTra.clsSection.SectionTypes.SquareHSS,
                 JalmeTra.clsSection.SectionTypes.RectangularHSS_Reinforced,
                 JalmeTra.clsSection.SectionTypes.SquareHSS_Reinforced,
                 JalmeTra.clsSection.SectionTypes.Box_welded, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&tau;<sub>T</sub> = T<sub>Ed</sub> / (2 A<sub>P</sub> t<sub>f</sub>)</td><td></td><td></td><td align='right'></td></tr>")
            Case JalmeTra.clsSection.SectionTypes.Round,
                JalmeTra.clsSection.SectionTypes.CircularHSS,
                JalmeTra.clsSection.SectionTypes.CastIron, JalmeTra.clsSection.SectionTypes.tube_carre_mince
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&tau;<sub>T</sub> = T<sub>Ed</sub> (0,5w) / I<sub>t</sub></td><td></td><td></td><td align='right'></td></tr>")
            Case Else
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&tau;<sub>T</sub> = T<sub>Ed</sub> t / I<sub>t</sub></td><td></td><td></td><td align='right'></td></tr>")
        End Select
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&sigma;<sub>vM,Ed</sub> = &radic;[&sigma;<sub>||</sub><sup>2</sup> + &sigma;<sub>&perp;</sub><sup>2</sup> + 3 ( (&tau;<sub>||</sub> + &tau;<sub>T</sub>)<sup>2</sup> + &tau;<sub>&perp;</sub><sup>2</sup>) ]</td><td></td><td></td><td align='right'>von Mises</td></tr>")
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td><td></td><td align='right'></td></tr>")
        Me.WriteToReport("</table>")


        ' Reset before the Select; a type with no case below leaves the img src ending at the
        ' resources folder.
        sByN = ""

        Select Case Me.Section.SectionType
            Case JalmeTra.clsSection.SectionTypes.ChannelSection, _
                JalmeTra.clsSection.SectionTypes.ISection, _
                JalmeTra.clsSection.SectionTypes.ReversedChannelSection

                sByN = "Report\sI.png"

            Case JalmeTra.clsSection.SectionTypes.ChannelSection_Reinforced, _
                JalmeTra.clsSection.SectionTypes.ReversedChannelSection_Reinforced, _
                JalmeTra.clsSection.SectionTypes.ISection_Reinforced, _
                JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced
                sByN = "Report\sC.png"

            Case JalmeTra.clsSection.SectionTypes.TSection
                sByN = "Report\sT.png"

            Case JalmeTra.clsSection.SectionTypes.CircularHSS,
                JalmeTra.clsSection.SectionTypes.CastIron, JalmeTra.clsSection.SectionTypes.tube_carre_mince

                sByN = "Report\sCHS.png"

            Case JalmeTra.clsSection.SectionTypes.Angle
                sByN = "Report\sL.png"

            Case JalmeTra.clsSection.SectionTypes.Flat
                sByN = "Report\sFLAT.png"

            Case JalmeTra.clsSection.SectionTypes.Round
                sByN = "Report\sROUND.png"

            Case JalmeTra.clsSection.SectionTypes.RectangularHSS,
                JalmeTra.clsSection.SectionTypes.RectangularHSS_Reinforced,
                JalmeTra.clsSection.SectionTypes.SquareHSS,
                JalmeTra.clsSection.SectionTypes.SquareHSS_Reinforced, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold
                sByN = "Report\sRHS.png"

            Case JalmeTra.clsSection.SectionTypes.Box_welded
                sByN = "Report\sBox.png"

        End Select

        Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

        ' The sketch and the legend image are both addressed by paths built on GetResourcesPath.
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "' align='center'><img src='" & BrimevioFileIO.clsPaths.GetResourcesPath() & sByN & "' width='225'></td><td><img src='" & BrimevioFileIO.clsPaths.GetResourcesPath() & "Report\slegend.png' width='160'></td><td></td></tr>")
        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td><td></td></tr>")
        Me.WriteToReport("</table>")

        Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='2' style='border-collapse:collapse; border:1px solid black'>")
        ' Nine columns. τ⊥ is filled from tauT and τT from tauTorsion, matching the von Mises
        ' formula printed above.
        Me.WriteToReport("<tr><th height='" & Me.LineHeight & "' style='border-left-style: solid; border-bottom-style: solid; border-width: 1px; border-top-color: black;'> </th><th style='border-right-style: solid; border-bottom-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(299) & "</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&sigma;<sub>N</sub> [MPa]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&sigma;<sub>M,y</sub> [MPa]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&sigma;<sub>M,z</sub> [MPa]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&tau;<sub>||</sub> [MPa]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&tau;<sub>&perp;</sub> [MPa]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&tau;<sub>T</sub> [MPa]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>von Mises [MPa]</th></tr>")

        For Each vmp As VonMisesPoints In sbb

            ' One row per point in list order, with every stress divided by 1000000 to give MPa.
            ' Name is inserted as stored: LDB text for most shapes and the degree string for
            ' hollow round ones.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "' style='border-width: 1px; border-color: black; border-left-style: solid;'>" & vmp.Number & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid;'>" & vmp.Name & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", vmp.sigmaN / 1000000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", vmp.sigmaMy / 1000000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", vmp.sigmaMz / 1000000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", vmp.tauII / 1000000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", vmp.tauT / 1000000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", vmp.tauTorsion / 1000000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", vmp.VonMises / 1000000) & "</td></tr>")

        Next

        ' The closing row spans the first eight columns and gives MaxVonMises in the last column.
        Me.WriteToReport("<tr><td colspan=8 height='" & Me.LineHeight & "' style='border-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(294) & "</td><td align='center' style='border-style: solid; border-width: 1px; border-top-color: black;'>" & String.Format("{0:0.0}", Me.MaxVonMises / 1000000) & "</td></tr>")

        Me.WriteToReport("</table>")

        ' Everything below, including the pass or fail bar, is written only when PrintReport is
        ' set; URBiAxial has already been computed either way.
        If Me.PrintReport Then

            ' Plasticity theory
            If (Me.CrossSectionClass = 1 Or Me.CrossSectionClass = 2) AndAlso Me.UsePlasticTheory Then
                Me.WriteToReport("<h3>" & LDB.GiveLine(282) & "</h3><br/>")
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                ' These seven types get an extra line built from texts 151 and 152 around α and β,
                ' before n is printed.
                If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Angle Or
                   Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Flat Or
                   Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Round Or
                   Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.TSection Or
                   Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ReversedISection_Reinforced Or
                   Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ChannelSection_Reinforced Or
                   Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ISection_Reinforced Then

                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & LDB.GiveLine(151) & " &alpha;, &beta; " & LDB.GiveLine(152) & "<td align='right'></td></tr>")
                End If
                ' n is printed with four decimals; it is the same N that set alfa and beta.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>n = N<sub>Ed</sub> / N<sub>pl,Rd</sub> = " & String.Format("{0:0.0000}", N) & "</td><td align='right'> " & LDB.GiveLine(153) & " &alpha;, &beta; </td></tr>")
                Select Case Me.Section.SectionType
                    Case JalmeTra.clsSection.SectionTypes.ChannelSection, _
                        JalmeTra.clsSection.SectionTypes.ISection, _
                        JalmeTra.clsSection.SectionTypes.ReversedChannelSection

                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&alpha; = " & String.Format("{0:0.00}", alfa) & "</td><td align='right'> " & LDB.GiveLine(150) & " </td></tr>")
                        ' A beta above 1 came from 5n and is shown with that formula; a beta of 1
                        ' is the floor and is shown as a bare value. Example: n = 0.3 prints β = 5
                        ' n = 1.50.
                        If beta > 1 Then
                            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = 5 n = " & String.Format("{0:0.00}", beta) & "</td><td align='right'> " & LDB.GiveLine(150) & " </td></tr>")
                        Else
                            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = " & String.Format("{0:0.00}", beta) & "</td><td align='right'> " & LDB.GiveLine(150) & " </td></tr>")
                        End If


                    Case JalmeTra.clsSection.SectionTypes.RectangularHSS, _
                        JalmeTra.clsSection.SectionTypes.SquareHSS, _
                        JalmeTra.clsSection.SectionTypes.RectangularHSS_Reinforced, _
                        JalmeTra.clsSection.SectionTypes.SquareHSS_Reinforced, _
                        JalmeTra.clsSection.SectionTypes.Box_welded, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold

                        ' Below 6 the value came from the formula, so the formula is shown; at 6
                        ' it is the cap, so only the number is printed.
                        If alfa < 6 Then
                            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&alpha; = &beta; = 1,66 / (1-1,13n<sup>2</sup>) = " & String.Format("{0:0.00}", alfa) & "</td><td align='right'> " & LDB.GiveLine(150) & " </td></tr>")
                        Else
                            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&alpha; = &beta; = " & String.Format("{0:0.00}", alfa) & "</td><td align='right'> " & LDB.GiveLine(150) & " </td></tr>")
                        End If
                    ' Covers the round hollow types (2 and 2) as well as every type using 1 and 1.
                    Case Else
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&alpha; = " & String.Format("{0:0.00}", alfa) & "</td><td align='right'> " & LDB.GiveLine(150) & " </td></tr>")
                        Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&beta; = " & String.Format("{0:0.00}", beta) & "</td><td align='right'> " & LDB.GiveLine(150) & " </td></tr>")

                End Select

                ' URY and URZ are shown as they stood when this method was called; the rows below
                ' show the interaction sum URBiAxial.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>y.Ed</sub> / M<sub>N.y.Rd</sub> = " & String.Format("{0:0.00}", Me.URY) & " <td align='right'>(6.31)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>M<sub>z.Ed</sub> / M<sub>N.z.Rd</sub> = " & String.Format("{0:0.00}", Me.URZ) & " <td align='right'>(6.31)</td></tr>")

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & LDB.GiveLine(140) & ":</td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                ' Shows the plastic result URY^alfa + URZ^beta. Example: URY = 0.6, URZ = 0.3,
                ' alfa = 2, beta = 1 gives 0.36 + 0.3 = 0.66.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>[M<sub>y.Ed</sub> / M<sub>N.y.Rd</sub>]<sup>&alpha;</sup>+[M<sub>z.Ed</sub> / M<sub>N.z.Rd</sub>]<sup>&beta;</sup> = " & String.Format("{0:0.00}", Me.URBiAxial) & " <td align='right'>EN 1993-1-1 / (6.41)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("</table>")

            End If

            ' Elastic theory
            If Me.CrossSectionClass = 3 Or Me.CrossSectionClass = 4 Or Me.UsePlasticTheory = False Then

                ' Elastic part, under the same condition as the elastic calculation above: it
                ' prints MaxVonMises, the design strength and their ratio.
                Me.WriteToReport("<h3>" & LDB.GiveLine(283) & "</h3><br/>")

                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&sigma;<sub>vM,Ed</sub> = " & String.Format("{0:0.0}", Me.MaxVonMises / 1000000) & " MPa</td><td></td></tr>")
                ' Design strength Re / SteelGammaMZero, the same divisor used for URBiAxial,
                ' printed with one decimal.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&sigma;<sub>Rd</sub> = f<sub>y</sub> / &gamma;<sub>M0</sub> = " & String.Format("{0:0.0}", (Material.Re / DesignCode.SteelGammaMZero)) & " MPa</td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&sigma;<sub>vM,Ed</sub> / &sigma;<sub>Rd</sub> = " & String.Format("{0:0.00}", Me.URBiAxial) & " <td align='right'>EN 1993-1-1 / (6.1 & 6.42)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("</table>")

            End If

            ' A URBiAxial above 1 prints a failing bar, and a value at or below 1 prints a passing
            ' one. The message joins text 141 or 142 with the national annex and text 143.
            If Me.URBiAxial > 1 Then
                Me.PrintVerificationBar(False, LDB.GiveLine(141) & " " & Me.DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(143))
            End If

            If Me.URBiAxial <= 1 Then
                Me.PrintVerificationBar(True, LDB.GiveLine(142) & " " & Me.DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(143))
            End If

        End If

    End Sub

#End Region 'Private methods used in defining section properties

End Class
