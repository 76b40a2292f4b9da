''' <summary>
''' Six release flags, one per degree of freedom of a member end. They can be built empty, from an
''' array, from six values, or from a ReleaseType preset where Fixed releases nothing and Pinned
''' releases slots 3 to 5 only.
''' </summary>
Public Class clsRelease

    Private aDofRelease(5) As Boolean
    Public Sub New()
        For i As Integer = 0 To 5
            aDofRelease(i) = False
        Next
    End Sub
    Public Sub New(ByVal aDofReleases() As Boolean)
        ' Keeps the caller's array itself, so later changes to that array show through GetRelease;
        ' it must have at least six entries for reads of slots 0 to 5.
        aDofRelease = aDofReleases
    End Sub
    Public Sub New(ByVal d0 As Boolean, ByVal d1 As Boolean, ByVal d2 As Boolean, ByVal d3 As Boolean, ByVal d4 As Boolean, ByVal d5 As Boolean)
        Me.aDofRelease(0) = d0
        Me.aDofRelease(1) = d1
        Me.aDofRelease(2) = d2
        Me.aDofRelease(3) = d3
        Me.aDofRelease(4) = d4
        Me.aDofRelease(5) = d5
    End Sub
    Public Sub New(ByVal eReleaseType As ReleaseType)
        Select Case eReleaseType
            Case ReleaseType.Fixed
                For i As Integer = 0 To 5
                    aDofRelease(i) = False
                Next
            Case ReleaseType.Pinned
                aDofRelease(0) = False
                aDofRelease(1) = False
                aDofRelease(2) = False
                aDofRelease(3) = True
                aDofRelease(4) = True
                aDofRelease(5) = True
        End Select
    End Sub
    Public Enum ReleaseType
        Fixed = 0
        Pinned = 1
    End Enum

    Public Sub SetRelease(ByVal nDof As Integer, ByVal bIsReleased As Boolean)
        Me.aDofRelease(nDof) = bIsReleased
    End Sub

    Public Function GetRelease(ByVal nDof As Integer) As Boolean
        Return Me.aDofRelease(nDof)
    End Function
End Class
