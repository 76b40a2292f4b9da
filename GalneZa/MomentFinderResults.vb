''' <summary>
''' Shows MomentFinder's fit of each result to the moment shapes, My on the left and Mz on the right.
''' </summary>
Public Class MomentFinderResults

End Class
