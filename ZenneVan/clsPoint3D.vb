''' <summary>
''' Holds a point's x, y, z plus separate rotx, roty, rotz fields that SetRotatedPoint fills with
''' the point turned about a pivot, leaving x, y, z unchanged. SetRotatedPoint subtracts the pivot,
''' multiplies by the top-left 3x3 of the matrix in column form (the layout GetRotationMatrix
''' builds, unlike the row form of TransformPointWithMatrix4), then adds the pivot back. The +
''' operator returns a new point moved by a vector. The = and &lt;&gt; operators compare coordinates
''' exactly and ignore the rot fields, and a Nothing operand throws NullReferenceException.
''' DistanceTo returns the straight-line distance.
''' </summary>
Public Class clsPoint3D
    Public x As Double
    Public y As Double
    Public z As Double
    Public rotx As Double
    Public roty As Double
    Public rotz As Double
    Public Sub New(ByVal ix As Double, ByVal iy As Double, ByVal iz As Double)
        x = ix
        y = iy
        z = iz

    End Sub
    Public Sub New()
    End Sub

    Public Shared Operator +(ByVal Point As clsPoint3D, ByVal Vector As clsVector3D) As clsPoint3D
        Dim Result As New clsPoint3D()
        Result.x = Point.x + Vector.i
        Result.y = Point.y + Vector.j
        Result.z = Point.z + Vector.k
        Return Result


    End Operator

    Public Shared Operator =(ByVal Point1 As clsPoint3D, ByVal Point2 As clsPoint3D) As Boolean
        If Point1.x = Point2.x AndAlso Point1.y = Point2.y AndAlso Point1.z = Point2.z Then
            Return True
        Else
            Return False
        End If

    End Operator

    Public Shared Operator <>(ByVal Point1 As clsPoint3D, ByVal Point2 As clsPoint3D) As Boolean
        If Point1.x <> Point2.x OrElse Point1.y <> Point2.y OrElse Point1.z <> Point2.z Then
            Return True
        Else
            Return False
        End If

    End Operator

    Public Sub SetRotatedPoint(ByVal aRotMat As Double(,), ByVal oRotationPivotPoint As clsPoint3D)
        Dim ix As Double = Me.x - oRotationPivotPoint.x
        Dim iy As Double = Me.y - oRotationPivotPoint.y
        Dim iz As Double = Me.z - oRotationPivotPoint.z

        Me.rotx = aRotMat(0, 0) * ix + aRotMat(0, 1) * iy + aRotMat(0, 2) * iz
        Me.roty = aRotMat(1, 0) * ix + aRotMat(1, 1) * iy + aRotMat(1, 2) * iz
        Me.rotz = aRotMat(2, 0) * ix + aRotMat(2, 1) * iy + aRotMat(2, 2) * iz
        Me.rotx += oRotationPivotPoint.x

        Me.roty += oRotationPivotPoint.y
        Me.rotz += oRotationPivotPoint.z


    End Sub

    Public Function DistanceTo(ByVal oPoint As clsPoint3D) As Double
        Return Math.Sqrt((Math.Pow((oPoint.x - Me.x), 2)) + (Math.Pow((oPoint.y - Me.y), 2)) + (Math.Pow((oPoint.z - Me.z), 2)))
    End Function
End Class
