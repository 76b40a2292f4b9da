' A point in the model with x, y and z coordinates, six degree-of-freedom numbers and deformation
' results stored per load combination, drawable as a filled circle. SetDofDeformation and
' GetDofDeformation share colDofDeformations, a list holding one six-entry array per combination.
' ClearDeformations empties that list when clsModel clears results.
Imports System.Drawing
Imports ZenneVan

Public Class clsNode
    Inherits clsModelObject
    Implements IDrawObject

    ''' <summary>
    ''' Six numbers, one per degree of freedom, written by SetDofNumber; each starts at 0.
    ''' </summary>
    Private dofNumbers(5) As Integer

    Private mvarIsNumbered As Boolean = False
    Public Property IsNumbered() As Boolean
        Get
            Return Me.mvarIsNumbered
        End Get
        Set(ByVal Value As Boolean)
            mvarIsNumbered = Value
        End Set
    End Property
    Private colDofDeformations As New System.Collections.ArrayList
    Public Property DofDeformations() As System.Collections.ArrayList
        Get
            Return colDofDeformations
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            colDofDeformations = value
        End Set
    End Property

    Private _dChildNodePosition As Double = 0
    Public Property ChildNodePosition() As Double
        Get
            Return Me._dChildNodePosition
        End Get
        Set(ByVal Value As Double)
            Me._dChildNodePosition = Value
        End Set
    End Property

    Public Sub SetDofDeformation(ByVal NodeDofNumber As Integer, ByVal DeformationValue As Double, ByVal nCombinationNumber As Integer)
        ' Any index past the end appends exactly one new array, so combinations must be filled in
        ' order 0, 1, 2 and so on; with an empty list, writing combination 2 stores its array at
        ' position 0.
        If nCombinationNumber > Me.colDofDeformations.Count - 1 Then
            Dim aDeformations(5) As Double
            ' Only the given degree of freedom is set; the other five start at 0.
            aDeformations(NodeDofNumber) = DeformationValue
            Me.colDofDeformations.Add(aDeformations)
        Else
            DirectCast(Me.colDofDeformations(nCombinationNumber), Double())(NodeDofNumber) = DeformationValue
        End If
    End Sub

    Public Function GetDofDeformation(ByVal DofNumber As Integer, ByVal nCombinationNumber As Integer) As Double
        ' Throws if the combination has not been stored yet, for example after ClearDeformations.
        Return DirectCast(Me.colDofDeformations(nCombinationNumber), Double())(DofNumber)
    End Function

    Public Sub SetDofNumber(ByVal DofNumber As Integer, ByVal dofValue As Integer)
        dofNumbers(DofNumber) = dofValue
    End Sub

    Public Function GetDofNumber(ByVal DofNumber As Integer) As Integer
        Return dofNumbers(DofNumber)
    End Function

    Public Sub New()
        For i As Integer = 0 To 5
            ' Nothing converts to 0 for Integer, so this loop keeps every number at its default of
            ' 0.
            Me.dofNumbers(i) = Nothing
        Next
    End Sub

    Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Me._nx = x
        Me._ny = y
        Me._nz = z
        For i As Integer = 0 To 5
            Me.dofNumbers(i) = Nothing
        Next
    End Sub

    Private _nx As Double = 0
    Public Property x() As Double
        Get
            Return Me._nx
        End Get
        Set(ByVal Value As Double)
            Me._nx = Value
        End Set
    End Property


    Private _ny As Double = 0
    Public Property y() As Double
        Get
            Return Me._ny
        End Get
        Set(ByVal Value As Double)
            Me._ny = Value
        End Set
    End Property


    Private _nz As Double = 0
    Public Property z() As Double
        Get
            Return Me._nz
        End Get
        Set(ByVal Value As Double)
            Me._nz = Value
        End Set
    End Property

    Public Sub ClearDeformations()
        Me.colDofDeformations.Clear()
    End Sub


    Public ReadOnly Property IsDrawableElement() As Boolean Implements IDrawObject.IsDrawableElement
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Builds a new point on every read, so changing the returned point does not move the node.
    ''' </summary>
    Public ReadOnly Property Location() As ZenneVan.clsPoint3D
        Get
            Return New ZenneVan.clsPoint3D(Me._nx, Me._ny, Me._nz)
        End Get
    End Property

#Region "Implementations of socket IDrawObject"

    ''' <summary>
    ''' Unlike the load drawables, this copies Visible too, so a hidden node yields a hidden
    ''' drawable; the array grows by ReDim Preserve as in the other drawing methods.
    ''' </summary>
    Public Function AddGDIDrawObjects(ByRef aObjects() As clsGDIDrawObject, ByVal nNextIndex As Integer) As Integer Implements IDrawObject.AddGDIDrawObjects
        Dim oDrawingObj As New clsDrawNode
        oDrawingObj.Color = Color.FromArgb(255, 244, 140, 40)
        oDrawingObj.Filled = True
        oDrawingObj.Radius = 5.0
        oDrawingObj.Points.Add(New ZenneVan.clsPoint3D(Me._nx, Me._ny, Me._nz))
        oDrawingObj.ModelElementReference = Me
        oDrawingObj.Name = Me.Name
        oDrawingObj.Id = Me.Id
        oDrawingObj.Visible = Me.Visible

        ReDim Preserve aObjects(nNextIndex)
        aObjects(nNextIndex) = oDrawingObj
        nNextIndex += 1
        Return nNextIndex
    End Function
    Public Sub AddD3DDrawObjects(ByVal colObjects As System.Collections.ArrayList) Implements IDrawObject.AddD3DDrawObjects

    End Sub
#End Region
End Class
