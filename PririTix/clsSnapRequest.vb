Option Strict Off
Option Explicit On
Imports ZenneVan
Imports JalmeTra

''' <summary>
''' One pick asked of the 3D view. The host fills SnapMode (and ShowRubberBand) and adds it to
''' View3D.SnapRequests; the click that answers it fills the Selected* members and moves it to
''' View3D.FinishedSnapRequests.
''' </summary>
Public Class clsSnapRequest

    Private _eSnapMode As View3D.SnapModes = View3D.SnapModes.None
    Private _bShowRubberBand As Boolean = False
    Private _oSelectedPoint As clsPoint3D = Nothing
    Private _oSelectedObject As Object = Nothing
    Private _eSelectedMemberEnd As clsMember.MemberEnds = clsMember.MemberEnds.MemberStart

    ''' <summary>
    ''' Flags of View3D.SnapModes the view snaps to while this request is pending.
    ''' </summary>
    Public Property SnapMode() As View3D.SnapModes
        Get
            Return _eSnapMode
        End Get
        Set(ByVal value As View3D.SnapModes)
            _eSnapMode = value
        End Set
    End Property

    ''' <summary>
    ''' Draws a line from the previous finished request's point to the cursor.
    ''' </summary>
    Public Property ShowRubberBand() As Boolean
        Get
            Return _bShowRubberBand
        End Get
        Set(ByVal value As Boolean)
            _bShowRubberBand = value
        End Set
    End Property

    ''' <summary>
    ''' Model point picked (node, end, mid or grid point); Nothing for a member or support pick.
    ''' </summary>
    Public Property SelectedPoint() As clsPoint3D
        Get
            Return _oSelectedPoint
        End Get
        Set(ByVal value As clsPoint3D)
            _oSelectedPoint = value
        End Set
    End Property

    ''' <summary>
    ''' Draw object picked: a clsMemberLine or a clsDrawSupport.
    ''' </summary>
    Public Property SelectedObject() As Object
        Get
            Return _oSelectedObject
        End Get
        Set(ByVal value As Object)
            _oSelectedObject = value
        End Set
    End Property

    ''' <summary>
    ''' End of the picked member nearer the cursor.
    ''' </summary>
    Public Property SelectedMemberEnd() As clsMember.MemberEnds
        Get
            Return _eSelectedMemberEnd
        End Get
        Set(ByVal value As clsMember.MemberEnds)
            _eSelectedMemberEnd = value
        End Set
    End Property

End Class
