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
        ' Aliases share the value of the type they name; their order is such that ToString (the
        ' type column of frmCombinations) gives the names above.
        Acc = 7
        Fr_CRstressStress = 12
        SLS_Quasi_Penetent = SLSQuasiPermanent
        ULSshort = 11
        SLS_frequent = SLSFrequent
        Service = ULS
        FundamentalSeismic = 8
        SLS_quasipermanent = SLSQuasiPermanent
        ULS1 = ULS
        Fr_CRshortTerm = SLSFrequent
        LimitState = ULS
        FundementalPermanent = 10
        SLS_characteristic = SLSCharacteristic
        Permanent = 9
        FundementalGeneral = ULS
        FundamentalAccidental = Acc
        QPshortTerm = SLSQuasiPermanent
        Ch_CRshortTerm = SLSCharacteristic
    End Enum


End Class
