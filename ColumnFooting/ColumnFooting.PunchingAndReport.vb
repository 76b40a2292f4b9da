' Checks punching shear for one load combination and keeps a plain-HTML report. CalculatePunching
' turns the combination's forces into local axes and moves them to the footing base. It takes the
' soil pressures already stored per combination in PosPx, NegPx, XPx, PosPy, NegPy and XPy, and
' derives the pressure under the column head. It passes this pressure and the edge distances to
' Slab, runs its punching check, and keeps the worst utilization across calls. The report methods
' append to the shared Report string only while PrintReport is set.
Option Strict Off
Option Explicit On
Imports concrete
Imports ZenneVan
Imports JalmeTra
Imports BrimevioFileIO

Partial Public Class ColumnFooting

#Region "Calculations"

    ''' <summary>
    ''' The per-combination pressure arrays must already hold entries at CombinationNumber, because
    ''' this method only reads them.
    ''' </summary>
    Private Sub CalculatePunching(ByVal ForceX As Double, ByVal ForceY As Double, ByVal ForceZ As Double, ByVal MomentX As Double, ByVal MomentY As Double, ByVal MomentZ As Double, ByVal CombinationNumber As Integer)

        Dim LoadFactor As Double = 1.35

        Dim ExcentricityX As Double
        Dim ExcentricityY As Double
        Dim Excentricity As Double
        Dim PosX As Double
        Dim NegX As Double
        Dim PosY As Double
        Dim NegY As Double
        Dim DistanceXX As Double
        Dim DistanceXY As Double
        Dim LenghtX As Double
        Dim WidthY As Double
        Dim CenterX As Double

        Dim Force As New clsVector3D
        Force.i = ForceX
        Force.j = ForceY
        Force.k = ForceZ

        Dim Moment As New clsVector3D
        Moment.i = MomentX
        Moment.j = MomentY
        Moment.k = MomentZ

        ' The returned list holds the force at index 0 and the moment at index 1.
        Dim Forces As List(Of clsVector3D) = Me.CalculateLocalForces(Force, Moment)
        Dim ForceXLocal As Double = Forces.Item(0).i
        Dim ForceYLocal As Double = Forces.Item(0).j
        Dim ForceZLocal As Double = Forces.Item(0).k
        Dim MomentXLocal As Double = Forces.Item(1).i
        Dim MomentYLocal As Double = Forces.Item(1).j
        Dim MomentZLocal As Double = Forces.Item(1).k

        'Calculate equavilent externals forces for the column
        If Me.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Deutsch Then LoadFactor = 1.35
        If Me.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Ellinika Then LoadFactor = 1.35

        ' Every annex takes 1.35 on the pier weight (Rho in kg/m3). Example: 0.5 × 0.5 × 1.0 ×
        ' 2500 × 9.81 × 1.35 = 8277 N is removed from ForceZLocal.
        Slab.ColumnForceZ = ForceZLocal - Footing.PierWidth * Footing.PierLenght * Footing.Height * Footing.Material.Rho * 9.81 * LoadFactor
        ' Horizontal shear acting over the footing height adds moment at the base. For example,
        ' ForceXLocal 10 with Height 0.8 adds 8 to MomentY; Y shear is subtracted because of the
        ' opposite sign.
        Slab.ColumnMomentY = MomentYLocal + ForceXLocal * Footing.Height
        Slab.ColumnMomentX = MomentXLocal - ForceYLocal * Footing.Height

        ExcentricityX = PosPx(CombinationNumber) - NegPx(CombinationNumber)
        ExcentricityY = PosPy(CombinationNumber) - NegPy(CombinationNumber)

        ' The axis with the larger pressure difference governs, and a tie goes to X. The Else
        ' branch swaps the axes so the code below works in a single frame.
        If System.Math.Abs(ExcentricityX) >= System.Math.Abs(ExcentricityY) Then
            PosX = PosPx(CombinationNumber)
            NegX = NegPx(CombinationNumber)
            CenterX = XPx(CombinationNumber)
            LenghtX = Footing.Lenght
            ' The column position is measured from the negative edge. For example, Lenght 3 with X
            ' 0.2 gives 1.7.
            DistanceXX = LenghtX / 2 + Footing.X
            WidthY = Footing.Width
            PosY = PosPy(CombinationNumber)
            NegY = NegPy(CombinationNumber)
            DistanceXY = WidthY / 2 + Footing.Y
            Excentricity = ExcentricityX
        Else
            PosX = PosPy(CombinationNumber)
            NegX = NegPy(CombinationNumber)
            CenterX = XPy(CombinationNumber)
            LenghtX = Footing.Width
            DistanceXX = LenghtX / 2 + Footing.Y
            WidthY = Footing.Lenght
            PosY = PosPx(CombinationNumber)
            NegY = NegPx(CombinationNumber)
            DistanceXY = WidthY / 2 + Footing.X
            Excentricity = ExcentricityY
        End If


        'Calculate maximum pressure on distance X
        Dim Distance As Double
        Dim Pressure As Double

        Dim PressureFlip As Double

        Dim ExcentricityFlip As Double

        If Excentricity > 0 Then

            Distance = DistanceXX - CenterX
            If Distance < 0 Then Distance = 0

            ' Pressure rises linearly from NegX over LenghtX − CenterX. For example, NegX 50,
            ' Excentricity 100, DistanceXX 1.7, CenterX 0.5 and LenghtX 3 give 50 + 100·1.2/2.5 =
            ' 98.
            Pressure = NegX + Excentricity * (Distance / (LenghtX - CenterX))
        Else

            Distance = CenterX - DistanceXX
            If Distance < 0 Then Distance = 0

            ' Excentricity is zero or negative here, so subtracting it increases the pressure. For
            ' example, PosX 80, Excentricity −40, CenterX 2 and DistanceXX 1.5 give 80 + 40·0.25 =
            ' 90.
            Pressure = PosX - Excentricity * (Distance / CenterX)
        End If

        'Calculate pressure on Y

        ExcentricityFlip = PosY - NegY


        ' DistanceXY − WidthY/2 is the column offset on the other axis, so half the cross
        ' difference is scaled by offset/half-width. For example, 20, offset 0.5 and WidthY 2 add
        ' 5.
        PressureFlip = Pressure + (ExcentricityFlip / 2) * (DistanceXY - WidthY / 2) / (WidthY / 2)

        ' A negative result is clamped to zero, so tension is never passed on.
        If PressureFlip < 0 Then PressureFlip = 0

        Slab.ColumnHeadPressure = PressureFlip

        'HERE WE ASSUME THAT ALWAYS COLUMN IN THE MID
        Slab.EdgeDistanceXP = Footing.Lenght * 0.5 - Footing.PierLenght * 0.5 - Footing.X
        Slab.EdgeDistanceXN = Footing.Lenght * 0.5 - Footing.PierLenght * 0.5 + Footing.X
        Slab.EdgeDistanceYP = Footing.Width * 0.5 - Footing.PierWidth * 0.5 - Footing.Y
        Slab.EdgeDistanceYN = Footing.Width * 0.5 - Footing.PierWidth * 0.5 + Footing.Y

        ' Set before the call so that Slab builds or skips its own report.
        CType(Slab, ConcreteSection).PrintReport = PrintReport

        Slab.CalculatePunching()

        ' Because the test is <=, a later combination with equal utilization replaces the stored
        ' combination. The value is never reset here.
        If Me.URPunchingValue <= Slab.URPunching Then
            Me.URPunchingValue = Slab.URPunching
            Me.URPunchingCombination = CombinationNumber
        End If

        If PrintReport Then Report = Report & CType(Slab, ConcreteSection).Report

    End Sub

