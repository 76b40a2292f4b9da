''' <summary>
''' Names the section face a surface-bar query refers to (the Face argument of CalculateD,
''' CalculateSurfaceRebarArea and the other geometry helpers of ConcreteSection). Callers pass the
''' values as integer literals: 1 asks for the face that is in tension under a negative MomentY,
''' 2 for the face in tension under a positive MomentY, 0 takes the signs of the current moments.
''' </summary>
Public Class CursiveSection
    Public Enum Face
        Undefined = 0
        PositiveYZ = 1
        NegativeYZ = 2
    End Enum
End Class
