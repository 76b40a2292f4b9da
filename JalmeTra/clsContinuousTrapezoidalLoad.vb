' Holds a linearly varying distributed load on a member, given as X, Y and Z intensities at the
' start node and at the end node, and turns it into one drawing object for the GDI view.
' AddGDIDrawObjects reads the inherited StartNode, EndNode, CoordinateSystem, Name, Id and
' Visible, so these must be set before drawing. The local constant and triangular-end values are
' plain stored numbers that drawing does not read.
Imports ZenneVan


'---------------------------------------------------------------------------
' Class:    clsContinuousTrapezoidalLoad
' Purpose:
' Access:   Public
' Inherits: clsContinuousLoad
'---------------------------------------------------------------------------
Public Class clsContinuousTrapezoidalLoad
    Inherits clsContinuousLoad
    Implements IDrawObject


    ''' <summary>
    ''' Start-node intensity components; when drawn they become indexes 0 to 2 of ComponentsStart.
    ''' </summary>
    Private _nXLoadStart As Double = 0.0
    Private _nYLoadStart As Double = 0.0
    Private _nZLoadStart As Double = 0.0
    ''' <summary>
    ''' End-node counterparts, copied to ComponentsEnd in the same X, Y, Z order.
    ''' </summary>
    Private _nXLoadEnd As Double = 0.0
    Private _nYLoadEnd As Double = 0.0
    Private _nZLoadEnd As Double = 0.0

    ''' <summary>
    ''' These are changed only through the matching Local properties; no code in this class derives
    ''' them from the start and end values.
    ''' </summary>
    Private _nLocalConstantXLoad As Double = 0.0
    Private _nLocalConstantYLoad As Double = 0.0
    Private _nLocalConstantZLoad As Double = 0.0
    Private _nLocalTriangularEndXLoad As Double = 0.0
    Private _nLocalTriangularEndYLoad As Double = 0.0
    Private _nLocalTriangularEndZLoad As Double = 0.0

    ''' <summary>
    ''' Leaves every intensity at 0.
    ''' </summary>
    Sub New()
    End Sub
    '---------------------------------------------------------------------------
    ' Function: Values Set/Get
    ' Access:   Public
    '---------------------------------------------------------------------------
    Public Property XLoadStart() As Double
        Get
            XLoadStart = _nXLoadStart
        End Get
        Set(ByVal Value As Double)
            _nXLoadStart = Value
        End Set
    End Property
    Public Property YLoadStart() As Double
        Get
            YLoadStart = _nYLoadStart
        End Get
        Set(ByVal Value As Double)
            _nYLoadStart = Value
        End Set
    End Property
    Public Property ZLoadStart() As Double
        Get
            ZLoadStart = _nZLoadStart
        End Get
        Set(ByVal Value As Double)
            _nZLoadStart = Value
        End Set
    End Property
    Public Property XLoadEnd() As Double
        Get
            XLoadEnd = _nXLoadEnd
        End Get
        Set(ByVal Value As Double)
            _nXLoadEnd = Value
        End Set
    End Property
    Public Property YLoadEnd() As Double
        Get
            YLoadEnd = _nYLoadEnd
        End Get
        Set(ByVal Value As Double)
            _nYLoadEnd = Value
        End Set
    End Property
    Public Property ZLoadEnd() As Double
        Get
            ZLoadEnd = _nZLoadEnd
        End Get
        Set(ByVal Value As Double)
            _nZLoadEnd = Value
        End Set
    End Property
    '--
    Public Property LocalConstantXLoad() As Double
        Get
            LocalConstantXLoad = _nLocalConstantXLoad
        End Get
        Set(ByVal Value As Double)
            _nLocalConstantXLoad = Value
        End Set
    End Property
    Public Property LocalConstantYLoad() As Double
        Get
            LocalConstantYLoad = _nLocalConstantYLoad
        End Get
        Set(ByVal Value As Double)
            _nLocalConstantYLoad = Value
        End Set
    End Property
    Public Property LocalConstantZLoad() As Double
        Get
            LocalConstantZLoad = _nLocalConstantZLoad
        End Get
        Set(ByVal Value As Double)
            _nLocalConstantZLoad = Value
        End Set
    End Property
    '--
    Public Property LocalTriangularEndXLoad() As Double
        Get
            LocalTriangularEndXLoad = _nLocalTriangularEndXLoad
        End Get
        Set(ByVal Value As Double)
            _nLocalTriangularEndXLoad = Value
        End Set
    End Property
    Public Property LocalTriangularEndYLoad() As Double
        Get
            LocalTriangularEndYLoad = _nLocalTriangularEndYLoad
        End Get
        Set(ByVal Value As Double)
            _nLocalTriangularEndYLoad = Value
        End Set
    End Property
    Public Property LocalTriangularEndZLoad() As Double
        Get
            LocalTriangularEndZLoad = _nLocalTriangularEndZLoad
        End Get
        Set(ByVal Value As Double)
            _nLocalTriangularEndZLoad = Value
        End Set
    End Property

    '---------------------------------------------------------------------------
    ' Access:   Public
    '---------------------------------------------------------------------------
    Public Overridable ReadOnly Property IsDrawableElement() As Boolean Implements IDrawObject.IsDrawableElement
        Get
            Return True
        End Get
    End Property

    '---------------------------------------------------------------------------
    ' Function: AddGDIDrawObjects
    ' Purpose:  Method that defines the load drawing
    '
    ' Access:   Public
    '--------------------------------------------------------------------------------------------------------------
    Public Function AddGDIDrawObjects(ByRef aObjects() As clsGDIDrawObject, ByVal nNextIndex As Integer) As Integer Implements IDrawObject.AddGDIDrawObjects

        ' A single draw object spans the member. Its first point is the start node location and
        ' its second the end node location, so ComponentsStart pairs with the first point.
        Dim obj As New clsDrawContinuousTrapezoidalLoad
        obj.Points.Add(StartNode.Location)
        obj.Points.Add(EndNode.Location)

        obj.ComponentsStart(0) = _nXLoadStart
        obj.ComponentsStart(1) = _nYLoadStart
        obj.ComponentsStart(2) = _nZLoadStart
        obj.ComponentsEnd(0) = _nXLoadEnd
        obj.ComponentsEnd(1) = _nYLoadEnd
        obj.ComponentsEnd(2) = _nZLoadEnd
        ' The components are handed over together with the load's coordinate system rather than
        ' being transformed here.
        obj.CoordinateSystem = CoordinateSystem

        obj.ModelElementReference = Me
        obj.Name = Name
        obj.Id = Id
        obj.Visible = Visible

        ' ReDim Preserve keeps the earlier entries and sizes the array to end exactly at
        ' nNextIndex; ByRef lets the caller see the reallocated array. For example, called with 3,
        ' the array gets indexes 0 to 3, the load is stored at 3, and 4 is returned for the next
        ' element.
        ReDim Preserve aObjects(nNextIndex)
        aObjects(nNextIndex) = obj
        nNextIndex = nNextIndex + 1

        Return nNextIndex
    End Function 'AddGDIDrawObjects

    Public Sub AddD3DDrawObjects(ByVal colObjects As System.Collections.ArrayList) Implements IDrawObject.AddD3DDrawObjects
    End Sub

End Class
