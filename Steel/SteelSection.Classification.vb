#Region "Imports"

Imports BrimevioFileIO
Imports ZenneVan
Imports LanlaRa
Imports JalmeTra

#End Region

Partial Public Class SteelSection

    ''' <summary>
    ''' Reads Section, Material.Re, MomentY, MomentZ, NormalForce and Iyz. Writes alpha, det1, det2,
    ''' ctRatio, ClassOfPart, ClassFormula and EtaPlus on each element, and CrossSectionClass and
    ''' CrossSectionClassDecimal on the class. The report multiplies lengths by 1000 to print mm and
    ''' divides moments and forces by 1000 to print kNm and kN, so lengths are held in metres and
    ''' forces in newtons. Negative NormalForce acts as compression: with no moment it marks every
    ''' element fully compressed.
    ''' </summary>
    Public Sub CalculateCrossSectionClass()

        ' alpha is the neutral-axis angle in radians, gamma the angle of the resultant moment, and
        ' FirstNA the perpendicular offset of the neutral axis from the origin. All three stay
        ' zero when there is no moment, and the report still prints them.
        Dim alpha, gamma, InertiaNA, MomentMax, UpperStressLimit, LowerStressLimit, FirstNA, epsilon As Double
        ' SCE holds the plate elements that get graded. SectionCorners holds only outer corner
        ' points, which are used to find the farthest fibre on each side of the axis.
        Dim SCE As New List(Of SectionElement)
        Dim SectionCorners As New List(Of clsPoint3D)

        ' epsilon scales every slenderness limit with yield strength. Re = 235 gives 1, and Re =
        ' 355 gives sqrt(235/355) = 0.814, so a 33ε limit drops from 33 to about 26.9.
        epsilon = Math.Sqrt(235 / Material.Re)

        ' Each case builds elements in the y-z plane with x = 0. For outstands, StartPoint sits at
        ' the root and EndPoint at the free edge; the outstand grading later relies on this
        ' through det1 and det2.
        Select Case Section.SectionType

            Case clsSection.SectionTypes.i_symm_parallelflanges, clsSection.SectionTypes.h_hot_rolled_section, clsSection.SectionTypes.h_i_welded_section
                ' Welded sections have no root radius, so ri is forced to zero on Section itself
                ' before it enters any c width below.
                If Section.SectionType = clsSection.SectionTypes.h_i_welded_section Then
                    Section.ri = 0.0
                End If
                Dim TopFlangeTopWeb As New SectionElement
                ' Flange element lines sit at the flange mid-thickness, z = h/2 − tf/2, so side
                ' tests measure from the plate centreline rather than its outer face.
                TopFlangeTopWeb.StartPoint = New clsPoint3D(0.0, -(Section.tw / 2 + Section.ri), Section.h / 2 - Section.tf / 2)
                TopFlangeTopWeb.EndPoint = New clsPoint3D(0.0, -Section.w / 2, Section.h / 2 - Section.tf / 2)
                ' Each flange is split at the web into two outstands of width c = w/2 − tw/2 − ri.
                ' For example, w = 0.2, tw = 0.01 and ri = 0.015 give c = 0.08.
                TopFlangeTopWeb.c = Section.w / 2 - Section.tw / 2 - Section.ri
                TopFlangeTopWeb.Name = LDB.GiveLine(248)
                TopFlangeTopWeb.t = Section.tf
                TopFlangeTopWeb.Type = CrossSectionElementType.Outstand
                SCE.Add(TopFlangeTopWeb)

                ' This is the mirror outstand on the positive y side, with the same c. The bottom
                ' flange pair below repeats both outstands at z = −(h/2 − tf/2).
                Dim TopFlangeBottomWeb As New SectionElement
                TopFlangeBottomWeb.StartPoint = New clsPoint3D(0.0, Section.tw / 2 + Section.ri, Section.h / 2 - Section.tf / 2)
                TopFlangeBottomWeb.EndPoint = New clsPoint3D(0.0, Section.w / 2, Section.h / 2 - Section.tf / 2)
                TopFlangeBottomWeb.c = Section.w / 2 - Section.tw / 2 - Section.ri
                TopFlangeBottomWeb.Name = LDB.GiveLine(249)
                TopFlangeBottomWeb.t = Section.tf
                TopFlangeBottomWeb.Type = CrossSectionElementType.Outstand
                SCE.Add(TopFlangeBottomWeb)

                Dim BotFlangeTopWeb As New SectionElement
                BotFlangeTopWeb.StartPoint = New clsPoint3D(0.0, -(Section.tw / 2 + Section.ri), -(Section.h / 2 - Section.tf / 2))
                BotFlangeTopWeb.EndPoint = New clsPoint3D(0.0, -Section.w / 2, -(Section.h / 2 - Section.tf / 2))
                BotFlangeTopWeb.c = Section.w / 2 - Section.tw / 2 - Section.ri
                BotFlangeTopWeb.Name = LDB.GiveLine(250)
                BotFlangeTopWeb.t = Section.tf
                BotFlangeTopWeb.Type = CrossSectionElementType.Outstand
                SCE.Add(BotFlangeTopWeb)

                Dim BotFlangeBottomWeb As New SectionElement
                BotFlangeBottomWeb.StartPoint = New clsPoint3D(0.0, Section.tw / 2 + Section.ri, -(Section.h / 2 - Section.tf / 2))
                BotFlangeBottomWeb.EndPoint = New clsPoint3D(0.0, Section.w / 2, -(Section.h / 2 - Section.tf / 2))
                BotFlangeBottomWeb.c = Section.w / 2 - Section.tw / 2 - Section.ri
                BotFlangeBottomWeb.Name = LDB.GiveLine(251)
                BotFlangeBottomWeb.t = Section.tf
                BotFlangeBottomWeb.Type = CrossSectionElementType.Outstand
                SCE.Add(BotFlangeBottomWeb)

                Dim Web As New SectionElement
                ' The web runs vertically between the root radii at y = 0 and is graded as an
                ' internal part of width h − 2tf − 2ri.
                Web.StartPoint = New clsPoint3D(0.0, 0.0, Section.h / 2 - Section.tf - Section.ri)
                Web.EndPoint = New clsPoint3D(0.0, 0.0, -(Section.h / 2 - Section.tf - Section.ri))
                Web.c = Section.h - 2 * Section.tf - 2 * Section.ri
                Web.Name = LDB.GiveLine(252)
                Web.t = Section.tw
                Web.Type = CrossSectionElementType.Internal
                SCE.Add(Web)

                Dim TopLeftCorner As New clsPoint3D
                Dim TopRightCorner As New clsPoint3D
                Dim BotLeftCorner As New clsPoint3D
                Dim BotRightCorner As New clsPoint3D

                TopLeftCorner.y = -Section.w / 2
                TopLeftCorner.z = Section.h / 2
                SectionCorners.Add(TopLeftCorner)

                TopRightCorner.y = Section.w / 2
                TopRightCorner.z = Section.h / 2
                SectionCorners.Add(TopRightCorner)

                BotLeftCorner.y = -Section.w / 2
                BotLeftCorner.z = -Section.h / 2
                SectionCorners.Add(BotLeftCorner)

                BotRightCorner.y = Section.w / 2
                BotRightCorner.z = -Section.h / 2
                SectionCorners.Add(BotRightCorner)

            ' For angles, enY/epY and enZ/epZ are the extents on the negative and positive sides
            ' of the origin, as the corner points show. Both legs are outstands, each measured
            ' from the inside face of the other leg plus ri.
            Case clsSection.SectionTypes.l_shape
                Dim Web As New SectionElement
                ' The vertical leg starts just above the horizontal leg's root, at z = −(enZ − tf
                ' − ri), and ends at its free tip epZ, so det2 refers to the tip.
                Web.StartPoint = New clsPoint3D(0.0, -Section.enY, -(Section.enZ - Section.tf - Section.ri))
                Web.EndPoint = New clsPoint3D(0.0, -Section.enY, Section.epZ)
                Web.c = Section.h - Section.tw - Section.ri
                Web.Name = LDB.GiveLine(252)
                Web.t = Section.tw
                Web.Type = CrossSectionElementType.Outstand
                SCE.Add(Web)

                Dim Flange As New SectionElement
                ' The horizontal leg runs from its root at y = −(enY − tw − ri) to its free tip at
                ' epY, on the mid-thickness line.
                Flange.StartPoint = New clsPoint3D(0.0, -(Section.enY - Section.tw - Section.ri), -(Section.enZ - Section.tf / 2))
                Flange.EndPoint = New clsPoint3D(0.0, Section.epY, -(Section.enZ - Section.tf / 2))
                Flange.c = Section.w - Section.tw - Section.ri
                Flange.Name = LDB.GiveLine(253)
                Flange.t = Section.tf
                Flange.Type = CrossSectionElementType.Outstand
                SCE.Add(Flange)

                ' Only three corners are stored because the fourth corner of the bounding box lies
                ' in the empty region of the angle.
                Dim TopLeftCorner As New clsPoint3D
                Dim BotLeftCorner As New clsPoint3D
                Dim BotRightCorner As New clsPoint3D

                TopLeftCorner.y = -Section.enY
                TopLeftCorner.z = Section.epZ
                SectionCorners.Add(TopLeftCorner)

                BotLeftCorner.y = -Section.enY
                BotLeftCorner.z = -Section.enZ
                SectionCorners.Add(BotLeftCorner)

                BotRightCorner.y = Section.epY
                BotRightCorner.z = -Section.enZ
                SectionCorners.Add(BotRightCorner)
                ' Iyz is the product of inertia built from four rectangles: the vertical leg split
                ' above and below the origin, and the horizontal leg split either side of the
                ' vertical leg. Each term is area times centroid y times centroid z. Within this
                ' method Iyz is assigned only here, and it feeds InertiaNA below.
                Iyz = -(Section.enY - Section.tw / 2) * Section.epZ / 2 * Section.epZ * Section.tw - (Section.enY - Section.tw / 2) * -Section.enZ / 2 * Section.enZ * Section.tw - (Section.enY - Section.tw) / 2 * -(Section.enZ - Section.tf / 2) * (Section.enY - Section.tw) * Section.tf + Section.epY / 2 * -(Section.enZ - Section.tf / 2) * Section.epY * Section.tf

            ' The tee's flange lies at the bottom, z = −(enZ − tf/2), and its web stands up to epZ
            ' as a single outstand of length h − tf − ri.
            Case clsSection.SectionTypes.tee
                Dim TopFlangeTopWeb As New SectionElement
                TopFlangeTopWeb.StartPoint = New clsPoint3D(0.0, -(Section.tw / 2 + Section.ri), -(Section.enZ - Section.tf / 2))
                TopFlangeTopWeb.EndPoint = New clsPoint3D(0.0, -Section.w / 2, -(Section.enZ - Section.tf / 2))
                TopFlangeTopWeb.c = Section.w / 2 - Section.tw / 2 - Section.ri
                TopFlangeTopWeb.Name = LDB.GiveLine(250)
                TopFlangeTopWeb.t = Section.tf
                TopFlangeTopWeb.Type = CrossSectionElementType.Outstand
                SCE.Add(TopFlangeTopWeb)

                Dim TopFlangeBottomWeb As New SectionElement
                TopFlangeBottomWeb.StartPoint = New clsPoint3D(0.0, Section.tw / 2 + Section.ri, -(Section.enZ - Section.tf / 2))
                TopFlangeBottomWeb.EndPoint = New clsPoint3D(0.0, Section.w / 2, -(Section.enZ - Section.tf / 2))
                TopFlangeBottomWeb.c = Section.w / 2 - Section.tw / 2 - Section.ri
                TopFlangeBottomWeb.Name = LDB.GiveLine(251)
                TopFlangeBottomWeb.t = Section.tf
                TopFlangeBottomWeb.Type = CrossSectionElementType.Outstand
                SCE.Add(TopFlangeBottomWeb)

                Dim Web As New SectionElement
                ' The web starts just above the flange root and ends at its free top, so the
                ' root-versus-tip tests in the outstand grading apply to it.
                Web.StartPoint = New clsPoint3D(0.0, 0.0, -(Section.enZ - Section.tf - Section.ri))
                Web.EndPoint = New clsPoint3D(0.0, 0.0, Section.epZ)
                Web.c = Section.h - Section.tf - Section.ri
                Web.Name = LDB.GiveLine(252)
                Web.t = Section.tw
                Web.Type = CrossSectionElementType.Outstand
                SCE.Add(Web)

                Dim TopLeftCorner As New clsPoint3D
                Dim TopRightCorner As New clsPoint3D
                Dim BotLeftCorner As New clsPoint3D
                Dim BotRightCorner As New clsPoint3D

                ' The top corners sit at the web tip edges ±tw/2 and the bottom corners at the
                ' flange edges ±w/2. Both span ±h/2.
                TopLeftCorner.y = -Section.tw / 2
                TopLeftCorner.z = Section.h / 2
                SectionCorners.Add(TopLeftCorner)

                TopRightCorner.y = Section.tw / 2
                TopRightCorner.z = Section.h / 2
                SectionCorners.Add(TopRightCorner)

                BotLeftCorner.y = -Section.w / 2
                BotLeftCorner.z = -Section.h / 2
                SectionCorners.Add(BotLeftCorner)

                BotRightCorner.y = Section.w / 2
                BotRightCorner.z = -Section.h / 2
                SectionCorners.Add(BotRightCorner)

            ' Hollow rectangular types give four internal parts. The top and bottom walls have
            ' width w − 2tw − 2ri, and the two side walls have height h − 2tf − 2ri.
            Case clsSection.SectionTypes.rectangular_hollow_section, clsSection.SectionTypes.rectangular_hss, clsSection.SectionTypes.square_hollow_section, clsSection.SectionTypes.square_hss, clsSection.SectionTypes.RHSCold, clsSection.SectionTypes.SHSCold
                Dim RightFlangeTop As New SectionElement
                RightFlangeTop.StartPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.tw - Section.ri), Section.h / 2 - Section.tf / 2)
                RightFlangeTop.EndPoint = New clsPoint3D(0.0, Section.w / 2 - Section.tw - Section.ri, Section.h / 2 - Section.tf / 2)
                RightFlangeTop.c = Section.w - 2 * Section.tw - 2 * Section.ri
                RightFlangeTop.Name = LDB.GiveLine(254)
                RightFlangeTop.t = Section.tf
                RightFlangeTop.Type = CrossSectionElementType.Internal
                SCE.Add(RightFlangeTop)

                Dim RightFlangeBottom As New SectionElement
                RightFlangeBottom.StartPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.tw - Section.ri), -(Section.h / 2 - Section.tf / 2))
                RightFlangeBottom.EndPoint = New clsPoint3D(0.0, Section.w / 2 - Section.tw - Section.ri, -(Section.h / 2 - Section.tf / 2))
                RightFlangeBottom.c = Section.w - 2 * Section.tw - 2 * Section.ri
                RightFlangeBottom.Name = LDB.GiveLine(255)
                RightFlangeBottom.t = Section.tf
                RightFlangeBottom.Type = CrossSectionElementType.Internal
                SCE.Add(RightFlangeBottom)

                Dim LeftWeb As New SectionElement
                ' Side walls sit at their mid-thickness, y = ±(w/2 − tw/2), and run between the
                ' inner radii of the top and bottom walls.
                LeftWeb.StartPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.tw / 2), Section.h / 2 - Section.tf - Section.ri)
                LeftWeb.EndPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.tw / 2), -(Section.h / 2 - Section.tf - Section.ri))
                LeftWeb.c = Section.h - 2 * Section.tf - 2 * Section.ri
                LeftWeb.Name = LDB.GiveLine(256)
                LeftWeb.t = Section.tw
                LeftWeb.Type = CrossSectionElementType.Internal
                SCE.Add(LeftWeb)

                Dim RightWeb As New SectionElement
                RightWeb.StartPoint = New clsPoint3D(0.0, Section.w / 2 - Section.tw / 2, Section.h / 2 - Section.tf - Section.ri)
                RightWeb.EndPoint = New clsPoint3D(0.0, Section.w / 2 - Section.tw / 2, -(Section.h / 2 - Section.tf - Section.ri))
                RightWeb.c = Section.h - 2 * Section.tf - 2 * Section.ri
                RightWeb.Name = LDB.GiveLine(257)
                RightWeb.t = Section.tw
                RightWeb.Type = CrossSectionElementType.Internal
                SCE.Add(RightWeb)

                Dim TopLeftCorner As New clsPoint3D
                Dim TopRightCorner As New clsPoint3D
                Dim BotLeftCorner As New clsPoint3D
                Dim BotRightCorner As New clsPoint3D

                TopLeftCorner.y = -Section.w / 2
                TopLeftCorner.z = Section.h / 2
                SectionCorners.Add(TopLeftCorner)

                TopRightCorner.y = Section.w / 2
                TopRightCorner.z = Section.h / 2
                SectionCorners.Add(TopRightCorner)

                BotLeftCorner.y = -Section.w / 2
                BotLeftCorner.z = -Section.h / 2
                SectionCorners.Add(BotLeftCorner)

                BotRightCorner.y = Section.w / 2
                BotRightCorner.z = -Section.h / 2
                SectionCorners.Add(BotRightCorner)

            ' For channels, both flanges run from the web's inner face plus ri out to epY as
            ' outstands. The web, at y = −(enY − tw/2), is internal.
            Case clsSection.SectionTypes.c_profile, clsSection.SectionTypes.u_profile, clsSection.SectionTypes.c_profile_welded
                If Section.SectionType = clsSection.SectionTypes.c_profile_welded Then
                    Section.ri = 0.0
                End If
                Dim LeftFlangeRight As New SectionElement
                ' The flange root is at the web side and the free edge at epY, keeping the
                ' StartPoint-root, EndPoint-tip order.
                LeftFlangeRight.StartPoint = New clsPoint3D(0.0, -(Section.enY - Section.tw - Section.ri), Section.h / 2 - Section.tf / 2)
                LeftFlangeRight.EndPoint = New clsPoint3D(0.0, Section.epY, Section.h / 2 - Section.tf / 2)
                LeftFlangeRight.c = Section.w - Section.tw - Section.ri
                LeftFlangeRight.Name = LDB.GiveLine(254)
                LeftFlangeRight.t = Section.tf
                LeftFlangeRight.Type = CrossSectionElementType.Outstand
                SCE.Add(LeftFlangeRight)

                Dim RightFlangeLeft As New SectionElement
                RightFlangeLeft.StartPoint = New clsPoint3D(0.0, -(Section.enY - Section.tw - Section.ri), -(Section.h / 2 - Section.tf / 2))
                RightFlangeLeft.EndPoint = New clsPoint3D(0.0, Section.epY, -(Section.h / 2 - Section.tf / 2))
                RightFlangeLeft.c = Section.w - Section.tw - Section.ri
                RightFlangeLeft.Name = LDB.GiveLine(255)
                RightFlangeLeft.t = Section.tf
                RightFlangeLeft.Type = CrossSectionElementType.Outstand
                SCE.Add(RightFlangeLeft)

                Dim RightWeb As New SectionElement
                RightWeb.StartPoint = New clsPoint3D(0.0, -(Section.enY - Section.tw / 2), Section.h / 2 - Section.tf - Section.ri)
                RightWeb.EndPoint = New clsPoint3D(0.0, -(Section.enY - Section.tw / 2), -(Section.h / 2 - Section.tf - Section.ri))
                RightWeb.c = Section.h - 2 * Section.tf - 2 * Section.ri
                RightWeb.Name = LDB.GiveLine(252)
                RightWeb.t = Section.tw
                RightWeb.Type = CrossSectionElementType.Internal
                SCE.Add(RightWeb)

                Dim TopLeftCorner As New clsPoint3D
                Dim TopRightCorner As New clsPoint3D
                Dim BotLeftCorner As New clsPoint3D
                Dim BotRightCorner As New clsPoint3D

                TopLeftCorner.y = -Section.enY
                TopLeftCorner.z = Section.h / 2
                SectionCorners.Add(TopLeftCorner)

                TopRightCorner.y = Section.epY
                TopRightCorner.z = Section.h / 2
                SectionCorners.Add(TopRightCorner)

                BotLeftCorner.y = -Section.enY
                BotLeftCorner.z = -Section.h / 2
                SectionCorners.Add(BotLeftCorner)

                BotRightCorner.y = Section.epY
                BotRightCorner.z = -Section.h / 2
                SectionCorners.Add(BotRightCorner)

            Case clsSection.SectionTypes.c_profile_cold_formed
                Dim LeftFlangeRight As New SectionElement
                ' The cold-formed channel uses tw as the thickness for all three parts, including
                ' flange positions and c widths, in place of tf.
                LeftFlangeRight.StartPoint = New clsPoint3D(0.0, -(Section.enY - Section.tw - Section.ri), Section.h / 2 - Section.tw / 2)
                LeftFlangeRight.EndPoint = New clsPoint3D(0.0, Section.epY, Section.h / 2 - Section.tw / 2)
                LeftFlangeRight.c = Section.w - Section.tw - Section.ri
                LeftFlangeRight.Name = LDB.GiveLine(254)
                LeftFlangeRight.t = Section.tw
                LeftFlangeRight.Type = CrossSectionElementType.Outstand
                SCE.Add(LeftFlangeRight)

                Dim RightFlangeLeft As New SectionElement
                RightFlangeLeft.StartPoint = New clsPoint3D(0.0, -(Section.enY - Section.tw - Section.ri), -(Section.h / 2 - Section.tw / 2))
                RightFlangeLeft.EndPoint = New clsPoint3D(0.0, Section.epY, -(Section.h / 2 - Section.tw / 2))
                RightFlangeLeft.c = Section.w - Section.tw - Section.ri
                RightFlangeLeft.Name = LDB.GiveLine(255)
                RightFlangeLeft.t = Section.tw
                RightFlangeLeft.Type = CrossSectionElementType.Outstand
                SCE.Add(RightFlangeLeft)

                Dim RightWeb As New SectionElement
                RightWeb.StartPoint = New clsPoint3D(0.0, -(Section.enY - Section.tw / 2), Section.h / 2 - Section.tw - Section.ri)
                RightWeb.EndPoint = New clsPoint3D(0.0, -(Section.enY - Section.tw / 2), -(Section.h / 2 - Section.tw - Section.ri))
                RightWeb.c = Section.h - 2 * Section.tw - 2 * Section.ri
                RightWeb.Name = LDB.GiveLine(252)
                RightWeb.t = Section.tw
                RightWeb.Type = CrossSectionElementType.Internal
                SCE.Add(RightWeb)

                Dim TopLeftCorner As New clsPoint3D
                Dim TopRightCorner As New clsPoint3D
                Dim BotLeftCorner As New clsPoint3D
                Dim BotRightCorner As New clsPoint3D

                TopLeftCorner.y = -Section.enY
                TopLeftCorner.z = Section.h / 2
                SectionCorners.Add(TopLeftCorner)

                TopRightCorner.y = Section.epY
                TopRightCorner.z = Section.h / 2
                SectionCorners.Add(TopRightCorner)

                BotLeftCorner.y = -Section.enY
                BotLeftCorner.z = -Section.h / 2
                SectionCorners.Add(BotLeftCorner)

                BotRightCorner.y = Section.epY
                BotRightCorner.z = -Section.h / 2
                SectionCorners.Add(BotRightCorner)

            Case clsSection.SectionTypes.box_girder
                Dim LeftFlangeTop As New SectionElement
                ' For the box girder, the top plate has overhangs of width g beyond each web,
                ' graded as outstands, and an internal panel between the webs of width w − 2g −
                ' 2tw. For example, w = 1.0, g = 0.1 and tw = 0.01 give an internal c of 0.78.
                LeftFlangeTop.StartPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.g), Section.epZ - Section.tf / 2)
                LeftFlangeTop.EndPoint = New clsPoint3D(0.0, -Section.w / 2, Section.epZ - Section.tf / 2)
                LeftFlangeTop.c = Section.g
                LeftFlangeTop.Name = LDB.GiveLine(248)
                LeftFlangeTop.t = Section.tf
                LeftFlangeTop.Type = CrossSectionElementType.Outstand
                SCE.Add(LeftFlangeTop)

                Dim LeftFlangeBottom As New SectionElement
                LeftFlangeBottom.StartPoint = New clsPoint3D(0.0, Section.w / 2 - Section.g, Section.epZ - Section.tf / 2)
                LeftFlangeBottom.EndPoint = New clsPoint3D(0.0, Section.w / 2, Section.epZ - Section.tf / 2)
                LeftFlangeBottom.c = Section.g
                LeftFlangeBottom.Name = LDB.GiveLine(249)
                LeftFlangeBottom.t = Section.tf
                LeftFlangeBottom.Type = CrossSectionElementType.Outstand
                SCE.Add(LeftFlangeBottom)

                Dim RightFlangeTop As New SectionElement
                RightFlangeTop.StartPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.g - Section.tw), Section.epZ - Section.tf / 2)
                RightFlangeTop.EndPoint = New clsPoint3D(0.0, Section.w / 2 - Section.g - Section.tw, Section.epZ - Section.tf / 2)
                RightFlangeTop.c = Section.w - 2 * Section.g - 2 * Section.tw
                RightFlangeTop.Name = LDB.GiveLine(254)
                RightFlangeTop.t = Section.tf
                RightFlangeTop.Type = CrossSectionElementType.Internal
                SCE.Add(RightFlangeTop)

                Dim LeftFlangeBotLeft As New SectionElement
                ' Bottom outstands start at the web line w/2 − g and run to ±W2/2, so c is the
                ' difference. W2 = w gives c = g, matching the top overhangs.
                LeftFlangeBotLeft.StartPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.g), -(Section.enZ - Section.tf / 2))
                LeftFlangeBotLeft.EndPoint = New clsPoint3D(0.0, -Section.W2 / 2, -(Section.enZ - Section.tf / 2))
                LeftFlangeBotLeft.c = Section.W2 / 2 - (Section.w / 2 - Section.g)
                LeftFlangeBotLeft.Name = LDB.GiveLine(250)
                LeftFlangeBotLeft.t = Section.tf
                LeftFlangeBotLeft.Type = CrossSectionElementType.Outstand
                SCE.Add(LeftFlangeBotLeft)

                Dim LeftFlangeBotRight As New SectionElement
                LeftFlangeBotRight.StartPoint = New clsPoint3D(0.0, Section.w / 2 - Section.g, -(Section.enZ - Section.tf / 2))
                LeftFlangeBotRight.EndPoint = New clsPoint3D(0.0, Section.W2 / 2, -(Section.enZ - Section.tf / 2))
                LeftFlangeBotRight.c = Section.W2 / 2 - (Section.w / 2 - Section.g)
                LeftFlangeBotRight.Name = LDB.GiveLine(251)
                LeftFlangeBotRight.t = Section.tf
                LeftFlangeBotRight.Type = CrossSectionElementType.Outstand
                SCE.Add(LeftFlangeBotRight)

                Dim RightFlangeBot As New SectionElement
                RightFlangeBot.StartPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.g - Section.tw), -(Section.enZ - Section.tf / 2))
                RightFlangeBot.EndPoint = New clsPoint3D(0.0, Section.w / 2 - Section.g - Section.tw, -(Section.enZ - Section.tf / 2))
                RightFlangeBot.c = Section.w - 2 * Section.g - 2 * Section.tw
                RightFlangeBot.Name = LDB.GiveLine(255)
                RightFlangeBot.t = Section.tf
                RightFlangeBot.Type = CrossSectionElementType.Internal
                SCE.Add(RightFlangeBot)

                Dim Web As New SectionElement
                ' Web lines run between the inner faces of the top and bottom plates at the web
                ' mid-thickness, with c = h − 2tf.
                Web.StartPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.g - Section.tw / 2), Section.epZ - Section.tf)
                Web.EndPoint = New clsPoint3D(0.0, -(Section.w / 2 - Section.g - Section.tw / 2), -(Section.enZ - Section.tf))
                Web.c = Section.h - 2 * Section.tf
                Web.Name = LDB.GiveLine(256)
                Web.t = Section.tw
                Web.Type = CrossSectionElementType.Internal
                SCE.Add(Web)

                Dim RightWeb As New SectionElement
                RightWeb.StartPoint = New clsPoint3D(0.0, Section.w / 2 - Section.g - Section.tw / 2, Section.epZ - Section.tf)
                RightWeb.EndPoint = New clsPoint3D(0.0, Section.w / 2 - Section.g - Section.tw / 2, -(Section.enZ - Section.tf))
                RightWeb.c = Section.h - 2 * Section.tf
                RightWeb.Name = LDB.GiveLine(257)
                RightWeb.t = Section.tw
                RightWeb.Type = CrossSectionElementType.Internal
                SCE.Add(RightWeb)

                ' Corners use the top width w and span from epZ down to −enZ.
                Dim TopLeftCorner As New clsPoint3D
                Dim TopRightCorner As New clsPoint3D
                Dim BotLeftCorner As New clsPoint3D
                Dim BotRightCorner As New clsPoint3D

                TopLeftCorner.y = -Section.w / 2
                TopLeftCorner.z = Section.epZ
                SectionCorners.Add(TopLeftCorner)

                TopRightCorner.y = Section.w / 2
                TopRightCorner.z = Section.epZ
                SectionCorners.Add(TopRightCorner)

                BotLeftCorner.y = -Section.w / 2
                BotLeftCorner.z = -Section.enZ
                SectionCorners.Add(BotLeftCorner)

                BotRightCorner.y = Section.w / 2
                BotRightCorner.z = -Section.enZ
                SectionCorners.Add(BotRightCorner)

            Case clsSection.SectionTypes.circular_hollow_section, clsSection.SectionTypes.circular_hss, clsSection.SectionTypes.tube_carre_mince
                ' Circular tubes get one element that holds the diameter in w and has no end
                ' points. It is graded later by d/t rather than c/t, and its alpha comes from the
                ' circle formula.
                Dim Stirrup As New SectionElement
                Stirrup.w = Section.w
                Stirrup.Name = LDB.GiveLine(261)
                Stirrup.t = Section.tw
                Stirrup.Type = CrossSectionElementType.Internal
                SCE.Add(Stirrup)

            Case clsSection.SectionTypes.solid_bar
                ' Solid bars add corners but no elements. They are set to class 1 directly further
                ' down, so their empty SCE is never indexed.
                Dim TopLeftCorner As New clsPoint3D
                Dim TopRightCorner As New clsPoint3D
                Dim BotLeftCorner As New clsPoint3D
                Dim BotRightCorner As New clsPoint3D

                TopLeftCorner.y = -Section.w / 2
                TopLeftCorner.z = Section.h / 2
                SectionCorners.Add(TopLeftCorner)

                TopRightCorner.y = Section.w / 2
                TopRightCorner.z = Section.h / 2
                SectionCorners.Add(TopRightCorner)

                BotLeftCorner.y = -Section.w / 2
                BotLeftCorner.z = -Section.h / 2
                SectionCorners.Add(BotLeftCorner)

                BotRightCorner.y = Section.w / 2
                BotRightCorner.z = -Section.h / 2
                SectionCorners.Add(BotRightCorner)

            ' Round bars add neither corners nor elements; they are also forced to class 1 further
            ' down.
            Case clsSection.SectionTypes.round_bar
            Case Else
                ' Other types only show a message; SCE and SectionCorners stay empty and the
                ' method carries on.
                MsgBox("section type not supported in cross section classification")
        End Select

        ' calculation of principal axes system
        ' rotational angle
        Dim NAY, NAZ As New clsVector3D
        ' Moments of 0.01 or less about both axes count as none. The else branch then sets every
        ' element's alpha purely from the sign of NormalForce.
        If Math.Abs(MomentY) > 0.01 Or Math.Abs(MomentZ) > 0.01 Then
            ' gamma is the direction of the moment resultant. Atan only returns values between
            ' −π/2 and π/2, so π is added when MomentY is negative to reach the other half-plane.
            ' For example, MomentY = −3 and MomentZ = 3 give atan(−1) + π = 3π/4. When MomentY is
            ' 0, the double division gives ±infinity and Atan returns ±π/2.
            MomentMax = Math.Sqrt(MomentY ^ 2 + MomentZ ^ 2)
            If MomentY < 0 Then
                gamma = Math.Atan(MomentZ / MomentY) + Math.PI
            Else
                gamma = Math.Atan(MomentZ / MomentY)
            End If
            ' alpha is the neutral-axis angle, with tan α = (Iy/Iz)·tan γ. π is added for γ
            ' between π/2 and 3π/2 so that α stays in the same half-plane as γ. With Iy = Iz and γ
            ' = 3π/4, this gives −π/4 + π = 3π/4.
            If gamma > Math.PI / 2 And gamma < 3 / 2 * Math.PI Then
                alpha = Math.Atan(Section.Iy / Section.Iz * Math.Tan(gamma)) + Math.PI
            Else
                alpha = Math.Atan(Section.Iy / Section.Iz * Math.Tan(gamma))
            End If

            'Moment of inertia of the bent section
            InertiaNA = (Section.Iy + Section.Iz) / 2 + (Section.Iy - Section.Iz) / 2 * Math.Cos(2 * gamma) - Iyz * Math.Sin(2 * gamma)

            ' maximum upper and lower z-coordinates
            Dim upperbound, lowerbound As Double
            ' InertiaNA above is the rotated second moment about the axis at angle gamma; with Iy
            ' = Iz and Iyz = 0 it equals Iy for any gamma. upperbound and lowerbound become the
            ' largest perpendicular corner distances on each side of the axis through the origin.
            ' Starting at 0 means a side without corners keeps 0.
            upperbound = 0.0 : lowerbound = 0.0
            Dim N As New clsVector3D
            N.i = 0.0
            ' N is the unit direction of the neutral axis in the y-z plane; its i component stays
            ' 0.
            N.j = Math.Cos(alpha) : N.k = Math.Sin(alpha)
            N.Normalize()
            For Each p As clsPoint3D In SectionCorners
                Dim Pi As New clsVector3D
                Pi.i = 0.0 : Pi.j = p.y : Pi.k = p.z
                ' Because N has unit length, the length of N × P is the perpendicular distance of
                ' corner P from the line through the origin along N.
                Dim IArm As Double = clsMatrixTools.CrossProducts(N, Pi, False).Length()
                Dim a2 As New clsPoint2D : a2.x = 0.0 : a2.y = 0.0
                ' Points go to GetSideOfPointToLine as (z, y) pairs, with the line running from
                ' the origin through (N.k, N.j). The sign of det picks the side.
                Dim s As New clsPoint2D : s.x = N.k : s.y = N.j
                Dim pp As New clsPoint2D : pp.x = p.z : pp.y = p.y
                Dim det As Double = clsMatrixTools.GetSideOfPointToLine(a2, s, pp)

                If det < 0 Then
                    If upperbound < IArm Then
                        upperbound = IArm
                    End If
                ElseIf det > 0 Then
                    If lowerbound < IArm Then
                        lowerbound = IArm
                    End If
                Else
                    ' A corner lying exactly on the axis counts toward both bounds.
                    If upperbound < IArm Then
                        upperbound = IArm
                    End If
                    If lowerbound < IArm Then
                        lowerbound = IArm
                    End If
                End If

            Next

            'Initial solution of bi-symmetric sections
            If Section.SectionType = clsSection.SectionTypes.circular_hollow_section Or Section.SectionType = clsSection.SectionTypes.circular_hss Or Section.SectionType = clsSection.SectionTypes.tube_carre_mince Or Section.SectionType = clsSection.SectionTypes.round_bar Then
                ' Circular sections have no corner points, so both extreme-fibre distances are set
                ' to the radius; otherwise both bounds would stay 0.
                upperbound = Section.w / 2 : lowerbound = Section.w / 2
            End If

            ' upper and lower stress limits
            UpperStressLimit = Section.Area * MomentMax * upperbound / InertiaNA
            ' UpperStressLimit and LowerStressLimit are the axial forces that would give the same
            ' extreme-fibre stress as the moment on each side, Area·M·z/I.
            LowerStressLimit = Section.Area * MomentMax * lowerbound / InertiaNA
            ' FirstNA solves N/A + M·z'/I = 0. The bound cancels, so either branch yields
            ' N·InertiaNA/(Area·MomentMax) whenever the chosen bound is non-zero. For example, N =
            ' −100000, InertiaNA = 1e−4, Area = 0.01 and MomentMax = 50000 give FirstNA = −0.02.
            If NormalForce <= 0 Then
                FirstNA = NormalForce / UpperStressLimit * upperbound
            Else
                FirstNA = NormalForce / LowerStressLimit * lowerbound
            End If

            ' neutral axis coordinates
            Dim v0 As New clsVector3D
            ' v0 is the point on the neutral axis lying FirstNA along the normal to N (angle alpha
            ' + π/2), so the axis is the line through v0 parallel to N.
            v0.i = 0.0 : v0.j = Math.Cos(alpha + Math.PI / 2) * FirstNA : v0.k = Math.Sin(alpha + Math.PI / 2) * FirstNA

            ' setting the position (alpha)
            For Each e As SectionElement In SCE
                ' For tubes, alpha is acos(FirstNA/r)/π, clamped to 0 and 1 beyond the radius.
                ' FirstNA = 0 gives 0.5, and FirstNA = −r gives 1.
                If Section.SectionType = clsSection.SectionTypes.circular_hollow_section Or Section.SectionType = clsSection.SectionTypes.circular_hss Or Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
                    If FirstNA > Section.w / 2 Then
                        e.alpha = 0.0
                    ElseIf FirstNA < -Section.w / 2 Then
                        e.alpha = 1.0
                    Else
                        e.alpha = Math.Acos(FirstNA / (Section.w / 2)) / Math.PI
                    End If
                Else
                    Dim StartP, EndP As New clsVector3D
                    StartP.i = 0 : StartP.j = e.StartPoint.y : StartP.k = e.StartPoint.z
                    EndP.i = 0 : EndP.j = e.EndPoint.y : EndP.k = e.EndPoint.z
                    ' NAY and NAZ are reused here as the perpendicular offsets of the start and
                    ' end points from the neutral axis: the cross product of (point − v0) with
                    ' unit N.
                    Dim StartDist As clsVector3D = clsMatrixTools.VectorSum(StartP, v0, 1, -1)
                    NAY = clsMatrixTools.CrossProducts(StartDist, N, False)
                    Dim EndDist As clsVector3D = clsMatrixTools.VectorSum(EndP, v0, 1, -1)
                    NAZ = clsMatrixTools.CrossProducts(EndDist, N, False)
                    ' This repeats the corner side test, now against the line shifted to v0. det1
                    ' and det2 are kept on the element because outstand grading uses them to tell
                    ' whether the free edge or the root is compressed.
                    Dim a2 As New clsPoint2D : a2.x = v0.k : a2.y = v0.j
                    Dim s As New clsPoint2D : s.x = N.k + v0.k : s.y = N.j + v0.j
                    Dim pp1, pp2 As New clsPoint2D
                    pp1.x = e.StartPoint.z : pp1.y = e.StartPoint.y
                    pp2.x = e.EndPoint.z : pp2.y = e.EndPoint.y
                    e.det1 = clsMatrixTools.GetSideOfPointToLine(a2, s, pp1)
                    e.det2 = clsMatrixTools.GetSideOfPointToLine(a2, s, pp2)
                    ' alpha is the compressed fraction, with the positive side taken as
                    ' compressed. Both ends positive gives 1 and both negative gives 0. An end
                    ' within 1e−5 of the axis follows the other end, and both ends on the axis
                    ' give 0.
                    If e.det1 > 0 And e.det2 > 0 Then
                        e.alpha = 1.0
                    ElseIf e.det1 < 0 And e.det2 < 0 Then
                        e.alpha = 0.0
                    ElseIf Math.Abs(e.det1) < 0.00001 And Math.Abs(e.det2) < 0.00001 Then
                        e.alpha = 0.0
                    ElseIf Math.Abs(e.det1) < 0.00001 And e.det2 > 0 Then
                        e.alpha = 1.0
                    ElseIf e.det1 > 0 And Math.Abs(e.det2) < 0.00001 Then
                        e.alpha = 1.0
                    ElseIf Math.Abs(e.det1) < 0.00001 And e.det2 < 0 Then
                        e.alpha = 0.0
                    ElseIf e.det1 < 0 And Math.Abs(e.det2) < 0.00001 Then
                        e.alpha = 0.0
                    ElseIf e.det1 > 0 And e.det2 < 0 Then
                        ' When the axis crosses the element, alpha is the share of its length from
                        ' the positive start to the axis, taken from the two perpendicular
                        ' distances. For example, start 0.03 and end 0.01 give 0.75. Fractions
                        ' under 0.01 snap to 0 so that tiny slivers skip the partial-compression
                        ' formulas.
                        e.alpha = NAY.Length() / (NAY.Length() + NAZ.Length())
                        If e.alpha < 0.01 Then
                            e.alpha = 0.0
                        End If

                    ElseIf e.det1 < 0 And e.det2 > 0 Then
                        ' Here the end is on the positive side, so the compressed share runs from
                        ' the end point to the axis: NAZ over the sum.
                        e.alpha = NAZ.Length() / (NAY.Length() + NAZ.Length())
                        If e.alpha < 0.01 Then
                            e.alpha = 0.0
                        End If
                    Else
                        ' The branches above cover every sign combination, so this message is
                        ' reached only when det1 or det2 is NaN.
                        MsgBox("Element " & e.Name & " classification failed, y1 = " & e.StartPoint.y & "z1 = " & e.StartPoint.z & " y2 = " & e.EndPoint.y & "z2 = " & e.EndPoint.z)
                    End If
                End If
            Next
        Else
            ' Without moment the whole section carries one stress. Negative NormalForce gives
            ' alpha 1 everywhere; zero or tension gives 0, which later becomes class 1.
            For Each e As SectionElement In SCE
                If NormalForce < 0 Then
                    e.alpha = 1.0
                Else
                    e.alpha = 0.0
                End If
            Next
        End If

        ' Calculation part 1: internal compression part

        Dim psi As Double = -1
        ' psi and kSigma are shared across the loop and are overwritten for each element before
        ' use.
        Dim kSigma As Double
        ' Upperlimitaftert5_3c is the ceiling that turns class-4 excess into a fraction. For c/t =
        ' 50 against a 42ε = 42 limit, ClassOfPart = 4 + 8/958 = 4.008. A ratio above 1000 would
        ' push the integer part to 5.
        Dim Upperlimitaftert5_3c As Integer = 1000

        ' internal compression part
        For Each CrossSectionElement As SectionElement In SCE

            ' ClassOfPart holds the class in its integer part and the position within that class's
            ' band in its fraction. For an internal part in pure compression with ε = 1 and c/t =
            ' 35, it is 2 + (35 − 33)/(38 − 33) = 2.4.
            CrossSectionElement.ctRatio = CrossSectionElement.c / CrossSectionElement.t

            If CrossSectionElement.Type = CrossSectionElementType.Internal Then

                ' Tubes skip the internal-part grading because their single element is graded by
                ' d/t further down.
                If Not (Section.SectionType = clsSection.SectionTypes.circular_hollow_section Or Section.SectionType = clsSection.SectionTypes.circular_hss Or Section.SectionType = clsSection.SectionTypes.tube_carre_mince) Then
                    ' alpha 0 is graded as if compressed here, but the end of the loop resets it
                    ' to class 1.
                    If CrossSectionElement.alpha = 1.0 Or CrossSectionElement.alpha = 0.0 Then
                        If CrossSectionElement.ctRatio <= 33 * epsilon Then
                            CrossSectionElement.ClassOfPart = 1 + CrossSectionElement.ctRatio / (33 * epsilon)
                            CrossSectionElement.ClassFormula = "c / t &le; 33 &epsilon;"
                            CrossSectionElement.EtaPlus = 33 * epsilon
                        ElseIf CrossSectionElement.ctRatio <= 38 * epsilon And CrossSectionElement.ctRatio > 33 * epsilon Then
                            CrossSectionElement.ClassOfPart = 2 + (CrossSectionElement.ctRatio - 33 * epsilon) / (38 * epsilon - 33 * epsilon)
                            CrossSectionElement.ClassFormula = "c / t &le; 38 &epsilon;"
                            CrossSectionElement.EtaPlus = 38 * epsilon
                        ElseIf CrossSectionElement.ctRatio <= 42 * epsilon And CrossSectionElement.ctRatio > 38 * epsilon Then
                            CrossSectionElement.ClassOfPart = 3 + (CrossSectionElement.ctRatio - 38 * epsilon) / (42 * epsilon - 38 * epsilon)
                            CrossSectionElement.ClassFormula = "c / t &le; 42 &epsilon;"
                            CrossSectionElement.EtaPlus = 42 * epsilon
                        Else
                            CrossSectionElement.ClassOfPart = 4 + (CrossSectionElement.ctRatio - 42 * epsilon) / (Upperlimitaftert5_3c - 42 * epsilon)
                            CrossSectionElement.ClassFormula = "c / t > 42 &epsilon;"
                            CrossSectionElement.EtaPlus = 42 * epsilon
                        End If
                    ElseIf CrossSectionElement.alpha > 0.0 And CrossSectionElement.alpha < 1.0 Then
                        ' psi is the end-stress ratio of a linear stress that crosses zero at the
                        ' compressed fraction alpha. alpha 0.75 gives −1/3, 0.5 gives −1, and 0.25
                        ' gives −3.
                        psi = -(1.0 - CrossSectionElement.alpha) / CrossSectionElement.alpha
                        ' The class 1 and 2 limits switch formula at alpha 0.5. With α = 0.75 and
                        ' ε = 1, the class 1 limit is 396/(13·0.75 − 1) = 45.3, so c/t = 40 gives
                        ' 1 + 40/45.3 = 1.88.
                        If CrossSectionElement.alpha > 0.5 And CrossSectionElement.ctRatio <= 396 * epsilon / (13 * CrossSectionElement.alpha - 1) Then
                            CrossSectionElement.ClassOfPart = 1 + CrossSectionElement.ctRatio / (396 * epsilon / (13 * CrossSectionElement.alpha - 1))
                            CrossSectionElement.ClassFormula = "c / t &le; 396 &epsilon; / (13&alpha;-1)"
                            CrossSectionElement.EtaPlus = 396 * epsilon / (13 * CrossSectionElement.alpha - 1)
                        ElseIf CrossSectionElement.alpha <= 0.5 And CrossSectionElement.ctRatio <= 36 * epsilon / CrossSectionElement.alpha Then
                            CrossSectionElement.ClassOfPart = 1 + CrossSectionElement.ctRatio / (36 * epsilon / CrossSectionElement.alpha)
                            CrossSectionElement.ClassFormula = "c / t &le; 36 &epsilon; / &alpha;"
                            CrossSectionElement.EtaPlus = 36 * epsilon / CrossSectionElement.alpha
                        ElseIf CrossSectionElement.alpha > 0.5 And CrossSectionElement.ctRatio <= 456 * epsilon / (13 * CrossSectionElement.alpha - 1) And CrossSectionElement.ctRatio > 396 * epsilon / (13 * CrossSectionElement.alpha - 1) Then
                            CrossSectionElement.ClassOfPart = 2 + (CrossSectionElement.ctRatio - 396 * epsilon / (13 * CrossSectionElement.alpha - 1)) / (456 * epsilon / (13 * CrossSectionElement.alpha - 1) - 396 * epsilon / (13 * CrossSectionElement.alpha - 1))
                            CrossSectionElement.ClassFormula = "c / t &le; 456 &epsilon; / (13&alpha;-1)"
                            CrossSectionElement.EtaPlus = 456 * epsilon / (13 * CrossSectionElement.alpha - 1)
                        ElseIf CrossSectionElement.alpha <= 0.5 And CrossSectionElement.ctRatio <= 41.5 * epsilon / CrossSectionElement.alpha And CrossSectionElement.ctRatio > 36 * epsilon / CrossSectionElement.alpha Then
                            CrossSectionElement.ClassOfPart = 2 + (CrossSectionElement.ctRatio - 36 * epsilon / CrossSectionElement.alpha) / (41.5 * epsilon / CrossSectionElement.alpha - 36 * epsilon / CrossSectionElement.alpha)
                            CrossSectionElement.ClassFormula = "c / t &le; 41,5 &epsilon; / &alpha;"
                            CrossSectionElement.EtaPlus = 41.5 * epsilon / (CrossSectionElement.alpha)
                        ElseIf psi > -1 And CrossSectionElement.ctRatio <= 42 * epsilon / (0.67 + 0.33 * (psi)) Then
                            CrossSectionElement.ClassOfPart = 3 + (CrossSectionElement.ctRatio - 456 * epsilon / (13 * CrossSectionElement.alpha - 1)) / (42 * epsilon / (0.67 + 0.33 * psi) - 456 * epsilon / (13 * CrossSectionElement.alpha - 1))
                            CrossSectionElement.ClassFormula = "c / t &le; 42 &epsilon; / (0,67+0,33&psi;)"
                            CrossSectionElement.EtaPlus = 42 * epsilon / (0.67 + 0.33 * psi)
                        ElseIf psi <= -1 And CrossSectionElement.ctRatio <= 62 * epsilon * (1 - psi) * Math.Sqrt(-psi) Then
                            CrossSectionElement.ClassOfPart = 3 + (CrossSectionElement.ctRatio - 41.5 * epsilon / CrossSectionElement.alpha) / (62 * epsilon * (1 - psi) * Math.Sqrt(-psi) - 41.5 * epsilon / (CrossSectionElement.alpha))
                            CrossSectionElement.ClassFormula = "c / t &le; 64 &epsilon; (1-&psi;) &radic;(-&psi;)"
                            CrossSectionElement.EtaPlus = 62 * epsilon * (1 - psi) * Math.Sqrt(-psi)
                        ElseIf psi > -1 And CrossSectionElement.ctRatio > 42 * epsilon / (0.67 + 0.33 * psi) Then
                            CrossSectionElement.ClassOfPart = 4 + (CrossSectionElement.ctRatio - 42 * epsilon / (0.67 + 0.33 * psi)) / (Upperlimitaftert5_3c - 42 * epsilon / (0.67 + 0.33 * psi))
                            CrossSectionElement.ClassFormula = "c / t > 42 &epsilon; / (0,67+0,33&psi;)"
                            CrossSectionElement.EtaPlus = 42 * epsilon / (0.67 + 0.33 * psi)
                        ElseIf psi <= -1 And CrossSectionElement.ctRatio > 62 * epsilon * (1 - psi) * Math.Sqrt(-psi) Then
                            CrossSectionElement.ClassOfPart = 4 + (CrossSectionElement.ctRatio - 62 * epsilon * (1 - psi) * Math.Sqrt(-psi)) / (Upperlimitaftert5_3c - 62 * epsilon * (1 - psi) * Math.Sqrt(-psi))
                            CrossSectionElement.ClassFormula = "c / t > 64 &epsilon; (1-&psi;) &radic;(-&psi;)"
                            CrossSectionElement.EtaPlus = 62 * epsilon * (1 - psi) * Math.Sqrt(-psi)
                        Else
                            MsgBox("Calculation error in Table 5.2 part 1")

                        End If

                    Else
                        ' An alpha outside 0..1, such as NaN, lands here and leaves ClassOfPart as
                        ' it was.
                        MsgBox("Calculation error in Table 5.2 part 1")
                    End If
                End If
            End If

            ' outstand compression part
            If CrossSectionElement.Type = CrossSectionElementType.Outstand Then
                ' Outstands in uniform compression use limits of 9ε, 10ε and 14ε. With ε = 1 and
                ' c/t = 12, ClassOfPart is 3 + (12 − 10)/4 = 3.5.
                If CrossSectionElement.alpha = 1.0 Or CrossSectionElement.alpha = 0.0 Then
                    If CrossSectionElement.ctRatio <= 9 * epsilon Then
                        CrossSectionElement.ClassOfPart = 1 + CrossSectionElement.ctRatio / (9 * epsilon)
                        CrossSectionElement.ClassFormula = "c / t &le; 9 &epsilon;"
                        CrossSectionElement.EtaPlus = 9 * epsilon
                    ElseIf CrossSectionElement.ctRatio <= 10 * epsilon And CrossSectionElement.ctRatio > 9 * epsilon Then
                        CrossSectionElement.ClassOfPart = 2 + (CrossSectionElement.ctRatio - 9 * epsilon) / (10 * epsilon - 9 * epsilon)
                        CrossSectionElement.ClassFormula = "c / t &le; 10 &epsilon;"
                        CrossSectionElement.EtaPlus = 10 * epsilon
                    ElseIf CrossSectionElement.ctRatio <= 14 * epsilon And CrossSectionElement.ctRatio > 10 * epsilon Then
                        CrossSectionElement.ClassOfPart = 3 + (CrossSectionElement.ctRatio - 10 * epsilon) / (14 * epsilon - 10 * epsilon)
                        CrossSectionElement.ClassFormula = "c / t &le; 14 &epsilon;"
                        CrossSectionElement.EtaPlus = 14 * epsilon
                    Else
                        CrossSectionElement.ClassOfPart = 4 + (CrossSectionElement.ctRatio - 14 * epsilon) / (Upperlimitaftert5_3c - 14 * epsilon)
                        CrossSectionElement.ClassFormula = "c / t > 14 &epsilon;"
                        CrossSectionElement.EtaPlus = 14 * epsilon
                    End If
                ElseIf CrossSectionElement.alpha < 1.0 And CrossSectionElement.alpha > 0.0 And CrossSectionElement.det2 > 0.0 Then
                    psi = -(1.0 - CrossSectionElement.alpha) / CrossSectionElement.alpha
                    ' alpha below 0.25 would give psi below −3; for example, alpha 0.1 gives −9,
                    ' which is clamped to −3.
                    If psi < -3.0 Then
                        psi = -3.0
                    End If
                    kSigma = 0.57 - 0.21 * psi + 0.07 * psi ^ 2
                    If CrossSectionElement.ctRatio <= 9 * epsilon / CrossSectionElement.alpha Then
                        CrossSectionElement.ClassOfPart = 1 + CrossSectionElement.ctRatio / (9 * epsilon / CrossSectionElement.alpha)
                        CrossSectionElement.ClassFormula = "c / t &le; 9 &epsilon; / &alpha;"
                        CrossSectionElement.EtaPlus = 9 * epsilon / CrossSectionElement.alpha
                    ElseIf CrossSectionElement.ctRatio <= 10 * epsilon / CrossSectionElement.alpha And CrossSectionElement.ctRatio > 9 * epsilon / CrossSectionElement.alpha Then
                        CrossSectionElement.ClassOfPart = 2 + (CrossSectionElement.ctRatio - 9 * epsilon / CrossSectionElement.alpha) / (10 * epsilon / CrossSectionElement.alpha - 9 * epsilon / CrossSectionElement.alpha)
                        CrossSectionElement.ClassFormula = "c / t &le; 10 &epsilon; / &alpha;"
                        CrossSectionElement.EtaPlus = 10 * epsilon / CrossSectionElement.alpha
                    ElseIf CrossSectionElement.ctRatio <= 21 * epsilon * Math.Sqrt(kSigma) And CrossSectionElement.ctRatio > 10 * epsilon / (CrossSectionElement.alpha) Then
                        CrossSectionElement.ClassOfPart = 3 + (CrossSectionElement.ctRatio - 10 * epsilon / (CrossSectionElement.alpha)) / (21 * epsilon * Math.Sqrt(kSigma) - 10 * epsilon / (CrossSectionElement.alpha))
                        CrossSectionElement.ClassFormula = "c / t &le; 21 &epsilon; &radic;k<sub>&sigma;</sub>"
                        CrossSectionElement.EtaPlus = 21 * epsilon * Math.Sqrt(kSigma)
                    Else
                        CrossSectionElement.ClassOfPart = 4 + (CrossSectionElement.ctRatio - 21 * epsilon * Math.Sqrt(kSigma)) / (Upperlimitaftert5_3c - 21 * epsilon * Math.Sqrt(kSigma))
                        CrossSectionElement.ClassFormula = "c / t > 21 &epsilon; &radic;k<sub>&sigma;</sub>"
                        CrossSectionElement.EtaPlus = 21 * epsilon * Math.Sqrt(kSigma)
                    End If
                ElseIf CrossSectionElement.alpha < 1.0 And CrossSectionElement.alpha > 0.0 And CrossSectionElement.det1 > 0 Then
                    psi = -(1.0 - CrossSectionElement.alpha) / CrossSectionElement.alpha
                    If psi < -1.0 Then
                        psi = -1.0
                    End If
                    kSigma = 1.7 - 5 * psi + 17.1 * psi ^ 2
                    ' The class 1 and 2 limits divide by α√α; for α = 0.64, 9ε/0.512 = 17.6ε.
                    If CrossSectionElement.ctRatio <= 9 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha)) Then
                        CrossSectionElement.ClassOfPart = 1 + CrossSectionElement.ctRatio / (9 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha)))
                        CrossSectionElement.ClassFormula = "c / t &le; 9 &epsilon; / (&alpha; &radic;&alpha;)"
                        CrossSectionElement.EtaPlus = 9 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha))
                    ElseIf CrossSectionElement.ctRatio <= 10 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha)) And CrossSectionElement.ctRatio > 9 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha)) Then
                        CrossSectionElement.ClassOfPart = 2 + (CrossSectionElement.ctRatio - 9 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha))) / (10 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha)) - 9 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha)))
                        CrossSectionElement.ClassFormula = "c / t &le; 10 &epsilon; / (&alpha; &radic;&alpha;)"
                        CrossSectionElement.EtaPlus = 10 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha))
                    ElseIf CrossSectionElement.ctRatio <= 21 * epsilon * Math.Sqrt(kSigma) And CrossSectionElement.ctRatio > 10 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha)) Then
                        CrossSectionElement.ClassOfPart = 3 + (CrossSectionElement.ctRatio - 10 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha))) / (21 * epsilon * Math.Sqrt(kSigma) - 10 * epsilon / (CrossSectionElement.alpha * Math.Sqrt(CrossSectionElement.alpha)))
                        CrossSectionElement.ClassFormula = "c / t &le; 21 &epsilon; &radic;k<sub>&sigma;</sub>"
                        CrossSectionElement.EtaPlus = 21 * epsilon * Math.Sqrt(kSigma)
                    Else
                        CrossSectionElement.ClassOfPart = 4 + (CrossSectionElement.ctRatio - 21 * epsilon * Math.Sqrt(kSigma)) / (Upperlimitaftert5_3c - 21 * epsilon * Math.Sqrt(kSigma))
                        CrossSectionElement.ClassFormula = "c / t > 21 &epsilon; &radic;k<sub>&sigma;</sub>"
                        CrossSectionElement.EtaPlus = 21 * epsilon * Math.Sqrt(kSigma)
                    End If
                Else
                    ' Partial alpha always comes with one positive det, so only an alpha such as
                    ' NaN reaches this message.
                    MsgBox("Calculation error in Table 5.2 part 2")
                End If
            End If

            ' For angles with both legs fully compressed, each element's grade is replaced by a
            ' whole-section check on h/t and (h + w)/2t, which yields only class 3 or 4. Item(0)
            ' and Item(1) are the web and flange in insertion order, which holds because sorting
            ' happens after this loop.
            If Section.SectionType = clsSection.SectionTypes.l_shape Then
                If SCE.Item(0).alpha = 1.0 And SCE.Item(1).alpha = 1.0 Then
                    If Section.h / Section.tw <= 15 * epsilon And (Section.h + Section.w) / (2 * Section.tw) <= 11.5 * epsilon Then
                        ' With h = w = 0.1, tw = 0.01 and ε = 1, h/t = 10 and (h + w)/2t = 10. The
                        ' ratios are 0.667 and 0.870, and the smaller one gives ClassOfPart 3.667.
                        Dim kh1 As Double = Section.h / Section.tw / (15 * epsilon)
                        Dim kh2 As Double = (Section.h + Section.w) / (2 * Section.tw) / (11.5 * epsilon)
                        If kh1 > kh2 Then
                            kh1 = kh2
                        End If
                        CrossSectionElement.ClassOfPart = 3 + kh1
                        CrossSectionElement.ClassFormula = "h / t &le; 15 &epsilon;: (h+w) / 2t &le; 11.5 &epsilon;"
                        CrossSectionElement.EtaPlus = 11.5 * epsilon
                    ElseIf Section.h / Section.tw > 15 * epsilon Then
                        CrossSectionElement.ClassOfPart = 4 + (Section.h / Section.tw - 15 * epsilon) / (Upperlimitaftert5_3c - 15 * epsilon)
                        CrossSectionElement.ClassFormula = "h / t > 15 &epsilon;"
                        CrossSectionElement.EtaPlus = 15 * epsilon
                    ElseIf (Section.h + Section.w) / (2 * Section.tw) > 11.5 * epsilon Then
                        CrossSectionElement.ClassOfPart = 4 + ((Section.h + Section.w) / (2 * Section.tw) - 11.5 * epsilon) / (Upperlimitaftert5_3c - 11.5 * epsilon)
                        CrossSectionElement.ClassFormula = "(h+w) / 2t > 11.5 &epsilon;"
                        CrossSectionElement.EtaPlus = 11.5 * epsilon
                    Else
                        ' Only a NaN ratio, for example from tw = 0, fails all three tests and
                        ' reaches this message.
                        MsgBox("Calculation error in Table 5.2 part 3")

                    End If
                End If
            End If

            ' Tubes use d/t limits of 50, 70 and 90 times ε². With ε = 1 and d/t = 60, ClassOfPart
            ' is 2 + 10/20 = 2.5.
            If Section.SectionType = clsSection.SectionTypes.circular_hollow_section Or Section.SectionType = clsSection.SectionTypes.circular_hss Or Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
                If Section.w / Section.tw <= 50 * epsilon ^ 2 Then
                    CrossSectionElement.ClassOfPart = 1 + (Section.w / Section.tw) / (50 * epsilon ^ 2)
                    CrossSectionElement.ClassFormula = "d / t &le; 50 &epsilon;<sup>2</sup>"
                    CrossSectionElement.EtaPlus = 50 * epsilon ^ 2
                ElseIf Section.w / Section.tw <= 70 * epsilon ^ 2 And Section.w / Section.tw > 50 * epsilon ^ 2 Then
                    CrossSectionElement.ClassOfPart = 2 + (Section.w / Section.tw - 50 * epsilon ^ 2) / (70 * epsilon ^ 2 - 50 * epsilon ^ 2)
                    CrossSectionElement.ClassFormula = "d / t &le; 70 &epsilon;<sup>2</sup>"
                    CrossSectionElement.EtaPlus = 70 * epsilon ^ 2
                ElseIf Section.w / Section.tw <= 90 * epsilon ^ 2 And Section.w / Section.tw > 70 * epsilon ^ 2 Then
                    CrossSectionElement.ClassOfPart = 3 + (Section.w / Section.tw - 70 * epsilon ^ 2) / (90 * epsilon ^ 2 - 70 * epsilon ^ 2)
                    CrossSectionElement.ClassFormula = "d / t &le; 90 &epsilon;<sup>2</sup>"
                    CrossSectionElement.EtaPlus = 90 * epsilon ^ 2
                Else
                    CrossSectionElement.ClassOfPart = 4 + (Section.w / Section.tw - 90 * epsilon ^ 2) / (Upperlimitaftert5_3c - 90 * epsilon ^ 2)
                    CrossSectionElement.ClassFormula = "d / t > 90 &epsilon;<sup>2</sup>"
                    CrossSectionElement.EtaPlus = 90 * epsilon ^ 2
                End If
                ' Pure tension without moment, or a neutral axis at or beyond the radius, ends as
                ' class 1 regardless of d/t.
                If Math.Abs(MomentY) < 0.01 And Math.Abs(MomentZ) < 0.01 And NormalForce > 0 Then
                    CrossSectionElement.ClassOfPart = 1
                ElseIf (Math.Abs(MomentY) > 0.01 Or Math.Abs(MomentZ) > 0.01) And FirstNA >= Section.w / 2 Then
                    CrossSectionElement.ClassOfPart = 1
                End If

            End If

            ' Any element with no compressed part becomes class 1. This runs last in the loop, so
            ' it also overrides the angle and tube results.
            If CrossSectionElement.alpha <= 0.0 Then
                CrossSectionElement.ClassOfPart = 1.0
            End If

        Next

        ' Sorting ascending and then reversing puts the worst element first, for the class, the
        ' decimal index and the report table.
        SCE.Sort(Function(x, y) x.ClassOfPart.CompareTo(y.ClassOfPart))
        SCE.Reverse()

        ' index of part (i.e. up to 3 decimal digits)
        CrossSectionClassDecimal = 0.0

        Dim i As Integer = 0
        ' Bars have no elements, so they are fixed at class 1 instead of reading SCE.Item(0).
        If Section.SectionType = clsSection.SectionTypes.solid_bar Or Section.SectionType = clsSection.SectionTypes.round_bar Then
            CrossSectionClassDecimal = 1.0
            CrossSectionClass = 1
        Else
            ' The section class is the integer part of the worst element's ClassOfPart.
            CrossSectionClass = CInt(Math.Floor(SCE.Item(0).ClassOfPart))
            For Each s As SectionElement In SCE
                ' Each element adds its ClassOfPart scaled by 0.001^i in ranked order, so the
                ' first term dominates and later ones break ties. For example, 3.5, 2.4 and 1.2
                ' give 3.5 + 0.0024 + 0.0000012 = 3.5024012.
                CrossSectionClassDecimal = CrossSectionClassDecimal + s.ClassOfPart * 0.001 ^ i
                i = i + 1
            Next

        End If

        If PrintReport Then

            WriteToReport("<h3>" & LDB.GiveLine(264) & "</h3><br>")

            ' plot of cross section with neutral axis
            Dim secplot As New CrossSectionPlot
            ' The image is saved under ReportFolder with the PictureID prefix; the img tag below
            ' refers to it by the same relative name.
            secplot.FilePath = ReportFolder & PictureID & "csclplot.png"
            secplot.Section = Section
            secplot.Width = 500
            secplot.Height = 500
            ' The plot receives FirstNA and alpha exactly as computed above. The axis line is
            ' drawn only when a moment is non-zero.
            secplot.ZNa = FirstNA
            secplot.Alpha = alpha
            If MomentY <> 0 Or MomentZ <> 0 Then
                secplot.DrawNA = True
            End If
            ' Draw writes the image file before the HTML that references it is emitted.
            secplot.Draw()


            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            ' rowspan 9 lets the image cell sit beside this row and the eight rows that follow.
            WriteToReport("<tr><td height='" & LineHeight & "' rowspan='9' align='center'><img src='" & PictureID & "csclplot.png' height='250' alt='csclplot'></td><td></td><td></td></tr>")

            ' Values are formatted with fixed decimals: epsilon to three places, moments to two
            ' and the axial force to one.
            WriteToReport("<tr><td height='" & LineHeight & "'>&epsilon; = &radic;(235 / f<sub>y</sub>) = " & String.Format("{0:0.000}", epsilon) & "</td><td align='right'></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>y</sub> = " & Material.Re & " MPa</td><td align='right'></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,Ed</sub> = " & String.Format("{0:0.00}", MomentY / 1000) & " kNm</td><td align='right'></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z,Ed</sub> = " & String.Format("{0:0.00}", MomentZ / 1000) & " kNm</td><td align='right'></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>x,Ed</sub> = " & String.Format("{0:0.0}", NormalForce / 1000) & " kN</td><td align='right'></td></tr>")

            ' alpha and gamma are converted from radians to whole degrees; for example, π/4 prints
            ' as 45.
            WriteToReport("<tr><td height='" & LineHeight & "'>&alpha; = " & String.Format("{0:0}", alpha / Math.PI * 180) & " &deg;</td><td align='right'>" & LDB.GiveLine(271) & "</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>&theta; = " & String.Format("{0:0}", gamma / Math.PI * 180) & " &deg;</td><td align='right'>" & LDB.GiveLine(272) & "</td></tr>")

            ' z' is printed in mm only when the axis lies within 0.7 times the bounding diagonal
            ' and a moment exists.
            If Math.Abs(FirstNA) < 0.7 * Math.Sqrt(Section.h ^ 2 + Section.w ^ 2) And (MomentY <> 0 Or MomentZ <> 0) Then
                WriteToReport("<tr><td height='" & LineHeight & "'>z' = " & String.Format("{0:0}", FirstNA * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(273) & "</td></tr>")
            Else
                ' The blank row keeps the row count that the image's rowspan expects.
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            End If
            WriteToReport("</table>")



            WriteToReport("<h3>" & LDB.GiveLine(265) & "</h3><br>")

            If Section.SectionType = clsSection.SectionTypes.solid_bar Or Section.SectionType = clsSection.SectionTypes.round_bar Then

                'Class 1 sections
                WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                ' Bars get a single text line instead of the element table.
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(270) & "</td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("</table>")
            Else

                WriteToReport("<table width='" & PageWidth & "' cellpadding='5' style='border-collapse:collapse; border:1px solid black'>")

                ' Tubes label the size column d and print s.w/s.t, since their element holds the
                ' diameter in w.
                If Section.SectionType = clsSection.SectionTypes.circular_hollow_section Or Section.SectionType = clsSection.SectionTypes.circular_hss Or Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
                    WriteToReport("<tr><th height='" & LineHeight & "' style='border-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(266) & "</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>d [mm]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>t [mm]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>d / t</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&alpha; %</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(268) & "</th ><th style='border-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(267) & "</th></tr>")
                Else
                    WriteToReport("<tr><th height='" & LineHeight & "' style='border-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(266) & "</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>c [mm]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>t [mm]</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>c / t</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>&alpha; %</th><th style='border-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(268) & "</th ><th style='border-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(267) & "</th></tr>")
                End If

                ' Rows come out in SCE order, which is now worst first.
                For Each s As SectionElement In SCE
                    If Section.SectionType = clsSection.SectionTypes.circular_hollow_section Or Section.SectionType = clsSection.SectionTypes.circular_hss Or Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
                        WriteToReport("<tr><td height='" & LineHeight & "' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & s.Name & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", s.w * 1000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", s.t * 1000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", s.w / s.t) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0}", s.alpha * 100) & "</td><td style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & s.ClassFormula & " = " & String.Format("{0:0.0}", s.EtaPlus) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & Math.Floor(s.ClassOfPart) & "</td></tr>")
                    Else

                        ' Each row prints c and t in mm, c/t, alpha as a percentage, the governing
                        ' formula with its limit EtaPlus, and the integer class.
                        WriteToReport("<tr><td height='" & LineHeight & "' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & s.Name & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", s.c * 1000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", s.t * 1000) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0.0}", s.ctRatio) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & String.Format("{0:0}", s.alpha * 100) & "</td><td style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & s.ClassFormula & " = " & String.Format("{0:0.0}", s.EtaPlus) & "</td><td align='center' style='border-width: 1px; border-color: black; border-right-style: solid; border-left-style: solid;'>" & Math.Floor(s.ClassOfPart) & "</td></tr>")
                    End If
                Next

                ' The closing row spans six columns and shows the overall CrossSectionClass under
                ' the class column.
                WriteToReport("<tr><td colspan=6 height='" & LineHeight & "' style='border-style: solid; border-width: 1px; border-top-color: black;'>" & LDB.GiveLine(269) & "</td><td align='center' style='border-style: solid; border-width: 1px; border-top-color: black;'>" & CrossSectionClass & "</td></tr>")
                WriteToReport("</table>")

                WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("</table>")
            End If

            ' Class 4 or higher fails the verification bar; classes below 4 pass with the same
            ' message text.
            If CrossSectionClass >= 4 Then
                PrintVerificationBar(False, LDB.GiveLine(260) & " " & CrossSectionClass & " " & LDB.GiveLine(262))
            End If


            If CrossSectionClass < 4 Then
                PrintVerificationBar(True, LDB.GiveLine(260) & " " & CrossSectionClass & " " & LDB.GiveLine(262))
            End If


        End If

    End Sub

End Class
