' Models one straight 3D frame member with six freedoms at each end. It builds the 12x12 element
' stiffness, condenses out released end freedoms, rotates the result to global axes and scatters
' it into a banded global matrix. After the global solve, SolveElementForces turns the nodal
' displacement vector into local end forces and support reactions, then samples internal forces
' and moments along the member. For each load combination the deformation methods run in sequence:
' SolveElementDeformations integrates the elastic curve, SolveTiltedElementDeformations removes
' the chord between the ends, and SolveGlobalElementDeformations lays that deflection onto the
' displaced node positions. Per-combination output lives in Results, indexed by combination
' number, and CalculateGlobalStiffnessMatrix must run first because it sets the transformation
' matrix and SpaceBase that every result method reads.
Option Strict On
Imports ZenneVan

Public Class clsBeam
    Inherits clsMember

    ''' <summary>
    ''' Element stiffness in global axes after releases are condensed out. It is written by
    ''' CalculateGlobalStiffnessMatrix and read by AddToGlobalStiffnessMatrix and
    ''' SolveElementForces.
    ''' </summary>
    Private GlobalEK(11, 11) As Double
    ''' <summary>
    ''' Copy of the full local stiffness, taken before any end release is applied.
    ''' </summary>
    Public LocalEKunreleased(11, 11) As Double
    ''' <summary>
    ''' Block rotation matrix. Multiplying a global 12-vector by it gives local components. It stays
    ''' Nothing until CalculateGlobalStiffnessMatrix runs.
    ''' </summary>
    Private at(,) As Double

    ''' <summary>
    ''' Used only to set the spacing assumed by the interpolation. With Length 7 each step is 0.25,
    ''' so the result point lists must be sampled at that spacing.
    ''' </summary>
    Public Const nDivisions As Integer = 28

    'Kolommen breedte voor deling van momenten (0.5 * bewaar afstand + 0.5 Kolom afstand aan beiden zijden)
    Public OtherSupportWidth As Double = 300 'mm
    Public MemberSupportWidth As Double = 300 'mm
    Public UseManualMemberwidth As Boolean = False

    ''' <summary>
    ''' Running maximum of transverse global deflection over every combination.
    ''' SolveGlobalElementDeformations raises it, and nothing in this class resets it.
    ''' </summary>
    Public MaxBeamGlobalDeformation As Double = 0

    ''' <summary>
    ''' Indexed by combination number. Each entry holds the signed value with the largest magnitude
    ''' along the member. SolveElementForces grows these arrays and SolveForceDiagrams fills them.
    ''' </summary>
    Public MaxMx(), MaxMy(), MaxMz() As Double
    Public MaxFx(), MaxFy(), MaxFz() As Double
    ''' <summary>
    ''' Index into CalculationPointDistances at which the matching maximum occurred.
    ''' </summary>
    Public MaxMxPoint(), MaxMyPoint(), MaxMzPoint() As Integer
    Public MaxFxPoint(), MaxFyPoint(), MaxFzPoint() As Integer

    ''' <summary>
    ''' One entry per combination number. SolveElementForces appends an entry when one is missing.
    ''' </summary>
    Public Property Results As New List(Of clsBeamResults)
    Public ParentMember As clsMember
    Public ChildMembers As List(Of clsBeam)

    ' Open structure members
    Public MyDistributionTypes() As Integer 'integer die aangeeft hoe de belasting verdeeld is. 0= Constante resultante; 1 = uitgemiddelde belasting; 2 = uitgemiddelde belasting met lijnsteun; 3 = vrije belasting 
    Public MzDistributionTypes() As Integer
    Public ConcentratedLoads As List(Of clsConcentratedLoad)

    Private _bManualBucklingLenghtZ As Double = 1.0#
    Public ManualBucklingLenghtZ As Double
    Public ManualBucklingLenghtY As Double
    Public UseManualBucklingLenghtY As Boolean
    Public UseManualBucklingLenghtZ As Boolean

    Public BucklingLenghtY As Double
    Public BucklingLenghtz As Double

    Public BucklingTypeY As Integer
    Public BucklingTypeZ As Integer

    Public DisplacementLimitZLocalType As Integer = 2
    Public DisplacementLimitZGlobalType As Integer = 1
    Public DisplacementLimitZLocalValue As Double = 30.0#
    Public DisplacementLimitZGlobalValue As Double = 50.0#
    Public DisplacementLimitZLocalDiv As Integer = 300
    Public DisplacementLimitZGlobalDiv As Integer = 150


    Public DisplacementLimitYLocalType As Integer = 2
    Public DisplacementLimitYGlobalType As Integer = 1
    Public DisplacementLimitYLocalValue As Double = 30.0#
    Public DisplacementLimitYGlobalValue As Double = 50.0# 'mm
    Public DisplacementLimitYLocalDiv As Integer = 300
    Public DisplacementLimitYGlobalDiv As Integer = 150

    ''' <summary>
    ''' Entries 0-5 belong to the start node and 6-11 to the end node, in local axes, after
    ''' SolveElementForces has subtracted the loads' equivalent nodal forces.
    ''' </summary>
    Public Function GetLocalForce(DofNum As Integer, nCombinationNumber As Integer) As Double
        Return Results(nCombinationNumber).LocalForces(DofNum)
    End Function

    ''' <summary>
    ''' Returns the stored array itself, so a caller that writes into it changes the matrix
    ''' SolveElementForces later uses.
    ''' </summary>
    ReadOnly Property TransformationMatrix As Double(,)
        Get
            Return at
        End Get
    End Property

    Public Function GetForcesAtPosition(ByVal nCombinationNumber As Integer, ByVal nPosition As Double) As clsVector3D
        Return GetInterpolatedValueAtPosition(Results(nCombinationNumber).ForcePoints, nPosition)
    End Function

    Public Function GetMomentsAtPosition(ByVal nCombinationNumber As Integer, ByVal nPosition As Double) As clsVector3D
        Return GetInterpolatedValueAtPosition(Results(nCombinationNumber).MomentPoints, nPosition)
    End Function

    ''' <summary>
    ''' Linear interpolation between sample points spaced Length / nDivisions apart. The position
    ''' arrives in millimetres and is divided by 1000 to match that spacing. The list must hold an
    ''' entry at index n1 + 1.
    ''' </summary>
    Private Function GetInterpolatedValueAtPosition(ByVal aArray As List(Of clsResultVector), ByVal nPosition As Double) As clsVector3D

        Dim lDivisionWidth As Double = Length / nDivisions
        Dim nMeter As Double = nPosition / 1000.0#
        ' CInt rounds to the nearest integer and does not truncate. With a step of 0.25 and a
        ' position of 1130 mm, 1.13 / 0.25 = 4.52 gives n1 = 5, lPos1 = 1.25 and dx = -0.12, so
        ' the value is taken back from point 5 along the slope toward point 6.
        Dim n1 As Integer = CInt(nMeter / lDivisionWidth)
        Dim n2 As Integer = n1 + 1 'Indice in array is een hoger dan in real world
        Dim lPos1 As Double = n1 * lDivisionWidth
        Dim dx As Double = nMeter - lPos1

        ' Rate of change per unit length between points n1 and n2. It is applied to each component
        ' separately.
        Dim Modification As New clsVector3D
        Modification.i = (aArray(n2).Vector.i - aArray(n1).Vector.i) / lDivisionWidth
        Modification.j = (aArray(n2).Vector.j - aArray(n1).Vector.j) / lDivisionWidth
        Modification.k = (aArray(n2).Vector.k - aArray(n1).Vector.k) / lDivisionWidth

        Return New clsVector3D With { _
            .i = aArray(n1).Vector.i + Modification.i * dx, _
            .j = aArray(n1).Vector.j + Modification.j * dx, _
            .k = aArray(n1).Vector.k + Modification.k * dx _
        }

    End Function

    ''' <summary>
    ''' Fills the 12x12 local stiffness of a 3D beam, keeps an unreleased copy, condenses each
    ''' released freedom out of the matrix and out of the loads' equivalent nodal forces, then
    ''' stores SpaceBase and the rotation matrix and produces GlobalEK. Node coordinates, material
    ''' and section must be set before the call, and a zero length divides by zero.
    ''' </summary>
    Public Sub CalculateGlobalStiffnessMatrix()

        Dim DeltaX As Double = EndNode.x - StartNode.x
        Dim DeltaY As Double = EndNode.y - StartNode.y
        Dim DeltaZ As Double = EndNode.z - StartNode.z
        Dim L As Double = Math.Sqrt(DeltaX * DeltaX + DeltaY * DeltaY + DeltaZ * DeltaZ)
        Dim EcrossSectionA As Double = (Material.E * Section.Area / L)
        Dim Eis1 As Double = (Material.E * Section.Iz)
        Dim Eis2 As Double = (Material.E * Section.Iy)

        If EcrossSectionA = 2 * Eis1 And EcrossSectionA = 4 * Eis2 Then
            EcrossSectionA = 1.0#
        End If

        Dim L2 As Double = L * L
        Dim L3 As Double = L * L * L
        ' Local freedom order per node: 0 is axial, 1 and 2 are transverse (1 bends with Iz, 2
        ' with Iy), 3 is torsion, 4 is rotation bending with Iy and 5 is rotation bending with Iz.
        ' The end node repeats this order at 6-11. Only the upper triangle is written; it is
        ' mirrored afterwards.
        Dim A(11, 11) As Double


        'Makes the stiffness matrix in A

        A(0, 0) = EcrossSectionA
        A(0, 1) = 0.0#
        A(0, 2) = 0.0#
        A(0, 3) = 0.0#
        A(0, 4) = 0.0#
        A(0, 5) = 0.0#
        A(0, 6) = -EcrossSectionA
        A(0, 7) = 0.0#
        A(0, 8) = 0.0#
        A(0, 9) = 0.0#
        A(0, 10) = 0.0#
        A(0, 11) = 0.0#
        A(1, 1) = 12 * Eis1 / L3
        A(1, 2) = 0.0#
        A(1, 3) = 0.0#
        A(1, 4) = 0.0#
        A(1, 5) = 6 * Eis1 / L2
        A(1, 6) = 0.0#
        A(1, 7) = -A(1, 1)
        A(1, 8) = 0.0#
        A(1, 9) = 0.0#
        A(1, 10) = 0.0#
        A(1, 11) = A(1, 5)
        A(2, 2) = 12 * Eis2 / L3
        A(2, 3) = 0.0#
        ' The negative sign couples translation along local z with rotation about local y under
        ' the right-hand rule, mirroring the positive A(1,5) pair in the other bending plane.
        A(2, 4) = -6 * Eis2 / L2
        A(2, 5) = 0.0#
        A(2, 6) = 0.0#
        A(2, 7) = 0.0#
        A(2, 8) = -A(2, 2)
        A(2, 9) = 0.0#
        A(2, 10) = A(2, 4)
        A(2, 11) = 0.0#
        ' Torsional stiffness G*It/L couples the two twist freedoms 3 and 9.
        A(3, 3) = Material.G * Section.It / L
        A(3, 4) = 0.0#
        A(3, 5) = 0.0#
        A(3, 6) = 0.0#
        A(3, 7) = 0.0#
        A(3, 8) = 0.0#
        A(3, 9) = -A(3, 3)
        A(3, 10) = 0.0#
        A(3, 11) = 0.0#
        A(4, 4) = 4 * Eis2 / L
        A(4, 5) = 0.0#
        A(4, 6) = 0.0#
        A(4, 7) = 0.0#
        A(4, 8) = 6 * Eis2 / L2
        A(4, 9) = 0.0#
        A(4, 10) = 2 * Eis2 / L
        A(4, 11) = 0.0#
        A(5, 5) = 4 * Eis1 / L
        A(5, 6) = 0.0#
        A(5, 7) = -A(1, 5)
        A(5, 8) = 0.0#
        A(5, 9) = 0.0#
        A(5, 10) = 0.0#
        A(5, 11) = 2 * Eis1 / L
        A(6, 6) = EcrossSectionA
        A(6, 7) = 0.0#
        A(6, 8) = 0.0#
        A(6, 9) = 0.0#
        A(6, 10) = 0.0#
        A(6, 11) = 0.0#
        A(7, 7) = A(1, 1)
        A(7, 8) = 0.0#
        A(7, 9) = 0.0#
        A(7, 10) = 0.0#
        A(7, 11) = -A(1, 5)
        A(8, 8) = A(2, 2)
        A(8, 9) = 0.0#
        A(8, 10) = -A(2, 4)
        A(8, 11) = 0.0#
        A(9, 9) = A(3, 3)
        A(9, 10) = 0.0#
        A(9, 11) = 0.0#
        A(10, 10) = A(4, 4)
        A(10, 11) = 0.0#
        A(11, 11) = A(5, 5)

        Dim i, j As Integer

        ' Copies the upper triangle into the lower one so A is symmetric before it is condensed
        ' and rotated.
        For i = 0 To 10 'half de stiffness matrix A
            For j = i + 1 To 11 'creates A for all the degrees of freedom in the element
                A(j, i) = A(i, j)
            Next
        Next

        ' Snapshot taken before releases alter A.
        For i = 0 To 11
            For j = 0 To 11
                LocalEKunreleased(i, j) = A(i, j)
            Next
        Next

        'Restructure elementstiffness matrix for releases
        Dim k As Integer
        ' Static condensation, one released freedom at a time. Each pass works on the matrix left
        ' by the previous pass, so several releases combine.
        For k = 0 To 11

            Dim ElementStiffnessMatrixR(11, 11) As Double


            If DofReleases(k) Then
                '1e rij werkt vrijgave A(x,x) blijft onveranderd, Kolom x wordt 0; rij x wordt 0; A(x,y)-A(x,x)*a(x,y)/A(x,x); A(y,x)-A(y,y)*a(y,x)/A(y,y)
                '2e deel voor vector krachten
                For i = 0 To 11
                    For j = 0 To 11
                        ' Removes freedom k by elimination: K'(i,j) = K(i,j) -
                        ' K(i,k)K(k,j)/K(k,k). Releasing rotation 5 turns A(1,1) into 12EI/L³ -
                        ' (6EI/L²)²/(4EI/L) = 3EI/L³, the pinned-end transverse stiffness.
                        ElementStiffnessMatrixR(i, j) = A(i, j) - A(i, k) * A(k, j) / A(k, k)
                        ' Row and column k, diagonal included, become zero, so the released
                        ' freedom neither carries nor passes on stiffness.
                        If i = k Or j = k Then ElementStiffnessMatrixR(i, j) = 0.0#
                    Next
                Next

                ' The same elimination is applied to each load's equivalent nodal forces: F(i) -=
                ' A(i,k)/A(k,k)·F(k), and F(k) becomes zero. This keeps the fixed-end forces
                ' consistent with the released element. It uses A from before this pass's
                ' condensation.
                For Each Load As clsContinuousLoad In Loads
                    Dim EquivalentNodeForces() As Double = Load.EquivalentNodeForces '11

                    Dim EquivalentNodeForcesR(11) As Double
                    For i = 0 To 11
                        If i = k Then
                            EquivalentNodeForcesR(i) = 0.0#
                        Else
                            EquivalentNodeForcesR(i) = EquivalentNodeForces(i) - A(i, k) / A(k, k) * EquivalentNodeForces(k)
                        End If
                    Next
                    For i = 0 To 11
                        EquivalentNodeForces(i) = EquivalentNodeForcesR(i)
                    Next
                Next

                ' A is replaced so the next released freedom is condensed from the already reduced
                ' matrix.
                For i = 0 To 11
                    For j = 0 To 11
                        A(i, j) = ElementStiffnessMatrixR(i, j)
                    Next
                Next

            End If
        Next

        '****************Global stiffness naar opgerichte lijn******************'
        'Maakt de vector van de staaf die tot uitlijning dient
        'Omdat deze genormaliseerd is zijn de attributen equivalent aan de normalisatie componenten

        Dim Xvector3D As New clsVector3D(DeltaX / L, DeltaY / L, DeltaZ / L, False)
        ' The other two local axes come from the member axis, the model's gravity vector, its
        ' flange direction setting and this member's rotation angle.
        Dim NewBase() As clsVector3D = clsMatrixTools.GetSpaceBase(Xvector3D, Model.GravityVector, Model.VerticalBarFlangeDirection, Me.RotationAngle)

        ' SpaceBase rows are the local x, y and z axes in global components.
        ' SolveGlobalElementDeformations reads them to rotate node displacements.
        Me.SpaceBase(0) = Xvector3D
        Me.SpaceBase(1) = NewBase(0)
        Me.SpaceBase(2) = NewBase(1)

        '12x12 transformatiematrix
        at = GetTransformationMatrix(Xvector3D, Me.RotationAngle)

        ' GlobalEK = atᵀ · A · at.
        Transformate(A, GlobalEK, at)

    End Sub

    ''' <summary>
    ''' Builds the block-diagonal rotation matrix. Each 3x3 block has the local axes as rows, so at
    ''' times a global vector gives its local components.
    ''' </summary>
    Private Function GetTransformationMatrix(ByVal oXvector As clsVector3D, ByVal nRotationAngle As Double) As Double(,)

        Dim X1 As clsVector3D = oXvector
        Dim oNewBase() As clsVector3D = clsMatrixTools.GetSpaceBase(oXvector, Model.GravityVector, Model.VerticalBarFlangeDirection, nRotationAngle)
        Dim X2 As clsVector3D = oNewBase(0)
        Dim X3 As clsVector3D = oNewBase(1)

        Dim TMAT(11, 11) As Double
        ' Blocks start at 0, 3, 6 and 9: start translations, start rotations, end translations and
        ' end rotations all use the same rotation.
        For j = 0 To 11 Step 3
            TMAT(j, j) = X1.i
            TMAT(j, j + 1) = X1.j
            TMAT(j, j + 2) = X1.k

            TMAT(j + 1, j) = X2.i
            TMAT(j + 1, j + 1) = X2.j
            TMAT(j + 1, j + 2) = X2.k

            TMAT(j + 2, j) = X3.i
            TMAT(j + 2, j + 1) = X3.j
            TMAT(j + 2, j + 2) = X3.k
        Next

        Return TMAT

    End Function

    ''' <summary>
    ''' Computes GlobEK = TransMatᵀ · LocalEK · TransMat in two passes: first A = LocalEK ·
    ''' TransMat, then the transpose product. LocalEK and TransMat are only read, and every cell of
    ''' GlobEK is overwritten.
    ''' </summary>
    Private Sub Transformate(ByRef LocalEK(,) As Double, ByRef GlobEK(,) As Double, ByRef TransMat(,) As Double)

        Dim A(11, 11) As Double
        Dim i, j, k As Integer
        For i = 0 To 11
            For j = 0 To 11
                A(i, j) = 0.0#
                For k = 0 To 11
                    A(i, j) += (LocalEK(i, k) * TransMat(k, j))
                Next
            Next
        Next

        ' Reading TransMat(k, i) applies the transpose without building it.
        For i = 0 To 11
            For j = 0 To 11
                GlobEK(i, j) = 0
                For k = 0 To 11
                    GlobEK(i, j) += TransMat(k, i) * A(k, j)
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Adds GlobalEK into a symmetric banded matrix. Row r holds global equation r+1 and column c
    ''' holds the coupling with equation r+1+c, so column 0 is the diagonal. The matrix must be at
    ''' least as wide as the largest difference between dof numbers of this member plus one.
    ''' </summary>
    Public Sub AddToGlobalStiffnessMatrix(ByRef GlobStiffMat(,) As Double)

        'Aanmaken en vullen van de stijfheidsmatrix met alle elementen verdeeld over de knopen.

        Dim i, j As Integer
        Dim IndexLineLocal1 As Integer
        Dim IndexColomnLocal1 As Integer
        Dim IndexLineLocal2 As Integer
        Dim IndexColomnLocal2 As Integer

        For i = 0 To 11
            If i < 6 Then
                IndexColomnLocal1 = Me.StartNode.GetDofNumber(i)
            Else
                IndexColomnLocal1 = Me.EndNode.GetDofNumber(i - 6)
            End If

            ' A dof number of 0 means the freedom has no global equation, so its whole row is
            ' skipped.
            If IndexColomnLocal1 <> 0 Then
                ' Starting at j = i visits each pair of local freedoms once, because the banded
                ' form stores only one triangle.
                For j = i To 11
                    If j < 6 Then
                        IndexColomnLocal2 = Me.StartNode.GetDofNumber(j)
                    Else
                        IndexColomnLocal2 = Me.EndNode.GetDofNumber(j - 6)
                    End If

                    If IndexColomnLocal2 <> 0 Then
                        'Veroorzaakt een error wanneer ge foute kolom nemen ipv rij
                        IndexLineLocal1 = IndexColomnLocal1
                        ' The smaller dof number picks the row and the difference picks the
                        ' column. Dof numbers 7 and 10 go to cell (6, 3) in either order, and
                        ' equal numbers go to (d - 1, 0).
                        IndexLineLocal2 = IndexColomnLocal2 - IndexLineLocal1 + 1
                        If IndexLineLocal2 <= 0 Then
                            IndexLineLocal2 = IndexLineLocal1 - IndexColomnLocal2 + 1
                            IndexLineLocal1 = IndexColomnLocal2
                        End If
                        ' Contributions from every member sharing an equation are summed here.
                        GlobStiffMat(IndexLineLocal1 - 1, IndexLineLocal2 - 1) += GlobalEK(i, j)
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Replaces each sampled deflection by its offset from the straight line joining the first and
    ''' last sampled points. Deformations must already be filled by SolveElementDeformations.
    ''' Results are appended to TiltedDeformations without clearing, so repeated calls add duplicate
    ''' points.
    ''' </summary>
    Public Sub SolveTiltedElementDeformations(ByVal nCombinationNumber As Integer)

        Dim oResult As clsBeamResults = Results(nCombinationNumber)
        Dim Deformations As List(Of clsResultVector) = oResult.Deformations 'Alle deformaties van de integratiepunten 
        ' --> vullen van key resultaten

        Dim OriginalLocalDeformations As List(Of clsResultVector) = oResult.TiltedDeformations  'Alle afwijkingen van de integratiepunten volgens rechtlijnig element
        Dim StartDeformation, EndDeformation As clsVector3D
        Dim MemberLength As Double = Length
        StartDeformation = Deformations(0).Vector
        EndDeformation = Deformations(Deformations.Count - 1).Vector
        ' Chord slopes per unit length in local y and z.
        Dim dy As Double = (EndDeformation.j - StartDeformation.j) / MemberLength
        Dim dz As Double = (EndDeformation.k - StartDeformation.k) / MemberLength

        Dim BasePointStart As Double = 0.0#
        Dim SecondTerm As Double = 0.0#
        Dim ThirdTerm As Double = 0.0#
        Dim FourthTerm As Double = 0.0#

        ' The first point is set to zero directly and the loop starts at 1. Its i component is the
        ' position, not a deformation.
        OriginalLocalDeformations.Add(New clsResultVector(0.0#, New clsVector3D(0.0#, 0.0#, 0.0#, False)))
        For i = 1 To Deformations.Count - 1
            Dim LDResult As clsResultVector = Deformations(i)
            Dim ldOldValues As clsVector3D = LDResult.Vector
            Dim ldPosition As Double = LDResult.Position


            ' With start y 0, end y 2 and length 4 the slope is 0.5. At position 2 a raw value of
            ' 3 minus the chord value 1 leaves 2.
            BasePointStart = StartDeformation.j + dy * ldPosition 'vormt de Y waarde van de rechte zonder belasting
            SecondTerm = StartDeformation.k + dz * ldPosition 'vormt de Z waarde van de rechte zonder belasting
            ThirdTerm = ldOldValues.j 'vervormingen van uit de balkberekening ipv de eerder bepaalde vervormingen van de belastingen.
            FourthTerm = ldOldValues.k


            Dim ldNewDeformation As New clsVector3D()
            ldNewDeformation.i = ldPosition
            ldNewDeformation.j = ThirdTerm - BasePointStart
            ldNewDeformation.k = FourthTerm - SecondTerm

            OriginalLocalDeformations.Add(New clsResultVector(ldPosition, ldNewDeformation)) 'local deformaties
        Next

    End Sub

    ''' <summary>
    ''' Moves the tilted deflection onto the displaced member. Node translations are rotated into
    ''' local axes, the chord between them is added to each tilted point, and
    ''' MaxBeamGlobalDeformation is raised. SpaceBase and TiltedDeformations must be ready;
    ''' GlobalDeformations is appended to without clearing.
    ''' </summary>
    Public Sub SolveGlobalElementDeformations(ByVal nCombinationIndex As Integer)

        Dim oStartNode As clsNode = StartNode
        Dim oEndNode As clsNode = EndNode

        Dim dSourceDofDeformations As Double()
        Dim dTargetDofDeformations As Double()

        ' Only the three translations of each node's displacement array for this combination are
        ' used. Rotations are ignored here.
        dSourceDofDeformations = DirectCast(oStartNode.DofDeformations(nCombinationIndex), Double())
        dTargetDofDeformations = DirectCast(oEndNode.DofDeformations(nCombinationIndex), Double())

        Dim dTempSourceDeformation As Double() = New Double(2) {}
        dTempSourceDeformation(0) = dSourceDofDeformations(0)
        dTempSourceDeformation(1) = dSourceDofDeformations(1)
        dTempSourceDeformation(2) = dSourceDofDeformations(2)

        Dim dTempTargetDeformation As Double() = New Double(2) {}
        dTempTargetDeformation(0) = dTargetDofDeformations(0)
        dTempTargetDeformation(1) = dTargetDofDeformations(1)
        dTempTargetDeformation(2) = dTargetDofDeformations(2)

        Dim oBase() As clsVector3D = SpaceBase
        ' The rows are the local axes, so the product gives the node displacement in local x, y
        ' and z.
        Dim oBaseMatrix As Double(,) = {{oBase(0).i, oBase(0).j, oBase(0).k}, {oBase(1).i, oBase(1).j, oBase(1).k}, {oBase(2).i, oBase(2).j, oBase(2).k}}

        Dim dSourceNodeDeformation As Double() = clsMatrixTools.MatrixMultiply(oBaseMatrix, dTempSourceDeformation)
        Dim dTargetNodeDeformation As Double() = clsMatrixTools.MatrixMultiply(oBaseMatrix, dTempTargetDeformation)
        Dim oResult As clsBeamResults = Results(nCombinationIndex)

        Dim oOriginalLocalDeformations As List(Of clsResultVector) = oResult.TiltedDeformations
        Dim oGlobalStartDeformation As List(Of clsResultVector) = oResult.GlobalDeformations

        ' Length after axial stretch: the end's local x displacement minus the start's.
        Dim dMemberLength As Double = Length + dTargetNodeDeformation(0) - dSourceNodeDeformation(0)
        Dim dElementCorrectionRatio As Double = dMemberLength / Length
        Dim dTransformedDeltaY As Double = (dTargetNodeDeformation(1) - dSourceNodeDeformation(1)) / dMemberLength
        Dim dTransformedDeltaZ As Double = (dTargetNodeDeformation(2) - dSourceNodeDeformation(2)) / dMemberLength

        For i As Integer = 0 To oOriginalLocalDeformations.Count - 1
            Dim oResultVector As clsResultVector = oOriginalLocalDeformations(i)

            Dim ldOldValues As clsVector3D = oResultVector.Vector
            Dim ldPosition As Double = oResultVector.Position 'absolute positie op de staaf

            ' The ratio cancels the stretched length. For Length 5 with local y 0.002 at start and
            ' 0.006 at end, the chord at position 2.5 is 0.002 + 0.004·2.5/5 = 0.004.
            Dim dTransformedY As Double = dSourceNodeDeformation(1) + dTransformedDeltaY * ldPosition * dElementCorrectionRatio 'vormt de Y waarde van de rechte zonder belasting
            Dim dTransformedZ As Double = dSourceNodeDeformation(2) + dTransformedDeltaZ * ldPosition * dElementCorrectionRatio 'vormt de Z waarde van de rechte zonder belasting
            Dim ThirdTerm As Double = ldOldValues.j 'uit berekening ipv bepaa
            Dim FourthTerm As Double = ldOldValues.k

            Dim ldNewDeformation As New clsVector3D()
            ' Axial coordinate: the start's axial displacement plus the position scaled by the
            ' stretch ratio.
            ldNewDeformation.i = dSourceNodeDeformation(0) + ldPosition * dElementCorrectionRatio
            ldNewDeformation.j = ThirdTerm + dTransformedY
            ldNewDeformation.k = FourthTerm + dTransformedZ

            ' Only the transverse components count toward the maximum.
            Dim dAbsoluteDeformation As Double = Math.Sqrt(Math.Pow(ldNewDeformation.j, 2) + Math.Pow(ldNewDeformation.k, 2))
            If Me.MaxBeamGlobalDeformation < dAbsoluteDeformation Then Me.MaxBeamGlobalDeformation = dAbsoluteDeformation

            oGlobalStartDeformation.Add(New clsResultVector(ldPosition, ldNewDeformation))
        Next

    End Sub

    ''' <summary>
    ''' Integrates the elastic curve of the member between its end nodes for one combination. Local
    ''' y uses E*Iz and local z uses E*Iy. Each point of CalculationPointDistances gets one entry
    ''' appended to Deformations.
    ''' </summary>
    Public Sub SolveElementDeformations(ByVal Loads As ArrayList, ByVal nCombinationNumber As Integer)

        Dim oResult As clsBeamResults = Results(nCombinationNumber)
        Dim oDeformationVectors As List(Of clsResultVector) = oResult.Deformations
        Dim MyStiffness As Double = Material.E * Section.Iy 'rotatie om y
        Dim MzStiffness As Double = Material.E * Section.Iz 'rotatie om z

        Dim ConstantLoad As New clsVector3D(0.0#, 0.0#, 0.0#, False)
        Dim TriangularEndLoad As New clsVector3D(0.0#, 0.0#, 0.0#, False)

        'op te slaan State.ElementForce() : 2 eerste krachten, 2 laatste momenten, normaalkracht een samenstelling van beide ?
        For Each oLoad As clsLoad In Loads
            ' Loads are matched to this member by identity. The type check compares the exact
            ' runtime type name, so subclasses of the trapezoidal load are not included.
            If oLoad.TargetMember Is Me Then
                Dim sLoadTypeName As String = oLoad.[GetType]().Name
                If sLoadTypeName = "clsContinuousTrapezoidalLoad" Then

                    Dim oLoadInSpace As clsContinuousTrapezoidalLoad = DirectCast(oLoad, clsContinuousTrapezoidalLoad)
                    ConstantLoad.i += oLoadInSpace.LocalConstantXLoad
                    ConstantLoad.j += oLoadInSpace.LocalConstantYLoad
                    ConstantLoad.k += oLoadInSpace.LocalConstantZLoad
                    TriangularEndLoad.i += oLoadInSpace.LocalTriangularEndXLoad
                    TriangularEndLoad.j += oLoadInSpace.LocalTriangularEndYLoad
                    TriangularEndLoad.k += oLoadInSpace.LocalTriangularEndZLoad
                End If
            End If
        Next

        Dim Length As Double = Me.Length
        Dim Qg1 As Double = ConstantLoad.j
        Dim Qg2 As Double = ConstantLoad.k

        Dim V1 As Double = oResult.LocalForces(4) '1e kracht
        Dim V2 As Double = oResult.LocalForces(5) '2e kracht 
        Dim M1 As Double = oResult.LocalForces(1)
        Dim M2 As Double = oResult.LocalForces(2)

        Dim Theta1 As Double
        Dim Theta2 As Double
        ' A released rotation end contributes no slope term to the curve.
        If DofReleases(4) Then 'kan dit? als niet vrijgelaten? op basis van Results LE
            Theta1 = 0.0#
        Else 'alleen geldig indien Dof vrijheden toelaat, LDresults ipv GDResults? beter
            Theta1 = oResult.LocalDeformations(4)
        End If
        If DofReleases(5) Then
            Theta2 = 0.0#
        Else
            Theta2 = oResult.LocalDeformations(5) 'veranderd
        End If

        'procedure = staat direct verplaatsingen op de oude structuur toe te voegen
        Dim qc1 As Double = 0.0#
        Dim qc2 As Double = 0.0#
        Dim Temp1 As Double = TriangularEndLoad.j / Length
        Dim Temp2 As Double = TriangularEndLoad.k / Length

        'rotaties van eindpunten geaccepteerd 
        Dim vc1, vc2 As Double
        For Each x As Double In CalculationPointDistances
            ' The polynomial integrates the end shear, end moment, uniform load and a triangular
            ' load that rises from 0 to its end value at the far end. That triangular load has
            ' intensity q·x/L, which gives the x⁵/120 term after four integrations. Each result is
            ' divided by the bending stiffness of its plane.
            vc1 = (-0.5 * V2 * x ^ 2 + Qg1 * x ^ 4 / 24.0# + Temp1 * x ^ 5 / 120.0# + M1 * x ^ 3 / 6.0# + Theta2 * x + qc1) / MzStiffness
            vc2 = (+0.5 * V1 * x ^ 2 + Qg2 * x ^ 4 / 24.0# + Temp2 * x ^ 5 / 120.0# + M2 * x ^ 3 / 6.0# + Theta1 * x + qc2) / MyStiffness

            Dim oDeltaNew As New clsVector3D(x, vc1, vc2, False)
            oDeformationVectors.Add(New clsResultVector(x, oDeltaNew))
        Next

        oResult = Nothing

    End Sub

    Public Sub SolveElementForces(ByRef GlobDispVector() As Double, ByVal Supports As ArrayList, _
            ByVal Loads As ArrayList, ByVal oModel As clsModel, ByVal nCombinationNumber As Integer)

        ' Only one entry is appended, so combination numbers must arrive in order. A number larger
        ' than Results.Count still fails on the next line.
        If nCombinationNumber > Me.Results.Count - 1 Then Me.Results.Add(New clsBeamResults)
        Dim oResult As clsBeamResults = Me.Results(nCombinationNumber)

        Dim Result(11) As Double
        Dim ldResult As Double() = oResult.LocalForces
        Dim ldDefResults As Double() = oResult.LocalDeformations

        ' Gathers this member's 12 global displacements from the solved vector using the nodes'
        ' dof numbers.
        Dim element_disp_glob_vec(11) As Double 'wordt gebruikt in berekeningen & in global forces gebaseerd op index
        'bevat de 12 verplaatsingen van de 2 knopen volgens de 6 vrijheidsgraden
        Dim Index As Long
        Dim i As Integer
        For i = 0 To 11
            element_disp_glob_vec(i) = 0.0#
            If i < 6 Then
                Index = StartNode.GetDofNumber(i)
            Else
                Index = EndNode.GetDofNumber(i - 6)
            End If
            ' Dof numbers are 1-based. A dof number of 0 leaves that displacement at zero.
            If Index <> 0 Then element_disp_glob_vec(i) = GlobDispVector(CInt(Index - 1))
        Next
        Dim j As Integer
        ' Global end forces: Result = GlobalEK · u.
        For i = 0 To 11
            Result(i) = 0.0#
            For j = 0 To 11
                Result(i) += GlobalEK(i, j) * element_disp_glob_vec(j)
            Next
        Next

        'Terug opslaan van krachten op de staaf, reactiekracht aan ondersteuningspunten
        Dim Support As clsSupport
        ' Adds this member's end force to each fixed freedom of a support on either end node. A
        ' support reaction is therefore the sum of all member contributions at that node.
        For Each Support In Supports
            If Support.TargetNode Is StartNode Then
                For j = 0 To 5
                    If Support.GetDofFixed(j) = True Then Support.SetReactionForce(j, Support.GetReactionForce(j, nCombinationNumber) + Result(j), nCombinationNumber)
                Next
            End If
            If Support.TargetNode Is EndNode Then
                For j = 0 To 5
                    If Support.GetDofFixed(j) = True Then Support.SetReactionForce(j, Support.GetReactionForce(j, nCombinationNumber) + Result(j + 6), nCombinationNumber)
                Next
            End If
        Next

        'procedure : krachten=K *L / enkel alleen het element, hiervoor verplaatsingsvector localiseren
        Dim oLoad As clsLoad
        ' Rotates both the end forces and the end displacements into local axes with the same
        ' matrix.
        For i = 0 To 11
            ldResult(i) = 0.0#
            ldDefResults(i) = 0.0#
            For j = 0 To 11
                ldResult(i) += at(i, j) * Result(j)
                ldDefResults(i) += at(i, j) * element_disp_glob_vec(j)
            Next
        Next

        Dim dTemp As Double = Me.Length

        Dim oResReduction As Double() = New Double(11) {}

        ' Subtracts the loads' equivalent nodal forces so that LocalForces hold the actual end
        ' forces of the loaded member. The If expression is 1 exactly when TypeOf succeeds, which
        ' includes subclasses, unlike the name checks elsewhere.
        For Each oLoad In Loads
            If oLoad.TargetMember Is Me AndAlso 1 = If(TypeOf oLoad Is clsContinuousLoad, 1, 0) Then
                For i = 0 To 11
                    oResReduction(i) += DirectCast(oLoad, clsContinuousLoad).EquivalentNodeForces(i)
                Next
            End If
        Next

        For i = 0 To 11
            ldResult(i) -= oResReduction(i)
        Next

        ' ReDim Preserve sizes each array to nCombinationNumber + 2 entries and keeps earlier
        ' maxima. New entries start at 0, which the max comparisons in SolveForceDiagrams rely on.
        ReDim Preserve MaxFx(nCombinationNumber + 1), MaxFy(nCombinationNumber + 1), MaxFz(nCombinationNumber + 1) 'List maken voor frame en multi delen
        ReDim Preserve MaxMx(nCombinationNumber + 1), MaxMy(nCombinationNumber + 1), MaxMz(nCombinationNumber + 1)

        ReDim Preserve MaxFxPoint(nCombinationNumber + 1), MaxFyPoint(nCombinationNumber + 1), MaxFzPoint(nCombinationNumber + 1)
        ReDim Preserve MaxMxPoint(nCombinationNumber + 1), MaxMyPoint(nCombinationNumber + 1), MaxMzPoint(nCombinationNumber + 1)

        SolveForceDiagrams(oModel, nCombinationNumber)

    End Sub

    ''' <summary>
    ''' Rebuilds ForcePoints and MomentPoints for one combination at every point of
    ''' CalculationPointDistances. Each value starts from a local end force and is changed by the
    ''' member's trapezoidal loads, found by exact type name. It also updates the per-combination
    ''' maxima and the model-wide maxima.
    ''' </summary>
    Private Sub SolveForceDiagrams(ByVal oModel As clsModel, ByVal nCombinationNumber As Integer)

        'ook de vervormingen, zie afwijkingen van de krachten pas indien onderlast volledig opgelost is
        'rekening houden met verdeling belastingen? wat is het effect

        'Diagramma: lijn tussen de verplaatsing v naar de laast q toe
        '2 reacties aan elke kant 3 onbekenden, 4 verg, membervergelijkingen
        'eerst lokale verplaatsing zoeken en dan afwijkingen maken mits don onderlast

        Dim oResult As clsBeamResults = Me.Results(nCombinationNumber)
        Dim PosResults As List(Of clsResultVector) = oResult.ForcePoints
        Dim RotResults As List(Of clsResultVector) = oResult.MomentPoints
        Dim lElementLength As Double = Me.Length

        ' The guard returns before the lists are cleared, so a zero-length member keeps its
        ' earlier diagrams.
        If lElementLength < 0.0000001 Then        'Element heeft lengte 0
            MsgBox("Member length 0 in 'SolveForceDiagrams'")
            Exit Sub
        End If

        ' Entries of this array are raised to the largest absolute values met over all members and
        ' combinations that pass through here.
        Dim dMaxMemberReaction() As Double = oModel.MaxMemberReactions

        RotResults.Clear()
        PosResults.Clear()
        Dim Index As Integer = 0
        For Each Dx As Double In CalculationPointDistances
            Dim oForceVector As New clsVector3D()
            ' The axial end force is negated and then reduced by load. A triangular load with end
            ' value q has carried q·x²/(2L) by point x; with L = 4, q = 6 and x = 2 that is 3.
            Dim Temp As Double = -GetLocalForce(0, nCombinationNumber)

            For Each oLoad As clsLoad In Loads
                Dim sLoadTypeName As String = oLoad.[GetType]().Name
                If sLoadTypeName = "clsContinuousTrapezoidalLoad" Then
                    Dim oTrapLoad As clsContinuousTrapezoidalLoad = DirectCast(oLoad, clsContinuousTrapezoidalLoad)
                    'Op de afstand leidt 1N/m tot een even grote kracht op de afstand dx
                    Temp = Temp - oTrapLoad.LocalConstantXLoad * Dx

                    Temp = Temp - oTrapLoad.LocalTriangularEndXLoad * Dx ^ 2 / (2.0# * lElementLength)
                End If
            Next
            oForceVector.i = Temp

            If Math.Abs(Temp) > dMaxMemberReaction(0) Then dMaxMemberReaction(0) = Math.Abs(Temp)

            ' Shear in local y and then in local z, with the loads added rather than subtracted.
            Temp = GetLocalForce(1, nCombinationNumber)

            For Each oLoad As clsLoad In Loads
                Dim sLoadTypeName As String = oLoad.[GetType]().Name
                If sLoadTypeName = "clsContinuousTrapezoidalLoad" Then
                    Dim oTrapLoad As clsContinuousTrapezoidalLoad = DirectCast(oLoad, clsContinuousTrapezoidalLoad)
                    'Op de afstand leidt 1N/m tot een een even grote kracht op de afstand dx
                    Temp = Temp + oTrapLoad.LocalConstantYLoad * Dx
                    Temp = Temp + oTrapLoad.LocalTriangularEndYLoad * Dx ^ 2 / (2.0# * lElementLength)
                End If
            Next
            oForceVector.j = Temp
            If (Math.Abs(Temp) > dMaxMemberReaction(1)) Then dMaxMemberReaction(1) = Math.Abs(Temp)

            Temp = GetLocalForce(2, nCombinationNumber)

            For Each oLoad As clsLoad In Loads
                Dim sLoadTypeName As String = oLoad.[GetType]().Name
                If sLoadTypeName = "clsContinuousTrapezoidalLoad" Then
                    Dim oTrapLoad As clsContinuousTrapezoidalLoad = DirectCast(oLoad, clsContinuousTrapezoidalLoad)
                    'Op de afstand leidt 1N/m tot een een even grote kracht op de afstand dx
                    Temp = Temp + oTrapLoad.LocalConstantZLoad * Dx
                    Temp = Temp + oTrapLoad.LocalTriangularEndZLoad * Dx ^ 2 / (2.0# * lElementLength)
                End If
            Next
            oForceVector.k = Temp
            If (Math.Abs(Temp) > dMaxMemberReaction(2)) Then dMaxMemberReaction(2) = Math.Abs(Temp)

            PosResults.Add(New clsResultVector(Dx, oForceVector))

            Dim oMomentVector As New clsVector3D()
            ' The torsional moment stays at its start-end value along the member.
            Temp = GetLocalForce(3, nCombinationNumber) 'Bevestigingsmomenten

            For Each oLoad As clsLoad In Loads
                Dim sLoadTypeName As String = oLoad.[GetType]().Name
                If sLoadTypeName = "clsContinuousConstantLoad" Then
                ElseIf sLoadTypeName = "clsContinuousTrapezoidalLoad" Then
                End If
            Next

            oMomentVector.i = Temp
            If (Math.Abs(Temp) > dMaxMemberReaction(3)) Then dMaxMemberReaction(3) = Math.Abs(Temp)

            'diagram bereken met com van ondersteuning, staat positieve moment toe!
            Dim dMyMoment As Double = GetLocalForce(4, nCombinationNumber) + GetLocalForce(2, nCombinationNumber) * Dx

            For Each oLoad As clsLoad In Loads
                Dim sLoadTypeName As String = oLoad.[GetType]().Name
                If sLoadTypeName = "clsContinuousTrapezoidalLoad" Then
                    Dim oTrapLoad As clsContinuousTrapezoidalLoad = DirectCast(oLoad, clsContinuousTrapezoidalLoad)
                    'Op de afstand leidt 1N/m tot een een even grote kracht op de afstand dx
                    dMyMoment += 0.5 * oTrapLoad.LocalConstantZLoad * (Dx ^ 2)
                    dMyMoment += oTrapLoad.LocalTriangularEndZLoad * Dx ^ 3 / (6.0# * lElementLength)
                End If
            Next

            oMomentVector.j = dMyMoment
            If (Math.Abs(dMyMoment) > dMaxMemberReaction(4)) Then dMaxMemberReaction(4) = Math.Abs(dMyMoment)

            ' Mz uses the opposite sign convention: local y shear and y loads are subtracted.
            Dim dMzMoment As Double = GetLocalForce(5, nCombinationNumber) - GetLocalForce(1, nCombinationNumber) * Dx

            For Each oLoad As clsLoad In Loads
                Dim sLoadTypeName As String = oLoad.[GetType]().Name
                If sLoadTypeName = "clsContinuousTrapezoidalLoad" Then
                    Dim oTrapLoad As clsContinuousTrapezoidalLoad = DirectCast(oLoad, clsContinuousTrapezoidalLoad)
                    'Op de afstand leidt 1N/m tot een een even grote kracht op de afstand dx
                    dMzMoment -= 0.5 * oTrapLoad.LocalConstantYLoad * (Dx ^ 2)
                    dMzMoment -= oTrapLoad.LocalTriangularEndYLoad * Dx ^ 3 / (6.0# * lElementLength)
                End If
            Next

            oMomentVector.k = dMzMoment
            If (Math.Abs(dMzMoment) > dMaxMemberReaction(5)) Then dMaxMemberReaction(5) = Math.Abs(dMzMoment)
            RotResults.Add(New clsResultVector(Dx, oMomentVector))
            'indices 
            If Math.Abs(Me.MaxFx(nCombinationNumber)) < Math.Abs(oForceVector.i) Then Me.MaxFx(nCombinationNumber) = oForceVector.i : Me.MaxFxPoint(nCombinationNumber) = Index
            If Math.Abs(Me.MaxFy(nCombinationNumber)) < Math.Abs(oForceVector.j) Then Me.MaxFy(nCombinationNumber) = oForceVector.j : Me.MaxFyPoint(nCombinationNumber) = Index
            If Math.Abs(Me.MaxFz(nCombinationNumber)) < Math.Abs(oForceVector.k) Then Me.MaxFz(nCombinationNumber) = oForceVector.k : Me.MaxFzPoint(nCombinationNumber) = Index

            If Math.Abs(Me.MaxMx(nCombinationNumber)) < Math.Abs(oMomentVector.i) Then Me.MaxMx(nCombinationNumber) = oMomentVector.i : Me.MaxMxPoint(nCombinationNumber) = Index
            If Math.Abs(Me.MaxMy(nCombinationNumber)) < Math.Abs(oMomentVector.j) Then Me.MaxMy(nCombinationNumber) = oMomentVector.j : Me.MaxMyPoint(nCombinationNumber) = Index
            If Math.Abs(Me.MaxMz(nCombinationNumber)) < Math.Abs(oMomentVector.k) Then Me.MaxMz(nCombinationNumber) = oMomentVector.k : Me.MaxMzPoint(nCombinationNumber) = Index

            ' Index counts positions in CalculationPointDistances, in the same order as the
            ' diagram lists.
            Index += 1
        Next

    End Sub

    ''' <summary>
    ''' Returns the vector from the start node to the end node. The flag is passed to the vector
    ''' constructor, which decides about normalizing.
    ''' </summary>
    Public Function GetLocalXVector(ByVal bNormalize As Boolean) As clsVector3D
        Dim DeltaX As Double = EndNode.x - StartNode.x
        Dim DeltaY As Double = EndNode.y - StartNode.y
        Dim DeltaZ As Double = EndNode.z - StartNode.z

        Return New clsVector3D(DeltaX, DeltaY, DeltaZ, bNormalize)

    End Function

End Class
