''' <summary>
''' Holds one load case: a name, a description, three Psi values, a Casetype, a live-load flag and a
''' number, filled either by the full constructor or by defaults.
''' </summary>
Public Class clsLoadCase
    ' changes in 2.0.0
    Public Name      As String
    Public Description As String
    Public Psi0   As Double
    Public Psi1 As Double
    Public Psi2 As Double
    Public Type As Casetype
    ' STAAD ANALYSIS CASE
    Public IsLiveLoadCase As Boolean = True ' set initially! If STAAD file is read, the load cases should be set accordingly.
    Public Nr         As Integer        ' nr>0 for deadload

    ''' <summary>
    ''' Members take implicit values 0 to 18 in declared order, so inserting or reordering them
    ''' changes the number behind an existing Type.
    ''' </summary>
    Public Enum Casetype
        Dead
        LiveA
        LiveB
        LiveC
        LiveD
        LiveE
        LiveF
        LiveG
        LiveH
        SnowCat1
        SnowCat2
        SnowCat3
        Ice
        WindXPos
        WindXNeg
        WindYPos
        WindYNeg
        SoilPressure
        Temperature

    End Enum

    ''' <summary>
    ''' Leaves Name and Description Nothing, the Psi values and Nr at 0 and IsLiveLoadCase True;
    ''' Type becomes WindXPos rather than the zero value Dead.
    ''' </summary>
    Sub New()
        Type = Casetype.WindXPos
    End Sub
    Sub New(ByVal sName As String, _
        ByVal SDescription As String, _
        ByVal nPsi0 As Double, ByVal nPsi1 As Double, ByVal nPsi2 As Double, ByVal eIsLiveLoadCase As Boolean, ByVal nNr As Integer, ByVal eIsManualCase As Boolean, ByVal TypeInput As Casetype)
        Me.Name = sName
        Me.Description = SDescription
        Me.Psi0 = nPsi0
        Me.Psi1 = nPsi1
        Me.Psi2 = nPsi2
        Me.IsLiveLoadCase = eIsLiveLoadCase
        Me.Nr = nNr
        eIsManualCase = eIsManualCase ' obsolete
        Me.Type = TypeInput
    End Sub

End Class
