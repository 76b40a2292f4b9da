' Turns the copy/move dialog's typed values and snapped points into 4×4 matrices and hands them to
' TransformObjects, and also splits or subdivides selected members. Each *Method entry point reads
' the latest entries of oGDIView.FinishedSnapRequests and values from ofrmCopyMove, ends snapping,
' returns early on degenerate input, then calls RotateObjects, ScaleObjects or SymmetryObjects,
' which build the matrix chain. The rotation, scale, mirror and skew chains share one bracket: a
' translation by the negated pivot, the core matrix, then a translation back by the pivot. The
' trim methods work on the members in ofrmCopyMove.UIObjectsToCopyMove, call SaveUndoModel, insert
' nodes or cut members through TrimMember, and finish by refreshing self-weights and the model.
Imports ZenneVan
Imports JalmeTra
Imports System.Math

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Moves the selection by the offsets typed in the three translate boxes, with no snapped
    ''' points involved; when all three parse to zero the method returns before any matrix is built
    ''' or TransformObjects is called.
    ''' </summary>
    Public Sub TranslateObjectsMethod3()
        Dim oPoint As New clsPoint3D

        oPoint.x = ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.TranslateMethod3dX.Text)
        oPoint.y = ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.TranslateMethod3dY.Text)
        oPoint.z = ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.TranslateMethod3dZ.Text)

        If oPoint.x = 0 And oPoint.y = 0 And oPoint.z = 0 Then Exit Sub

        Dim arrTransMatrix(3, 3) As Double

        ' The offset point becomes a 4×4 matrix, the same size as the array declared above, which
        ' is passed straight to TransformObjects.
        arrTransMatrix = ZenneVan.clsMatrixTools.GetTranslationMatrix4(oPoint)
        TransformObjects(arrTransMatrix)
    End Sub
    ''' <summary>
    ''' Rotates about an axis given by two snapped points, by the angle in degrees typed in
    ''' RotateMethod1TextBox; the second-to-last request is the pivot and the last is the axis end.
    ''' </summary>
    Public Sub RotateObjectsMethod1()
        If oGDIView.FinishedSnapRequests Is Nothing Then Exit Sub
        With oGDIView.FinishedSnapRequests

            ' Both of the last two requests must hold a result; otherwise snapping is reset and
            ' ended and nothing moves.
            If .Item(.Count - 1) Is Nothing Or .Item(.Count - 2) Is Nothing Then
                oGDIView.ResetSnapRequests() : EndSnap() : Exit Sub
            End If

            Dim oPoint1, oPoint2 As clsPoint3D

            ' The points are copied into locals before EndSnap and ResetSnapRequests run, so the
            ' checks below work on these locals.
            oPoint1 = .Item(.Count - 2).SelectedPoint
            oPoint2 = .Item(.Count - 1).SelectedPoint

            EndSnap()
            oGDIView.ResetSnapRequests()

            ' Coincident points give a zero axis vector and a zero angle gives no motion, so both
            ' cases return; snapping has already been ended either way.
            If oPoint2.x = oPoint1.x And oPoint2.y = oPoint1.y And oPoint2.z = oPoint1.z Then Exit Sub
            If ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.RotateMethod1TextBox.Text) = 0 Then Exit Sub

            Dim Point3 As New clsPoint3D
            Dim Angle As Double

            ' The typed value is in degrees and is converted to radians, e.g. 90 becomes about
            ' 1.5708 before RotateObjects receives it.
            Angle = ZenneVan.clsMath.DegreesToRadians(ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.RotateMethod1TextBox.Text))
            RotateObjects(oPoint1, oPoint2, Angle)
        End With
    End Sub
    ''' <summary>
    ''' Rotates about a line through one snapped point, parallel to the X, Y or Z axis chosen by the
    ''' radio buttons, by the angle in RotateMethod2Textbox.
    ''' </summary>
    Public Sub RotateObjectsMethod2()
        ' A missing request list resets and ends snapping here, while a missing last request only
        ' returns without resetting.
        If oGDIView.FinishedSnapRequests Is Nothing Then
            oGDIView.ResetSnapRequests() : EndSnap() : Exit Sub
        End If

        With oGDIView.FinishedSnapRequests
            If .Item(.Count - 1) Is Nothing Then Exit Sub

            Dim oPoint2, oPoint1 As ZenneVan.clsPoint3D

            oPoint2 = .Item(.Count - 1).SelectedPoint
            oPoint1 = New ZenneVan.clsPoint3D

            EndSnap()
            oGDIView.ResetSnapRequests()

            If ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.RotateMethod2Textbox.Text) = 0 Then Exit Sub

            ' A second point one unit along the chosen axis fixes the direction, e.g. snapped
            ' (2,3,4) with Y checked gives (2,4,4).
            If ofrmCopyMove.RotateMethod2RadioX.Checked Then
                oPoint1.x = oPoint2.x + 1
                oPoint1.y = oPoint2.y
                oPoint1.z = oPoint2.z
            End If
            If ofrmCopyMove.RotateMethod2RadioY.Checked Then
                oPoint1.x = oPoint2.x
                oPoint1.y = oPoint2.y + 1
                oPoint1.z = oPoint2.z
            End If
            If ofrmCopyMove.RotateMethod2RadioBZ.Checked Then
                oPoint1.x = oPoint2.x
                oPoint1.y = oPoint2.y
                oPoint1.z = oPoint2.z + 1
            End If


            Dim Angle As Double
            Angle = ZenneVan.clsMath.DegreesToRadians(ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.RotateMethod2Textbox.Text))
            ' The snapped point is passed first, so it is the pivot and the axis vector is oPoint1
            ' minus oPoint2, here the unit vector of the chosen axis.
            RotateObjects(oPoint2, oPoint1, Angle)
        End With
    End Sub
    ''' <summary>
    ''' Rotates about a snapped axis so that a reference direction turns toward a target direction;
    ''' the last four requests are, in order, the pivot p1, the axis end p2, a reference point p3
    ''' and a target point p4.
    ''' </summary>
    Public Sub RotateObjectsMethod3()
        If oGDIView.FinishedSnapRequests Is Nothing Then Exit Sub
        With oGDIView.FinishedSnapRequests
            If .Item(.Count - 1) Is Nothing Or .Item(.Count - 2) Is Nothing Or .Item(.Count - 3) Is Nothing Or .Item(.Count - 4) Is Nothing Then
                oGDIView.ResetSnapRequests() : EndSnap() : Exit Sub
            End If

            Dim oPoint1, oPoint2, oPoint3, oPoint4 As ZenneVan.clsPoint3D

            oPoint1 = .Item(.Count - 4).SelectedPoint
            oPoint2 = .Item(.Count - 3).SelectedPoint
            oPoint3 = .Item(.Count - 2).SelectedPoint
            oPoint4 = .Item(.Count - 1).SelectedPoint

            EndSnap()
            oGDIView.ResetSnapRequests()

            ' Each check rejects a coincident pair that would leave a zero vector (axis p1→p2,
            ' reference p1→p3, target p1→p4) or no turn at all (p3 equal to p4).
            If oPoint1.x = oPoint2.x And oPoint1.y = oPoint2.y And oPoint1.z = oPoint2.z Then Exit Sub
            If oPoint3.x = oPoint4.x And oPoint3.y = oPoint4.y And oPoint3.z = oPoint4.z Then Exit Sub
            If oPoint3.x = oPoint1.x And oPoint3.y = oPoint1.y And oPoint3.z = oPoint1.z Then Exit Sub
            If oPoint4.x = oPoint1.x And oPoint4.y = oPoint1.y And oPoint4.z = oPoint1.z Then Exit Sub

            Dim vBase As New ZenneVan.clsVector3D
            Dim vOld, vNew As New ZenneVan.clsVector3D
            Dim BaseVec, NewVec, vOldprojected, vNewprojected As New ZenneVan.clsVector3D
            Dim Angle As Double

            ' Unit directions from the pivot: vNew toward p3, vNewprojected toward p4, and vBase
            ' toward p2 as the axis.
            vNew.i = oPoint3.x - oPoint1.x
            vNew.j = oPoint3.y - oPoint1.y
            vNew.k = oPoint3.z - oPoint1.z
            vNew.Normalize()

            vNewprojected.i = oPoint4.x - oPoint1.x
            vNewprojected.j = oPoint4.y - oPoint1.y
            vNewprojected.k = oPoint4.z - oPoint1.z
            vNewprojected.Normalize()

            vBase.i = oPoint2.x - oPoint1.x
            vBase.j = oPoint2.y - oPoint1.y
            vBase.k = oPoint2.z - oPoint1.z
            vBase.Normalize()

            ' The nested cross products with the axis strip each direction's component along the
            ' axis, leaving the parts of the p3 and p4 directions that lie in the plane
            ' perpendicular to the axis; the sign conventions of the inner and outer products
            ' cancel.
            BaseVec = ZenneVan.clsMatrixTools.CrossProducts(vBase, _
                                                            ZenneVan.clsMatrixTools.CrossProducts(vNew, vBase, True), True)
            vOldprojected = ZenneVan.clsMatrixTools.CrossProducts(vBase, _
                                                                ZenneVan.clsMatrixTools.CrossProducts(vNewprojected, vBase, True), True)

            ' Acos of the scalar product gives the unsigned angle between those perpendicular
            ' parts, e.g. with p1 at the origin, p2 on +z, p3 on +x and p4 on +y the parts are 90°
            ' apart and Acos returns about 1.5708.
            Angle = Math.Acos(ZenneVan.clsMatrixTools.ScalarProduct(BaseVec, vOldprojected))

            ' Acos cannot tell direction, so the sign comes from whether the cross product of the
            ' two parts points along or against the axis; with the negation in the call below, a
            ' positive triple product gives a positive angle and a negative one a negative angle.
            If ZenneVan.clsMatrixTools.ScalarProduct(ZenneVan.clsMatrixTools.CrossProducts(BaseVec, vOldprojected, False), vBase) > 0 Then
                Angle = -Angle
            End If

            RotateObjects(oPoint1, oPoint2, -Angle)
        End With
    End Sub
    ''' <summary>
    ''' Rotates about the line from oPoint1 through oPoint2 by Angle in radians; the axis is passed
    ''' as the raw difference vector, not normalized here.
    ''' </summary>
    Public Sub RotateObjects(ByVal oPoint1 As ZenneVan.clsPoint3D, ByVal oPoint2 As ZenneVan.clsPoint3D, ByVal Angle As Double)
        Dim vArray(2) As Double


        vArray(0) = oPoint2.x - oPoint1.x
        vArray(1) = oPoint2.y - oPoint1.y
        vArray(2) = oPoint2.z - oPoint1.z


        Dim oMatRotate(3, 3), oMatTrans(3, 3), oMatTrans2(3, 3), oMat(3, 3) As Double

        oMatRotate = ZenneVan.clsMatrixTools.GetRotationMatrix4(vArray(0), vArray(1), vArray(2), Angle)
        oMatTrans = ZenneVan.clsMatrixTools.GetTranslationMatrix4(oPoint1)

        ' The chain is the negated-pivot translation, the rotation, then the pivot translation, so
        ' the rotation is applied with oPoint1 moved to the origin and the result moved back.
        oMat = ZenneVan.clsMatrixTools.MatrixMultiply(ZenneVan.clsMatrixTools.GetTranslationMatrix4(-oPoint1.x, -oPoint1.y, -oPoint1.z), oMatRotate)
        oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oMatTrans)

        TransformObjects(oMat)
    End Sub
    ''' <summary>
    ''' Scales about the first snapped point so that the distance between the two snapped points
    ''' becomes the length typed in ScaleMethod1Textbox.
    ''' </summary>
    Public Sub ScaleObjectsMethod1()
        If oGDIView.FinishedSnapRequests Is Nothing Then Exit Sub
        With oGDIView.FinishedSnapRequests

            If .Item(.Count - 1) Is Nothing Or .Item(.Count - 2) Is Nothing Then
                oGDIView.ResetSnapRequests() : EndSnap() : Exit Sub
            End If

            Dim oPoint1, oPoint2 As ZenneVan.clsPoint3D

            oPoint1 = .Item(.Count - 2).SelectedPoint
            oPoint2 = .Item(.Count - 1).SelectedPoint

            EndSnap()
            oGDIView.ResetSnapRequests()

            If oPoint2.x = oPoint1.x And oPoint2.y = oPoint1.y And oPoint2.z = oPoint1.z Then Exit Sub
            ' A non-positive target length is rejected, and the points differ, so the factor
            ' passed on is positive.
            If ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.ScaleMethod1Textbox.Text) <= 0 Then Exit Sub

            Dim Factor As Double

            ' Factor is first the straight-line distance between the points, then target over
            ' distance, e.g. points (0,0,0) and (3,4,0) are 5 apart, and a typed 10 gives a factor
            ' of 2.
            Factor = Math.Sqrt(Math.Pow(oPoint2.x - oPoint1.x, 2) + Math.Pow(oPoint2.y - oPoint1.y, 2) + Math.Pow(oPoint2.z - oPoint1.z, 2))

            Factor = ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.ScaleMethod1Textbox.Text) / Factor
            ScaleObjects(oPoint1, oPoint2, Math.Abs(Factor))
        End With
    End Sub
    ''' <summary>
    ''' Scales about the first of two snapped points by the factor typed directly in
    ''' ScaleMethod2TextBox; the second point only sets the direction used by the 1D mode in
    ''' ScaleObjects.
    ''' </summary>
    Public Sub ScaleObjectsMethod2()
        If oGDIView.FinishedSnapRequests Is Nothing Then
            oGDIView.ResetSnapRequests() : EndSnap() : Exit Sub
        End If
        With oGDIView.FinishedSnapRequests

            ' A missing request only returns here, without ending or resetting snapping.
            If .Item(.Count - 1) Is Nothing Or .Item(.Count - 2) Is Nothing Then Exit Sub


            Dim oPoint1 As ZenneVan.clsPoint3D = .Item(.Count - 2).SelectedPoint
            Dim oPoint2 As ZenneVan.clsPoint3D = .Item(.Count - 1).SelectedPoint
            Dim oPoint3 As New ZenneVan.clsPoint3D

            EndSnap()

            If oPoint2.x = oPoint1.x And oPoint2.y = oPoint1.y And oPoint2.z = oPoint1.z Then Exit Sub

            If ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.ScaleMethod2TextBox.Text) <= 0 Then Exit Sub
            ' ResetSnapRequests runs only after both checks pass, so an early Exit Sub above
            ' leaves the finished requests in place while EndSnap has already run.
            oGDIView.ResetSnapRequests()

            Dim Factor As Double
            Factor = Math.Abs(ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.ScaleMethod2TextBox.Text))

            ScaleObjects(oPoint1, oPoint2, Factor)
        End With
    End Sub
    ''' <summary>
    ''' Builds the matrix for the scaling mode chosen in ofrmCopyMove: uniform 3D scaling about
    ''' oPoint0, or 1D scaling along the direction from oPoint0 to oPoint1. The two blocks are
    ''' separate If statements, so each checked option applies its own transform.
    ''' </summary>
    Public Sub ScaleObjects(ByVal oPoint0 As ZenneVan.clsPoint3D, ByVal oPoint1 As ZenneVan.clsPoint3D, ByVal Factor As Double)

        If ofrmCopyMove.ScaleRadioButton3D.Checked Then
            Dim oTranslation3 As Double(,) = New Double(3, 3) {}
            Dim oTranslation4 As Double(,) = New Double(3, 3) {}
            Dim oMatScale As Double(,) = New Double(3, 3) {}
            Dim oMat As Double(,) = New Double(3, 3) {}

            oTranslation3 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(oPoint0)
            oTranslation4 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(-oPoint0.x, -oPoint0.y, -oPoint0.z)

            ' The same factor goes on all three axes, bracketed by the negated-point and point
            ' translations so oPoint0 stays fixed, e.g. factor 2 about (1,1,1) sends (2,1,1) to
            ' (3,1,1).
            oMatScale = ZenneVan.clsMatrixTools.GetScalingMatrix4(Factor, Factor, Factor)
            oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oTranslation4, oMatScale)
            oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oTranslation3)
            Me.TransformObjects(oMat)
        End If

        If ofrmCopyMove.ScaleRadioButton1D.Checked Then
            Dim oTranslation1 As Double(,) = New Double(3, 3) {}
            Dim oTranslation2 As Double(,) = New Double(3, 3) {}
            Dim oMatScale As Double(,) = New Double(3, 3) {}
            Dim oMatRotate As Double(,) = New Double(3, 3) {}
            Dim oMatRotate2 As Double(,) = New Double(3, 3) {}
            Dim oMat As Double(,) = New Double(3, 3) {}

            Dim rv(2) As Double

            Dim vector As New ZenneVan.clsVector3D
            vector.i = oPoint1.x - oPoint0.x
            vector.j = oPoint1.y - oPoint0.y
            vector.k = oPoint1.z - oPoint0.z

            oTranslation1 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(oPoint0)
            oTranslation2 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(-oPoint0.x, -oPoint0.y, -oPoint0.z)

            ' Only the first axis gets Factor; the rotations built from the direction's angles
            ' bracket this scale around that first axis.
            oMatScale = ZenneVan.clsMatrixTools.GetScalingMatrix4(Factor, 1, 1)

            ' GetVectorPitchAndYaw returns two angles for the direction, and both rotation
            ' matrices take them in the order rv(1), rv(0), the second with both negated.
            rv = ZenneVan.clsMatrixTools.GetVectorPitchAndYaw(vector)
            oMatRotate = ZenneVan.clsMatrixTools.GetRotationMatrixYawPitchRoll4(rv(1), rv(0), 0)
            oMatRotate2 = ZenneVan.clsMatrixTools.GetRotationMatrixYawPitchRoll4(-rv(1), -rv(0), 0)


            ' Chain order: negated-point translation, negated-angle rotation, scale, rotation,
            ' then the point translation.
            oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oTranslation2, oMatRotate2)
            oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oMatScale)
            oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oMatRotate)
            oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oTranslation1)

            Me.TransformObjects(oMat)
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the selection in a plane through one snapped point, parallel to the YZ, XZ or XY
    ''' plane picked by the radio buttons.
    ''' </summary>
    Public Sub SymmetryObjectsMethod1()
        If oGDIView.FinishedSnapRequests Is Nothing Then Exit Sub
        With oGDIView.FinishedSnapRequests
            If .Item(.Count - 1) Is Nothing Then
                oGDIView.ResetSnapRequests() : EndSnap() : Exit Sub
            End If


            Dim Point1, Point2, Point3 As New ZenneVan.clsPoint3D

            Point1 = .Item(.Count - 1).SelectedPoint

            EndSnap()
            oGDIView.ResetSnapRequests()

            ' Two extra points offset from the snapped one span the chosen plane, e.g. for YZ the
            ' offsets are (0,1,0) and (0,1,1), both with no X part, so the plane's normal lies
            ' along X.
            If ofrmCopyMove.SymmetryMethod1YZ.Checked Then
                Point2.x = Point1.x
                Point2.y = Point1.y + 1
                Point2.z = Point1.z
                Point3.x = Point1.x
                Point3.y = Point1.y + 1
                Point3.z = Point1.z + 1
            End If

            If ofrmCopyMove.SymmetryMethod1XZ.Checked Then
                Point2.x = Point1.x + 1
                Point2.y = Point1.y
                Point2.z = Point1.z
                Point3.x = Point1.x + 1
                Point3.y = Point1.y
                Point3.z = Point1.z + 1
            End If

            If ofrmCopyMove.SymmetryMethod1XY.Checked Then
                Point2.x = Point1.x
                Point2.y = Point1.y + 1
                Point2.z = Point1.z
                Point3.x = Point1.x + 1
                Point3.y = Point1.y + 1
                Point3.z = Point1.z
            End If

            ' Points go to SymmetryObjects in this order, so the snapped point is the fixed origin
            ' of the mirror.
            SymmetryObjects(Point1, Point2, Point3)
        End With
    End Sub
    ''' <summary>
    ''' Mirrors in the plane through three snapped points, the most recent of which becomes the
    ''' fixed origin.
    ''' </summary>
    Public Sub SymmetryObjectsMethod2()
        If oGDIView.FinishedSnapRequests Is Nothing Then
            oGDIView.ResetSnapRequests() : EndSnap() : Exit Sub
        End If

        With oGDIView.FinishedSnapRequests
            If .Item(.Count - 1) Is Nothing Or .Item(.Count - 2) Is Nothing Or .Item(.Count - 3) Is Nothing Then Exit Sub

            Dim Point1, Point2, Point3 As ZenneVan.clsPoint3D

            Point1 = .Item(.Count - 3).SelectedPoint
            Point2 = .Item(.Count - 2).SelectedPoint
            Point3 = .Item(.Count - 1).SelectedPoint

            EndSnap()
            oGDIView.ResetSnapRequests()

            ' Any coincident pair leaves no plane and returns; distinct but collinear points are
            ' caught later in SymmetryObjects.
            If Point2.x = Point3.x And Point2.y = Point3.y And Point2.z = Point3.z Then Exit Sub
            If Point1.x = Point3.x And Point1.y = Point3.y And Point1.z = Point3.z Then Exit Sub
            If Point1.x = Point2.x And Point1.y = Point2.y And Point1.z = Point2.z Then Exit Sub

            ' The order is reversed so the last snapped point becomes oPoint1 in SymmetryObjects,
            ' where both vectors start from it.
            SymmetryObjects(Point3, Point2, Point1)

        End With
    End Sub
    ''' <summary>
    ''' Reflects the selection in the plane through oPoint1, oPoint2 and oPoint3; both vectors start
    ''' at oPoint1, and their cross product vROT_Z is the normal used to build the chain.
    ''' </summary>
    Public Sub SymmetryObjects(ByVal oPoint1 As clsPoint3D, ByVal oPoint2 As clsPoint3D, ByVal oPoint3 As clsPoint3D)

        Dim oVector1 As New ZenneVan.clsVector3D(oPoint1, oPoint2, True)
        Dim oVector2 As New ZenneVan.clsVector3D(oPoint1, oPoint3, True)

        Dim L1, L2 As Double
        L1 = oVector1.Length
        L2 = oVector2.Length

        ' Equal vectors, a zero-length vector or collinear points (unit vectors whose cross
        ' product is zero up to rounding) give no plane. The cross product below is the plane
        ' normal.
        If oVector1.i = oVector2.i And oVector1.j = oVector2.j And oVector1.k = oVector2.k Then Exit Sub
        If L1 = 0 Or L2 = 0 Then Exit Sub
        If clsMatrixTools.CrossProducts(oVector1, oVector2, False).Length < 0.000000001 Then Exit Sub


        Dim vROT_Z As ZenneVan.clsVector3D

        vROT_Z = clsMatrixTools.CrossProducts(oVector1, oVector2, True)
        Dim ROT_Z1 As Double(,), ROT_Z2 As Double(,), ROT_Z3 As Double(,), ROT_Z12 As Double(,), ROT_Z13 As Double(,), ROT_Z23 As Double(,)

        Dim Multi1, multi2 As Double(,)

        ROT_Z1 = New Double(3, 3) {}
        ROT_Z12 = New Double(3, 3) {}
        ROT_Z13 = New Double(3, 3) {}


        ' Chain: translate by the negated oPoint1, the to-XY-plane matrix for the normal, the XY
        ' mirror, the from-XY-plane matrix, then translate back by oPoint1, so the mirror is built
        ' with oPoint1 at the origin.
        ROT_Z1 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(-oPoint1.x, -oPoint1.y, -oPoint1.z)
        ROT_Z3 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(oPoint1)

        ROT_Z2 = ZenneVan.clsMatrixTools.GetXYMirrorMatrix4()

        Multi1 = ZenneVan.clsMatrixTools.GetGetRotationMatrixToXYPlane4(vROT_Z)
        multi2 = ZenneVan.clsMatrixTools.GetGetRotationMatrixFromXYPlane4(vROT_Z)

        ROT_Z12 = ZenneVan.clsMatrixTools.MatrixMultiply(ROT_Z1, Multi1)
        ROT_Z12 = ZenneVan.clsMatrixTools.MatrixMultiply(ROT_Z12, ROT_Z2)
        ROT_Z12 = ZenneVan.clsMatrixTools.MatrixMultiply(ROT_Z12, multi2)
        ROT_Z13 = ZenneVan.clsMatrixTools.MatrixMultiply(ROT_Z12, ROT_Z3)


        TransformObjects(ROT_Z13)
    End Sub
    ''' <summary>
    ''' Skews the selection about the first of two snapped points by the angle in
    ''' RotateProjectMethod1TextBox, along the axis selected by the RBZ, RBX or RBY radio button.
    ''' </summary>
    Public Sub RotateProjectObjectsMethod1()
        If oGDIView.FinishedSnapRequests Is Nothing Then
            oGDIView.ResetSnapRequests() : EndSnap() : Exit Sub
        End If
        With oGDIView.FinishedSnapRequests
            If .Item(.Count - 1) Is Nothing Or .Item(.Count - 2) Is Nothing Then Exit Sub

            Dim oPoint1, oPoint2, oPoint3 As New ZenneVan.clsPoint3D
            oPoint1 = .Item(.Count - 2).SelectedPoint
            oPoint2 = .Item(.Count - 1).SelectedPoint

            EndSnap()
            oGDIView.ResetSnapRequests()

            If oPoint2.x = oPoint1.x And oPoint2.y = oPoint1.y And oPoint2.z = oPoint1.z Then Exit Sub
            If ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.RotateProjectMethod1TextBox.Text) = 0 Then Exit Sub


            If ofrmCopyMove.RotateProjectMethod1RBZ.Checked Then


                Dim vec As New ZenneVan.clsVector3D
                Dim rv(2) As Double

                vec.i = oPoint2.x - oPoint1.x
                vec.j = oPoint2.y - oPoint1.y
                vec.k = oPoint2.z - oPoint1.z
                ' The Z option needs the direction's yaw, so a direction with no X or Y part
                ' returns without change.
                If vec.i = 0 And vec.j = 0 Then Exit Sub
                rv = ZenneVan.clsMatrixTools.GetVectorPitchAndYaw(vec)

                Dim oTranslation1 As Double(,) = New Double(3, 3) {}
                Dim oTranslation2 As Double(,) = New Double(3, 3) {}
                Dim oMatRotate As Double(,) = New Double(3, 3) {}
                Dim oMatRotate2 As Double(,) = New Double(3, 3) {}
                Dim oMat As Double(,) = New Double(3, 3) {}

                ' Only rv(1) is used here: the Z skew sits between a rotation by -rv(1) and one by
                ' rv(1), giving translation, negated rotation, skew, rotation, translation back.
                oMatRotate = ZenneVan.clsMatrixTools.GetRotationMatrixYawPitchRoll4(rv(1), 0, 0)
                oMatRotate2 = ZenneVan.clsMatrixTools.GetRotationMatrixYawPitchRoll4(-rv(1), 0, 0)


                oTranslation1 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(oPoint1)
                oTranslation2 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(-oPoint1.x, -oPoint1.y, -oPoint1.z)

                Dim oMatScale2 As Double(,) = New Double(3, 3) {}
                oMatScale2 = ZenneVan.clsMatrixTools.GetSkewMatrixZ4(ZenneVan.clsMath.DegreesToRadians(ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.RotateProjectMethod1TextBox.Text)))

                oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oTranslation2, oMatRotate2)
                oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oMatScale2)
                oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oMatRotate)
                oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oTranslation1)
                Me.TransformObjects(oMat)
            End If
            ' The X and Y options ignore the direction between the points; oPoint2 matters only
            ' for the coincidence check above, and the skew is bracketed by translations about
            ' oPoint1 alone.
            If ofrmCopyMove.RotateProjectMethod1RBX.Checked Then
                Dim oTranslation1 As Double(,) = New Double(3, 3) {}
                Dim oTranslation2 As Double(,) = New Double(3, 3) {}
                Dim oMatScale2 As Double(,) = New Double(3, 3) {}

                oTranslation1 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(oPoint1)
                oTranslation2 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(-oPoint1.x, -oPoint1.y, -oPoint1.z)
                oMatScale2 = ZenneVan.clsMatrixTools.GetSkewMatrixX4(ZenneVan.clsMath.DegreesToRadians(ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.RotateProjectMethod1TextBox.Text)))

                Dim oMat As Double(,) = New Double(3, 3) {}

                oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oTranslation2, oMatScale2)
                oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oTranslation1)
                Me.TransformObjects(oMat)
            End If
            If ofrmCopyMove.RotateProjectMethod1RBY.Checked Then
                Dim oTranslation1 As Double(,) = New Double(3, 3) {}
                Dim oTranslation2 As Double(,) = New Double(3, 3) {}
                Dim oMatScale3 As Double(,) = New Double(3, 3) {}

                oTranslation1 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(oPoint1)
                oTranslation2 = ZenneVan.clsMatrixTools.GetTranslationMatrix4(-oPoint1.x, -oPoint1.y, -oPoint1.z)
                oMatScale3 = ZenneVan.clsMatrixTools.GetSkewMatrixY4(ZenneVan.clsMath.DegreesToRadians(ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.RotateProjectMethod1TextBox.Text)))

                Dim oMat As Double(,) = New Double(3, 3) {}

                oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oTranslation2, oMatScale3)
                oMat = ZenneVan.clsMatrixTools.MatrixMultiply(oMat, oTranslation1)
                Me.TransformObjects(oMat)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Adds nodes on, or splits, each selected member, either at a typed distance from its start or
    ''' at equal divisions; SaveUndoModel runs first, even when nothing ends up changing.
    ''' </summary>
    Public Sub TrimObjectsMethod1()
        Me.SaveUndoModel()
        Dim d As Double

        If ofrmCopyMove.TRimMethod1RBDistance.Checked Then
            d = ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.TrimMethod1TextBoxDist.Text)

            If d > 0 Then
                For Each otObj As clsUIObject In ofrmCopyMove.UIObjectsToCopyMove
                    If TypeOf otObj Is clsUIMember Then
                        Dim otMember = CType(otObj, clsUIMember)
                        ' The distance must lie strictly inside the member, beyond
                        ' GeometryTolerance from both ends, so no near-zero piece is made, e.g. a
                        ' 10-long member trimmed at 4 gives a point 40% of the way from the start.
                        If d > DesignCode.GeometryTolerance And d < otMember.Lenght - DesignCode.GeometryTolerance Then
                            ' Split mode cuts the member in two at the point; otherwise only a
                            ' node is added there, and only if none exists at that point already.
                            If ofrmCopyMove.TrimMethod1RBSplit.Checked Then
                                TrimMember(otMember, d)
                            Else
                                Dim oNewPoint As New ZenneVan.clsPoint3D
                                oNewPoint.x = otMember.StartNode.x + (otMember.EndNode.x - otMember.StartNode.x) * (d / otMember.Lenght)
                                oNewPoint.y = otMember.StartNode.y + (otMember.EndNode.y - otMember.StartNode.y) * (d / otMember.Lenght)
                                oNewPoint.z = otMember.StartNode.z + (otMember.EndNode.z - otMember.StartNode.z) * (d / otMember.Lenght)
                                If Me.GetNodeWithPoint(oNewPoint) Is Nothing Then
                                    Me.CreateNode(oNewPoint)
                                End If
                            End If
                        End If
                    End If
                Next otObj
            End If
        End If

        If ofrmCopyMove.TrimMethod1RBDivision.Checked Then
            ' CInt rounds the typed division count to a whole number, so 2.6 becomes 3.
            d = CInt(ZenneVan.clsTextConversion.StringToDouble(ofrmCopyMove.TrimMethod1TextBoxDiv.Text))
            If d > 0 Then
                For Each otObj As clsUIObject In ofrmCopyMove.UIObjectsToCopyMove
                    If TypeOf otObj Is clsUIMember Then
                        Dim otMember = CType(otObj, clsUIMember)

                        Dim OldLenght As Double = otMember.Lenght
                        ' Each piece has length over the count, e.g. length 9 with 3 divisions
                        ' gives pieces of 3 and cut positions Q = 3 and 6; the loop stops at Q = 9
                        ' since that reaches the end within tolerance.
                        Dim NewDivision As Double = otMember.Lenght / d
                        Dim Q As Double = NewDivision
                        If NewDivision > DesignCode.GeometryTolerance Then
                            Do Until Q >= OldLenght - DesignCode.GeometryTolerance
                                ' In split mode TrimMember returns the far piece, which becomes
                                ' otMember, so each cut is again NewDivision from the current
                                ' start; in node mode the member is unchanged and Q runs along the
                                ' original length.
                                If ofrmCopyMove.TrimMethod1RBSplit.Checked Then
                                    otMember = Me.TrimMember(otMember, NewDivision)
                                Else
                                    Dim oNewPoint As New ZenneVan.clsPoint3D
                                    oNewPoint.x = otMember.StartNode.x + (otMember.EndNode.x - otMember.StartNode.x) * (Q / otMember.Lenght)
                                    oNewPoint.y = otMember.StartNode.y + (otMember.EndNode.y - otMember.StartNode.y) * (Q / otMember.Lenght)
                                    oNewPoint.z = otMember.StartNode.z + (otMember.EndNode.z - otMember.StartNode.z) * (Q / otMember.Lenght)
                                    If Me.GetNodeWithPoint(oNewPoint) Is Nothing Then
                                        Me.CreateNode(oNewPoint)
                                    End If
                                End If
                                Q = Q + NewDivision
                            Loop
                        End If
                    End If
                Next otObj
            End If
        End If
        ' Self-weights are refreshed once, after every selected member has been processed, and
        ' before the model update.
        UpdateSelfWeights()
        UpdateModel(False)
    End Sub
    ''' <summary>
    ''' Splits each selected member where a single snapped point projects onto its line.
    ''' </summary>
    Public Sub TrimObjectsMethod2()
        If oGDIView.FinishedSnapRequests Is Nothing Then Exit Sub
        With oGDIView.FinishedSnapRequests
            If .Item(.Count - 1) Is Nothing Then
                oGDIView.ResetSnapRequests() : EndSnap() : Exit Sub
            End If
            Dim oNewPoint = .Item(.Count - 1).SelectedPoint
            EndSnap()
            oGDIView.ResetSnapRequests()


            ' SaveUndoModel is reached only once a snapped point has been read, so the early exits
            ' above skip it.
            Me.SaveUndoModel()

            Dim d As Double
            For Each otObj As clsUIObject In ofrmCopyMove.UIObjectsToCopyMove
                If TypeOf otObj Is clsUIMember Then
                    Dim otMember = CType(otObj, clsUIMember)
                    ' The ProjectPointToLine result is used as a distance from the start node; the
                    ' member is split only when it lies strictly inside beyond GeometryTolerance,
                    ' so points projecting onto or past either end leave the member whole.
                    d = ZenneVan.clsMath.ProjectPointToLine(otMember.StartNode.x, otMember.StartNode.y, otMember.StartNode.z, _
                                              otMember.EndNode.x, otMember.EndNode.y, otMember.EndNode.z, _
                                              oNewPoint)
                    If d > DesignCode.GeometryTolerance And d < otMember.Lenght - DesignCode.GeometryTolerance Then TrimMember(otMember, d)
                End If
            Next otObj
        End With
        UpdateSelfWeights()
        UpdateModel(False)
    End Sub

    ''' <summary>
    ''' Splits Member at Distance from its start: finds or creates the node there, clones the member
    ''' as the far piece starting at that node, ends the original at the node, and adds the clone to
    ''' DataModel. The clone is returned so callers can keep cutting the remaining piece.
    ''' </summary>
    Private Function TrimMember(ByVal Member As clsUIMember, _
                                ByVal Distance As Double)
        Dim oNewPoint, sp, ep As New ZenneVan.clsPoint3D

        ' The cut point is found by linear interpolation, e.g. start (0,0,0), end (10,0,0) and
        ' Distance 4 give (4,0,0); Member.Lenght is read before EndNode changes, so it is the full
        ' length.
        oNewPoint.x = Member.StartNode.x + (Member.EndNode.x - Member.StartNode.x) * (Distance / Member.Lenght)
        oNewPoint.y = Member.StartNode.y + (Member.EndNode.y - Member.StartNode.y) * (Distance / Member.Lenght)
        oNewPoint.z = Member.StartNode.z + (Member.EndNode.z - Member.StartNode.z) * (Distance / Member.Lenght)
        Dim otMembernew As clsUIMember

        ' Reusing an existing node at the point connects both pieces to it rather than adding a
        ' duplicate node.
        Dim oNode As clsUINode = Me.GetNodeWithPoint(oNewPoint)
        If oNode Is Nothing Then oNode = Me.CreateNode(oNewPoint)

        ' The clone is cast back to the member's own steel, timber or concrete type.
        If TypeOf Member Is clsUISteelMember Then otMembernew = CType(CType(Member, clsUIObject).Clone, clsUISteelMember)
        If TypeOf Member Is clsUITimberMember Then otMembernew = CType(CType(Member, clsUIObject).Clone, clsUITimberMember)
        If TypeOf Member Is clsUIConcreteMember Then otMembernew = CType(CType(Member, clsUIObject).Clone, clsUIConcreteMember)

        ' The clone takes its name from GetNextName, and its tree entry text is set to match.
        otMembernew.Name = Me.GetNextName(otMembernew)

        otMembernew.StartNode = oNode
        otMembernew.TreeNode.Text = otMembernew.Name

        ' Member's end moves to the new node only after cloning, so the clone is made from the
        ' member as it was before the cut.
        Member.EndNode = oNode
        Me.DataModel.addMember(otMembernew)

        Return otMembernew

    End Function
End Class
