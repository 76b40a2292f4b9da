' A six-component load applied at a point, which can turn itself into a GDI drawing object placed
' at its Location. The constructor writes the force and moment vectors through the default
' Components property. AddGDIDrawObjects copies those components, Name and Id into a new drawable
' and appends it to the caller's array.
Imports System.Drawing
Imports ZenneVan

Public Class clsNodalLoad
    Inherits clsPointLoad
    Implements IDrawObject

    Public Sub New()
    End Sub
    Public Sub New(ByVal oForce As ZenneVan.clsVector3D, ByVal oMoment As ZenneVan.clsVector3D)
        Me(0) = oForce.i
        Me(1) = oForce.j
        Me(2) = oForce.k

        Me(3) = oMoment.i
        Me(4) = oMoment.j
        Me(5) = oMoment.k
    End Sub

    Public ReadOnly Property IsDrawableElement() As Boolean Implements IDrawObject.IsDrawableElement
        Get
            Return True
        End Get
    End Property
#Region "Implementations of socket IDrawObject"
    Public Function AddGDIDrawObjects(ByRef aObjects() As clsGDIDrawObject, ByVal nNextIndex As Integer) As Integer Implements IDrawObject.AddGDIDrawObjects
        Dim oDrawingObj As New clsDrawNodalForce
        oDrawingObj.Color = Color.Blue
        ' Location comes from the TargetNode setter or a direct assignment; unlike
        ' clsForceOnMember, CoordinateSystem is not copied to the drawable.
        oDrawingObj.Points.Add(Me.Location)
        oDrawingObj.Forces(0) = Me(0)
        oDrawingObj.Forces(1) = Me(1)
        oDrawingObj.Forces(2) = Me(2)
        oDrawingObj.Forces(3) = Me(3)
        oDrawingObj.Forces(4) = Me(4)
        oDrawingObj.Forces(5) = Me(5)
        oDrawingObj.Name = Me.Name
        oDrawingObj.Id = Me.Id

        oDrawingObj.ModelElementReference = Me
        ReDim Preserve aObjects(nNextIndex)
        aObjects(nNextIndex) = oDrawingObj
        nNextIndex += 1
        Return nNextIndex
    End Function
    Public Sub AddD3DDrawObjects(ByVal colObjects As System.Collections.ArrayList) Implements IDrawObject.AddD3DDrawObjects

    End Sub
#End Region
End Class
