' Plain data for one reinforced cross section: shear bar diameter, spacing and quantity, lists of
' main bar diameters, Y, Z and types, and lists of stresses, forces and strains. Nothing here
' keeps these lists the same length.
Imports ZenneVan

Public Class clsRebarCrossSection
    Public ShearRebarDiameter As Double
    Public ShearRebarSpacing As Double
    Public MainRebarDiameters As New List(Of Double)
    Public MainRebarY As New List(Of Double)
    Public MainRebarZ As New List(Of Double)
    Public MainRebarTypes As New List(Of clsUIConcreteMember.RebarType)
    Public ShearRebarQuantity As Integer
    Public Stresses As New List(Of Double)
    Public Forces As New List(Of Double)
    Public Strains As New List(Of Double)
End Class