#End Region

#Region "Report"

    ''' <summary>
    ''' Both branches build the same bordered table and differ only in the icon and the localized
    ''' line (82 or 83). Output goes through WriteToReport, so nothing is written while PrintReport
    ''' is off.
    ''' </summary>
    Public Sub PrintVerificationBar(ByVal Verified As Boolean, ByVal Message As String)

        If Verified Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")
            WriteToReport("<tr><td height='55'><img src='" & clsPaths.GetResourcesPath & "Report\OK.png' height='50' alt='OK'></td>")
            WriteToReport("<td><i>" & LDB.GiveLine(82) & ": <i>" & Message & "</i></td></tr>")
            WriteToReport("</table>")
        End If

        If Not Verified Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")
            WriteToReport("<tr><td height='55'><img src='" & clsPaths.GetResourcesPath & "Report\NotOK.png' height='50' alt='NOTOK'></td>")
            WriteToReport("<td><i>" & LDB.GiveLine(83) & ": <i>" & Message & "</i></td></tr>")
            WriteToReport("</table>")
        End If

    End Sub

    Public Sub WriteToReport(ByVal Line As String)
        ' Each line gets a trailing CRLF, and the line is dropped silently while PrintReport is
        ' False.
        If PrintReport Then Report = Report & Line & vbCrLf
    End Sub

    Public Sub ClearReport()
        ' Clears the report whatever the state of PrintReport.
        Report = ""
    End Sub

#End Region

End Class
