' Static geometry helpers that work on clsVector3D, clsPoint3D and plain Double(,) arrays: vector
' products and sums, 3x3 inverses, and builders for 4x4 rotation, translation, scaling, mirror,
' skew and plane-alignment matrices. The 4x4 builders keep translation in the bottom row to match
' TransformPointWithMatrix4, which multiplies the row [x y z 1] by the matrix. Under that
' convention MatrixMultiply(A, B) gives a matrix that applies A first and then B.
' GetRotationMatrix and the vector overload of MatrixMultiply use column form instead. The scalar
' MatrixMultiply and VectorMultiply rewrite their argument in place, so the inverse routines pass
' them freshly built objects.
Imports System.Math
Public Class clsMatrixTools

    ''' <summary>
    ''' gets the cross product of vector1xvector2
    ''' </summary>
    ''' <param name="v1">vector 1</param>
    ''' <param name="v2">vector 2</param>
    ''' <param name="bNormalize">if set to <c>true</c> then the vector will get normalized.</param>
    Public Shared Function CrossProducts(ByVal v1 As clsVector3D, ByVal v2 As clsVector3D, _
                                         ByVal bNormalize As Boolean) As clsVector3D
        ' Each component is a 2x2 determinant of the other two axes, giving v1 x v2 in
        ' right-handed order; for example (1,0,0) x (0,1,0) gives (0,0,1).
        Dim px = v1.j * v2.k - v1.k * v2.j
        Dim py = -v1.i * v2.k + v1.k * v2.i
        Dim pz = v1.i * v2.j - v1.j * v2.i
        ' Normalization happens in the constructor, and it skips a zero-length result, so parallel
        ' inputs give (0,0,0) rather than NaN.
        Dim vResult As New clsVector3D(px, py, pz, bNormalize)
        Return vResult
    End Function

    ''' <summary>
    ''' Returns a new, unnormalized vector a*V1 + b*V2 and leaves both inputs untouched; for example
    ''' V1=(1,2,0), V2=(0,1,1), a=2, b=-1 gives (2,3,-1).
    ''' </summary>
    Public Shared Function VectorSum(ByVal oV1 As clsVector3D, ByVal oV2 As clsVector3D, _
                                     ByVal nV1multiplier As Double, _
                                     ByVal nV2multiplier As Double) As clsVector3D
        Dim dx As Double
        Dim dy As Double
        Dim dz As Double
        dx = oV1.i * nV1multiplier + oV2.i * nV2multiplier
        dy = oV1.j * nV1multiplier + oV2.j * nV2multiplier
        dz = oV1.k * nV1multiplier + oV2.k * nV2multiplier
        Return New clsVector3D(dx, dy, dz, False)

    End Function

    ''' <summary>
    ''' Dot product; for unit vectors it equals the cosine of the angle between them, which is how
    ''' GetSpaceBase and GetVectorPitchAndYaw use it.
    ''' </summary>
    Public Shared Function ScalarProduct(ByVal oVector1 As clsVector3D, ByVal oVector2 As clsVector3D) As Double
        Return (oVector1.i * oVector2.i) + (oVector1.j * oVector2.j) + (oVector1.k * oVector2.k)
    End Function

    ''' <summary>
    ''' Same dot product over two components.
    ''' </summary>
    Public Shared Function ScalarProduct(ByVal oVector1 As clsVector2D, ByVal oVector2 As clsVector2D) As Double
        Return (oVector1.i * oVector2.i) + (oVector1.j * oVector2.j)
    End Function
    ''' <summary>
    ''' Gets the 2 vectors rotated by nRotationAngle that perpendicular to the vector 
    ''' oXVector
    ''' </summary>
    ''' <param name="oXVector">normalized vector which is perpendicular to the result vector</param>
    ''' <param name="oGravityVector">normalized vector which is  NOT parrallel to oXVector.
    ''' the first result vector = oXVector X oGravityVector </param>
    ''' <param name="nRotationAngle">angle in radians</param>
    ''' <returns>2 vectors normalized.</returns>
    ''' <remarks>
    ''' This function will return 2 normalized vector perpendicular to
    ''' oXVector. 
    '''  Vector2 = Vector(oXVector X oGravityVector)
    '''  Vector3 = oXVector X Vector2
    ''' result=Vector2 and Vector3
    ''' </remarks>
    Public Shared Function GetSpaceBase(ByVal oXVector As clsVector3D, _
                                        ByVal oGravityVector As clsVector3D, ByVal oVerticalBarFlangeDirection As clsVector3D, _
                                        ByVal nRotationAngle As Double) As clsVector3D()

        'check if oXVector is not parralel to oGravityVector
        Dim nScalar As Double = ScalarProduct(oXVector, oGravityVector)

        Dim oV2 As clsVector3D


        ' The test is exact, so only a dot product of exactly +1 or -1 switches to the flange
        ' direction; a value such as 0.9999999 still takes the gravity cross product, whose short
        ' result the constructor then scales up to unit length.
        If Abs(nScalar) = 1 Then
            oV2 = CrossProducts(oXVector, oVerticalBarFlangeDirection, True)
        Else
            oV2 = CrossProducts(oXVector, oGravityVector, True)
        End If

        ' oV2 is perpendicular to oXVector by construction, so if oXVector has unit length this
        ' cross product is also unit length without normalizing.
        Dim oV3 As clsVector3D = CrossProducts(oXVector, oV2, False)
        Dim vResult() As clsVector3D = {oV2, oV3}
        ' Only angles above 0.0001 radians rotate the base; zero, tiny and negative angles return
        ' the unrotated pair.
        If nRotationAngle > 0.0001 Then
            ' The coefficients weight (oXVector, oV2, oV3), so the new oV2 is cos*oV2 + sin*oV3, a
            ' turn within the plane perpendicular to oXVector; for an angle of pi/2 the new oV2
            ' equals the old oV3.
            Dim nMat3() As Double = {0, _
                                     Cos(nRotationAngle), Sin(nRotationAngle)}

            ' oV2 is updated in place and is the same object already stored in vResult(0); each
            ' line reads only its own component of oV2, so the earlier writes do not feed into the
            ' later ones.
            oV2.i = (oXVector.i) * (nMat3(0)) + (oV2.i) * (nMat3(1)) + (oV3.i) * (nMat3(2))
            oV2.j = (oXVector.j) * (nMat3(0)) + (oV2.j) * (nMat3(1)) + (oV3.j) * (nMat3(2))
            oV2.k = (oXVector.k) * (nMat3(0)) + (oV2.k) * (nMat3(1)) + (oV3.k) * (nMat3(2))
            ' oV3 is recomputed from the rotated oV2 so the pair stays perpendicular to each other
            ' and to oXVector.
            oV3 = CrossProducts(oXVector, oV2, False)
            vResult(0) = oV2
            vResult(1) = oV3
        End If
        Return vResult
    End Function

    ''' <summary>
    ''' VB array bounds are upper indices, so the result is (nDimension+1) x (nDimension+1);
    ''' Identity(3) returns a 4x4 matrix.
    ''' </summary>
    Public Shared Function Identity(ByVal nDimension As Integer) As Double(,)
        Dim nIDMatrix(nDimension, nDimension) As Double

        Dim nRow, nCol As Integer
        For nRow = 0 To nDimension
            For nCol = 0 To nDimension
                If nRow = nCol Then
                    nIDMatrix(nRow, nCol) = 1
                Else
                    nIDMatrix(nRow, nCol) = 0
                End If
            Next nCol
        Next nRow
        Return nIDMatrix
    End Function

    ''' <summary>
    ''' Inverses the 3x3 matrix.
    ''' </summary>
    Public Shared Function GetInverseMatrix(ByVal AMatrix As Double(,)) As Double(,)
        Dim n1 As Integer = AMatrix.GetLength(0)
        Dim nResultMatrix As Double(,)
        Dim n2 As Integer = AMatrix.GetLength(1)
        ' A non-3x3 input is returned as the same array reference, so callers cannot tell this
        ' case from a successful inverse by the result's shape.
        If n1 <> 3 Or n2 <> 3 Then
            nResultMatrix = AMatrix
            Return nResultMatrix
        End If
        Dim a1 = AMatrix(0, 0)
        Dim a2 = AMatrix(0, 1)
        Dim a3 = AMatrix(0, 2)

        Dim b1 = AMatrix(1, 0)
        Dim b2 = AMatrix(1, 1)
        Dim b3 = AMatrix(1, 2)

        Dim c1 = AMatrix(2, 0)
        Dim c2 = AMatrix(2, 1)
        Dim c3 = AMatrix(2, 2)

        Dim nDenominator As Double = 0

        ' Determinant by cofactor expansion along the first row; for diag(2,3,4) it is 2*(3*4) =
        ' 24. An exactly zero determinant returns the input array itself.
        nDenominator = a1 * (b2 * c3 - b3 * c2) - a2 * (c3 * b1 - b3 * c1) + a3 * (b1 * c2 - b2 * c1)
        If nDenominator = 0 Then
            nResultMatrix = AMatrix
            Return nResultMatrix
        End If

        ' Cofactors of the first row's entries (nA*), second row's (nB*) and third row's (nC*).
        Dim nA1 = b2 * c3 - b3 * c2
        Dim nA2 = b3 * c1 - b1 * c3
        Dim nA3 = b1 * c2 - b2 * c1

        Dim nB1 = a3 * c2 - a2 * c3
        Dim nB2 = a1 * c3 - a3 * c1
        Dim nB3 = a2 * c1 - a1 * c2

        Dim nC1 = a2 * b3 - a3 * b2
        Dim nC2 = a3 * b1 - a1 * b3
        Dim nC3 = a1 * b2 - a2 * b1

        ' Placing each row's cofactors in a column gives the adjugate; for diag(2,3,4) its
        ' diagonal is 12, 8, 6.
        Dim oMatrix As Double(,) = {{nA1, nB1, nC1}, {nA2, nB2, nC2}, {nA3, nB3, nC3}}

        ' Dividing the adjugate by the determinant gives the inverse, diag(0.5, 1/3, 0.25) in the
        ' example; the scalar overload overwrites oMatrix, which was built locally, so AMatrix is
        ' not changed.
        nResultMatrix = MatrixMultiply(oMatrix, 1.0 / nDenominator)
        Return nResultMatrix


    End Function


    ''' <summary>
    ''' Treats the three vectors as matrix rows and builds the same adjugate rows as
    ''' GetInverseMatrix, but normalizes each row before dividing by the determinant, so every
    ''' returned row has length 1/|det|; for diag(2,3,4) the first row is (1/24, 0, 0).
    ''' </summary>
    Public Shared Function GetRowNormInverseMatrix(ByVal AMatrix As clsVector3D()) As clsVector3D()
        ' GetLength(0) on a one-dimensional array is its element count; any count other than 3,
        ' and a zero determinant below, return the input array unchanged.
        If AMatrix.GetLength(0) <> 3 Then Return AMatrix
        Dim a1 As Double = AMatrix(0).i
        Dim a2 As Double = AMatrix(0).j
        Dim a3 As Double = AMatrix(0).k

        Dim b1 As Double = AMatrix(1).i
        Dim b2 As Double = AMatrix(1).j
        Dim b3 As Double = AMatrix(1).k

        Dim c1 As Double = AMatrix(2).i
        Dim c2 As Double = AMatrix(2).j
        Dim c3 As Double = AMatrix(2).k

        Dim nDenominator As Double = 0

        nDenominator = a1 * (b2 * c3 - b3 * c2) - a2 * (c3 * b1 - b3 * c1) + a3 * (b1 * c2 - b2 * c1)
        If nDenominator = 0 Then Return AMatrix

        Dim nA1 As Double = b2 * c3 - b3 * c2
        Dim nA2 As Double = b3 * c1 - b1 * c3
        Dim nA3 As Double = b1 * c2 - b2 * c1

        Dim nB1 As Double = a3 * c2 - a2 * c3
        Dim nB2 As Double = a1 * c3 - a3 * c1
        Dim nB3 As Double = a2 * c1 - a1 * c2

        Dim nC1 As Double = a2 * b3 - a3 * b2
        Dim nC2 As Double = a3 * b1 - a1 * b3
        Dim nC3 As Double = a1 * b2 - a2 * b1

        Dim v1 As New clsVector3D(nA1, nB1, nC1, True)
        Dim v2 As New clsVector3D(nA2, nB2, nC2, True)
        Dim v3 As New clsVector3D(nA3, nB3, nC3, True)

        ' VectorMultiply rescales v1, v2 and v3 in place and returns the same objects; they were
        ' created here, so the caller's vectors are not touched.
        Dim oResultMatrix() As clsVector3D = {clsMatrixTools.VectorMultiply(v1, 1.0 / nDenominator), _
                                              clsMatrixTools.VectorMultiply(v2, 1.0 / nDenominator), _
                                              clsMatrixTools.VectorMultiply(v3, 1.0 / nDenominator)}

        Return oResultMatrix

    End Function

    ''' <summary>
    ''' calculate the multiplication of vector and scalar
    ''' </summary>
    Public Shared Function VectorMultiply(ByVal A As clsVector3D, ByVal B As Double) As clsVector3D
        ' Rewrites A and returns that same object, so the caller's vector changes; the * operators
        ' of clsVector3D return a new vector instead.
        A.i = B * A.i
        A.j = B * A.j
        A.k = B * A.k
        Return A
    End Function

    ''' <summary>
    ''' multiplies each cell by the scalar
    ''' </summary>
    ''' <remarks>The matrix A is changed to the result.</remarks>
    Public Shared Function MatrixMultiply(ByVal A As Double(,), ByVal B As Double) As Double(,)

        Dim i As Integer
        Dim j As Integer

        ' Each cell is scaled in place and the same array is returned; for example {{1,2},{3,4}}
        ' with 2 becomes {{2,4},{6,8}}.
        For i = 0 To A.GetUpperBound(0)
            For j = 0 To A.GetUpperBound(1)
                A(i, j) = B * A(i, j)
            Next j
        Next i

        Return A

    End Function

    ''' <summary>
    ''' Builds Rx(rotx)*Rz(rotz) in column form, so a column vector is turned about Z first and then
    ''' about X; rotx=0, rotz=pi/2 gives [[0,-1,0],[1,0,0],[0,0,1]], which maps (1,0,0) to (0,1,0).
    ''' This is the layout SetRotatedPoint reads.
    ''' </summary>
    Public Shared Function GetRotationMatrix(ByVal rotx As Double, ByVal rotz As Double) As Double(,)
        Dim p As Double = Sin(rotx)
        Dim n As Double = Sin(rotz)
        Dim m As Double = Cos(rotx)
        Dim r As Double = Cos(rotz)

        Dim nMat(,) As Double = {{r, -n, 0},
                                {m * n, m * r, -p},
                                {p * n, p * r, m}}
        Return nMat

    End Function
    ''' <summary>
    ''' Axis-angle rotation matrix. The angle is negated, so the matrix is the transpose of the
    ''' column-form rotation by Alpha; applied through TransformPointWithMatrix4 it turns a point by
    ''' +Alpha about the axis. With axis (0,0,1) and Alpha=pi/2, (1,0,0) becomes (0,1,0).
    ''' </summary>
    Public Shared Function GetRotationMatrix4(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal Alpha As Double) As Double(,)
        Dim aMatrix(3, 3) As Double

        Dim Lenght = Sqrt((X) ^ 2 + (Y) ^ 2 + (Z) ^ 2)
        Alpha = -Alpha
        ' A zero-length axis has no direction, so the result falls back to the identity (zero
        ' angle about X).
        If Lenght = 0 Then
            Alpha = 0
            X = 1
            Y = 0
            Z = 0
            Lenght = 1
        End If
        Dim Cosinus = Cos(Alpha)
        Dim Sinus = Sin(Alpha)
        Dim MCosinus = 1 - Cos(Alpha)

        ' The axis is scaled to unit length, so any nonzero axis length gives the same matrix.
        X = X / Lenght
        Y = Y / Lenght
        Z = Z / Lenght

        aMatrix(0, 0) = MCosinus * (X) ^ 2 + Cosinus
        aMatrix(0, 1) = MCosinus * X * Y - Sinus * Z
        aMatrix(0, 2) = MCosinus * X * Z + Sinus * Y
        aMatrix(0, 3) = 0

        aMatrix(1, 0) = MCosinus * X * Y + Sinus * Z
        aMatrix(1, 1) = MCosinus * (Y) ^ 2 + Cosinus
        aMatrix(1, 2) = MCosinus * Y * Z - Sinus * X
        aMatrix(1, 3) = 0

        aMatrix(2, 0) = MCosinus * X * Z - Sinus * Y
        aMatrix(2, 1) = MCosinus * Y * Z + Sinus * X
        aMatrix(2, 2) = MCosinus * (Z) ^ 2 + Cosinus
        aMatrix(2, 3) = 0

        aMatrix(3, 0) = 0
        aMatrix(3, 1) = 0
        aMatrix(3, 2) = 0
        aMatrix(3, 3) = 1

        Return aMatrix
    End Function

    ''' <summary>
    ''' Stored as the transpose of Rz(Z)*Ry(Y)*Rx(X), so under the row form of
    ''' TransformPointWithMatrix4 a point is turned about X by X, then about Y by Y, then about Z by
    ''' Z. Note the parameter order Z, Y, X.
    ''' </summary>
    Public Shared Function GetRotationMatrixYawPitchRoll4(ByVal Z As Double, ByVal Y As Double, ByVal X As Double) As Double(,)
        'same as the "coord_get_mat" function but for x,y,z axes rotation instead of z,x,y
        'names of rotations are accoding to Wikipedea pitch, yaw, roll

        Dim aMatrix(3, 3) As Double

        aMatrix(0, 0) = Cos(Z) * Cos(Y)
        aMatrix(0, 1) = Cos(Y) * Sin(Z)
        aMatrix(0, 2) = -Sin(Y)
        aMatrix(0, 3) = 0

        aMatrix(1, 0) = Cos(Z) * Sin(X) * Sin(Y) - Cos(X) * Sin(Z)
        aMatrix(1, 1) = Cos(X) * Cos(Z) + Sin(X) * Sin(Z) * Sin(Y)
        aMatrix(1, 2) = Cos(Y) * Sin(X)
        aMatrix(1, 3) = 0

        aMatrix(2, 0) = Sin(X) * Sin(Z) + Cos(X) * Cos(Z) * Sin(Y)
        aMatrix(2, 1) = Cos(X) * Sin(Z) * Sin(Y) - Cos(Z) * Sin(X)
        aMatrix(2, 2) = Cos(X) * Cos(Y)
        aMatrix(2, 3) = 0

        aMatrix(3, 0) = 0
        aMatrix(3, 1) = 0
        aMatrix(3, 2) = 0
        aMatrix(3, 3) = 1

        Return aMatrix
    End Function
    ''' <summary>
    ''' The offset sits in the bottom row, which TransformPointWithMatrix4 multiplies by t=1;
    ''' translating by (5,0,-2) moves (1,1,1) to (6,1,-1).
    ''' </summary>
    Public Shared Function GetTranslationMatrix4(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As Double(,)
        Dim aMatrix(3, 3) As Double

        aMatrix(0, 0) = 1
        aMatrix(0, 1) = 0
        aMatrix(0, 2) = 0
        aMatrix(0, 3) = 0

        aMatrix(1, 0) = 0
        aMatrix(1, 1) = 1
        aMatrix(1, 2) = 0
        aMatrix(1, 3) = 0

        aMatrix(2, 0) = 0
        aMatrix(2, 1) = 0
        aMatrix(2, 2) = 1
        aMatrix(2, 3) = 0

        aMatrix(3, 0) = X
        aMatrix(3, 1) = Y
        aMatrix(3, 2) = Z
        aMatrix(3, 3) = 1


        Return aMatrix
    End Function
    ''' <summary>
    ''' Delegates to the component overload using the vector's i, j, k.
    ''' </summary>
    Public Shared Function GetTranslationMatrix4(ByVal oVector As clsVector3D) As Double(,)
        Dim aMatrix(3, 3) As Double

        Return GetTranslationMatrix4(oVector.i, oVector.j, oVector.k)

    End Function
    ''' <summary>
    ''' Delegates to the component overload using the point's coordinates.
    ''' </summary>
    Public Shared Function GetTranslationMatrix4(ByVal oPoint As clsPoint3D) As Double(,)
        Dim aMatrix(3, 3) As Double

        Return GetTranslationMatrix4(oPoint.x, oPoint.y, oPoint.z)
    End Function

    ''' <summary>
    ''' Diagonal scale about the origin; with (2,1,0.5), (1,1,1) becomes (2,1,0.5). A zero factor
    ''' flattens that axis.
    ''' </summary>
    Public Shared Function GetScalingMatrix4(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As Double(,)
        Dim aMatrix(3, 3) As Double

        aMatrix(0, 0) = X
        aMatrix(0, 1) = 0
        aMatrix(0, 2) = 0
        aMatrix(0, 3) = 0

        aMatrix(1, 0) = 0
        aMatrix(1, 1) = Y
        aMatrix(1, 2) = 0
        aMatrix(1, 3) = 0

        aMatrix(2, 0) = 0
        aMatrix(2, 1) = 0
        aMatrix(2, 2) = Z
        aMatrix(2, 3) = 0

        aMatrix(3, 0) = 0
        aMatrix(3, 1) = 0
        aMatrix(3, 2) = 0
        aMatrix(3, 3) = 1

        Return aMatrix


    End Function


    ''' <summary>
    ''' Negates z only, mirroring points across the XY plane: (1,2,3) becomes (1,2,-3).
    ''' </summary>
    Public Shared Function GetXYMirrorMatrix4() As Double(,)
        Dim aMatrix(3, 3) As Double

        aMatrix(0, 0) = 1
        aMatrix(0, 1) = 0
        aMatrix(0, 2) = 0
        aMatrix(0, 3) = 0

        aMatrix(1, 0) = 0
        aMatrix(1, 1) = 1
        aMatrix(1, 2) = 0
        aMatrix(1, 3) = 0

        aMatrix(2, 0) = 0
        aMatrix(2, 1) = 0
        aMatrix(2, 2) = -1
        aMatrix(2, 3) = 0

        aMatrix(3, 0) = 0
        aMatrix(3, 1) = 0
        aMatrix(3, 2) = 0
        aMatrix(3, 3) = 1

        Return aMatrix

    End Function
    ''' <summary>
    ''' Under the row form, z' = z + x*tan(Alpha); Alpha=pi/4 gives z' = z + x. Tan grows without
    ''' bound near pi/2.
    ''' </summary>
    Public Shared Function GetSkewMatrixZ4(ByVal Alpha As Double) As Double(,)
        ' Alpha is in radians
        Dim aMatrix(3, 3) As Double

        aMatrix(0, 0) = 1
        aMatrix(0, 1) = 0
        aMatrix(0, 2) = Math.Tan(Alpha)
        aMatrix(0, 3) = 0

        aMatrix(1, 0) = 0
        aMatrix(1, 1) = 1
        aMatrix(1, 2) = 0
        aMatrix(1, 3) = 0

        aMatrix(2, 0) = 0
        aMatrix(2, 1) = 0
        aMatrix(2, 2) = 1
        aMatrix(2, 3) = 0

        aMatrix(3, 0) = 0
        aMatrix(3, 1) = 0
        aMatrix(3, 2) = 0
        aMatrix(3, 3) = 1

        Return aMatrix

    End Function
    ''' <summary>
    ''' Under the row form, y' = y + z*tan(Alpha), with x and z unchanged.
    ''' </summary>
    Public Shared Function GetSkewMatrixY4(ByVal Alpha As Double) As Double(,)
        Dim aMatrix(3, 3) As Double

        aMatrix(0, 0) = 1
        aMatrix(0, 1) = 0
        aMatrix(0, 2) = 0
        aMatrix(0, 3) = 0

        aMatrix(1, 0) = 0
        aMatrix(1, 1) = 1
        aMatrix(1, 2) = 0
        aMatrix(1, 3) = 0

        aMatrix(2, 0) = 0
        aMatrix(2, 1) = Math.Tan(Alpha)
        aMatrix(2, 2) = 1
        aMatrix(2, 3) = 0

        aMatrix(3, 0) = 0
        aMatrix(3, 1) = 0
        aMatrix(3, 2) = 0
        aMatrix(3, 3) = 1

        Return aMatrix

    End Function
    ''' <summary>
    ''' Under the row form, x' = x + z*tan(Alpha), with y and z unchanged.
    ''' </summary>
    Public Shared Function GetSkewMatrixX4(ByVal Alpha As Double) As Double(,)
        Dim aMatrix(3, 3) As Double

        aMatrix(0, 0) = 1
        aMatrix(0, 1) = 0
        aMatrix(0, 2) = 0
        aMatrix(0, 3) = 0

        aMatrix(1, 0) = 0
        aMatrix(1, 1) = 1
        aMatrix(1, 2) = 0
        aMatrix(1, 3) = 0

        aMatrix(2, 0) = Math.Tan(Alpha)
        aMatrix(2, 1) = 0
        aMatrix(2, 2) = 1
        aMatrix(2, 3) = 0

        aMatrix(3, 0) = 0
        aMatrix(3, 1) = 0
        aMatrix(3, 2) = 0
        aMatrix(3, 3) = 1

        Return aMatrix


    End Function
    ''' <summary>
    ''' For a unit Normal, the row form maps Normal onto (0,0,1): the third column is the normal
    ''' itself and the other two columns cancel it. d is the length of the normal's YZ part, and it
    ''' divides the entries.
    ''' </summary>
    Public Shared Function GetGetRotationMatrixToXYPlane4(ByVal Normal As clsVector3D) As Double(,)
        Dim aMatrix(3, 3) As Double

        Dim i = Normal.i
        Dim j = Normal.j
        Dim k = Normal.k

        Dim d = Sqrt((j) ^ 2 + (k) ^ 2)
        If d > 0 Then
            aMatrix(0, 0) = d
            aMatrix(0, 1) = 0
            aMatrix(0, 2) = i
            aMatrix(0, 3) = 0

            aMatrix(1, 0) = -i * j / d
            aMatrix(1, 1) = k / d
            aMatrix(1, 2) = j
            aMatrix(1, 3) = 0

            aMatrix(2, 0) = -i * k / d
            aMatrix(2, 1) = -j / d
            aMatrix(2, 2) = k
            aMatrix(2, 3) = 0

            aMatrix(3, 0) = 0
            aMatrix(3, 1) = 0
            aMatrix(3, 2) = 0
            aMatrix(3, 3) = 1
        Else
            aMatrix(0, 0) = 0
            aMatrix(0, 1) = 0
            aMatrix(0, 2) = 1
            aMatrix(0, 3) = 0

            aMatrix(1, 0) = 0
            aMatrix(1, 1) = 1
            aMatrix(1, 2) = 0
            aMatrix(1, 3) = 0

            aMatrix(2, 0) = -1
            aMatrix(2, 1) = 0
            aMatrix(2, 2) = 0
            aMatrix(2, 3) = 0

            aMatrix(3, 0) = 0
            aMatrix(3, 1) = 0
            aMatrix(3, 2) = 0
            aMatrix(3, 3) = 1
        End If
        Return aMatrix


    End Function

    ''' <summary>
    ''' Each branch is the transpose of the matching branch of GetGetRotationMatrixToXYPlane4, so
    ''' for a unit Normal it undoes that turn and maps (0,0,1) back onto Normal.
    ''' </summary>
    Public Shared Function GetGetRotationMatrixFromXYPlane4(ByVal Normal As clsVector3D) As Double(,)
        Dim aMatrix(3, 3) As Double

        Dim i = Normal.i
        Dim j = Normal.j
        Dim k = Normal.k

        Dim d = Sqrt((j) ^ 2 + (k) ^ 2)
        If d > 0 Then
            aMatrix(0, 0) = d
            aMatrix(0, 1) = -i * j / d
            aMatrix(0, 2) = -i * k / d
            aMatrix(0, 3) = 0

            aMatrix(1, 0) = 0
            aMatrix(1, 1) = k / d
            aMatrix(1, 2) = -j / d
            aMatrix(1, 3) = 0

            aMatrix(2, 0) = i
            aMatrix(2, 1) = j
            aMatrix(2, 2) = k
            aMatrix(2, 3) = 0

            aMatrix(3, 0) = 0
            aMatrix(3, 1) = 0
            aMatrix(3, 2) = 0
            aMatrix(3, 3) = 1
        Else
            aMatrix(0, 0) = 0
            aMatrix(0, 1) = 0
            aMatrix(0, 2) = -1
            aMatrix(0, 3) = 0

            aMatrix(1, 0) = 0
            aMatrix(1, 1) = 1
            aMatrix(1, 2) = 0
            aMatrix(1, 3) = 0

            aMatrix(2, 0) = 1
            aMatrix(2, 1) = 0
            aMatrix(2, 2) = 0
            aMatrix(2, 3) = 0

            aMatrix(3, 0) = 0
            aMatrix(3, 1) = 0
            aMatrix(3, 2) = 0
            aMatrix(3, 3) = 1
        End If
        Return aMatrix


    End Function

    ''' <summary>
    ''' calculates the oberlap of two matrices
    ''' </summary>
    ''' <param name="A">the multiplier matrix</param>
    ''' <param name="B">the multiplicant matrx</param>
    ''' <returns>a new matrix holding the product</returns>
    Public Shared Function MatrixMultiply(ByVal A As Double(,), ByVal B As Double(,)) As Double(,)
        Dim n1 As Integer = 0
        Dim n2 As Integer = 1
        Dim n3 As Integer = 0
        Dim n4 As Integer = 0
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0

        n1 = A.GetUpperBound(0)
        n2 = A.GetUpperBound(1)
        n3 = B.GetUpperBound(0)
        n4 = B.GetUpperBound(1)

        Dim C(n1, n4) As Double

        For i = 0 To n1
            For j = 0 To n4
                C(i, j) = 0
                For k = 0 To n2
                    C(i, j) += A(i, k) * B(k, j)
                Next k
            Next j
        Next i

        Return C
    End Function

    ''' <summary>
    ''' Multiplies A by B as a column vector; C starts at zero by default. B must have at least as
    ''' many entries as A has columns.
    ''' </summary>
    Public Shared Function MatrixMultiply(ByVal A As Double(,), ByVal B As Double()) As Double()
        Dim n1 As Integer = 0
        Dim n2 As Integer = 1
        Dim n3 As Integer = 0
        Dim i As Integer = 0
        Dim j As Integer = 0

        n1 = A.GetUpperBound(0)
        n2 = A.GetUpperBound(1)
        n3 = B.GetUpperBound(0)

        Dim C(n1) As Double

        For i = 0 To n1

            For j = 0 To n2
                C(i) += A(i, j) * B(j)
            Next j
        Next i
        Return C

    End Function

    ''' <summary>
    ''' converts a point coordinates using a matrix
    ''' </summary>
    ''' <param name="Mat">The multiplying matrix</param>
    ''' <param name="oPoint">the point coordinates</param>
    ''' <remarks> 4th dimension is added in case the conversion is translation</remarks>
    Public Shared Function TransformPointWithMatrix4(ByVal Mat As Double(,), ByVal oPoint As clsPoint3D) As clsPoint3D
        Dim rPoint As New clsPoint3D()


        ' The implicit fourth coordinate t=1 picks up the bottom-row translation. The fourth
        ' column is never read, so no perspective divide is done and Mat needs at least 4 rows and
        ' 3 columns.
        Dim t As Double = 1
        Dim X = oPoint.x
        Dim Y = oPoint.y
        Dim Z = oPoint.z

        ' Each output coordinate is the dot product of [x y z 1] with one matrix column, that is,
        ' row vector times matrix.
        rPoint.x = Mat(0, 0) * X + Mat(1, 0) * Y + Mat(2, 0) * Z + Mat(3, 0) * t
        rPoint.y = Mat(0, 1) * X + Mat(1, 1) * Y + Mat(2, 1) * Z + Mat(3, 1) * t
        rPoint.z = Mat(0, 2) * X + Mat(1, 2) * Y + Mat(2, 2) * Z + Mat(3, 2) * t
        Return rPoint
    End Function

    ''' <summary>
    ''' converts a point coordinates using a matrix
    ''' </summary>
    ''' <param name="Mat">The multiplying matrix</param>
    ''' <param name="x">point X coordinate</param>
    ''' <param name="y">point Y coordinate</param>
    ''' <param name="z">point Z coordinate</param>
    ''' <returns>the new point after manipulating its coordinates with a matrix</returns>
    ''' <remarks> 4th dimension is added in case the conversion is translation</remarks>
    Public Shared Function TransformPointWithMatrix4(ByVal Mat As Double(,), ByVal x As Double, ByVal y As Double, ByVal z As Double) As clsPoint3D
        Dim rPoint As New clsPoint3D()


        ' Same row-vector product as the point overload, taking coordinates directly; the returned
        ' point is new and its rot fields stay zero.
        Dim t As Double = 1

        rPoint.x = Mat(0, 0) * x + Mat(1, 0) * y + Mat(2, 0) * z + Mat(3, 0) * t
        rPoint.y = Mat(0, 1) * x + Mat(1, 1) * y + Mat(2, 1) * z + Mat(3, 1) * t
        rPoint.z = Mat(0, 2) * x + Mat(1, 2) * y + Mat(2, 2) * z + Mat(3, 2) * t
        Return rPoint
    End Function

    ''' <summary>
    ''' Transposes the matrix
    ''' </summary>
    ''' <param name="aMatrix">the matrix which is required to transpose.</param>
    ''' <returns>the trasposed matrix</returns>
    ''' <remarks> The new matrix is of nxm dimensions if the matrix of the matrix aMatrix is mxn </remarks>
    Public Shared Function Transpose(ByVal aMatrix As Double(,)) As Double(,)
        ' Builds a new array and leaves the input as is; for a 4x4 rotation this turns the row
        ' form into the column form and back.
        Dim n1 As Integer = aMatrix.GetUpperBound(0)
        Dim n2 As Integer = aMatrix.GetUpperBound(1)

        Dim aNewMatrix(n2, n1) As Double
        Dim i, j As Integer
        For i = 0 To n1
            For j = 0 To n2
                aNewMatrix(j, i) = aMatrix(i, j)
            Next j
        Next i
        Return aNewMatrix
    End Function

    ''' <summary>
    ''' Gets the side of a point with respect to a line
    ''' </summary>
    ''' <returns>number</returns>
    ''' <remarks> if the result is 0 then the point is on the lin.
    ''' if the result is positive then the point is on the left 
    ''' of the line.
    ''' if the result is negative then the point is on the right 
    ''' of the line </remarks>
    Public Shared Function GetSideOfPointToLine(ByVal LineStartPoint As clsPoint2D, ByVal LineEndpoint As clsPoint2D, ByVal Point As clsPoint2D) As Double
        ' The 2D cross product of (Point - Start) and (End - Start); its magnitude is twice the
        ' triangle's area, and it is 0 for collinear points or when Start equals End. With
        ' Start=(0,0) and End=(1,0), the point (0,1) gives -1 and (0,-1) gives +1.
        GetSideOfPointToLine = (Point.x - LineStartPoint.x) * (LineEndpoint.y - LineStartPoint.y) - (Point.y - LineStartPoint.y) * (LineEndpoint.x - LineStartPoint.x)

    End Function

    ''' <summary>
    ''' gets the rotation angles (in radians) of the vector. 
    ''' </summary>
    ''' <param name="oVector">the vector defines the vector to be rotated. the 
    ''' vector.i = 1, vector.j=0, vector.k=0 defines the 
    ''' standard point of view of this function.</param>
    ''' <returns>in 0 is the pitch direction the angle in rad is a negative angle
    '''  in 1 is the yaw direction the angle in rad is a positive</returns>
    Public Shared Function GetVectorPitchAndYaw(ByVal oVector As clsVector3D) As Double()
        Dim vResult(1) As Double

        ' A vertical vector has no horizontal heading, so yaw is 0 and pitch is -pi/2 for +Z or
        ' pi/2 for -Z; the zero vector leaves both at 0.
        If oVector.i = 0 And oVector.j = 0 Then
            If oVector.k > 0 Then
                vResult(0) = -PI / 2
            End If
            If oVector.k < 0 Then
                vResult(0) = PI / 2
            End If
            vResult(1) = 0
        Else


            Dim oTempVector As New clsVector3D()
            Dim oSideVector As New clsVector3D()
            Dim oViewVector As New clsVector3D()
            Dim oRefVector As New clsVector3D()
            Dim nAngle As Double


            ' The projection onto the XY plane is nonzero here because i and j are not both zero,
            ' so it normalizes safely to a unit heading.
            oTempVector.i = oVector.i
            oTempVector.j = oVector.j
            oTempVector.k = 0
            oTempVector.Normalize()

            oSideVector.i = oVector.i
            oSideVector.j = oVector.j
            oSideVector.k = oVector.k
            oViewVector.i = 1
            oViewVector.j = 0
            oViewVector.k = 0
            oSideVector.Normalize()
            ' Acos gives yaw in [0, pi] from the heading's x component; its sign is set from j
            ' further down.
            nAngle = Acos(ScalarProduct(oTempVector, oViewVector))
            vResult(1) = nAngle


            ' Pitch is the angle between the full direction and its horizontal heading, negated
            ' when pointing up; for (1,0,1) that is -pi/4 with yaw 0.
            If Not oSideVector.k = 0 Then
                nAngle = Acos(ScalarProduct(oSideVector, oTempVector))
                vResult(0) = nAngle
            Else
                vResult(0) = 0
            End If
            If oSideVector.k > 0 Then
                vResult(0) = -vResult(0)
            End If

            oRefVector = CrossProducts(oViewVector, oTempVector, False)

            ' Headings toward negative Y get a negative yaw, so (0,-1,0) gives yaw -pi/2.
            If oTempVector.j < 0 Then
                vResult(1) = -vResult(1)
            End If
        End If

        Return vResult

    End Function


End Class
