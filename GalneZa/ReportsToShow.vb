' Bundles general report strings with beam report strings grouped under string keys.
Imports ZenneVan
Imports ColumnFooting
Imports concrete
Imports System
Imports concrete.RCC

Public Structure ReportsToShow

    Public GeneralReports As List(Of String)
    ''' <summary>
    ''' Both collections start as Nothing until a caller assigns new instances.
    ''' </summary>
    Public BeamReports As Dictionary(Of String, List(Of String))

End Structure
