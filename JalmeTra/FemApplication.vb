' Runs a linear static frame analysis for one load combination of a model and writes the results
' back onto the model's nodes, supports and beams. RunLinearAnalysis gathers members, nodes, loads
' and supports from Model.Elements, marks and numbers the degrees of freedom, and sizes a banded
' stiffness matrix from the widest member. It then builds factored equivalent node forces and the
' global force vector, solves K·u = F in place with a banded symmetric elimination, and stores
' each node's displacements. Member forces, support reactions and member deformations follow, and
' child-member results are stitched onto their continuous parent beams. The working collections,
' BandWidth and GlobalDOFCount are shared by the steps, so those steps must run in the order
' RunLinearAnalysis calls them.
Option Strict On
Imports System.Math
Imports ZenneVan
Imports ZenneVan.clsPoint3D
Imports ZenneVan.clsVector3D
Imports ZenneVan.clsMatrixTools
Imports JalmeTra.clsLoad

''' <summary>
''' A run sets the working collections below to Nothing when it finishes, so each instance supports
''' one RunLinearAnalysis call.
''' </summary>
Public Class FemApplication
    ''' <summary>
    ''' Only SolveElementDeformations raises this, to the largest MaxBeamGlobalDeformation of any
    ''' beam. It starts at 0 and this class never resets it.
    ''' </summary>
    Public MaximumGlobalAbsoluteDeformation As Double

    ''' <summary>
    ''' Filled during a run from Model.Elements. GetNode also appends to _colNodes when a support or
    ''' load location matches no existing node.
    ''' </summary>
    Private _colNodes As ArrayList = New ArrayList
    Private _colMembers As ArrayList = New ArrayList
    Private _colMaterials As ArrayList = New ArrayList
    Private _colLoads As ArrayList = New ArrayList
    Private _colSupports As ArrayList = New ArrayList
    ''' <summary>
    ''' Holds parent beams whose children were analysed in _colMembers. They are used only to stitch
    ''' the child results back onto the parent.
    ''' </summary>
    Private _colContinuousMembers As ArrayList = New ArrayList

    ''' <summary>
    ''' Largest absolute reaction components over all supports, set by FindMaxReactions. They start
    ''' at 0 and are never reset here.
    ''' </summary>
    Public MaxFxReaction As Double
    Public MaxFyReaction As Double
    Public MaxFzReaction As Double
    Public MaxMxReaction As Double
    Public MaxMyReaction As Double
    Public MaxMzReaction As Double
    ''' <summary>
    ''' BandWidth and GlobalDOFCount give the column and row counts of the banded stiffness matrix.
    ''' They are set by SolveMaxBandWidth and NumberDOFs, which must run before the matrix is
    ''' allocated.
    ''' </summary>
    Private BandWidth As Integer
    Private GlobalDOFCount As Integer
    ''' <summary>
    ''' When True, CheckStiffness raises a near-zero diagonal to 1e-12 instead of stopping the run
    ''' with an error.
    ''' </summary>
    Private _bUseWeakSprings As Boolean = False
    Public Model As clsModel

    ''' <summary>
    ''' If oModel is Nothing, RunLinearAnalysis gathers nothing and returns "No members specified".
    ''' </summary>
    Public Sub New(oModel As clsModel)
        Model = oModel
    End Sub
    ''' <summary>
    ''' Read by CheckStiffness on every diagonal entry below 1e-12; it has no other effect.
    ''' </summary>
    Public Property UseWeakSprings As Boolean
        Get
            Return _bUseWeakSprings
        End Get
        Set(value As Boolean)
            _bUseWeakSprings = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the widest span of equation numbers that any single member couples. This span is the
    ''' number of band columns GaussElim works within.
    ''' </summary>
    Private Function SolveMaxBandWidth(ByRef Elements As ArrayList) As Integer
        Dim tempBandWidth As Integer
        Dim tempMaxBandWidth As Integer = 0
        For Each oElement As clsMember In Elements
            tempBandWidth = GetMaxBandWidth(oElement.StartNode, oElement.EndNode)
            If tempBandWidth > tempMaxBandWidth Then tempMaxBandWidth = tempBandWidth
        Next
        Return tempMaxBandWidth
    End Function
    ''' <summary>
    ''' Measures the span of nonzero DOF numbers over both nodes. For example, a start node numbered
    ''' 1–6 and an end node numbered 7–12 give 12 − 1 + 1 = 12. Zero (fixed or unused) DOFs are
    ''' skipped.
    ''' </summary>
    Private Function GetMaxBandWidth(Node1 As clsNode, Node2 As clsNode) As Integer
        Dim tempMinBandWidth As Integer = 1000000000
        Dim tempMaxBandWidth As Integer = 0
        Dim DofCounter As Integer
        For DofCounter = 0 To 5
            Dim Node1Dof As Integer = Node1.GetDofNumber(DofCounter)
            Dim Node2Dof As Integer = Node2.GetDofNumber(DofCounter)
            If Node1Dof <> 0 Then
                If Node1Dof > tempMaxBandWidth Then tempMaxBandWidth = Node1Dof
                If Node1Dof < tempMinBandWidth Then tempMinBandWidth = Node1Dof
            End If
            If Node2Dof <> 0 Then
                If Node2Dof > tempMaxBandWidth Then tempMaxBandWidth = Node2Dof
                If Node2Dof < tempMinBandWidth Then tempMinBandWidth = Node2Dof
            End If
        Next DofCounter
        ' If every DOF of both nodes is zero, the result is 0 − 1000000000 + 1. That value is far
        ' below any real width, so SolveMaxBandWidth's maximum passes over it.
        Return tempMaxBandWidth - tempMinBandWidth + 1
    End Function

    ''' <summary>
    ''' Writes nValue into every cell of a two-dimensional array. RunLinearAnalysis uses it to zero
    ''' the band matrix before members add their stiffness.
    ''' </summary>
    Public Sub SetValues(ByRef nArray As Double(,), nValue As Double)
        Dim f1%, f2%
        For f1 = 0 To nArray.GetUpperBound(0)
            For f2 = 0 To nArray.GetUpperBound(1)
                nArray(f1, f2) = nValue
            Next f2
        Next f1
    End Sub
    ''' <summary>
    ''' Finds a node by exact equality of all three coordinates, so a point differing by rounding
    ''' yields a new node. An unmatched point creates a node and appends it to _colNodes.
    ''' </summary>
    Private Function GetNode(oPoint As ZenneVan.clsPoint3D) As clsNode
        Dim funcReturn As clsNode = Nothing
        For Each oNode As clsNode In _colNodes
            If oNode.x = oPoint.x AndAlso oNode.y = oPoint.y AndAlso oNode.z = oPoint.z Then
                funcReturn = oNode
                Exit For
            End If
        Next
        If funcReturn Is Nothing Then
            funcReturn = New clsNode(oPoint.x, oPoint.y, oPoint.z)
            _colNodes.Add(funcReturn)
        End If
        Return funcReturn
    End Function

    ''' <summary>
    ''' Prepares the DOF markers that SetNodeNumbers later turns into equation numbers: 0 means
    ''' untouched, 1 means an active DOF of a beam node, and 2 means fixed by a support. It also
    ''' binds supports and loads to nodes or members.
    ''' </summary>
    Private Sub SetElementProperties()
        For Each oNode As clsNode In _colNodes
            Dim nDofNumber As Integer
            For nDofNumber = 0 To 5
                ' Clearing numbers and IsNumbered first lets the markers below start from a known
                ' state even if nodes carry numbers from earlier use.
                oNode.SetDofNumber(nDofNumber, 0)
                oNode.IsNumbered = False
            Next
        Next
        For Each oMember As clsMember In _colMembers
            If oMember.Model Is Nothing Then oMember.Model = Model
            If TypeOf oMember Is clsBeam Then
                Dim oBeam As clsBeam = DirectCast(oMember, clsBeam)
                For DofCounter As Integer = 0 To 5
                    Dim start As Boolean = oBeam.StartRelease.GetRelease(DofCounter)
                    Dim [end] As Boolean = oBeam.EndRelease.GetRelease(DofCounter)
                    ' Release flags are copied to the beam's 12 local DOFs, start ends at 0–5 and
                    ' end ends at 6–11. DOF numbering below ignores releases.
                    oBeam.SetDofRelease(DofCounter, start) ' Checks DOF release
                    oBeam.SetDofRelease(DofCounter + 6, [end]) ' Checks DOF release
                    ' Every beam node DOF is marked 1 here. Nodes used only by bars stay at 0 and
                    ' receive no equations.
                    If oBeam.StartNode.GetDofNumber(DofCounter) = 0 Then oBeam.StartNode.SetDofNumber(DofCounter, 1)
                    If oBeam.EndNode.GetDofNumber(DofCounter) = 0 Then oBeam.EndNode.SetDofNumber(DofCounter, 1)
                Next
                ' The beam's load list is cleared so that the continuous-load step at the end of
                ' this method rebuilds it without duplicates.
                oBeam.Loads.Clear()
            End If
        Next

        Dim Support As clsSupport
        ' Supports run after beams so that the fixed marker 2 overwrites the active marker 1 on
        ' the same DOF.
        For Each Support In _colSupports
            Dim oNode As clsNode = Support.TargetNode
            If Support.TargetNode Is Nothing Then
                oNode = GetNode(Support.Location)
                Support.TargetNode = oNode
            End If
            If Support.Model Is Nothing Then Support.Model = Model
            Dim i As Integer
            For i = 0 To 5
                If Support.GetDofFixed(i) Then oNode.SetDofNumber(i, 2)
            Next i
        Next 'Support

        ' Set the target nodes of all the loads
        For Each oLoad As clsLoad In _colLoads
            ' Point loads without a TargetNode are attached through GetNode. Trapezoidal loads are
            ' added to their target beam's Loads list, which the beam's own force and deformation
            ' solvers receive.
            Select Case True
                Case TypeOf oLoad Is clsNodalLoad
                    Dim oNodalLoad As clsNodalLoad = DirectCast(oLoad, clsNodalLoad)
                    If oNodalLoad.TargetNode Is Nothing Then
                        oNodalLoad.TargetNode = GetNode(oNodalLoad.Location)
                    End If
                Case TypeOf oLoad Is clsForceOnMember
                    Dim oForceOnMember As clsForceOnMember = DirectCast(oLoad, clsForceOnMember)
                    If oForceOnMember.TargetNode Is Nothing Then
                        oForceOnMember.TargetNode = GetNode(oForceOnMember.Location)
                    End If
                Case TypeOf oLoad Is clsContinuousTrapezoidalLoad
                    Dim oContinuousLoad As clsContinuousLoad = DirectCast(oLoad, clsContinuousLoad)
                    If Not oContinuousLoad.TargetMember Is Nothing Then
                        oContinuousLoad.TargetMember.Loads.Add(oContinuousLoad)
                    End If
            End Select
            If oLoad.Model Is Nothing Then oLoad.Model = Model
        Next
    End Sub
    ''' <summary>
    ''' FEM calculation
    ''' </summary>
    ''' <returns></returns>
    Public Function RunLinearAnalysis(oDesignCode As Object, nCombinationIndex As Integer) As String

        ' Returns an empty string on success or an error message. nCombinationIndex selects the
        ' load combination and the result slot written on nodes, supports and beams.
        Dim tempStr$ = ""
        Dim X(,) As Double
        Dim tempError As String
        'Get data

        If Model IsNot Nothing Then
            ' Elements are routed by type. Loads split into ChildLoads are replaced by their
            ' children, so only undivided loads reach _colLoads.
            For Each Element As Object In Model.Elements
                Select Case True
                    Case TypeOf Element Is clsMember
                        Dim oBeam As clsBeam = DirectCast(Element, clsBeam)
                        If oBeam.ChildMembers Is Nothing Then
                            ' Releasing rotation about the member axis at both ends leaves torsion
                            ' unrestrained, and the stiffness matrix would be singular.
                            If oBeam.StartRelease.GetRelease(3) And oBeam.EndRelease.GetRelease(3) Then
                                Return "Model has one or mutiple members with rotation X released both ends"
                            End If
                            _colMembers.Add(oBeam)
                        Else
                            ' A beam with ChildMembers is analysed through its children only. The
                            ' parent is kept for stitching results after the solve.
                            _colContinuousMembers.Add(Element)
                            For Each oMember As clsMember In oBeam.ChildMembers
                                _colMembers.Add(oMember)
                            Next
                        End If
                    Case TypeOf Element Is clsNode
                        _colNodes.Add(Element)
                    Case TypeOf Element Is clsLoad
                        If TypeOf Element Is clsContinuousLoad Then
                            Dim oContinuoutLoad As clsContinuousLoad = DirectCast(Element, clsContinuousLoad)
                            If oContinuoutLoad.ChildLoads Is Nothing Then
                                _colLoads.Add(oContinuoutLoad)
                            Else
                                For Each oLoad As clsContinuousLoad In oContinuoutLoad.ChildLoads
                                    _colLoads.Add(oLoad)
                                Next
                            End If
                        Else
                            _colLoads.Add(Element)
                        End If

                    Case TypeOf Element Is clsSupport
                        _colSupports.Add(Element)
                End Select
            Next
        End If

        ' Both checks are needed before NumberDOFs, which expects at least one member, and before
        ' the solve, which needs supports to be nonsingular.
        If _colMembers.Count = 0 Then Return "No members specified"
        If _colSupports.Count = 0 Then Return "No supports specified"


        ' Markers must be set before numbering, and numbering must finish before the bandwidth is
        ' measured and the band matrix is sized.
        SetElementProperties()
        NumberDOFs(_colMembers, _colNodes)
        BandWidth = SolveMaxBandWidth(_colMembers)

        ' Factored equivalent forces of trapezoidal loads are stored on each load here.
        ' PopulateGlobalForceVector reads them later and applies no further factor.
        CalculateInitialEquivalentNodeForces(_colLoads, _colMembers, DirectCast(oDesignCode, JalmeTra.DesignCode),
                                             nCombinationIndex)
        ' Row i holds the coupling of equation i with equations i to i + BandWidth − 1, with the
        ' diagonal in column 0. This is the layout GaussElim assumes.
        ReDim X(GlobalDOFCount - 1, BandWidth - 1)
        SetValues(X, 0)

        PopulateGlobalStiffnessMatrix(X, _colMembers)
        ' CheckStiffness may overwrite weak diagonals, so it must run after assembly and before
        ' the solve.
        tempError = CheckStiffness(X)
        If tempError <> "" Then Return tempError

        ' GaussElim overwrites this vector in place, so after the solve it holds displacements
        ' indexed by DOF number − 1.
        Dim GlobalForceVector(GlobalDOFCount - 1) As Double
        Try
            PopulateGlobalForceVector(GlobalForceVector, _colLoads, _colMembers, _colSupports,
                                      DirectCast(oDesignCode, JalmeTra.DesignCode), nCombinationIndex)
        Catch ex As Exception
            Return "Error when populating force vector" & ex.Message
        End Try

        'Solve deformations
        tempStr = GaussElim(X, GlobalForceVector, GlobalDOFCount, BandWidth)
        ' A nonempty result is a positivity failure from GaussElim; no results are written in that
        ' case.
        If tempStr <> "" Then
            Return tempStr
        End If

        ' Each node DOF with a nonzero number takes its displacement from the solved vector. Fixed
        ' DOFs keep whatever SetDofDeformation left, since they are not written here.
        For Each Node As clsNode In _colNodes
            Dim DeformationVector() As Double
            ' Only one slot is appended, so combinations are expected to be run in ascending order
            ' starting at 0.
            If nCombinationIndex > Node.DofDeformations.Count - 1 Then
                ReDim DeformationVector(5)
                Node.DofDeformations.Add(DeformationVector)
            End If
            Dim DOFCount As Integer
            For DofCounter As Integer = 0 To 5
                DOFCount = Node.GetDofNumber(DofCounter)
                If DOFCount <> 0 Then
                    ' A value that is not equal to itself is NaN, which signals an overflowed or
                    ' singular solve.
                    If GlobalForceVector(DOFCount - 1) <> GlobalForceVector(DOFCount - 1) Then
                        Return "Error in FE model calculation results. Number overflow at node " & Node.Name & ". Degree of freedom " & DOFCount & ".  Uncorrectly defined model."
                    End If
                    Node.SetDofDeformation(DofCounter, GlobalForceVector(DOFCount - 1), nCombinationIndex)

                End If
            Next
        Next Node

        ' Member forces must come first, since they feed the reactions and the maxima.
        ' SolveContinuousElementForces creates the parent beam's result slot, which the two
        ' continuous-deformation steps then read.
        SolveElementForces(GlobalForceVector, _colMembers, _colSupports, _colLoads, nCombinationIndex)
        FindMaxReactions(nCombinationIndex)

        SolveElementDeformations(nCombinationIndex)
        SolveContinuousElementForces(nCombinationIndex)
        SolveGlobalContinuousElementDeformation(nCombinationIndex)
        SolveTiltedContinuousElementDeformation(nCombinationIndex)

        ' Dropping the working lists ends this instance's use; see the note on the class.
        _colMembers = Nothing
        _colContinuousMembers = Nothing
        _colMaterials = Nothing
        _colLoads = Nothing
        _colSupports = Nothing
        _colNodes = Nothing
        Return tempStr
    End Function

    ''' <summary>
    ''' Compares absolute values of the six reaction components of each support for this combination
    ''' and keeps the largest in the Max*Reaction fields.
    ''' </summary>
    Private Sub FindMaxReactions(nCombinationIndex As Integer)
        For Each oSupport As clsSupport In _colSupports
            If MaxFxReaction < Abs(oSupport.GetReactionForce(0, nCombinationIndex)) Then _
                    MaxFxReaction = Abs(oSupport.GetReactionForce(0, nCombinationIndex))
            If MaxFyReaction < Abs(oSupport.GetReactionForce(1, nCombinationIndex)) Then _
                    MaxFyReaction = Abs(oSupport.GetReactionForce(1, nCombinationIndex))
            If MaxFzReaction < Abs(oSupport.GetReactionForce(2, nCombinationIndex)) Then _
                    MaxFzReaction = Abs(oSupport.GetReactionForce(2, nCombinationIndex))
            If MaxMxReaction < Abs(oSupport.GetReactionForce(3, nCombinationIndex)) Then _
                    MaxMxReaction = Abs(oSupport.GetReactionForce(3, nCombinationIndex))
            If MaxMyReaction < Abs(oSupport.GetReactionForce(4, nCombinationIndex)) Then _
                    MaxMyReaction = Abs(oSupport.GetReactionForce(4, nCombinationIndex))
            If MaxMzReaction < Abs(oSupport.GetReactionForce(5, nCombinationIndex)) Then _
                    MaxMzReaction = Abs(oSupport.GetReactionForce(5, nCombinationIndex))
        Next
    End Sub

    ''' <summary>
    ''' Expresses each continuous beam's deflection relative to the straight line joining its end
    ''' deflections. It needs the stitched GlobalDeformations from
    ''' SolveGlobalContinuousElementDeformation.
    ''' </summary>
    Private Sub SolveTiltedContinuousElementDeformation(nCombinationIndex As Integer)
        For Each oBeam As clsBeam In _colContinuousMembers
            Dim oBeamResults As clsBeamResults = oBeam.Results(nCombinationIndex)
            Dim GlobalDeformations As List(Of clsResultVector) = oBeamResults.GlobalDeformations
            Dim TiltedDeformations As List(Of clsResultVector) = oBeamResults.TiltedDeformations
            Dim L As Double = oBeam.Length
            Dim StartVector As clsVector3D = GlobalDeformations(0).Vector
            Dim EndVector As clsVector3D = GlobalDeformations(GlobalDeformations.Count - 1).Vector

            ' Chord slopes for the example: start j = 2, end j = 6, L = 4 give slope 1. A point at
            ' position 2 with j = 5 has base 4 and a tilted value of 1.
            Dim Average_dydx As Double = (EndVector.j - StartVector.j) / L
            Dim Average_dzdx As Double = (EndVector.k - StartVector.k) / L
            ' The first point lies on the chord by definition, so it is added as zero rather than
            ' computed.
            TiltedDeformations.Add(New clsResultVector(0, New clsVector3D(0, 0, 0, False))) ' Add the first point
            For i As Integer = 1 To GlobalDeformations.Count - 1
                Dim oPoint As clsResultVector = GlobalDeformations(i)
                Dim Deformation As clsVector3D = oPoint.Vector
                Dim position As Double = oPoint.Position
                Dim BaseY As Double = StartVector.j + Average_dydx * position
                Dim BaseZ As Double = StartVector.k + Average_dzdx * position
                Dim DeformationY As Double = Deformation.j
                Dim DeformationZ As Double = Deformation.k
                Dim oVector3D As New clsVector3D With {
                    .i = position,
                    .j = DeformationY - BaseY,
                    .k = DeformationZ - BaseZ
                    }
                TiltedDeformations.Add(New clsResultVector(position, oVector3D))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Joins the children's GlobalDeformations into one list along the parent. Each child's
    ''' positions are shifted by the summed lengths of the children before it.
    ''' </summary>
    Private Sub SolveGlobalContinuousElementDeformation(nCombinationIndex As Integer)
        For Each oBeam As clsBeam In _colContinuousMembers
            Dim PositionCorrection As Double = 0
            Dim GlobalDeformations As List(Of clsResultVector) = oBeam.Results(nCombinationIndex).GlobalDeformations
            ' With children of lengths 2 and 3, a point at 1.5 on the second child lands at 3.5.
            ' Only the very first and very last points come from the child ends; each child's own
            ' end points are otherwise skipped.
            For MemberCounter As Integer = 0 To oBeam.ChildMembers.Count - 1
                Dim oMember As clsBeam = oBeam.ChildMembers(MemberCounter)
                Dim MemberGlobalDeformations As List(Of clsResultVector) = _
                    oMember.Results(nCombinationIndex).GlobalDeformations
                If MemberCounter = 0 Then
                    GlobalDeformations.Add(New clsResultVector(0,
                                                               MemberGlobalDeformations(0).Vector))
                End If
                For i As Integer = 1 To MemberGlobalDeformations.Count - 2
                    Dim oPoint As clsResultVector = MemberGlobalDeformations(i)
                    Dim oPointNew As New clsResultVector(oPoint.Position + PositionCorrection, oPoint.Vector)
                    GlobalDeformations.Add(oPointNew)
                Next
                If MemberCounter = oBeam.ChildMembers.Count - 1 Then
                    GlobalDeformations.Add(New clsResultVector(oBeam.Length,
                                                               MemberGlobalDeformations(MemberGlobalDeformations.Count _
                                                                                        - 1).Vector))
                End If
                PositionCorrection += oMember.Length
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds the parent beam's force and moment diagrams from its children in the same way as the
    ''' deformations. It also keeps the signed child value of largest magnitude for each maximum.
    ''' </summary>
    Private Sub SolveContinuousElementForces(nCombinationIndex As Integer)
        For Each oBeam As clsBeam In _colContinuousMembers
            ' Adds one result slot when this combination has none, which assumes combinations
            ' arrive in order from 0.
            If nCombinationIndex > oBeam.Results.Count - 1 Then oBeam.Results.Add(New clsBeamResults())
            Dim oBeamResults = oBeam.Results(nCombinationIndex)

            Dim PositionCorrection As Double = 0
            ' Grown to nCombinationIndex + 1 entries, keeping the earlier combinations; the new
            ' slot starts at zero, so the first nonzero child value sets the maximum.
            ReDim Preserve oBeam.MaxFx(nCombinationIndex)
            ReDim Preserve oBeam.MaxFy(nCombinationIndex)
            ReDim Preserve oBeam.MaxFz(nCombinationIndex)
            ReDim Preserve oBeam.MaxMx(nCombinationIndex)
            ReDim Preserve oBeam.MaxMy(nCombinationIndex)
            ReDim Preserve oBeam.MaxMz(nCombinationIndex)

            For MemberCounter As Integer = 0 To oBeam.ChildMembers.Count - 1
                Dim oMember As clsBeam = oBeam.ChildMembers(MemberCounter)
                Dim MemberBeamResults As clsBeamResults =
                        oMember.Results(nCombinationIndex)

                If MemberCounter = 0 Then
                    oBeamResults.ForcePoints.Add(MemberBeamResults.ForcePoints(0))
                    oBeamResults.MomentPoints.Add(MemberBeamResults.MomentPoints(0))
                End If

                For i As Integer = 1 To MemberBeamResults.ForcePoints.Count - 2
                    oBeamResults.ForcePoints.Add(New clsResultVector(PositionCorrection + MemberBeamResults.ForcePoints(i).Position,
                                                                    MemberBeamResults.ForcePoints(i).Vector))
                    oBeamResults.MomentPoints.Add(New clsResultVector(PositionCorrection + MemberBeamResults.MomentPoints(i).Position,
                                                                     MemberBeamResults.MomentPoints(i).Vector))
                Next

                If MemberCounter = oBeam.ChildMembers.Count - 1 Then
                    oBeamResults.ForcePoints.Add(New clsResultVector(oBeam.Length,
                                                 MemberBeamResults.ForcePoints(MemberBeamResults.ForcePoints.Count - 1).Vector))
                    oBeamResults.MomentPoints.Add(New clsResultVector(oBeam.Length,
                                                 MemberBeamResults.MomentPoints(MemberBeamResults.MomentPoints.Count - 1).Vector))
                End If
                ' Each comparison uses magnitudes but stores the signed value, so −8 replaces 5.
                If Abs(oBeam.MaxFx(nCombinationIndex)) < Abs(oMember.MaxFx(nCombinationIndex)) Then oBeam.MaxFx(nCombinationIndex) = oMember.MaxFx(nCombinationIndex)
                If Abs(oBeam.MaxFy(nCombinationIndex)) < Abs(oMember.MaxFy(nCombinationIndex)) Then oBeam.MaxFy(nCombinationIndex) = oMember.MaxFy(nCombinationIndex)
                If Abs(oBeam.MaxFz(nCombinationIndex)) < Abs(oMember.MaxFz(nCombinationIndex)) Then oBeam.MaxFz(nCombinationIndex) = oMember.MaxFz(nCombinationIndex)
                If Abs(oBeam.MaxMx(nCombinationIndex)) < Abs(oMember.MaxMx(nCombinationIndex)) Then oBeam.MaxMx(nCombinationIndex) = oMember.MaxMx(nCombinationIndex)
                If Abs(oBeam.MaxMy(nCombinationIndex)) < Abs(oMember.MaxMy(nCombinationIndex)) Then oBeam.MaxMy(nCombinationIndex) = oMember.MaxMy(nCombinationIndex)
                If Abs(oBeam.MaxMz(nCombinationIndex)) < Abs(oMember.MaxMz(nCombinationIndex)) Then oBeam.MaxMz(nCombinationIndex) = oMember.MaxMz(nCombinationIndex)

                PositionCorrection += oMember.Length
            Next

        Next
    End Sub


    ''' <summary>
    ''' Scans every diagonal term before elimination. GaussElim separately rejects non-positive
    ''' pivots that arise during elimination.
    ''' </summary>
    Private Function CheckStiffness(aStiffnessMatrix As Double(,)) As String
        For DofCounter As Integer = 0 To GlobalDOFCount - 1
            If aStiffnessMatrix(DofCounter, 0) < 0.000000000001 Then
                If _bUseWeakSprings Then
                    ' The tiny stiffness lets the solve proceed; the affected DOF can then show
                    ' very large displacements.
                    aStiffnessMatrix(DofCounter, 0) = 0.000000000001
                Else
                    ' Finds the node owning the weak equation by matching DOF number DofCounter +
                    ' 1, since equation indices are zero-based and DOF numbers start at 1.
                    Dim Node As clsNode = Nothing
                    For Each oNode As clsNode In _colNodes
                        For i As Integer = 0 To 5
                            If oNode.GetDofNumber(i) = DofCounter + 1 Then
                                Node = oNode
                                Exit For
                            End If
                        Next
                        If Node IsNot Nothing Then
                            Exit For
                        End If
                    Next
                    Return "Zero stiffness found in node: " & Node.Name
                End If
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Adds a factored point load to the free DOFs of its node. Components on fixed DOFs go
    ''' straight into the reactions of supports at that node.
    ''' </summary>
    Private Sub PopulateNodalLoad(oPointLoad As clsPointLoad, ByRef GlobForceVec As Double(), colSupports As ArrayList, nLoadFactor As Double, nCombinationNumber As Integer)
        Dim DofCount As Integer = 0
        Dim oVector1 As clsVector3D = Nothing
        Dim oVector2 As clsVector3D = Nothing
        Dim oVector3 As clsVector3D = Nothing
        If oPointLoad.CoordinateSystem = clsLoad.LoadCoordinateSystems.Global Then
            oVector1 = New clsVector3D(1, 0, 0, False)
            oVector2 = New clsVector3D(0, 1, 0, False)
            oVector3 = New clsVector3D(0, 0, 1, False)
        Else
            oVector1 = oPointLoad.TargetMember.SpaceBase(0)
            oVector2 = oPointLoad.TargetMember.SpaceBase(1)
            oVector3 = oPointLoad.TargetMember.SpaceBase(2)
        End If
        Dim GlobalLoads(5) As Double
        ' Global components are the load components weighted by the basis vectors. With the Global
        ' system these are unit axes and the load passes through unchanged; otherwise the member's
        ' SpaceBase vectors rotate it.
        GlobalLoads(0) = oVector1.i * oPointLoad(0) + oVector2.i * oPointLoad(1) + oVector3.i * oPointLoad(2)
        GlobalLoads(1) = oVector1.j * oPointLoad(0) + oVector2.j * oPointLoad(1) + oVector3.j * oPointLoad(2)
        GlobalLoads(2) = oVector1.k * oPointLoad(0) + oVector2.k * oPointLoad(1) + oVector3.k * oPointLoad(2)
        GlobalLoads(3) = oVector1.i * oPointLoad(3) + oVector2.i * oPointLoad(4) + oVector3.i * oPointLoad(5)
        GlobalLoads(4) = oVector1.j * oPointLoad(3) + oVector2.j * oPointLoad(4) + oVector3.j * oPointLoad(5)
        GlobalLoads(5) = oVector1.k * oPointLoad(3) + oVector2.k * oPointLoad(4) + oVector3.k * oPointLoad(5)
        For DofCounter As Integer = 0 To 5
            If GlobalLoads(DofCounter) <> 0 Then
                DofCount = oPointLoad.TargetNode.GetDofNumber(DofCounter)
                ' DOF number 0 means fixed or without an equation. A node with no support and no
                ' beam drops such a load.
                If DofCount <> 0 Then
                    GlobForceVec(DofCount - 1) += (GlobalLoads(DofCounter) * nLoadFactor)
                Else
                    ' For example, Fz = 10 with a factor of 1.5 on a fixed z DOF reduces that
                    ' support's z reaction by 15.
                    For Each oSupport As clsSupport In colSupports
                        If oSupport.TargetNode Is oPointLoad.TargetNode Then
                            If oSupport.GetDofFixed(DofCounter) Then oSupport.SetReactionForce(DofCounter,
                                                                                               oSupport.GetReactionForce(
                                                                                                   DofCounter,
                                                                                                   nCombinationNumber) -
                                                                                               GlobalLoads(DofCounter) *
                                                                                               nLoadFactor,
                                                                                               nCombinationNumber)
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes a trapezoidal load's stored local equivalent forces, already factored, and rotates
    ''' them to global with the transpose of the member transformation. Free ends go to the force
    ''' vector and fixed ends to support reactions.
    ''' </summary>
    Private Sub PopulateContinuousTrapezoidalLoad(oContinuousLoad As clsContinuousTrapezoidalLoad, ByRef GlobForceVec As Double(), colSupports As ArrayList, nCombinationIndex As Integer)
        Dim ForceVector As Double() = oContinuousLoad.EquivalentNodeForces
        Dim oMember As clsBeam = oContinuousLoad.TargetMember
        ' Indices 0–5 belong to the start node and 6–11 to the end node, as in the member's 12-DOF
        ' layout.
        Dim GlobalForceVector As Double() = MatrixMultiply(Transpose(oMember.TransformationMatrix), ForceVector)
        Dim GlobalDofNumber As Integer
        For nDof As Integer = 0 To 11
            If nDof < 6 Then
                GlobalDofNumber = oMember.StartNode.GetDofNumber(nDof)
            Else
                GlobalDofNumber = oMember.EndNode.GetDofNumber(nDof - 6)
            End If
            If GlobalDofNumber > 0 Then
                GlobForceVec(GlobalDofNumber - 1) += GlobalForceVector(nDof)
            Else
                For Each oSupport As clsSupport In colSupports
                    If nDof < 6 Then
                        If oSupport.TargetNode Is oMember.StartNode Then
                            If oSupport.GetDofFixed(nDof) Then _
                                oSupport.SetReactionForce(nDof,
                                                          oSupport.GetReactionForce(nDof, nCombinationIndex) - GlobalForceVector(nDof), nCombinationIndex)
                        End If
                    Else
                        If oSupport.TargetNode Is oMember.EndNode Then
                            If oSupport.GetDofFixed(nDof - 6) Then _
                                oSupport.SetReactionForce((nDof - 6),
                                                      oSupport.GetReactionForce((nDof - 6), nCombinationIndex) - _
                                                          GlobalForceVector(nDof), nCombinationIndex)
                        End If
                    End If
                Next 'Support
            End If 'DofNr <>0 and <> -1
        Next nDof
    End Sub

    ''' <summary>
    ''' Fixed-end forces of a triangular load that is zero at the start and dEndForcePerUnit at the
    ''' end. Torsion (DOF 3) and unlisted DOFs are left unchanged.
    ''' </summary>
    Private Sub ApplyTriangularLoad(dEndForcePerUnit As Double, oMember As clsBeam, nLocalDof As Integer, dLength As Double, ByRef aLocalForceVector As Double())
        ' IJ is the true total of the triangle, w·L/2, split equally for axial force. KL is w·L,
        ' used in the transverse formulas.
        Dim dTotalLoadIJ As Double = dEndForcePerUnit * dLength / 2
        Dim dTotalLoadKL As Double = dEndForcePerUnit * dLength
        Select Case nLocalDof
            Case 0 ' Force x
                aLocalForceVector(nLocalDof) += dTotalLoadIJ / 2
                aLocalForceVector(nLocalDof + 6) += dTotalLoadIJ / 2
            Case 1, 2 ' Force Y and Z
                ' For example, w = 10 and L = 4 give 6 at the start and 14 at the end, with
                ' moments 40·4/30 ≈ 5.33 and 40·4/20 = 8.
                aLocalForceVector(nLocalDof) += dTotalLoadKL * 3 / 20
                aLocalForceVector(nLocalDof + 6) += dTotalLoadKL * 7 / 20
            Case 4 ' Moment Y
                aLocalForceVector(nLocalDof) += -dTotalLoadKL * dLength / 30
                aLocalForceVector(nLocalDof + 6) += dTotalLoadKL * dLength / 20
            Case 5 ' Moment Z
                aLocalForceVector(nLocalDof) += dTotalLoadKL * dLength / 30
                aLocalForceVector(nLocalDof + 6) += -dTotalLoadKL * dLength / 20
        End Select
    End Sub

    ''' <summary>
    ''' Selects the load factor for each load in this combination and stores equivalent node forces
    ''' for every trapezoidal load.
    ''' </summary>
    Private Sub CalculateInitialEquivalentNodeForces(colLoads As ArrayList, colElements As ArrayList, oDesignCode As DesignCode, nCombinationIndex As Integer)
        Dim LoadFactor As Double
        For Each oLoad As clsLoad In colLoads
            LoadFactor = 0
            Select Case oDesignCode.Code
                Case JalmeTra.DesignCode.Codes.PermanentAndVariable
                    Dim oLoadCombination As clsLoadCombination = oDesignCode.LoadCombinations(nCombinationIndex)
                    For Each usedFactor As clsLoadCaseFactor In oLoadCombination.LoadCaseFactors
                        ' A load whose case is not in the combination keeps factor 0 and
                        ' contributes nothing. If several factors match, the last one wins.
                        If usedFactor.LoadCaseNr = oLoad.LoadCaseNr Then LoadFactor = usedFactor.Factor
                    Next
            End Select
            If TypeOf oLoad Is clsContinuousTrapezoidalLoad Then
                CalculateInitialTrapetzoidalLoad(DirectCast(oLoad, clsContinuousTrapezoidalLoad), LoadFactor)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Converts a factored trapezoidal load into 12 local equivalent node forces. It also records
    ''' the local uniform and triangular intensities the beam uses to draw its diagrams.
    ''' </summary>
    Private Sub CalculateInitialTrapetzoidalLoad(oContinuousLoad As clsContinuousTrapezoidalLoad, nLoadFactor As Double)
        Dim oVector As ZenneVan.clsVector3D = oContinuousLoad.TargetMember.GetMemberVector
        oVector.Normalize()
        Dim Member As clsBeam = oContinuousLoad.TargetMember
        ' Rows are the member's local axes, so multiplying a global vector by this matrix gives
        ' its local components.
        Dim TransformationMatrix As Double(,) = New Double(2, 2) _
                                          {{Member.SpaceBase(0).i, Member.SpaceBase(0).j, Member.SpaceBase(0).k},
                                           {Member.SpaceBase(1).i, Member.SpaceBase(1).j, Member.SpaceBase(1).k},
                                           {Member.SpaceBase(2).i, Member.SpaceBase(2).j, Member.SpaceBase(2).k}}
        Dim TotalEquivalentLoadVector(11) As Double
        ' The intensities are zeroed because the loop below accumulates into them.
        oContinuousLoad.LocalConstantXLoad = 0
        oContinuousLoad.LocalConstantYLoad = 0
        oContinuousLoad.LocalConstantZLoad = 0
        oContinuousLoad.LocalTriangularEndXLoad = 0
        oContinuousLoad.LocalTriangularEndYLoad = 0
        oContinuousLoad.LocalTriangularEndZLoad = 0
        Dim StartXLoad As Double = oContinuousLoad.XLoadStart
        Dim StartYLoad As Double = oContinuousLoad.YLoadStart
        Dim StartZLoad As Double = oContinuousLoad.ZLoadStart
        ' A trapezoid from 2 to 5 is treated as a uniform 2 plus a triangle rising to 3. These End
        ' values are that rise.
        Dim EndXLoad As Double = oContinuousLoad.XLoadEnd - StartXLoad
        Dim EndYLoad As Double = oContinuousLoad.YLoadEnd - StartYLoad
        Dim EndZLoad As Double = oContinuousLoad.ZLoadEnd - StartZLoad


        ' Each pass handles one direction (X, Y, Z). The Apply calls add nothing for zero
        ' components, so running all of them every pass is harmless.
        For LoadCaseCounter As Integer = 0 To 2
            Dim vtMemberVector As ZenneVan.clsVector3D = Member.GetMemberVector
            Dim L As Double = vtMemberVector.Length()
            Dim LoadProjectionLength As Double = 1.0
            Dim TotalLocalStartForceVector(2) As Double
            Dim TotalLocalEndForceVector(2) As Double
            If oContinuousLoad.CoordinateSystem = clsLoad.LoadCoordinateSystems.Member Then
                Select Case LoadCaseCounter
                    Case 0 'X
                        TotalLocalStartForceVector = New Double() {StartXLoad * nLoadFactor, 0, 0}
                        TotalLocalEndForceVector = New Double() {EndXLoad * nLoadFactor, 0, 0}
                    Case 1 'Y
                        TotalLocalStartForceVector = New Double() {0, StartYLoad * nLoadFactor, 0}
                        TotalLocalEndForceVector = New Double() {0, EndYLoad * nLoadFactor, 0}
                    Case 2 'Z
                        TotalLocalStartForceVector = New Double() {0, 0, StartZLoad * nLoadFactor}
                        TotalLocalEndForceVector = New Double() {0, 0, EndZLoad * nLoadFactor}
                End Select
            Else
                'Calculate load projection length
                Dim TotalGlobalStartForceVector(2) As Double
                Dim TotalGlobalEndForceVector(2) As Double
                If LoadCaseCounter = 0 Then
                    If oContinuousLoad.IsProjectedLoad Then
                        ' For a projected load, the intensity per projected length is scaled to
                        ' per member length. For a member vector (3, 0, 4) with L = 5 and a Z
                        ' load, the factor is √9/5 = 0.6, so 10 becomes 6.
                        LoadProjectionLength = Sqrt(vtMemberVector.j * vtMemberVector.j +
                                                    vtMemberVector.k * vtMemberVector.k) / L
                    End If
                    TotalGlobalStartForceVector(0) = StartXLoad * LoadProjectionLength * nLoadFactor
                    TotalGlobalStartForceVector(1) = 0
                    TotalGlobalStartForceVector(2) = 0
                    TotalGlobalEndForceVector(0) = EndXLoad * LoadProjectionLength * nLoadFactor
                    TotalGlobalEndForceVector(1) = 0
                    TotalGlobalEndForceVector(2) = 0
                ElseIf LoadCaseCounter = 1 Then
                    If oContinuousLoad.IsProjectedLoad Then
                        LoadProjectionLength = Sqrt(vtMemberVector.i * vtMemberVector.i +
                                                    vtMemberVector.k * vtMemberVector.k) / L
                    End If
                    TotalGlobalStartForceVector(0) = 0
                    TotalGlobalStartForceVector(1) = StartYLoad * LoadProjectionLength * nLoadFactor
                    TotalGlobalStartForceVector(2) = 0
                    TotalGlobalEndForceVector(0) = 0
                    TotalGlobalEndForceVector(1) = EndYLoad * LoadProjectionLength * nLoadFactor
                    TotalGlobalEndForceVector(2) = 0
                ElseIf LoadCaseCounter = 2 Then
                    If oContinuousLoad.IsProjectedLoad Then
                        LoadProjectionLength = Sqrt(vtMemberVector.i * vtMemberVector.i +
                                                    vtMemberVector.j * vtMemberVector.j) / L
                    End If
                    TotalGlobalStartForceVector(0) = 0
                    TotalGlobalStartForceVector(1) = 0
                    TotalGlobalStartForceVector(2) = StartZLoad * LoadProjectionLength * nLoadFactor
                    TotalGlobalEndForceVector(0) = 0
                    TotalGlobalEndForceVector(1) = 0
                    TotalGlobalEndForceVector(2) = EndZLoad * LoadProjectionLength * nLoadFactor
                End If
                ' Global per-length intensities are rotated into the member's local axes before
                ' the fixed-end formulas are applied.
                TotalLocalStartForceVector = MatrixMultiply(TransformationMatrix, TotalGlobalStartForceVector)
                TotalLocalEndForceVector = MatrixMultiply(TransformationMatrix, TotalGlobalEndForceVector)
            End If

            ' Sums over the three passes, giving the local intensity from all global directions.
            oContinuousLoad.LocalConstantXLoad += TotalLocalStartForceVector(0)
            oContinuousLoad.LocalConstantYLoad += TotalLocalStartForceVector(1)
            oContinuousLoad.LocalConstantZLoad += TotalLocalStartForceVector(2)
            oContinuousLoad.LocalTriangularEndXLoad += TotalLocalEndForceVector(0)
            oContinuousLoad.LocalTriangularEndYLoad += TotalLocalEndForceVector(1)
            oContinuousLoad.LocalTriangularEndZLoad += TotalLocalEndForceVector(2)

            ApplyContinuousLoad(TotalLocalStartForceVector(0), Member, 0, L, TotalEquivalentLoadVector)
            ApplyTriangularLoad(TotalLocalEndForceVector(0), Member, 0, L, TotalEquivalentLoadVector)

            ApplyContinuousLoad(TotalLocalStartForceVector(1), Member, 1, L, TotalEquivalentLoadVector)
            ApplyTriangularLoad(TotalLocalEndForceVector(1), Member, 1, L, TotalEquivalentLoadVector)

            ApplyContinuousLoad(TotalLocalStartForceVector(2), Member, 2, L, TotalEquivalentLoadVector)
            ApplyTriangularLoad(TotalLocalEndForceVector(2), Member, 2, L, TotalEquivalentLoadVector)

            ' Moments caused by forces
            ApplyContinuousLoad(TotalLocalStartForceVector(1), Member, 5, L, TotalEquivalentLoadVector)
            ApplyTriangularLoad(TotalLocalEndForceVector(1), Member, 5, L, TotalEquivalentLoadVector)

            ' Local Y loads feed the moment about Z (DOF 5) and local Z loads feed the moment
            ' about Y (DOF 4). The two Apply methods give these cases opposite signs.
            ApplyContinuousLoad(TotalLocalStartForceVector(2), Member, 4, L, TotalEquivalentLoadVector)
            ApplyTriangularLoad(TotalLocalEndForceVector(2), Member, 4, L, TotalEquivalentLoadVector)
        Next LoadCaseCounter
        ' PopulateContinuousTrapezoidalLoad reads this vector later.
        oContinuousLoad.EquivalentNodeForces = TotalEquivalentLoadVector
    End Sub

    ''' <summary>
    ''' Fixed-end forces of a uniform load. For example, w = 5 and L = 6 give 15 at each end and end
    ''' moments of 30·6/12 = 15. Torsion is not handled.
    ''' </summary>
    Private Sub ApplyContinuousLoad(nForcePerUnit As Double, oMember As clsBeam, nLocalDof As Integer, nLength As Double, ByRef aLocalForceVector As Double())
        Dim nTotalLoad As Double = nForcePerUnit * nLength
        Select Case nLocalDof
            Case 0, 1, 2 ' Force x, Y, Z
                aLocalForceVector(nLocalDof) += nTotalLoad / 2
                aLocalForceVector(nLocalDof + 6) += nTotalLoad / 2
            Case 4 ' Z Force effect on rotation toward Y
                aLocalForceVector(nLocalDof) -= nTotalLoad * nLength / 12
                aLocalForceVector(nLocalDof + 6) += nTotalLoad * nLength / 12
            Case 5 ' Y Force effect on rotation toward Z
                aLocalForceVector(nLocalDof) += nTotalLoad * nLength / 12
                aLocalForceVector(nLocalDof + 6) -= nTotalLoad * nLength / 12
        End Select
    End Sub

    ''' <summary>
    ''' Repeats the same factor selection as CalculateInitialEquivalentNodeForces, then dispatches
    ''' by load type. Point loads are factored here; trapezoidal loads were already factored.
    ''' </summary>
    Private Sub PopulateGlobalForceVector(GlobForceVec As Double(), colLoads As ArrayList, colElements As ArrayList, colSupports As ArrayList, oDesignCode As DesignCode, nCombinationIndex As Integer)
        'Apply loads
        Dim LoadFactor As Double
        For Each oLoad As clsLoad In colLoads
            LoadFactor = 0
            Select Case oDesignCode.Code
                Case JalmeTra.DesignCode.Codes.PermanentAndVariable
                    Dim oLoadCombination As clsLoadCombination = oDesignCode.LoadCombinations(nCombinationIndex)
                    For Each usedFactor As clsLoadCaseFactor In oLoadCombination.LoadCaseFactors
                        If usedFactor.LoadCaseNr = oLoad.LoadCaseNr Then LoadFactor = usedFactor.Factor
                    Next
            End Select
            Select Case True
                Case TypeOf oLoad Is clsNodalLoad, TypeOf oLoad Is clsForceOnMember
                    PopulateNodalLoad(DirectCast(oLoad, clsPointLoad), GlobForceVec, colSupports, LoadFactor, nCombinationIndex)
                Case TypeOf oLoad Is clsContinuousTrapezoidalLoad
                    PopulateContinuousTrapezoidalLoad(DirectCast(oLoad, clsContinuousTrapezoidalLoad), GlobForceVec, colSupports, nCombinationIndex)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Hands the solved displacements to each member, which computes its own forces and adds to
    ''' support reactions.
    ''' </summary>
    Private Sub SolveElementForces(GlobDispVector As Double(), Elements As ArrayList, Supports As ArrayList, Loads As ArrayList, nCombinationNumber As Integer)
        For Each Element As clsMember In Elements
            Select Case True
                Case TypeOf Element Is clsBar 'Ok
                    DirectCast(Element, clsBar).SolveElementForces(GlobDispVector, Supports)
                Case TypeOf Element Is clsBeam, TypeOf Element Is clsBeamConcrete, TypeOf Element Is clsBeamSteel, TypeOf Element Is clsBeamTimber 'Ok
                    DirectCast(Element, clsBeam).SolveElementForces(GlobDispVector, Supports, Loads, Model, nCombinationNumber)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Bars are skipped. Each beam solves its local, tilted and global deformations in that order,
    ''' and the largest global deformation is tracked.
    ''' </summary>
    Private Sub SolveElementDeformations(nCombinationNumber As Integer)
        For Each oMember As clsMember In _colMembers
            Select Case True
                Case TypeOf oMember Is clsBar
                Case TypeOf oMember Is clsBeam
                    Dim oBeam As clsBeam = DirectCast(oMember, clsBeam)
                    oBeam.SolveElementDeformations(_colLoads, nCombinationNumber)
                    oBeam.SolveTiltedElementDeformations(nCombinationNumber)
                    oBeam.SolveGlobalElementDeformations(nCombinationNumber)
                    If MaximumGlobalAbsoluteDeformation < oBeam.MaxBeamGlobalDeformation Then _
                        MaximumGlobalAbsoluteDeformation = oBeam.MaxBeamGlobalDeformation
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Sets entries with magnitude below 1e-9 to zero in place.
    ''' </summary>
    Private Sub SetSmallDeformationsToZero(Deformations As Double())
        Dim nTolerance#, i%
        nTolerance = 0.000000001
        For i = 0 To UBound(Deformations)
            If Abs(Deformations(i)) < nTolerance Then Deformations(i) = 0
        Next i
    End Sub

    ''' <summary>
    ''' Solves the banded symmetric system in place by LᵀDL-style elimination. For example, K =
    ''' [[4,2],[2,3]] and F = [2,5] give u = [−0.5, 2]. GlobalK ends holding D on column 0 and the
    ''' multipliers elsewhere.
    ''' </summary>
    Private Function GaussElim(ByRef GlobalK As Double(,), ByRef GlobalF As Double(), DofNum As Integer, BandWidth As Integer) As String
        Dim Count1%, Count2%, Count3%, Count4%
        Dim Factor#, tempFloat#

        'Create upper triangular matrix
        For Count1 = 0 To DofNum - 1
            ' The pivot is the current diagonal after earlier rows were eliminated; zero or
            ' negative means the matrix is not positive definite.
            tempFloat = GlobalK(Count1, 0)
            If tempFloat <= 0 Then
                Return "No solution; stiffness matrix is not positive definite"
            End If
            For Count2 = 1 To BandWidth - 1
                Factor = GlobalK(Count1, Count2) / tempFloat
                Dim columnIndex As Integer = Count1 + Count2
                Dim n2 As Integer
                If columnIndex <= DofNum - 1 Then
                    For n2 = Count2 To BandWidth - 1
                        ' Row Count1 + Count2 loses its share of row Count1, limited to the band.
                        ' In the example, 3 − 0.5·2 = 2.
                        GlobalK(columnIndex, n2 - Count2) -= Factor * GlobalK(Count1, n2)
                    Next n2

                End If
                ' The multiplier is stored only after the inner loop, because that loop still
                ' reads the original entry at n2 = Count2.
                GlobalK(Count1, Count2) = Factor
            Next Count2
        Next Count1

        'Band y vector (force vector)
        For Count1 = 1 To DofNum - 1
            ' Forward substitution with the stored multipliers. In the example, 5 − 0.5·2 = 4.
            For Count2 = 1 To BandWidth - 1
                Dim rowIndex As Integer = Count1 - Count2
                If rowIndex >= 0 Then
                    GlobalF(Count1) -= GlobalK(rowIndex, Count2) * GlobalF(rowIndex)
                End If
            Next
        Next

        For Count1 = 1 To DofNum
            ' Runs Count3 from DofNum − 1 down to 0: divide by the pivot, then remove the already
            ' solved later unknowns.
            Count3 = DofNum - 1 - Count1 + 1 '1 Merkker for at sikre at lykkes
            GlobalF(Count3) /= GlobalK(Count3, 0)
            For Count2 = 1 To BandWidth - 1
                Count4 = Count3 + Count2
                If Count4 <= DofNum - 1 Then
                    GlobalF(Count3) -= GlobalK(Count3, Count2) * GlobalF(Count4)
                End If
            Next Count2
        Next Count1

        Return ""
    End Function

    ''' <summary>
    ''' Numbering spreads outward from the first member through shared nodes, so nodes joined by
    ''' a member get nearby numbers and the band stays narrow. A separate structure is numbered
    ''' the same way from its first member. Elements must not be empty; RunLinearAnalysis checks
    ''' this first.
    ''' </summary>
    Private Sub NumberDOFs(ByRef Elements As ArrayList, ByRef Nodes As ArrayList)
        ' DOF numbers start at 1; the final count becomes GlobalDOFCount.
        Dim GlobalDofNumber As Integer = 0
        ' Each part of the structure not connected to the members numbered so far starts anew
        ' from its first member.
        For Each ElementP As clsMember In Elements
            ' A numbered start node means this member's whole connected part has already been
            ' numbered.
            If ElementP.StartNode.IsNumbered Then Continue For
        SetNodeNumbers(ElementP.StartNode, GlobalDofNumber)
        SetNodeNumbers(ElementP.EndNode, GlobalDofNumber)
        Dim Nodes2Do As New Collection
        Nodes2Do.Add(ElementP.StartNode)
        Nodes2Do.Add(ElementP.EndNode)

        ProcessNodes(Nodes2Do, Elements, GlobalDofNumber)
        Nodes2Do = Nothing
        Next

        GlobalDOFCount = GlobalDofNumber
    End Sub

    ''' <summary>
    ''' Each bar or beam builds its global stiffness and adds it into the band matrix at positions
    ''' taken from its nodes' DOF numbers.
    ''' </summary>
    Private Sub PopulateGlobalStiffnessMatrix(ByRef GlobStiffMatrix As Double(,), colElements As ArrayList)
        For Each Member As clsMember In colElements
            Select Case True
                Case TypeOf Member Is clsBar 'Ok
                    Dim Element As clsBar = DirectCast(Member, clsBar)
                    Element.CalculateGlobalStiffnessMatrix()
                    Element.AddToGlobalStiffnessMatrix(GlobStiffMatrix)
                Case TypeOf Member Is clsBeam
                    Dim Element As clsBeam = DirectCast(Member, clsBeam)
                    Element.CalculateGlobalStiffnessMatrix()
                    Element.AddToGlobalStiffnessMatrix(GlobStiffMatrix)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Numbers nodes level by level: every member touching a node of the current level numbers its
    ''' unnumbered ends, and those ends form the next level. The recursion depth equals the number
    ''' of levels.
    ''' </summary>
    Private Sub ProcessNodes(Nodes2Do As Collection, Elements As ArrayList, ByRef GlobalDofNumber As Integer)
        Dim tempCollection As New Collection
        For Each Node As clsNode In Nodes2Do
            For Each Element As clsMember In Elements
                If Element.StartNode Is Node OrElse Element.EndNode Is Node Then
                    If Not Element.StartNode.IsNumbered Then
                        tempCollection.Add(Element.StartNode)
                        SetNodeNumbers(Element.StartNode, GlobalDofNumber)
                    End If
                    If Not Element.EndNode.IsNumbered Then
                        tempCollection.Add(Element.EndNode)
                        SetNodeNumbers(Element.EndNode, GlobalDofNumber)
                    End If
                End If
            Next
        Next
        ' The passed collection is reused for the next level; VB Collection indices start at 1.
        Nodes2Do.Clear()
        For i As Integer = 1 To tempCollection.Count
            Nodes2Do.Add(tempCollection(i))
        Next
        If Nodes2Do.Count > 0 Then
            ProcessNodes(Nodes2Do, Elements, GlobalDofNumber)
        End If

        tempCollection = Nothing
    End Sub

    ''' <summary>
    ''' Marker 1 becomes the next sequential number and marker 2 becomes 0 (no equation). Marker 0
    ''' stays 0. For example, a node with markers 1,1,1,2,2,2 and counter 6 gets 7, 8, 9, 0, 0, 0.
    ''' </summary>
    Private Sub SetNodeNumbers(oNode As clsNode, ByRef nGlobalDofNumber As Integer)
        oNode.IsNumbered = True
        For DofCounter As Integer = 0 To 5
            Select Case oNode.GetDofNumber(DofCounter)
                Case 1
                    nGlobalDofNumber += 1
                    oNode.SetDofNumber(DofCounter, nGlobalDofNumber)
                Case 2
                    oNode.SetDofNumber(DofCounter, 0)
            End Select
        Next
    End Sub

End Class
