' Classifies the shape of the bending-moment curve along a beam by fitting six fixed curve shapes
' to the sampled moments of each entry in Beam.Results. CalculateDistributions reads the start,
' end and near-midspan moments and asks GiveDistributionValue for each shape's value at every
' sample. For each result it keeps the shape with the least summed absolute error, separately for
' the j and k components. CalculateAverageDistribution then picks the most frequent shape across
' results. Beam must be set before CalculateDistributions runs, and MyDistributionType and
' MzDistributionType are only meaningful afterwards.
Imports JalmeTra

Public Class MomentFinder
    Public Beam As clsBeam
    ''' <summary>
    ''' Winning shape number (1 to 6) for the j component, one slot per result in Beam.Results
    ''' order.
    ''' </summary>
    Public MyDistributionTypes() As Integer
    Public MzDistributionTypes() As Integer
    Public MzDistributionType As Integer
    ''' <summary>
    ''' Shape numbers run from 1 to this value, and the residual arrays are indexed directly by
    ''' them.
    ''' </summary>
    Dim NumberOfDistributions As Integer = 6

    Public MyDistributionType As Integer
    ''' <summary>
    ''' Location is normalised, 0 at the beam start and 1 at its end. Declared without a return
    ''' type, so the Double comes back as Object. Shape 1 interpolates from StartMoment to
    ''' EndMoment, shapes 2 to 6 use only MidMoment, and any other Type yields 0.
    ''' </summary>
    Private Function GiveDistributionValue(ByVal Location As Double, ByVal Type As Integer, ByVal StartMoment As Double, ByVal EndMoment As Double, _
    ByVal MidMoment As Double)
        Dim ReturnValue As Double

        If Type = 1 Then 'Uniform triangular
            ReturnValue = StartMoment + ((EndMoment - StartMoment) * Location)
        End If

        If Type = 2 Then 'Parabola
            ' Equals 4*M*x*(1-x), which is zero at both ends and MidMoment at x = 0.5; M = 10 and
            ' x = 0.25 give 7.5.
            ReturnValue = ((8 * MidMoment * Location) / 2) * (1 - Location)
        End If

        If Type = 3 Then 'Triangle unsymmetrical
            ' Peaks at MidMoment at midspan and is 0 at both ends; x = 0.75 gives 0.5*MidMoment.
            If Location < 0.5 Then
                ReturnValue = Location * 2 * MidMoment
            Else
                ReturnValue = -Location * 2 * MidMoment + 2 * MidMoment
            End If

        End If

        If Type = 4 Then 'Trapezoid length = 1/3*Beam.Length
            Dim MyLength As Double = 1 / 3

            ' Ramps up over the first third, holds MidMoment through the middle third, and falls
            ' to 0 at x = 1 (-3M + 3M).
            If Location < MyLength Then
                ReturnValue = MidMoment * Location / MyLength
            End If

            If Location >= MyLength And Location <= 2 * MyLength Then
                ReturnValue = MidMoment
            End If

            If Location > 2 * MyLength Then
                ReturnValue = -MidMoment * Location / MyLength + 3 * MidMoment
            End If
        End If

        ' Equals -2*MidMoment at both ends and +MidMoment at x = 0.5; M = 10 gives -20, 10 and
        ' -20.
        If Type = 5 Then 'Slobodon
            'x = (24*M/12)*(w*6-1-6w^2)
            ReturnValue = (24 * MidMoment / 12) * (6 * Location - 1 - (6 * Location ^ 2))

        End If

        ' Forms a V from -MidMoment at each end up to +MidMoment at midspan, crossing 0 at x =
        ' 0.25 and 0.75.
        If Type = 6 Then 'Triangle symmetrical
            If Location < 0.5 Then
                ReturnValue = Location * 4 * MidMoment - MidMoment
            Else 'SecondHalf of the beam
                ReturnValue = -Location * 4 * MidMoment + 3 * MidMoment
            End If

        End If

        Return ReturnValue
    End Function
    ''' <summary>
    ''' Each result needs at least seven moment points, because the midspan search reads three
    ''' indices either side of the middle. When ShowDialog is True, a residual report is also built
    ''' and shown modally.
    ''' </summary>
    Public Sub CalculateDistributions(ByVal ShowDialog As Boolean)
        ' ReDim gives Count + 1 slots, so the final slot stays 0 and the averaging skips it.
        ReDim MyDistributionTypes(Beam.Results.Count)
        ReDim MzDistributionTypes(Beam.Results.Count)
        Dim PointMoment As Double
        Dim PointMomentZ As Double
        ' These are reset when I = 1 for each result, so no minimum carries over from the previous
        ' result.
        Dim SmallResidue As Double = 0 'Variable to be compared with residue
        Dim SmallResidueType As Integer 'Return variable (type of distribution)
        Dim SmallResidueZ As Double = 0 'Variable to be compared with residue
        Dim SmallResidueZType As Integer 'Return variable (type of distribution)

        Dim I As Integer
        Dim c As Integer = 0
        Dim AllDistributions As String = ""
        Dim AllDistributionsZ As String = ""

        For Each ThisResult As clsBeamResults In Beam.Results

            ' Eight slots let shape numbers 1 to 6 index the array directly; slots 0 and 7 stay 0.
            Dim MyMomentDistributionTypes As Double() = New Double(NumberOfDistributions + 1) {}
            Dim MyMomentDistributionTypesZ As Double() = New Double(NumberOfDistributions + 1) {}
            Dim StartMoment As Double = ThisResult.MomentPoints(0).Vector.j
            Dim EndMoment As Double = ThisResult.MomentPoints(ThisResult.MomentPoints.Count - 1).Vector.j
            Dim StartMomentZ As Double = ThisResult.MomentPoints(0).Vector.k
            Dim EndMomentZ As Double = ThisResult.MomentPoints(ThisResult.MomentPoints.Count - 1).Vector.k
            ' The '/' is floating division, and the index is rounded to even. With 10 points, 4.5
            ' is read as 4; with 12 points, 5.5 is read as 6. The checks below may replace this
            ' first guess.
            Dim MidMoment As Double = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2)).Vector.j
            Dim MidMomentZ As Double = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2)).Vector.k

            ' Each test compares against the closest point chosen so far. On equal distance the
            ' earlier point in the order middle, +1, +2, +3, -1, -2, -3 stays.
            Dim MidDistance As Double = Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2)).Position)
            If MidDistance > _
              Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 1).Position) Then
                MidDistance = Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 1).Position)
                MidMoment = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 1).Vector.j
                MidMomentZ = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 1).Vector.k
            End If

            If MidDistance > _
             Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 2).Position) Then
                MidDistance = Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 2).Position)
                MidMoment = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 2).Vector.j
                MidMomentZ = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 2).Vector.k
            End If

            If MidDistance > _
            Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 3).Position) Then
                MidDistance = Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 3).Position)
                MidMoment = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 3).Vector.j
                MidMomentZ = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) + 3).Vector.k
            End If
            If MidDistance > _
            Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 1).Position) Then
                MidDistance = Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 1).Position)
                MidMoment = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 1).Vector.j
                MidMomentZ = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 1).Vector.k
            End If
            If MidDistance > _
          Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 2).Position) Then
                MidDistance = Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 2).Position)
                MidMoment = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 2).Vector.j
                MidMomentZ = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 2).Vector.k
            End If
            If MidDistance > _
        Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 3).Position) Then
                MidDistance = Math.Abs(Beam.Length * 0.5 - ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 3).Position)
                MidMoment = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 3).Vector.j
                MidMomentZ = ThisResult.MomentPoints(((ThisResult.MomentPoints.Count - 1) / 2) - 3).Vector.k
            End If

            ' Sums |sample - model| over all points for each shape. With samples 0, 10, 0 at x =
            ' 0, 0.5, 1 and MidMoment 10, shape 3 scores 0 while shape 1 scores 10.
            For I = 1 To NumberOfDistributions
                For Each vector As clsResultVector In ThisResult.MomentPoints
                    PointMoment = vector.Vector.j
                    PointMomentZ = vector.Vector.k
                    MyMomentDistributionTypes(I) += Math.Abs(PointMoment - GiveDistributionValue(vector.Position / Beam.Length, I, _
                    StartMoment, EndMoment, MidMoment))
                    MyMomentDistributionTypesZ(I) += Math.Abs(PointMomentZ - GiveDistributionValue(vector.Position / Beam.Length, I, _
                    StartMomentZ, EndMomentZ, MidMomentZ))
                Next

                If I = 1 Then
                    SmallResidue = MyMomentDistributionTypes(I)
                    SmallResidueZ = MyMomentDistributionTypesZ(I)
                    SmallResidueType = I
                    SmallResidueZType = I
                End If
                ' The comparison is strict, so on an equal residual the lower shape number keeps
                ' the win.
                If SmallResidue > MyMomentDistributionTypes(I) Then
                    SmallResidue = MyMomentDistributionTypes(I)
                    SmallResidueType = I
                End If
                If SmallResidueZ > MyMomentDistributionTypesZ(I) Then
                    SmallResidueZ = MyMomentDistributionTypesZ(I)
                    SmallResidueZType = I
                End If

            Next

            MyDistributionTypes(c) = SmallResidueType
            MzDistributionTypes(c) = SmallResidueZType

            If ShowDialog Then
                For I = 1 To NumberOfDistributions
                    ' Residuals are printed with no decimals, so two shapes can look equal even
                    ' where one of them won.
                    AllDistributions += "C" & c & " D" & I & "=" & String.Format("{0:0}", MyMomentDistributionTypes(I)) & Environment.NewLine
                    AllDistributionsZ += "C" & c & " D" & I & "=" & String.Format("{0:0}", MyMomentDistributionTypesZ(I)) & Environment.NewLine
                Next
                AllDistributions += Environment.NewLine & "Selected dist = " & MyDistributionTypes(c) & Environment.NewLine & Environment.NewLine
                AllDistributionsZ += Environment.NewLine & "Selected dist = " & MzDistributionTypes(c) & Environment.NewLine & Environment.NewLine
            End If


            c += 1

        Next

        ' This must come after the loop because it reads the completed per-result arrays.
        CalculateAverageDistribution()

        If ShowDialog Then
            AllDistributions += Environment.NewLine & Environment.NewLine & "Total dist = " & MyDistributionType
            AllDistributionsZ += Environment.NewLine & Environment.NewLine & "Total dist = " & MzDistributionType

            Dim MySelfDetermineForm As New MomentFinderResults
            ' The j and k reports go to separate text boxes, and the window title carries the beam
            ' name.
            MomentFinderResults.TextBox_ResultsY.Text = AllDistributions
            MomentFinderResults.TextBox_resultsZ.Text = AllDistributionsZ
            MomentFinderResults.Text = "Moment Finder: " & Beam.Name
            MomentFinderResults.ShowDialog()

        End If


    End Sub

    ''' <summary>
    ''' Takes the mode of the per-result shape numbers for each component, counting only values 1 to
    ''' 6. Ties go to the lower shape number, so types 2, 1, 2, 1 select 1. If nothing was counted,
    ''' the previous MyDistributionType and MzDistributionType remain.
    ''' </summary>
    Private Sub CalculateAverageDistribution()
        Dim AverageDistribution(NumberOfDistributions + 1) As Integer
        Dim AverageDistributionZ(NumberOfDistributions + 1) As Integer
        Dim i As Integer
        Dim y As Integer

        Dim Dist As Integer = 0
        Dim DistZ As Integer = 0

        For i = 0 To MyDistributionTypes.Length - 1
            For y = 1 To NumberOfDistributions
                If MyDistributionTypes(i) = y Then
                    AverageDistribution(y) += 1
                End If
            Next
        Next
        For i = 0 To MzDistributionTypes.Length - 1
            For y = 1 To NumberOfDistributions
                If MzDistributionTypes(i) = y Then
                    AverageDistributionZ(y) += 1
                End If
            Next
        Next

        For i = 0 To AverageDistribution.Length - 1
            If AverageDistribution(i) > Dist Then
                Dist = AverageDistribution(i)
                MyDistributionType = i
            End If
        Next
        For i = 0 To AverageDistributionZ.Length - 1
            If AverageDistributionZ(i) > DistZ Then
                DistZ = AverageDistributionZ(i)
                MzDistributionType = i
            End If
        Next

    End Sub

End Class
