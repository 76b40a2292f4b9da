' Models one welded truss joint: a chord plus up to four braces (two diagonals and an upper and
' lower vertical). It reads each member's section, material and orientation to get the joint
' geometry and classify the joint type. It then takes axial forces and rotated moments at the
' joint for one load combination at a time and sets the buckling flags. CalculateJointParameters
' must run before CalculateJointForces, because it sets the chord result index, the alfa angles
' and JointType that the force step reads. The public usage-ratio fields and the Report text hold
' the results, and clearUsageRatios zeroes the ratios between runs.
Imports ZenneVan
Imports JalmeTra

Partial Public Class TrussJoint
    Public ReportPath As String, _sReportFolder As String = "", ReportName As String = "", SimpleReportPath As String
    ''' <summary>
    ''' Aisc, Eurocode or other
    ''' </summary>
    Public oDesignCode As JalmeTra.DesignCode
    ''' <summary>
    ''' Chord results are read at DiagonalConnectionPointNumber. Each brace is read at whichever end
    ''' node has the same Name as JointNode, and any brace may be Nothing.
    ''' </summary>
    Public Chord As JalmeTra.clsBeam
    ''' <summary>
    ''' Matched to member ends only by Name. Its x, y, z coordinates also give the distance along
    ''' the chord used to find the result point.
    ''' </summary>
    Public JointNode As JalmeTra.clsNode
    Public VerticalUpper As JalmeTra.clsBeam
    Public Diagonal1 As JalmeTra.clsBeam
    Public Diagonal2 As JalmeTra.clsBeam
    Public VerticalLower As JalmeTra.clsBeam
    ''' <summary>
    ''' Gap between  2 members
    ''' </summary>
    Public g As Double
    ''' <summary>
    ''' Overlap joint eccentricity
    ''' </summary>
    Public a As Double
    Public Name As String
    ''' <summary>
    ''' Ratio brace width / chord width (useless for circular section)
    ''' </summary>
    Private Beta As Double
    ''' <summary>
    ''' overlap ratio
    ''' </summary>
    Private LambdaOv As Double
    ''' <summary>
    ''' Radian and degree forms of the acute angle between the chord axis and each brace axis,
    ''' filled by CalculateJointParameters.
    ''' </summary>
    Private theta1, theta2, theta3, theta4, theta1Deg, theta2Deg, theta3Deg, theta4Deg As Double
    ''' <summary>
    ''' Chord depth
    ''' </summary>
    Private h0, b0 As Double
    ''' <summary>
    ''' Chord wall thickness
    ''' </summary>
    Private t0 As Double
    ''' <summary>
    ''' Chord yield stress
    ''' </summary>
    Private fy0 As Double
    ''' <summary>
    ''' False for CHS and tube_carre_mince sections, where height and width are both taken from the
    ''' section's w. True for every other section type.
    ''' </summary>
    Private RectangularTube0 As Boolean
    ''' <summary>
    ''' Suffix 0 is the chord, 1 is filled from Diagonal1, 2 from Diagonal2, 3 from VerticalUpper
    ''' and 4 from VerticalLower. Brace thickness comes from the section's tw, while the chord's
    ''' comes from tf.
    ''' </summary>
    Private h1, b1, t1, fy1 As Double
    Private RectangularTube1 As Boolean
    Private h2, b2, t2, fy2 As Double
    Private RectangularTube2 As Boolean
    Private h3, b3, t3, fy3 As Double
    Private RectangularTube3 As Boolean
    Private h4, b4, t4, fy4 As Double
    Private RectangularTube4 As Boolean
    Private Table78Valid As Boolean = True
    ''' <summary>
    ''' Set to -1 by clearUsageRatios.
    ''' </summary>
    Private table78Combination As Integer
    ''' <summary>
    ''' Axial forces for the combination last passed to CalculateJointForces. A brace that is
    ''' Nothing, or has no end named like the joint node, keeps its previous value.
    ''' </summary>
    Private N0, N1, N2, N3, N4 As Double
    ''' <summary>
    ''' In-plane and out-of-plane moments: the member's local j and k moment components rotated by
    ''' that member's alfa angle.
    ''' </summary>
    Private M0, M1, M2, M3, M4 As Double
    Private M0op, M1op, M2op, M3op, M4op As Double
    ''' <summary>
    ''' Set by the joint-type rules in CalculateJointForces. A flag not named in the branch that
    ''' runs keeps its earlier value.
    ''' </summary>
    Private Buckling1 As Boolean
    Private Buckling2 As Boolean
    Private Buckling3 As Boolean
    Private buckling4 As Boolean
    ''' <summary>
    ''' Each lies between 0 and 90 degrees because it comes from Asin of a value clamped to the
    ''' range 0 to 1.
    ''' </summary>
    Private alfa0Deg, Alfa1Deg, Alfa2Deg, Alfa3Deg, Alfa4Deg As Double
    ''' <summary>
    ''' Each check has a per-brace ratio (1 to 4), an overall ratio and a matching combination
    ''' field.
    ''' </summary>
    Public UR, URFaceFailure1, URFaceFailure2, URFaceFailure3, URFaceFailure4, URFacefailure As Double
    Public URFaceFailureCombination, URFaceFailure1Combination, URFaceFailure2Combination, URFaceFailure3Combination, URFaceFailure4Combination As Integer
    Public URChordShear1, URChordShear2, URChordShear3, URChordShear4, URChordShear As Double
    Public URChordShearCombination, URChordShear1Combination, URChordShear2Combination, URChordShear3Combination, URChordShear4Combination As Integer
    Public URBraceFailure1, URBraceFailure2, URBraceFailure3, URBraceFailure4, URBraceFailure As Double
    Public URBraceFailureCombination, URBraceFailure1Combination, URBraceFailure2Combination, URBraceFailure3Combination, URBraceFailure4Combination As Integer
    Public URPunching1, URPunching2, URPunching3, URPunching4, URPunching As Double
    Public URPunchingCombination, URPunching1Combination, URPunching2Combination, URPunching3Combination, URPunching4Combination As Integer
    Public URBuckling1, URBuckling2, URBuckling3, URBuckling4, URBuckling As Double
    Public URBuckling1Combination, URBuckling2Combination, URBuckling3Combination, URBuckling4Combination, URBucklingCombination As Double
    Public URWeld1, URWeld2, URWeld3, URWeld4, URWeld As Double
    Public URWeldCombination, URWeld1Combination, URWeld2Combination, URWeld3Combination, URWeld4Combination As Integer
    Public URElement1combination As Integer
    Public URElement1 As Double
    Public URElement2combination As Integer
    Public URElement2 As Double
    Public URElement3combination As Integer
    Public URElement3 As Double
    Public URElement4combination As Integer
    Public URElement4 As Double
    ''' <summary>
    ''' Index into the chord's result point lists, found from combination 0 and reused for every
    ''' combination.
    ''' </summary>
    Private DiagonalConnectionPointNumber As Integer
    Public LDB As New JalmeTra.LanguageDataBase(LanguageDataBase.Report.Report3dONG)
    Public printReport As Boolean = False
    ''' <summary>
    ''' Zeroes every ratio field and sets table78Combination to -1. The other combination fields and
    ''' Table78Valid are left as they are.
    ''' </summary>
    Private Sub clearUsageRatios()
        table78Combination = -1
        Me.UR = 0.0
        Me.URFaceFailure1 = 0.0
        Me.URFaceFailure2 = 0.0
        Me.URFaceFailure3 = 0.0
        Me.URFaceFailure4 = 0.0
        Me.URFacefailure = 0.0
        Me.URChordShear = 0
        Me.URChordShear1 = 0.0
        Me.URChordShear2 = 0.0
        Me.URChordShear3 = 0.0
        Me.URChordShear4 = 0.0
        Me.URBraceFailure1 = 0.0
        Me.URBraceFailure2 = 0.0
        Me.URBraceFailure3 = 0.0
        Me.URBraceFailure4 = 0.0
        Me.URBraceFailure = 0.0
        Me.URPunching1 = 0.0
        Me.URPunching2 = 0.0
        Me.URPunching3 = 0.0
        Me.URPunching4 = 0.0
        Me.URPunching = 0.0
        Me.URBuckling1 = 0.0
        Me.URBuckling2 = 0.0
        Me.URBuckling3 = 0.0
        Me.URBuckling4 = 0.0
        Me.URBuckling = 0.0
        Me.URWeld1 = 0.0
        Me.URWeld2 = 0.0
        Me.URWeld3 = 0.0
        Me.URWeld4 = 0.0
        Me.URWeld = 0.0
        Me.URElement1 = 0.0
        Me.URElement2 = 0.0
        Me.URElement3 = 0.0
        Me.URElement4 = 0.0

    End Sub
    ''' <summary>
    ''' Pulls the joint-end forces of the chord and each present brace from the given combination's
    ''' results. It then decides which braces count for buckling. It depends on
    ''' CalculateJointParameters having run first.
    ''' </summary>
    Private Sub CalculateJointForces(ByVal CombinationNumber As Integer)
        ' The chord is not read at an end but at the interior point where the joint node lies on
        ' it.
        N0 = Me.Chord.Results(CombinationNumber).ForcePoints(Me.DiagonalConnectionPointNumber).Vector.i
        ' Rotates the moment by alfa0 (degrees converted with 2π/360) so M0 lies along the brace
        ' plane. For example, alfa0 = 90 gives M0 = k-moment and M0op = -j-moment, and alfa0 = 0
        ' leaves M0 = j-moment and M0op = k-moment.
        M0 = Math.Cos(2 * Math.PI * Me.alfa0Deg / 360) * Me.Chord.Results(CombinationNumber).MomentPoints(Me.DiagonalConnectionPointNumber).Vector.j + Math.Sin(2 * Math.PI * Me.alfa0Deg / 360) * Me.Chord.Results(CombinationNumber).MomentPoints(Me.DiagonalConnectionPointNumber).Vector.k
        M0op = -Math.Sin(2 * Math.PI * Me.alfa0Deg / 360) * Me.Chord.Results(CombinationNumber).MomentPoints(Me.DiagonalConnectionPointNumber).Vector.j + Math.Cos(2 * Math.PI * Me.alfa0Deg / 360) * Me.Chord.Results(CombinationNumber).MomentPoints(Me.DiagonalConnectionPointNumber).Vector.k
        If IsNothing(Me.VerticalUpper) = False Then
            ' Start at the joint means result point 0 is used.
            If Me.VerticalUpper.StartNode.Name = Me.JointNode.Name Then
                N3 = Me.VerticalUpper.Results(CombinationNumber).ForcePoints(0).Vector.i
                M3 = Math.Cos(2 * Math.PI * Me.Alfa3Deg / 360) * Me.VerticalUpper.Results(CombinationNumber).MomentPoints(0).Vector.j + Math.Sin(2 * Math.PI * Me.Alfa3Deg / 360) * Me.VerticalUpper.Results(CombinationNumber).MomentPoints(0).Vector.k
                M3op = -Math.Sin(2 * Math.PI * Me.Alfa3Deg / 360) * Me.VerticalUpper.Results(CombinationNumber).MomentPoints(0).Vector.j + Math.Cos(2 * Math.PI * Me.Alfa3Deg / 360) * Me.VerticalUpper.Results(CombinationNumber).MomentPoints(0).Vector.k
            End If
            ' End at the joint means the last point is used. If both node names matched, this
            ' branch runs second and its values win.
            If Me.VerticalUpper.EndNode.Name = Me.JointNode.Name Then
                N3 = Me.VerticalUpper.Results(CombinationNumber).ForcePoints(Me.VerticalUpper.Results(CombinationNumber).ForcePoints.Count - 1).Vector.i
                ' MomentPoints is indexed with the ForcePoints count, so both lists must have the
                ' same length.
                M3 = Math.Cos(2 * Math.PI * Me.Alfa3Deg / 360) * Me.VerticalUpper.Results(CombinationNumber).MomentPoints(Me.VerticalUpper.Results(CombinationNumber).ForcePoints.Count - 1).Vector.j + Math.Sin(2 * Math.PI * Me.Alfa3Deg / 360) * Me.VerticalUpper.Results(CombinationNumber).MomentPoints(Me.VerticalUpper.Results(CombinationNumber).ForcePoints.Count - 1).Vector.k
                M3op = -Math.Sin(2 * Math.PI * Me.Alfa3Deg / 360) * Me.VerticalUpper.Results(CombinationNumber).MomentPoints(Me.VerticalUpper.Results(CombinationNumber).ForcePoints.Count - 1).Vector.j + Math.Cos(2 * Math.PI * Me.Alfa3Deg / 360) * Me.VerticalUpper.Results(CombinationNumber).MomentPoints(Me.VerticalUpper.Results(CombinationNumber).ForcePoints.Count - 1).Vector.k
            End If
        End If
        If IsNothing(Me.VerticalLower) = False Then
            If Me.VerticalLower.StartNode.Name = Me.JointNode.Name Then
                N4 = Me.VerticalLower.Results(CombinationNumber).ForcePoints(0).Vector.i
                M4 = Math.Cos(2 * Math.PI * Me.Alfa4Deg / 360) * Me.VerticalLower.Results(CombinationNumber).MomentPoints(0).Vector.j + Math.Sin(2 * Math.PI * Me.Alfa4Deg / 360) * Me.VerticalLower.Results(CombinationNumber).MomentPoints(0).Vector.k
                M4op = -Math.Sin(2 * Math.PI * Me.Alfa4Deg / 360) * Me.VerticalLower.Results(CombinationNumber).MomentPoints(0).Vector.j + Math.Cos(2 * Math.PI * Me.Alfa4Deg / 360) * Me.VerticalLower.Results(CombinationNumber).MomentPoints(0).Vector.k
            End If
            If Me.VerticalLower.EndNode.Name = Me.JointNode.Name Then
                N4 = Me.VerticalLower.Results(CombinationNumber).ForcePoints(Me.VerticalLower.Results(CombinationNumber).ForcePoints.Count - 1).Vector.i
                M4 = Math.Cos(2 * Math.PI * Me.Alfa4Deg / 360) * Me.VerticalLower.Results(CombinationNumber).MomentPoints(Me.VerticalLower.Results(CombinationNumber).ForcePoints.Count - 1).Vector.j + Math.Sin(2 * Math.PI * Me.Alfa4Deg / 360) * Me.VerticalLower.Results(CombinationNumber).MomentPoints(Me.VerticalLower.Results(CombinationNumber).ForcePoints.Count - 1).Vector.k
                M4op = -Math.Sin(2 * Math.PI * Me.Alfa4Deg / 360) * Me.VerticalLower.Results(CombinationNumber).MomentPoints(Me.VerticalLower.Results(CombinationNumber).ForcePoints.Count - 1).Vector.j + Math.Cos(2 * Math.PI * Me.Alfa4Deg / 360) * Me.VerticalLower.Results(CombinationNumber).MomentPoints(Me.VerticalLower.Results(CombinationNumber).ForcePoints.Count - 1).Vector.k
            End If
        End If
        If IsNothing(Me.Diagonal1) = False Then
            If Me.Diagonal1.StartNode.Name = Me.JointNode.Name Then
                Me.N1 = Me.Diagonal1.Results(CombinationNumber).ForcePoints(0).Vector.i
                Me.M1 = Math.Cos(2 * Math.PI * Me.Alfa1Deg / 360) * Me.Diagonal1.Results(CombinationNumber).MomentPoints(0).Vector.j + Math.Sin(2 * Math.PI * Me.Alfa1Deg / 360) * Me.Diagonal1.Results(CombinationNumber).MomentPoints(0).Vector.k
                Me.M1op = -Math.Sin(2 * Math.PI * Me.Alfa1Deg / 360) * Me.Diagonal1.Results(CombinationNumber).MomentPoints(0).Vector.j + Math.Cos(2 * Math.PI * Me.Alfa1Deg / 360) * Me.Diagonal1.Results(CombinationNumber).MomentPoints(0).Vector.k
            End If
            If Me.Diagonal1.EndNode.Name = Me.JointNode.Name Then
                N1 = Me.Diagonal1.Results(CombinationNumber).ForcePoints(Me.Diagonal1.Results(CombinationNumber).ForcePoints.Count - 1).Vector.i
                M1 = Math.Cos(2 * Math.PI * Me.Alfa1Deg / 360) * Me.Diagonal1.Results(CombinationNumber).MomentPoints(Me.Diagonal1.Results(CombinationNumber).ForcePoints.Count - 1).Vector.j + Math.Sin(2 * Math.PI * Me.Alfa1Deg / 360) * Me.Diagonal1.Results(CombinationNumber).MomentPoints(Me.Diagonal1.Results(CombinationNumber).ForcePoints.Count - 1).Vector.k
                M1op = -Math.Sin(2 * Math.PI * Me.Alfa1Deg / 360) * Me.Diagonal1.Results(CombinationNumber).MomentPoints(Me.Diagonal1.Results(CombinationNumber).ForcePoints.Count - 1).Vector.j + Math.Cos(2 * Math.PI * Me.Alfa1Deg / 360) * Me.Diagonal1.Results(CombinationNumber).MomentPoints(Me.Diagonal1.Results(CombinationNumber).ForcePoints.Count - 1).Vector.k
            End If
        End If
        If IsNothing(Me.Diagonal2) = False Then
            If Me.Diagonal2.StartNode.Name = Me.JointNode.Name Then
                Me.N2 = Me.Diagonal2.Results(CombinationNumber).ForcePoints(0).Vector.i
                Me.M2 = Math.Cos(2 * Math.PI * Me.Alfa2Deg / 360) * Me.Diagonal2.Results(CombinationNumber).MomentPoints(0).Vector.j + Math.Sin(2 * Math.PI * Me.Alfa2Deg / 360) * Me.Diagonal2.Results(CombinationNumber).MomentPoints(0).Vector.k
                Me.M2op = -Math.Sin(2 * Math.PI * Me.Alfa2Deg / 360) * Me.Diagonal2.Results(CombinationNumber).MomentPoints(0).Vector.j + Math.Cos(2 * Math.PI * Me.Alfa2Deg / 360) * Me.Diagonal2.Results(CombinationNumber).MomentPoints(0).Vector.k
            End If
            If Me.Diagonal2.EndNode.Name = Me.JointNode.Name Then
                N2 = Me.Diagonal2.Results(CombinationNumber).ForcePoints(Me.Diagonal2.Results(CombinationNumber).ForcePoints.Count - 1).Vector.i
                M2 = Math.Cos(2 * Math.PI * Me.Alfa2Deg / 360) * Me.Diagonal2.Results(CombinationNumber).MomentPoints(Me.Diagonal2.Results(CombinationNumber).ForcePoints.Count - 1).Vector.j + Math.Sin(2 * Math.PI * Me.Alfa2Deg / 360) * Me.Diagonal2.Results(CombinationNumber).MomentPoints(Me.Diagonal2.Results(CombinationNumber).ForcePoints.Count - 1).Vector.k
                M2op = -Math.Sin(2 * Math.PI * Me.Alfa2Deg / 360) * Me.Diagonal2.Results(CombinationNumber).MomentPoints(Me.Diagonal2.Results(CombinationNumber).ForcePoints.Count - 1).Vector.j + Math.Cos(2 * Math.PI * Me.Alfa2Deg / 360) * Me.Diagonal2.Results(CombinationNumber).MomentPoints(Me.Diagonal2.Results(CombinationNumber).ForcePoints.Count - 1).Vector.k
            End If
        End If
        ' Joint types other than those listed leave all four flags unchanged.
        Select Case Me.JointType
            Case Is = TrussJoint.jointTypes.X, TrussJoint.jointTypes.T, TrussJoint.jointTypes.Y
                Me.Buckling1 = True
                Me.Buckling2 = True
                Me.Buckling3 = True
                Me.buckling4 = True
            Case Is = TrussJoint.jointTypes.N
                ' And binds tighter than Or, so this is true when N1 and N3 are both positive or
                ' both negative. If either is zero, both flags become False.
                If Me.N1 > 0.0 And Me.N3 > 0.0 Or Me.N1 < 0.0 And Me.N3 < 0.0 Then
                    Me.Buckling1 = True
                    Me.Buckling3 = True
                Else
                    Me.Buckling1 = False
                    Me.Buckling3 = False
                End If
            Case Is = TrussJoint.jointTypes.K
                If Me.N1 > 0.0 And Me.N2 > 0.0 Or Me.N1 < 0.0 And Me.N2 < 0.0 Then
                    Me.Buckling1 = True
                    Me.Buckling2 = True

                Else
                    Me.Buckling1 = False
                    Me.Buckling2 = False
                End If
            Case Is = TrussJoint.jointTypes.KT
                'buckling brace 1 and brace 2
                If Me.N1 > 0 And Me.N2 > 0 Or Me.N1 < 0 And Me.N2 < 0 Then
                    Me.Buckling1 = True
                    Me.Buckling2 = True
                    Me.Buckling3 = True
                Else
                    Me.Buckling1 = False
                    Me.Buckling2 = False
                    Me.Buckling3 = False

                    ' For example, N1 = -100, N2 = 80 and N3 = 50 give N3/N1 = -0.5, which leaves
                    ' Buckling1 False, and N3/N2 = 0.625, which sets Buckling2 and Buckling3. A
                    ' zero diagonal force makes the quotient infinite or NaN, and only +∞ passes
                    ' the test.
                    If N3 / N1 > 0.4 Then Me.Buckling1 = True : Me.Buckling3 = True
                    If N3 / N2 > 0.4 Then Me.Buckling2 = True : Me.Buckling3 = True

                End If
        End Select
    End Sub
    ''' <summary>
    ''' Derives thickness, yield, oriented depth/width, tube flag, alfa and theta for the chord and
    ''' each present brace. It then classifies JointType from which braces exist, caps yield values
    ''' and finds the chord result point at the joint node.
    ''' </summary>
    Private Sub CalculateJointParameters()
        ' Normal to the joint plane: the cross product of the chord's local x axis with a brace's
        ' local x axis. When both are present, Diagonal1 overrides VerticalUpper. With neither
        ' present, the vector stays as constructed.
        Dim brace As New clsVector3D
        If IsNothing(Me.VerticalUpper) = False Then
            brace = clsMatrixTools.CrossProducts(Me.Chord.SpaceBase(0), Me.VerticalUpper.SpaceBase(0), True)
        End If
        If IsNothing(Me.Diagonal1) = False Then
            brace = clsMatrixTools.CrossProducts(Me.Chord.SpaceBase(0), Me.Diagonal1.SpaceBase(0), True)
        End If


        Me.t0 = Me.Chord.Section.tf
        Me.fy0 = Me.Chord.Material.Re
        ' The absolute dot product of the joint-plane normal with the member's third local axis is
        ' clamped to 1 so Asin stays in its domain after rounding.
        Dim dcos As Double = Math.Abs(clsMatrixTools.ScalarProduct(brace, Me.Chord.SpaceBase(2)))
        If dcos > 1.0 Then dcos = 1.0
        Me.alfa0Deg = clsMath.RadiansToDegrees(Math.Asin(dcos))
        ' Because alfa is at most 90, the swap happens exactly when it is 45 or more. For example,
        ' a 200 by 100 section (h = 200, w = 100) at alfa 60 gets h0 = 100 and b0 = 200.
        If Me.alfa0Deg >= 45.0 And Me.alfa0Deg <= 135.0 Or Me.alfa0Deg >= 225.0 And Me.alfa0Deg <= 315.0 Then
            Me.h0 = Me.Chord.Section.w
            Me.b0 = Me.Chord.Section.h
        Else
            Me.h0 = Me.Chord.Section.h
            Me.b0 = Me.Chord.Section.w
        End If
        ' Runs after the orientation test, so a round or thin square tube always ends with depth
        ' and width both equal to w, whatever its alfa.
        If Me.Chord.Section.SectionType = clsSection.SectionTypes.CHS Or Me.Chord.Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
            Me.RectangularTube0 = False
            Me.h0 = Me.Chord.Section.w
            Me.b0 = Me.Chord.Section.w
        Else
            Me.RectangularTube0 = True
        End If

        If IsNothing(Me.VerticalUpper) = False Then
            'b1=b2=b3 = diam (circular sect) or w (rect section)
            'h1=h2=h3 = diam or h
            Me.t3 = Me.VerticalUpper.Section.tw
            Me.fy3 = Me.VerticalUpper.Material.Re

            Dim dcos2 As Double = Math.Abs(clsMatrixTools.ScalarProduct(brace, Me.VerticalUpper.SpaceBase(2)))
            If dcos2 > 1.0 Then dcos2 = 1.0
            Me.Alfa3Deg = clsMath.RadiansToDegrees(Math.Asin(dcos2))
            If Me.Alfa3Deg >= 45.0 And Me.Alfa3Deg <= 135.0 Or Me.Alfa3Deg >= 225.0 And Me.Alfa3Deg <= 315.0 Then
                Me.h3 = Me.VerticalUpper.Section.w
                Me.b3 = Me.VerticalUpper.Section.h
            Else
                Me.h3 = Me.VerticalUpper.Section.h
                Me.b3 = Me.VerticalUpper.Section.w
            End If
            ' The Asin of the axis dot product, then π/2 minus its absolute value, gives the acute
            ' angle between the axes. For example, axes 60° apart give dot 0.5, Asin 30° and theta
            ' 60°, and axes 120° apart give dot -0.5, Asin -30° and again theta 60°.
            Me.theta3 = Math.Asin(clsMatrixTools.ScalarProduct(Me.Chord.SpaceBase(0), Me.VerticalUpper.SpaceBase(0)))
            theta3 = CType((Math.PI / 2.0), Double) - Math.Abs(theta3)
            theta3Deg = theta3 * 180.0 / Math.PI

            If Me.VerticalUpper.Section.SectionType = clsSection.SectionTypes.CHS Or Me.VerticalUpper.Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
                Me.RectangularTube3 = False
                Me.h3 = Me.VerticalUpper.Section.w
                Me.b3 = Me.VerticalUpper.Section.w
            Else
                Me.RectangularTube3 = True
            End If
        End If
        If IsNothing(Me.VerticalLower) = False Then
            'b1=b2=b4 = diam (circular sect) or w (rect section)
            'h1=h2=h4 = diam or h
            Me.t4 = Me.VerticalLower.Section.tw
            Me.fy4 = Me.VerticalLower.Material.Re
            Dim dcos3 As Double = Math.Abs(clsMatrixTools.ScalarProduct(brace, Me.VerticalLower.SpaceBase(2)))
            If dcos3 > 1.0 Then dcos3 = 1.0
            Me.Alfa4Deg = clsMath.RadiansToDegrees(Math.Asin(dcos3))
            If Me.Alfa4Deg >= 45.0 And Me.Alfa4Deg <= 135.0 Or Me.Alfa4Deg >= 225.0 And Me.Alfa4Deg <= 315.0 Then
                Me.h4 = Me.VerticalLower.Section.w
                Me.b4 = Me.VerticalLower.Section.h
            Else
                Me.h4 = Me.VerticalLower.Section.h
                Me.b4 = Me.VerticalLower.Section.w
            End If

            Me.theta4 = Math.Asin(clsMatrixTools.ScalarProduct(Me.Chord.SpaceBase(0), Me.VerticalLower.SpaceBase(0)))
            theta4 = CType((Math.PI / 2.0), Double) - Math.Abs(theta4)
            theta4Deg = theta4 * 180.0 / Math.PI

            If Me.VerticalLower.Section.SectionType = clsSection.SectionTypes.CHS Or Me.VerticalLower.Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
                Me.RectangularTube4 = False
                Me.h4 = Me.VerticalLower.Section.w
                Me.b4 = Me.VerticalLower.Section.w
            Else
                Me.RectangularTube4 = True
            End If
        End If

        If IsNothing(Me.Diagonal1) = False Then
            'h1 = diam or h
            Me.t1 = Me.Diagonal1.Section.tw
            Me.fy1 = Me.Diagonal1.Material.Re
            Dim dcos4 As Double = Math.Abs(clsMatrixTools.ScalarProduct(brace, Me.Diagonal1.SpaceBase(2)))
            If dcos4 > 1.0 Then dcos4 = 1.0
            Me.Alfa1Deg = clsMath.RadiansToDegrees(Math.Asin(dcos4))
            If Me.Alfa1Deg >= 45.0 And Me.Alfa1Deg <= 135.0 Or Me.Alfa1Deg >= 225.0 And Me.Alfa1Deg <= 315.0 Then
                Me.h1 = Me.Diagonal1.Section.w
                Me.b1 = Me.Diagonal1.Section.h
            Else
                Me.h1 = Me.Diagonal1.Section.h
                Me.b1 = Me.Diagonal1.Section.w
            End If

            Me.theta1 = Math.Asin(clsMatrixTools.ScalarProduct(Me.Chord.SpaceBase(0), Me.Diagonal1.SpaceBase(0)))
            theta1 = CType((Math.PI / 2.0), Double) - Math.Abs(theta1)
            theta1Deg = theta1 * 180.0 / Math.PI

            If Me.Diagonal1.Section.SectionType = clsSection.SectionTypes.CHS Or Me.Diagonal1.Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
                Me.RectangularTube1 = False
                Me.h1 = Me.Diagonal1.Section.w
                Me.b1 = Me.Diagonal1.Section.w
            Else
                Me.RectangularTube1 = True
            End If
        End If

        If IsNothing(Me.Diagonal2) = False Then
            Me.t2 = Me.Diagonal2.Section.tw
            Me.fy2 = Me.Diagonal2.Material.Re

            Dim dcos5 As Double = Math.Abs(clsMatrixTools.ScalarProduct(brace, Me.Diagonal2.SpaceBase(2)))
            If dcos5 > 1.0 Then dcos5 = 1.0
            Me.Alfa2Deg = clsMath.RadiansToDegrees(Math.Asin(dcos5))
            If Me.Alfa2Deg >= 45.0 And Me.Alfa2Deg <= 135.0 Or Me.Alfa2Deg >= 225.0 And Me.Alfa2Deg <= 315.0 Then
                Me.h2 = Me.Diagonal2.Section.w
                Me.b2 = Me.Diagonal2.Section.h
            Else
                Me.h2 = Me.Diagonal2.Section.h
                Me.b2 = Me.Diagonal2.Section.w
            End If

            Me.theta2 = Math.Asin(clsMatrixTools.ScalarProduct(Me.Chord.SpaceBase(0), Me.Diagonal2.SpaceBase(0)))
            theta2 = CType((Math.PI / 2.0), Double) - Math.Abs(theta2)
            theta2Deg = theta2 * 180.0 / Math.PI

            If Me.Diagonal2.Section.SectionType = clsSection.SectionTypes.CHS Or Me.Diagonal2.Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
                Me.RectangularTube2 = False
                Me.h2 = Me.Diagonal2.Section.w
                Me.b2 = Me.Diagonal2.Section.w
            Else
                Me.RectangularTube2 = True
            End If
        End If
        ' Both verticals give X, and no diagonals give T. Otherwise the presence of Diagonal1,
        ' Diagonal2 and VerticalUpper picks Y, K, KT or N, and VerticalLower is not consulted.
        ' With Diagonal2 present and Diagonal1 absent, no branch matches and JointType keeps its
        ' prior value.
        If IsNothing(Me.VerticalUpper) = False And IsNothing(Me.VerticalLower) = False Then
            Me.JointType = TrussJoint.jointTypes.X
        ElseIf IsNothing(Me.Diagonal1) = True And IsNothing(Me.Diagonal2) = True Then
            Me.JointType = TrussJoint.jointTypes.T
        Else
            If IsNothing(Me.Diagonal1) = False And IsNothing(Me.Diagonal2) = True And IsNothing(Me.VerticalUpper) = True Then
                Me.JointType = TrussJoint.jointTypes.Y
            End If
            If IsNothing(Me.Diagonal1) = False And IsNothing(Me.Diagonal2) = False And IsNothing(Me.VerticalUpper) = True Then
                Me.JointType = TrussJoint.jointTypes.K
            End If
            If IsNothing(Me.Diagonal1) = False And IsNothing(Me.Diagonal2) = False And IsNothing(Me.VerticalUpper) = False Then
                Me.JointType = TrussJoint.jointTypes.KT
            End If
            If IsNothing(Me.Diagonal1) = False And IsNothing(Me.Diagonal2) = True And IsNothing(Me.VerticalUpper) = False Then
                Me.JointType = TrussJoint.jointTypes.N
            End If
        End If
        ' Yield values above 460 are capped at 460. The 0.001 margin leaves values equal to 460
        ' within rounding untouched.
        If Me.fy0 > 460.001 Then Me.fy0 = 460.0
        If Me.fy1 > 460.001 Then Me.fy1 = 460.0
        If Me.fy2 > 460.001 Then Me.fy2 = 460.0
        If Me.fy3 > 460.001 Then Me.fy3 = 460.0
        If Me.fy4 > 460.001 Then Me.fy4 = 460.0
        Dim index As Integer = 0
        ' Straight-line distance from the chord's start node to the joint node. It is compared
        ' with each result point's Position along the chord.
        Dim dist2 As Double = Math.Sqrt((JointNode.x - Me.Chord.StartNode.x) ^ 2 + (JointNode.y - Me.Chord.StartNode.y) ^ 2 + (JointNode.z - Me.Chord.StartNode.z) ^ 2)

        ' Takes the first point within 0.001 of that distance. For example, a joint 2.5 from the
        ' start with points at 0, 1.25 and 2.5 gives index 2. If none matches, the previous index
        ' stays.
        For Each poi As clsResultVector In Me.Chord.Results(0).ForcePoints
            If Math.Abs(dist2 - poi.Position) < 0.001 Then
                Me.DiagonalConnectionPointNumber = index
                Exit For
            End If
            index += 1
        Next

    End Sub

    ''' <summary>
    ''' Appends the text to Report exactly as given, with no separator or line break added.
    ''' </summary>
    Private Sub WriteToReport(ByVal Line As String)
        Me.Report &= Line
    End Sub

#Region "properties"
    Public Property ReportFolder() As String
        Get
            Return _sReportFolder
        End Get
        Set(ByVal value As String)
            _sReportFolder = value
            ' The setter ensures one trailing directory separator so file names can be appended
            ' directly. An empty value becomes the bare separator, and Nothing throws NullReferenceException
            ' on EndsWith.
            If _sReportFolder.EndsWith(IO.Path.DirectorySeparatorChar) = False Then _sReportFolder &= IO.Path.DirectorySeparatorChar
        End Set
    End Property

#End Region
    Public Report As String = ""
    Private PageWidth As Integer = 700
    Public ImageHeight As Integer = 330
    Private LineHeight As Integer = 30
    ''' <summary>
    ''' A new GUID string for each instance.
    ''' </summary>
    Public PictureID As String = Guid.NewGuid.ToString
    ''' <summary>
    ''' Set by CalculateJointParameters and read by CalculateJointForces to choose the buckling
    ''' rules.
    ''' </summary>
    Public JointType As jointTypes
End Class
