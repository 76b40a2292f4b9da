''' <summary>
''' Holds one named numeric value and a free-text description as public fields. They can be set
''' directly or through the two-argument constructor, and nothing checks or limits them.
''' </summary>
Public Class clsParameter
    '****************************************************************************************************
    'Declarations
    '****************************************************************************************************
    Public Name As String
    Public Value As Double
    Public Description As String

    '****************************************************************************************************
    'Constructors
    '****************************************************************************************************
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Fills only Name and Value, so Description stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New(ByVal szName As String, ByVal nValue As Double)
        Name = szName
        Value = nValue
    End Sub

End Class
