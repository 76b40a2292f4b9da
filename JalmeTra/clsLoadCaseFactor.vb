Public Class clsLoadCaseFactor
    Public Name As String        ' new on 29 april 2010
    Public LoadCaseNr      As Integer  ' This is the number of a clsLoadCase object, not the list index of the list of clsLoadCase objects.
    Public Factor    As Double  ' added on 29 april 2010

    ''' <summary>
    ''' A new factor applies 1.0 to load case number 1, with an empty name.
    ''' </summary>
    Public Sub New()
        Name = ""
        LoadCaseNr = 1
        Factor = 1

    End Sub
End Class
