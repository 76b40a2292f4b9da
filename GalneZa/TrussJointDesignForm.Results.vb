' Fills a truss-joint design control from its joint, beam and load objects, then turns each
' member's load into result vectors and runs the joint calculation. It finally lays out bar
' diagrams and failure-mode images for the result. The class holds oJoint, five beams and five
' load objects. The check-box handlers change which beams oJoint holds and then recalculate. The
' AllowUpdate flag stops those handlers from acting when code, rather than the user, changes a
' check box. SetProperties builds each beam's SpaceBase before its first CalculateElement.
' UpdateResults reads only what oJoint holds after Calculate has run.
Imports ZenneVan
Imports JalmeTra
Imports System.Math
Imports Steel

Partial Public Class TrussJointDesignForm
    Inherits System.Windows.Forms.UserControl

#Region " set Properys "

    ''' <summary>
    ''' Matches the four check boxes and group boxes to the members oJoint holds, then writes
    ''' section and material names, default angles, gap, weld and loads. It ends by computing the
    ''' results, so it needs all five beam fields and all five load objects set beforehand.
    ''' </summary>
    Private Sub SetProperties()
        ' Keeps the CheckedChanged handlers from acting while Checked is set below; otherwise each
        ' assignment would reassign joint members and recalculate partway through setup.
        AllowUpdate = False
        If oJoint.Diagonal1 IsNot Nothing Then
            CheckBoxDiagonal1.Checked = True
            GroupBoxDiagonal1.Enabled = True
        Else
            CheckBoxDiagonal1.Checked = False
            GroupBoxDiagonal1.Enabled = False
        End If
        If oJoint.Diagonal2 IsNot Nothing Then
            CheckBoxDiagonal2.Checked = True
            GroupBoxDiagonal2.Enabled = True
        Else
            CheckBoxDiagonal2.Checked = False
            GroupBoxDiagonal2.Enabled = False
        End If
        If oJoint.VerticalUpper IsNot Nothing Then
            CheckBoxVertical3.Checked = True
            GroupBoxVertical3.Enabled = True
        Else
            CheckBoxVertical3.Checked = False
            GroupBoxVertical3.Enabled = False
        End If
        If oJoint.VerticalLower IsNot Nothing Then
            CheckBoxVertical4.Checked = True
            GroupBoxVertical4.Enabled = True
        Else
            CheckBoxVertical4.Checked = False
            GroupBoxVertical4.Enabled = False
        End If

        ' Names come from all five beams whether or not the joint holds them, so every beam needs
        ' a Section and a Material even if it is unused.
        TextBoxChordSection.Text = oBeamChord.Section.Name
        TextBoxDiagonal1Section.Text = oBeamDiagonal1.Section.Name
        TextBoxDiagonal2Section.Text = oBeamDiagonal2.Section.Name
        TextBoxVertical3Section.Text = oBeamVertical3.Section.Name
        TextBoxVertical4Section.Text = oBeamVertical4.Section.Name

        TextBoxChordMaterial.Text = oBeamChord.Material.Name
        TextBoxDiagonal1Material.Text = oBeamDiagonal1.Material.Name
        TextBoxDiagonal2Material.Text = oBeamDiagonal2.Material.Name
        TextBoxVertical3Material.Text = oBeamVertical3.Material.Name
        TextBoxVertical4Material.Text = oBeamVertical4.Material.Name

        ' Numbers go into Text by implicit conversion; these angles only fill the text boxes, and
        ' oJoint is not given them here.
        TextBoxDigonal1Theta.Text = 45
        TextBoxDigonal2Theta.Text = 45
        TextBoxVertical3Theta.Text = 90
        TextBoxVertical4Theta.Text = 90

        ' The gap goes to both the joint and its text box so the two agree; overlap only fills its
        ' text box, which is disabled because gap mode is chosen below.
        oJoint.g = 40
        TextBoxGap.Text = 40
        TextBoxOverlap.Text = 80
        ' Joint field a gets the same value as TextBoxWelda.
        oJoint.a = 4
        TextBoxWelda.Text = 4
        RadioButtonGap.Checked = True
        TextBoxOverlap.Enabled = False
        TextBoxGap.Enabled = True

        RadioButtonChordV.Checked = True
        RadioButtonDiagonal1V.Checked = True
        RadioButtonDiagonal2V.Checked = True
        RadioButtonVertical3V.Checked = True
        RadioButtonVertical4V.Checked = True

        oChordLoad.SetComponent(0, -400000)
        oChordLoad.SetComponent(4, 2000)

        oDiagonal1Load.SetComponent(0, 60000)
        oDiagonal1Load.SetComponent(4, 1500)
        oDiagonal1Load.SetComponent(5, 1500)

        ' With rotation 0, diagonal 2 ends up with J = 2000 and K = -1000. With rotation 90 the
        ' two swap to J = -1000 and K = 2000.
        oDiagonal2Load.SetComponent(0, -50000)
        oDiagonal2Load.SetComponent(4, 2000)
        oDiagonal2Load.SetComponent(5, -1000)

        oVertical3Load.SetComponent(0, -10000)
        oVertical3Load.SetComponent(4, 3000)
        oVertical3Load.SetComponent(4, 3000)

        oVertical4Load.SetComponent(0, -10000)
        oVertical4Load.SetComponent(4, 1500)

        oBeamDiagonal1.Name = "Left Diagonal Member"
        oBeamDiagonal2.Name = "Right Diagonal Member"
        oBeamChord.Name = "Chord Member"
        oBeamVertical3.Name = "Upper Vertical Member"
        oBeamVertical4.Name = "Lower Vertical Member"

        ' Gives every beam a SpaceBase before the first joint calculation just below.
        setspacebase()

        ' CalculateElement does not check AllowUpdate, so it runs here even though the flag is
        ' still False; the flag is reset only after results and layout exist.
        CalculateElement()
        AllowUpdate = True
    End Sub

    ''' <summary>
    ''' For each of the five beams, builds a three-vector base. Index 0 is the member axis from
    ''' start point to end point. Indices 1 and 2 are the two vectors GetSpaceBase returns for that
    ''' axis, the two fixed reference directions and the beam's rotation. The five blocks are
    ''' identical apart from the beam, so a change to one must be made to all.
    ''' </summary>
    Private Sub setspacebase()
        ' The same two reference directions, (0,0,-1) and (1,0,0), are passed for every beam and
        ' are not changed here.
        Dim vector1 As New clsVector3D(0, 0, -1, False)
        Dim vector2 As New clsVector3D(1, 0, 0, False)


        Dim profilvec As New clsVector3D(oBeamChord.StartPoint, oBeamChord.EndPoint, True)
        ' RotationAngle is held in degrees and converted for GetSpaceBase; for example, 90 becomes
        ' about 1.5708 radians.
        Dim base() As clsVector3D = clsMatrixTools.GetSpaceBase(profilvec, vector1, vector2, clsMath.DegreesToRadians(oBeamChord.RotationAngle))
        ' A VB upper bound of 2 gives three slots, 0 to 2: the axis plus the two returned vectors.
        Dim spacebase(2) As clsVector3D
        spacebase(0) = profilvec
        spacebase(1) = base(0)
        spacebase(2) = base(1)
        oBeamChord.SpaceBase = spacebase

        Dim profilvecd1 As New clsVector3D(oBeamDiagonal1.StartPoint, oBeamDiagonal1.EndPoint, True)
        Dim based1() As clsVector3D = clsMatrixTools.GetSpaceBase(profilvecd1, vector1, vector2, clsMath.DegreesToRadians(oBeamDiagonal1.RotationAngle))
        Dim spacebased1(2) As clsVector3D
        spacebased1(0) = profilvecd1
        spacebased1(1) = based1(0)
        spacebased1(2) = based1(1)
        oBeamDiagonal1.SpaceBase = spacebased1


        Dim profilvecd2 As New clsVector3D(oBeamDiagonal2.StartPoint, oBeamDiagonal2.EndPoint, True)
        Dim based2() As clsVector3D = clsMatrixTools.GetSpaceBase(profilvecd2, vector1, vector2, clsMath.DegreesToRadians(oBeamDiagonal2.RotationAngle))
        Dim spacebased2(2) As clsVector3D
        spacebased2(0) = profilvecd2
        spacebased2(1) = based2(0)
        spacebased2(2) = based2(1)
        oBeamDiagonal2.SpaceBase = spacebased2

        Dim profilvecv3 As New clsVector3D(oBeamVertical3.StartPoint, oBeamVertical3.EndPoint, True)
        Dim basev3() As clsVector3D = clsMatrixTools.GetSpaceBase(profilvecv3, vector1, vector2, clsMath.DegreesToRadians(oBeamVertical3.RotationAngle))
        Dim spacebasev3(2) As clsVector3D
        spacebasev3(0) = profilvecv3
        spacebasev3(1) = basev3(0)
        spacebasev3(2) = basev3(1)
        oBeamVertical3.SpaceBase = spacebasev3

        Dim profilvecv4 As New clsVector3D(oBeamVertical4.StartPoint, oBeamVertical4.EndPoint, True)
        Dim basev4() As clsVector3D = clsMatrixTools.GetSpaceBase(profilvecv4, vector1, vector2, clsMath.DegreesToRadians(oBeamVertical4.RotationAngle))
        Dim spacebasev4(2) As clsVector3D
        spacebasev4(0) = profilvecv4
        spacebasev4(1) = basev4(0)
        spacebasev4(2) = basev4(1)
        oBeamVertical4.SpaceBase = spacebasev4
    End Sub

#End Region


#Region "Eventhandler"

    ''' <summary>
    ''' Between them, the handlers keep these rules: Diagonal1 or VerticalUpper is always held,
    ''' Diagonal2 only with Diagonal1, and VerticalLower only with VerticalUpper and neither
    ''' diagonal. Checking diagonal 1 therefore drops the lower vertical. Unchecking it forces the
    ''' upper vertical on and diagonal 2 off.
    ''' </summary>
    Private Sub CheckBox_Diagonal1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDiagonal1.CheckedChanged
        If AllowUpdate = True Then
            If CheckBoxDiagonal1.Checked = True Then
                GroupBoxDiagonal1.Enabled = True
                GroupBoxVertical4.Enabled = False
                oJoint.VerticalLower = Nothing
                oJoint.Diagonal1 = oBeamDiagonal1
                CheckBoxDiagonal2.Enabled = True
            Else
                ' With the flag off, the Vertical3 and Diagonal2 handlers return at once instead
                ' of running their own reassignment and recalculation; the joint fields are set
                ' explicitly after the flag is restored.
                AllowUpdate = False
                CheckBoxVertical3.Checked = True
                CheckBoxDiagonal2.Checked = False
                AllowUpdate = True
                GroupBoxVertical3.Enabled = True
                GroupBoxDiagonal2.Enabled = False
                CheckBoxDiagonal2.Enabled = False
                oJoint.Diagonal1 = Nothing
                oJoint.Diagonal2 = Nothing
                oJoint.VerticalUpper = oBeamVertical3
            End If
            ' Every check-box handler ends with this sequence: recompute results, define the joint
            ' type, refresh the design picture, then refresh the load form's element list.
            CalculateElement()
            DefineJointType()
            oDesignModule.ChangePicture()
            oLoadForm.SetElements()
        End If
    End Sub

    ''' <summary>
    ''' Diagonal 2 may only join a joint that already has diagonal 1. If it is checked without
    ''' diagonal 1, the box is reverted and the joint's Diagonal2 is cleared.
    ''' </summary>
    Private Sub CheckBox_Diagonal2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDiagonal2.CheckedChanged
        If AllowUpdate = True Then
            If CheckBoxDiagonal2.Checked = True Then
                If CheckBoxDiagonal1.Checked = True Then
                    GroupBoxDiagonal2.Enabled = True
                    oJoint.Diagonal2 = oBeamDiagonal2
                Else
                    GroupBoxDiagonal2.Enabled = False
                    ' Reverting the check inside its own handler would re-enter it; clearing the
                    ' flag first makes that nested call return at once.
                    AllowUpdate = False
                    CheckBoxDiagonal2.Checked = False
                    AllowUpdate = True
                    oJoint.Diagonal2 = Nothing
                End If
            Else
                GroupBoxDiagonal2.Enabled = False
                oJoint.Diagonal2 = Nothing
            End If
            CalculateElement()
            DefineJointType()
            oDesignModule.ChangePicture()
            oLoadForm.SetElements()
        End If
    End Sub

    ''' <summary>
    ''' Checking the upper vertical adds it and allows the lower vertical to be chosen. Unchecking
    ''' it removes the lower vertical too. If diagonal 1 was also absent, diagonal 1 is forced on so
    ''' the joint is never left with neither.
    ''' </summary>
    Private Sub CheckBoxVertical3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxVertical3.CheckedChanged
        If AllowUpdate = True Then
            If CheckBoxVertical3.Checked = True Then
                GroupBoxVertical3.Enabled = True
                oJoint.VerticalUpper = oBeamVertical3
                CheckBoxVertical4.Enabled = True
            Else
                If CheckBoxDiagonal1.Checked = True Then
                    GroupBoxVertical3.Enabled = False
                    oJoint.VerticalUpper = Nothing
                Else
                    GroupBoxVertical3.Enabled = False
                    oJoint.VerticalUpper = Nothing
                    ' The flag is off while diagonal 1 is checked here, so its handler does not
                    ' run. The joint fields and controls it would have set are written by hand
                    ' just below.
                    AllowUpdate = False
                    CheckBoxDiagonal1.Checked = True
                    AllowUpdate = True
                    CheckBoxDiagonal1.Enabled = True
                    GroupBoxDiagonal1.Enabled = True
                    oJoint.Diagonal1 = oBeamDiagonal1
                    CheckBoxDiagonal2.Enabled = True
                End If

                ' The lower vertical depends on the upper one, so it is removed and its box locked
                ' in both unchecking branches.
                oJoint.VerticalLower = Nothing
                AllowUpdate = False
                CheckBoxVertical4.Checked = False
                AllowUpdate = True
                CheckBoxVertical4.Enabled = False
                GroupBoxVertical4.Enabled = False
            End If
            CalculateElement()
            DefineJointType()
            oDesignModule.ChangePicture()
            oLoadForm.SetElements()
        End If
    End Sub

    ''' <summary>
    ''' Checking the lower vertical makes an all-vertical joint: both diagonals are removed and
    ''' locked, and the upper vertical is forced on. Unchecking only removes the lower vertical and
    ''' unlocks diagonal 1; diagonal 2 stays locked until diagonal 1 is checked again.
    ''' </summary>
    Private Sub CheckBoxVertical4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxVertical4.CheckedChanged
        If AllowUpdate = True Then
            If CheckBoxVertical4.Checked = True Then
                GroupBoxVertical4.Enabled = True
                GroupBoxVertical3.Enabled = True
                GroupBoxDiagonal1.Enabled = False
                GroupBoxDiagonal2.Enabled = False
                ' All four Checked changes happen with the flag off, so no other handler runs or
                ' recalculates in between; the joint fields are then set in one place.
                AllowUpdate = False
                CheckBoxDiagonal1.Checked = False
                CheckBoxDiagonal2.Checked = False
                CheckBoxVertical3.Checked = True
                CheckBoxDiagonal1.Enabled = False
                CheckBoxDiagonal2.Enabled = False
                AllowUpdate = True
                oJoint.VerticalLower = oBeamVertical4
                oJoint.Diagonal1 = Nothing
                oJoint.Diagonal2 = Nothing
                oJoint.VerticalLower = oBeamVertical4
                oJoint.VerticalUpper = oBeamVertical3
            Else
                GroupBoxVertical4.Enabled = False
                oJoint.VerticalLower = Nothing
                CheckBoxDiagonal1.Enabled = True
            End If
            CalculateElement()
            DefineJointType()
            oDesignModule.ChangePicture()
            oLoadForm.SetElements()
        End If
    End Sub

#End Region

#Region "calculate results "

    ''' <summary>
    ''' Builds one force vector and one moment vector for each of the five beams from its load
    ''' object. Each beam's Results is replaced by a single fresh clsBeamResults holding them. All
    ''' five beams are filled even if the joint does not hold them. The joint is then calculated and
    ''' the result layout refreshed.
    ''' </summary>
    Sub CalculateElement()
        ' chord Load

        Dim ProfileForcevectorc As New clsResultVector
        ' The chord's vectors use Position 1, while the four other members' vectors all use
        ' Position 0.
        ProfileForcevectorc.Position = 1
        ProfileForcevectorc.Vector.I = oChordLoad.GetComponent(0)

        Dim ProfileMomentvectorc As New clsResultVector
        ProfileMomentvectorc.Position = 1
        ' The chord's moment comes only from component 4: into K at rotation 90, into J at
        ' rotation 0, and into neither component at any other angle.
        If oBeamChord.RotationAngle = 90 Then ProfileMomentvectorc.Vector.K = oChordLoad.GetComponent(4)
        If oBeamChord.RotationAngle = 0 Then ProfileMomentvectorc.Vector.J = oChordLoad.GetComponent(4)

        Dim resultsc As New clsBeamResults
        resultsc.ForcePoints.Add(ProfileForcevectorc)
        resultsc.MomentPoints.Add(ProfileMomentvectorc)
        ' Clearing first makes each beam hold exactly one results entry, however often this method
        ' runs.
        oBeamChord.Results.Clear()
        oBeamChord.Results.Add(resultsc)

        ' Diagonal 1 Load

        Dim ProfileForcevectord1 As New clsResultVector
        ProfileForcevectord1.Position = 0
        ProfileForcevectord1.Vector.I = oDiagonal1Load.GetComponent(0)

        Dim ProfileMomentvectord1 As New clsResultVector
        ProfileMomentvectord1.Position = 0
        ' For the other members, components 4 and 5 go to J and K at rotation 0 and swap at
        ' rotation 90. At any other angle no moment component is set.
        If oBeamDiagonal1.RotationAngle = 0 Then
            ProfileMomentvectord1.Vector.J = oDiagonal1Load.GetComponent(4)
            ProfileMomentvectord1.Vector.K = oDiagonal1Load.GetComponent(5)
        End If
        If oBeamDiagonal1.RotationAngle = 90 Then
            ProfileMomentvectord1.Vector.J = oDiagonal1Load.GetComponent(5)
            ProfileMomentvectord1.Vector.K = oDiagonal1Load.GetComponent(4)
        End If

        Dim resultsd1 As New clsBeamResults
        resultsd1.ForcePoints.Add(ProfileForcevectord1)
        resultsd1.MomentPoints.Add(ProfileMomentvectord1)
        oBeamDiagonal1.Results.Clear()
        oBeamDiagonal1.Results.Add(resultsd1)

        'Diagonal 2 Load

        Dim ProfileForcevectord2 As New clsResultVector
        ProfileForcevectord2.Position = 0
        ProfileForcevectord2.Vector.I = oDiagonal2Load.GetComponent(0)

        Dim ProfileMomentvectord2 As New clsResultVector
        ProfileMomentvectord2.Position = 0
        If oBeamDiagonal2.RotationAngle = 0 Then
            ProfileMomentvectord2.Vector.J = oDiagonal2Load.GetComponent(4)
            ProfileMomentvectord2.Vector.K = oDiagonal2Load.GetComponent(5)
        End If
        If oBeamDiagonal2.RotationAngle = 90 Then
            ProfileMomentvectord2.Vector.J = oDiagonal2Load.GetComponent(5)
            ProfileMomentvectord2.Vector.K = oDiagonal2Load.GetComponent(4)
        End If


        Dim resultsd2 As New clsBeamResults
        resultsd2.ForcePoints.Add(ProfileForcevectord2)
        resultsd2.MomentPoints.Add(ProfileMomentvectord2)
        oBeamDiagonal2.Results.Clear()
        oBeamDiagonal2.Results.Add(resultsd2)

        ' Vertical 3 Load

        Dim ProfileForcevectorv3 As New clsResultVector
        ProfileForcevectorv3.Position = 0
        ProfileForcevectorv3.Vector.I = oVertical3Load.GetComponent(0)

        Dim ProfileMomentvectorv3 As New clsResultVector
        ProfileMomentvectorv3.Position = 0
        If oBeamVertical3.RotationAngle = 0 Then
            ProfileMomentvectorv3.Vector.J = oVertical3Load.GetComponent(4)
            ProfileMomentvectorv3.Vector.K = oVertical3Load.GetComponent(5)
        End If
        If oBeamVertical3.RotationAngle = 90 Then
            ProfileMomentvectorv3.Vector.J = oVertical3Load.GetComponent(5)
            ProfileMomentvectorv3.Vector.K = oVertical3Load.GetComponent(4)
        End If

        Dim resultsv3 As New clsBeamResults
        resultsv3.ForcePoints.Add(ProfileForcevectorv3)
        resultsv3.MomentPoints.Add(ProfileMomentvectorv3)
        oBeamVertical3.Results.Clear()
        oBeamVertical3.Results.Add(resultsv3)

        ' Vertical 4 Load

        Dim ProfileForcevectorv4 As New clsResultVector
        ProfileForcevectorv4.Position = 0
        ProfileForcevectorv4.Vector.I = oVertical4Load.GetComponent(0)

        Dim ProfileMomentvectorv4 As New clsResultVector
        ProfileMomentvectorv4.Position = 0
        If oBeamVertical4.RotationAngle = 0 Then
            ProfileMomentvectorv4.Vector.J = oVertical4Load.GetComponent(4)
            ProfileMomentvectorv4.Vector.K = oVertical4Load.GetComponent(5)
        End If
        If oBeamVertical4.RotationAngle = 90 Then
            ProfileMomentvectorv4.Vector.J = oVertical4Load.GetComponent(5)
            ProfileMomentvectorv4.Vector.K = oVertical4Load.GetComponent(4)
        End If

        Dim resultsv4 As New clsBeamResults
        resultsv4.ForcePoints.Add(ProfileForcevectorv4)
        resultsv4.MomentPoints.Add(ProfileMomentvectorv4)
        oBeamVertical4.Results.Clear()
        oBeamVertical4.Results.Add(resultsv4)


        ' Runs only after all five beams hold fresh results. UpdateResults then reads the joint's
        ' member fields, gap and type.
        oJoint.Calculate(False)

        UpdateResults()


    End Sub

    ''' <summary>
    ''' Stacks the visible result panels from the top. deltaY starts at 20, and each member the
    ''' joint holds places its label at deltaY and its diagram 24 below, then adds 190. Two rows of
    ''' failure images follow, 180 apart, in columns 210 apart from x = 20, each with a label 60
    ''' right and 150 down. With both diagonals, they sit at 20 and 210, and the failure rows at 400
    ''' and 580.
    ''' </summary>
    Public Sub UpdateResults()
        Dim deltaY As Integer = 20
        Dim delta1 As Integer = 190
        Dim deltax As Integer = 210

        If oJoint.Diagonal1 IsNot Nothing Then
            LabelDiagonal1.Visible = True
            LabelDiagonal1.Location = New System.Drawing.Point(220, deltaY)
            ResultsPicture1.Location = New System.Drawing.Point(30, deltaY + 24)
            deltaY = deltaY + delta1
            ResultsPicture1.Visible = True
            ' Invalidate asks for a repaint, so the diagram is redrawn with the ratios the latest
            ' Calculate produced.
            ResultsPicture1.Invalidate()
        Else
            ResultsPicture1.Visible = False
            LabelDiagonal1.Visible = False
        End If

        If oJoint.Diagonal2 IsNot Nothing Then
            LabelDiagonal2.Visible = True
            LabelDiagonal2.Location = New System.Drawing.Point(200, deltaY)
            ResultsPicture2.Location = New System.Drawing.Point(30, deltaY + 24)
            deltaY = deltaY + delta1
            ResultsPicture2.Visible = True
            ResultsPicture2.Invalidate()
        Else
            ResultsPicture2.Visible = False
            LabelDiagonal2.Visible = False

        End If
        If oJoint.VerticalUpper IsNot Nothing Then
            LabelDiagonal3.Visible = True
            LabelDiagonal3.Location = New System.Drawing.Point(200, deltaY)
            ResultsPicture3.Location = New System.Drawing.Point(30, deltaY + 24)
            deltaY = deltaY + delta1
            ResultsPicture3.Visible = True
            ResultsPicture3.Invalidate()
        Else
            ResultsPicture3.Visible = False
            LabelDiagonal3.Visible = False
        End If

        If oJoint.VerticalLower IsNot Nothing Then
            LabelDiagonal4.Visible = True
            LabelDiagonal4.Location = New System.Drawing.Point(200, deltaY)
            ResultsPicture4.Location = New System.Drawing.Point(30, deltaY + 24)
            deltaY = deltaY + delta1
            ResultsPicture4.Visible = True
            ResultsPicture4.Invalidate()
        Else
            ResultsPicture4.Visible = False
            LabelDiagonal4.Visible = False
        End If


        ' Shows the six-image set (BF, CS, FF, PU, SB, WE) in a 3×2 grid when the gap is positive
        ' or the type is K, N or y; otherwise it shows the four-image set (GA, GW, GB, FFO) in a
        ' 2×2 grid. With the default gap of 40, the six-image set is shown. Or evaluates every
        ' comparison.
        If oJoint.g > 0 Or oJoint.JointType = TrussJoint.jointTypes.KJoint Or oJoint.JointType = TrussJoint.jointTypes.NJoint Or oJoint.JointType = TrussJoint.jointTypes.yJoint Then
            FailImageBF.Visible = True
            FailImageCS.Visible = True
            FailImageFF.Visible = True
            failImagePU.Visible = True
            failImageSB.Visible = True
            failImageWE.Visible = True

            failImageGW.Visible = False
            failImageGA.Visible = False
            failImageGB.Visible = False
            failImageFFO.Visible = False


            ' Columns fall at x = 20, 230 and 440.
            FailImageBF.Location = New System.Drawing.Point(20 + (deltax * 0), deltaY)
            FailImageCS.Location = New System.Drawing.Point(20 + (deltax * 1), deltaY)
            FailImageFF.Location = New System.Drawing.Point(20 + (deltax * 2), deltaY)

            LabelFailBF.Location = New System.Drawing.Point(20 + (deltax * 0) + 60, deltaY + 150)
            LabelFailCS.Location = New System.Drawing.Point(20 + (deltax * 1) + 60, deltaY + 150)
            LabelFailFF.Location = New System.Drawing.Point(20 + (deltax * 2) + 60, deltaY + 150)
            ' The second row starts 180 below the first: room for a 150-high image offset and its
            ' label.
            deltaY = deltaY + 180

            failImagePU.Location = New System.Drawing.Point(20 + (deltax * 0), deltaY)
            failImageSB.Location = New System.Drawing.Point(20 + (deltax * 1), deltaY)
            failImageWE.Location = New System.Drawing.Point(20 + (deltax * 2), deltaY)

            LabelFailPU.Location = New System.Drawing.Point(20 + (deltax * 0) + 60, deltaY + 150)
            LabelFailSB.Location = New System.Drawing.Point(20 + (deltax * 1) + 60, deltaY + 150)
            LabelFailWE.Location = New System.Drawing.Point(20 + (deltax * 2) + 60, deltaY + 150)

            LabelFailBF.Visible = True
            LabelFailCS.Visible = True
            LabelFailFF.Visible = True
            LabelFailPU.Visible = True
            LabelFailSB.Visible = True
            LabelFailWE.Visible = True

            LabelFailGW.Visible = False
            LabelFailGA.Visible = False
            LabelFailGB.Visible = False
            LabelFailFFO.Visible = False
        Else
            FailImageBF.Visible = False
            FailImageCS.Visible = False
            FailImageFF.Visible = False
            failImagePU.Visible = False
            failImageSB.Visible = False
            failImageWE.Visible = False

            failImageGW.Visible = True
            failImageGA.Visible = True
            failImageGB.Visible = True
            failImageFFO.Visible = True
            LabelFailBF.Visible = False
            LabelFailCS.Visible = False
            LabelFailFF.Visible = False
            LabelFailPU.Visible = False
            LabelFailSB.Visible = False
            LabelFailWE.Visible = False

            LabelFailGW.Visible = True
            LabelFailGA.Visible = True
            LabelFailGB.Visible = True
            LabelFailFFO.Visible = True

            ' Only two columns are used in this set, at x = 20 and 230.
            failImageGA.Location = New System.Drawing.Point(20 + (deltax * 0), deltaY)
            failImageGW.Location = New System.Drawing.Point(20 + (deltax * 1), deltaY)
            LabelFailGA.Location = New System.Drawing.Point(20 + (deltax * 0) + 60, deltaY + 150)
            LabelFailGW.Location = New System.Drawing.Point(20 + (deltax * 1) + 60, deltaY + 150)

            deltaY = deltaY + 180

            failImageGB.Location = New System.Drawing.Point(20 + (deltax * 0), deltaY)
            failImageFFO.Location = New System.Drawing.Point(20 + (deltax * 1), deltaY)
            LabelFailGB.Location = New System.Drawing.Point(20 + (deltax * 0) + 60, deltaY + 150)
            LabelFailFFO.Location = New System.Drawing.Point(20 + (deltax * 1) + 60, deltaY + 150)
        End If

    End Sub


    ''' <summary>
    ''' Draws member 1's bar diagram onto the paint Graphics, sized from a result picture. Its six
    ''' ratios come from oJoint's values for member 1. Ratios and descriptions are added as two
    ''' parallel lists of six, so reordering one list needs the same change in the other.
    ''' </summary>
    Private Sub ResultPicture1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim bd1 As New BarDiagram
        bd1.g = g
        bd1.VerticalLabelText = oLanguage.GiveLine(287)
        bd1.Height = ResultsPicture1.Height
        bd1.Width = ResultsPicture1.Width
        bd1.Ratios.Add(oJoint.URFaceFailure1)
        bd1.Ratios.Add(oJoint.URBuckling1)
        bd1.Ratios.Add(oJoint.URBraceFailure1)
        bd1.Ratios.Add(oJoint.URWeld1)
        bd1.Ratios.Add(oJoint.URPunching1)
        bd1.Ratios.Add(oJoint.URChordShear1)

        bd1.Descriptions.Add(oLanguage.GiveLine(745)) 'BF
        bd1.Descriptions.Add(oLanguage.GiveLine(750)) 'CS
        bd1.Descriptions.Add(oLanguage.GiveLine(746)) 'FF
        bd1.Descriptions.Add(oLanguage.GiveLine(747)) 'PU
        bd1.Descriptions.Add(oLanguage.GiveLine(748)) 'SB
        bd1.Descriptions.Add(oLanguage.GiveLine(749)) 'WE
        bd1.Draw()
    End Sub

    ''' <summary>
    ''' Same drawing as for member 1, using oJoint's member 2 ratios.
    ''' </summary>
    Private Sub ResultPicture2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim g As System.Drawing.Graphics = e.Graphics
        Dim bd2 As New BarDiagram
        bd2.g = g
        bd2.VerticalLabelText = oLanguage.GiveLine(287)
        bd2.Height = ResultsPicture1.Height
        bd2.Width = ResultsPicture1.Width
        bd2.Ratios.Add(oJoint.URFaceFailure2)
        bd2.Ratios.Add(oJoint.URBuckling2)
        bd2.Ratios.Add(oJoint.URBraceFailure2)
        bd2.Ratios.Add(oJoint.URWeld2)
        bd2.Ratios.Add(oJoint.URPunching2)
        bd2.Ratios.Add(oJoint.URChordShear2)

        bd2.Descriptions.Add(oLanguage.GiveLine(745)) 'BF
        bd2.Descriptions.Add(oLanguage.GiveLine(750)) 'CS
        bd2.Descriptions.Add(oLanguage.GiveLine(746)) 'FF
        bd2.Descriptions.Add(oLanguage.GiveLine(747)) 'PU
        bd2.Descriptions.Add(oLanguage.GiveLine(748)) 'SB
        bd2.Descriptions.Add(oLanguage.GiveLine(749)) 'WE
        bd2.Draw()
    End Sub

    ''' <summary>
    ''' Same drawing as for member 1, using oJoint's member 3 ratios.
    ''' </summary>
    Private Sub ResultPicture3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim g As System.Drawing.Graphics = e.Graphics
        Dim bd3 As New BarDiagram
        bd3.g = g
        bd3.VerticalLabelText = oLanguage.GiveLine(287)
        bd3.Height = ResultsPicture1.Height
        bd3.Width = ResultsPicture1.Width
        bd3.Ratios.Add(oJoint.URFaceFailure3)
        bd3.Ratios.Add(oJoint.URBuckling3)
        bd3.Ratios.Add(oJoint.URBraceFailure3)
        bd3.Ratios.Add(oJoint.URWeld3)
        bd3.Ratios.Add(oJoint.URPunching3)
        bd3.Ratios.Add(oJoint.URChordShear3)

        bd3.Descriptions.Add(oLanguage.GiveLine(745)) 'BF
        bd3.Descriptions.Add(oLanguage.GiveLine(750)) 'CS
        bd3.Descriptions.Add(oLanguage.GiveLine(746)) 'FF
        bd3.Descriptions.Add(oLanguage.GiveLine(747)) 'PU
        bd3.Descriptions.Add(oLanguage.GiveLine(748)) 'SB
        bd3.Descriptions.Add(oLanguage.GiveLine(749)) 'WE
        bd3.Draw()
    End Sub


    ''' <summary>
    ''' Same drawing as for member 1, using oJoint's member 4 ratios.
    ''' </summary>
    Private Sub ResultPicture4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim bd4 As New BarDiagram
        bd4.g = g
        bd4.VerticalLabelText = oLanguage.GiveLine(287)
        bd4.Height = ResultsPicture1.Height
        bd4.Width = ResultsPicture1.Width
        bd4.Ratios.Add(oJoint.URFaceFailure4)
        bd4.Ratios.Add(oJoint.URBuckling4)
        bd4.Ratios.Add(oJoint.URBraceFailure4)
        bd4.Ratios.Add(oJoint.URWeld4)
        bd4.Ratios.Add(oJoint.URPunching4)
        bd4.Ratios.Add(oJoint.URChordShear4)

        bd4.Descriptions.Add(oLanguage.GiveLine(745)) 'BF
        bd4.Descriptions.Add(oLanguage.GiveLine(750)) 'CS
        bd4.Descriptions.Add(oLanguage.GiveLine(746)) 'FF
        bd4.Descriptions.Add(oLanguage.GiveLine(747)) 'PU
        bd4.Descriptions.Add(oLanguage.GiveLine(748)) 'SB
        bd4.Descriptions.Add(oLanguage.GiveLine(749)) 'WE
        bd4.Draw()
    End Sub

