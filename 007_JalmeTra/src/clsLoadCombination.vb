''' <summary>
''' A new combination starts as ULS, with LeadingCaseNr 0 and an empty factor list that is already
''' created, so items can be added straight away.
''' </summary>
Public Class clsLoadCombination
    Public Nr As Integer
    Private _Name As String
    Public CombinationType As CombinationTypes = CombinationTypes.ULS
    Public LoadCaseFactors As New List(Of clsLoadCaseFactor)
    Public LeadingCaseNr As Integer = 0 ' new on 29 april 2010

    Property Name() As String
        Get
            Name = _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Enum CombinationTypes
        Characteristic
        ULS
        SLSCharacteristic
        SLSFrequent
        SLSQuasiPermanent
        ULSEQU
        SLSStability
    End Enum


End Class
