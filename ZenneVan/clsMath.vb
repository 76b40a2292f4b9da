''' <summary>
''' Geometry helpers. All members are Shared.
''' </summary>
Public Class clsMath

    ' Internal tolerance for "lies on" tests where callers pass none.
    Private Const dTolerance As Double = 0.000001

    Public Shared Function DegreesToRadians(ByVal nDegrees As Double) As Double
        Return nDegrees * Math.PI / 180.0
    End Function

    Public Shared Function RadiansToDegrees(ByVal nRadians As Double) As Double
        Return nRadians * 180.0 / Math.PI
    End Function

    Public Shared Function Distance(ByVal p1 As clsPoint3D, ByVal p2 As clsPoint3D) As Double
        Return p1.DistanceTo(p2)
    End Function

    ''' <summary>
    ''' Returns a new point halfway between p1 and p2.
    ''' </summary>
    Public Shared Function GetMiddlePoint(ByVal p1 As clsPoint3D, ByVal p2 As clsPoint3D) As clsPoint3D
        Return New clsPoint3D((p1.x + p2.x) / 2.0, (p1.y + p2.y) / 2.0, (p1.z + p2.z) / 2.0)
    End Function

    ''' <summary>
    ''' When oPoint lies on the segment (x1,y1,z1)-(x2,y2,z2), returns its distance from the start
    ''' along the segment; otherwise returns -1.
    ''' </summary>
    Public Shared Function ProjectPointToLine(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, _
                                              ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double, _
                                              ByVal oPoint As clsPoint3D) As Double
        Dim dx As Double = x2 - x1
        Dim dy As Double = y2 - y1
        Dim dz As Double = z2 - z1
        Dim px As Double = oPoint.x - x1
        Dim py As Double = oPoint.y - y1
        Dim pz As Double = oPoint.z - z1
        Dim nLength As Double = Math.Sqrt(dx * dx + dy * dy + dz * dz)

        If nLength < dTolerance Then
            ' zero length segment: only its own point lies on it
            If Math.Sqrt(px * px + py * py + pz * pz) <= dTolerance Then Return 0
            Return -1
        End If

        ' distance along the segment and distance off it
        Dim nAlong As Double = (px * dx + py * dy + pz * dz) / nLength
        Dim cx As Double = px - nAlong * dx / nLength
        Dim cy As Double = py - nAlong * dy / nLength
        Dim cz As Double = pz - nAlong * dz / nLength
        Dim nOff As Double = Math.Sqrt(cx * cx + cy * cy + cz * cz)

        If nOff > dTolerance OrElse nAlong < -dTolerance OrElse nAlong > nLength + dTolerance Then
            Return -1
        End If
        Return Math.Min(Math.Max(nAlong, 0), nLength)
    End Function

    ''' <summary>
    ''' Angle between two vectors in radians (0 to PI); 0 when either has zero length.
    ''' </summary>
    Public Shared Function AngleBetweenVectors(ByVal oVector1 As clsVector3D, ByVal oVector2 As clsVector3D) As Double
        Dim nLengths As Double = oVector1.Length * oVector2.Length
        If nLengths = 0 Then Return 0
        Dim nCos As Double = oVector1.Dot(oVector2) / nLengths
        If nCos > 1 Then nCos = 1
        If nCos < -1 Then nCos = -1
        Return Math.Acos(nCos)
    End Function

    ''' <summary>
    ''' Signed length of the projection of oVector on oOnto (oVector . oOnto / |oOnto|);
    ''' 0 when oOnto has zero length.
    ''' </summary>
    Public Shared Function VectorProjectionLengthOnVector(ByVal oVector As clsVector3D, ByVal oOnto As clsVector3D) As Double
        Dim nLength As Double = oOnto.Length
        If nLength = 0 Then Return 0
        Return oVector.Dot(oOnto) / nLength
    End Function

    ''' <summary>
    ''' Intersection point of segments a1-a2 and b1-b2; Nothing when they don't meet
    ''' (parallel segments included).
    ''' </summary>
    Public Shared Function LineSegmentsIntersection(ByVal a1 As clsPoint2D, ByVal a2 As clsPoint2D, _
                                                    ByVal b1 As clsPoint2D, ByVal b2 As clsPoint2D) As clsPoint2D
        Dim rx As Double = a2.x - a1.x
        Dim ry As Double = a2.y - a1.y
        Dim sx As Double = b2.x - b1.x
        Dim sy As Double = b2.y - b1.y
        Dim nDenominator As Double = rx * sy - ry * sx
        If nDenominator = 0 Then Return Nothing

        Dim qx As Double = b1.x - a1.x
        Dim qy As Double = b1.y - a1.y
        Dim t As Double = (qx * sy - qy * sx) / nDenominator
        Dim u As Double = (qx * ry - qy * rx) / nDenominator
        Const dEps As Double = 0.000000001
        If t < -dEps OrElse t > 1 + dEps OrElse u < -dEps OrElse u > 1 + dEps Then Return Nothing

        Return New clsPoint2D(a1.x + t * rx, a1.y + t * ry)
    End Function

    ''' <summary>
    ''' Clips segment p1-p2 to the rectangle spanned by two opposite corners (in either order).
    ''' Returns the two end points of the visible part, or Nothing when it lies fully outside.
    ''' </summary>
    Public Shared Function ClipLineSegmentTo2DRectangle(ByVal p1 As clsPoint2D, ByVal p2 As clsPoint2D, _
                                                        ByVal oCorner1 As clsPoint2D, ByVal oCorner2 As clsPoint2D) As clsPoint2D()
        Dim nXMin As Double = Math.Min(oCorner1.x, oCorner2.x)
        Dim nXMax As Double = Math.Max(oCorner1.x, oCorner2.x)
        Dim nYMin As Double = Math.Min(oCorner1.y, oCorner2.y)
        Dim nYMax As Double = Math.Max(oCorner1.y, oCorner2.y)

        ' Liang-Barsky: keep the part t0..t1 of p1 + t*(p2-p1)
        Dim dx As Double = p2.x - p1.x
        Dim dy As Double = p2.y - p1.y
        Dim t0 As Double = 0
        Dim t1 As Double = 1
        Dim p() As Double = {-dx, dx, -dy, dy}
        Dim q() As Double = {p1.x - nXMin, nXMax - p1.x, p1.y - nYMin, nYMax - p1.y}

        For nLoop As Integer = 0 To 3
            If p(nLoop) = 0 Then
                If q(nLoop) < 0 Then Return Nothing
            Else
                Dim r As Double = q(nLoop) / p(nLoop)
                If p(nLoop) < 0 Then
                    If r > t1 Then Return Nothing
                    If r > t0 Then t0 = r
                Else
                    If r < t0 Then Return Nothing
                    If r < t1 Then t1 = r
                End If
            End If
        Next

        Return New clsPoint2D() {New clsPoint2D(p1.x + t0 * dx, p1.y + t0 * dy), _
                                 New clsPoint2D(p1.x + t1 * dx, p1.y + t1 * dy)}
    End Function

End Class
