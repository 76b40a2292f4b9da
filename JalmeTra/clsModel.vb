' Holds the collection of model elements together with scene vectors and result maxima that the
' elements share. AddElement links each element back to this model, which members later use to
' reach the gravity and flange vectors while drawing. GetElement looks elements up by exact
' runtime type name and Name, and ClearAnalysisResults resets stored results on beams, nodes and
' supports before a new analysis.
Imports ZenneVan

Public Class clsModel

    ''' <summary>
    ''' This is the only constructor, so the three field initializers below always run first and are
    ''' then replaced by these arguments, even when an argument is Nothing.
    ''' </summary>
    Public Sub New(ByVal oGravityVector As ZenneVan.clsVector3D, ByVal oVerticalBarFlangeDirection As ZenneVan.clsVector3D, ByVal oLightVector As ZenneVan.clsVector3D)
        Me._oGravityVector = oGravityVector
        Me._oVerticalBarFlangeDirection = oVerticalBarFlangeDirection
        Me._oLightVector = oLightVector
    End Sub


    Private _oGravityVector As New ZenneVan.clsVector3D(0, 0, -1)
    Public Property GravityVector() As ZenneVan.clsVector3D
        Get
            Return Me._oGravityVector
        End Get
        Set(ByVal Value As ZenneVan.clsVector3D)
            Me._oGravityVector = Value
        End Set
    End Property


    Private _oVerticalBarFlangeDirection As New ZenneVan.clsVector3D(1, 0, 0)
    Public Property VerticalBarFlangeDirection() As ZenneVan.clsVector3D
        Get
            Return Me._oVerticalBarFlangeDirection
        End Get
        Set(ByVal Value As ZenneVan.clsVector3D)
            Me._oVerticalBarFlangeDirection = Value
        End Set
    End Property


    Private _oLightVector As New ZenneVan.clsVector3D(1, 3, -1, True)
    Public Property LightVector() As ZenneVan.clsVector3D
        Get
            Return Me._oLightVector
        End Get
        Set(ByVal Value As ZenneVan.clsVector3D)
            Me._oLightVector = Value
        End Set
    End Property


    Private _colElements As New System.Collections.ArrayList
    Public Property Elements() As System.Collections.ArrayList
        Get
            Return Me._colElements
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            Me._colElements = Value
        End Set
    End Property


    ''' <summary>
    ''' Six maxima, indices 0 to 5; ClearAnalysisResults zeroes these but leaves MaxPointForceValue
    ''' and MaxContinuousLoadValue as they are.
    ''' </summary>
    Private _aMaxMemberReactions(5) As Double
    Public Property MaxMemberReactions() As Double()
        Get
            Return Me._aMaxMemberReactions
        End Get
        Set(ByVal Value As Double())
            Me._aMaxMemberReactions = Value
        End Set
    End Property


    Private _dMaxPointForceValue As Double = 0
    Public Property MaxPointForceValue() As Double
        Get
            Return Me._dMaxPointForceValue
        End Get
        Set(ByVal Value As Double)
            Me._dMaxPointForceValue = Value
        End Set
    End Property


    Private _dMaxContinuousLoadValue As Double = 0
    Public Property MaxContinuousLoadValue() As Double
        Get
            Return Me._dMaxContinuousLoadValue
        End Get
        Set(ByVal Value As Double)
            Me._dMaxContinuousLoadValue = Value
        End Set
    End Property

    Public Sub AddElement(ByVal oElement As Object)
        ' Late-bound on Object: the element must expose a writable Model member, as clsModelObject
        ' does, or this fails at run time before the Add.
        oElement.Model = Me
        Me._colElements.Add(oElement)
    End Sub

    Public Sub Clear()
        Me._colElements.Clear()
    End Sub


    ''' <summary>
    ''' Compares GetType().Name, so a subclass never matches its base type's name. The loop does not
    ''' stop at a hit, so with duplicates the last match is returned, and Nothing when none matches.
    ''' </summary>
    Public Function GetElement(ByVal szName As String, ByVal szElementType As String) As Object
        Dim oRes As Object = Nothing
        For Each nObject As Object In Me._colElements
            If nObject.GetType().Name = szElementType Then
                If nObject.Name = szName Then
                    oRes = nObject
                End If
            End If
        Next
        Return oRes
    End Function

    Public Sub ClearAnalysisResults()
        'Delete results from members from other algorithms
        For i As Integer = 0 To 5
            Me._aMaxMemberReactions(i) = 0
        Next
        For Each oElement As Object In Me._colElements
            ' Select Case True runs only the first matching case, so an element that is a clsBeam
            ' or a subclass of it is handled by the first branch; elements of other types are left
            ' untouched.
            Select Case True
                Case TypeOf oElement Is clsBeam
                    DirectCast(oElement, clsBeam).Results.Clear()
                Case TypeOf oElement Is clsBeamConcrete
                    DirectCast(oElement, clsBeamConcrete).Results.Clear()
                Case TypeOf oElement Is clsNode
                    DirectCast(oElement, clsNode).ClearDeformations()
                Case TypeOf oElement Is clsSupport
                    DirectCast(oElement, clsSupport).ClearReactions()
            End Select
        Next
    End Sub
End Class