#End Region

#Region "New Diagonal Selection"

    ''' <summary>
    ''' Opens the section database limited to material type 0 and the seven hollow or box groups. A
    ''' section is applied only if the dialog was not cancelled, returned a section, and that
    ''' section is material type 0 and one of the six accepted types. Otherwise diagonal 1 keeps its
    ''' section and nothing changes. The dialog is disposed after use because a form shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub ButtonDiagonal1SelectSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDiagonal1SelectSection.Click
        Dim dlg As New frmSectionDatabase

        dlg.oLanguage = oLanguage
        dlg.MaterialType = 0
        dlg.CurrentSection = oBeamDiagonal1.Section
        dlg.SelectedGroup = ""
        dlg.SelectedSection = ""

        dlg.Filters.Add("ColdFormedTube")
        dlg.Filters.Add("HotRolledTube")
        dlg.Filters.Add("SHSColdFormed")
        dlg.Filters.Add("SHSHotRolled")
        dlg.Filters.Add("RHSColdFormed")
        dlg.Filters.Add("RHSHotRolled")
        dlg.Filters.Add("BoxWelded")

        dlg.ShowDialog()
        If dlg.Cancelled = False Then
            If Not dlg.SectionToModel Is Nothing Then
                If dlg.SectionToModel.MaterialType = 0 Then
                    ' Or evaluates all six comparisons; any match lets the section through.
                    If dlg.SectionToModel.SectionType = clsSection.SectionTypes.Circular_Tube Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Rectangular_Hollow_Section_CF Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Rectangular_Hollow_Section_HR Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Square_Hollow_Section_CF Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Square_Hollow_Section_HR Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Box_Welded Then
                        oBeamDiagonal1.Section = dlg.SectionToModel
                        TextBoxDiagonal1Section.Text = dlg.SectionToModel.Name
                        ' Only the results are recalculated here; the joint type, design picture
                        ' and load form are not refreshed as in the check-box handlers.
                        CalculateElement()
                    End If
                End If
            End If
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same selection as for diagonal 1, applied to diagonal 2's beam and text box.
    ''' </summary>
    Private Sub ButtonDiagonal2SelectSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDiagonal2SelectSection.Click
        Dim dlg As New frmSectionDatabase

        dlg.oLanguage = oLanguage
        dlg.MaterialType = 0
        dlg.CurrentSection = oBeamDiagonal2.Section
        dlg.SelectedGroup = ""
        dlg.SelectedSection = ""

        dlg.Filters.Add("ColdFormedTube")
        dlg.Filters.Add("HotRolledTube")
        dlg.Filters.Add("SHSColdFormed")
        dlg.Filters.Add("SHSHotRolled")
        dlg.Filters.Add("RHSColdFormed")
        dlg.Filters.Add("RHSHotRolled")
        dlg.Filters.Add("BoxWelded")

        dlg.ShowDialog()
        If dlg.Cancelled = False Then
            If Not dlg.SectionToModel Is Nothing Then
                If dlg.SectionToModel.MaterialType = 0 Then
                    If dlg.SectionToModel.SectionType = clsSection.SectionTypes.Circular_Tube Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Rectangular_Hollow_Section_CF Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Rectangular_Hollow_Section_HR Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Square_Hollow_Section_CF Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Square_Hollow_Section_HR Or dlg.SectionToModel.SectionType = clsSection.SectionTypes.Box_Welded Then
                        oBeamDiagonal2.Section = dlg.SectionToModel
                        TextBoxDiagonal2Section.Text = dlg.SectionToModel.Name
                        CalculateElement()
                    End If
                End If
            End If
        End If
        dlg.Dispose()
    End Sub

#End Region
End Class
