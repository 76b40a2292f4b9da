' Holds one point load made of three force and three moment components, all zero by default. It
' also stores a load case number starting at 1, a Position value and the face the load acts on,
' which defaults to ZPositive. Each property reads or writes its private field directly, with no
' checks.
Imports Microsoft.VisualBasic
Imports System.Math
Public Class clsConcentratedLoad

    Private _bFX As Double = 0
    Private _bFY As Double = 0
    Private _bFZ As Double = 0
    Private _bMX As Double = 0
    Private _bMY As Double = 0
    ''' <summary>
    ''' Defaults to load case 1, so a new load already belongs to a case.
    ''' </summary>
    Private _nLoadCaseNr As Integer = 1
    Private _bMZ As Double = 0
    Private _dPosition As Double = 0
    Private _eFace As clsConcentratedLoad.Faces = clsConcentratedLoad.Faces.ZPositive

    Public Property FX() As Double
        Get
            Return _bFX
        End Get
        Set(value As Double)
            _bFX = value
        End Set
    End Property

    Public Property FY() As Double
        Get
            Return _bFY
        End Get
        Set(value As Double)
            _bFY = value
        End Set
    End Property

    Public Property FZ() As Double
        Get
            Return _bFZ
        End Get
        Set(value As Double)
            _bFZ = value
        End Set
    End Property

    Public Property MX() As Double
        Get
            Return _bMX
        End Get
        Set(value As Double)
            _bMX = value
        End Set
    End Property

    Public Property MY() As Double
        Get
            Return _bMY
        End Get
        Set(value As Double)
            _bMY = value
        End Set
    End Property

    Public Property LoadCaseNr() As Integer
        Get
            Return _nLoadCaseNr
        End Get
        Set(value As Integer)
            _nLoadCaseNr = value
        End Set
    End Property

    Public Property MZ() As Double
        Get
            Return _bMZ
        End Get
        Set(value As Double)
            _bMZ = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; nothing here limits its range.
    ''' </summary>
    Public Property Position() As Double
        Get
            Return _dPosition
        End Get
        Set(value As Double)
            _dPosition = value
        End Set
    End Property

    Public Property Face() As clsConcentratedLoad.Faces
        Get
            Return _eFace
        End Get
        Set(value As clsConcentratedLoad.Faces)
            _eFace = value
        End Set
    End Property

    ''' <summary>
    ''' The explicit values 0 to 3 fix each face's integer code, so reordering the members keeps
    ''' their values.
    ''' </summary>
    Public Enum Faces As Integer
        ZPositive = 0
        ZNegative = 1
        YPositive = 2
        YNegative = 3
    End Enum

End Class
