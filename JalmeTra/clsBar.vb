''' <summary>
''' Models a two-node axial bar in 3D: a 6x6 global stiffness, built from E, section area and node
''' coordinates, is scattered into a banded global matrix, and after the solve the global
''' displacements become end forces and an axial normal force. CalculateGlobalStiffnessMatrix must
''' run first, since the other two methods read the GlobalEK it fills. Element DOFs 0 to 2 are
''' StartNode's and 3 to 5 are EndNode's. A node DOF number of zero has no global equation and is
''' skipped.
''' </summary>
Public Class clsBar
    Inherits clsMember
    ''' <summary>
    ''' Element stiffness in global axes; rows and columns 0 to 2 are the start node's translations
    ''' and 3 to 5 the end node's.
    ''' </summary>
    Private GlobalEK(5, 5) As Double
    Private mvarNormalForce As Double
    Private DofReleases(5) As Boolean
    Private mvarBarMaterial As clsMaterial

    Public ReadOnly Property NormalForce() As Double
        Get
            NormalForce = mvarNormalForce
        End Get
    End Property
    Public Sub SetDofRelease(ByVal DofNum As Long, ByVal IsReleased As Boolean)
        DofReleases(DofNum) = IsReleased
    End Sub

    Public Function GetDofRelease(ByVal DofNum As Long) As Boolean
        GetDofRelease = DofReleases(DofNum)
    End Function
    Public Property BarMaterial() As Object
        Get
            BarMaterial = mvarBarMaterial
        End Get
        Set(ByVal Value As Object)
            mvarBarMaterial = Value
        End Set
    End Property
    Sub CalculateGlobalStiffnessMatrix()
        Dim deltax, deltay, deltaz, Kcb As Double
        Dim l As Double
        Dim k, i, j As Long
        Dim cosx, cosy, cosz As Double
        deltax = (EndNode.x - StartNode.x)
        deltay = (EndNode.y - StartNode.y)
        deltaz = (EndNode.z - StartNode.z)
        ' A zero-length bar makes l zero, and Double division then yields infinite or NaN entries
        ' rather than raising an error.
        l = Math.Sqrt(deltax * deltax + deltay * deltay + deltaz * deltaz)
        ' Axial stiffness EA/L. For example, EA 200 over l 2 gives Kcb 100, and a bar along +x
        ' (cosx 1) then gets GlobalEK(0,0) 100, GlobalEK(0,3) -100 and zero in every y and z
        ' entry.
        Kcb = (mvarBarMaterial.E * Section.Area) / l
        cosx = deltax / l
        cosy = deltay / l
        cosz = deltaz / l
        ' Only the upper triangle is written: Kcb times the outer product of the direction cosines
        ' on both diagonal blocks, negated on the start-end coupling block.
        GlobalEK(0, 0) = Kcb * cosx * cosx
        GlobalEK(0, 1) = Kcb * cosx * cosy
        GlobalEK(0, 2) = Kcb * cosx * cosz
        GlobalEK(0, 3) = -GlobalEK(0, 0)
        GlobalEK(0, 4) = -GlobalEK(0, 1)
        GlobalEK(0, 5) = -GlobalEK(0, 2)
        GlobalEK(1, 1) = Kcb * cosy * cosy
        GlobalEK(1, 2) = Kcb * cosy * cosz
        GlobalEK(1, 3) = GlobalEK(0, 4)
        GlobalEK(1, 4) = -GlobalEK(1, 1)
        GlobalEK(1, 5) = -GlobalEK(1, 2)
        GlobalEK(2, 2) = Kcb * cosz * cosz
        GlobalEK(2, 3) = GlobalEK(0, 5)
        GlobalEK(2, 4) = GlobalEK(1, 5)
        GlobalEK(2, 5) = -GlobalEK(2, 2)
        GlobalEK(3, 3) = GlobalEK(0, 0)
        GlobalEK(3, 4) = GlobalEK(0, 1)
        GlobalEK(3, 5) = GlobalEK(0, 2)
        GlobalEK(4, 4) = GlobalEK(1, 1)
        GlobalEK(4, 5) = GlobalEK(1, 2)
        GlobalEK(5, 5) = GlobalEK(2, 2)
        ' Mirrors the upper triangle into the lower one, so the full rows that SolveElementForces
        ' multiplies are symmetric.
        For i = 0 To 4
            For j = i + 1 To 5
                GlobalEK(j, i) = GlobalEK(i, j)
            Next
        Next
    End Sub
    '##ModelId=3F7E4C27023F
    Sub AddToGlobalStiffnessMatrix(ByVal GlobStiffMat(,) As Double)
        Dim i1, i2, i3, i4, i5 As Long

        For i1 = 0 To 5
            If i1 < 3 Then
                i2 = StartNode.GetDofNumber(i1)
            Else
                i2 = EndNode.GetDofNumber(i1 - 3)
            End If
            ' Zero DOF numbers are skipped, and starting i3 at i1 visits each element pair once,
            ' so each off-diagonal term is added to the upper band only once.
            If i2 Then
                For i3 = i1 To 5
                    If i3 < 3 Then
                        i4 = StartNode.GetDofNumber(i3)
                    Else
                        i4 = EndNode.GetDofNumber(i3 - 3)
                    End If
                    If i4 Then
                        i5 = i2
                        Dim i6 As Integer
                        ' Banded storage: the row is the smaller global DOF and the column is
                        ' their distance plus one, so column 1 is the diagonal; DOFs 7 and 4, in
                        ' either order, land in GlobStiffMat(4, 4).
                        i6 = i4 - i5 + 1
                        If i6 <= 0 Then
                            i6 = i5 - i4 + 1
                            i5 = i4
                        End If
                        GlobStiffMat(i5, i6) = GlobStiffMat(i5, i6) + GlobalEK(i1, i3)
                    End If

                Next i3
            End If
        Next i1
    End Sub

    '##ModelId=3F7E4C2703AD
    Sub SolveElementForces(ByVal GlobDispVector() As Double, ByVal Supports As ArrayList)
        Dim i1, i2, i3, i4 As Long
        Dim ElementDisp(5) As Double
        Dim ElementForceVector(5) As Double
        ' Gathers the six element displacements from the global vector; any DOF without a global
        ' number stays zero.
        For i1 = 0 To 5
            ElementDisp(i1) = 0
            If i1 < 3 Then
                i2 = StartNode.GetDofNumber(i1)
            Else
                i2 = EndNode.GetDofNumber(i1 - 3)
            End If
            If i2 Then
                ElementDisp(i1) = GlobDispVector(i2)
            End If
        Next
        For i1 = 0 To 5
            ElementForceVector(i1) = 0
            For i2 = 0 To 5
                ElementForceVector(i1) = ElementForceVector(i1) + GlobalEK(i1, i2) * ElementDisp(i2)
            Next i2
        Next i1
        'Support Reactions
        Dim iEndSupports, iSupportCounter As Long
        iEndSupports = Supports.Count
        For iSupportCounter = 0 To iEndSupports - 1
            If Supports.Item(iSupportCounter).TargetNode Is Me.StartNode Then
                For i1 = 0 To 2
                    If Supports.Item(iSupportCounter).GetDofFixed(i1) Then
                        Supports.Item(iSupportCounter).SetReactionForce(i1, Supports.Item(iSupportCounter).GetReactionForce(i1) + ElementForceVector(i1))
                    End If
                Next
            End If
            If Supports.Item(iSupportCounter).TargetNode Is Me.EndNode Then
                For i1 = 0 To 2
                    If Supports.Item(iSupportCounter).GetDofFixed(i1) Then
                        Supports.Item(iSupportCounter).SetReactionForce(i1, Supports.Item(iSupportCounter).GetReactionForce(i1) + ElementForceVector(3 + i1))
                    End If
                Next
            End If
        Next
        '
        Dim dx As Double
        Dim dy As Double
        Dim dz As Double
        Dim l As Double
        dx = EndNode.x - StartNode.x
        dy = EndNode.y - StartNode.y
        dz = EndNode.z - StartNode.z
        l = Math.Sqrt(dx * dx + dy * dy + dz * dz)
        ' Projects the end-node force onto the unit vector from start to end; a positive result
        ' means the bar lengthened, that is, tension.
        mvarNormalForce = 0.0#
        mvarNormalForce = mvarNormalForce + dx / l * ElementForceVector(3)
        mvarNormalForce = mvarNormalForce + dy / l * ElementForceVector(4)
        mvarNormalForce = mvarNormalForce + dz / l * ElementForceVector(5)

    End Sub
End Class
