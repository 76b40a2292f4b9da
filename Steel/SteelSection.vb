Imports JalmeTra
Imports LanlaRa
Imports System.Math
Imports ZenneVan
Imports System.Drawing

Partial Public Class SteelSection
    Public Material As clsMaterial
    Public Section As clsSection

    ''' <summary>
    ''' These factors start at 1 and keep that value until they are set.
    ''' </summary>
    Private XiLT As Double = 1
    Private XiY As Double = 1
    Private XiZ As Double = 1

    Public NcrY As Double
    Public NcrZ As Double

    Public UsedBucklingCurveY As String
    Public UsedBucklingCurveZ As String
    Public AlphaY As Double
    Public AlphaZ As Double

    ' Tillfälliga sträv-variabler i c-torsionsproblemerna
    Public DeltaY As Double = 0
    Public DeltaZ As Double = 0
    Private LambdaLineY As Double = 1
    Private LambdaLineZ As Double = 1
    Public ItU, Iw As Object
    Public Lenght As Double = 1 'Elementets lenght

    Public DesignCode As DesignCode
    ' Används för att mata ut rekvenser...
    ' Dessa variabler används framför allt i CheckStrenghtAtPositiveSection (men bör sättas vid andra tillfällen).

    Public tauy_left As Double = 0
    Public tauy_left2 As Double = 0
    Public tauy_mid As Double = 0 'Contribution at web vs flange.
    Public tauy_right As Double = 0
    Public tauy_right2 As Double = 0
    Public tauy_web_mid As Double = 0
    Public tauy_web_mid2 As Double = 0

    Public tauz_top As Double = 0
    Public tauz_top2 As Double = 0
    Public tauz_top3 As Double = 0
    Public tauz_web_top As Double = 0
    Public tauz_web_mid As Double = 0
    Public tauz_web_bot As Double = 0
    Public tauz_bot As Double = 0
    Public tauz_bot2 As Double = 0
    Public tauz_bot3 As Double = 0
    Public taut_flange_top As Double = 0
    Public taut_flange_bot As Double = 0
    Public taut_web_left As Double = 0
    Public taut_web_right As Double = 0
    Public taut_round As Double = 0
    Public MaxVonMises As Double = 0
    Public MaxSigmaMy As Double = 0
    Public MaxSigmaMz As Double = 0
    Public MaxSigmaN As Double = 0
    Public MaxTauShear As Double = 0
    Public MaxTauTorsion As Double = 0

    'Time-saving variables
    Private C1toInteraction As Double = 1
    Private kztoInteraction As Double = 1
    Private yjtoInteraction As Double = 1
    Private ystoInteraction As Double = 1
    Private IwtoInteraction As Double = 1
    Private ItUtoInteraction As Double = 1
    Private ShearModulustoInteraction As Double = 1
    Private NcrT As Double = 1
    Private NCrTF As Double = 1

    Public Report As String  'Holds the calculation report
    Public PrintReport As Boolean = False
    Public UsePlasticTheory As Boolean = True

    Private SectionModulusY, SectionModulusZ As Double

    ''' <summary>
    ''' Filled from the system temp folder when the instance is created. The setter stores any value
    ''' unchecked, including Nothing.
    ''' </summary>
    Private _TempPath As String = System.IO.Path.GetTempPath 'The location where the temporary Gif files are burnt
    Public Property TempPath() As String
        Get
            Return _TempPath
        End Get
        Set(value As String)
            _TempPath = value
        End Set
    End Property

    ''' <summary>
    ''' Buckling lengths and types default to 1, the same start value as Lenght.
    ''' </summary>
    Public BucklingLenghtY As Double = 1 'Elementets buckling level
    Public BucklingLenghtZ As Double = 1
    Public BucklingTypeY As Integer = 1
    Public BucklingTypeZ As Integer = 1

    Public MyDist As Integer = 0 'Length between the point where the resistance is estimated and the start point, as
    Public Mzdist As Integer = 0 'Length between the point where the resistance is estimated and the start point, as
    'fraction of the length of the element.

    Public LoadLevel As Double = 0  'Indicates where the demand moment comes from. Buckling can only work if
    'the search starts at the frame where the demand moment is acting.
    Public LDB As LanguageDataBase
    ''' <summary>
    ''' A new GUID is made when each instance is constructed, so every SteelSection carries its own
    ''' identifier.
    ''' </summary>
    Public PictureID As String = System.Guid.NewGuid.ToString ' Needed for more than one picture

    Public ReportFolder As String 'Contains the path to the directory where the report pictures are placed.
    Public LineHeight As Integer = 30 'Height of each line in the reports.
    Private _PageWidth As Integer = 700 'Width of each page.
    ''' <summary>
    ''' Plain pass-through to _PageWidth; setting it has no side effects here.
    ''' </summary>
    Public Property PageWidth() As Integer
        Get
            Return _PageWidth
        End Get
        Set(value As Integer)
            _PageWidth = value
        End Set
    End Property
    Public ImageHeight As Integer = 330 'Height of the cross section image. Should be the same regardless of cross section
    Public CrossSectionClass As Integer = 1
    Public CrossSectionClassDecimal As Double
    'height.
    Public CrossSectionPlot As Bitmap
    Public CrossSectionClassPlot As Bitmap
    Public Iyz As Double

    'Dimensioning variables
    Public MomentX As Double = 0
    Public MomentY As Double = 0
    Public MomentZ As Double = 0
    Public StartMomentY As Double = 0
    Public EndMomentY As Double = 0
    Public StartMomentZ As Double = 0
    Public EndMomentZ As Double = 0
    Public MidMomentY As Double = 0
    Public MidMomentZ As Double = 0
    Public NormalForce As Double = 0
    Public ShearZ As Double = 0
    Public ShearY As Double = 0

    Public StressBendingZPositive As Double = 0
    Public StressBendingZNegative As Double = 0
    Public StressBendingYPositive As Double = 0
    Public StressBendingYNegative As Double = 0

    Public MaxNormalForce As Double = 0
    Public MaxMomentY As Double = 0
    Public MaxmomentZ As Double = 0
    Public MinMomentY As Double = 0
    Public MinmomentZ As Double = 0
    'These variables are set when some particular UR is saught for.
    Public NRdC As Double = 0
    ''' <summary>
    ''' The utilization ratios and resistances start at -1 rather than 0, so a value that was never
    ''' set can be told apart from a zero result.
    ''' </summary>
    Public URShearY As Double = -1
    Public URShearZ As Double = -1
    Public VplyRd As Double = -1
    Public VplzRd As Double = -1
    Public URPlasticShearZ As Double = -1
    Public URPlasticShearY As Double = -1
    Public URNormalForce As Double = -1
    Public Nrk As Double = -1
    Public URBucklingY As Double = -1
    Public URBucklingZ As Double = -1
    Public URTorsion As Double = -1
    Public URLateralTorsionalBuckling As Double = -1
    Public URInteraction As Double = -1

    'Variables holding the data for the lateral torsional buckling check. All data is stored per span, read from left to
    'right.
    Public LateralTorsionalBucklingLenghtUpper As Double = 1
    Public LateralTorsionalBucklingLenghtLower As Double = 1
    Public UseManualLTBUpper As Boolean = False
    Public UseManualLTBLower As Boolean = False
    Public LateralTorsionalBucklingTypeUpper As Double = 1
    Public LateralTorsionalBucklingTypeLower As Double = 1
    ''' <summary>
    ''' Same -1 start value as the ratios above, meaning not yet set.
    ''' </summary>
    Public URZ As Double = -1
    Public URY As Double = -1
    Public MyRk As Double = -1
    Public MzRk As Double = -1
    Public URBiAxial As Double = -1
    Public URTorsionBuckling As Double
    ''' <summary>
    ''' These manual lengths sit beside the UseManualBucklingLenghtY/Z flags, which default to
    ''' False.
    ''' </summary>
    Public ManualBucklingLenghtY As Double = 1
    Public ManualBucklingLenghtZ As Double = 1
    Public UseManualBucklingLenghtY As Boolean = False
    Public UseManualBucklingLenghtZ As Boolean = False

    ''' <summary>
    ''' Appends one line to Report and ends it with vbCrLf. When PrintReport is False the line is
    ''' dropped, not buffered, so text written before the flag is switched on never reaches the
    ''' report.
    ''' </summary>
    Public Sub WriteToReport(ByVal Line As String)
        If PrintReport Then
            ' Report starts as Nothing; the & operator treats Nothing as an empty string, so the
            ' first call needs no initialisation of Report.
            Report = Report & Line & vbCrLf
        End If
    End Sub

End Class
